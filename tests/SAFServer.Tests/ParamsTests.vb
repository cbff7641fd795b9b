''' <summary>
''' Checks that an ISAFParams from newISAFParams holds named values that ignore case in names and
''' nests a child set under a two-part name. Count covers only top-level entries, children keep
''' their insertion order, and Remove and Clear drop entries.
''' </summary>
Public Class ParamsTests

    <Fact>
    Public Sub ParamsHoldNamedValuesNestedAndIgnoringCase()
        Dim params As ISAFParams = CType(New SAFServ(), ISAFServer).newISAFParams()
        ParamsValue(params, "Order", "Qty") = 5
        ParamsValue(params, "Order", "Name") = "Bolts"
        ParamsValue(params, "Note") = "x"
        Assert.Equal(5, ParamsValue(params, "ORDER", "qty"))
        Assert.True(params.Exists("order"))
        Assert.Equal(2, params.Count())
        Dim names As New List(Of String)
        For Each child As ISAFParams In ParamsObject(params, "Order")
            names.Add(child.Name)
        Next
        Assert.Equal({"Qty", "Name"}, names)
        params.Remove("Note")
        Assert.False(params.Exists("Note"))
        params.Clear()
        Assert.Equal(0, params.Count())
    End Sub

End Class
