Imports Newtonsoft.Json.Linq

Public Class DataMgrTests

    ''' <summary>
    ''' Returns column V of the current row, so every query passed in aliases its single result AS
    ''' V.
    ''' </summary>
    Private Shared Function Value(ByVal server As SAFServ, ByVal sql As String) As Object
        Return server.InitObject(sql).Field("V")
    End Function

    ''' <summary>
    ''' Encodes all rows of a table as JSON through a fresh DataMgr. The action defaults to
    ''' SetupDefault and updateFields to none; the tests vary both to steer what a later import
    ''' writes.
    ''' </summary>
    Private Shared Function Export(ByVal server As SAFServ, ByVal table As String, Optional ByVal action As DataMgr.ActionEnum = DataMgr.SetupDefault, Optional ByVal updateFields As String = "") As String
        Return New DataMgr().EncodeData(server.InitObject(table), action, updateFields)
    End Function

    ''' <summary>A form, a shortcut linked to it, and a row without SAFIndex.</summary>
    Private Shared Function Source() As SAFServ
        Dim server As SAFServ = Open()
        ' The second form has an empty SAFIndex, so exports leave it out, while the shortcut's
        ' IDSAFForms points at the form indexed SAF1.
        Run(server, "INSERT INTO SAFForms (SAFIndex, Code, DXCode) VALUES ('SAF1', 'F1', 'DX1'), ('', 'NOINDEX', '')",
            "INSERT INTO SAFShortcut (SAFIndex, TileColor, Comments, IDSAFForms) VALUES ('SAFS1', 5, 'note', 1)")
        Return server
    End Function

    <Fact>
    Public Sub ProfileValuesAreWrittenReadAndEncoded()
        Dim mgr As New DataMgr()
        Assert.True(mgr.WriteProfileString("General", "Creation Date", "2024-01-01"))
        ' Section and key lookups ignore case, and either a missing key or a missing section falls
        ' back to the given default.
        Assert.Equal("2024-01-01", mgr.GetProfileString("general", "creation date"))
        Assert.Equal("none", mgr.GetProfileString("General", "Missing", "none"))
        Assert.Equal("none", mgr.GetProfileString("Missing", "Missing", "none"))
        ' EncodeProfile produces a JSON object keyed first by section, then by key.
        Assert.Equal("2024-01-01", JObject.Parse(mgr.EncodeProfile())("General")("Creation Date").ToString())
    End Sub

    <Fact>
    Public Sub EncodeDataGivesTheRowsWithSAFIndexAndTheirLinks()
        Dim json As JObject = JObject.Parse(Export(Source(), "SAFShortcut"))
        Assert.Equal("SAFShortcut", json("TableName").ToString())
        Dim row As JObject = CType(json("Rows")(0), JObject)
        Assert.Equal("SAFS1", row("SAFINDEX").ToString())
        ' Row keys come out upper-cased, and ID and IDSAFFORMS are left out of the row. The link
        ' travels in Links as table#column mapped to the target's SAFIndex, so it survives a
        ' database whose IDs differ.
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
        ' Inserting OTHER first shifts the target's IDs, so SAF1 cannot keep its origin ID and the
        ' shortcut can only be joined back through its SAFIndex.
        Run(target, "INSERT INTO SAFForms (SAFIndex, Code) VALUES ('OTHER', 'O')")
        Assert.True(DataMgr.ImportData(target, forms))
        Assert.True(DataMgr.ImportData(target, shortcuts))
        ' After ImportData alone the shortcut carries SYS_FLAGS 4096, and ImportLinks, which
        ' resolves the SAFForms#IDSAFFORMS link, brings it back to 0.
        Assert.Equal(4096L, Value(target, "SELECT SYS_FLAGS AS V FROM SAFShortcut"))
        Assert.True(DataMgr.ImportLinks(target, shortcuts))
        Dim shortcut As ISAFObject = target.InitObject("SELECT S.TileColor, S.SYS_FLAGS, F.SAFIndex FROM SAFShortcut S JOIN SAFForms F ON F.ID = S.IDSAFForms")
        Assert.Equal(1, shortcut.Count)
        Assert.Equal("SAF1", shortcut.Field("SAFIndex"))
        Assert.Equal(5L, shortcut.Field("TileColor"))
        Assert.Equal(0L, shortcut.Field("SYS_FLAGS"))
    End Sub

    <Fact>
    Public Sub ActionFlagsDecideWhatTheImportWrites()
        Dim origin As SAFServ = Open()
        Run(origin, "INSERT INTO SAFForms (SAFIndex, Code, DXCode) VALUES ('SAF1', 'F2', 'DX1'), ('SAF2', 'G', 'G')")
        Dim target As SAFServ = Open()
        Run(target, "INSERT INTO SAFForms (SAFIndex, Code, DXCode) VALUES ('SAF1', 'F1', ''), ('SAF9', 'OLD', ''), ('USER1', 'U', '')")

        ' Without OverwriteExistingRecords only the empty update fields are filled.
        Assert.True(DataMgr.ImportData(target, Export(origin, "SAFForms", DataMgr.UpdateAddNew, "DXCode")))
        ' Code stays F1 because overwriting is off, while the empty DXCode named in updateFields
        ' takes DX1, and the new SAF2 arrives with flag 4096.
        Assert.Equal("F1", Value(target, "SELECT Code AS V FROM SAFForms WHERE SAFIndex = 'SAF1'"))
        Assert.Equal("DX1", Value(target, "SELECT DXCode AS V FROM SAFForms WHERE SAFIndex = 'SAF1'"))
        Assert.Equal(4096L, Value(target, "SELECT SYS_FLAGS AS V FROM SAFForms WHERE SAFIndex = 'SAF2'"))

        ' DeleteOldRecords removes the SAF records the data no longer holds; MarkReadOnly adds 3.
        Run(origin, "DELETE FROM SAFForms WHERE SAFIndex = 'SAF2'")
        Dim all As DataMgr.ActionEnum = DataMgr.SetupDefault Or DataMgr.ActionEnum.DeleteOldRecords Or DataMgr.ActionEnum.MarkReadOnly
        Assert.True(DataMgr.ImportData(target, Export(origin, "SAFForms", all)))
        ' SAF9 is gone because the export no longer holds it, USER1 stays, and SAF1 is overwritten
        ' to F2 under SetupDefault, with SYS_FLAGS now exactly 3.
        Assert.Equal("SAF1,USER1", Value(target, "SELECT group_concat(SAFIndex) AS V FROM (SELECT SAFIndex FROM SAFForms ORDER BY SAFIndex)"))
        Assert.Equal("F2", Value(target, "SELECT Code AS V FROM SAFForms WHERE SAFIndex = 'SAF1'"))
        Assert.Equal(3L, Value(target, "SELECT SYS_FLAGS AS V FROM SAFForms WHERE SAFIndex = 'SAF1'"))
    End Sub

    <Fact>
    Public Sub AFormOrReportWhoseCodeIsTakenMovesTheOldOneAside()
        ' Both tables handle a Code clash the same way: the target's own row with Code F1 gets _1
        ' appended to Code and DXCode, so the imported SAF1 can take F1.
        For Each table As String In {"SAFForms", "GRReport"}
            Dim origin As SAFServ = Open()
            Run(origin, "INSERT INTO " & table & " (SAFIndex, Code, DXCode) VALUES ('SAF1', 'F1', 'DX1')")
            Dim target As SAFServ = Open()
            Run(target, "INSERT INTO " & table & " (SAFIndex, Code, DXCode) VALUES ('MINE', 'F1', 'DX1')")
            Assert.True(DataMgr.ImportData(target, Export(origin, table)))
            Assert.Equal("F1_1 DX1_1", Value(target, "SELECT Code || ' ' || DXCode AS V FROM " & table & " WHERE SAFIndex = 'MINE'"))
            Assert.Equal("F1", Value(target, "SELECT Code AS V FROM " & table & " WHERE SAFIndex = 'SAF1'"))
        Next
    End Sub

    <Fact>
    Public Sub AHolidayAlreadyOnThatDayIsNotImportedAgain()
        Dim origin As SAFServ = Open()
        Run(origin, "INSERT INTO WRHoliday (SAFIndex, BeginDate) VALUES ('SAFH1', '2024-12-24 00:00:00')")
        Dim target As SAFServ = Open()
        ' The same BeginDate under a different SAFIndex counts as the same holiday, so the target
        ' still has a single row afterwards.
        Run(target, "INSERT INTO WRHoliday (SAFIndex, BeginDate) VALUES ('MINE', '2024-12-24 00:00:00')")
        Assert.True(DataMgr.ImportData(target, Export(origin, "WRHoliday")))
        Assert.Equal(1, target.InitObject("WRHoliday").Count)
    End Sub

    <Fact>
    Public Sub ImportDataReportsNoRowsAsDoneAndAFailureAsFalse()
        Dim server As SAFServ = Open()
        ' Importing an export of an empty table returns True; renaming the table inside the JSON
        ' makes the import return False, with LastError naming the table.
        Assert.True(DataMgr.ImportData(server, Export(server, "SAFForms")))
        Dim json As String = Export(Source(), "SAFForms").Replace("""SAFForms""", """NoSuchTable""")
        Assert.False(DataMgr.ImportData(server, json))
        Assert.Contains("NoSuchTable", DataMgr.LastError)
    End Sub

    <Fact>
    Public Sub OptionValuesAndQueryArgumentsTravelAsCodes()
        Dim origin As SAFServ = Open()
        ' Values that hold IDs are matched by code. The origin has EUR as ID 1 and A100, A200 as
        ' 1, 2; the target inserts them in another order, giving EUR 2, A200 1, A100 2, so
        ' OptValue 1 becomes 2 and Argument 1,2 becomes 2,1.
        Run(origin, "INSERT INTO GRCurrency (SAFIndex) VALUES ('EUR')",
            "INSERT INTO BRAccount (SAFIndex) VALUES ('A100'), ('A200')",
            "INSERT INTO SAFOption (SAFIndex, Category, Name, OptValue) VALUES ('SAFO1', 'GRCurrency', 'Default', '1')",
            "INSERT INTO BQListRow (SAFIndex, Field, Condition, Argument) VALUES ('SAFQ1', 'IDBRAccount', 'IN', '1,2')")
        Dim target As SAFServ = Open()
        Run(target, "INSERT INTO GRCurrency (SAFIndex) VALUES ('USD'), ('EUR')",
            "INSERT INTO BRAccount (SAFIndex) VALUES ('A200'), ('A100')")
        For Each table As String In {"SAFOption", "BQListRow"}
            Dim json As String = Export(origin, table)
            Assert.True(DataMgr.ImportData(target, json))
            ' The third argument True tells ImportLinks it works on a new base, which keeps the
            ' list rows in place.
            Assert.True(DataMgr.ImportLinks(target, json, True))
        Next
        Assert.Equal("2", Value(target, "SELECT OptValue AS V FROM SAFOption WHERE SAFIndex = 'SAFO1'"))
        Assert.Equal("2,1", Value(target, "SELECT Argument AS V FROM BQListRow WHERE SAFIndex = 'SAFQ1'"))
        ' Outside a new base, a SAF list row whose list is missing goes.
        Assert.True(DataMgr.ImportLinks(target, Export(origin, "BQListRow"), False))
        ' Passed False, ImportLinks deletes the row whose list is missing, leaving BQListRow
        ' empty.
        Assert.Equal(0, target.InitObject("BQListRow").Count)
    End Sub

End Class
