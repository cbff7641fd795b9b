' Registers the accounting tables in the shared mSAFTables parameter store and describes each one.
' For every table it records whether it can be administered, which system DLL it belongs to, and
' sometimes a role flag such as IsDocument, IsRegister, IsReport, IsQuery or SystemTable. For the
' table functions it lists, it records how they appear in menus, what kind of function they are,
' and sometimes whether they notify or change the current record. Everything is written with the
' ParamsValue indexer, so nothing reading mSAFTables sees these entries until this method has run.
Option Compare Text

Imports Mellaria.SAF.ServFunctions
Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFParamsTypeLib

Imports Mellaria.SAF.ServFunctions.SAFServFunctions

Partial Public Class SAFServ
    Implements SAFTypeLibNET.ISAFServer

    ''' <summary>
    ''' Fills mSAFTables using two key shapes: (table, property) for table-level settings, and
    ''' (table, "Functions", function, property) for per-function settings. Each key is a string
    ''' literal. Option Compare Text only governs string comparisons compiled in this file, so it
    ''' does not decide how ParamsValue matches these keys. To add a table, give it at least
    ''' CanAdminister and SystemDLL like every other entry here. To add a function, give it at least
    ''' ShowInMenu and FunctionType, which every function entry in this method has.
    ''' </summary>
    Private Sub FillTableInfos_SAFAccount()

        ' BBooking is one of the tables here marked administrable. The others are BRPeriod,
        ' BRPeriodBeginning, BTBooking, BQBudget, BQClosingRelation, BQList and BQStatement. Every
        ' other table, including each "Row" table, gets False.
        ParamsValue(mSAFTables, "BBooking", "CanAdminister") = True
        ' Every table in this method gets the same SystemDLL value "SAFAccount". Changing it for a
        ' single table moves only that table's entry.
        ParamsValue(mSAFTables, "BBooking", "SystemDLL") = "SAFAccount"

        ' CertifyBooking is the only function outside the IsReport tables whose ShowInMenu is
        ' saffmVisible. Every MakeReport entry is the other visible case.
        ParamsValue(mSAFTables, "BBooking", "Functions", "CertifyBooking", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmVisible
        ParamsValue(mSAFTables, "BBooking", "Functions", "CertifyBooking", "FunctionType") = SAFFunctionTypeEnum.saffTblObj
        ' Only some functions get a UseNotify entry: CertifyBooking, CreateBQClosingRelation,
        ' CreateReceiptD and every MakeReport. Functions without this line get no UseNotify value
        ' from this method.
        ParamsValue(mSAFTables, "BBooking", "Functions", "CertifyBooking", "UseNotify") = True

        ' UpdateTableStruc is set to saffmNone and saffTblObj everywhere it appears: BBooking,
        ' BRAccountTypeRel, BPStatmAmount, BQListRow, BQStatement, BQStatementRow and
        ' BQStatmCondition.
        ParamsValue(mSAFTables, "BBooking", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BBooking", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' Each "...Row" table here gets CanAdminister = False, even when its parent table is
        ' administrable, as BBooking is.
        ParamsValue(mSAFTables, "BBookingRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BBookingRow", "SystemDLL") = "SAFAccount"

        ' BDBookingO is the only table given a SecCategory. It is set below to "Document" next to
        ' IsDocument.
        ParamsValue(mSAFTables, "BDBookingO", "CanAdminister") = False
        ParamsValue(mSAFTables, "BDBookingO", "SystemDLL") = "SAFAccount"
        ' IsDocument is set for BDBookingO and BDBookingRep only.
        ParamsValue(mSAFTables, "BDBookingO", "IsDocument") = True
        ParamsValue(mSAFTables, "BDBookingO", "SecCategory") = "Document"

        ' AfterUpdate is always registered as a hidden saffTblObj function. It appears on
        ' BDBookingO, BDBookingRep, BRAccInf, BQBudget, BQStatement and on four of the report
        ' tables.
        ParamsValue(mSAFTables, "BDBookingO", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BDBookingO", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' CreateBQClosingRelation and CreateReceiptD are the only functions given saffmInvisible
        ' rather than saffmNone or saffmVisible. Keep that enum value if their menu treatment must
        ' stay apart from the other hidden functions.
        ParamsValue(mSAFTables, "BDBookingO", "Functions", "CreateBQClosingRelation", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmInvisible
        ' CreateBQClosingRelation is a saffQuery function attached to a document table. It is not
        ' one of the MakeReport or MakeQuery entries that make up the rest of the saffQuery set.
        ParamsValue(mSAFTables, "BDBookingO", "Functions", "CreateBQClosingRelation", "FunctionType") = SAFFunctionTypeEnum.saffQuery
        ParamsValue(mSAFTables, "BDBookingO", "Functions", "CreateBQClosingRelation", "UseNotify") = True
        ' ModifyCurrent is set only for this function in the whole method.
        ParamsValue(mSAFTables, "BDBookingO", "Functions", "CreateBQClosingRelation", "ModifyCurrent") = True

        ' CreateReceiptD matches CreateBQClosingRelation in menu type, function type and
        ' UseNotify, but gets no ModifyCurrent entry.
        ParamsValue(mSAFTables, "BDBookingO", "Functions", "CreateReceiptD", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmInvisible
        ParamsValue(mSAFTables, "BDBookingO", "Functions", "CreateReceiptD", "FunctionType") = SAFFunctionTypeEnum.saffQuery
        ParamsValue(mSAFTables, "BDBookingO", "Functions", "CreateReceiptD", "UseNotify") = True

        ' BDBookingORow is the row table of BDBookingO and follows the usual row pattern of False
        ' plus "SAFAccount".
        ParamsValue(mSAFTables, "BDBookingORow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BDBookingORow", "SystemDLL") = "SAFAccount"

        ' MoveRow is registered on row and view tables only: BDBookingORow, BQListRow, BQListView,
        ' BQStatementRow, BQStatmCondition, BPDaybookView and BPGLedgerView. It is always hidden
        ' and always saffTblObj.
        ParamsValue(mSAFTables, "BDBookingORow", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BDBookingORow", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BDBookingRep is the only table here flagged IsQuery. It is also flagged IsDocument, but
        ' unlike BDBookingO it gets no SecCategory.
        ParamsValue(mSAFTables, "BDBookingRep", "IsQuery") = True
        ParamsValue(mSAFTables, "BDBookingRep", "CanAdminister") = False
        ParamsValue(mSAFTables, "BDBookingRep", "SystemDLL") = "SAFAccount"
        ParamsValue(mSAFTables, "BDBookingRep", "IsDocument") = True

        ParamsValue(mSAFTables, "BDBookingRep", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BDBookingRep", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BRAccInf gets no role flag such as IsRegister. It carries three hidden saffTblObj
        ' functions: AfterUpdate, CheckExtraCondition and ParseBookingQueries.
        ParamsValue(mSAFTables, "BRAccInf", "CanAdminister") = False
        ParamsValue(mSAFTables, "BRAccInf", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BRAccInf", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BRAccInf", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BRAccInf", "Functions", "CheckExtraCondition", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BRAccInf", "Functions", "CheckExtraCondition", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BRAccInf", "Functions", "ParseBookingQueries", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BRAccInf", "Functions", "ParseBookingQueries", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BRAccount, BRAccountCat and BRAccountType are the three IsRegister tables. Each
        ' registers a hidden AggregateRecords saffTblObj function.
        ParamsValue(mSAFTables, "BRAccount", "CanAdminister") = False
        ParamsValue(mSAFTables, "BRAccount", "SystemDLL") = "SAFAccount"
        ParamsValue(mSAFTables, "BRAccount", "IsRegister") = True

        ParamsValue(mSAFTables, "BRAccount", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BRAccount", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BRAccountCat", "CanAdminister") = False
        ParamsValue(mSAFTables, "BRAccountCat", "SystemDLL") = "SAFAccount"
        ParamsValue(mSAFTables, "BRAccountCat", "IsRegister") = True

        ParamsValue(mSAFTables, "BRAccountCat", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BRAccountCat", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BRAccountCatRel gets only the two base settings and no functions.
        ParamsValue(mSAFTables, "BRAccountCatRel", "CanAdminister") = False
        ParamsValue(mSAFTables, "BRAccountCatRel", "SystemDLL") = "SAFAccount"

        ' BRAccountingYear is the only table here marked SystemTable, and it registers no
        ' functions.
        ParamsValue(mSAFTables, "BRAccountingYear", "SystemTable") = True
        ParamsValue(mSAFTables, "BRAccountingYear", "CanAdminister") = False
        ParamsValue(mSAFTables, "BRAccountingYear", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BRAccountType", "CanAdminister") = False
        ParamsValue(mSAFTables, "BRAccountType", "SystemDLL") = "SAFAccount"
        ParamsValue(mSAFTables, "BRAccountType", "IsRegister") = True

        ParamsValue(mSAFTables, "BRAccountType", "Functions", "AggregateRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BRAccountType", "Functions", "AggregateRecords", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BRAccountTypeRel is not an IsRegister table, unlike BRAccountType. It only registers
        ' UpdateTableStruc.
        ParamsValue(mSAFTables, "BRAccountTypeRel", "CanAdminister") = False
        ParamsValue(mSAFTables, "BRAccountTypeRel", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BRAccountTypeRel", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BRAccountTypeRel", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BRPeriod is administrable and exposes CalcPeriod as a hidden saffTblObj function.
        ParamsValue(mSAFTables, "BRPeriod", "CanAdminister") = True
        ParamsValue(mSAFTables, "BRPeriod", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BRPeriod", "Functions", "CalcPeriod", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BRPeriod", "Functions", "CalcPeriod", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BRPeriodBeginning is administrable but registers no functions.
        ParamsValue(mSAFTables, "BRPeriodBeginning", "CanAdminister") = True
        ParamsValue(mSAFTables, "BRPeriodBeginning", "SystemDLL") = "SAFAccount"

        ' BTBooking is administrable and has two hidden saffTblObj functions: CheckBTBooking and
        ' SaveRecords.
        ParamsValue(mSAFTables, "BTBooking", "CanAdminister") = True
        ParamsValue(mSAFTables, "BTBooking", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BTBooking", "Functions", "CheckBTBooking", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BTBooking", "Functions", "CheckBTBooking", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BTBooking", "Functions", "SaveRecords", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BTBooking", "Functions", "SaveRecords", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BTBookingRow follows the row pattern of its parent BTBooking.
        ParamsValue(mSAFTables, "BTBookingRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BTBookingRow", "SystemDLL") = "SAFAccount"

        ' Each IsReport table follows the same block: IsReport = True, a visible saffQuery
        ' MakeReport with UseNotify, and a hidden saffTblObj SwitchBaseRefFields. The IsReport
        ' tables are BPBooking, BPBudget, BPStatement, BPBalance, BPDaybook, BPFlow and BPGLedger.
        ' A new report table that should behave like these needs all of these entries.
        ParamsValue(mSAFTables, "BPBooking", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPBooking", "SystemDLL") = "SAFAccount"
        ParamsValue(mSAFTables, "BPBooking", "IsReport") = True

        ' MakeReport is always saffmVisible, saffQuery and UseNotify = True wherever it is
        ' registered.
        ParamsValue(mSAFTables, "BPBooking", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmVisible
        ParamsValue(mSAFTables, "BPBooking", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.saffQuery
        ParamsValue(mSAFTables, "BPBooking", "Functions", "MakeReport", "UseNotify") = True

        ' SwitchBaseRefFields appears only on the IsReport tables, always hidden and saffTblObj.
        ParamsValue(mSAFTables, "BPBooking", "Functions", "SwitchBaseRefFields", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BPBooking", "Functions", "SwitchBaseRefFields", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BPBookingRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPBookingRow", "SystemDLL") = "SAFAccount"

        ' BPBudget repeats the report block with no extra functions.
        ParamsValue(mSAFTables, "BPBudget", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPBudget", "SystemDLL") = "SAFAccount"
        ParamsValue(mSAFTables, "BPBudget", "IsReport") = True

        ParamsValue(mSAFTables, "BPBudget", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmVisible
        ParamsValue(mSAFTables, "BPBudget", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.saffQuery
        ParamsValue(mSAFTables, "BPBudget", "Functions", "MakeReport", "UseNotify") = True

        ParamsValue(mSAFTables, "BPBudget", "Functions", "SwitchBaseRefFields", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BPBudget", "Functions", "SwitchBaseRefFields", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BPBudgetRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPBudgetRow", "SystemDLL") = "SAFAccount"

        ' BPStatement repeats the report block with no extra functions.
        ParamsValue(mSAFTables, "BPStatement", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPStatement", "SystemDLL") = "SAFAccount"
        ParamsValue(mSAFTables, "BPStatement", "IsReport") = True

        ParamsValue(mSAFTables, "BPStatement", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmVisible
        ParamsValue(mSAFTables, "BPStatement", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.saffQuery
        ParamsValue(mSAFTables, "BPStatement", "Functions", "MakeReport", "UseNotify") = True

        ParamsValue(mSAFTables, "BPStatement", "Functions", "SwitchBaseRefFields", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BPStatement", "Functions", "SwitchBaseRefFields", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BPStatementRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPStatementRow", "SystemDLL") = "SAFAccount"

        ' BPStatmAmount is not flagged IsReport despite its prefix. It only registers
        ' UpdateTableStruc.
        ParamsValue(mSAFTables, "BPStatmAmount", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPStatmAmount", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BPStatmAmount", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BPStatmAmount", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BQBudget is administrable. Besides MakeQuery it registers AfterUpdate and
        ' CalculateFormula.
        ParamsValue(mSAFTables, "BQBudget", "CanAdminister") = True
        ParamsValue(mSAFTables, "BQBudget", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BQBudget", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQBudget", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BQBudget", "Functions", "CalculateFormula", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQBudget", "Functions", "CalculateFormula", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' MakeQuery is always hidden and saffQuery. It appears on BQBudget, BQClosingRelation,
        ' BQList and BQStatement, all of which are administrable.
        ParamsValue(mSAFTables, "BQBudget", "Functions", "MakeQuery", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQBudget", "Functions", "MakeQuery", "FunctionType") = SAFFunctionTypeEnum.saffQuery

        ParamsValue(mSAFTables, "BQBudgetRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BQBudgetRow", "SystemDLL") = "SAFAccount"

        ' BQClosingRelation is administrable and only registers MakeQuery.
        ParamsValue(mSAFTables, "BQClosingRelation", "CanAdminister") = True
        ParamsValue(mSAFTables, "BQClosingRelation", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BQClosingRelation", "Functions", "MakeQuery", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQClosingRelation", "Functions", "MakeQuery", "FunctionType") = SAFFunctionTypeEnum.saffQuery

        ParamsValue(mSAFTables, "BQClosingRelationRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BQClosingRelationRow", "SystemDLL") = "SAFAccount"

        ' BQList is administrable and only registers MakeQuery. Its rows and view carry MoveRow.
        ParamsValue(mSAFTables, "BQList", "CanAdminister") = True
        ParamsValue(mSAFTables, "BQList", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BQList", "Functions", "MakeQuery", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQList", "Functions", "MakeQuery", "FunctionType") = SAFFunctionTypeEnum.saffQuery

        ' BQListRow registers both MoveRow and UpdateTableStruc.
        ParamsValue(mSAFTables, "BQListRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BQListRow", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BQListRow", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQListRow", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BQListRow", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQListRow", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BQListView is a non-administrable view table that only registers MoveRow.
        ParamsValue(mSAFTables, "BQListView", "CanAdminister") = False
        ParamsValue(mSAFTables, "BQListView", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BQListView", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQListView", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BQStatement is administrable and registers AfterUpdate, MakeQuery and UpdateTableStruc.
        ParamsValue(mSAFTables, "BQStatement", "CanAdminister") = True
        ParamsValue(mSAFTables, "BQStatement", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BQStatement", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQStatement", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BQStatement", "Functions", "MakeQuery", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQStatement", "Functions", "MakeQuery", "FunctionType") = SAFFunctionTypeEnum.saffQuery

        ParamsValue(mSAFTables, "BQStatement", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQStatement", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BQStatementRow registers MoveRow and UpdateTableStruc, like BQListRow.
        ParamsValue(mSAFTables, "BQStatementRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BQStatementRow", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BQStatementRow", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQStatementRow", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BQStatementRow", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQStatementRow", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BQStatmCondition has no "Row" suffix but gets the same two functions as BQStatementRow.
        ParamsValue(mSAFTables, "BQStatmCondition", "CanAdminister") = False
        ParamsValue(mSAFTables, "BQStatmCondition", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BQStatmCondition", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQStatmCondition", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BQStatmCondition", "Functions", "UpdateTableStruc", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BQStatmCondition", "Functions", "UpdateTableStruc", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BPBalance follows the report block and adds a hidden AfterUpdate. BPDaybook, BPFlow and
        ' BPGLedger do the same, while BPBooking, BPBudget and BPStatement do not.
        ParamsValue(mSAFTables, "BPBalance", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPBalance", "SystemDLL") = "SAFAccount"
        ParamsValue(mSAFTables, "BPBalance", "IsReport") = True

        ParamsValue(mSAFTables, "BPBalance", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BPBalance", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BPBalance", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmVisible
        ParamsValue(mSAFTables, "BPBalance", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.saffQuery
        ParamsValue(mSAFTables, "BPBalance", "Functions", "MakeReport", "UseNotify") = True

        ParamsValue(mSAFTables, "BPBalance", "Functions", "SwitchBaseRefFields", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BPBalance", "Functions", "SwitchBaseRefFields", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BPBalanceRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPBalanceRow", "SystemDLL") = "SAFAccount"

        ' BPDaybook follows the extended report block: AfterUpdate, MakeReport and
        ' SwitchBaseRefFields.
        ParamsValue(mSAFTables, "BPDaybook", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPDaybook", "SystemDLL") = "SAFAccount"
        ParamsValue(mSAFTables, "BPDaybook", "IsReport") = True

        ParamsValue(mSAFTables, "BPDaybook", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BPDaybook", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BPDaybook", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmVisible
        ParamsValue(mSAFTables, "BPDaybook", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.saffQuery
        ParamsValue(mSAFTables, "BPDaybook", "Functions", "MakeReport", "UseNotify") = True

        ParamsValue(mSAFTables, "BPDaybook", "Functions", "SwitchBaseRefFields", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BPDaybook", "Functions", "SwitchBaseRefFields", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BPDaybookRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPDaybookRow", "SystemDLL") = "SAFAccount"

        ' BPDaybookView only registers MoveRow, like BQListView.
        ParamsValue(mSAFTables, "BPDaybookView", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPDaybookView", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BPDaybookView", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BPDaybookView", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ' BPFlow follows the extended report block with a hidden AfterUpdate.
        ParamsValue(mSAFTables, "BPFlow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPFlow", "SystemDLL") = "SAFAccount"
        ParamsValue(mSAFTables, "BPFlow", "IsReport") = True

        ParamsValue(mSAFTables, "BPFlow", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BPFlow", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BPFlow", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmVisible
        ParamsValue(mSAFTables, "BPFlow", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.saffQuery
        ParamsValue(mSAFTables, "BPFlow", "Functions", "MakeReport", "UseNotify") = True

        ParamsValue(mSAFTables, "BPFlow", "Functions", "SwitchBaseRefFields", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BPFlow", "Functions", "SwitchBaseRefFields", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BPFlowRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPFlowRow", "SystemDLL") = "SAFAccount"

        ' BPGLedger follows the extended report block with a hidden AfterUpdate.
        ParamsValue(mSAFTables, "BPGLedger", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPGLedger", "SystemDLL") = "SAFAccount"
        ParamsValue(mSAFTables, "BPGLedger", "IsReport") = True

        ParamsValue(mSAFTables, "BPGLedger", "Functions", "AfterUpdate", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BPGLedger", "Functions", "AfterUpdate", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BPGLedger", "Functions", "MakeReport", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmVisible
        ParamsValue(mSAFTables, "BPGLedger", "Functions", "MakeReport", "FunctionType") = SAFFunctionTypeEnum.saffQuery
        ParamsValue(mSAFTables, "BPGLedger", "Functions", "MakeReport", "UseNotify") = True

        ParamsValue(mSAFTables, "BPGLedger", "Functions", "SwitchBaseRefFields", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BPGLedger", "Functions", "SwitchBaseRefFields", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

        ParamsValue(mSAFTables, "BPGLedgerRow", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPGLedgerRow", "SystemDLL") = "SAFAccount"

        ' BPGLedgerView is the last entry written. Like BPDaybookView, it only registers a hidden
        ' MoveRow.
        ParamsValue(mSAFTables, "BPGLedgerView", "CanAdminister") = False
        ParamsValue(mSAFTables, "BPGLedgerView", "SystemDLL") = "SAFAccount"

        ParamsValue(mSAFTables, "BPGLedgerView", "Functions", "MoveRow", "ShowInMenu") = SAFFunctionMenuTypeEnum.saffmNone
        ParamsValue(mSAFTables, "BPGLedgerView", "Functions", "MoveRow", "FunctionType") = SAFFunctionTypeEnum.saffTblObj

    End Sub

End Class
