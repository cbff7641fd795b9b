Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.SAFParams
Imports Mellaria.SAF.SAFSystem
Imports Mellaria.SAF.SAFAccount
Imports Mellaria.SAF.SAFArticle
Imports Mellaria.SAF.SAFCapitalAssets
Imports Mellaria.SAF.SAFCompany
Imports Mellaria.SAF.SAFDocument
Imports Mellaria.SAF.SAFEmployee
Imports Mellaria.SAF.SAFFinancialReport
Imports Mellaria.SAF.SAFManufacturing
Imports Mellaria.SAF.SAFPayments
Imports Mellaria.SAF.SAFPersonnel
Imports Mellaria.SAF.SAFPositioning
Imports Mellaria.SAF.SAFPurchase
Imports Mellaria.SAF.SAFRegisters
Imports Mellaria.SAF.SAFSales
Imports Mellaria.SAF.SAFService
Imports Mellaria.SAF.SAFStore
Imports Mellaria.SAF.SAFWages

Partial Public Class SAFServ
    Implements ISAFServer

    ''' <summary>
    ''' Fills mSAFTables from scratch: it first assigns a new parameter set from
    ''' ISAFServer_newISAFParams, then calls the eighteen FillTableInfos_ routines, one per SAF
    ''' area, in alphabetical order of area name. Because that assignment comes before every area
    ''' routine, calling FillTableInfos again starts them on a new object rather than on the one a
    ''' previous call filled. If any area routine fails, the later areas are not filled.
    ''' </summary>
    Private Sub FillTableInfos()

        ' Any error jumps to err and is raised again, so the caller is not left with a catalogue
        ' that lacks the areas after the failing call.
        On Error GoTo err

1:      mSAFTables = Me.ISAFServer_newISAFParams

2:      Call FillTableInfos_SAFAccount()
3:      Call FillTableInfos_SAFArticle()
4:      Call FillTableInfos_SAFCapitalAssets()
5:      Call FillTableInfos_SAFCompany()
6:      Call FillTableInfos_SAFDocument()
7:      Call FillTableInfos_SAFEmployee()
8:      Call FillTableInfos_SAFFinancialReport()
9:      Call FillTableInfos_SAFManufacturing()
10:     Call FillTableInfos_SAFPayments()
11:     Call FillTableInfos_SAFPersonnel()
12:     Call FillTableInfos_SAFPositioning()
13:     Call FillTableInfos_SAFPurchase()
14:     Call FillTableInfos_SAFRegisters()
15:     Call FillTableInfos_SAFSales()
16:     Call FillTableInfos_SAFService()
17:     Call FillTableInfos_SAFStore()
18:     Call FillTableInfos_SAFSystem()
19:     Call FillTableInfos_SAFWages()
        Exit Sub

err:
        Err.Raise(Err.Number, , Err.Description)
    End Sub

End Class
