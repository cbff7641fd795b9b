Imports VB = Microsoft.VisualBasic
Imports Mellaria.SAF.ServFunctions.SAFServFunctions
Imports Newtonsoft.Json
Imports Mellaria.SAF.SAFSQLServer
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.SAFTypeLibNET
Imports Microsoft.Win32
Imports Mellaria.Crypto.SAFCrypto

Partial Public Class SAFServ
  Implements ISAFServer

  ''' <summary>
  ''' Registers each warehouse table, with its flags and callable functions, in mSAFTables. Keys
  ''' are nested as the table name, then either a flag name or "Functions", a function name and a
  ''' function flag. Every table here gets SystemDLL "SAFStore" and an explicit CanAdminister, so
  ''' a table added without them would differ from all its neighbours.
  ''' </summary>
  Private Sub FillTableInfos_SAFStore()
    ' DBalanceStore is the only table in this list marked SystemTable. The DCurBalanceStore and
    ' DCurDRStockReserve tables below do not get the flag.
    ParamsValue(mSAFTables, "DBalanceStore", "SystemTable") = True
    ' The only keys written before CanAdminister in any block are the SystemTable line above and
    ' the IsQuery lines of DDProduction and SDExpenseD. In every other block, CanAdminister is the
    ' first key, followed by SystemDLL.
    ParamsValue(mSAFTables, "DBalanceStore", "CanAdminister") = False
    ' The module name is a string literal that is repeated once for each of the 31 tables
    ' registered here. No table gets a different value, so renaming the module means changing
    ' every SystemDLL line in this method.
    ParamsValue(mSAFTables, "DBalanceStore", "SystemDLL") = "SAFStore"
    ' One pairing holds throughout this list: Client functions always get ShowInMenu None, and
    ' ToServer functions get ToClient or NotDefined. Keep the pair consistent when adding a
    ' function.
    ParamsValue(mSAFTables, "DBalanceStore", "Functions", "ComputeBalance", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DBalanceStore", "Functions", "ComputeBalance", "FunctionType") = SAFFunctionTypeEnum.Client
    ' ComputeBalance, GetBalance and GetLastDate appear on DBalanceStore and on no other table.
    ' Each of them is exactly two assignments, ShowInMenu then FunctionType, so the path
    ' ("DBalanceStore", "Functions", "GetBalance", "FunctionType") is set to Client and nothing
    ' else is set under that function.
    ParamsValue(mSAFTables, "DBalanceStore", "Functions", "GetBalance", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DBalanceStore", "Functions", "GetBalance", "FunctionType") = SAFFunctionTypeEnum.Client
    ParamsValue(mSAFTables, "DBalanceStore", "Functions", "GetLastDate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DBalanceStore", "Functions", "GetLastDate", "FunctionType") = SAFFunctionTypeEnum.Client
    ' DCurBalanceStore carries no IsDocument, IsReport, IsRegister or SecCategory key. Its whole
    ' registration is CanAdminister, SystemDLL and one UpdateTableStruc function.
    ParamsValue(mSAFTables, "DCurBalanceStore", "CanAdminister") = False
    ParamsValue(mSAFTables, "DCurBalanceStore", "SystemDLL") = "SAFStore"
    ' UpdateTableStruc is always registered as a Client function with ShowInMenu None, on every
    ' table that has it.
    ParamsValue(mSAFTables, "DCurBalanceStore", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DCurBalanceStore", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.Client
    ' This block repeats DCurBalanceStore's four assignments with only the table name changed, so
    ' the two stay interchangeable in every key they set.
    ParamsValue(mSAFTables, "DCurDRStockReserve", "CanAdminister") = False
    ParamsValue(mSAFTables, "DCurDRStockReserve", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DCurDRStockReserve", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DCurDRStockReserve", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.Client
    ' Each of the six IsDocument tables follows the same order: CanAdminister, SystemDLL,
    ' IsDocument, any SecCategory, and then AfterUpdate as its first function.
    ParamsValue(mSAFTables, "DDCostInvD", "CanAdminister") = False
    ParamsValue(mSAFTables, "DDCostInvD", "SystemDLL") = "SAFStore"
    ' IsDocument, IsReport and IsRegister are never set together. Each table here assigns at most
    ' one of the three, and tables such as DDStoreDRow, DRStockReserve and the report companions
    ' assign none.
    ParamsValue(mSAFTables, "DDCostInvD", "IsDocument") = True
    ' SecCategory and SystemDLL are the only string-valued keys in this method, and "Document" is
    ' the only SecCategory value used.
    ParamsValue(mSAFTables, "DDCostInvD", "SecCategory") = "Document"
    ' AfterUpdate is always Client with ShowInMenu None on each document and report that has it.
    ' It never carries UseNotify or ModifyCurrent.
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Client
    ' The four cost inventory generators each run ToServer, are shown with ToClient, and set
    ' both UseNotify and ModifyCurrent. The four blocks are identical apart from the function
    ' name, so keep them aligned.
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateCostInventoryDoc", "ShowInMenu") = SAFFunctionMenuTypeEnum.ToClient
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateCostInventoryDoc", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ' UseNotify and ModifyCurrent are set only on ToServer functions, and only ever to True.
    ' Where a function lacks one of them, that key is not assigned here at all.
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateCostInventoryDoc", "UseNotify") = True
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateCostInventoryDoc", "ModifyCurrent") = True
    ' Each generator occupies four consecutive assignments. A generator copied from one of these
    ' blocks needs all four lines, because UseNotify and ModifyCurrent exist only where they are
    ' written.
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateDetailCostInventoryDoc", "ShowInMenu") = SAFFunctionMenuTypeEnum.ToClient
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateDetailCostInventoryDoc", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateDetailCostInventoryDoc", "UseNotify") = True
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateDetailCostInventoryDoc", "ModifyCurrent") = True
    ' The two FIFO generators below differ from the two above only by the FIFO prefix in the
    ' function name. Every flag value is the same.
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateFIFOCostInventoryDoc", "ShowInMenu") = SAFFunctionMenuTypeEnum.ToClient
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateFIFOCostInventoryDoc", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateFIFOCostInventoryDoc", "UseNotify") = True
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateFIFOCostInventoryDoc", "ModifyCurrent") = True
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateFIFODetailCostInventoryDoc", "ShowInMenu") = SAFFunctionMenuTypeEnum.ToClient
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateFIFODetailCostInventoryDoc", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateFIFODetailCostInventoryDoc", "UseNotify") = True
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "CreateFIFODetailCostInventoryDoc", "ModifyCurrent") = True
    ' UpdateTableStruc is the last function on DDCostInvD, DDMovement, DDProduction, PDReceiptD,
    ' SDExpenseD and DDStoreDRow. SDConsignmD breaks this pattern, because CreateSDInvoice is
    ' registered after its UpdateTableStruc.
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DDCostInvD", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.Client
    ' DDMovement repeats the DDCostInvD header of CanAdminister False, IsDocument True and
    ' SecCategory "Document". Its single ToServer function is ChangeDealState, in place of the
    ' four generators.
    ParamsValue(mSAFTables, "DDMovement", "CanAdminister") = False
    ParamsValue(mSAFTables, "DDMovement", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DDMovement", "IsDocument") = True
    ParamsValue(mSAFTables, "DDMovement", "SecCategory") = "Document"
    ParamsValue(mSAFTables, "DDMovement", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DDMovement", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Client
    ' ChangeDealState is registered with the same four settings on DDMovement, DDProduction,
    ' PDReceiptD, SDConsignmD and SDExpenseD: NotDefined, ToServer, UseNotify and ModifyCurrent.
    ParamsValue(mSAFTables, "DDMovement", "Functions", "ChangeDealState", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "DDMovement", "Functions", "ChangeDealState", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "DDMovement", "Functions", "ChangeDealState", "UseNotify") = True
    ParamsValue(mSAFTables, "DDMovement", "Functions", "ChangeDealState", "ModifyCurrent") = True
    ' With this line, DDMovement has three functions: AfterUpdate and UpdateTableStruc as Client,
    ' and ChangeDealState as ToServer.
    ParamsValue(mSAFTables, "DDMovement", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DDMovement", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.Client
    ' DDProduction is both IsQuery and IsDocument, and gets no SecCategory. DDCostInvD,
    ' DDMovement, PDReceiptD and SDConsignmD are all set to "Document". SDExpenseD follows the
    ' same shape as DDProduction.
    ParamsValue(mSAFTables, "DDProduction", "IsQuery") = True
    ' Because IsQuery is written ahead of CanAdminister, it is the first key under DDProduction.
    ' Only DDProduction and SDExpenseD assign IsQuery at all.
    ParamsValue(mSAFTables, "DDProduction", "CanAdminister") = False
    ParamsValue(mSAFTables, "DDProduction", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DDProduction", "IsDocument") = True
    ' The function list and values on DDProduction match DDMovement's exactly. The two tables
    ' therefore differ only in header keys: DDProduction adds IsQuery and omits SecCategory.
    ParamsValue(mSAFTables, "DDProduction", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DDProduction", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Client
    ParamsValue(mSAFTables, "DDProduction", "Functions", "ChangeDealState", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "DDProduction", "Functions", "ChangeDealState", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "DDProduction", "Functions", "ChangeDealState", "UseNotify") = True
    ParamsValue(mSAFTables, "DDProduction", "Functions", "ChangeDealState", "ModifyCurrent") = True
    ParamsValue(mSAFTables, "DDProduction", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DDProduction", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.Client
    ' CanAdminister is True only for DDStoreDRow, DRStockReserve and DRStockReserveRel. Every
    ' other table in this list sets it False.
    ParamsValue(mSAFTables, "DDStoreDRow", "CanAdminister") = True
    ' DDStoreDRow has no document, report or register flag. It registers only Client functions:
    ' MoveRow, which no other table here has, and UpdateTableStruc.
    ParamsValue(mSAFTables, "DDStoreDRow", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DDStoreDRow", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DDStoreDRow", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.Client
    ParamsValue(mSAFTables, "DDStoreDRow", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DDStoreDRow", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.Client
    ' DPIntrastat is registered among the DD and DR tables, apart from the other reports, which
    ' all come after SDExpenseD. Its block consists of CanAdminister, SystemDLL, IsReport and a
    ' single function.
    ParamsValue(mSAFTables, "DPIntrastat", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPIntrastat", "SystemDLL") = "SAFStore"
    ' DPIntrastat is a report with only AfterUpdate. It has no MakeReport entry, unlike every
    ' other report in this list.
    ParamsValue(mSAFTables, "DPIntrastat", "IsReport") = True
    ParamsValue(mSAFTables, "DPIntrastat", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DPIntrastat", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Client
    ' The four DRIntr tables share the same header: CanAdminister False, SystemDLL and IsRegister
    ' True. They are the only tables in this method that set IsRegister.
    ParamsValue(mSAFTables, "DRIntrCNCode", "CanAdminister") = False
    ParamsValue(mSAFTables, "DRIntrCNCode", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DRIntrCNCode", "IsRegister") = True
    ' AggregateRecords is registered on DRIntrCNCode and DRIntrTermDelivery only.
    ' DRIntrCustomsProc and DRIntrTransport are registers without any functions.
    ParamsValue(mSAFTables, "DRIntrCNCode", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DRIntrCNCode", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.Client
    ' DRIntrCustomsProc and DRIntrTransport each stop after the three header keys. Nothing is
    ' written under their "Functions" path.
    ParamsValue(mSAFTables, "DRIntrCustomsProc", "CanAdminister") = False
    ParamsValue(mSAFTables, "DRIntrCustomsProc", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DRIntrCustomsProc", "IsRegister") = True
    ParamsValue(mSAFTables, "DRIntrTermDelivery", "CanAdminister") = False
    ParamsValue(mSAFTables, "DRIntrTermDelivery", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DRIntrTermDelivery", "IsRegister") = True
    ' These two lines copy DRIntrCNCode's AggregateRecords pair, None and Client, so both register
    ' tables expose the function in the same way.
    ParamsValue(mSAFTables, "DRIntrTermDelivery", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DRIntrTermDelivery", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.Client
    ParamsValue(mSAFTables, "DRIntrTransport", "CanAdminister") = False
    ParamsValue(mSAFTables, "DRIntrTransport", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DRIntrTransport", "IsRegister") = True
    ' Unlike the DRIntr tables, DRStockReserve and DRStockReserveRel assign no IsRegister flag.
    ' Their only type-related setting is CanAdminister True.
    ParamsValue(mSAFTables, "DRStockReserve", "CanAdminister") = True
    ParamsValue(mSAFTables, "DRStockReserve", "SystemDLL") = "SAFStore"
    ' Function names act as keys exactly as written. This one keeps its lower-case, underscored
    ' form, unlike the other names in this list.
    ParamsValue(mSAFTables, "DRStockReserve", "Functions", "reduct_SO_amount", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DRStockReserve", "Functions", "reduct_SO_amount", "FunctionType") = SAFFunctionTypeEnum.Client
    ' DRStockReserveRel is registered with just the two header keys. Of the three tables with
    ' CanAdminister True, it is the only one with no function.
    ParamsValue(mSAFTables, "DRStockReserveRel", "CanAdminister") = True
    ParamsValue(mSAFTables, "DRStockReserveRel", "SystemDLL") = "SAFStore"
    ' PDReceiptD registers seven functions. AfterUpdate and UpdateTableStruc are Client, and the
    ' other five are ToServer. Its header matches DDCostInvD and DDMovement, including SecCategory
    ' "Document".
    ParamsValue(mSAFTables, "PDReceiptD", "CanAdminister") = False
    ParamsValue(mSAFTables, "PDReceiptD", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "PDReceiptD", "IsDocument") = True
    ParamsValue(mSAFTables, "PDReceiptD", "SecCategory") = "Document"
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Client
    ' ChangeCurrency is registered only on PDReceiptD and SDConsignmD, with identical values in
    ' both places. On this document, ChangeCurrency gets ShowInMenu ToClient while ChangeDealState
    ' beside it gets NotDefined, so two ToServer functions on one table carry different menu
    ' values.
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "ChangeCurrency", "ShowInMenu") = SAFFunctionMenuTypeEnum.ToClient
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "ChangeCurrency", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "ChangeCurrency", "UseNotify") = True
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "ChangeCurrency", "ModifyCurrent") = True
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "ChangeDealState", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "ChangeDealState", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "ChangeDealState", "UseNotify") = True
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "ChangeDealState", "ModifyCurrent") = True
    ' CreateAPInvoice, CreatePDInvoice and CreateTransDoc set UseNotify but not ModifyCurrent.
    ' ChangeCurrency and ChangeDealState on the same document set both.
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "CreateAPInvoice", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "CreateAPInvoice", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "CreateAPInvoice", "UseNotify") = True
    ' CreatePDInvoice appears only on PDReceiptD. CreateAPInvoice, above it, is registered on both
    ' PDReceiptD and SDConsignmD with the same three settings.
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "CreatePDInvoice", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "CreatePDInvoice", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "CreatePDInvoice", "UseNotify") = True
    ' CreateTransDoc appears only on PDReceiptD. Like the invoice functions, it is NotDefined and
    ' ToServer, and it sets UseNotify.
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "CreateTransDoc", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "CreateTransDoc", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "CreateTransDoc", "UseNotify") = True
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "PDReceiptD", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.Client
    ' SDConsignmD registers eight functions, more than any other table in this method. Two are
    ' Client (AfterUpdate and UpdateTableStruc) and six are ToServer.
    ParamsValue(mSAFTables, "SDConsignmD", "CanAdminister") = False
    ParamsValue(mSAFTables, "SDConsignmD", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "SDConsignmD", "IsDocument") = True
    ParamsValue(mSAFTables, "SDConsignmD", "SecCategory") = "Document"
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Client
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "ChangeDealState", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "ChangeDealState", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "ChangeDealState", "UseNotify") = True
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "ChangeDealState", "ModifyCurrent") = True
    ' CreateReceiptD sets UseNotify without ModifyCurrent, the same as the invoice functions on
    ' this document and on PDReceiptD.
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "CreateReceiptD", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "CreateReceiptD", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "CreateReceiptD", "UseNotify") = True
    ' The order of functions on SDConsignmD differs from PDReceiptD: CreateReceiptD is written
    ' before ChangeCurrency, and CreateSDInvoice is written after UpdateTableStruc. The values
    ' assigned to ChangeCurrency are the same on both documents.
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "ChangeCurrency", "ShowInMenu") = SAFFunctionMenuTypeEnum.ToClient
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "ChangeCurrency", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "ChangeCurrency", "UseNotify") = True
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "ChangeCurrency", "ModifyCurrent") = True
    ' These three lines copy PDReceiptD's CreateAPInvoice settings, NotDefined, ToServer and
    ' UseNotify, into the SDConsignmD path.
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "CreateAPInvoice", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "CreateAPInvoice", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "CreateAPInvoice", "UseNotify") = True
    ' SetShippedQuantity is shown to clients and runs on the server, yet it sets neither
    ' UseNotify nor ModifyCurrent.
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "SetShippedQuantity", "ShowInMenu") = SAFFunctionMenuTypeEnum.ToClient
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "SetShippedQuantity", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.Client
    ' SDConsignmD carries both CreateAPInvoice and CreateSDInvoice. Both are NotDefined,
    ' ToServer and UseNotify, and neither sets ModifyCurrent.
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "CreateSDInvoice", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "CreateSDInvoice", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "SDConsignmD", "Functions", "CreateSDInvoice", "UseNotify") = True
    ' SDExpenseD is the last document. After it, the method registers the report group from DPABC
    ' to DPTurnover, and each report's Amount, Row or Series tables are written directly after
    ' that report.
    ParamsValue(mSAFTables, "SDExpenseD", "IsQuery") = True
    ParamsValue(mSAFTables, "SDExpenseD", "CanAdminister") = False
    ParamsValue(mSAFTables, "SDExpenseD", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "SDExpenseD", "IsDocument") = True
    ' SDExpenseD has the same three functions with the same values as DDProduction and DDMovement:
    ' AfterUpdate, ChangeDealState and UpdateTableStruc.
    ParamsValue(mSAFTables, "SDExpenseD", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "SDExpenseD", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Client
    ParamsValue(mSAFTables, "SDExpenseD", "Functions", "ChangeDealState", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "SDExpenseD", "Functions", "ChangeDealState", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "SDExpenseD", "Functions", "ChangeDealState", "UseNotify") = True
    ParamsValue(mSAFTables, "SDExpenseD", "Functions", "ChangeDealState", "ModifyCurrent") = True
    ParamsValue(mSAFTables, "SDExpenseD", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "SDExpenseD", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.Client
    ' DPABC, DPSupply and DPTurnover have matching blocks apart from the table name:
    ' CanAdminister, SystemDLL, IsReport, AfterUpdate and a two-key MakeReport. None of the three
    ' is followed by a companion table.
    ParamsValue(mSAFTables, "DPABC", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPABC", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DPABC", "IsReport") = True
    ParamsValue(mSAFTables, "DPABC", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DPABC", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Client
    ' MakeReport always runs ToServer with ShowInMenu NotDefined. UseNotify is True only on
    ' DPAMovement, DPInventoryB, DPRevaluation and DPSRPrediction. DPABC, DPSupply and
    ' DPTurnover leave it unassigned.
    ParamsValue(mSAFTables, "DPABC", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "DPABC", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ' DPAMovement has three functions: AfterUpdate, SwitchBaseRefFields and MakeReport. Only
    ' MakeReport runs ToServer.
    ParamsValue(mSAFTables, "DPAMovement", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPAMovement", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DPAMovement", "IsReport") = True
    ParamsValue(mSAFTables, "DPAMovement", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DPAMovement", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Client
    ' SwitchBaseRefFields is registered only on DPAMovement, DPInventoryB and DPRevaluation,
    ' always as a Client function with ShowInMenu None.
    ParamsValue(mSAFTables, "DPAMovement", "Functions", "SwitchBaseRefFields", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DPAMovement", "Functions", "SwitchBaseRefFields", "FunctionType") = SAFFunctionTypeEnum.Client
    ' On DPAMovement, DPInventoryB and DPRevaluation, MakeReport is the last function registered,
    ' after the Client functions.
    ParamsValue(mSAFTables, "DPAMovement", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "DPAMovement", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "DPAMovement", "Functions", "MakeReport", "UseNotify") = True
    ' The Amount, Row and Series tables that sit beside the reports get only CanAdminister and
    ' SystemDLL. They have no IsReport flag and no functions.
    ParamsValue(mSAFTables, "DPAMovementAmount", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPAMovementAmount", "SystemDLL") = "SAFStore"
    ' Each companion block is just two lines. A new companion table would need CanAdminister and
    ' SystemDLL, and nothing else, to match these.
    ParamsValue(mSAFTables, "DPAMovementRow", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPAMovementRow", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DPAMovementSeries", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPAMovementSeries", "SystemDLL") = "SAFStore"
    ' DPInventoryB and DPRevaluation each register four functions, the most of any report here.
    ' DPInventoryB's fourth is UpdateTableStruc, and DPRevaluation's is CorrectDocuments.
    ParamsValue(mSAFTables, "DPInventoryB", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPInventoryB", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DPInventoryB", "IsReport") = True
    ParamsValue(mSAFTables, "DPInventoryB", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DPInventoryB", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Client
    ParamsValue(mSAFTables, "DPInventoryB", "Functions", "SwitchBaseRefFields", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DPInventoryB", "Functions", "SwitchBaseRefFields", "FunctionType") = SAFFunctionTypeEnum.Client
    ' DPInventoryB is the only report that registers UpdateTableStruc. It uses the same None and
    ' Client pair as the documents.
    ParamsValue(mSAFTables, "DPInventoryB", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DPInventoryB", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.Client
    ParamsValue(mSAFTables, "DPInventoryB", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "DPInventoryB", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "DPInventoryB", "Functions", "MakeReport", "UseNotify") = True
    ' DPInventoryB has Row and Series companions but no Amount table, whereas DPAMovement has all
    ' three.
    ParamsValue(mSAFTables, "DPInventoryBRow", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPInventoryBRow", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DPInventoryBSeries", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPInventoryBSeries", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DPRevaluation", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPRevaluation", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DPRevaluation", "IsReport") = True
    ParamsValue(mSAFTables, "DPRevaluation", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DPRevaluation", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Client
    ' CorrectDocuments is the only ToServer function on DPRevaluation other than MakeReport. It
    ' sets UseNotify without ModifyCurrent.
    ParamsValue(mSAFTables, "DPRevaluation", "Functions", "CorrectDocuments", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "DPRevaluation", "Functions", "CorrectDocuments", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "DPRevaluation", "Functions", "CorrectDocuments", "UseNotify") = True
    ' On DPRevaluation, SwitchBaseRefFields is written after CorrectDocuments. On the other two
    ' reports that have it, SwitchBaseRefFields directly follows AfterUpdate.
    ParamsValue(mSAFTables, "DPRevaluation", "Functions", "SwitchBaseRefFields", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DPRevaluation", "Functions", "SwitchBaseRefFields", "FunctionType") = SAFFunctionTypeEnum.Client
    ParamsValue(mSAFTables, "DPRevaluation", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "DPRevaluation", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "DPRevaluation", "Functions", "MakeReport", "UseNotify") = True
    ' DPRevaluationRow and DPSRPredictionRow are each the single companion of their report, with
    ' only the two header keys.
    ParamsValue(mSAFTables, "DPRevaluationRow", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPRevaluationRow", "SystemDLL") = "SAFStore"
    ' DPSRPrediction has the same two functions as DPABC, but its MakeReport gets a third key,
    ' UseNotify True.
    ParamsValue(mSAFTables, "DPSRPrediction", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPSRPrediction", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DPSRPrediction", "IsReport") = True
    ParamsValue(mSAFTables, "DPSRPrediction", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DPSRPrediction", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Client
    ParamsValue(mSAFTables, "DPSRPrediction", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "DPSRPrediction", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ParamsValue(mSAFTables, "DPSRPrediction", "Functions", "MakeReport", "UseNotify") = True
    ParamsValue(mSAFTables, "DPSRPredictionRow", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPSRPredictionRow", "SystemDLL") = "SAFStore"
    ' DPSupply's block is line for line the same as DPABC's, apart from the table name.
    ParamsValue(mSAFTables, "DPSupply", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPSupply", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DPSupply", "IsReport") = True
    ParamsValue(mSAFTables, "DPSupply", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DPSupply", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Client
    ParamsValue(mSAFTables, "DPSupply", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "DPSupply", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.ToServer
    ' DPTurnover is the last table registered. A report added here would follow the same block of
    ' CanAdminister, SystemDLL, IsReport and AfterUpdate that every report in this method starts
    ' with.
    ParamsValue(mSAFTables, "DPTurnover", "CanAdminister") = False
    ParamsValue(mSAFTables, "DPTurnover", "SystemDLL") = "SAFStore"
    ParamsValue(mSAFTables, "DPTurnover", "IsReport") = True
    ParamsValue(mSAFTables, "DPTurnover", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.None
    ParamsValue(mSAFTables, "DPTurnover", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Client
    ParamsValue(mSAFTables, "DPTurnover", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.NotDefined
    ParamsValue(mSAFTables, "DPTurnover", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.ToServer
  End Sub
End Class
