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

    <Fact>
    Public Sub ParamsValueTakesKeyPathsInEveryForm()
        Dim params As ISAFParams = New ISAFParamsImpl()
        ParamsValue(params, {"A", "B"}) = 1
        ParamsValue(params, New String() {"A", "C"}) = 2
        Assert.Equal(1, ParamsValue(params, "A", "B"))
        Assert.Equal(2, ParamsValue(params, {"A", "C"}))
        Dim list As String() = {"x", "y"}
        ParamsValue(params, "List") = list
        Assert.Same(list, ParamsValue(params, "List"))
    End Sub

    <Fact>
    Public Sub ReadingAMissingPathGivesNothingAndAddsNothing()
        Dim params As ISAFParams = New ISAFParamsImpl()
        Assert.Null(ParamsValue(params, "A", "B"))
        Assert.Null(ParamsObject(params, "A"))
        Assert.Equal(0, params.Count())
    End Sub

End Class
