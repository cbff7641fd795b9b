''' <summary>
''' Checks the table catalogue that a new SAFServ exposes through TableInfos: 489 entries, each with
''' a SystemDLL value naming its module and each enabled. IsEnabled matches names regardless of
''' case, also accepts ISAFObject, and refuses names that Exists does not find.
''' </summary>
Public Class CatalogueTests

    <Fact>
    Public Sub NewServerFillsTheCatalogueFromEveryModule()
        Dim server As New SAFServ()
        Dim tables As ISAFParams = server.TableInfos
        Assert.Equal(489, tables.Count())
        Assert.Equal("SAFAccount", ParamsValue(tables, "BBooking", "SystemDLL"))
        Assert.Equal("SAFWages", ParamsValue(tables, "WRShift", "SystemDLL"))
        For Each table As ISAFParams In tables
            Assert.True(server.IsEnabled(table.Name), table.Name)
        Next
    End Sub

    <Fact>
    Public Sub IsEnabledKnowsISAFObjectAndRefusesNamesOutsideTheCatalogue()
        Dim server As New SAFServ()
        Assert.True(server.IsEnabled("ISAFObject"))
        Assert.True(server.IsEnabled("bbooking"))
        Assert.False(server.IsEnabled("NoSuchTable"))
        Assert.False(server.TableInfos.Exists("NoSuchTable"))
    End Sub

End Class
