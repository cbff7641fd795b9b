Option Compare Text
Option Strict Off
Option Explicit On
Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.ServFunctions
Imports Mellaria.SAF.SAFParamsTypeLib


Partial Public Class SAFServ
    Implements ISAFServer

#Region "FillTableInfos_SAFWages"

''' <summary>
''' Registers every SAFWages table in mSAFTables. Each call writes one value under a key path:
''' either a table name and a property, or a table name, "Functions", a function name and a function
''' property. Every table block in this method sets SystemDLL to "SAFWages" and sets CanAdminister
''' explicitly, so a table added here should set both. Every function entry sets ShowInMenu and
''' FunctionType together. UseNotify and ModifyCurrent appear only on sdSAFFunction entries, never
''' on sdSAFWinAfterUpdate ones.
''' </summary>
Private Sub FillTableInfos_SAFWages()

	' WDAccount, WDHoldback and WDPayout share the same flag set: IsQuery, IsDocument and
	' CanAdminister False.
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "IsQuery") = True
	' Apart from the WPTaxRet* and WPTaxReturn* tables, only WQList, WQStatement, WRScheduleDoc
	' and WRScheduleRec set CanAdminister True, so the False written here is the usual value in
	' this method. It is still written explicitly because each table key is filled on its own, and
	' nothing here copies a setting from a neighbouring table.
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "CanAdminister") = False
	' The "SAFWages" literal is repeated on every table instead of being held in one constant.
	' Renaming it means editing each SystemDLL line in this method, and any table left with the
	' old text would then differ from all the others.
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "SystemDLL") = "SAFWages"
	' IsDocument is written on four tables only: WDAccount, WDHoldback, WDocument and WDPayout.
	' None of them also sets IsRegister or IsReport. Three of the four pair it with IsQuery, and
	' WDocument is the one without.
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "IsDocument") = True
	' AfterUpdate is registered the same way on every table that has it: SAFMenuEverywhere,
	' sdSAFWinAfterUpdate and no UseNotify.
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	' Across this method every sdSAFWinAfterUpdate entry is paired with SAFMenuEverywhere, and
	' SAFMenuSelected and SAFMenuNone appear only on sdSAFFunction entries. A new
	' sdSAFWinAfterUpdate entry with another menu value would be the first of its kind here.
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WRScheduleDoc registers its own CreateWDAccount further down. The two entries live under
	' different table keys and do not affect each other.
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "Functions", "CreateWDAccount", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuSelected
	' SAFMenuSelected, written just above, occurs on seven entries in this method: the three
	' Create functions on WDAccount, the three sdSAFFunction Create functions on WDHoldback, and
	' CreateNewYear on WRHoliday. Each of the seven is typed sdSAFFunction and sets UseNotify
	' True.
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "Functions", "CreateWDAccount", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	' CreateWDAccount and CreateWDAccountAll both set UseNotify and ModifyCurrent on top of the
	' menu and type settings.
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "Functions", "CreateWDAccount", "UseNotify") = True
	' ModifyCurrent is set on six entries in total. These are CreateWDAccount and
	' CreateWDAccountAll here, the three sdSAFFunction Create entries on WDHoldback, and
	' CreateWDAccount on WRScheduleDoc. Each of them also sets UseNotify True, so in this method
	' ModifyCurrent is never written without UseNotify.
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "Functions", "CreateWDAccount", "ModifyCurrent") = True
	' CreateWDAccountAll is registered only under the WDAccount key. Unlike CreateWDAccount, it
	' has no second entry under WRScheduleDoc.
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "Functions", "CreateWDAccountAll", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuSelected
	' The four CreateWDAccountAll assignments repeat the values of CreateWDAccount one for one.
	' The two entries differ only in the function-name key, so a change meant for both has to be
	' written twice.
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "Functions", "CreateWDAccountAll", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "Functions", "CreateWDAccountAll", "UseNotify") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "Functions", "CreateWDAccountAll", "ModifyCurrent") = _
		True
	' CreateWDHoldback is registered separately on WDAccount, WDHoldback and WPVacation. Changing
	' one entry leaves the other two as they are.
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "Functions", "CreateWDHoldback", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuSelected
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "Functions", "CreateWDHoldback", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WDAccount", "Functions", "CreateWDHoldback", "UseNotify") = True
	' The WDHoldback flags are written out again in full, not derived from WDAccount. A flag
	' change meant for WDAccount, WDHoldback and WDPayout alike must be made in all three blocks,
	' because editing one table key leaves the other two as they are.
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "IsQuery") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "IsDocument") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' CreateBrutoAmounts and CreateFixedAmounts share the four-line shape of CreateWDHoldback on
	' this table: SAFMenuSelected, sdSAFFunction, UseNotify and ModifyCurrent.
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "CreateBrutoAmounts", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuSelected
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "CreateBrutoAmounts", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "CreateBrutoAmounts", "UseNotify") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "CreateBrutoAmounts", "ModifyCurrent") = _
		True
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "CreateFixedAmounts", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuSelected
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "CreateFixedAmounts", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "CreateFixedAmounts", "UseNotify") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "CreateFixedAmounts", "ModifyCurrent") = _
		True
	' Of the three CreateWDHoldback registrations, this WDHoldback one is the only one that also
	' sets ModifyCurrent. The entries on WDAccount and WPVacation stop at UseNotify, so the same
	' function name carries a ModifyCurrent value under WDHoldback only.
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "CreateWDHoldback", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuSelected
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "CreateWDHoldback", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "CreateWDHoldback", "UseNotify") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "CreateWDHoldback", "ModifyCurrent") = _
		True
	' CreateWDPayout is typed sdSAFWinAfterUpdate rather than sdSAFFunction. It therefore carries
	' no UseNotify or ModifyCurrent, unlike the other Create functions on this table.
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "CreateWDPayout", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "CreateWDPayout", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' UpdateTableStruc uses SAFMenuEverywhere with sdSAFWinAfterUpdate on every table that
	' registers it.
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	' Among the IsDocument tables, only WDHoldback registers UpdateTableStruc. The other tables
	' that carry it are WRPayAccountRel, WRPayHoldback, WRPayHoldbackRel, WRPerson, WPTaxReturn,
	' seven WPTaxReturnL* tables, WQListRow, WQStatmCondition, WPReport and WPVacation.
	SAFServFunctions.ParamsValue(mSAFTables, "WDHoldback", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WDocument sets no IsQuery, unlike WDAccount, WDHoldback and WDPayout. It is the only table
	' here with SecCategory "Document".
	SAFServFunctions.ParamsValue(mSAFTables, "WDocument", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WDocument", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WDocument", "IsDocument") = True
	' SecCategory is written only on WDocument, WDocumentRow, WRDivision, WRDivisionPos,
	' WREmplFreeze, WREmploymentAct, the nine tables from WRPersonAccount through
	' WRPersonVBalance, and WRPosition. The "Document" value here is the single exception, and
	' every other SecCategory in this method is "Register".
	SAFServFunctions.ParamsValue(mSAFTables, "WDocument", "SecCategory") = "Document"
	SAFServFunctions.ParamsValue(mSAFTables, "WDocument", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WDocument", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WDocumentRow sets no IsDocument, IsQuery, IsRegister or IsReport flag, so it shares none of
	' WDocument's type settings. Beyond the base pair, it has only the SecCategory and SecObject
	' lines and its MoveRow entry.
	SAFServFunctions.ParamsValue(mSAFTables, "WDocumentRow", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WDocumentRow", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WDocumentRow", "SecCategory") = "Register"
	' SecObject "WRPerson" with SecCategory "Register" is the same pair every WRPerson* table
	' below carries. Its parent-named table WDocument uses SecCategory "Document" and no
	' SecObject. Keep this pair in step with the WRPerson* tables if either side changes.
	SAFServFunctions.ParamsValue(mSAFTables, "WDocumentRow", "SecObject") = "WRPerson"
	' MoveRow uses SAFMenuEverywhere with sdSAFWinAfterUpdate on each table that registers it.
	' These are WDocumentRow, WQListRow, WQListRow2, WQListView, WQStatementRow and
	' WQStatmCondition.
	SAFServFunctions.ParamsValue(mSAFTables, "WDocumentRow", "Functions", "MoveRow", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	' WDocumentRow is the only MoveRow table that also carries SecCategory and SecObject. The WQ
	' tables that register MoveRow set only CanAdminister, SystemDLL and their function entries.
	SAFServFunctions.ParamsValue(mSAFTables, "WDocumentRow", "Functions", "MoveRow", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WDPayout has only AfterUpdate, unlike WDAccount and WDHoldback, which also register Create
	' functions.
	SAFServFunctions.ParamsValue(mSAFTables, "WDPayout", "IsQuery") = True
	' IsQuery, set just above, appears on eight tables in this method. WDAccount, WDHoldback and
	' WDPayout pair it with IsDocument. WRDivision, WRDivisionPos, WREmplFreeze, WREmploymentAct
	' and WRPosition pair it with IsRegister. No IsReport table sets it.
	SAFServFunctions.ParamsValue(mSAFTables, "WDPayout", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WDPayout", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WDPayout", "IsDocument") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WDPayout", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WDPayout", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' AggregateRecords is registered on WRDisability, WRIncome, WRJob, WROECD, WRPayAccount,
	' WRPayAccountCat, WRPayHoldback and WRPayHoldbackCat. Each entry uses SAFMenuEverywhere with
	' sdSAFWinAfterUpdate.
	SAFServFunctions.ParamsValue(mSAFTables, "WRDisability", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRDisability", "SystemDLL") = "SAFWages"
	' WRDisability takes IsRegister alone, with neither IsQuery nor SecCategory. This is the form
	' most IsRegister tables in this method use.
	SAFServFunctions.ParamsValue(mSAFTables, "WRDisability", "IsRegister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRDisability", "Functions", "AggregateRecords", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WRDisability", "Functions", "AggregateRecords", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WRDivision, WRDivisionPos, WREmplFreeze, WREmploymentAct and WRPosition share one pattern:
	' IsQuery, IsRegister, SecCategory "Register", no SecObject and no functions.
	SAFServFunctions.ParamsValue(mSAFTables, "WRDivision", "IsQuery") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRDivision", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRDivision", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRDivision", "IsRegister") = True
	' The SecCategory "Register" written here has no SecObject beside it, whereas WDocumentRow and
	' the WRPerson* tables pair the same category with SecObject "WRPerson". Both patterns are set
	' per key, so adding a SecObject to one of these five tables would not change the others.
	SAFServFunctions.ParamsValue(mSAFTables, "WRDivision", "SecCategory") = "Register"
	SAFServFunctions.ParamsValue(mSAFTables, "WRDivisionPos", "IsQuery") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRDivisionPos", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRDivisionPos", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRDivisionPos", "IsRegister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRDivisionPos", "SecCategory") = "Register"
	SAFServFunctions.ParamsValue(mSAFTables, "WREmplFreeze", "IsQuery") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WREmplFreeze", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WREmplFreeze", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WREmplFreeze", "IsRegister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WREmplFreeze", "SecCategory") = "Register"
	SAFServFunctions.ParamsValue(mSAFTables, "WREmploymentAct", "IsQuery") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WREmploymentAct", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WREmploymentAct", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WREmploymentAct", "IsRegister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WREmploymentAct", "SecCategory") = "Register"
	' WRFormula gets exactly CanAdminister, SystemDLL and IsRegister and registers no functions.
	' WRSchedule and WRShift near the end of the method receive the same three assignments.
	SAFServFunctions.ParamsValue(mSAFTables, "WRFormula", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRFormula", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRFormula", "IsRegister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRHoliday", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRHoliday", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRHoliday", "IsRegister") = True
	' CreateNewYear is the only sdSAFFunction on WRHoliday. It sets UseNotify but no
	' ModifyCurrent, while WorkdayCount is sdSAFWinAfterUpdate.
	SAFServFunctions.ParamsValue(mSAFTables, "WRHoliday", "Functions", "CreateNewYear", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuSelected
	SAFServFunctions.ParamsValue(mSAFTables, "WRHoliday", "Functions", "CreateNewYear", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	' Together with CreateWDHoldback on WDAccount, this is one of the two SAFMenuSelected entries
	' that set UseNotify but not ModifyCurrent. The other five SAFMenuSelected entries set both.
	SAFServFunctions.ParamsValue(mSAFTables, "WRHoliday", "Functions", "CreateNewYear", "UseNotify") = True
	' WorkdayCount is registered only on WRHoliday, just as TimeSheetCount is registered only on
	' WRPersonTimeSheet. Both use SAFMenuEverywhere with sdSAFWinAfterUpdate, not the
	' SAFMenuSelected form that CreateNewYear uses above.
	SAFServFunctions.ParamsValue(mSAFTables, "WRHoliday", "Functions", "WorkdayCount", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WRHoliday", "Functions", "WorkdayCount", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WRIncome consists of exactly five assignments: CanAdminister False, SystemDLL, IsRegister,
	' and the two lines of one AggregateRecords entry. WRDisability, WRJob, WROECD, WRPayAccount,
	' WRPayAccountCat and WRPayHoldbackCat have the same five. WRPayHoldback is the one
	' AggregateRecords table that adds more.
	SAFServFunctions.ParamsValue(mSAFTables, "WRIncome", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRIncome", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRIncome", "IsRegister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRIncome", "Functions", "AggregateRecords", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WRIncome", "Functions", "AggregateRecords", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WRJob", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRJob", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRJob", "IsRegister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRJob", "Functions", "AggregateRecords", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WRJob", "Functions", "AggregateRecords", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WROECD", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WROECD", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WROECD", "IsRegister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WROECD", "Functions", "AggregateRecords", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WROECD", "Functions", "AggregateRecords", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WRPayAccount is followed by the WRPayAccountCat, WRPayAccountCatRel, WRPayAccountDep and
	' WRPayAccountRel keys. Only WRPayAccount and WRPayAccountCat get AggregateRecords, and only
	' WRPayAccountRel gets UpdateTableStruc. CatRel and Dep receive the base pair alone.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccount", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccount", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccount", "IsRegister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccount", "Functions", "AggregateRecords", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccount", "Functions", "AggregateRecords", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccountCat", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccountCat", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccountCat", "IsRegister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccountCat", "Functions", "AggregateRecords", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccountCat", "Functions", "AggregateRecords", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WRPayAccountCatRel, WRPayAccountDep, WRPayAccountRel and the WRPayHoldback Rel, CatRel, Min
	' and Row tables set no IsRegister flag, unlike WRPayAccount, WRPayAccountCat, WRPayHoldback
	' and WRPayHoldbackCat.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccountCatRel", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccountCatRel", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccountDep", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccountDep", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccountRel", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccountRel", "SystemDLL") = "SAFWages"
	' UpdateTableStruc is registered on WRPayAccountRel and WRPayHoldbackRel even though neither
	' is flagged IsRegister.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccountRel", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayAccountRel", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WRPayHoldback is the only table in this method that registers both AggregateRecords and
	' UpdateTableStruc. WRPayAccount has the same flags but registers AggregateRecords only.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldback", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldback", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldback", "IsRegister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldback", "Functions", "AggregateRecords", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldback", "Functions", "AggregateRecords", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldback", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldback", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WRPayHoldbackCat repeats WRPayAccountCat assignment for assignment. Apart from
	' WRPayHoldback's extra UpdateTableStruc, the two families differ in their key names: the
	' account keys include WRPayAccountDep, and the holdback keys have WRPayHoldbackMin and
	' WRPayHoldbackRow instead.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackCat", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackCat", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackCat", "IsRegister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackCat", "Functions", "AggregateRecords", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackCat", "Functions", "AggregateRecords", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackCatRel", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackCatRel", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackMin", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackMin", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackRel", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackRel", "SystemDLL") = "SAFWages"
	' WRPayHoldbackRel is set up exactly like WRPayAccountRel, with the base pair plus
	' UpdateTableStruc. The two CatRel keys register no function.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackRel", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackRel", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackRow", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPayHoldbackRow", "SystemDLL") = "SAFWages"
	' WRPerson is the table every WRPerson* entry below names as SecObject. It sets no SecCategory
	' of its own.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPerson", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPerson", "SystemDLL") = "SAFWages"
	' WRPerson is IsRegister with UpdateTableStruc and no security keys. This is the reverse of
	' the nine keys below, which carry security keys and, apart from WRPersonTimeSheet, no
	' functions.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPerson", "IsRegister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRPerson", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WRPerson", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' Each table from WRPersonAccount through WRPersonVBalance sets SecCategory "Register" and
	' SecObject "WRPerson", and none sets IsRegister. The pair must be identical across them to
	' stay aligned with WDocumentRow.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonAccount", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonAccount", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonAccount", "SecCategory") = "Register"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonAccount", "SecObject") = "WRPerson"
	' WRPersonAuto through WRPersonVBalance repeat WRPersonAccount's four lines unchanged. A
	' further table added to this family needs both the SecCategory and the SecObject line, not
	' only the base pair, to match the existing keys.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonAuto", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonAuto", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonAuto", "SecCategory") = "Register"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonAuto", "SecObject") = "WRPerson"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonDisability", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonDisability", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonDisability", "SecCategory") = "Register"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonDisability", "SecObject") = "WRPerson"
	' WRPersonHoldback and WRPersonHoldbackRate are separate keys from WDHoldback and
	' WRPayHoldback. None of the Create, AggregateRecords or UpdateTableStruc entries registered
	' on those tables is written under these keys.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonHoldback", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonHoldback", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonHoldback", "SecCategory") = "Register"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonHoldback", "SecObject") = "WRPerson"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonHoldbackRate", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonHoldbackRate", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonHoldbackRate", "SecCategory") = "Register"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonHoldbackRate", "SecObject") = "WRPerson"
	' WRPersonINFEducation is keyed apart from WPINF14Education further down. This one carries the
	' Register and WRPerson security pair, while WPINF14Education receives only CanAdminister and
	' SystemDLL.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonINFEducation", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonINFEducation", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonINFEducation", "SecCategory") = "Register"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonINFEducation", "SecObject") = "WRPerson"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonTimeSheet", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonTimeSheet", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonTimeSheet", "SecCategory") = "Register"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonTimeSheet", "SecObject") = "WRPerson"
	' TimeSheetCount is the only function registered on any WRPerson* table.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonTimeSheet", "Functions", "TimeSheetCount", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonTimeSheet", "Functions", "TimeSheetCount", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WRPersonVacation and WRPersonVBalance register no functions. WPVacation further down
	' registers AfterUpdate, CreateWDHoldback, SwitchBaseRefFields, UpdateTableStruc and
	' MakeReport under its own key, and none of these applies here.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonVacation", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonVacation", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonVacation", "SecCategory") = "Register"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonVacation", "SecObject") = "WRPerson"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonVBalance", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonVBalance", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonVBalance", "SecCategory") = "Register"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPersonVBalance", "SecObject") = "WRPerson"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPosition", "IsQuery") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRPosition", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRPosition", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRPosition", "IsRegister") = True
	' This is the last SecCategory assignment in the method. No table after WRPosition sets
	' SecCategory or SecObject.
	SAFServFunctions.ParamsValue(mSAFTables, "WRPosition", "SecCategory") = "Register"
	' SwitchBaseRefFields is registered only on IsReport tables, and always with SAFMenuEverywhere
	' and sdSAFWinAfterUpdate.
	SAFServFunctions.ParamsValue(mSAFTables, "WPINF14", "CanAdminister") = False
	' From WPINF14 onward no table sets IsQuery or IsDocument, and IsRegister reappears only on
	' WRSchedule and WRShift at the end. The type flag used in between is IsReport.
	SAFServFunctions.ParamsValue(mSAFTables, "WPINF14", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPINF14", "IsReport") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPINF14", "Functions", "SwitchBaseRefFields", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPINF14", "Functions", "SwitchBaseRefFields", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' MakeReport has one shape on every table in this method: SAFMenuNone, sdSAFFunction and
	' UseNotify True. Every table flagged IsReport here has such an entry, so a new report table
	' should get all three lines.
	SAFServFunctions.ParamsValue(mSAFTables, "WPINF14", "Functions", "MakeReport", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WPINF14", "Functions", "MakeReport", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPINF14", "Functions", "MakeReport", "UseNotify") = True
	' WPINF14Education, WPINF14Loan and WPINF14Row set only CanAdminister and SystemDLL. Only
	' WPINF14 carries IsReport and functions.
	SAFServFunctions.ParamsValue(mSAFTables, "WPINF14Education", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPINF14Education", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPINF14Loan", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPINF14Loan", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPINF14Row", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPINF14Row", "SystemDLL") = "SAFWages"
	' Every table from here through WPTaxReturnRow sets CanAdminister True, except
	' WPTaxRetINF11Row and WPTaxReturnL6T1, which set False.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetExtras_09", "CanAdminister") = True
	' Each key in the tax-return group is written on its own. For example, WPTaxRetExtras_09 and
	' WPTaxReturnExtras both register AfterUpdate with the same menu and type, but through
	' separate lines, so a change to one does not reach the other.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetExtras_09", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetExtras_09", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetExtras_09", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WPTaxRetExtras2_09 and WPTaxReturnExtras2 both set only CanAdminister True and SystemDLL,
	' and neither registers a function.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetExtras2_09", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetExtras2_09", "SystemDLL") = "SAFWages"
	' WPTaxRetINF1_09 and WPTaxReturnINF1 both register AfterUpdate alone. WPTaxRetINF1Row_09 has
	' no WPTaxReturnINF1Row key beside it in this method.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetINF1_09", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetINF1_09", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetINF1_09", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetINF1_09", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WPTaxRetINF11 has CanAdminister True and AfterUpdate. WPTaxRetINF11Row directly below gets
	' neither and is written with CanAdminister False and SystemDLL only.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetINF11", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetINF11", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetINF11", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetINF11", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetINF11Row", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetINF11Row", "SystemDLL") = "SAFWages"
	' WPTaxRetINF1Row_09 keeps CanAdminister True but registers no functions, like WPTaxReturnRow
	' at the end of the group.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetINF1Row_09", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetINF1Row_09", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetL6T6_1_09", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetL6T6_1_09", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetL6T6_1_09", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetL6T6_1_09", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetL7T2_09", "CanAdminister") = True
	' WPTaxRetL7T2_09 registers AfterUpdate only, whereas WPTaxReturnL7T2 further down registers
	' AfterUpdate and UpdateTableStruc. The keys are independent, so each gets only the entries
	' written under its own name.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetL7T2_09", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetL7T2_09", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxRetL7T2_09", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WPTaxReturn is the only table in the tax-return group flagged IsReport. The rest of the
	' group sets no type flag.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "SystemDLL") = "SAFWages"
	' WPTaxReturn is the only IsReport table in this method with CanAdminister True. Every other
	' report table, from WPINF14 to WPVacation, sets it False.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "IsReport") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	' WPTaxReturn registers seven function entries, more than any other table here, since
	' WDHoldback and WPReport have six each. Of the seven, only CountTaxReturnExtras and
	' MakeReport are sdSAFFunction, and the other five are sdSAFWinAfterUpdate.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' CountTaxReturnExtras is sdSAFFunction with UseNotify. The _09 and _11 variants below are
	' sdSAFWinAfterUpdate without it. All three use SAFMenuEverywhere.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "CountTaxReturnExtras", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "CountTaxReturnExtras", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "CountTaxReturnExtras", "UseNotify") = _
		True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "CountTaxReturnExtras_09", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "CountTaxReturnExtras_09", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "CountTaxReturnExtras_11", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "CountTaxReturnExtras_11", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "SwitchBaseRefFields", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "SwitchBaseRefFields", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "MakeReport", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "MakeReport", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturn", "Functions", "MakeReport", "UseNotify") = True
	' WPTaxReturnExtras registers AfterUpdate only. The CountTaxReturnExtras entries are written
	' under the WPTaxReturn key, not under this one.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnExtras", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnExtras", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnExtras", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnExtras", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnExtras2", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnExtras2", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnINF1", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnINF1", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnINF1", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnINF1", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WPTaxReturnL3 registers AfterUpdate only. Among the L3 and L6 keys, UpdateTableStruc appears
	' only on L6T4 and L6T6. L6T5, L6T6_1 and L6T6_2 have AfterUpdate alone, and L6T1 registers
	' nothing.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL3", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL3", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL3", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL3", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WPTaxReturnL6T1 writes CanAdminister False and no AfterUpdate, so it differs on both counts
	' from the L6T4, L6T5 and L6T6 blocks that follow it.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T1", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T1", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T4", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T4", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T4", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T4", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T4", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T4", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T5", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T5", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T5", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T5", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T6", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T6", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T6", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T6", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T6", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T6", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WPTaxReturnL6T6_1 and WPTaxReturnL6T6_2 register AfterUpdate alone, while WPTaxReturnL6T6
	' above also registers UpdateTableStruc. WPTaxRetL6T6_1_09 matches WPTaxReturnL6T6_1, also
	' with AfterUpdate alone.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T6_1", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T6_1", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T6_1", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T6_1", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T6_2", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T6_2", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T6_2", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL6T6_2", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' Each WPTaxReturnL7* key (L7T1, L7T2, L7T2A, L7T3 and L7T4) registers both AfterUpdate and
	' UpdateTableStruc, in that order. WPTaxReturnL8T1 after them has AfterUpdate alone.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T1", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T1", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T1", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T1", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T1", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T1", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T2", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T2", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T2", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T2", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T2", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T2", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T2A", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T2A", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T2A", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T2A", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T2A", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T2A", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T3", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T3", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T3", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T3", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T3", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T3", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T4", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T4", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T4", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T4", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T4", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL7T4", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL8T1", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL8T1", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL8T1", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnL8T1", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WPTaxReturnRow is the last CanAdminister True table before WQList. Every key written between
	' the two sets CanAdminister False.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnRow", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTaxReturnRow", "SystemDLL") = "SAFWages"
	' WPTSM and WPTSD_15 both register AfterUpdate and MakeReport. Only WPTSD_15 adds
	' SwitchBaseRefFields.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSM", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSM", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSM", "IsReport") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSM", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSM", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' SAFMenuNone, used here for MakeReport, appears only on sdSAFFunction entries that set
	' UseNotify True. These are every MakeReport entry, CreateBankOutgo, CreateCashOutgo, and
	' CreateWDAccount on WRScheduleDoc.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSM", "Functions", "MakeReport", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSM", "Functions", "MakeReport", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSM", "Functions", "MakeReport", "UseNotify") = True
	' WPTSD_15 is the only IsReport key among the keys ending in _15. The fifteen WPTSDL*_15 keys
	' after it, and WRTSD_15 with the WRTSDL keys, get the base pair alone.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSD_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSD_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSD_15", "IsReport") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSD_15", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSD_15", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSD_15", "Functions", "SwitchBaseRefFields", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSD_15", "Functions", "SwitchBaseRefFields", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSD_15", "Functions", "MakeReport", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSD_15", "Functions", "MakeReport", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSD_15", "Functions", "MakeReport", "UseNotify") = True
	' Each WPTSDL*_15 table sets only CanAdminister False and SystemDLL, with no type flag or
	' functions.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL1_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL1_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL1B_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL1B_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL2_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL2_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL2B_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL2B_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL3_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL3_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL3_2_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL3_2_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL3_3_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL3_3_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL4_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL4_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL5_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL5_15", "SystemDLL") = "SAFWages"
	' Keys such as WPTSDL6_140_15 and WRTSDL6_140_15 differ only in their prefix and are
	' configured separately. In this method both receive the same two settings and nothing else.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL6_140_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL6_140_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL6_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL6_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL6_200_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL6_200_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL7_100_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL7_100_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL7_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL7_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL7_200_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTSDL7_200_15", "SystemDLL") = "SAFWages"
	' WRINF14Loan and the WRTSD* tables that follow set no IsRegister flag. In this method the WR
	' prefix alone does not mark a register.
	SAFServFunctions.ParamsValue(mSAFTables, "WRINF14Loan", "CanAdminister") = False
	' WRINF14Loan and WPINF14Loan are separate keys with identical settings: CanAdminister False
	' and SystemDLL only.
	SAFServFunctions.ParamsValue(mSAFTables, "WRINF14Loan", "SystemDLL") = "SAFWages"
	' WRTSD_15 gets only the base pair, while WPTSD_15 above is IsReport with AfterUpdate,
	' SwitchBaseRefFields and MakeReport. Nothing in this method links the two keys.
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSD_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSD_15", "SystemDLL") = "SAFWages"
	' WRTSDL2_2 and WRTSDL3_4 are the two WRTSDL keys without a _15 suffix. They are written with
	' the same two settings as the rest.
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL2_2", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL2_2", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL3_2_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL3_2_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL3_3_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL3_3_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL3_4", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL3_4", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL6_140_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL6_140_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL6_200_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL6_200_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL7_100_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL7_100_15", "SystemDLL") = "SAFWages"
	' No WPTSDL7_400_15 or WPTSDL7_500_15 key is written in this method, so these last two WRTSDL
	' keys have no WP-prefixed key with the same ending.
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL7_200_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL7_200_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL7_400_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL7_400_15", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL7_500_15", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRTSDL7_500_15", "SystemDLL") = "SAFWages"
	' WPStatement registers SwitchBaseRefFields and MakeReport without AfterUpdate, the same
	' function set as WPINF14 and WQReport. Other report tables, such as WPPayout and
	' WPPersonalAccount, add AfterUpdate to that set.
	SAFServFunctions.ParamsValue(mSAFTables, "WPStatement", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPStatement", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPStatement", "IsReport") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPStatement", "Functions", "SwitchBaseRefFields", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPStatement", "Functions", "SwitchBaseRefFields", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPStatement", "Functions", "MakeReport", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WPStatement", "Functions", "MakeReport", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPStatement", "Functions", "MakeReport", "UseNotify") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPStatementRow", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPStatementRow", "SystemDLL") = "SAFWages"
	' WPStatementRow and WPStatmAmount receive only the base pair and none of WPStatement's report
	' functions.
	SAFServFunctions.ParamsValue(mSAFTables, "WPStatmAmount", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPStatmAmount", "SystemDLL") = "SAFWages"
	' MakeQuery, here and on WQStatement, is the only sdSAFFunction entry in this method that sets
	' no UseNotify.
	SAFServFunctions.ParamsValue(mSAFTables, "WQList", "CanAdminister") = True
	' WQList registers MakeQuery alone, while WQStatement further down pairs MakeQuery with
	' AfterUpdate.
	SAFServFunctions.ParamsValue(mSAFTables, "WQList", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WQList", "Functions", "MakeQuery", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WQList", "Functions", "MakeQuery", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	' WQListRow and WQStatmCondition carry both MoveRow and UpdateTableStruc. WQListRow2,
	' WQListView and WQStatementRow carry only MoveRow.
	SAFServFunctions.ParamsValue(mSAFTables, "WQListRow", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WQListRow", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WQListRow", "Functions", "MoveRow", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WQListRow", "Functions", "MoveRow", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WQListRow", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WQListRow", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WQListRow2", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WQListRow2", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WQListRow2", "Functions", "MoveRow", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WQListRow2", "Functions", "MoveRow", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WQListView carries only CanAdminister, SystemDLL and MoveRow, the same three settings as
	' WQListRow2 and WQStatementRow.
	SAFServFunctions.ParamsValue(mSAFTables, "WQListView", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WQListView", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WQListView", "Functions", "MoveRow", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WQListView", "Functions", "MoveRow", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WQReport", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WQReport", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WQReport", "IsReport") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WQReport", "Functions", "SwitchBaseRefFields", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WQReport", "Functions", "SwitchBaseRefFields", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WQReport", "Functions", "MakeReport", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WQReport", "Functions", "MakeReport", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WQReport", "Functions", "MakeReport", "UseNotify") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WQReportRow", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WQReportRow", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatement", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatement", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatement", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatement", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatement", "Functions", "MakeQuery", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatement", "Functions", "MakeQuery", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatementRow", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatementRow", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatementRow", "Functions", "MoveRow", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatementRow", "Functions", "MoveRow", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatmCondition", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatmCondition", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatmCondition", "Functions", "MoveRow", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatmCondition", "Functions", "MoveRow", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatmCondition", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WQStatmCondition", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' WPPayout is a report table keyed separately from the WDPayout document above. Settings on
	' one key do not reach the other.
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayout", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayout", "SystemDLL") = "SAFWages"
	' WPPayout registers AfterUpdate, SwitchBaseRefFields and MakeReport, the same three functions
	' that WPPersonalAccount registers below.
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayout", "IsReport") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayout", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayout", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayout", "Functions", "SwitchBaseRefFields", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayout", "Functions", "SwitchBaseRefFields", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayout", "Functions", "MakeReport", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayout", "Functions", "MakeReport", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayout", "Functions", "MakeReport", "UseNotify") = True
	' WPPayoutRow, WPPayrollTaxRow and WPReportRow each follow their report table and receive only
	' CanAdminister False and SystemDLL, with no IsReport flag and no functions.
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayoutRow", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayoutRow", "SystemDLL") = "SAFWages"
	' WPPayrollTax has AfterUpdate and MakeReport but no SwitchBaseRefFields, the same function
	' set as WPTSM.
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayrollTax", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayrollTax", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayrollTax", "IsReport") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayrollTax", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayrollTax", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayrollTax", "Functions", "MakeReport", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayrollTax", "Functions", "MakeReport", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayrollTax", "Functions", "MakeReport", "UseNotify") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayrollTaxRow", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPPayrollTaxRow", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonalAccount", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonalAccount", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonalAccount", "IsReport") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonalAccount", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonalAccount", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonalAccount", "Functions", "SwitchBaseRefFields", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonalAccount", "Functions", "SwitchBaseRefFields", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonalAccount", "Functions", "MakeReport", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonalAccount", "Functions", "MakeReport", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonalAccount", "Functions", "MakeReport", "UseNotify") = True
	' WPPersonRows and WPTimeSheet register MakeReport and nothing else, the smallest function set
	' of any IsReport table here.
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonRows", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonRows", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonRows", "IsReport") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonRows", "Functions", "MakeReport", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonRows", "Functions", "MakeReport", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPPersonRows", "Functions", "MakeReport", "UseNotify") = True
	' WPReport is the only table that registers CreateBankOutgo or CreateCashOutgo. With six
	' function entries it ties WDHoldback for the largest set after WPTaxReturn.
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "IsReport") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' CreateBankOutgo and CreateCashOutgo follow the MakeReport shape: SAFMenuNone, sdSAFFunction
	' and UseNotify True.
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "CreateBankOutgo", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "CreateBankOutgo", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "CreateBankOutgo", "UseNotify") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "CreateCashOutgo", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "CreateCashOutgo", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "CreateCashOutgo", "UseNotify") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "SwitchBaseRefFields", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "SwitchBaseRefFields", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "MakeReport", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "MakeReport", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPReport", "Functions", "MakeReport", "UseNotify") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPReportRow", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPReportRow", "SystemDLL") = "SAFWages"
	' WPTimeSheet and WRPersonTimeSheet are separate keys. TimeSheetCount exists only under
	' WRPersonTimeSheet, while this key gets MakeReport only.
	SAFServFunctions.ParamsValue(mSAFTables, "WPTimeSheet", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPTimeSheet", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPTimeSheet", "IsReport") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPTimeSheet", "Functions", "MakeReport", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WPTimeSheet", "Functions", "MakeReport", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPTimeSheet", "Functions", "MakeReport", "UseNotify") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "SystemDLL") = "SAFWages"
	' Apart from WPReport, WPVacation is the only IsReport table that registers a Create function,
	' and it is the one report table that carries CreateWDHoldback.
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "IsReport") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "Functions", "AfterUpdate", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "Functions", "AfterUpdate", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	' CreateWDHoldback here uses SAFMenuEverywhere, while WDAccount and WDHoldback register it
	' with SAFMenuSelected. It sets UseNotify but no ModifyCurrent.
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "Functions", "CreateWDHoldback", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "Functions", "CreateWDHoldback", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "Functions", "CreateWDHoldback", "UseNotify") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "Functions", "SwitchBaseRefFields", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "Functions", "SwitchBaseRefFields", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "Functions", "UpdateTableStruc", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuEverywhere
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "Functions", "UpdateTableStruc", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFWinAfterUpdate
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "Functions", "MakeReport", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "Functions", "MakeReport", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacation", "Functions", "MakeReport", "UseNotify") = True
	' WPVacationAmount, WPVacationMonth, WPVacationRow and WPVacationYear get the base pair only
	' and none of WPVacation's five functions.
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacationAmount", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacationAmount", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacationMonth", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacationMonth", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacationRow", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacationRow", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacationYear", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WPVacationYear", "SystemDLL") = "SAFWages"
	' WRSchedule and WRShift are the only tables in this group flagged IsRegister. Their Doc,
	' Person, Rec and Row tables set no type flag.
	SAFServFunctions.ParamsValue(mSAFTables, "WRSchedule", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRSchedule", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRSchedule", "IsRegister") = True
	' WRScheduleDoc and WRScheduleRec set CanAdminister True. Every other WRSchedule* and WRShift*
	' table sets False.
	SAFServFunctions.ParamsValue(mSAFTables, "WRScheduleDoc", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRScheduleDoc", "SystemDLL") = "SAFWages"
	' This CreateWDAccount is a separate setting from the one on WDAccount, because the table key
	' differs. It uses SAFMenuNone instead of SAFMenuSelected but keeps UseNotify and
	' ModifyCurrent.
	SAFServFunctions.ParamsValue(mSAFTables, "WRScheduleDoc", "Functions", "CreateWDAccount", "ShowInMenu") = _
		SAFFunctionMenuTypeEnum.SAFMenuNone
	SAFServFunctions.ParamsValue(mSAFTables, "WRScheduleDoc", "Functions", "CreateWDAccount", "FunctionType") = _
		SAFFunctionTypeEnum.sdSAFFunction
	SAFServFunctions.ParamsValue(mSAFTables, "WRScheduleDoc", "Functions", "CreateWDAccount", "UseNotify") = True
	' With this line, WRScheduleDoc becomes the only CanAdminister True table with a ModifyCurrent
	' entry. WDAccount and WDHoldback, which carry the other five, set CanAdminister False.
	SAFServFunctions.ParamsValue(mSAFTables, "WRScheduleDoc", "Functions", "CreateWDAccount", "ModifyCurrent") = _
		True
	' WRSchedulePerson sets no SecCategory or SecObject, so it takes no part in the Register and
	' WRPerson security pattern written on the WRPerson* keys.
	SAFServFunctions.ParamsValue(mSAFTables, "WRSchedulePerson", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRSchedulePerson", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRScheduleRec", "CanAdminister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRScheduleRec", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRScheduleRecRow", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRScheduleRecRow", "SystemDLL") = "SAFWages"
	' WRScheduleRow and WRScheduleRecRow are separate keys with the same two base settings.
	SAFServFunctions.ParamsValue(mSAFTables, "WRScheduleRow", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRScheduleRow", "SystemDLL") = "SAFWages"
	' WRShift is the last IsRegister table in the method and is written with the same three lines
	' as WRSchedule and WRFormula. WRShiftRow after it is the final key written and gets the base
	' pair.
	SAFServFunctions.ParamsValue(mSAFTables, "WRShift", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRShift", "SystemDLL") = "SAFWages"
	SAFServFunctions.ParamsValue(mSAFTables, "WRShift", "IsRegister") = True
	SAFServFunctions.ParamsValue(mSAFTables, "WRShiftRow", "CanAdminister") = False
	SAFServFunctions.ParamsValue(mSAFTables, "WRShiftRow", "SystemDLL") = "SAFWages"
End Sub

#End Region

End Class
