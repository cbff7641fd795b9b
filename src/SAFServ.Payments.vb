' Records in mSAFTables how the server treats each table of the payments module, with one block of
' ParamsValue writes per table name. Each block first sets table-level keys, such as the common
' CanAdminister and SystemDLL values and type flags like IsQuery, IsDocument, IsRegister or
' IsReport. It then writes per-function settings under a "Functions" branch: the menu the function
' appears in, whether it runs as a server or client procedure and, for all client procedures but
' one, a UseNotify flag. The first key of every path is the table name, so one block's entries
' never land under another table. No statement reads back anything an earlier one wrote.
Imports Mellaria.SAF.ServFunctions.SAFServFunctions
Imports Mellaria.SAF.SAFTypeLibNET

Partial Public Class SAFServ
	Implements ISAFServer


	''' <summary>
	''' Takes no arguments and returns nothing; its only effect is the series of ParamsValue
	''' assignments into mSAFTables. Table-level settings use a two-key path: table name, then
	''' setting name. Function settings use a four-key path: table name, the literal "Functions",
	''' function name, then setting name. Every table in this sub receives CanAdminister = False and
	''' SystemDLL = "SAFPayments". The type flags and the Functions branch vary from table to table.
	''' </summary>
	Private Sub FillTableInfos_SAFPayments()

		' SystemTable is written only for VBalanceBank and VBalanceCash in this sub. Neither of
		' the two gets an IsQuery, IsDocument, IsRegister or IsReport flag.
		ParamsValue(mSAFTables, {"VBalanceBank", "SystemTable"}) = True
		ParamsValue(mSAFTables, {"VBalanceBank", "CanAdminister"}) = False
		' Every block in this sub writes the same "SAFPayments" string here, so all of these
		' tables share a single SystemDLL value.
		ParamsValue(mSAFTables, {"VBalanceBank", "SystemDLL"}) = "SAFPayments"
		' Function settings are keyed per table. For example,
		' {"VBalanceBank","Functions","GetBalance","ShowInMenu"} and
		' {"VBalanceCash","Functions","GetBalance","ShowInMenu"} are separate entries, so changing
		' one table's GetBalance lines leaves the other's untouched.
		ParamsValue(mSAFTables, {"VBalanceBank", "Functions", "ComputeBalance", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		' None of the SERVER_PROCEDURE entries in this sub is given a UseNotify key; that key
		' appears only under client procedures.
		ParamsValue(mSAFTables, {"VBalanceBank", "Functions", "ComputeBalance", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VBalanceBank", "Functions", "GetBalance", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VBalanceBank", "Functions", "GetBalance", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VBalanceBank", "Functions", "UpdateTableStruc", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VBalanceBank", "Functions", "UpdateTableStruc", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE

		' Repeats the VBalanceBank block key for key with only the table name changed. A function
		' added to one of the two blocks is not picked up by the other, because each table name
		' needs its own lines.
		ParamsValue(mSAFTables, {"VBalanceCash", "SystemTable"}) = True
		ParamsValue(mSAFTables, {"VBalanceCash", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VBalanceCash", "SystemDLL"}) = "SAFPayments"
		ParamsValue(mSAFTables, {"VBalanceCash", "Functions", "ComputeBalance", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VBalanceCash", "Functions", "ComputeBalance", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VBalanceCash", "Functions", "GetBalance", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VBalanceCash", "Functions", "GetBalance", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VBalanceCash", "Functions", "UpdateTableStruc", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VBalanceCash", "Functions", "UpdateTableStruc", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE

		' VDBalanceDoc, VDBank and VDCash are the only tables marked IsQuery here. Together with
		' VDVoucher, they are also the only ones marked IsDocument.
		ParamsValue(mSAFTables, {"VDBalanceDoc", "IsQuery"}) = True
		ParamsValue(mSAFTables, {"VDBalanceDoc", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VDBalanceDoc", "SystemDLL"}) = "SAFPayments"
		ParamsValue(mSAFTables, {"VDBalanceDoc", "IsDocument"}) = True
		' Both VDBalanceDoc functions, AfterUpdate and CreateVDBalanceDoc, are server procedures
		' listed in the function menu, so neither gets a UseNotify line.
		ParamsValue(mSAFTables, {"VDBalanceDoc", "Functions", "AfterUpdate", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VDBalanceDoc", "Functions", "AfterUpdate", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VDBalanceDoc", "Functions", "CreateVDBalanceDoc", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VDBalanceDoc", "Functions", "CreateVDBalanceDoc", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE

		' VDBank and VDCash carry the same four functions with identical settings. AfterUpdate is
		' a server procedure in the function menu. ConvertSettlement, CreateBDBookingO and
		' CreateAPInvoice are client procedures in the process menu, each with UseNotify.
		ParamsValue(mSAFTables, {"VDBank", "IsQuery"}) = True
		ParamsValue(mSAFTables, {"VDBank", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VDBank", "SystemDLL"}) = "SAFPayments"
		ParamsValue(mSAFTables, {"VDBank", "IsDocument"}) = True
		ParamsValue(mSAFTables, {"VDBank", "Functions", "AfterUpdate", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VDBank", "Functions", "AfterUpdate", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		' Every FN_MENU_PROCESS entry in this sub is paired with CLIENT_PROCEDURE and UseNotify =
		' True; none of them is a server procedure.
		ParamsValue(mSAFTables, {"VDBank", "Functions", "ConvertSettlement", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_PROCESS
		ParamsValue(mSAFTables, {"VDBank", "Functions", "ConvertSettlement", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		' UseNotify sits under the function node next to ShowInMenu and FunctionType. For a
		' function whose block has no such line, this sub writes no UseNotify entry at all.
		ParamsValue(mSAFTables, {"VDBank", "Functions", "ConvertSettlement", "UseNotify"}) = True
		ParamsValue(mSAFTables, {"VDBank", "Functions", "CreateBDBookingO", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_PROCESS
		ParamsValue(mSAFTables, {"VDBank", "Functions", "CreateBDBookingO", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		ParamsValue(mSAFTables, {"VDBank", "Functions", "CreateBDBookingO", "UseNotify"}) = True
		ParamsValue(mSAFTables, {"VDBank", "Functions", "CreateAPInvoice", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_PROCESS
		ParamsValue(mSAFTables, {"VDBank", "Functions", "CreateAPInvoice", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		ParamsValue(mSAFTables, {"VDBank", "Functions", "CreateAPInvoice", "UseNotify"}) = True

		' Mirrors VDBank line for line, so a change to a function setting on one of these two
		' tables has to be repeated here if both are to stay equal.
		ParamsValue(mSAFTables, {"VDCash", "IsQuery"}) = True
		ParamsValue(mSAFTables, {"VDCash", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VDCash", "SystemDLL"}) = "SAFPayments"
		ParamsValue(mSAFTables, {"VDCash", "IsDocument"}) = True
		ParamsValue(mSAFTables, {"VDCash", "Functions", "AfterUpdate", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VDCash", "Functions", "AfterUpdate", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VDCash", "Functions", "ConvertSettlement", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_PROCESS
		ParamsValue(mSAFTables, {"VDCash", "Functions", "ConvertSettlement", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		ParamsValue(mSAFTables, {"VDCash", "Functions", "ConvertSettlement", "UseNotify"}) = True
		ParamsValue(mSAFTables, {"VDCash", "Functions", "CreateBDBookingO", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_PROCESS
		ParamsValue(mSAFTables, {"VDCash", "Functions", "CreateBDBookingO", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		ParamsValue(mSAFTables, {"VDCash", "Functions", "CreateBDBookingO", "UseNotify"}) = True
		ParamsValue(mSAFTables, {"VDCash", "Functions", "CreateAPInvoice", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_PROCESS
		ParamsValue(mSAFTables, {"VDCash", "Functions", "CreateAPInvoice", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		ParamsValue(mSAFTables, {"VDCash", "Functions", "CreateAPInvoice", "UseNotify"}) = True

		' VDVoucher is a document but, unlike VDBank and VDCash, is not marked IsQuery. Its
		' ConvertSettlement is a server procedure in the function menu with no UseNotify, whereas
		' the same name on VDBank and VDCash is a notifying client procedure in the process menu.
		' This shows that the settings belong to the pair of table and function, not to the
		' function name.
		ParamsValue(mSAFTables, {"VDVoucher", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VDVoucher", "SystemDLL"}) = "SAFPayments"
		ParamsValue(mSAFTables, {"VDVoucher", "IsDocument"}) = True
		' SecCategory is written only for VDVoucher in this sub.
		ParamsValue(mSAFTables, {"VDVoucher", "SecCategory"}) = "Document"
		' VDVoucher has seven functions, the most of any table here. All except CreateAPInvoice
		' are server procedures in the function menu.
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "AfterUpdate", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "AfterUpdate", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "ConvertSettlement", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "ConvertSettlement", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "CreateBookingOrder", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "CreateBookingOrder", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "CreateVoucher", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "CreateVoucher", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "MakePaymentReport", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "MakePaymentReport", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "UpdateTableStruc", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "UpdateTableStruc", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		' CreateAPInvoice here is a client procedure with UseNotify but is listed under
		' FN_MENU_FUNCT, not FN_MENU_PROCESS as on VDBank and VDCash. UseNotify is therefore not
		' tied to the process menu.
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "CreateAPInvoice", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "CreateAPInvoice", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		ParamsValue(mSAFTables, {"VDVoucher", "Functions", "CreateAPInvoice", "UseNotify"}) = True

		' This block and the others that contain only CanAdminister and SystemDLL write no type
		' flag and no Functions branch.
		ParamsValue(mSAFTables, {"VDVoucherAddEntry", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VDVoucherAddEntry", "SystemDLL"}) = "SAFPayments"

		ParamsValue(mSAFTables, {"VDVoucherRow", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VDVoucherRow", "SystemDLL"}) = "SAFPayments"

		ParamsValue(mSAFTables, {"VRCashDesk", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VRCashDesk", "SystemDLL"}) = "SAFPayments"
		' IsRegister is written only for VRCashDesk. Its single function, AggregateRecords, is a
		' server procedure.
		ParamsValue(mSAFTables, {"VRCashDesk", "IsRegister"}) = True
		ParamsValue(mSAFTables, {"VRCashDesk", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VRCashDesk", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE

		' VPBalanceDebt, VPFlow, VPPassbook and VPSettlements share the same three functions with
		' the same settings. AfterUpdate and SwitchBaseRefFields are server procedures in the
		' function menu, and MakeReport is a notifying client procedure in the process menu.
		ParamsValue(mSAFTables, {"VPBalanceDebt", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPBalanceDebt", "SystemDLL"}) = "SAFPayments"
		' IsReport is set on seven tables: VPBalanceDebt, VPFlow, VPIBalance, VPInvoicesMadeOut,
		' VPPassbook, VPSettlements and VPTelebank. Each of them defines MakeReport as a
		' process-menu client procedure with UseNotify.
		ParamsValue(mSAFTables, {"VPBalanceDebt", "IsReport"}) = True
		ParamsValue(mSAFTables, {"VPBalanceDebt", "Functions", "AfterUpdate", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VPBalanceDebt", "Functions", "AfterUpdate", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VPBalanceDebt", "Functions", "MakeReport", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_PROCESS
		ParamsValue(mSAFTables, {"VPBalanceDebt", "Functions", "MakeReport", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		ParamsValue(mSAFTables, {"VPBalanceDebt", "Functions", "MakeReport", "UseNotify"}) = True
		ParamsValue(mSAFTables, {"VPBalanceDebt", "Functions", "SwitchBaseRefFields", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VPBalanceDebt", "Functions", "SwitchBaseRefFields", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE

		' VPBalanceDoc and VPBalanceVoucher get only the two common keys.
		ParamsValue(mSAFTables, {"VPBalanceDoc", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPBalanceDoc", "SystemDLL"}) = "SAFPayments"

		ParamsValue(mSAFTables, {"VPBalanceVoucher", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPBalanceVoucher", "SystemDLL"}) = "SAFPayments"

		' Writes the same three functions as VPBalanceDebt, with MakeReport listed last instead of
		' second; each key path is distinct, so the settings written are the same.
		ParamsValue(mSAFTables, {"VPFlow", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPFlow", "SystemDLL"}) = "SAFPayments"
		ParamsValue(mSAFTables, {"VPFlow", "IsReport"}) = True
		ParamsValue(mSAFTables, {"VPFlow", "Functions", "AfterUpdate", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VPFlow", "Functions", "AfterUpdate", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VPFlow", "Functions", "SwitchBaseRefFields", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VPFlow", "Functions", "SwitchBaseRefFields", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VPFlow", "Functions", "MakeReport", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_PROCESS
		ParamsValue(mSAFTables, {"VPFlow", "Functions", "MakeReport", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		ParamsValue(mSAFTables, {"VPFlow", "Functions", "MakeReport", "UseNotify"}) = True

		ParamsValue(mSAFTables, {"VPFlowDoc", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPFlowDoc", "SystemDLL"}) = "SAFPayments"

		ParamsValue(mSAFTables, {"VPFlowRow", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPFlowRow", "SystemDLL"}) = "SAFPayments"

		' VPIBalance is the only report table that has both SwitchBaseRefFields and MakeReport but
		' no AfterUpdate entry.
		ParamsValue(mSAFTables, {"VPIBalance", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPIBalance", "SystemDLL"}) = "SAFPayments"
		ParamsValue(mSAFTables, {"VPIBalance", "IsReport"}) = True
		ParamsValue(mSAFTables, {"VPIBalance", "Functions", "SwitchBaseRefFields", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VPIBalance", "Functions", "SwitchBaseRefFields", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VPIBalance", "Functions", "MakeReport", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_PROCESS
		ParamsValue(mSAFTables, {"VPIBalance", "Functions", "MakeReport", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		ParamsValue(mSAFTables, {"VPIBalance", "Functions", "MakeReport", "UseNotify"}) = True

		ParamsValue(mSAFTables, {"VPIBalanceDoc", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPIBalanceDoc", "SystemDLL"}) = "SAFPayments"

		ParamsValue(mSAFTables, {"VPIBalancePenalty", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPIBalancePenalty", "SystemDLL"}) = "SAFPayments"

		ParamsValue(mSAFTables, {"VPIBalanceRow", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPIBalanceRow", "SystemDLL"}) = "SAFPayments"

		ParamsValue(mSAFTables, {"VPIKMDInf", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPIKMDInf", "SystemDLL"}) = "SAFPayments"

		' VPIMadeOutDoc has no type flag yet still defines a function.
		ParamsValue(mSAFTables, {"VPIMadeOutDoc", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPIMadeOutDoc", "SystemDLL"}) = "SAFPayments"
		' CreateSDInvoice is the only client procedure in this sub with no UseNotify line.
		ParamsValue(mSAFTables, {"VPIMadeOutDoc", "Functions", "CreateSDInvoice", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VPIMadeOutDoc", "Functions", "CreateSDInvoice", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE

		' VPIMadeOutPenalty has no type flag and only a server-side UpdateTableStruc function.
		ParamsValue(mSAFTables, {"VPIMadeOutPenalty", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPIMadeOutPenalty", "SystemDLL"}) = "SAFPayments"
		ParamsValue(mSAFTables, {"VPIMadeOutPenalty", "Functions", "UpdateTableStruc", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VPIMadeOutPenalty", "Functions", "UpdateTableStruc", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE

		ParamsValue(mSAFTables, {"VPIMadeOutVoucher", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPIMadeOutVoucher", "SystemDLL"}) = "SAFPayments"

		' VPInvoicesMadeOut has four functions, the most among the report tables. It adds
		' CalculateKMDInf to the AfterUpdate, MakeReport and SwitchBaseRefFields set.
		ParamsValue(mSAFTables, {"VPInvoicesMadeOut", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPInvoicesMadeOut", "SystemDLL"}) = "SAFPayments"
		ParamsValue(mSAFTables, {"VPInvoicesMadeOut", "IsReport"}) = True
		ParamsValue(mSAFTables, {"VPInvoicesMadeOut", "Functions", "AfterUpdate", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VPInvoicesMadeOut", "Functions", "AfterUpdate", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VPInvoicesMadeOut", "Functions", "MakeReport", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_PROCESS
		ParamsValue(mSAFTables, {"VPInvoicesMadeOut", "Functions", "MakeReport", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		ParamsValue(mSAFTables, {"VPInvoicesMadeOut", "Functions", "MakeReport", "UseNotify"}) = True
		ParamsValue(mSAFTables, {"VPInvoicesMadeOut", "Functions", "SwitchBaseRefFields", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VPInvoicesMadeOut", "Functions", "SwitchBaseRefFields", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		' CalculateKMDInf is a client procedure with UseNotify listed in the function menu, set up
		' the same way as VDVoucher's CreateAPInvoice.
		ParamsValue(mSAFTables, {"VPInvoicesMadeOut", "Functions", "CalculateKMDInf", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VPInvoicesMadeOut", "Functions", "CalculateKMDInf", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		ParamsValue(mSAFTables, {"VPInvoicesMadeOut", "Functions", "CalculateKMDInf", "UseNotify"}) = True

		' Same three functions and settings as VPBalanceDebt and VPFlow.
		ParamsValue(mSAFTables, {"VPPassbook", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPPassbook", "SystemDLL"}) = "SAFPayments"
		ParamsValue(mSAFTables, {"VPPassbook", "IsReport"}) = True
		ParamsValue(mSAFTables, {"VPPassbook", "Functions", "AfterUpdate", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VPPassbook", "Functions", "AfterUpdate", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VPPassbook", "Functions", "SwitchBaseRefFields", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VPPassbook", "Functions", "SwitchBaseRefFields", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VPPassbook", "Functions", "MakeReport", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_PROCESS
		ParamsValue(mSAFTables, {"VPPassbook", "Functions", "MakeReport", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		ParamsValue(mSAFTables, {"VPPassbook", "Functions", "MakeReport", "UseNotify"}) = True

		' VPPassbookAmount and VPPassbookRow receive only CanAdminister and SystemDLL.
		ParamsValue(mSAFTables, {"VPPassbookAmount", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPPassbookAmount", "SystemDLL"}) = "SAFPayments"

		ParamsValue(mSAFTables, {"VPPassbookRow", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPPassbookRow", "SystemDLL"}) = "SAFPayments"

		' VPSettlDoc gets only the two common keys.
		ParamsValue(mSAFTables, {"VPSettlDoc", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPSettlDoc", "SystemDLL"}) = "SAFPayments"

		' Same three functions and settings as VPBalanceDebt, VPFlow and VPPassbook.
		ParamsValue(mSAFTables, {"VPSettlements", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPSettlements", "SystemDLL"}) = "SAFPayments"
		ParamsValue(mSAFTables, {"VPSettlements", "IsReport"}) = True
		ParamsValue(mSAFTables, {"VPSettlements", "Functions", "AfterUpdate", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VPSettlements", "Functions", "AfterUpdate", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VPSettlements", "Functions", "SwitchBaseRefFields", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_FUNCT
		ParamsValue(mSAFTables, {"VPSettlements", "Functions", "SwitchBaseRefFields", "FunctionType"}) = SAFFunctionTypeEnum.SERVER_PROCEDURE
		ParamsValue(mSAFTables, {"VPSettlements", "Functions", "MakeReport", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_PROCESS
		ParamsValue(mSAFTables, {"VPSettlements", "Functions", "MakeReport", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		ParamsValue(mSAFTables, {"VPSettlements", "Functions", "MakeReport", "UseNotify"}) = True

		' VPSettlVoucher gets only the two common keys.
		ParamsValue(mSAFTables, {"VPSettlVoucher", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPSettlVoucher", "SystemDLL"}) = "SAFPayments"

		' VPTelebank is the only report table whose single function is MakeReport, with no
		' AfterUpdate and no SwitchBaseRefFields.
		ParamsValue(mSAFTables, {"VPTelebank", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPTelebank", "SystemDLL"}) = "SAFPayments"
		ParamsValue(mSAFTables, {"VPTelebank", "IsReport"}) = True
		ParamsValue(mSAFTables, {"VPTelebank", "Functions", "MakeReport", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.FN_MENU_PROCESS
		ParamsValue(mSAFTables, {"VPTelebank", "Functions", "MakeReport", "FunctionType"}) = SAFFunctionTypeEnum.CLIENT_PROCEDURE
		ParamsValue(mSAFTables, {"VPTelebank", "Functions", "MakeReport", "UseNotify"}) = True

		' Last block of the sub; like the other row and detail tables here, it gets only
		' CanAdminister and SystemDLL.
		ParamsValue(mSAFTables, {"VPTelebankRow", "CanAdminister"}) = False
		ParamsValue(mSAFTables, {"VPTelebankRow", "SystemDLL"}) = "SAFPayments"

	End Sub

End Class
