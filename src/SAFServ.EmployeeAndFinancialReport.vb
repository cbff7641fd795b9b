' Records per-table settings for the employee and financial-report tables in the shared mSAFTables
' structure, addressing each value by a key path of table name, setting name and, for functions,
' function name and property. One method covers the three employee tables, which all get the
' SystemDLL string "SAFEmployee"; the other covers the financial-report tables, which all get
' "SAFFinancialReport". Neither method reads any value back, and no key path is written twice, so
' the order of the assignments does not change the stored result.
Imports Mellaria.SAF.ServFunctions
Imports Mellaria.SAF.SAFTypeLibNET

Partial Public Class SAFServ
    Implements ISAFServer

    ''' <summary>
    ''' Writes the entries for the EREmployee, EREmployeeCat and EREmployeeCatRel tables into
    ''' mSAFTables.
    ''' </summary>
    Private Sub FillTableInfos_SAFEmployee()
  ParamsValue(mSAFTables, {"EREmployee", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"EREmployee", "SystemDLL"}) = "SAFEmployee"
  ParamsValue(mSAFTables, {"EREmployee", "IsRegister"}) = True
  ' The AggregateRecords function is stored with ShowInMenu NONE and FunctionType DEFAULT;
  ' EREmployeeCat below gets the same pair.
  ParamsValue(mSAFTables, {"EREmployee", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFuncMenu_NONE
  ParamsValue(mSAFTables, {"EREmployee", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFunc_DEFAULT

  ' The category table gets the same three flags as EREmployee, with CanAdminister False and
  ' IsRegister True.
  ParamsValue(mSAFTables, {"EREmployeeCat", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"EREmployeeCat", "SystemDLL"}) = "SAFEmployee"
  ParamsValue(mSAFTables, {"EREmployeeCat", "IsRegister"}) = True
  ParamsValue(mSAFTables, {"EREmployeeCat", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFuncMenu_NONE
  ParamsValue(mSAFTables, {"EREmployeeCat", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFunc_DEFAULT

  ' The relation table gets only CanAdminister and SystemDLL, so its IsRegister key and function
  ' entries are not written here.
  ParamsValue(mSAFTables, {"EREmployeeCatRel", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"EREmployeeCatRel", "SystemDLL"}) = "SAFEmployee"

End Sub

''' <summary>
''' Writes the entries for the FP, FQ and FR financial-report tables; each table gets CanAdminister
''' and SystemDLL, and some also get IsRegister or function entries.
''' </summary>
Private Sub FillTableInfos_SAFFinancialReport()
  ' FPReport and FRDescription are the only two tables in this file whose CanAdminister is set to
  ' True; every other table gets False.
  ParamsValue(mSAFTables, {"FPReport", "CanAdminister"}) = True
  ParamsValue(mSAFTables, {"FPReport", "SystemDLL"}) = "SAFFinancialReport"
  ' Two functions are registered for FPReport, AfterUpdate and UpdateTableStruc, and each gets its
  ' own ShowInMenu and FunctionType pair.
  ParamsValue(mSAFTables, {"FPReport", "Functions", "AfterUpdate", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFuncMenu_NONE
  ParamsValue(mSAFTables, {"FPReport", "Functions", "AfterUpdate", "FunctionType"}) = SAFFunctionTypeEnum.SAFFunc_DEFAULT
  ParamsValue(mSAFTables, {"FPReport", "Functions", "UpdateTableStruc", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFuncMenu_NONE
  ParamsValue(mSAFTables, {"FPReport", "Functions", "UpdateTableStruc", "FunctionType"}) = SAFFunctionTypeEnum.SAFFunc_DEFAULT

  ' The CustomRow and Row tables for FP and FQ get only the two base settings, with no IsRegister
  ' key and no function entries.
  ParamsValue(mSAFTables, {"FPReportCustomRow", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FPReportCustomRow", "SystemDLL"}) = "SAFFinancialReport"
  ParamsValue(mSAFTables, {"FPReportRow", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FPReportRow", "SystemDLL"}) = "SAFFinancialReport"

  ' The FQ description row tables follow the same pattern as the FP row tables above.
  ParamsValue(mSAFTables, {"FQDescCustomRow", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FQDescCustomRow", "SystemDLL"}) = "SAFFinancialReport"
  ParamsValue(mSAFTables, {"FQDescRow", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FQDescRow", "SystemDLL"}) = "SAFFinancialReport"

  ' IsRegister True is written for FRCompanyType, FRFormula, FRRole, FRTaxonomy and
  ' FRTaxonomyPeriod, but not for their Rel or Subst companions.
  ParamsValue(mSAFTables, {"FRCompanyType", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FRCompanyType", "SystemDLL"}) = "SAFFinancialReport"
  ParamsValue(mSAFTables, {"FRCompanyType", "IsRegister"}) = True

  ParamsValue(mSAFTables, {"FRCompanyTypeRel", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FRCompanyTypeRel", "SystemDLL"}) = "SAFFinancialReport"

  ' FRDescription gets CanAdminister True but no function entries, while its Col, Period and Row
  ' tables below each get a MoveRow function.
  ParamsValue(mSAFTables, {"FRDescription", "CanAdminister"}) = True
  ParamsValue(mSAFTables, {"FRDescription", "SystemDLL"}) = "SAFFinancialReport"

  ParamsValue(mSAFTables, {"FRDescriptionCol", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FRDescriptionCol", "SystemDLL"}) = "SAFFinancialReport"
  ' MoveRow is added to four tables in this method (FRDescriptionCol, FRDescriptionPeriod,
  ' FRDescriptionRow and FRTaxonomyType), each with ShowInMenu NONE and FunctionType DEFAULT.
  ParamsValue(mSAFTables, {"FRDescriptionCol", "Functions", "MoveRow", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFuncMenu_NONE
  ParamsValue(mSAFTables, {"FRDescriptionCol", "Functions", "MoveRow", "FunctionType"}) = SAFFunctionTypeEnum.SAFFunc_DEFAULT
  ParamsValue(mSAFTables, {"FRDescriptionPeriod", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FRDescriptionPeriod", "SystemDLL"}) = "SAFFinancialReport"
  ParamsValue(mSAFTables, {"FRDescriptionPeriod", "Functions", "MoveRow", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFuncMenu_NONE
  ParamsValue(mSAFTables, {"FRDescriptionPeriod", "Functions", "MoveRow", "FunctionType"}) = SAFFunctionTypeEnum.SAFFunc_DEFAULT
  ParamsValue(mSAFTables, {"FRDescriptionRow", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FRDescriptionRow", "SystemDLL"}) = "SAFFinancialReport"
  ParamsValue(mSAFTables, {"FRDescriptionRow", "Functions", "MoveRow", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFuncMenu_NONE
  ParamsValue(mSAFTables, {"FRDescriptionRow", "Functions", "MoveRow", "FunctionType"}) = SAFFunctionTypeEnum.SAFFunc_DEFAULT

  ' FRFormula and FRRole each get the base settings plus IsRegister True.
  ParamsValue(mSAFTables, {"FRFormula", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FRFormula", "SystemDLL"}) = "SAFFinancialReport"
  ParamsValue(mSAFTables, {"FRFormula", "IsRegister"}) = True

  ParamsValue(mSAFTables, {"FRRole", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FRRole", "SystemDLL"}) = "SAFFinancialReport"
  ParamsValue(mSAFTables, {"FRRole", "IsRegister"}) = True

  ParamsValue(mSAFTables, {"FRRoleRel", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FRRoleRel", "SystemDLL"}) = "SAFFinancialReport"

  ' FRTaxonomy and FRTaxonomyPeriod both get IsRegister True.
  ParamsValue(mSAFTables, {"FRTaxonomy", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FRTaxonomy", "SystemDLL"}) = "SAFFinancialReport"
  ParamsValue(mSAFTables, {"FRTaxonomy", "IsRegister"}) = True

  ParamsValue(mSAFTables, {"FRTaxonomyPeriod", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FRTaxonomyPeriod", "SystemDLL"}) = "SAFFinancialReport"
  ParamsValue(mSAFTables, {"FRTaxonomyPeriod", "IsRegister"}) = True

  ' FRTaxonomySubst gets only the two base settings.
  ParamsValue(mSAFTables, {"FRTaxonomySubst", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FRTaxonomySubst", "SystemDLL"}) = "SAFFinancialReport"

  ' FRTaxonomyType gets no IsRegister key, but it does get a MoveRow function entry like the
  ' description tables.
  ParamsValue(mSAFTables, {"FRTaxonomyType", "CanAdminister"}) = False
  ParamsValue(mSAFTables, {"FRTaxonomyType", "SystemDLL"}) = "SAFFinancialReport"
  ParamsValue(mSAFTables, {"FRTaxonomyType", "Functions", "MoveRow", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFuncMenu_NONE
  ParamsValue(mSAFTables, {"FRTaxonomyType", "Functions", "MoveRow", "FunctionType"}) = SAFFunctionTypeEnum.SAFFunc_DEFAULT

End Sub
End Class
