' Fills the shared mSAFTables structure with table-level settings for the document tables,
' register tables and row tables of this part of the server, all tagged with the system DLL name
' "SAFDocument". Each table is written through ParamsValue with a key path of table name and
' setting name. Function settings use a deeper path: table, "Functions", function name, setting.
' Those entries record how the function is offered (visible, invisible, list or toolbar) and
' whether it runs as an SQL procedure or as Visual Basic code. The method returns nothing, so code
' that reads mSAFTables sees these values only after it has run.
Option Strict Off
Option Explicit On

Imports Mellaria.SAF
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.SAFDBBaseTypeLib
Imports Mellaria.SAF.SAFSQLServer
Imports Mellaria.SAF.SAFSystemTypeLib
Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.ServFunctions

Partial Public Class SAFServ
    Implements ISAFServer

#Region "Fill structures"

    ''' <summary>
    ''' Writes fixed settings table by table, with no input and no branching, so each call stores
    ''' the same values. The grouping by blank lines is for reading only: each statement targets its
    ''' own key path, and nothing later in the method reads back what an earlier line wrote.
    ''' </summary>
    Private Sub FillTableInfos_SAFDocument()

        ' IsQuery is set here and on no other table in this method; GDDPurchase is also marked
        ' IsDocument below.
        ParamsValue(mSAFTables, "GDDPurchase", "IsQuery") = True
        ParamsValue(mSAFTables, "GDDPurchase", "CanAdminister") = False
        ParamsValue(mSAFTables, "GDDPurchase", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GDDPurchase", "IsDocument") = True
        ' AfterUpdate appears on GDDPurchase, GDDraft, GDocument, GRDocType and GUDocument, and
        ' every time it is a visible SQL procedure. A change to how one of these tables handles
        ' AfterUpdate has to be made in its own block, because no setting is shared between
        ' tables.
        ParamsValue(mSAFTables, "GDDPurchase", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDDPurchase", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ' Both purchase functions are hidden from the menu, run as Visual Basic and have UseNotify
        ' set, so they are reached some other way than through the visible menu.
        ParamsValue(mSAFTables, "GDDPurchase", "Functions", "CreatePDInvoice", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncInvisible
        ParamsValue(mSAFTables, "GDDPurchase", "Functions", "CreatePDInvoice", "FunctionType") = SAFFunctionTypeEnum.safFuncVisualBasic
        ParamsValue(mSAFTables, "GDDPurchase", "Functions", "CreatePDInvoice", "UseNotify") = True
        ParamsValue(mSAFTables, "GDDPurchase", "Functions", "CreatePDOrder", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncInvisible
        ParamsValue(mSAFTables, "GDDPurchase", "Functions", "CreatePDOrder", "FunctionType") = SAFFunctionTypeEnum.safFuncVisualBasic
        ParamsValue(mSAFTables, "GDDPurchase", "Functions", "CreatePDOrder", "UseNotify") = True

        ' GDDraft is marked IsDocument and given SecCategory "Document", the same pair written for
        ' GUDocument further down.
        ParamsValue(mSAFTables, "GDDraft", "CanAdminister") = False
        ParamsValue(mSAFTables, "GDDraft", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GDDraft", "IsDocument") = True
        ParamsValue(mSAFTables, "GDDraft", "SecCategory") = "Document"
        ParamsValue(mSAFTables, "GDDraft", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDDraft", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ' CreateDocument is also declared on GDocument with the same visible SQL procedure
        ' settings. The two entries are independent, so changing one leaves the other as it is.
        ParamsValue(mSAFTables, "GDDraft", "Functions", "CreateDocument", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDDraft", "Functions", "CreateDocument", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure

        ' Row tables such as GDDraftRow, GRComment and GUDocumentRow each expose only a visible
        ' SQL MoveRow function.
        ParamsValue(mSAFTables, "GDDraftRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "GDDraftRow", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GDDraftRow", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDDraftRow", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure

        ' SystemTable is set only for GDocRel in this method.
        ParamsValue(mSAFTables, "GDocRel", "SystemTable") = True
        ParamsValue(mSAFTables, "GDocRel", "CanAdminister") = False
        ParamsValue(mSAFTables, "GDocRel", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GDocRel", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocRel", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure

        ' GDocument has the most function entries here, but this method gives it no IsDocument
        ' flag, unlike GDDraft, GDDPurchase and GUDocument. It does get SecCategory "Document".
        ParamsValue(mSAFTables, "GDocument", "CanAdminister") = False
        ParamsValue(mSAFTables, "GDocument", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GDocument", "SecCategory") = "Document"
        ParamsValue(mSAFTables, "GDocument", "Functions", "WriteDocNo", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "WriteDocNo", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GDocument", "Functions", "WriteSourceDocNo", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "WriteSourceDocNo", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GDocument", "Functions", "Approximate", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "Approximate", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GDocument", "Functions", "WriteReferenceNo", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "WriteReferenceNo", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ' CertifyDoc follows the same hidden, Visual Basic, UseNotify pattern as the purchase
        ' functions.
        ParamsValue(mSAFTables, "GDocument", "Functions", "CertifyDoc", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncInvisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "CertifyDoc", "FunctionType") = SAFFunctionTypeEnum.safFuncVisualBasic
        ParamsValue(mSAFTables, "GDocument", "Functions", "CertifyDoc", "UseNotify") = True
        ParamsValue(mSAFTables, "GDocument", "Functions", "SetState", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "SetState", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GDocument", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ' EnterDocuments is the only function in this method shown as a list entry (safFuncList).
        ' It is also the only one with UseFilter set, which applies to the GDocument entry and not
        ' to the GRDocType entry of the same name.
        ParamsValue(mSAFTables, "GDocument", "Functions", "EnterDocuments", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncList
        ParamsValue(mSAFTables, "GDocument", "Functions", "EnterDocuments", "FunctionType") = SAFFunctionTypeEnum.safFuncVisualBasic
        ParamsValue(mSAFTables, "GDocument", "Functions", "EnterDocuments", "UseNotify") = True
        ParamsValue(mSAFTables, "GDocument", "Functions", "EnterDocuments", "UseFilter") = True
        ' SetStateToFinished and SetStateToEmpty are the only SQL procedure functions here that
        ' also carry UseNotify. Both are kept out of the menu.
        ParamsValue(mSAFTables, "GDocument", "Functions", "SetStateToFinished", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncInvisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "SetStateToFinished", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GDocument", "Functions", "SetStateToFinished", "UseNotify") = True
        ParamsValue(mSAFTables, "GDocument", "Functions", "SetStateToEmpty", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncInvisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "SetStateToEmpty", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GDocument", "Functions", "SetStateToEmpty", "UseNotify") = True
        ParamsValue(mSAFTables, "GDocument", "Functions", "MakeBookings", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "MakeBookings", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ' EnterOneDoc is the only function placed on the toolbar (safFuncToolbar).
        ParamsValue(mSAFTables, "GDocument", "Functions", "EnterOneDoc", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncToolbar
        ParamsValue(mSAFTables, "GDocument", "Functions", "EnterOneDoc", "FunctionType") = SAFFunctionTypeEnum.safFuncVisualBasic
        ParamsValue(mSAFTables, "GDocument", "Functions", "EnterOneDoc", "UseNotify") = True
        ' UpdateDoc is the only function with ModifyCurrent set. It is otherwise hidden and runs
        ' as Visual Basic with UseNotify.
        ParamsValue(mSAFTables, "GDocument", "Functions", "UpdateDoc", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncInvisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "UpdateDoc", "FunctionType") = SAFFunctionTypeEnum.safFuncVisualBasic
        ParamsValue(mSAFTables, "GDocument", "Functions", "UpdateDoc", "UseNotify") = True
        ParamsValue(mSAFTables, "GDocument", "Functions", "UpdateDoc", "ModifyCurrent") = True
        ParamsValue(mSAFTables, "GDocument", "Functions", "CheckDelete", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "CheckDelete", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GDocument", "Functions", "DocUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "DocUpdate", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GDocument", "Functions", "GetExplanation", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "GetExplanation", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ' UpdateTableStruc is a visible SQL procedure on GDocRel, GDocument, GDTax, GRCurrency,
        ' GRDocSeries, GRDocType and GRReport. Each of these tables carries its own copy of the
        ' two settings.
        ParamsValue(mSAFTables, "GDocument", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GDocument", "Functions", "CreateDocument", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "CreateDocument", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GDocument", "Functions", "ChangeDocNumbers", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "ChangeDocNumbers", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GDocument", "Functions", "CreateCreditDocument", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "CreateCreditDocument", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GDocument", "Functions", "CalculatePrices", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "CalculatePrices", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GDocument", "Functions", "CheckUnBookedDoc", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "CheckUnBookedDoc", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ' CloneDocument is the one Visual Basic function in this method written without a
        ' UseNotify entry.
        ParamsValue(mSAFTables, "GDocument", "Functions", "CloneDocument", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "CloneDocument", "FunctionType") = SAFFunctionTypeEnum.safFuncVisualBasic
        ParamsValue(mSAFTables, "GDocument", "Functions", "ChangeCurrency", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "ChangeCurrency", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GDocument", "Functions", "WriteStateReferenceNo", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDocument", "Functions", "WriteStateReferenceNo", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure

        ' GDPromptDate gets only the two settings that every table in this method receives,
        ' CanAdminister and SystemDLL, and no functions. GRCurValue and GRTermPaymentRow are set
        ' up the same way.
        ParamsValue(mSAFTables, "GDPromptDate", "CanAdminister") = False
        ParamsValue(mSAFTables, "GDPromptDate", "SystemDLL") = "SAFDocument"

        ' GDTax's only function is UpdateTableStruc.
        ParamsValue(mSAFTables, "GDTax", "CanAdminister") = False
        ParamsValue(mSAFTables, "GDTax", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GDTax", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GDTax", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure

        ' CanAdminister is True only for GRComment and for GRReport below; every other table in
        ' this method gets False.
        ParamsValue(mSAFTables, "GRComment", "CanAdminister") = True
        ParamsValue(mSAFTables, "GRComment", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GRComment", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GRComment", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure

        ' GRCommentType is the only table given both a SecObject and the SecCategory "Register".
        ' Here the SecObject value equals the table name.
        ParamsValue(mSAFTables, "GRCommentType", "CanAdminister") = False
        ParamsValue(mSAFTables, "GRCommentType", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GRCommentType", "SecCategory") = "Register"
        ParamsValue(mSAFTables, "GRCommentType", "SecObject") = "GRCommentType"

        ' IsRegister is set for GRCurrency, GRDocSeries, GRDocType, GRTermDelivery and
        ' GRTermPayment. Each of these also has a visible SQL AggregateRecords function.
        ParamsValue(mSAFTables, "GRCurrency", "CanAdminister") = False
        ParamsValue(mSAFTables, "GRCurrency", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GRCurrency", "IsRegister") = True
        ParamsValue(mSAFTables, "GRCurrency", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GRCurrency", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GRCurrency", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GRCurrency", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure

        ' GRCurValue has no IsRegister flag and no functions, unlike GRCurrency above.
        ParamsValue(mSAFTables, "GRCurValue", "CanAdminister") = False
        ParamsValue(mSAFTables, "GRCurValue", "SystemDLL") = "SAFDocument"

        ' GRDocSeries adds ChangeFiscalYear to the register pattern of AggregateRecords and
        ' UpdateTableStruc.
        ParamsValue(mSAFTables, "GRDocSeries", "CanAdminister") = False
        ParamsValue(mSAFTables, "GRDocSeries", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GRDocSeries", "IsRegister") = True
        ParamsValue(mSAFTables, "GRDocSeries", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GRDocSeries", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ' ChangeFiscalYear is declared only on GRDocSeries.
        ParamsValue(mSAFTables, "GRDocSeries", "Functions", "ChangeFiscalYear", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GRDocSeries", "Functions", "ChangeFiscalYear", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GRDocSeries", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GRDocSeries", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure

        ' GRDocType combines the register pattern with AfterUpdate and its own EnterDocuments
        ' entry.
        ParamsValue(mSAFTables, "GRDocType", "CanAdminister") = False
        ParamsValue(mSAFTables, "GRDocType", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GRDocType", "IsRegister") = True
        ParamsValue(mSAFTables, "GRDocType", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GRDocType", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ParamsValue(mSAFTables, "GRDocType", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GRDocType", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure
        ' This EnterDocuments entry is shown as a plain visible menu item with UseNotify but no
        ' UseFilter. The GDocument entry of the same name is a filtered list item.
        ParamsValue(mSAFTables, "GRDocType", "Functions", "EnterDocuments", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GRDocType", "Functions", "EnterDocuments", "FunctionType") = SAFFunctionTypeEnum.safFuncVisualBasic
        ParamsValue(mSAFTables, "GRDocType", "Functions", "EnterDocuments", "UseNotify") = True
        ParamsValue(mSAFTables, "GRDocType", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GRDocType", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure

        ' GRReport is administrable like GRComment. It is not flagged IsRegister, and its only
        ' function is UpdateTableStruc.
        ParamsValue(mSAFTables, "GRReport", "CanAdminister") = True
        ParamsValue(mSAFTables, "GRReport", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GRReport", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GRReport", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure

        ' GRTermDelivery and GRTermPayment have the same shape: IsRegister plus a visible SQL
        ' AggregateRecords.
        ParamsValue(mSAFTables, "GRTermDelivery", "CanAdminister") = False
        ParamsValue(mSAFTables, "GRTermDelivery", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GRTermDelivery", "IsRegister") = True
        ParamsValue(mSAFTables, "GRTermDelivery", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GRTermDelivery", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure

        ParamsValue(mSAFTables, "GRTermPayment", "CanAdminister") = False
        ParamsValue(mSAFTables, "GRTermPayment", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GRTermPayment", "IsRegister") = True
        ParamsValue(mSAFTables, "GRTermPayment", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GRTermPayment", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure

        ' The payment-term row table has no MoveRow function, unlike the other row tables in this
        ' method.
        ParamsValue(mSAFTables, "GRTermPaymentRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "GRTermPaymentRow", "SystemDLL") = "SAFDocument"

        ' GUDocument repeats the GDDraft flags, IsDocument and SecCategory "Document", and has
        ' only the AfterUpdate function.
        ParamsValue(mSAFTables, "GUDocument", "CanAdminister") = False
        ParamsValue(mSAFTables, "GUDocument", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GUDocument", "IsDocument") = True
        ParamsValue(mSAFTables, "GUDocument", "SecCategory") = "Document"
        ParamsValue(mSAFTables, "GUDocument", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GUDocument", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure

        ' GUDocumentRow mirrors GDDraftRow: not administrable, with only a visible SQL MoveRow.
        ParamsValue(mSAFTables, "GUDocumentRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "GUDocumentRow", "SystemDLL") = "SAFDocument"
        ParamsValue(mSAFTables, "GUDocumentRow", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.safFuncVisible
        ParamsValue(mSAFTables, "GUDocumentRow", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.safFuncSQLProcedure

    End Sub

#End Region

End Class
