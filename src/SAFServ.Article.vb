' Registers settings for the article tables by writing values into mSAFTables through ParamsValue.
' The key path is either a table name and a property name, or a table name, Functions, a function
' name and a property. Each of the 29 tables gets CanAdminister set to False and SystemDLL set to
' SAFArticle, and 15 of them are also flagged IsRegister. Each function listed under a table is
' described by its menu placement (ShowInMenu) and its kind (FunctionType); one function also gets
' UseNotify and UseFilter. Nothing here reads mSAFTables back, so no statement depends on the
' result of an earlier one.
Option Strict Off
Option Explicit On

Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Newtonsoft.Json
Imports Mellaria.SAF.SAFCrypto
Imports Mellaria.SAF.SAFSQLServer
Imports Mellaria.SAF.ServFunctions

Partial Public Class SAFServ
	Implements ISAFServer
	
    ''' <summary>
    ''' Fills the SAFArticle part of mSAFTables with one block per table, each marked by start and
    ''' end comments naming the table. Every block sets CanAdminister and SystemDLL, so a new table
    ''' block should set those two at least.
    ''' </summary>
    Private Sub FillTableInfos_SAFArticle()
        ' Začátek definice tabulky DRStore
        ParamsValue(mSAFTables, "DRStore", "CanAdminister") = False
        ' The string SAFArticle is the same in every block, so searching for it finds every table
        ' configured by this method.
        ParamsValue(mSAFTables, "DRStore", "SystemDLL") = "SAFArticle"
        ' IsRegister is only ever written as True; tables without this line leave the key
        ' unwritten here rather than setting False.
        ParamsValue(mSAFTables, "DRStore", "IsRegister") = True
        ' Function entries come as a ShowInMenu and FunctionType pair; SAFNoMenuItem keeps
        ' AfterUpdate out of the menu, and SAFSQLFunc is the kind used by every function in this
        ' method except MakeReport.
        ParamsValue(mSAFTables, "DRStore", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "DRStore", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' AggregateRecords is declared for 13 tables: DRStore, DRStoreCat, GRArticle,
        ' GRArticleCat, GRBarCode, GRCPriceList, GRDepartment, GRDepartmentCat, GRPriceList,
        ' GRProject, GRProjectCat, GRTax and GRUnit.
        ParamsValue(mSAFTables, "DRStore", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "DRStore", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' Konec definice tabulky DRStore

        ' Začátek definice tabulky DRStoreCat
        ParamsValue(mSAFTables, "DRStoreCat", "CanAdminister") = False
        ' DRStoreCat is flagged as a register and has AggregateRecords, but unlike DRStore it has
        ' no AfterUpdate entry.
        ParamsValue(mSAFTables, "DRStoreCat", "SystemDLL") = "SAFArticle"
        ParamsValue(mSAFTables, "DRStoreCat", "IsRegister") = True
        ParamsValue(mSAFTables, "DRStoreCat", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "DRStoreCat", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' Konec definice tabulky DRStoreCat

        ' Začátek definice tabulky DRStoreCatRel
        ParamsValue(mSAFTables, "DRStoreCatRel", "CanAdminister") = False
        ' Relation tables such as DRStoreCatRel get only the two common settings and no function
        ' entries.
        ParamsValue(mSAFTables, "DRStoreCatRel", "SystemDLL") = "SAFArticle"
        ' Konec definice tabulky DRStoreCatRel

        ' Začátek definice tabulky GPPriceList
        ParamsValue(mSAFTables, "GPPriceList", "CanAdminister") = False
        ' GPPriceList is the only table here flagged IsReport; it has no IsRegister line.
        ParamsValue(mSAFTables, "GPPriceList", "SystemDLL") = "SAFArticle"
        ParamsValue(mSAFTables, "GPPriceList", "IsReport") = True
        ' AfterUpdate is declared for five tables, DRStore, GPPriceList, GRArticle, GRDepartment
        ' and GRProject, and always as a hidden SQL function.
        ParamsValue(mSAFTables, "GPPriceList", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GPPriceList", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' MakeReport is the only function placed in the report menu, and its FunctionType is the
        ' only SAFVBFunc value in this method.
        ParamsValue(mSAFTables, "GPPriceList", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFReportMenuItem
        ParamsValue(mSAFTables, "GPPriceList", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.SAFVBFunc
        ' Konec definice tabulky GPPriceList

        ' Začátek definice tabulky GRArtCompletion
        ParamsValue(mSAFTables, "GRArtCompletion", "CanAdminister") = False
        ParamsValue(mSAFTables, "GRArtCompletion", "SystemDLL") = "SAFArticle"
        ' GRArtCompletion is the only block that sets SecCategory, and it uses the string Register
        ' in place of the IsRegister flag.
        ParamsValue(mSAFTables, "GRArtCompletion", "SecCategory") = "Register"
        ' Konec definice tabulky GRArtCompletion

        ' Začátek definice tabulky GRArtCompletionRow
        ParamsValue(mSAFTables, "GRArtCompletionRow", "CanAdminister") = False
        ' The row table GRArtCompletionRow has only the two common settings.
        ParamsValue(mSAFTables, "GRArtCompletionRow", "SystemDLL") = "SAFArticle"
        ' Konec definice tabulky GRArtCompletionRow

        ' Začátek definice tabulky GRArticle
        ParamsValue(mSAFTables, "GRArticle", "CanAdminister") = False
        ParamsValue(mSAFTables, "GRArticle", "SystemDLL") = "SAFArticle"
        ' GRArticle has more function entries than any other table: AfterUpdate, AggregateRecords
        ' and FindLastCost.
        ParamsValue(mSAFTables, "GRArticle", "IsRegister") = True
        ParamsValue(mSAFTables, "GRArticle", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GRArticle", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ParamsValue(mSAFTables, "GRArticle", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GRArticle", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' FindLastCost is the only function given SAFServerMenuItem; every other menu placement in
        ' this method is either hidden or the report menu.
        ParamsValue(mSAFTables, "GRArticle", "Functions", "FindLastCost", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFServerMenuItem
        ParamsValue(mSAFTables, "GRArticle", "Functions", "FindLastCost", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' UseNotify and UseFilter are written only for FindLastCost; other functions leave both
        ' keys unset.
        ParamsValue(mSAFTables, "GRArticle", "Functions", "FindLastCost", "UseNotify") = True
        ParamsValue(mSAFTables, "GRArticle", "Functions", "FindLastCost", "UseFilter") = True
        ' Konec definice tabulky GRArticle

        ' Začátek definice tabulky GRArticleCat
        ParamsValue(mSAFTables, "GRArticleCat", "CanAdminister") = False
        ' GRArticleCat has the same shape as DRStoreCat: the register flag plus a hidden SQL
        ' AggregateRecords.
        ParamsValue(mSAFTables, "GRArticleCat", "SystemDLL") = "SAFArticle"
        ParamsValue(mSAFTables, "GRArticleCat", "IsRegister") = True
        ParamsValue(mSAFTables, "GRArticleCat", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GRArticleCat", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' Konec definice tabulky GRArticleCat

        ' Začátek definice tabulky GRArticleCatRel
        ParamsValue(mSAFTables, "GRArticleCatRel", "CanAdminister") = False
        ' GRArticleCatRel, like the other relation tables, has no flags beyond the common pair.
        ParamsValue(mSAFTables, "GRArticleCatRel", "SystemDLL") = "SAFArticle"
        ' Konec definice tabulky GRArticleCatRel

        ' Začátek definice tabulky GRArticlePriceCat
        ParamsValue(mSAFTables, "GRArticlePriceCat", "CanAdminister") = False
        ' GRArticlePriceCat is flagged as a register but has no function entries.
        ParamsValue(mSAFTables, "GRArticlePriceCat", "SystemDLL") = "SAFArticle"
        ParamsValue(mSAFTables, "GRArticlePriceCat", "IsRegister") = True
        ' Konec definice tabulky GRArticlePriceCat

        ' Začátek definice tabulky GRArticleSubst
        ParamsValue(mSAFTables, "GRArticleSubst", "CanAdminister") = False
        ' GRArticleSubst gets only the common settings.
        ParamsValue(mSAFTables, "GRArticleSubst", "SystemDLL") = "SAFArticle"
        ' Konec definice tabulky GRArticleSubst

        ' Začátek definice tabulky GRBarCode
        ParamsValue(mSAFTables, "GRBarCode", "CanAdminister") = False
        ' GRBarCode follows the category pattern: the register flag plus AggregateRecords.
        ParamsValue(mSAFTables, "GRBarCode", "SystemDLL") = "SAFArticle"
        ParamsValue(mSAFTables, "GRBarCode", "IsRegister") = True
        ParamsValue(mSAFTables, "GRBarCode", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GRBarCode", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' Konec definice tabulky GRBarCode

        ' Začátek definice tabulky GRClass
        ParamsValue(mSAFTables, "GRClass", "CanAdminister") = False
        ' GRClass is flagged as a register without functions, while its row table below gets only
        ' the common pair.
        ParamsValue(mSAFTables, "GRClass", "SystemDLL") = "SAFArticle"
        ParamsValue(mSAFTables, "GRClass", "IsRegister") = True
        ' Konec definice tabulky GRClass

        ' Začátek definice tabulky GRClassRow
        ParamsValue(mSAFTables, "GRClassRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "GRClassRow", "SystemDLL") = "SAFArticle"
        ' Konec definice tabulky GRClassRow

        ' Začátek definice tabulky GRCPriceLCompany
        ParamsValue(mSAFTables, "GRCPriceLCompany", "CanAdminister") = False
        ' GRCPriceLCompany gets only the common settings, with no register flag.
        ParamsValue(mSAFTables, "GRCPriceLCompany", "SystemDLL") = "SAFArticle"
        ' Konec definice tabulky GRCPriceLCompany

        ' Začátek definice tabulky GRCPriceList
        ParamsValue(mSAFTables, "GRCPriceList", "CanAdminister") = False
        ' GRCPriceList is a register with AggregateRecords, while its relation table
        ' GRCPriceListRel stays minimal.
        ParamsValue(mSAFTables, "GRCPriceList", "SystemDLL") = "SAFArticle"
        ParamsValue(mSAFTables, "GRCPriceList", "IsRegister") = True
        ParamsValue(mSAFTables, "GRCPriceList", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GRCPriceList", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' Konec definice tabulky GRCPriceList

        ' Začátek definice tabulky GRCPriceListRel
        ParamsValue(mSAFTables, "GRCPriceListRel", "CanAdminister") = False
        ParamsValue(mSAFTables, "GRCPriceListRel", "SystemDLL") = "SAFArticle"
        ' Konec definice tabulky GRCPriceListRel

        ' Začátek definice tabulky GRDepartment
        ParamsValue(mSAFTables, "GRDepartment", "CanAdminister") = False
        ' GRDepartment, like DRStore, GRArticle and GRProject, declares both AfterUpdate and
        ' AggregateRecords.
        ParamsValue(mSAFTables, "GRDepartment", "SystemDLL") = "SAFArticle"
        ParamsValue(mSAFTables, "GRDepartment", "IsRegister") = True
        ParamsValue(mSAFTables, "GRDepartment", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GRDepartment", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ParamsValue(mSAFTables, "GRDepartment", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GRDepartment", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' Konec definice tabulky GRDepartment

        ' Začátek definice tabulky GRDepartmentCat
        ParamsValue(mSAFTables, "GRDepartmentCat", "CanAdminister") = False
        ' GRDepartmentCat repeats the category shape: register flag plus hidden AggregateRecords.
        ParamsValue(mSAFTables, "GRDepartmentCat", "SystemDLL") = "SAFArticle"
        ParamsValue(mSAFTables, "GRDepartmentCat", "IsRegister") = True
        ParamsValue(mSAFTables, "GRDepartmentCat", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GRDepartmentCat", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' Konec definice tabulky GRDepartmentCat

        ' Začátek definice tabulky GRDepartmentCatRel
        ParamsValue(mSAFTables, "GRDepartmentCatRel", "CanAdminister") = False
        ' GRDepartmentCatRel has no functions or flags beyond the common pair.
        ParamsValue(mSAFTables, "GRDepartmentCatRel", "SystemDLL") = "SAFArticle"
        ' Konec definice tabulky GRDepartmentCatRel

        ' Začátek definice tabulky GRPriceCatRel
        ParamsValue(mSAFTables, "GRPriceCatRel", "CanAdminister") = False
        ' GRPriceCatRel gets only the common settings.
        ParamsValue(mSAFTables, "GRPriceCatRel", "SystemDLL") = "SAFArticle"
        ' Konec definice tabulky GRPriceCatRel

        ' Začátek definice tabulky GRPriceList
        ParamsValue(mSAFTables, "GRPriceList", "CanAdminister") = False
        ' GRPriceList is the only table with an UpdateTableStruc entry.
        ParamsValue(mSAFTables, "GRPriceList", "SystemDLL") = "SAFArticle"
        ParamsValue(mSAFTables, "GRPriceList", "IsRegister") = True
        ' In this block only the FunctionType of AggregateRecords is written; its ShowInMenu key
        ' is not set here.
        ParamsValue(mSAFTables, "GRPriceList", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' UpdateTableStruc is declared as a hidden SQL function.
        ParamsValue(mSAFTables, "GRPriceList", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GRPriceList", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' Konec definice tabulky GRPriceList

        ' Začátek definice tabulky GRPriceListRel
        ParamsValue(mSAFTables, "GRPriceListRel", "CanAdminister") = False
        ' GRPriceListRel and GRPriceLQuantity below get only the common settings.
        ParamsValue(mSAFTables, "GRPriceListRel", "SystemDLL") = "SAFArticle"
        ' Konec definice tabulky GRPriceListRel

        ' Začátek definice tabulky GRPriceLQuantity
        ParamsValue(mSAFTables, "GRPriceLQuantity", "CanAdminister") = False
        ParamsValue(mSAFTables, "GRPriceLQuantity", "SystemDLL") = "SAFArticle"
        ' Konec definice tabulky GRPriceLQuantity

        ' Začátek definice tabulky GRProject
        ParamsValue(mSAFTables, "GRProject", "CanAdminister") = False
        ' GRProject has the same function set as GRDepartment: AfterUpdate and AggregateRecords,
        ' both hidden SQL functions.
        ParamsValue(mSAFTables, "GRProject", "SystemDLL") = "SAFArticle"
        ParamsValue(mSAFTables, "GRProject", "IsRegister") = True
        ParamsValue(mSAFTables, "GRProject", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GRProject", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ParamsValue(mSAFTables, "GRProject", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GRProject", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' Konec definice tabulky GRProject

        ' Začátek definice tabulky GRProjectCat
        ParamsValue(mSAFTables, "GRProjectCat", "CanAdminister") = False
        ' GRProjectCat matches DRStoreCat, GRArticleCat and GRDepartmentCat: the register flag
        ' plus AggregateRecords and nothing else.
        ParamsValue(mSAFTables, "GRProjectCat", "SystemDLL") = "SAFArticle"
        ParamsValue(mSAFTables, "GRProjectCat", "IsRegister") = True
        ParamsValue(mSAFTables, "GRProjectCat", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GRProjectCat", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' Konec definice tabulky GRProjectCat

        ' Začátek definice tabulky GRProjectCatRel
        ParamsValue(mSAFTables, "GRProjectCatRel", "CanAdminister") = False
        ' GRProjectCatRel closes the project group with only the common settings.
        ParamsValue(mSAFTables, "GRProjectCatRel", "SystemDLL") = "SAFArticle"
        ' Konec definice tabulky GRProjectCatRel

        ' Začátek definice tabulky GRTax
        ParamsValue(mSAFTables, "GRTax", "CanAdminister") = False
        ' GRTax is a register with a hidden SQL AggregateRecords.
        ParamsValue(mSAFTables, "GRTax", "SystemDLL") = "SAFArticle"
        ParamsValue(mSAFTables, "GRTax", "IsRegister") = True
        ParamsValue(mSAFTables, "GRTax", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GRTax", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' Konec definice tabulky GRTax

        ' Začátek definice tabulky GRUnit
        ParamsValue(mSAFTables, "GRUnit", "CanAdminister") = False
        ' GRUnit, the last table, has the same register plus AggregateRecords shape as GRTax.
        ParamsValue(mSAFTables, "GRUnit", "SystemDLL") = "SAFArticle"
        ParamsValue(mSAFTables, "GRUnit", "IsRegister") = True
        ParamsValue(mSAFTables, "GRUnit", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.SAFNoMenuItem
        ParamsValue(mSAFTables, "GRUnit", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.SAFSQLFunc
        ' Konec definice tabulky GRUnit

    End Sub


End Class
