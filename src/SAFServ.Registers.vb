' Records the fixed settings for the register tables in the shared mSAFTables parameter structure,
' assigning one value per call to a table name and key path through ParamsValue. It covers ten
' register families, GARegister1 to GARegister5 and GBRegister1 to GBRegister5, and each family
' has three tables: the base register, its Cat table and its CatRel table. The three kinds get
' different key sets: five keys for a base table, three for a Cat table and two for a CatRel
' table. No loop or shared helper is used, so each table's settings sit on their own lines.
Option Compare Text
Option Strict Off
Option Explicit On
Imports SAFSQLServer.ModuleSQLServer
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFFunctions
Imports Mellaria.SAF.SAFAccount
Imports Mellaria.SAF.SAFFinancialReport
Imports Mellaria.SAF.SAFSales
Imports Mellaria.SAF.SAFPurchase
Imports Mellaria.SAF.SAFArticle
Imports Mellaria.SAF.SAFCompany
Imports Mellaria.SAF.SAFRegisters
Imports Mellaria.SAF.SAFPersonnel
Imports Mellaria.SAF.SAFService
Imports Mellaria.SAF.SAFEmployee
Imports Mellaria.SAF.SAFCapitalAssets
Imports Mellaria.SAF.SAFPayments
Imports Mellaria.SAF.SAFStore
Imports Mellaria.SAF.ServFunctions
Imports VB = Microsoft.VisualBasic
Imports Mellaria.SAF.SAFManufacturing
Imports Mellaria.SAF.SAFWages

