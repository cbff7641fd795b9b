' Records settings in the shared mSAFTables store for the thirteen tables handled by the SAFSales
' module. The settings cover whether each table can be administered, which system DLL owns it,
' whether it is a document or a report, and which functions it exposes and how they show in menus.
' Every value is written through SAFServFunctions.ParamsValue. Its key path is either table plus
' setting, or table, "Functions", function name and setting. Option Compare Text only makes string
' comparisons written in this file case-insensitive, and this file makes none; how ParamsValue
' matches keys is decided in its own module.
Option Compare Text

Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.ServFunctions

Partial Public Class SAFServ

    Implements ISAFServer

    ''' <summary>
    ''' Every line assigns a constant, and nothing is read back or checked, so no value here depends
    ''' on another. Tables appear in alphabetical order, and within each block the table-level keys
    ''' come before that table's Functions keys.
    ''' </summary>
    Private Sub FillTableInfos_SAFSales()

        ' SDInvoice is one of three document tables, with SDOrder and SDSupply, that get
        ' IsDocument True and SecCategory "Document". All three keep CanAdminister False, unlike
        ' SDInvoiceRow and SDOrderRow.
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "CanAdminister") = False
        ' Every table in this method gets the same SystemDLL string "SAFSales", so a new block for
        ' another table of this module would repeat this key with the same value.
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "SystemDLL") = "SAFSales"
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "IsDocument") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "SecCategory") = "Document"
        ' Functions follow two shapes throughout. Hidden entries typed sqFTypeProd, like
        ' AfterUpdate here, carry only ShowInMenu and FunctionType. Entries typed sqFTypeMenu on
        ' the SD tables also carry UseNotify True. Every sqFTypeProd function in this method has
        ' ShowInMenu set to sqFTMNHidden.
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        ' ChangeCurrency is the only function placed in sqFTMNMainMenu rather than sqFTMNAutoMenu,
        ' and the only one given ModifyCurrent. SDInvoice and SDOrder set the identical four keys
        ' for it.
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "ChangeCurrency", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNMainMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "ChangeCurrency", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "ChangeCurrency", "UseNotify") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "ChangeCurrency", "ModifyCurrent") = True
        ' The five Create entries on SDInvoice share one shape: sqFTMNAutoMenu, sqFTypeMenu and
        ' UseNotify True. For example, CreateBankIncome ends up with exactly three keys under
        ' SDInvoice, Functions, CreateBankIncome.
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateBankIncome", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateBankIncome", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateBankIncome", "UseNotify") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateBDBookingO", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateBDBookingO", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateBDBookingO", "UseNotify") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateCashIncome", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateCashIncome", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateCashIncome", "UseNotify") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateConsignmD", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateConsignmD", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateConsignmD", "UseNotify") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateVDBalanceDoc", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateVDBalanceDoc", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "CreateVDBalanceDoc", "UseNotify") = True
        ' GetBalance and UpdateTableStruc are hidden production functions, so each gets only two
        ' keys. In total SDInvoice lists nine functions, six of them menu-typed: ChangeCurrency
        ' and the five Create entries.
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "GetBalance", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "GetBalance", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoice", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        ' SDInvoiceRow and SDOrderRow are the only tables in this method with CanAdminister True.
        ' Neither is flagged as a document, so they get no SecCategory.
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoiceRow", "CanAdminister") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoiceRow", "SystemDLL") = "SAFSales"
        ' GetPriceBase and MoveRow are hidden production functions on this row table. MoveRow
        ' recurs on SDOrderRow and SDSupplyRow with the same two values.
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoiceRow", "Functions", "GetPriceBase", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoiceRow", "Functions", "GetPriceBase", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoiceRow", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoiceRow", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        ' SDInvoiceRowPenalty gets only the two table-level keys and no Functions entries at all,
        ' as do SPShipmentRow and SRStatus.
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoiceRowPenalty", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "SDInvoiceRowPenalty", "SystemDLL") = "SAFSales"
        ' SDOrder repeats the SDInvoice document flags and its AfterUpdate, ChangeCurrency and
        ' UpdateTableStruc entries with the same values. Its Create entries are a different set.
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "SystemDLL") = "SAFSales"
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "IsDocument") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "SecCategory") = "Document"
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "ChangeCurrency", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNMainMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "ChangeCurrency", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "ChangeCurrency", "UseNotify") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "ChangeCurrency", "ModifyCurrent") = True
        ' CreateAPInvoice starts the Create entries on SDOrder, each set with UseNotify True like
        ' those on SDInvoice.
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateAPInvoice", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateAPInvoice", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateAPInvoice", "UseNotify") = True
        ' CreateCombinedConsignmD is menu-typed with UseNotify True yet kept out of the menu with
        ' sqFTMNHidden, a combination shared only by CreateMOOrder. ShowInMenu and FunctionType
        ' are therefore independent settings: a hidden function is not necessarily a production
        ' one.
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateCombinedConsignmD", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateCombinedConsignmD", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateCombinedConsignmD", "UseNotify") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateConsignmD", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateConsignmD", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateConsignmD", "UseNotify") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateDDOrder", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateDDOrder", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateDDOrder", "UseNotify") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateDDProduction", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateDDProduction", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateDDProduction", "UseNotify") = True
        ' CreateMOOrder is the second hidden but menu-typed entry. The other Create entries on
        ' SDOrder use sqFTMNAutoMenu.
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateMOOrder", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateMOOrder", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateMOOrder", "UseNotify") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreatePDOrder", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreatePDOrder", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreatePDOrder", "UseNotify") = True
        ' CreateSDInvoice is the last of nine menu-typed functions on SDOrder, which lists eleven
        ' functions in all once AfterUpdate and UpdateTableStruc are counted.
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateSDInvoice", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateSDInvoice", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "CreateSDInvoice", "UseNotify") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrder", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        ' SDOrderRow mirrors SDInvoiceRow's CanAdminister True but exposes only MoveRow, not
        ' GetPriceBase.
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrderRow", "CanAdminister") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrderRow", "SystemDLL") = "SAFSales"
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrderRow", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SDOrderRow", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        ' SDSupply is the third document table. It has just two functions: the hidden AfterUpdate
        ' and the auto-menu CreateSDOrder.
        SAFServFunctions.ParamsValue(mSAFTables, "SDSupply", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "SDSupply", "SystemDLL") = "SAFSales"
        SAFServFunctions.ParamsValue(mSAFTables, "SDSupply", "IsDocument") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SDSupply", "SecCategory") = "Document"
        SAFServFunctions.ParamsValue(mSAFTables, "SDSupply", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SDSupply", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        ' CreateSDOrder uses the same three-key menu shape as the Create entries on SDInvoice and
        ' SDOrder.
        SAFServFunctions.ParamsValue(mSAFTables, "SDSupply", "Functions", "CreateSDOrder", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDSupply", "Functions", "CreateSDOrder", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SDSupply", "Functions", "CreateSDOrder", "UseNotify") = True
        ' Unlike the other two row tables, SDSupplyRow keeps CanAdminister False while still
        ' exposing the hidden MoveRow.
        SAFServFunctions.ParamsValue(mSAFTables, "SDSupplyRow", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "SDSupplyRow", "SystemDLL") = "SAFSales"
        SAFServFunctions.ParamsValue(mSAFTables, "SDSupplyRow", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SDSupplyRow", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        ' SPABC, SPOrder and SPTurnover set IsReport True instead of IsDocument and get no
        ' SecCategory. Each has the same two functions, AfterUpdate and MakeReport, with identical
        ' values.
        SAFServFunctions.ParamsValue(mSAFTables, "SPABC", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "SPABC", "SystemDLL") = "SAFSales"
        SAFServFunctions.ParamsValue(mSAFTables, "SPABC", "IsReport") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SPABC", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SPABC", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        ' MakeReport is menu-typed and shown in the automatic menu. Unlike every menu-typed SD
        ' function, it has no UseNotify key set here.
        SAFServFunctions.ParamsValue(mSAFTables, "SPABC", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SPABC", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        ' SPOrder is the second report table and repeats SPABC's five assignments under its own
        ' name.
        SAFServFunctions.ParamsValue(mSAFTables, "SPOrder", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "SPOrder", "SystemDLL") = "SAFSales"
        SAFServFunctions.ParamsValue(mSAFTables, "SPOrder", "IsReport") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SPOrder", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SPOrder", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        SAFServFunctions.ParamsValue(mSAFTables, "SPOrder", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SPOrder", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        ' SPShipment is neither a document nor a report here. Both of its functions, CheckShipment
        ' and InsertShipmentRows, are hidden production entries.
        SAFServFunctions.ParamsValue(mSAFTables, "SPShipment", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "SPShipment", "SystemDLL") = "SAFSales"
        SAFServFunctions.ParamsValue(mSAFTables, "SPShipment", "Functions", "CheckShipment", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SPShipment", "Functions", "CheckShipment", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        SAFServFunctions.ParamsValue(mSAFTables, "SPShipment", "Functions", "InsertShipmentRows", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SPShipment", "Functions", "InsertShipmentRows", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        ' SPShipmentRow, like SDInvoiceRowPenalty, gets only the two table-level keys.
        SAFServFunctions.ParamsValue(mSAFTables, "SPShipmentRow", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "SPShipmentRow", "SystemDLL") = "SAFSales"
        ' SPTurnover is the third report table, set up exactly like SPABC and SPOrder.
        SAFServFunctions.ParamsValue(mSAFTables, "SPTurnover", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "SPTurnover", "SystemDLL") = "SAFSales"
        SAFServFunctions.ParamsValue(mSAFTables, "SPTurnover", "IsReport") = True
        SAFServFunctions.ParamsValue(mSAFTables, "SPTurnover", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNHidden
        SAFServFunctions.ParamsValue(mSAFTables, "SPTurnover", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.sqFTypeProd
        SAFServFunctions.ParamsValue(mSAFTables, "SPTurnover", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.sqFTMNAutoMenu
        SAFServFunctions.ParamsValue(mSAFTables, "SPTurnover", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.sqFTypeMenu
        ' SRStatus ends the list with only CanAdminister False and SystemDLL. That is the minimal
        ' pair every table in this method receives.
        SAFServFunctions.ParamsValue(mSAFTables, "SRStatus", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "SRStatus", "SystemDLL") = "SAFSales"

    End Sub

End Class
