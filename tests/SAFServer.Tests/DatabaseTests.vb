''' <summary>
''' Checks database creation and the create steps reached through Execute. After Create builds a
''' file, SAFInit opens it, every catalogue table answers a SELECT, the admin user exists, and the
''' stored structure date matches the server's. The create steps can run again on an open session
''' without losing rows. A step that fails returns its error as text that begins with the step name
''' and table, instead of raising.
''' </summary>
Public Class DatabaseTests

    <Fact>
    Public Sub CreateDatabaseBuildsEveryTableTheUserAndTheStructureDate()
        Dim callback As New RecordingCallback()
        Dim server As SAFServ = NewServer()
        Dim file As String = Create(server, callback:=callback)
        Assert.True(server.SAFInit(file, User, Password, False, DBTypeEnum.MSSQL_OLE_DB_2019))
        For Each table As ISAFParams In server.TableInfos
            Assert.NotNull(server.InitObject("SELECT * FROM " & table.Name))
        Next
        Dim u As ISAFObject = server.InitObject("SELECT Access, SAFIndex FROM SAFUser WHERE Name = 'admin'")
        ' LastStrucChange in the Database options holds the server's StructureModificationDate as
        ' a Long OADate value.
        Assert.Equal(1048575, CInt(u.Field("Access")))
        Assert.Equal("Admin", u.Field("SAFIndex"))
        Assert.Equal(CLng(CType(server, ISAFServer).StructureModificationDate.ToOADate()), CLng(server.SAFConnect.GetOption(0, "Database", "LastStrucChange", "0", False)))
        ' Progress reaches the callback as entries starting 1001:1 with the start text and 1001:2
        ' with none.
        Assert.Contains("1001:1:Andmebaasi tekitamine...", callback.Calls)
        Assert.Contains("1001:2:", callback.Calls)
    End Sub

    <Fact>
    Public Sub TheConnectionLoadedByFileCreatesToo()
        Dim server As SAFServ = NewServer()
        Dim file As String = Create(server, DBTypeEnum.MSSQL_OLE_DB)
        Assert.True(server.SAFInit(file, User, Password, False, DBTypeEnum.MSSQL_OLE_DB))
        ' The older MSSQL_OLE_DB type also creates a database and connects through
        ' SAFSQLServerNETF.SAFSQLConnect.
        Assert.Equal("SAFSQLServerNETF.SAFSQLConnect", server.SAFConnect.GetType().FullName)
    End Sub

    <Fact>
    Public Sub AnyOtherDataTypeCreatesNothing()
        Dim server As SAFServ = NewServer()
        Dim params As ISAFParams = server.newISAFParams()
        Dim folder As String = IO.Path.GetTempPath()
        Dim name As String = "saftest-" & Guid.NewGuid().ToString("N") & ".db"
        ParamsValue(params, "DataPath") = folder
        ParamsValue(params, "DataName") = name
        ParamsValue(params, "DataType") = DBTypeEnum.JET
        ' For JET, CreateDatabase still answers OK but writes no file.
        Assert.Equal("OK", server.Execute("CreateDatabase", params))
        Assert.False(IO.File.Exists(folder & name))
    End Sub

    <Fact>
    Public Sub CreateStepsRunAgainOnAnOpenSessionAndKeepRows()
        Dim server As SAFServ = Open()
        server.SAFConnect.ExecuteSQL("INSERT INTO GDocument (SAFIndex) VALUES ('D1')")
        Assert.Equal("OK", server.Execute("CreateSAFDatabase", Nothing))
        Assert.Equal("OK", server.Execute("CreateSAFSystem", Nothing))
        Assert.Equal("OK", server.Execute("CreateSAFQueries", Nothing))
        Dim tables As ISAFParams = server.newISAFParams()
        ParamsValue(tables, "Tables") = "GDocument,BBooking"
        ' A Tables entry limits CreateSAFQueries to the listed tables; the existing GDocument row
        ' survives every step.
        Assert.Equal("OK", server.Execute("CreateSAFQueries", tables))
        Assert.Equal(1, server.InitObject("SELECT * FROM GDocument").Count)
    End Sub

    <Fact>
    Public Sub AFailingStepComesBackAsTextNamingTheTable()
        Dim server As SAFServ = Open()
        server.SAFConnect.ExecuteSQL("DROP TABLE GDocument")
        ' Replacing the table with a view of the same name makes CreateSAFDatabase fail at
        ' GDocument.
        server.SAFConnect.ExecuteSQL("CREATE VIEW GDocument AS SELECT 1 AS X")
        Dim result As String = CStr(server.Execute("CreateSAFDatabase", Nothing))
        Assert.StartsWith("CreateSAFDatabase [GDocument]", result)
    End Sub

End Class
