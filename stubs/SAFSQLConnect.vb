' Stand-in for the suite maker's SQL Server connection, which can't be had (nor SQL Server):
' SQLite stands in, through Mono.Data.Sqlite, the data source being the database file. The same
' file is built twice: as Mellaria.SAF.SAFSQLServer.SAFSQLConnect, and with NETF defined as
' SAFSQLServerNETF.SAFSQLConnect in SAFSQLServerNETF.dll, which the server loads by file.
Imports System.Data
Imports Mono.Data.Sqlite
Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.SAFSQLServer.SQLiteDialect
Imports Mellaria.SAF.ServFunctions.SAFServFunctions

#If NETF Then
Namespace SAFSQLServerNETF
#Else
Namespace Mellaria.SAF.SAFSQLServer
#End If

    Public Class SAFSQLConnect
        Implements ISAFConnect, Mellaria.SAF.SAFSQLServer.ISQLiteDatabase

        Private mConn As SqliteConnection
        Private mUserID As Integer
        Private mAppName As String = ""
        Private ReadOnly mAttributes As New Dictionary(Of ISAFConnectAttributeEnum, Object)

        Public Property Parent As ISAFServer Implements ISAFConnect.Parent

        Public Property Attributes(ByVal index As ISAFConnectAttributeEnum) As Object Implements ISAFConnect.Attributes
            Get
                Dim v As Object = Nothing
                mAttributes.TryGetValue(index, v)
                Return v
            End Get
            Set(ByVal value As Object)
                mAttributes(index) = value
            End Set
        End Property

        Public ReadOnly Property UserID As Integer Implements ISAFConnect.UserID
            Get
                Return mUserID
            End Get
        End Property

        Public ReadOnly Property SAFUser As Object Implements ISAFConnect.SAFUser
            Get
                Return New SAFUsers(Me)
            End Get
        End Property

        Public Sub CreateDatabase(ByVal dataPath As String, ByVal dataName As String, ByVal user As String, ByVal info As String, ByVal dataType As DBTypeEnum) Implements ISAFConnect.CreateDatabase
            SqliteConnection.CreateFile(dataPath & dataName)
        End Sub

        ''' <summary>
        ''' Opens the database file and signs the user in against SAFUser. A database that has no
        ''' SAFUser table yet (one being created) lets anyone in, as user 0.
        ''' </summary>
        Public Function SAFInit(ByVal dataSource As String, ByVal user As String, ByVal info As String, ByVal exclusiveOpen As Boolean, ByVal dbType As DBTypeEnum) As Boolean Implements ISAFConnect.SAFInit
            SAFClose()
            mConn = New SqliteConnection("Data Source=" & dataSource & ";FailIfMissing=True")
            mConn.Open()
            Run("PRAGMA synchronous = OFF")
            mUserID = 0
            If Query("SELECT name FROM sqlite_master WHERE type = 'table' AND name = 'SAFUser'").Rows.Count = 0 Then Return True
            Dim t As DataTable = Query("SELECT ID, Info FROM SAFUser WHERE Name = @p0", user)
            If t.Rows.Count = 0 OrElse CStr(If(IsDBNull(t.Rows(0)("Info")), "", t.Rows(0)("Info"))) <> info Then
                SAFClose()
                Err.Raise(-2147217843, "SAFSQLServer", "Login failed for user '" & user & "'.")
            End If
            mUserID = CInt(t.Rows(0)("ID"))
            Return True
        End Function

        Public Sub SAFClose() Implements ISAFConnect.SAFClose
            If mConn IsNot Nothing Then mConn.Dispose()
            mConn = Nothing
        End Sub

        Private Function TableExists(ByVal name As String) As Boolean
            Return Query("SELECT name FROM sqlite_master WHERE type = 'table' AND name = @p0 COLLATE NOCASE", name).Rows.Count > 0
        End Function

        Private Function OptionFilter(ByVal perUser As Boolean) As String
            Return If(perUser, " AND IDSAFUser = " & mUserID, " AND IDSAFUser IS NULL")
        End Function

        Public Function GetOption(ByVal mode As SAFOptionModeEnum, ByVal category As String, ByVal name As String, ByVal defaultValue As Object, ByVal perUser As Boolean) As Object Implements ISAFConnect.GetOption
            If Not TableExists("SAFOption") Then Return defaultValue
            Dim t As DataTable = Query("SELECT OptValue FROM SAFOption WHERE Category = @p0 AND Name = @p1" & OptionFilter(perUser), category, name)
            If t.Rows.Count = 0 OrElse IsDBNull(t.Rows(0)(0)) Then Return defaultValue
            Return t.Rows(0)(0)
        End Function

        Public Sub SetOption(ByVal mode As SAFOptionModeEnum, ByVal category As String, ByVal name As String, ByVal value As Object, Optional ByVal perUser As Boolean = False) Implements ISAFConnect.SetOption
            If Query("SELECT ID FROM SAFOption WHERE Category = @p0 AND Name = @p1" & OptionFilter(perUser), category, name).Rows.Count > 0 Then
                Run("UPDATE SAFOption SET OptValue = @p2 WHERE Category = @p0 AND Name = @p1" & OptionFilter(perUser), category, name, CStr(value))
            Else
                Run("INSERT INTO SAFOption (Category, Name, OptValue, IDSAFUser) VALUES (@p0, @p1, @p2, @p3)", category, name, CStr(value), If(perUser, CObj(mUserID), Nothing))
            End If
        End Sub

        Public Sub ExecuteSQL(ByVal sql As String, Optional ByVal mode As SQLExecuteEnum = 0) Implements ISAFConnect.ExecuteSQL
            Run(sql)
        End Sub

        ''' <summary>The connection's commands, each doing SQLite's share of the work.</summary>
        Public Function Execute(ByVal name As String, Optional ByVal params As ISAFParams = Nothing) As Object Implements ISAFConnect.Execute
            Select Case name
                Case "AppName"
                    If params IsNot Nothing Then mAppName = CStr(ParamsValue(params, "AppName"))
                    Return mAppName
                Case "Translate"
                    Dim text As String = CStr(ParamsValue(params, "Text"))
                    If Not TableExists("SAFLanguage") Then Return text
                    Dim t As DataTable = Query("SELECT Translation FROM SAFLanguage WHERE Text = @p0 AND FromLang = @p1 AND ToLang = @p2", text, CInt(ParamsValue(params, "From")), CInt(ParamsValue(params, "To")))
                    Return If(t.Rows.Count = 0, text, CStr(t.Rows(0)(0)))
                Case "IsMSDE", "IsEvaluation"
                    Return False
                Case "DeleteStoredProcs", "DeleteForeignKeys", "CreateStoredProcs"
                    ' SQLite has no stored procedures, and its foreign keys live in the tables.
                    Return Nothing
                Case "ExecuteSQLScript"
                    Dim script As String = IO.File.ReadAllText(CStr(ParamsValue(params, "FileName")))
                    For Each batch As String In Text.RegularExpressions.Regex.Split(script, "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
                        If batch.Trim() <> "" Then Run(batch)
                    Next
                    Return Nothing
                Case "BalanceMode"
                    Return CInt(GetOption(0, "Database", "BalanceMode", 0, False))
                Case "SetBalanceMode"
                    SetOption(0, "Database", "BalanceMode", ParamsValue(params, "Mode"))
                    Return Nothing
            End Select
            Return Nothing
        End Function

        Private Function Command(ByVal sql As String, ByVal values() As Object) As SqliteCommand
            If mConn Is Nothing Then Err.Raise(-2147217865, "SAFSQLServer", "The connection is not open.")
            Dim cmd As SqliteCommand = mConn.CreateCommand()
            cmd.CommandText = ToSQLite(sql)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, ToDb(values(i)))
            Next
            Return cmd
        End Function

        Public Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable Implements Mellaria.SAF.SAFSQLServer.ISQLiteDatabase.Query
            Using cmd As SqliteCommand = Command(sql, values), reader As IDataReader = cmd.ExecuteReader()
                Dim t As New DataTable()
                For i As Integer = 0 To reader.FieldCount - 1
                    t.Columns.Add(reader.GetName(i), GetType(Object))
                Next
                While reader.Read()
                    Dim row(reader.FieldCount - 1) As Object
                    reader.GetValues(row)
                    t.Rows.Add(row)
                End While
                Return t
            End Using
        End Function

        Public Function Run(ByVal sql As String, ByVal ParamArray values() As Object) As Long Implements Mellaria.SAF.SAFSQLServer.ISQLiteDatabase.Run
            Using cmd As SqliteCommand = Command(sql, values)
                cmd.ExecuteNonQuery()
                cmd.CommandText = "SELECT last_insert_rowid()"
                cmd.Parameters.Clear()
                Return CLng(cmd.ExecuteScalar())
            End Using
        End Function

        ''' <summary>The users of the database, as SAFUser.Add reaches them.</summary>
        Public Class SAFUsers
            Private ReadOnly mConnect As SAFSQLConnect

            Public Sub New(ByVal connect As SAFSQLConnect)
                mConnect = connect
            End Sub

            ''' <summary>Adds a user, or with replace set gives an existing one of that name the new password and access.</summary>
            Public Sub Add(ByVal name As String, ByVal info As String, ByVal access As AccessTypeEnum, ByVal replace As Boolean)
                If replace AndAlso mConnect.Query("SELECT ID FROM SAFUser WHERE Name = @p0", name).Rows.Count > 0 Then
                    mConnect.Run("UPDATE SAFUser SET Info = @p1, Access = @p2 WHERE Name = @p0", name, info, CInt(access))
                Else
                    mConnect.Run("INSERT INTO SAFUser (Name, Info, Access) VALUES (@p0, @p1, @p2)", name, info, CInt(access))
                End If
            End Sub
        End Class
    End Class

End Namespace
