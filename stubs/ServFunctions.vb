' Stand-in for the suite maker's helper library Mellaria.SAF.ServFunctions, which can't be had:
' the helpers and constants that the server's files call, written from their callers.
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFSQLServer

Namespace Mellaria.SAF.ServFunctions

    Public Module SAFServFunctions

        Public Const TRI_NO As Integer = 0
        Public Const TRI_YES As Integer = -1
        Public Const FUNC_TYPE_ADMIN As Integer = 1
        Public Const FUNC_TYPE_LEVEL_MASTER As Integer = 2

        ''' <summary>
        ''' The value at the end of a key path through nested parameter collections. Reading a
        ''' path that is not there gives Nothing and adds nothing; writing makes the path.
        ''' </summary>
        Public Property ParamsValue(ByVal params As ISAFParams, ByVal ParamArray keys() As String) As Object
            Get
                Dim p As ISAFParams = ParamsObject(params, keys)
                If p Is Nothing Then Return Nothing
                Return p.Item("")
            End Get
            Set(ByVal value As Object)
                Dim p As ISAFParams = params
                For Each key As String In keys
                    p = CType(p.Item(key), ISAFParams)
                Next
                p.let_Item("", value)
            End Set
        End Property

        ''' <summary>The collection at the end of a key path, or Nothing where it is not there.</summary>
        Public Function ParamsObject(ByVal params As ISAFParams, ByVal ParamArray keys() As String) As ISAFParams
            Dim p As ISAFParams = params
            For Each key As String In keys
                If p Is Nothing OrElse Not p.Exists(key) Then Return Nothing
                p = TryCast(p.Item(key), ISAFParams)
            Next
            Return p
        End Function

        ''' <summary>A date as an SQL literal in the form dates are stored, with its time when asked and not cut to the day.</summary>
        Public Function SQLDate(ByVal value As Date, Optional ByVal withTime As Boolean = False, Optional ByVal dayOnly As Boolean = False) As String
            If withTime AndAlso Not dayOnly Then Return "'" & value.ToString("yyyy-MM-dd HH:mm:ss") & "'"
            Return "'" & value.ToString("yyyy-MM-dd") & " 00:00:00'"
        End Function

        ''' <summary>A folder for unpacking, ending in a separator.</summary>
        Public Function GetSAFTempPath() As String
            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "SAFTemp") & IO.Path.DirectorySeparatorChar
            IO.Directory.CreateDirectory(path)
            Return path
        End Function

        ''' <summary>
        ''' A query row's argument with the record IDs of a link field turned into those records'
        ''' SAFIndex codes, so that the row means the same in another database. The field is
        ''' "ID&lt;Table&gt;" or "ID&lt;Table&gt;.Column" on the record type handed in; other fields
        ''' keep their argument.
        ''' </summary>
        Public Function QueryIDToCode(ByVal field As String, ByVal condition As String, ByVal argument As String, ByVal record As ISAFObject, ByVal queryObject As String) As String
            Return MapArgument(field, argument, record, "SELECT SAFIndex FROM {0} WHERE ID = @p0")
        End Function

        ''' <summary>The reverse of QueryIDToCode: SAFIndex codes back to this database's IDs.</summary>
        Public Function QueryCodeToID(ByVal field As String, ByVal condition As String, ByVal argument As String, ByVal record As ISAFObject, ByVal queryObject As String) As String
            Return MapArgument(field, argument, record, "SELECT ID FROM {0} WHERE SAFIndex = @p0")
        End Function

        Private Function MapArgument(ByVal field As String, ByVal argument As String, ByVal record As ISAFObject, ByVal sql As String) As String
            Dim column As String = Split(field, ".")(0)
            If argument = "" OrElse record Is Nothing OrElse Len(column) < 3 OrElse UCase(Left(column, 2)) <> "ID" Then Return argument
            Dim table As String = Mid(column, 3)
            If Not record.SAFConnect.Parent.TableInfos.Exists(table) Then Return argument
            Dim db As ISQLiteDatabase = CType(record.SAFConnect, ISQLiteDatabase)
            Dim items As String() = Split(argument, ",")
            For i As Integer = 0 To items.Length - 1
                Dim t As System.Data.DataTable = db.Query(String.Format(sql, table), Trim(items(i)))
                If t.Rows.Count > 0 Then items(i) = CStr(t.Rows(0)(0))
            Next
            Return Join(items, ",")
        End Function

    End Module

End Namespace
