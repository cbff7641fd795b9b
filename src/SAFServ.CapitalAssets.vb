' Writes fixed settings for the capital-asset tables into the mSAFTables parameter tree, one array
' of keys per setting. Each table gets the same two base entries, a kind flag where it has one
' (document, query, report or register), and a Functions subtree keyed by function name. Each
' function entry pairs a menu placement with a function type, and every entry of execute type also
' sets UseNotify. The method only assigns values into the tree and reads nothing back.
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.ServFunctions.SAFServFunctions
Imports Mellaria.SAFParams
Imports Mellaria.SAF.SAFTypeLibNET


Partial Public Class SAFServ
    Implements ISAFServer

    ''' <summary>
    ''' Fills mSAFTables for fifteen tables, one block per table, with the base entries first and
    ''' the functions after them. Every table gets CanAdminister False and SystemDLL
    ''' "SAFCapitalAssets", so a new table needs at least those two lines with its own name as the
    ''' first key.
    ''' </summary>
    Private Sub FillTableInfos_SAFCapitalAssets()

        ' CADocRow gets no IsDocument, IsQuery, IsReport or IsRegister flag. Besides its base
        ' entries it only registers two functions.
        ParamsValue(mSAFTables, {"CADocRow", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CADocRow", "SystemDLL"}) = "SAFCapitalAssets"
        ' The first array element picks the table and each later element goes one key deeper, so
        ' this path addresses ShowInMenu under CalculateMovementAmounts under Functions under
        ' CADocRow. Both CADocRow functions pair SAFUpdateTableStruc with SAFNoMenu, and every
        ' SAFUpdateTableStruc function in this method has that pairing.
        ParamsValue(mSAFTables, {"CADocRow", "Functions", "CalculateMovementAmounts", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CADocRow", "Functions", "CalculateMovementAmounts", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc
        ParamsValue(mSAFTables, {"CADocRow", "Functions", "UpdateTableStruc", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CADocRow", "Functions", "UpdateTableStruc", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc

        ' CADocument is the only table here that is given a SecCategory.
        ParamsValue(mSAFTables, {"CADocument", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CADocument", "SystemDLL"}) = "SAFCapitalAssets"
        ' IsDocument is set on this table and on the five CD tables below, and on no other table
        ' in this method.
        ParamsValue(mSAFTables, {"CADocument", "IsDocument"}) = True
        ParamsValue(mSAFTables, {"CADocument", "SecCategory"}) = "Document"
        ParamsValue(mSAFTables, {"CADocument", "Functions", "UpdateTableStruc", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CADocument", "Functions", "UpdateTableStruc", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc

        ' Each of the five CD tables sets both IsQuery and IsDocument True, where CADocument has
        ' IsDocument only. Each of them also registers AfterUpdate as a SAFUpdateTableStruc
        ' function with SAFNoMenu.
        ParamsValue(mSAFTables, {"CDAmortizing", "IsQuery"}) = True
        ParamsValue(mSAFTables, {"CDAmortizing", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CDAmortizing", "SystemDLL"}) = "SAFCapitalAssets"
        ParamsValue(mSAFTables, {"CDAmortizing", "IsDocument"}) = True
        ParamsValue(mSAFTables, {"CDAmortizing", "Functions", "AfterUpdate", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CDAmortizing", "Functions", "AfterUpdate", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc
        ' CreateCDAmortizing is the only function in this method placed with SAFUpdateMenu. The
        ' other SAFExecute functions use the menu value SAFExecute instead.
        ParamsValue(mSAFTables, {"CDAmortizing", "Functions", "CreateCDAmortizing", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFUpdateMenu
        ParamsValue(mSAFTables, {"CDAmortizing", "Functions", "CreateCDAmortizing", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFExecute
        ' Every function whose type is SAFExecute gets UseNotify True in this method. None of the
        ' SAFUpdateTableStruc functions is given a UseNotify key here.
        ParamsValue(mSAFTables, {"CDAmortizing", "Functions", "CreateCDAmortizing", "UseNotify"}) = True

        ParamsValue(mSAFTables, {"CDConsumption", "IsQuery"}) = True
        ParamsValue(mSAFTables, {"CDConsumption", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CDConsumption", "SystemDLL"}) = "SAFCapitalAssets"
        ParamsValue(mSAFTables, {"CDConsumption", "IsDocument"}) = True
        ParamsValue(mSAFTables, {"CDConsumption", "Functions", "AfterUpdate", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CDConsumption", "Functions", "AfterUpdate", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc
        ' This value comes from SAFFunctionMenuTypeEnum, while the next line uses
        ' SAFFunctionTypeEnum. The two enums both have a member named SAFExecute, but they are
        ' distinct types stored under distinct keys.
        ParamsValue(mSAFTables, {"CDConsumption", "Functions", "CreateSDInvoice", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFExecute
        ParamsValue(mSAFTables, {"CDConsumption", "Functions", "CreateSDInvoice", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFExecute
        ParamsValue(mSAFTables, {"CDConsumption", "Functions", "CreateSDInvoice", "UseNotify"}) = True

        ' CDMovement has the same base entries and flags as the other CD tables, but its only
        ' function is AfterUpdate, so it registers no SAFExecute function.
        ParamsValue(mSAFTables, {"CDMovement", "IsQuery"}) = True
        ParamsValue(mSAFTables, {"CDMovement", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CDMovement", "SystemDLL"}) = "SAFCapitalAssets"
        ParamsValue(mSAFTables, {"CDMovement", "IsDocument"}) = True
        ParamsValue(mSAFTables, {"CDMovement", "Functions", "AfterUpdate", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CDMovement", "Functions", "AfterUpdate", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc

        ' CDRebuilding follows the CD pattern and adds a single execute function, CreatePDInvoice.
        ParamsValue(mSAFTables, {"CDRebuilding", "IsQuery"}) = True
        ParamsValue(mSAFTables, {"CDRebuilding", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CDRebuilding", "SystemDLL"}) = "SAFCapitalAssets"
        ParamsValue(mSAFTables, {"CDRebuilding", "IsDocument"}) = True
        ParamsValue(mSAFTables, {"CDRebuilding", "Functions", "AfterUpdate", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CDRebuilding", "Functions", "AfterUpdate", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc
        ' CDRebuilding and CDReceipts register CreatePDInvoice with identical settings. Because
        ' the table name is the first key, each table holds its own entry, and changing one of
        ' them leaves the other unchanged.
        ParamsValue(mSAFTables, {"CDRebuilding", "Functions", "CreatePDInvoice", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFExecute
        ParamsValue(mSAFTables, {"CDRebuilding", "Functions", "CreatePDInvoice", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFExecute
        ParamsValue(mSAFTables, {"CDRebuilding", "Functions", "CreatePDInvoice", "UseNotify"}) = True

        ' CDReceipts repeats the CDRebuilding block key for key, with only the table name changed.
        ParamsValue(mSAFTables, {"CDReceipts", "IsQuery"}) = True
        ParamsValue(mSAFTables, {"CDReceipts", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CDReceipts", "SystemDLL"}) = "SAFCapitalAssets"
        ParamsValue(mSAFTables, {"CDReceipts", "IsDocument"}) = True
        ParamsValue(mSAFTables, {"CDReceipts", "Functions", "AfterUpdate", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CDReceipts", "Functions", "AfterUpdate", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc
        ParamsValue(mSAFTables, {"CDReceipts", "Functions", "CreatePDInvoice", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFExecute
        ParamsValue(mSAFTables, {"CDReceipts", "Functions", "CreatePDInvoice", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFExecute
        ParamsValue(mSAFTables, {"CDReceipts", "Functions", "CreatePDInvoice", "UseNotify"}) = True

        ' CPMovement, CPReport and CPSummary are the three report tables. Each one registers
        ' AfterUpdate and SwitchBaseRefFields as SAFUpdateTableStruc functions with SAFNoMenu,
        ' plus MakeReport as a SAFExecute function with UseNotify.
        ParamsValue(mSAFTables, {"CPMovement", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CPMovement", "SystemDLL"}) = "SAFCapitalAssets"
        ParamsValue(mSAFTables, {"CPMovement", "IsReport"}) = True
        ParamsValue(mSAFTables, {"CPMovement", "Functions", "AfterUpdate", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CPMovement", "Functions", "AfterUpdate", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc
        ' MakeReport is given the same three settings on all three report tables.
        ParamsValue(mSAFTables, {"CPMovement", "Functions", "MakeReport", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFExecute
        ParamsValue(mSAFTables, {"CPMovement", "Functions", "MakeReport", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFExecute
        ParamsValue(mSAFTables, {"CPMovement", "Functions", "MakeReport", "UseNotify"}) = True
        ' SwitchBaseRefFields carries the same pairing as AfterUpdate, SAFUpdateTableStruc with
        ' SAFNoMenu.
        ParamsValue(mSAFTables, {"CPMovement", "Functions", "SwitchBaseRefFields", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CPMovement", "Functions", "SwitchBaseRefFields", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc

        ' CPMovementRow, CPReportRow and CPSummaryRow get only the two base entries. None of them
        ' has a kind flag or any functions.
        ParamsValue(mSAFTables, {"CPMovementRow", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CPMovementRow", "SystemDLL"}) = "SAFCapitalAssets"

        ' CPReport copies the CPMovement block with only the table name changed.
        ParamsValue(mSAFTables, {"CPReport", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CPReport", "SystemDLL"}) = "SAFCapitalAssets"
        ParamsValue(mSAFTables, {"CPReport", "IsReport"}) = True
        ParamsValue(mSAFTables, {"CPReport", "Functions", "AfterUpdate", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CPReport", "Functions", "AfterUpdate", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc
        ParamsValue(mSAFTables, {"CPReport", "Functions", "MakeReport", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFExecute
        ParamsValue(mSAFTables, {"CPReport", "Functions", "MakeReport", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFExecute
        ParamsValue(mSAFTables, {"CPReport", "Functions", "MakeReport", "UseNotify"}) = True
        ParamsValue(mSAFTables, {"CPReport", "Functions", "SwitchBaseRefFields", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CPReport", "Functions", "SwitchBaseRefFields", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc

        ' Like the other row tables, CPReportRow gets only CanAdminister and SystemDLL.
        ParamsValue(mSAFTables, {"CPReportRow", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CPReportRow", "SystemDLL"}) = "SAFCapitalAssets"

        ' CPSummary has the same settings as the other two report tables. Its SwitchBaseRefFields
        ' lines come before MakeReport, while the other two list them after it.
        ParamsValue(mSAFTables, {"CPSummary", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CPSummary", "SystemDLL"}) = "SAFCapitalAssets"
        ParamsValue(mSAFTables, {"CPSummary", "IsReport"}) = True
        ParamsValue(mSAFTables, {"CPSummary", "Functions", "AfterUpdate", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CPSummary", "Functions", "AfterUpdate", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc
        ' These two lines give SwitchBaseRefFields the same values that CPMovement and CPReport
        ' give it.
        ParamsValue(mSAFTables, {"CPSummary", "Functions", "SwitchBaseRefFields", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CPSummary", "Functions", "SwitchBaseRefFields", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc
        ParamsValue(mSAFTables, {"CPSummary", "Functions", "MakeReport", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFExecute
        ParamsValue(mSAFTables, {"CPSummary", "Functions", "MakeReport", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFExecute
        ParamsValue(mSAFTables, {"CPSummary", "Functions", "MakeReport", "UseNotify"}) = True

        ' CPSummaryRow gets only the two base entries, the same as the other row tables.
        ParamsValue(mSAFTables, {"CPSummaryRow", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CPSummaryRow", "SystemDLL"}) = "SAFCapitalAssets"

        ' CRCapitalAssets and CRCapitalAssetsCat are the two tables flagged IsRegister.
        ' CRCapitalAssets registers no functions at all.
        ParamsValue(mSAFTables, {"CRCapitalAssets", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CRCapitalAssets", "SystemDLL"}) = "SAFCapitalAssets"
        ParamsValue(mSAFTables, {"CRCapitalAssets", "IsRegister"}) = True

        ' CRCapitalAssetsCat has the same base entries and IsRegister flag as CRCapitalAssets. It
        ' differs only in registering one function.
        ParamsValue(mSAFTables, {"CRCapitalAssetsCat", "CanAdminister"}) = False
        ParamsValue(mSAFTables, {"CRCapitalAssetsCat", "SystemDLL"}) = "SAFCapitalAssets"
        ParamsValue(mSAFTables, {"CRCapitalAssetsCat", "IsRegister"}) = True
        ' AggregateRecords is the only function registered for a register table. It follows the
        ' same SAFUpdateTableStruc and SAFNoMenu pairing as every other function of that type in
        ' this method.
        ParamsValue(mSAFTables, {"CRCapitalAssetsCat", "Functions", "AggregateRecords", "ShowInMenu"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionMenuTypeEnum.SAFNoMenu
        ParamsValue(mSAFTables, {"CRCapitalAssetsCat", "Functions", "AggregateRecords", "FunctionType"}) = Mellaria.SAF.SAFTypeLibNET.SAFFunctionTypeEnum.SAFUpdateTableStruc
    End Sub


End Class
