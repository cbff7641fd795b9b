Imports Ionic.Zip

Public Class PackTests

    ''' <summary>
    ''' Kept as a string so paths can be built by plain concatenation.
    ''' </summary>
    Private Shared ReadOnly Sep As String = IO.Path.DirectorySeparatorChar

    <Fact>
    Public Sub PackedFilesUnpackTheSame()
        Dim folder As String = NewFolder()
        IO.File.WriteAllText(folder & "a.SAFData", "alpha")
        IO.File.WriteAllText(folder & "b.sql", "beta")
        Dim zip As String = NewFolder() & "pack.zip"
        ' The wildcard picks the files to pack; both come back with the same content after
        ' unpacking.
        Assert.True(DataMgr.PackFiles(folder & "*.*", zip))
        Dim target As String = NewFolder()
        Assert.True(DataMgr.UnPackFiles(zip, target))
        Assert.Equal("alpha", IO.File.ReadAllText(target & "a.SAFData"))
        Assert.Equal("beta", IO.File.ReadAllText(target & "b.sql"))
        Dim one As String = NewFolder()
        ' Given an entry name, UnPackFiles extracts only that entry, leaving exactly one file in
        ' the folder.
        Assert.True(DataMgr.UnPackFiles(zip, one, "b.sql"))
        Assert.Equal({one & "b.sql"}, IO.Directory.GetFiles(one))
    End Sub

    <Fact>
    Public Sub AnEntryOutsideTheFolderIsRefused()
        Dim zip As String = NewFolder() & "evil.zip"
        Using z As New ZipFile()
            ' An entry name that climbs out with .. must make UnPackFiles return False and write
            ' nothing beside the target folder.
            z.AddEntry("../evil.txt", "x")
            z.Save(zip)
        End Using
        Dim target As String = NewFolder() & "inner" & Sep
        IO.Directory.CreateDirectory(target)
        Assert.False(DataMgr.UnPackFiles(zip, target))
        Assert.False(IO.File.Exists(IO.Path.GetFullPath(target & ".." & Sep & "evil.txt")))
    End Sub

    ''' <summary>A pack of forms, shortcuts linked to them, its SAFInf.ini and two scripts.</summary>
    Private Shared Function MakePack(ByVal created As String) As String
        ' Builds the zip that ImportPackData reads: one .SAFData JSON file per table, two .sql
        ' scripts and SAFInf.ini holding the profile, with created stored as the General Creation
        ' Date.
        Dim origin As SAFServ = Open()
        origin.SAFConnect.ExecuteSQL("INSERT INTO SAFForms (SAFIndex, Code) VALUES ('SAF1', 'F1')")
        origin.SAFConnect.ExecuteSQL("INSERT INTO SAFShortcut (SAFIndex, IDSAFForms) VALUES ('SAFS1', 1)")
        Dim folder As String = NewFolder()
        Dim mgr As New DataMgr()
        For Each table As String In {"SAFForms", "SAFShortcut"}
            IO.File.WriteAllText(folder & table & ".SAFData", mgr.EncodeData(origin.InitObject(table), DataMgr.SetupDefault))
        Next
        IO.File.WriteAllText(folder & "second.sql", "INSERT INTO SAFLanguage (Text) VALUES ('second')")
        ' The scripts are written second first, yet the import runs first.sql, split at its GO
        ' line, before second.sql.
        IO.File.WriteAllText(folder & "first.sql", "INSERT INTO SAFLanguage (Text) VALUES ('first')" & vbLf & "GO" & vbLf & "INSERT INTO SAFLanguage (Text) VALUES ('first again')")
        mgr.WriteProfileString("General", "Creation Date", created)
        ' SAFShortcut belongs to module SAFTree, dated 45000 under Module Dates. The import stores
        ' that date as the Module_Dates option, and a later pack with the same date skips that
        ' module's data.
        mgr.WriteProfileString("SAFShortcut", "Module", "SAFTree")
        mgr.WriteProfileString("Module Dates", "SAFTree", "45000")
        mgr.WriteProfileString("first", "Position", "1")
        mgr.WriteProfileString("second", "Position", "2")
        IO.File.WriteAllText(folder & "SAFInf.ini", mgr.EncodeProfile())
        Dim zip As String = NewFolder() & "update.zip"
        Assert.True(DataMgr.PackFiles(folder & "*.*", zip))
        Return zip
    End Function

    <Fact>
    Public Sub ImportPackDataImportsDataLinksModuleDatesAndScripts()
        Dim zip As String = MakePack("2024-03-01 10:00:00")
        Dim target As SAFServ = Open()
        Dim callback As New RecordingCallback()
        Dim events As New List(Of String)
        Dim mgr As New DataMgr()
        AddHandler mgr.Notify, Sub(sender, e) events.Add(e.MessageType.ToString() & " " & e.Name)
        Dim packDate As Date
        ' Empty text means success, and packLastUpdate returns the pack's Creation Date parsed as
        ' a Date.
        Assert.Equal("", mgr.ImportPackData(target, zip, callback, packLastUpdate:=packDate))
        Assert.Equal(#3/1/2024 10:00:00 AM#, packDate)
        Assert.Contains("1001:1:", callback.Calls)
        ' Notify events are recorded as type and name, so this entry shows links were resolved for
        ' SAFShortcut.
        Assert.Contains("ImportLinks SAFShortcut", events)
        Dim shortcut As ISAFObject = target.InitObject("SELECT F.Code FROM SAFShortcut S JOIN SAFForms F ON F.ID = S.IDSAFForms")
        Assert.Equal("F1", shortcut.Field("Code"))
        Assert.Equal("45000", target.SAFConnect.GetOption(0, "Module_Dates", "SAFTree", "", False))
        Dim texts As New List(Of String)
        ' Reading by ID shows the script order and that GO split first.sql into two inserts.
        Dim language As ISAFObject = target.InitObject("SAFLanguage", "ID")
        While Not language.EOF
            texts.Add(CStr(language.Field("Text")))
            language.NextRec()
        End While
        Assert.Equal({"first", "first again", "second"}, texts)

        ' A module no newer than the database's is left alone.
        target.SAFConnect.ExecuteSQL("DELETE FROM SAFShortcut")
        Assert.Equal("", mgr.ImportPackData(target, zip))
        Assert.Equal(0, target.InitObject("SAFShortcut").Count)
        ' readIniOption reads a profile value straight from the packed SAFInf.ini without
        ' importing anything.
        Assert.Equal("2024-03-01 10:00:00", mgr.readIniOption(zip, "General", "Creation Date"))
    End Sub

    <Fact>
    Public Sub ImportPackDataCancels()
        Dim zip As String = MakePack("2024-03-01 10:00:00")
        Dim target As SAFServ = Open()
        Dim mgr As New DataMgr()
        ' A missing zip cancels, and so does a lastUpdateDate equal to the pack's Creation Date,
        ' so a pack no newer than the last update is refused.
        Assert.Equal("Cancel", mgr.ImportPackData(target, zip & ".missing"))
        Assert.Equal("Cancel", mgr.ImportPackData(target, zip, lastUpdateDate:=#3/1/2024 10:00:00 AM#))
        ' Setting Cancel on the ImportData event stops the import before any form is written.
        AddHandler mgr.Notify, Sub(sender, e) e.Cancel = (e.MessageType = NotifyEventArgs.MessageTypeEnum.ImportData)
        Assert.Equal("Cancel", mgr.ImportPackData(target, zip))
        Assert.Equal(0, target.InitObject("SAFForms").Count)
    End Sub

    <Fact>
    Public Sub CancellingAtAScriptRunsNoScript()
        Dim zip As String = MakePack("2024-03-01 10:00:00")
        Dim target As SAFServ = Open()
        Dim mgr As New DataMgr()
        ' Cancelling at the first ImportSQL event stops every script, so no SAFLanguage row is
        ' added.
        AddHandler mgr.Notify, Sub(sender, e) e.Cancel = (e.MessageType = NotifyEventArgs.MessageTypeEnum.ImportSQL)
        Assert.Equal("Cancel", mgr.ImportPackData(target, zip))
        Assert.Equal(0, target.InitObject("SAFLanguage").Count)
    End Sub

End Class
