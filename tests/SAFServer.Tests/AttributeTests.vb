''' <summary>
''' Checks the SAFServ indexer over SAFServerAttributeEnum. Database settings written through one
''' instance are read back by a later one. The default-language attribute accepts numeric text and
''' rejects a name. A server without a key reports demo mode with a fixed set of feature flags.
''' ClearSettings deletes the SAFServer settings section before and after the persistence test, so
''' the first read sees the default user and later runs start from the same state.
''' </summary>
Public Class AttributeTests

    Private Shared Sub ClearSettings()
        Try
            ' DeleteSetting raises ArgumentException when the section does not exist, so an empty
            ' store counts as already cleared.
            DeleteSetting("SAFServer")
        Catch ex As ArgumentException
        End Try
    End Sub

    <Fact>
    Public Sub DatabaseSettingsLastAcrossServers()
        ClearSettings()
        ' With the settings cleared, a brand-new server reads the database user as admin.
        Assert.Equal("admin", (New SAFServ())(SAFServerAttributeEnum.safsaDataBaseUser))
        Dim server As New SAFServ()
        server(SAFServerAttributeEnum.safsaDataBaseUser) = "tester"
        server(SAFServerAttributeEnum.safsaDataBaseInfo) = "secret"
        server(SAFServerAttributeEnum.safsaSystemDatabase) = "system.db"
        server(SAFServerAttributeEnum.safsaDAOInfo) = "dao"
        ' A separate instance reads back all four values, so they are kept outside any one SAFServ
        ' object.
        Dim later As New SAFServ()
        Assert.Equal("tester", later(SAFServerAttributeEnum.safsaDataBaseUser))
        Assert.Equal("secret", later(SAFServerAttributeEnum.safsaDataBaseInfo))
        Assert.Equal("system.db", later(SAFServerAttributeEnum.safsaSystemDatabase))
        Assert.Equal("dao", later(SAFServerAttributeEnum.safsaDAOInfo))
        ClearSettings()
    End Sub

    <Fact>
    Public Sub DefaultLanguageTakesOnlyNumbers()
        Dim server As New SAFServ()
        server(SAFServerAttributeEnum.safsaDefaultLanguage) = "1"
        Assert.Equal(SAFLanguageEnum.safLngEst, server(SAFServerAttributeEnum.safsaDefaultLanguage))
        ' Only numeric text is taken: "1" maps to safLngEst, while the language name raises.
        Assert.ThrowsAny(Of Exception)(Sub() server(SAFServerAttributeEnum.safsaDefaultLanguage) = "Estonian")
    End Sub

    <Fact>
    Public Sub WithoutAKeyTheServerIsInDemoMode()
        Dim server As New SAFServ()
        Assert.True(server(SAFServerAttributeEnum.safsaDemoMode))
        Assert.True(server(SAFServerAttributeEnum.safsaQlikview))
        Assert.True(server(SAFServerAttributeEnum.safsaScreenDesign))
        Assert.False(server(SAFServerAttributeEnum.safsaCOMServer))
        Assert.False(server(SAFServerAttributeEnum.SPD))
        ' An attribute number with no enum name still reads as False rather than raising.
        Assert.False(server(CType(4, SAFServerAttributeEnum)))
        Assert.True(IO.Directory.Exists(CStr(server(SAFServerAttributeEnum.safsaInstallationPath))))
    End Sub

End Class
