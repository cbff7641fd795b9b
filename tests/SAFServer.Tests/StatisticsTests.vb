''' <summary>
''' Checks the usage statistics that a session on a new database reports. Counts use a window that
''' opens after the begin of the third newest accounting year, and every row counts when fewer than
''' three years exist. A count is read once and kept until the invalidate attribute is set to True.
''' A freshly opened session also reports fixed demo figures and says it is in demo mode.
''' </summary>
Public Class StatisticsTests

    ''' <summary>Three accounting years: the window starts the day after 2022-01-01.</summary>
    Private Shared Function WithThreeYears() As SAFServ
        Dim server As SAFServ = Open()
        ' The years are inserted out of order, so the third newest (2022-01-01) has to be found by
        ' date, not by insertion order.
        Run(server, "INSERT INTO BRAccountingYear (AccYearBegin) VALUES ('2024-01-01 00:00:00'), ('2022-01-01 00:00:00'), ('2023-01-01 00:00:00')")
        Return server
    End Function

    <Fact>
    Public Sub CountsTakeTheWindowFromTheThirdNewestAccountingYear()
        Dim server As SAFServ = WithThreeYears()
        Run(server,
            "INSERT INTO GDocument (DocDate) VALUES ('2022-01-01 00:00:00'), ('2022-01-02 00:00:00'), ('2024-05-01 00:00:00')",
            "INSERT INTO MOOrder (ExpectedDate) VALUES ('2021-12-31 00:00:00'), ('2023-03-01 00:00:00')",
            "INSERT INTO WDHoldback (ID, DocDate) VALUES (1, '2023-02-01 00:00:00'), (2, '2021-02-01 00:00:00')",
            "INSERT INTO WDocumentRow (IDWDocument, IDWRPerson) VALUES (1, 10), (1, 10), (1, 11), (2, 12)",
            "INSERT INTO WRPerson (WorkEndDate) VALUES ('1899-12-30 00:00:00'), ('2021-06-01 00:00:00'), ('2022-01-02 00:00:00')",
            "INSERT INTO SAFUser (Name, IsQVUser) VALUES ('viewer', 1)")
        ' 2022-01-01 equals the window start and is left out, which leaves 2022-01-02 and
        ' 2024-05-01.
        Assert.Equal(2, server(SAFServerAttributeEnum.safsaDocsCount))
        ' Only 2023-03-01 falls inside the window.
        Assert.Equal(1, server(SAFServerAttributeEnum.safsaManuOrdersCount))
        ' Only holdback 1 is inside the window, and its rows name persons 10, 10 and 11, so the
        ' distinct persons give 2.
        Assert.Equal(2, server(SAFServerAttributeEnum.safsaPayrollUsersCount))
        ' 2021-06-01 is dropped, while the 1899-12-30 row and 2022-01-02 are counted.
        Assert.Equal(2, server(SAFServerAttributeEnum.safsaPersonnelUsersCount))
        Assert.Equal(1, server(SAFServerAttributeEnum.safsaQlikViewUsersCount))
    End Sub

    <Fact>
    Public Sub WithFewerThanThreeYearsEveryRowCounts()
        Dim server As SAFServ = Open()
        Run(server, "INSERT INTO BRAccountingYear (AccYearBegin) VALUES ('2024-01-01 00:00:00'), ('2023-01-01 00:00:00')",
            "INSERT INTO GDocument (DocDate) VALUES ('2001-01-01 00:00:00'), ('2024-05-01 00:00:00')",
            "INSERT INTO WRPerson (WorkEndDate) VALUES ('2001-01-01 00:00:00')")
        ' The 2001 document counts because two accounting years give no window.
        Assert.Equal(2, server(SAFServerAttributeEnum.safsaDocsCount))
        Assert.Equal(1, server(SAFServerAttributeEnum.safsaPersonnelUsersCount))
    End Sub

    <Fact>
    Public Sub CountsAreCachedUntilInvalidated()
        Dim server As SAFServ = WithThreeYears()
        Run(server, "INSERT INTO GDocument (DocDate) VALUES ('2024-05-01 00:00:00')")
        Assert.Equal(1, server(SAFServerAttributeEnum.safsaDocsCount))
        Run(server, "INSERT INTO GDocument (DocDate) VALUES ('2024-05-02 00:00:00')")
        ' The count is still 1 because the first read is kept, so the second insert is not seen.
        Assert.Equal(1, server(SAFServerAttributeEnum.safsaDocsCount))
        ' Setting this attribute drops the kept counts, so the next read queries the tables again.
        server(SAFServerAttributeEnum.safsaInvalidateStatistic) = True
        Assert.Equal(2, server(SAFServerAttributeEnum.safsaDocsCount))
    End Sub

    <Fact>
    Public Sub ASessionInDemoModeGivesTheDemoFigures()
        Dim server As SAFServ = Open()
        ' The database holds no rows here, so these fixed figures do not come from row counts.
        Assert.Equal(500, server(SAFServerAttributeEnum.safsaDocs))
        Assert.Equal(9999, server(SAFServerAttributeEnum.safsaPayrollUsers))
        Assert.Equal(9999, server(SAFServerAttributeEnum.safsaPersonnelUsers))
        Assert.Equal(9999, server(SAFServerAttributeEnum.safsaQlikviewUsers))
        Assert.Equal(100, server(SAFServerAttributeEnum.safsaManuOrders))
        Assert.True(server(SAFServerAttributeEnum.safsaIsInDemoMode))
    End Sub

End Class