Partial Public Class SAFServ
	Implements Mellaria.SAF.SAFTypeLibNET.ISAFServer

	'***********************************************
	'* Name: FillTableInfos_SAFRegisters
	'* Function: Fills the table information in mSAFTables
	'*           specific for SAFRegisters
	'***********************************************
	Private Sub FillTableInfos_SAFRegisters()

		' Every table in this method gets CanAdminister False and SystemDLL "SAFRegisters", so the
		' module name is the same for all thirty tables. The base register GARegister1 also gets
		' IsRegister True. The same five assignments set up each of the ten base tables.
		ParamsValue(mSAFTables, "GARegister1", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister1", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GARegister1", "IsRegister") = True
		' Only base register tables get a Functions entry. Under Functions, AggregateRecords gets
		' two keys: its menu placement (AddInFunctionMenu) and its type (SystemFunction). The Cat
		' and CatRel tables in this method get no Functions keys, so a function meant for them
		' would need its own lines.
		ParamsValue(mSAFTables, "GARegister1", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.AddInFunctionMenu
		ParamsValue(mSAFTables, "GARegister1", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SystemFunction
		' A Cat table gets the same first three keys as its base register, including IsRegister
		' True, but no Functions entry.
		ParamsValue(mSAFTables, "GARegister1Cat", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister1Cat", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GARegister1Cat", "IsRegister") = True
		' A CatRel table gets only CanAdminister and SystemDLL. This method never assigns
		' IsRegister to any CatRel table, so they are the only tables here without that flag.
		ParamsValue(mSAFTables, "GARegister1CatRel", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister1CatRel", "SystemDLL") = "SAFRegisters"
		' GARegister2 repeats the base-table pattern with the family number changed. Adding a
		' sixth family means copying all ten lines of one family (five base, three Cat, two
		' CatRel) and changing the suffix in every table name.
		ParamsValue(mSAFTables, "GARegister2", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister2", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GARegister2", "IsRegister") = True
		ParamsValue(mSAFTables, "GARegister2", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.AddInFunctionMenu
		ParamsValue(mSAFTables, "GARegister2", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SystemFunction
		ParamsValue(mSAFTables, "GARegister2Cat", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister2Cat", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GARegister2Cat", "IsRegister") = True
		ParamsValue(mSAFTables, "GARegister2CatRel", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister2CatRel", "SystemDLL") = "SAFRegisters"
		' The tables of family 3 keep the same base, Cat and CatRel key sets. A change to one
		' family's keys is not carried to the others.
		ParamsValue(mSAFTables, "GARegister3", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister3", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GARegister3", "IsRegister") = True
		ParamsValue(mSAFTables, "GARegister3", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.AddInFunctionMenu
		ParamsValue(mSAFTables, "GARegister3", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SystemFunction
		ParamsValue(mSAFTables, "GARegister3Cat", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister3Cat", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GARegister3Cat", "IsRegister") = True
		ParamsValue(mSAFTables, "GARegister3CatRel", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister3CatRel", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GARegister4", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister4", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GARegister4", "IsRegister") = True
		ParamsValue(mSAFTables, "GARegister4", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.AddInFunctionMenu
		ParamsValue(mSAFTables, "GARegister4", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SystemFunction
		ParamsValue(mSAFTables, "GARegister4Cat", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister4Cat", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GARegister4Cat", "IsRegister") = True
		ParamsValue(mSAFTables, "GARegister4CatRel", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister4CatRel", "SystemDLL") = "SAFRegisters"
		' GARegister5 is the last GA family. The GB series after it uses identical values, and
		' only the first two letters of each table name differ.
		ParamsValue(mSAFTables, "GARegister5", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister5", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GARegister5", "IsRegister") = True
		ParamsValue(mSAFTables, "GARegister5", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.AddInFunctionMenu
		ParamsValue(mSAFTables, "GARegister5", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SystemFunction
		ParamsValue(mSAFTables, "GARegister5Cat", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister5Cat", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GARegister5Cat", "IsRegister") = True
		ParamsValue(mSAFTables, "GARegister5CatRel", "CanAdminister") = False
		ParamsValue(mSAFTables, "GARegister5CatRel", "SystemDLL") = "SAFRegisters"
		' GBRegister1 starts the GB series, which mirrors the GA series line for line. To change a
		' setting for every base register, edit it in ten places, five per series, or the two
		' series will drift apart.
		ParamsValue(mSAFTables, "GBRegister1", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister1", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GBRegister1", "IsRegister") = True
		' The GB base tables use the same AggregateRecords menu and type values as the GA base
		' tables, so the function appears the same way for both series.
		ParamsValue(mSAFTables, "GBRegister1", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.AddInFunctionMenu
		ParamsValue(mSAFTables, "GBRegister1", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SystemFunction
		ParamsValue(mSAFTables, "GBRegister1Cat", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister1Cat", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GBRegister1Cat", "IsRegister") = True
		ParamsValue(mSAFTables, "GBRegister1CatRel", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister1CatRel", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GBRegister2", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister2", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GBRegister2", "IsRegister") = True
		ParamsValue(mSAFTables, "GBRegister2", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.AddInFunctionMenu
		ParamsValue(mSAFTables, "GBRegister2", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SystemFunction
		ParamsValue(mSAFTables, "GBRegister2Cat", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister2Cat", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GBRegister2Cat", "IsRegister") = True
		ParamsValue(mSAFTables, "GBRegister2CatRel", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister2CatRel", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GBRegister3", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister3", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GBRegister3", "IsRegister") = True
		ParamsValue(mSAFTables, "GBRegister3", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.AddInFunctionMenu
		ParamsValue(mSAFTables, "GBRegister3", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SystemFunction
		ParamsValue(mSAFTables, "GBRegister3Cat", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister3Cat", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GBRegister3Cat", "IsRegister") = True
		ParamsValue(mSAFTables, "GBRegister3CatRel", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister3CatRel", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GBRegister4", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister4", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GBRegister4", "IsRegister") = True
		ParamsValue(mSAFTables, "GBRegister4", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.AddInFunctionMenu
		ParamsValue(mSAFTables, "GBRegister4", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SystemFunction
		ParamsValue(mSAFTables, "GBRegister4Cat", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister4Cat", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GBRegister4Cat", "IsRegister") = True
		ParamsValue(mSAFTables, "GBRegister4CatRel", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister4CatRel", "SystemDLL") = "SAFRegisters"
		' GBRegister5 is the last base table. This is the tenth and final use of the five-key base
		' pattern.
		ParamsValue(mSAFTables, "GBRegister5", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister5", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GBRegister5", "IsRegister") = True
		ParamsValue(mSAFTables, "GBRegister5", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.AddInFunctionMenu
		ParamsValue(mSAFTables, "GBRegister5", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SystemFunction
		ParamsValue(mSAFTables, "GBRegister5Cat", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister5Cat", "SystemDLL") = "SAFRegisters"
		ParamsValue(mSAFTables, "GBRegister5Cat", "IsRegister") = True
		' This is the last of the 100 assignments (10 families times 10 lines). No two lines write
		' the same table name and key path, so no later line overwrites an earlier one, and
		' reordering these lines does not change the final set of values.
		ParamsValue(mSAFTables, "GBRegister5CatRel", "CanAdminister") = False
		ParamsValue(mSAFTables, "GBRegister5CatRel", "SystemDLL") = "SAFRegisters"

	End Sub
End Class
