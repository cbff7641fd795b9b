' Part of the stand-in for the suite maker's SQL Server connection (see SAFSQLConnect.vb): what the
' record sets need of a connection to reach its SQLite database, shared by both builds of it.
Imports System.Data
Imports System.Text.RegularExpressions

Namespace Mellaria.SAF.SAFSQLServer

    Public Interface ISQLiteDatabase
        ''' <summary>Runs a query with its values as parameters @p0, @p1, ….</summary>
        Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        ''' <summary>Runs a command with its values as parameters; gives the last row ID inserted.</summary>
        Function Run(ByVal sql As String, ByVal ParamArray values() As Object) As Long
    End Interface

    Public Module SQLiteDialect
        ''' <summary>
        ''' Turns the SQL Server forms that the project's SQL uses into SQLite's: TOP n, WITH
        ''' (NOLOCK), year(…) and DELETE A FROM T A.
        ''' </summary>
        Public Function ToSQLite(ByVal sql As String) As String
            Const opt As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
            sql = Regex.Replace(sql, "\s+WITH\s*\(\s*NOLOCK\s*\)", "", opt)
            sql = Regex.Replace(sql, "\byear\(([^()]*)\)", "CAST(strftime('%Y', $1) AS INTEGER)", opt)
            sql = Regex.Replace(sql, "^\s*DELETE\s+(\w+)\s+FROM\s+(\w+)\s+\1\b", "DELETE FROM $2 AS $1", opt)
            Dim m As Match = Regex.Match(sql, "^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s+(\d+)\s+(.*?)\s*;?\s*$", opt)
            If m.Success Then sql = m.Groups(1).Value & m.Groups(3).Value & " LIMIT " & m.Groups(2).Value
            Return sql
        End Function

        ''' <summary>A value as SQLite stores it: dates as ISO text, booleans as 0 or 1.</summary>
        Public Function ToDb(ByVal value As Object) As Object
            If value Is Nothing Then Return DBNull.Value
            If TypeOf value Is Date Then Return CDate(value).ToString("yyyy-MM-dd HH:mm:ss")
            If TypeOf value Is Boolean Then Return If(CBool(value), 1, 0)
            Return value
        End Function
    End Module

End Namespace
