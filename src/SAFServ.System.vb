' Registers the built-in system tables in the mSAFTables parameter tree, table by table, so the
' rest of SAFServ can read each table's flags and functions by path. Each table gets a SystemDLL
' name, which is always "SAFSystem" here, and usually SystemTable and CanAdminister flags. Some
' tables also get a Functions branch where each named function gets ShowInMenu and FunctionType
' settings. Option Compare Text makes string comparisons written in this file case-insensitive.
' The sub only assigns values, so calling it again writes the same values to the same paths.
Option Compare Text

Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.ServFunctions

Partial Public Class SAFServ
	Implements ISAFServer
#Region "Fill Tables Info"

	''' <summary>
	''' Writes through the ParamsValue indexed property, whose trailing arguments form a key path,
	''' for example table, then "Functions", then function name, then setting. No key path is
	''' assigned twice in this sub, so no line here overrides another. CanAdminister is True for
	''' GRFilter, SAFForms, SAFLog, SAFMacro, SAFNoteType, SAFOptionList and SAFScript. It is False
	''' for every other table that sets it.
	''' </summary>
	Private Sub FillTableInfos_SAFSystem()

		' GRFilter is marked as a system table that can be administered. It has no Functions
		' branch.
		ParamsValue(mSAFTables, "GRFilter", "SystemTable") = True
		ParamsValue(mSAFTables, "GRFilter", "CanAdminister") = True
		ParamsValue(mSAFTables, "GRFilter", "SystemDLL") = "SAFSystem"


		' SAFActionLog is a system table but cannot be administered.
		ParamsValue(mSAFTables, "SAFActionLog", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFActionLog", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFActionLog", "SystemDLL") = "SAFSystem"

		' SAFBTransaction does not set SystemTable, unlike most entries. Only CanAdminister and
		' SystemDLL are written for it at table level.
		ParamsValue(mSAFTables, "SAFBTransaction", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFBTransaction", "SystemDLL") = "SAFSystem"
		' ImportTransaction is the only function in this sub with ShowInMenu set to TRI_YES and a
		' FunctionType of FUNC_TYPE_LEVEL_MASTER. It is also the only one that sets UseNotify and
		' ModifyCurrent.
		ParamsValue(mSAFTables, "SAFBTransaction", "Functions", "ImportTransaction", "ShowInMenu") = TRI_YES
		ParamsValue(mSAFTables, "SAFBTransaction", "Functions", "ImportTransaction", "FunctionType") = FUNC_TYPE_LEVEL_MASTER
		ParamsValue(mSAFTables, "SAFBTransaction", "Functions", "ImportTransaction", "UseNotify") = True
		ParamsValue(mSAFTables, "SAFBTransaction", "Functions", "ImportTransaction", "ModifyCurrent") = True
		' Every other function registered in this sub uses the pattern shown here: ShowInMenu
		' TRI_NO with FunctionType FUNC_TYPE_ADMIN.
		ParamsValue(mSAFTables, "SAFBTransaction", "Functions", "UpdateTableStruc", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFBTransaction", "Functions", "UpdateTableStruc", "FunctionType") = FUNC_TYPE_ADMIN

		ParamsValue(mSAFTables, "SAFDay", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFDay", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFDay", "SystemDLL") = "SAFSystem"
		ParamsValue(mSAFTables, "SAFDay", "Functions", "UpdateTableStruc", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFDay", "Functions", "UpdateTableStruc", "FunctionType") = FUNC_TYPE_ADMIN

		' SAFFile, like SAFBTransaction, leaves SystemTable unset and registers only the hidden
		' admin UpdateTableStruc function.
		ParamsValue(mSAFTables, "SAFFile", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFFile", "SystemDLL") = "SAFSystem"
		ParamsValue(mSAFTables, "SAFFile", "Functions", "UpdateTableStruc", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFFile", "Functions", "UpdateTableStruc", "FunctionType") = FUNC_TYPE_ADMIN

		' SAFForms is administrable and registers four hidden admin functions.
		ParamsValue(mSAFTables, "SAFForms", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFForms", "CanAdminister") = True
		ParamsValue(mSAFTables, "SAFForms", "SystemDLL") = "SAFSystem"
		' The function key "duplicate" is written in lower case, while the other function names
		' are capitalised. Lookups must use whatever comparison ParamsValue applies internally.
		ParamsValue(mSAFTables, "SAFForms", "Functions", "duplicate", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFForms", "Functions", "duplicate", "FunctionType") = FUNC_TYPE_ADMIN
		ParamsValue(mSAFTables, "SAFForms", "Functions", "FormToScript", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFForms", "Functions", "FormToScript", "FunctionType") = FUNC_TYPE_ADMIN
		ParamsValue(mSAFTables, "SAFForms", "Functions", "ScriptToForm", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFForms", "Functions", "ScriptToForm", "FunctionType") = FUNC_TYPE_ADMIN
		ParamsValue(mSAFTables, "SAFForms", "Functions", "UpdateTableStruc", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFForms", "Functions", "UpdateTableStruc", "FunctionType") = FUNC_TYPE_ADMIN

		' SAFLanguage registers UpdateLanguageMapping instead of UpdateTableStruc.
		ParamsValue(mSAFTables, "SAFLanguage", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFLanguage", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFLanguage", "SystemDLL") = "SAFSystem"
		ParamsValue(mSAFTables, "SAFLanguage", "Functions", "UpdateLanguageMapping", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFLanguage", "Functions", "UpdateLanguageMapping", "FunctionType") = FUNC_TYPE_ADMIN

		' SAFCheckDelete sets SystemTable and SystemDLL but no CanAdminister value.
		ParamsValue(mSAFTables, "SAFCheckDelete", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFCheckDelete", "SystemDLL") = "SAFSystem"
		ParamsValue(mSAFTables, "SAFCheckDelete", "Functions", "UpdateCheckDeleteList", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFCheckDelete", "Functions", "UpdateCheckDeleteList", "FunctionType") = FUNC_TYPE_ADMIN

		ParamsValue(mSAFTables, "SAFLocks", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFLocks", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFLocks", "SystemDLL") = "SAFSystem"

		ParamsValue(mSAFTables, "SAFLog", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFLog", "CanAdminister") = True
		ParamsValue(mSAFTables, "SAFLog", "SystemDLL") = "SAFSystem"

		' SAFMacro is administrable and not flagged as a system table. Its row table, SAFMacroRow,
		' is neither, and exposes only MoveRow.
		ParamsValue(mSAFTables, "SAFMacro", "CanAdminister") = True
		ParamsValue(mSAFTables, "SAFMacro", "SystemDLL") = "SAFSystem"

		ParamsValue(mSAFTables, "SAFMacroRow", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFMacroRow", "SystemDLL") = "SAFSystem"
		ParamsValue(mSAFTables, "SAFMacroRow", "Functions", "MoveRow", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFMacroRow", "Functions", "MoveRow", "FunctionType") = FUNC_TYPE_ADMIN

		ParamsValue(mSAFTables, "SAFMOption", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFMOption", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFMOption", "SystemDLL") = "SAFSystem"

		' The SAFNote family leaves SystemTable unset. SAFNote and SAFNoteRow expose AfterUpdate,
		' SAFNoteCondition exposes MoveRow, and SAFNoteType exposes AggregateRecords.
		ParamsValue(mSAFTables, "SAFNote", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFNote", "SystemDLL") = "SAFSystem"
		ParamsValue(mSAFTables, "SAFNote", "Functions", "AfterUpdate", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFNote", "Functions", "AfterUpdate", "FunctionType") = FUNC_TYPE_ADMIN

		ParamsValue(mSAFTables, "SAFNoteCondition", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFNoteCondition", "SystemDLL") = "SAFSystem"
		ParamsValue(mSAFTables, "SAFNoteCondition", "Functions", "MoveRow", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFNoteCondition", "Functions", "MoveRow", "FunctionType") = FUNC_TYPE_ADMIN

		ParamsValue(mSAFTables, "SAFNoteRow", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFNoteRow", "SystemDLL") = "SAFSystem"
		ParamsValue(mSAFTables, "SAFNoteRow", "Functions", "AfterUpdate", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFNoteRow", "Functions", "AfterUpdate", "FunctionType") = FUNC_TYPE_ADMIN

		' SAFNoteType is the only table in the SAFNote family with CanAdminister set to True.
		ParamsValue(mSAFTables, "SAFNoteType", "CanAdminister") = True
		ParamsValue(mSAFTables, "SAFNoteType", "SystemDLL") = "SAFSystem"
		ParamsValue(mSAFTables, "SAFNoteType", "Functions", "AggregateRecords", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFNoteType", "Functions", "AggregateRecords", "FunctionType") = FUNC_TYPE_ADMIN

		' SAFOption and SAFOptionList are both system tables, but only SAFOptionList is
		' administrable.
		ParamsValue(mSAFTables, "SAFOption", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFOption", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFOption", "SystemDLL") = "SAFSystem"
		ParamsValue(mSAFTables, "SAFOptionList", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFOptionList", "CanAdminister") = True
		ParamsValue(mSAFTables, "SAFOptionList", "SystemDLL") = "SAFSystem"

		ParamsValue(mSAFTables, "SAFScript", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFScript", "CanAdminister") = True
		ParamsValue(mSAFTables, "SAFScript", "SystemDLL") = "SAFSystem"

		ParamsValue(mSAFTables, "SAFShortcut", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFShortcut", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFShortcut", "SystemDLL") = "SAFSystem"
		ParamsValue(mSAFTables, "SAFShortcut", "Functions", "UpdateTableStruc", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFShortcut", "Functions", "UpdateTableStruc", "FunctionType") = FUNC_TYPE_ADMIN

		' SAFTree registers the paired conversion functions ScriptToTree and TreeToScript,
		' mirroring FormToScript and ScriptToForm on SAFForms.
		ParamsValue(mSAFTables, "SAFTree", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFTree", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFTree", "SystemDLL") = "SAFSystem"
		ParamsValue(mSAFTables, "SAFTree", "Functions", "ScriptToTree", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFTree", "Functions", "ScriptToTree", "FunctionType") = FUNC_TYPE_ADMIN
		ParamsValue(mSAFTables, "SAFTree", "Functions", "TreeToScript", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFTree", "Functions", "TreeToScript", "FunctionType") = FUNC_TYPE_ADMIN

		' The user-related tables from here on (SAFUDefault, SAFUGroup, SAFURights, SAFUser,
		' SAFUserOption, SAFUTrees) share the same three settings: system table, not
		' administrable, and SAFSystem. Only SAFUserOption adds a function.
		ParamsValue(mSAFTables, "SAFUDefault", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFUDefault", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFUDefault", "SystemDLL") = "SAFSystem"

		ParamsValue(mSAFTables, "SAFUGroup", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFUGroup", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFUGroup", "SystemDLL") = "SAFSystem"

		ParamsValue(mSAFTables, "SAFURights", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFURights", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFURights", "SystemDLL") = "SAFSystem"

		ParamsValue(mSAFTables, "SAFUser", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFUser", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFUser", "SystemDLL") = "SAFSystem"

		ParamsValue(mSAFTables, "SAFUserOption", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFUserOption", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFUserOption", "SystemDLL") = "SAFSystem"
		ParamsValue(mSAFTables, "SAFUserOption", "Functions", "UpdateTableStruc", "ShowInMenu") = TRI_NO
		ParamsValue(mSAFTables, "SAFUserOption", "Functions", "UpdateTableStruc", "FunctionType") = FUNC_TYPE_ADMIN

		ParamsValue(mSAFTables, "SAFUTrees", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFUTrees", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFUTrees", "SystemDLL") = "SAFSystem"

		' SAFWidget is the last entry and follows the same non-administrable system-table settings
		' as the user tables.
		ParamsValue(mSAFTables, "SAFWidget", "SystemTable") = True
		ParamsValue(mSAFTables, "SAFWidget", "CanAdminister") = False
		ParamsValue(mSAFTables, "SAFWidget", "SystemDLL") = "SAFSystem"
	End Sub

#End Region
End Class
