' Registers the purchase module's settings for each table in the shared mSAFTables collection,
' through one private method of the partial SAFServ class. Each statement writes one value through
' SAFServFunctions.ParamsValue, addressed either by table and key or by table, "Functions",
' function name and key. Three kinds of table are set up: documents, their row tables and reports,
' and each kind gets its own group of flags. Because Option Strict is Off, the enum, Boolean and
' String values below may be converted implicitly to whatever type ParamsValue takes, so a type
' mismatch would show up at run time rather than at compile time.
Option Strict Off
Option Explicit On

Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.ServFunctions

Partial Public Class SAFServ
    Implements ISAFServer

    ''' <summary>
    ''' Writes a fixed list of values with no branching, so every call assigns the same settings,
    ''' and any setting not named here is left as it was in mSAFTables. Within each table, the flat
    ''' keys come before the per-function entries.
    ''' </summary>
    Private Sub FillTableInfos_SAFPurchase()
        'DDOrder
        SAFServFunctions.ParamsValue(Me.mSAFTables, "DDOrder", "IsQuery") = True
        ' DDOrder is the only table here with IsQuery set. It is flagged as a document but, unlike
        ' PDInvoice and PDOrder, it gets no SecCategory.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "DDOrder", "CanAdminister") = False
        SAFServFunctions.ParamsValue(Me.mSAFTables, "DDOrder", "SystemDLL") = "SAFPurchase"
        SAFServFunctions.ParamsValue(Me.mSAFTables, "DDOrder", "IsDocument") = True
        ' Functions shown in the menu (Yes) are paired with FunctionType Special and get no
        ' UseNotify entry, while No or Hide functions are Normal with UseNotify True. The same
        ' pairing holds for every table below, except MakeReport on the two report tables.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "DDOrder", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.Yes
        SAFServFunctions.ParamsValue(Me.mSAFTables, "DDOrder", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Special
        ' CreateDDMovement uses No rather than Hide. Apart from it, only the ChangeCurrency
        ' entries use that member.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "DDOrder", "Functions", "CreateDDMovement", "ShowInMenu") = SAFFunctionMenuTypeEnum.No
        SAFServFunctions.ParamsValue(Me.mSAFTables, "DDOrder", "Functions", "CreateDDMovement", "FunctionType") = SAFFunctionTypeEnum.Normal
        SAFServFunctions.ParamsValue(Me.mSAFTables, "DDOrder", "Functions", "CreateDDMovement", "UseNotify") = True

        'PDInvoice
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "CanAdminister") = False
        ' PDInvoice and PDOrder get identical document-level flags: not administrable, SystemDLL
        ' SAFPurchase, IsDocument True and SecCategory Document.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "SystemDLL") = "SAFPurchase"
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "IsDocument") = True
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "SecCategory") = "Document"
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.Yes
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Special
        ' ChangeCurrency is the only function given ModifyCurrent, and it gets it on both
        ' PDInvoice and PDOrder. Its other settings follow the Normal, notified pattern.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "ChangeCurrency", "ShowInMenu") = SAFFunctionMenuTypeEnum.No
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "ChangeCurrency", "FunctionType") = SAFFunctionTypeEnum.Normal
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "ChangeCurrency", "UseNotify") = True
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "ChangeCurrency", "ModifyCurrent") = True
        ' The five Create functions that follow are each hidden from the menu, yet they are still
        ' registered as Normal functions with UseNotify True.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateBankOutgo", "ShowInMenu") = SAFFunctionMenuTypeEnum.Hide
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateBankOutgo", "FunctionType") = SAFFunctionTypeEnum.Normal
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateBankOutgo", "UseNotify") = True
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateBDBookingO", "ShowInMenu") = SAFFunctionMenuTypeEnum.Hide
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateBDBookingO", "FunctionType") = SAFFunctionTypeEnum.Normal
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateBDBookingO", "UseNotify") = True
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateCashOutgo", "ShowInMenu") = SAFFunctionMenuTypeEnum.Hide
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateCashOutgo", "FunctionType") = SAFFunctionTypeEnum.Normal
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateCashOutgo", "UseNotify") = True
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateReceiptD", "ShowInMenu") = SAFFunctionMenuTypeEnum.Hide
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateReceiptD", "FunctionType") = SAFFunctionTypeEnum.Normal
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateReceiptD", "UseNotify") = True
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateVDBalanceDoc", "ShowInMenu") = SAFFunctionMenuTypeEnum.Hide
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateVDBalanceDoc", "FunctionType") = SAFFunctionTypeEnum.Normal
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "CreateVDBalanceDoc", "UseNotify") = True
        ' Among these tables, GetBalance is registered only on PDInvoice.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "GetBalance", "ShowInMenu") = SAFFunctionMenuTypeEnum.Yes
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "GetBalance", "FunctionType") = SAFFunctionTypeEnum.Special
        ' UpdateTableStruc is set the same way on PDInvoice and PDOrder: shown in the menu, of
        ' type Special.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.Yes
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoice", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.Special

        'PDInvoiceRow
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoiceRow", "CanAdminister") = True
        ' The row tables, unlike their parent documents, have CanAdminister True and receive
        ' neither IsDocument nor SecCategory.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoiceRow", "SystemDLL") = "SAFPurchase"
        ' GetStateReferenceNo is registered only on PDInvoiceRow, whereas MoveRow appears on both
        ' row tables with identical settings.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoiceRow", "Functions", "GetStateReferenceNo", "ShowInMenu") = SAFFunctionMenuTypeEnum.Yes
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoiceRow", "Functions", "GetStateReferenceNo", "FunctionType") = SAFFunctionTypeEnum.Special
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoiceRow", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.Yes
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDInvoiceRow", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.Special

        'PDOrder
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "CanAdminister") = False
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "SystemDLL") = "SAFPurchase"
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "IsDocument") = True
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "SecCategory") = "Document"
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.Yes
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Special
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "ChangeCurrency", "ShowInMenu") = SAFFunctionMenuTypeEnum.No
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "ChangeCurrency", "FunctionType") = SAFFunctionTypeEnum.Normal
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "ChangeCurrency", "UseNotify") = True
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "ChangeCurrency", "ModifyCurrent") = True
        ' CreateAPInvoice and CreatePDInvoice appear only on PDOrder. CreateReceiptD is set up on
        ' both PDOrder and PDInvoice with the same three values.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "CreateAPInvoice", "ShowInMenu") = SAFFunctionMenuTypeEnum.Hide
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "CreateAPInvoice", "FunctionType") = SAFFunctionTypeEnum.Normal
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "CreateAPInvoice", "UseNotify") = True
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "CreatePDInvoice", "ShowInMenu") = SAFFunctionMenuTypeEnum.Hide
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "CreatePDInvoice", "FunctionType") = SAFFunctionTypeEnum.Normal
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "CreatePDInvoice", "UseNotify") = True
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "CreateReceiptD", "ShowInMenu") = SAFFunctionMenuTypeEnum.Hide
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "CreateReceiptD", "FunctionType") = SAFFunctionTypeEnum.Normal
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "CreateReceiptD", "UseNotify") = True
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.Yes
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.Special
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "CreateGDDPurchase", "ShowInMenu") = SAFFunctionMenuTypeEnum.Hide
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "CreateGDDPurchase", "FunctionType") = SAFFunctionTypeEnum.Normal
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrder", "Functions", "CreateGDDPurchase", "UseNotify") = True
        ' These three lines address PDReceiptD, not PDOrder, even though they sit under the
        ' PDOrder heading. They give PDReceiptD the same CreateGDDPurchase settings that the three
        ' lines above give PDOrder, and PDReceiptD receives nothing else in this method.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDReceiptD", "Functions", "CreateGDDPurchase", "ShowInMenu") = SAFFunctionMenuTypeEnum.Hide
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDReceiptD", "Functions", "CreateGDDPurchase", "FunctionType") = SAFFunctionTypeEnum.Normal
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDReceiptD", "Functions", "CreateGDDPurchase", "UseNotify") = True

        'PDOrderRow
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrderRow", "CanAdminister") = True
        ' PDOrderRow mirrors PDInvoiceRow, with MoveRow as its only function.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrderRow", "SystemDLL") = "SAFPurchase"
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrderRow", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.Yes
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PDOrderRow", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.Special

        'PPOrder
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PPOrder", "CanAdminister") = False
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PPOrder", "SystemDLL") = "SAFPurchase"
        ' The report tables are marked IsReport instead of IsDocument. PPOrder and PPSupply
        ' receive an identical set of entries, so a change meant for both must be made in both
        ' blocks.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PPOrder", "IsReport") = True
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PPOrder", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.Yes
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PPOrder", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Special
        ' MakeReport is the one function that is hidden and Normal yet has no UseNotify entry, so
        ' it breaks the pattern the other hidden functions follow.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PPOrder", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.Hide
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PPOrder", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.Normal

        'PPSupply
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PPSupply", "CanAdminister") = False
        ' PPSupply's block repeats PPOrder's entry for entry: not administrable, owned by
        ' SAFPurchase, AfterUpdate shown as Special and MakeReport hidden as Normal.
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PPSupply", "SystemDLL") = "SAFPurchase"
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PPSupply", "IsReport") = True
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PPSupply", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.Yes
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PPSupply", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.Special
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PPSupply", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.Hide
        SAFServFunctions.ParamsValue(Me.mSAFTables, "PPSupply", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.Normal
    End Sub

End Class
