' Records configuration for the positioning tables as keyed entries in mSAFTables through
' ParamsValue, using the table name, then a property name or a Functions/function/property path.
' Every table listed is set as not administrable and tied to the "SAFPositioning" system DLL. Some
' tables also get a security category, a report or register flag, or named functions with menu
' visibility and function type.
Imports Mellaria.SAF.ServFunctions
Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFParamsTypeLib

Partial Public Class SAFServ
    Implements ISAFServer

    ''' <summary>
    ''' Only writes values into mSAFTables and reads nothing back, so it depends on nothing else
    ''' this method sets.
    ''' </summary>
    Private Sub FillTableInfos_SAFPositioning()

        'Current position balance
        ParamsValue(mSAFTables, "DCurPosBalance", "CanAdminister") = False
        ParamsValue(mSAFTables, "DCurPosBalance", "SystemDLL") = "SAFPositioning"

        'Position
        ParamsValue(mSAFTables, "DOPosition", "CanAdminister") = False
        ParamsValue(mSAFTables, "DOPosition", "SystemDLL") = "SAFPositioning"

        ' Of the tables here, only DOPosition gets the "Document" category; DRPackage and
        ' DRPositionCat get "Register", and the rest get none.
        ParamsValue(mSAFTables, "DOPosition", "SecCategory") = "Document"

        ' AfterUpdate is kept out of every menu, with the same function type used for
        ' DPPositionReport's AfterUpdate.
        ParamsValue(mSAFTables, "DOPosition", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.menuNone
        ParamsValue(mSAFTables, "DOPosition", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.functMakeOrdersNewStatus

        ParamsValue(mSAFTables, "DOPositionRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "DOPositionRow", "SystemDLL") = "SAFPositioning"

        'PositionReport

        ParamsValue(mSAFTables, "DPPositionReport", "CanAdminister") = False
        ParamsValue(mSAFTables, "DPPositionReport", "SystemDLL") = "SAFPositioning"
        ' DPPositionReport is the only table here marked as a report.
        ParamsValue(mSAFTables, "DPPositionReport", "IsReport") = True

        ParamsValue(mSAFTables, "DPPositionReport", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.menuNone
        ParamsValue(mSAFTables, "DPPositionReport", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.functMakeOrdersNewStatus

        ' MakeReport is the only function here shown in menus, and the only one with UseNotify
        ' set.
        ParamsValue(mSAFTables, "DPPositionReport", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.menuAll
        ParamsValue(mSAFTables, "DPPositionReport", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.functActOpen
        ParamsValue(mSAFTables, "DPPositionReport", "Functions", "MakeReport", "UseNotify") = True

        'Package

        ParamsValue(mSAFTables, "DRPackage", "CanAdminister") = False
        ParamsValue(mSAFTables, "DRPackage", "SystemDLL") = "SAFPositioning"

        ParamsValue(mSAFTables, "DRPackage", "SecCategory") = "Register"

        'Package Articles

        ParamsValue(mSAFTables, "DRPackageArt", "CanAdminister") = False
        ParamsValue(mSAFTables, "DRPackageArt", "SystemDLL") = "SAFPositioning"

        'Package Positions

        ParamsValue(mSAFTables, "DRPosition", "CanAdminister") = False
        ParamsValue(mSAFTables, "DRPosition", "SystemDLL") = "SAFPositioning"

        ' DRPosition is the only table here flagged IsRegister, though DRPackage also has the
        ' "Register" category.
        ParamsValue(mSAFTables, "DRPosition", "IsRegister") = True

        ' AggregateRecords gets the same hidden menu setting and function type as the AfterUpdate
        ' entries.
        ParamsValue(mSAFTables, "DRPosition", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.menuNone
        ParamsValue(mSAFTables, "DRPosition", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.functMakeOrdersNewStatus

        ' DRPositionArtCat gets only the two settings every table here gets.
        ParamsValue(mSAFTables, "DRPositionArtCat", "CanAdminister") = False
        ParamsValue(mSAFTables, "DRPositionArtCat", "SystemDLL") = "SAFPositioning"

        'Package Positions Categories

        ParamsValue(mSAFTables, "DRPositionCat", "CanAdminister") = False
        ParamsValue(mSAFTables, "DRPositionCat", "SystemDLL") = "SAFPositioning"

        ParamsValue(mSAFTables, "DRPositionCat", "SecCategory") = "Register"

    End Sub

End Class
