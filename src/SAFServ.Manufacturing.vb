' Registers the manufacturing module's tables and their server functions in the shared mSAFTables
' parameter store, as part of the partial SAFServ class. One routine does the work, and each of
' its statements writes a single setting through SAFServFunctions.ParamsValue, addressed by a key
' path that starts with the table name. Every one of the 23 tables gets the same two base
' settings, and a few also get report, register or function flags. Code elsewhere in SAFServ that
' reads these entries sees them only after this routine has run. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text
Option Explicit On
Imports Mellaria.SAF
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFSystem.Module_Lng
Imports Mellaria.SAF.ServFunctions
Imports Ionic.Zip
Imports Mellaria.SAF.SAFCrypto

Partial Public Class SAFServ
    Implements ISAFServer



#Region "Fill Tables Info"
    ''' <summary>
    ''' Writes settings only and reads nothing back, so the statements are independent of one
    ''' another and can be reordered. A new manufacturing table needs at least the CanAdminister and
    ''' SystemDLL pair that every table here receives.
    ''' </summary>
    Private Sub FillTableInfos_SAFManufacturing()
        ' The first key is the table name and the second is the setting, so a two-element path
        ' sets a table-level value. Every table in this routine is marked as not administrable and
        ' is tied to the "SAFManufacturing" system library.
        SAFServFunctions.ParamsValue(mSAFTables, {"MOBOM", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MOBOM", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MOCompletion", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MOCompletion", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MOFillOrder", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MOFillOrder", "SystemDLL"}) = "SAFManufacturing"
        ' Four-element paths set a per-function value: table, "Functions", the function name, then
        ' the setting. For MOFillOrder, UpdateTableStruc is kept out of the menu and typed as
        ' dictionary-obligatory, the same pairing used for every AfterUpdate entry below.
        SAFServFunctions.ParamsValue(mSAFTables, {"MOFillOrder", "Functions", "UpdateTableStruc", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFunctionMenuDontShow
        SAFServFunctions.ParamsValue(mSAFTables, {"MOFillOrder", "Functions", "UpdateTableStruc", "FunctionType"}) = SAFFunctionTypeEnum.SAFFunctionDictionaryObligatory
        SAFServFunctions.ParamsValue(mSAFTables, {"MOMaterial", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MOMaterial", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MOOperation", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MOOperation", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MOOrder", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MOOrder", "SystemDLL"}) = "SAFManufacturing"
        ' MOOrder, MOWorkOrder and MPReport are the only tables given an AfterUpdate function, and
        ' each one is hidden from the menu and dictionary-obligatory.
        SAFServFunctions.ParamsValue(mSAFTables, {"MOOrder", "Functions", "AfterUpdate", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFunctionMenuDontShow
        SAFServFunctions.ParamsValue(mSAFTables, {"MOOrder", "Functions", "AfterUpdate", "FunctionType"}) = SAFFunctionTypeEnum.SAFFunctionDictionaryObligatory
        SAFServFunctions.ParamsValue(mSAFTables, {"MOWorkOrder", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MOWorkOrder", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MOWorkOrder", "Functions", "AfterUpdate", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFunctionMenuDontShow
        SAFServFunctions.ParamsValue(mSAFTables, {"MOWorkOrder", "Functions", "AfterUpdate", "FunctionType"}) = SAFFunctionTypeEnum.SAFFunctionDictionaryObligatory
        ' CreateWarehouseDoc is one of two functions placed on the top-level menu with the
        ' every-time-obligatory type. The other is MakeReport on MPReport.
        SAFServFunctions.ParamsValue(mSAFTables, {"MOWorkOrder", "Functions", "CreateWarehouseDoc", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFunctionMenuTopLevel
        SAFServFunctions.ParamsValue(mSAFTables, {"MOWorkOrder", "Functions", "CreateWarehouseDoc", "FunctionType"}) = SAFFunctionTypeEnum.SAFFunctionEverytimeObligatory
        ' Only CreateWarehouseDoc gets both UseNotify and ModifyCurrent set to True. MakeReport
        ' sets UseNotify but leaves ModifyCurrent unset, so a change here must be made for each
        ' function separately.
        SAFServFunctions.ParamsValue(mSAFTables, {"MOWorkOrder", "Functions", "CreateWarehouseDoc", "UseNotify"}) = True
        SAFServFunctions.ParamsValue(mSAFTables, {"MOWorkOrder", "Functions", "CreateWarehouseDoc", "ModifyCurrent"}) = True
        SAFServFunctions.ParamsValue(mSAFTables, {"MPReport", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MPReport", "SystemDLL"}) = "SAFManufacturing"
        ' MPReport is the only table flagged IsReport. Its child tables MPReportDay,
        ' MPReportOperation and MPReportRow receive just the base pair of settings.
        SAFServFunctions.ParamsValue(mSAFTables, {"MPReport", "IsReport"}) = True
        SAFServFunctions.ParamsValue(mSAFTables, {"MPReport", "Functions", "AfterUpdate", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFunctionMenuDontShow
        SAFServFunctions.ParamsValue(mSAFTables, {"MPReport", "Functions", "AfterUpdate", "FunctionType"}) = SAFFunctionTypeEnum.SAFFunctionDictionaryObligatory
        SAFServFunctions.ParamsValue(mSAFTables, {"MPReport", "Functions", "MakeReport", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFunctionMenuTopLevel
        SAFServFunctions.ParamsValue(mSAFTables, {"MPReport", "Functions", "MakeReport", "FunctionType"}) = SAFFunctionTypeEnum.SAFFunctionEverytimeObligatory
        SAFServFunctions.ParamsValue(mSAFTables, {"MPReport", "Functions", "MakeReport", "UseNotify"}) = True
        SAFServFunctions.ParamsValue(mSAFTables, {"MPReportDay", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MPReportDay", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MPReportOperation", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MPReportOperation", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MPReportRow", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MPReportRow", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MRBOM", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MRBOM", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MRBOMRow", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MRBOMRow", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MRCapacity", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MRCapacity", "SystemDLL"}) = "SAFManufacturing"
        ' IsRegister is set on four tables: MRCapacity, MRResource, MRRoute and MRWorkCentre.
        ' Their row or detail tables, such as MRCapacityRow, are not flagged.
        SAFServFunctions.ParamsValue(mSAFTables, {"MRCapacity", "IsRegister"}) = True
        SAFServFunctions.ParamsValue(mSAFTables, {"MRCapacityRow", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MRCapacityRow", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MROperation", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MROperation", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MRResource", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MRResource", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MRResource", "IsRegister"}) = True
        SAFServFunctions.ParamsValue(mSAFTables, {"MRResourceRow", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MRResourceRow", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MRRoute", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MRRoute", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MRRoute", "IsRegister"}) = True
        SAFServFunctions.ParamsValue(mSAFTables, {"MRRouteArtRel", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MRRouteArtRel", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MRWorkCentre", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MRWorkCentre", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MRWorkCentre", "IsRegister"}) = True
        SAFServFunctions.ParamsValue(mSAFTables, {"MRWorkCentreOp", "CanAdminister"}) = False
        SAFServFunctions.ParamsValue(mSAFTables, {"MRWorkCentreOp", "SystemDLL"}) = "SAFManufacturing"
        SAFServFunctions.ParamsValue(mSAFTables, {"MRWorkCentreTime", "CanAdminister"}) = False
        ' MRWorkCentreTime is the last of the 23 tables registered. None of the MR tables declares
        ' any function entries.
        SAFServFunctions.ParamsValue(mSAFTables, {"MRWorkCentreTime", "SystemDLL"}) = "SAFManufacturing"
    End Sub
#End Region
End Class
