' Registers settings for a group of tables in the shared mSAFTables parameter tree, which the rest
' of the SAFServ class reads through ParamsValue. Each ParamsValue call addresses one value by a
' path of keys: the table name, then a property name, or "Functions", a function name and a
' function property. Every table here is marked not administrable and bound to the "SAFCompany"
' system DLL. Six of them are also flagged as registers. Most declared functions are standard
' menu-list entries. JoinDocuments on GRCompany is the one server-program function, run on the
' current record.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.ServFunctions.SAFServFunctions

Partial Public Class SAFServ
	Implements ISAFServer
	
	''' <summary>
	''' Writes values only and returns nothing; repeat calls overwrite the same keys, so any value
	''' set here replaces what the same path held before.
	''' </summary>
	Private Sub FillTableInfos_SAFCompany()
		
		' Every table block starts with the same two keys, CanAdminister = False and SystemDLL =
		' "SAFCompany", so all nine tables in this method share one owning DLL.
		ParamsValue(mSAFTables, "GRBank", "CanAdminister") = False
		ParamsValue(mSAFTables, "GRBank", "SystemDLL") = "SAFCompany"
		ParamsValue(mSAFTables, "GRBank", "IsRegister") = True
		
		' Functions are declared as pairs: ShowInMenu chooses where the function appears and
		' FunctionType chooses how it runs, so both keys are set for each function.
		ParamsValue(mSAFTables, "GRBank", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFFunctionMenuMenuList
		ParamsValue(mSAFTables, "GRBank", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFFunctionTypeStandard
		
		ParamsValue(mSAFTables, "GRBankAccount", "CanAdminister") = False
		ParamsValue(mSAFTables, "GRBankAccount", "SystemDLL") = "SAFCompany"
		ParamsValue(mSAFTables, "GRBankAccount", "IsRegister") = True
		
		ParamsValue(mSAFTables, "GRBankAccount", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFFunctionMenuMenuList
		ParamsValue(mSAFTables, "GRBankAccount", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.SAFFunctionTypeStandard
		
		ParamsValue(mSAFTables, "GRBankAccount", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFFunctionMenuMenuList
		ParamsValue(mSAFTables, "GRBankAccount", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFFunctionTypeStandard
		
		ParamsValue(mSAFTables, "GRBankAccount", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFFunctionMenuMenuList
		ParamsValue(mSAFTables, "GRBankAccount", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.SAFFunctionTypeStandard
		
		ParamsValue(mSAFTables, "GRCompany", "CanAdminister") = False
		ParamsValue(mSAFTables, "GRCompany", "SystemDLL") = "SAFCompany"
		ParamsValue(mSAFTables, "GRCompany", "IsRegister") = True
		
		ParamsValue(mSAFTables, "GRCompany", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFFunctionMenuMenuList
		ParamsValue(mSAFTables, "GRCompany", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.SAFFunctionTypeStandard
		
		ParamsValue(mSAFTables, "GRCompany", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFFunctionMenuMenuList
		ParamsValue(mSAFTables, "GRCompany", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFFunctionTypeStandard
		
		' Unlike the other functions, JoinDocuments is a server-side program offered against the
		' current record; UseNotify and ModifyCurrent are set only here, marking it as notifying
		' and as changing the current record.
		ParamsValue(mSAFTables, "GRCompany", "Functions", "JoinDocuments", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFFunctionCurrentRecord
		ParamsValue(mSAFTables, "GRCompany", "Functions", "JoinDocuments", "FunctionType") = SAFFunctionTypeEnum.SAFFunctionTypeServerPrg
		ParamsValue(mSAFTables, "GRCompany", "Functions", "JoinDocuments", "UseNotify") = True
		ParamsValue(mSAFTables, "GRCompany", "Functions", "JoinDocuments", "ModifyCurrent") = True
		
		ParamsValue(mSAFTables, "GRCompany", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFFunctionMenuMenuList
		ParamsValue(mSAFTables, "GRCompany", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.SAFFunctionTypeStandard
		
		ParamsValue(mSAFTables, "GRCompanyCat", "CanAdminister") = False
		ParamsValue(mSAFTables, "GRCompanyCat", "SystemDLL") = "SAFCompany"
		ParamsValue(mSAFTables, "GRCompanyCat", "IsRegister") = True
		
		ParamsValue(mSAFTables, "GRCompanyCat", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFFunctionMenuMenuList
		ParamsValue(mSAFTables, "GRCompanyCat", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFFunctionTypeStandard
		
		' GRCompanyCatRel gets no IsRegister key and no functions, so it carries only the two keys
		' common to every table.
		ParamsValue(mSAFTables, "GRCompanyCatRel", "CanAdminister") = False
		ParamsValue(mSAFTables, "GRCompanyCatRel", "SystemDLL") = "SAFCompany"
		
		ParamsValue(mSAFTables, "GRCompanyPriceCat", "CanAdminister") = False
		ParamsValue(mSAFTables, "GRCompanyPriceCat", "SystemDLL") = "SAFCompany"
		ParamsValue(mSAFTables, "GRCompanyPriceCat", "IsRegister") = True
		
		' GRCompContPerson repeats the GRBankAccount function set without AfterUpdate:
		' AggregateRecords and UpdateTableStruc only.
		ParamsValue(mSAFTables, "GRCompContPerson", "CanAdminister") = False
		ParamsValue(mSAFTables, "GRCompContPerson", "SystemDLL") = "SAFCompany"
		ParamsValue(mSAFTables, "GRCompContPerson", "IsRegister") = True
		
		ParamsValue(mSAFTables, "GRCompContPerson", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFFunctionMenuMenuList
		ParamsValue(mSAFTables, "GRCompContPerson", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFFunctionTypeStandard
		
		ParamsValue(mSAFTables, "GRCompContPerson", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFFunctionMenuMenuList
		ParamsValue(mSAFTables, "GRCompContPerson", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.SAFFunctionTypeStandard
		
		' GRCompDeliveryAddr and GRCompReport, like GRCompanyCatRel, get only CanAdminister and
		' SystemDLL, with no IsRegister flag and no functions.
		ParamsValue(mSAFTables, "GRCompDeliveryAddr", "CanAdminister") = False
		ParamsValue(mSAFTables, "GRCompDeliveryAddr", "SystemDLL") = "SAFCompany"
		
		ParamsValue(mSAFTables, "GRCompReport", "CanAdminister") = False
		ParamsValue(mSAFTables, "GRCompReport", "SystemDLL") = "SAFCompany"

	End Sub
End Class
