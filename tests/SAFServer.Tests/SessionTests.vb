''' <summary>
''' Checks opening and closing sessions with SAFInit and SAFClose. Open hands back the created file
''' through its argument. SAFInit writes the server's login info, or 1 when none is set, into
''' SAFUser.MODE1, and SAFClose clears it. SAFInit raises with number and message for an
''' uninitialized server, a wrong password, the codes -1691, -1208 and -1209 given to NewServer, and
''' a database newer than the program, that last message following the default language.
''' </summary>
Public Class SessionTests

    <Fact>
    Public Sub SAFInitOpensASessionInDemoModeAndMarksTheUser()
        Dim file As String = Nothing
        Dim server As SAFServ = Open(file)
        Assert.True(server(SAFServerAttributeEnum.safsaDemoMode))
        Assert.Equal("1", server.InitObject("SELECT MODE1 FROM SAFUser").Field("MODE1"))
        server.SAFClose()
        ' Login info set between sessions replaces the 1 in MODE1 at the next SAFInit.
        server(SAFServerAttributeEnum.safsaLoginInfo) = "station 7"
        Assert.True(server.SAFInit(file, User, Password, False, DBTypeEnum.MSSQL_OLE_DB_2019))
        Assert.Equal("station 7", server.InitObject("SELECT MODE1 FROM SAFUser").Field("MODE1"))
    End Sub

    <Fact>
    Public Sub SAFCloseClearsTheMarkAndClosesTheConnection()
        Dim file As String = Nothing
        Dim server As SAFServ = Open(file)
        Assert.True(server.SAFClose())
        Assert.Null(server.SAFConnect)
        ' ReadValue reads the file after the close, showing MODE1 was reset to empty text.
        Assert.Equal("", ReadValue(file, "SELECT MODE1 FROM SAFUser"))
        ' A server that never opened a session also closes with True.
        Assert.True(NewServer().SAFClose())
    End Sub

    <Fact>
    Public Sub TheAppNameReachesTheConnectionBeforeItsSAFInit()
        Dim server As SAFServ = NewServer()
        Dim file As String = Create(server)
        Dim params As ISAFParams = server.newISAFParams()
        ' Surrounding spaces are trimmed, and the name given before SAFInit is passed on to the
        ' connection it opens.
        ParamsValue(params, "AppName") = " Ledger "
        Assert.Equal(0, server.Execute("AppName", params))
        server.SAFInit(file, User, Password, False, DBTypeEnum.MSSQL_OLE_DB_2019)
        Assert.Equal("Ledger", server.SAFConnect.Execute("AppName"))
    End Sub

    <Fact>
    Public Sub SAFInitRejectsWithTheErrorNumbers()
        Dim file As String = Nothing
        Open(file).SAFClose()
        Dim uninitialized As New SAFServ()
        ' A SAFServ made with New, rather than through NewServer, fails SAFInit and keeps no
        ' connection.
        Assert.Equal("-2147220884: Incorrect SAFServer initialization", ErrorOf(Sub() uninitialized.SAFInit(file, User, Password, False, DBTypeEnum.MSSQL_OLE_DB_2019)))
        Assert.Null(uninitialized.SAFConnect)
        Assert.Equal("-2147217843: Login failed for user 'admin'.", ErrorOf(Sub() NewServer().SAFInit(file, User, "wrong", False, DBTypeEnum.MSSQL_OLE_DB_2019)))
        For Each code As Integer In {-1691, -1208, -1209}
            Dim web As SAFServ = NewServer(code)
            Assert.Equal("-2147220874: WEB user required", ErrorOf(Sub() web.SAFInit(file, User, Password, False, DBTypeEnum.MSSQL_OLE_DB_2019)))
        Next
    End Sub

    <Fact>
    Public Sub ANewerDatabaseNeedsANewerProgram()
        Dim file As String = Nothing
        Dim server As SAFServ = Open(file)
        ' Setting LastStrucChange to today makes the database newer than the program, so SAFInit
        ' refuses it and leaves no connection.
        server.SAFConnect.SetOption(0, "Database", "LastStrucChange", CLng(Today.ToOADate()))
        server.SAFClose()
        Assert.Equal("-2147220876: Old database client!", ErrorOf(Sub() server.SAFInit(file, User, Password, False, DBTypeEnum.MSSQL_OLE_DB_2019)))
        Assert.Null(server.SAFConnect)
        server(SAFServerAttributeEnum.safsaDefaultLanguage) = SAFLanguageEnum.safLngEst
        ' With safLngEst as the default language the message is translated, while the number stays
        ' the same.
        Assert.Equal("-2147220876: Programmiversioon vajab uuendamist!", ErrorOf(Sub() server.SAFInit(file, User, Password, False, DBTypeEnum.MSSQL_OLE_DB_2019)))
    End Sub

    <Fact>
    Public Sub AnythingButAValidKeyLeavesTheServerInDemoMode()
        Dim file As String = Nothing
        Dim server As SAFServ = Open(file)
        Assert.Equal(2, CInt(server(SAFServerAttributeEnum.safsaKeyStatus)))
        ' A non-empty Info value that is not a valid key moves KeyStatus from 2 to 3 but leaves
        ' demo mode on.
        server.SAFConnect.SetOption(0, "Database", "Info", "0123ABCD")
        server.SAFClose()
        Assert.True(server.SAFInit(file, User, Password, False, DBTypeEnum.MSSQL_OLE_DB_2019))
        Assert.Equal(3, CInt(server(SAFServerAttributeEnum.safsaKeyStatus)))
        Assert.True(server(SAFServerAttributeEnum.safsaDemoMode))
    End Sub

End Class
