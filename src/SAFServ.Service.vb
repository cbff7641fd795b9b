Option Compare Text

Imports Mellaria.SAF.CryptoServices
Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.ServFunctions



Partial Public Class SAFServ

    Implements ISAFServer



    ''' <summary>
    ''' Registers every table owned by the SAFService module. Each table gets CanAdminister = False
    ''' and SystemDLL = "SAFService", and a table added here follows the same pattern. Only
    ''' GDContract and GRContractFormula are given a SecCategory.
    ''' </summary>
    Private Sub FillTableInfos_SAFService()

        ' Every setting is written through SAFServFunctions.ParamsValue on mSAFTables, keyed first
        ' by table name and then by setting name; these three GDContract lines give the table its
        ' base settings and its Document category.
        SAFServFunctions.ParamsValue(mSAFTables, "GDContract", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "GDContract", "SystemDLL") = "SAFService"
        SAFServFunctions.ParamsValue(mSAFTables, "GDContract", "SecCategory") = "Document"
        ' Function entries use a longer key path: table, then "Functions", then the function name,
        ' then the setting. Each function declared in this method gets a ShowInMenu and a
        ' FunctionType value written as a pair, so a function added here follows the same two-line
        ' pattern.
        SAFServFunctions.ParamsValue(mSAFTables, "GDContract", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmtAlways
        SAFServFunctions.ParamsValue(mSAFTables, "GDContract", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.sftSaveAfter
        ' CreateSDInvoice is shown in menus through saffmtAlways just like AfterUpdate; it differs
        ' from AfterUpdate only in its type and notify settings below.
        SAFServFunctions.ParamsValue(mSAFTables, "GDContract", "Functions", "CreateSDInvoice", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmtAlways
        ' CreateSDInvoice and MakeReport are the only functions here typed sftSaveBefore. They are
        ' also the only ones with UseNotify set; every other function runs as sftSaveAfter.
        SAFServFunctions.ParamsValue(mSAFTables, "GDContract", "Functions", "CreateSDInvoice", "FunctionType") = SAFFunctionTypeEnum.sftSaveBefore
        SAFServFunctions.ParamsValue(mSAFTables, "GDContract", "Functions", "CreateSDInvoice", "UseNotify") = True

        ' GDContractDevice, like GDContractPeriod, GPCReportRow and GRObjectCatRel, receives only
        ' the two base settings, with no functions, category or flags.
        SAFServFunctions.ParamsValue(mSAFTables, "GDContractDevice", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "GDContractDevice", "SystemDLL") = "SAFService"

        SAFServFunctions.ParamsValue(mSAFTables, "GDContractPeriod", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "GDContractPeriod", "SystemDLL") = "SAFService"

        ' GDContractRecord adds only AfterUpdate, with the same saffmtAlways and sftSaveAfter pair
        ' that GDContract, GPCReport, GRObjectCatRecord and GRObjectCatRow use for that function.
        SAFServFunctions.ParamsValue(mSAFTables, "GDContractRecord", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "GDContractRecord", "SystemDLL") = "SAFService"
        SAFServFunctions.ParamsValue(mSAFTables, "GDContractRecord", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmtAlways
        SAFServFunctions.ParamsValue(mSAFTables, "GDContractRecord", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.sftSaveAfter

        ' MoveRow is declared on GDContractRow alone; its menu and function types match the ones
        ' used for AfterUpdate.
        SAFServFunctions.ParamsValue(mSAFTables, "GDContractRow", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "GDContractRow", "SystemDLL") = "SAFService"
        SAFServFunctions.ParamsValue(mSAFTables, "GDContractRow", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmtAlways
        SAFServFunctions.ParamsValue(mSAFTables, "GDContractRow", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.sftSaveAfter

        ' GPCReport, like GDContract, declares two functions, pairing an AfterUpdate entry with
        ' one that also sets UseNotify.
        SAFServFunctions.ParamsValue(mSAFTables, "GPCReport", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "GPCReport", "SystemDLL") = "SAFService"
        ' GPCReport is the only table here flagged IsReport; GPCReportRow is not.
        SAFServFunctions.ParamsValue(mSAFTables, "GPCReport", "IsReport") = True
        SAFServFunctions.ParamsValue(mSAFTables, "GPCReport", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmtAlways
        SAFServFunctions.ParamsValue(mSAFTables, "GPCReport", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.sftSaveAfter
        ' MakeReport is the one function here shown in menus through saffmtLookup rather than
        ' saffmtAlways.
        SAFServFunctions.ParamsValue(mSAFTables, "GPCReport", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmtLookup
        SAFServFunctions.ParamsValue(mSAFTables, "GPCReport", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.sftSaveBefore
        SAFServFunctions.ParamsValue(mSAFTables, "GPCReport", "Functions", "MakeReport", "UseNotify") = True

        ' GPCReportRow has no report flag and no functions of its own.
        SAFServFunctions.ParamsValue(mSAFTables, "GPCReportRow", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "GPCReportRow", "SystemDLL") = "SAFService"

        ' GRContractFormula declares no functions; its only setting beyond the base pair is the
        ' category.
        SAFServFunctions.ParamsValue(mSAFTables, "GRContractFormula", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "GRContractFormula", "SystemDLL") = "SAFService"
        ' SecCategory and IsRegister are separate settings. This table gets the "Register"
        ' category without the IsRegister flag, while GRDeviceType and GRObjectCat get the flag
        ' without any category.
        SAFServFunctions.ParamsValue(mSAFTables, "GRContractFormula", "SecCategory") = "Register"

        ' GRDeviceType sets IsRegister and declares AggregateRecords, the only function on a
        ' register-flagged table; GRObjectCat, the other flagged table, declares none.
        SAFServFunctions.ParamsValue(mSAFTables, "GRDeviceType", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "GRDeviceType", "SystemDLL") = "SAFService"
        SAFServFunctions.ParamsValue(mSAFTables, "GRDeviceType", "IsRegister") = True
        SAFServFunctions.ParamsValue(mSAFTables, "GRDeviceType", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmtAlways
        SAFServFunctions.ParamsValue(mSAFTables, "GRDeviceType", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.sftSaveAfter

        SAFServFunctions.ParamsValue(mSAFTables, "GRObjectCat", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "GRObjectCat", "SystemDLL") = "SAFService"
        SAFServFunctions.ParamsValue(mSAFTables, "GRObjectCat", "IsRegister") = True
        ' GRObjectCatRecord follows GRObjectCat without a blank line but is a separate table key;
        ' it declares AfterUpdate with the common pair and gets no register flag.
        SAFServFunctions.ParamsValue(mSAFTables, "GRObjectCatRecord", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "GRObjectCatRecord", "SystemDLL") = "SAFService"
        SAFServFunctions.ParamsValue(mSAFTables, "GRObjectCatRecord", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmtAlways
        SAFServFunctions.ParamsValue(mSAFTables, "GRObjectCatRecord", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.sftSaveAfter

        ' GRObjectCatRel keeps only the base settings.
        SAFServFunctions.ParamsValue(mSAFTables, "GRObjectCatRel", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "GRObjectCatRel", "SystemDLL") = "SAFService"

        ' GRObjectCatRow is the last table registered here and declares AfterUpdate with the same
        ' pair as GRObjectCatRecord.
        SAFServFunctions.ParamsValue(mSAFTables, "GRObjectCatRow", "CanAdminister") = False
        SAFServFunctions.ParamsValue(mSAFTables, "GRObjectCatRow", "SystemDLL") = "SAFService"
        SAFServFunctions.ParamsValue(mSAFTables, "GRObjectCatRow", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmtAlways
        SAFServFunctions.ParamsValue(mSAFTables, "GRObjectCatRow", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.sftSaveAfter

    End Sub


End Class
