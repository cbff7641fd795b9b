Imports Newtonsoft.Json.Linq

Public Class DataMgrTests

    Private Shared Sub Run(ByVal server As SAFServ, ByVal ParamArray sql() As String)
        For Each s As String In sql
            server.SAFConnect.ExecuteSQL(s)
        Next
    End Sub

    Private Shared Function Value(ByVal server As SAFServ, ByVal sql As String) As Object
        Return server.InitObject(sql).Field("V")
    End Function

    Private Shared Function Export(ByVal server As SAFServ, ByVal table As String, Optional ByVal action As DataMgr.ActionEnum = DataMgr.SetupDefault, Optional ByVal updateFields As String = "") As String
        Return New DataMgr().EncodeData(server.InitObject(table), action, updateFields)
    End Function

    ''' <summary>A form, a shortcut linked to it, and a row without SAFIndex.</summary>
    Private Shared Function Source() As SAFServ
        Dim server As SAFServ = Open()
        Run(server, "INSERT INTO SAFForms (SAFIndex, Code, DXCode) VALUES ('SAF1', 'F1', 'DX1'), ('', 'NOINDEX', '')",
            "INSERT INTO SAFShortcut (SAFIndex, TileColor, Comments, IDSAFForms) VALUES ('SAFS1', 5, 'note', 1)")
        Return server
    End Function

    <Fact>
    Public Sub ProfileValuesAreWrittenReadAndEncoded()
        Dim mgr As New DataMgr()
        Assert.True(mgr.WriteProfileString("General", "Creation Date", "2024-01-01"))
        Assert.Equal("2024-01-01", mgr.GetProfileString("general", "creation date"))
        Assert.Equal("none", mgr.GetProfileString("General", "Missing", "none"))
        Assert.Equal("none", mgr.GetProfileString("Missing", "Missing", "none"))
        Assert.Equal("2024-01-01", JObject.Parse(mgr.EncodeProfile())("General")("Creation Date").ToString())
    End Sub

    <Fact>
    Public Sub EncodeDataGivesTheRowsWithSAFIndexAndTheirLinks()
        Dim json As JObject = JObject.Parse(Export(Source(), "SAFShortcut"))
        Assert.Equal("SAFShortcut", json("TableName").ToString())
        Dim row As JObject = CType(json("Rows")(0), JObject)
        Assert.Equal("SAFS1", row("SAFINDEX").ToString())
        Assert.Equal(0, CInt(row("SYS_FLAGS")))
        Assert.Null(row("ID"))
        Assert.Null(row("IDSAFFORMS"))
        Assert.Equal("SAF1", json("Links")(0)("SAFForms#IDSAFFORMS").ToString())
        Assert.Equal(1, CType(JObject.Parse(Export(Source(), "SAFForms"))("Rows"), JArray).Count)
    End Sub

    <Fact>
    Public Sub AnExportImportedIntoAnotherDatabaseKeepsItsLinks()
        Dim origin As SAFServ = Source()
        Dim forms As String = Export(origin, "SAFForms")
        Dim shortcuts As String = Export(origin, "SAFShortcut")
        Dim target As SAFServ = Open()
        Run(target, "INSERT INTO SAFForms (SAFIndex, Code) VALUES ('OTHER', 'O')")
        Assert.True(DataMgr.ImportData(target, forms))
        Assert.True(DataMgr.ImportData(target, shortcuts))
        Assert.Equal(4096L, Value(target, "SELECT SYS_FLAGS AS V FROM SAFShortcut"))
        Assert.True(DataMgr.ImportLinks(target, shortcuts))
        Dim shortcut As ISAFObject = target.InitObject("SELECT S.TileColor, S.SYS_FLAGS, F.SAFIndex FROM SAFShortcut S JOIN SAFForms F ON F.ID = S.IDSAFForms")
        Assert.Equal(1, shortcut.Count)
        Assert.Equal("SAF1", shortcut.Field("SAFIndex"))
        Assert.Equal(5L, shortcut.Field("TileColor"))
        Assert.Equal(0L, shortcut.Field("SYS_FLAGS"))
    End Sub

End Class
