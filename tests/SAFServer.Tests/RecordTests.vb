''' <summary>
''' Checks how SAFServ hands out ISAFObject records. InitObject accepts raw SQL, a table name with
''' order, filter and field list, or a name followed by braced SQL; NewObject gives a connected
''' object for each catalogue entry. AddArticle inserts GDocument rows through the record API and
''' returns the new ID. Unknown names, translation lookup and Execute's callback handling are
''' covered too.
''' </summary>
Public Class RecordTests

    Private Shared Function AddArticle(ByVal server As SAFServ, ByVal index As String) As Integer
        ' The steps run as Init, AddNew, field assignments, Update, and ID is read only after
        ' Update has stored the row.
        Dim record As ISAFObject = server.NewObject("GDocument")
        record.Init()
        record.AddNew()
        record.Field("SAFIndex") = index
        record.Field("DocDate") = #1/15/2024#
        record.Update()
        Return CInt(record.Field("ID"))
    End Function

    <Fact>
    Public Sub InitObjectGivesRecordSetsOfSQLNamesAndObjectsWithTheirSQL()
        Dim server As SAFServ = Open()
        AddArticle(server, "B")
        AddArticle(server, "A")
        AddArticle(server, "C")
        Dim bySQL As ISAFObject = server.InitObject("SELECT SAFIndex FROM GDocument WHERE SAFIndex <> 'C'")
        Assert.Equal(2, bySQL.Count)
        ' Name matching ignores case and SAFType returns the catalogue spelling. The second
        ' argument orders and the third filters, so C then B come back.
        Dim byName As ISAFObject = server.InitObject("gdocument", "SAFIndex DESC", "SAFIndex <> 'A'")
        Assert.Equal("GDocument", byName.SAFType)
        Assert.Equal("C", byName.Field("SAFIndex"))
        byName.NextRec()
        Assert.Equal("B", byName.Field("SAFIndex"))
        byName.NextRec()
        Assert.True(byName.EOF)
        ' The text before the brace names the type and the braced SQL supplies the rows; the set
        ' opens as conOpenOrdinary.
        Dim withSQL As ISAFObject = server.InitObject("GDocument{SELECT * FROM GDocument WHERE SAFIndex = 'A'}")
        Assert.Equal("GDocument", withSQL.SAFType)
        Assert.Equal(1, withSQL.Count)
        Assert.Equal(SAFRecordSetType.conOpenOrdinary, withSQL.Attributes(ISAFObjectAttributeEnum.conObjAttrSAFRecordSet))
    End Sub

    <Fact>
    Public Sub NoInitGivesAnObjectWithTheNameAsQueryAndNoRows()
        Dim server As SAFServ = Open()
        AddArticle(server, "A")
        ' conOpenNoInit keeps the name as Query and loads no rows, even though one exists.
        Dim record As ISAFObject = server.InitObject("GDocument", "", "", "", SAFRecordSetType.conOpenNoInit)
        Assert.Equal("GDocument", record.Query)
        Assert.Equal(0, record.Count)
    End Sub

    <Fact>
    Public Sub AFieldListLimitsTheFieldsAndKeepsBracedExpressionsWhole()
        Dim server As SAFServ = Open()
        AddArticle(server, "A")
        ' The field list splits at commas, but the braced expression stays whole despite its own
        ' commas; field names come back upper-cased.
        Dim record As ISAFObject = server.InitObject("GDocument", "", "", "SAFIndex,{COALESCE(NULL, 'x', 'y') AS Pick}")
        Dim names As New List(Of String)
        For Each f As ISAFField In record.Fields
            names.Add(f.Name)
        Next
        Assert.Equal({"SAFINDEX", "PICK"}, names)
        Assert.Equal("x", record.Field("Pick"))
    End Sub

    <Fact>
    Public Sub AnUnknownNameGivesNothingOrRaisesWithBit10()
        Dim server As SAFServ = Open()
        ' An unknown table or a bad filter gives Nothing by default; setting &H10 in the record
        ' set type makes the same call raise.
        Assert.Null(server.InitObject("NoSuchTable"))
        Assert.NotEqual("", ErrorOf(Sub() server.InitObject("NoSuchTable", "", "", "", CType(&H10, SAFRecordSetType))))
        Assert.Null(server.InitObject("GDocument", "", "NoSuchColumn = 1"))
    End Sub

    <Fact>
    Public Sub NewObjectGivesEveryCatalogueObjectConnected()
        Dim server As SAFServ = Open()
        For Each table As ISAFParams In server.TableInfos
            Dim o As ISAFObject = server.NewObject(table.Name.ToLower())
            Assert.Same(server.SAFConnect, o.SAFConnect)
            Assert.Equal(table.Name, o.SAFType)
        Next
        ' ISAFObjectProxy comes without a connection, a name outside the catalogue raises with its
        ' number and message, and BBooking starts with no filter.
        Assert.Null(server.NewObject("ISAFObjectProxy").SAFConnect)
        Assert.Equal("-2147220882: GRArtikel: ISAFObject does not exist", ErrorOf(Sub() server.NewObject("GRArtikel")))
        Assert.Null(server.NewObject("BBooking").Attributes(ISAFObjectAttributeEnum.sAttrFilter))
    End Sub

    <Fact>
    Public Sub TranslateFindsTheTextInTheDatabase()
        Dim server As SAFServ = Open()
        server.SAFConnect.ExecuteSQL("INSERT INTO SAFLanguage (Text, FromLang, ToLang, Translation) VALUES ('Invoice', 0, 1, 'Arve')")
        ' A text with no row in SAFLanguage comes back unchanged.
        Assert.Equal("Arve", server.Translate("Invoice", SAFLanguageEnum.sLGLBase, SAFLanguageEnum.safLngEst))
        Assert.Equal("Order", server.Translate("Order", SAFLanguageEnum.sLGLBase, SAFLanguageEnum.safLngEst))
    End Sub

    <Fact>
    Public Sub ExecuteKeepsTheCallbackAndAnswersUnknownCommandsWithZero()
        Dim server As SAFServ = Open()
        Dim callback As New RecordingCallback()
        Dim params As ISAFParams = server.newISAFParams()
        ' The CallBack entry is kept, so a later CreateSAFSystem called with Nothing still reports
        ' through it; an unknown command returns 0.
        ParamsValue(params, "CallBack") = callback
        Assert.Equal(0, server.Execute("NoSuchCommand", params))
        Assert.Equal("OK", server.Execute("CreateSAFSystem", Nothing))
        Assert.Contains("1001:1:Süsteemsete tabelite uuendamine...", callback.Calls)
    End Sub

End Class
