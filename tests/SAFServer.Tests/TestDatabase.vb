' Mono can fail to load a type when test classes run side by side, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Makes a new database for a test, the way a host does, and opens sessions on it.</summary>
Friend Module TestDatabase

    Public Const User As String = "admin"
    Public Const Password As String = "pw"

    Public Function NewServer(Optional ByVal initializationCode As Integer = 4) As SAFServ
        Dim server As New SAFServ()
        server(CType(initializationCode, SAFServerAttributeEnum)) = True
        Return server
    End Function

    ''' <summary>A new empty folder under the temporary folder, ending in a separator.</summary>
    Public Function NewFolder() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "saftest-" & Guid.NewGuid().ToString("N")) & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    Public Function Create(ByVal server As ISAFServer, Optional ByVal dataType As DBTypeEnum = DBTypeEnum.MSSQL_OLE_DB_2019, Optional ByVal callback As ISAFCallback = Nothing) As String
        Dim folder As String = NewFolder()
        Dim params As ISAFParams = server.newISAFParams()
        ParamsValue(params, "DataPath") = folder
        ParamsValue(params, "DataName") = "test.db"
        ParamsValue(params, "DataType") = dataType
        ParamsValue(params, "User") = User
        ParamsValue(params, "UserInfo") = Password
        If callback IsNot Nothing Then ParamsValue(params, "CallBack") = callback
        Assert.Equal("OK", server.Execute("CreateDatabase", params))
        Return folder & "test.db"
    End Function

    ''' <summary>A server with a session open on a new database.</summary>
    Public Function Open(Optional ByRef file As String = Nothing) As SAFServ
        Dim server As SAFServ = NewServer()
        file = Create(server)
        Assert.True(server.SAFInit(file, User, Password, False, DBTypeEnum.MSSQL_OLE_DB_2019))
        Return server
    End Function

    ''' <summary>The error that the call raises, as "number: description".</summary>
    Public Function ErrorOf(ByVal action As Action) As String
        Try
            action()
        Catch ex As Exception
            Return Err.Number & ": " & Err.Description
        End Try
        Return ""
    End Function

    ''' <summary>The first value that the SQL reads from the database file, past the server.</summary>
    Public Function ReadValue(ByVal file As String, ByVal sql As String) As Object
        Dim connect As New Mellaria.SAF.SAFSQLServer.SAFSQLConnect()
        connect.SAFInit(file, User, Password, False, DBTypeEnum.MSSQL_OLE_DB_2019)
        Dim value As Object = connect.Query(sql).Rows(0)(0)
        connect.SAFClose()
        Return value
    End Function

    ''' <summary>Runs SQL on the server's session.</summary>
    Public Sub Run(ByVal server As SAFServ, ByVal ParamArray sql() As String)
        For Each s As String In sql
            server.SAFConnect.ExecuteSQL(s)
        Next
    End Sub

    Public Class RecordingCallback
        Implements ISAFCallback
        Public ReadOnly Calls As New List(Of String)
        Public Sub Notify(ByVal id As Integer, ByVal notifyType As enuSAFNotifies, ByVal message As String, Optional ByVal param As Object = Nothing) Implements ISAFCallback.Notify
            Calls.Add(id & ":" & CInt(notifyType) & ":" & message)
        End Sub
    End Class

End Module
