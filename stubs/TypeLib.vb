' Stand-in for the suite maker's type libraries Mellaria.SAF.SAFTypeLibNET and
' Mellaria.SAF.SAFParamsTypeLib, which can't be had: the interfaces and enums that the server's
' files use, with only the members they use. Names of one meaning share one value.

Namespace Mellaria.SAF.SAFParamsTypeLib

    Public Interface _ISAFParams
        Sub Clear()
        Function Count() As Integer
        Function Exists(ByVal pName As String) As Boolean
        Sub let_Item(Optional ByVal pName As String = "", Optional ByVal pValue As Object = 0)
        Property Item(Optional ByVal pName As String = "") As Object
        ReadOnly Property Name() As String
        Function GetEnumerator() As IEnumerator
        Sub Remove(ByVal pName As String)
    End Interface

    Public Interface ISAFParams
        Inherits _ISAFParams
    End Interface

End Namespace

Namespace Mellaria.SAF.SAFTypeLibNET

    Public Enum SAFServerAttributeEnum
        ' -1147, -1208, -1209, -1691, -1479 and 4 stay free: the setter stores such an index as
        ' the initialization code.
        safsaLogin = 100
        safsaInstallationPath
        safsaDataBaseUser
        safsaDataBaseInfo
        safsaSystemDatabase
        safsaDAOInfo
        safsaDefaultLanguage
        safsaLoginInfo
        safsaKeyStatus
        safsaDemoMode
        safsaIsInDemoMode
        safsaInvalidateStatistic
        safsaDocsCount
        safsaPayrollUsersCount
        safsaPersonnelUsersCount
        safsaQlikViewUsersCount
        safsaManuOrdersCount
        safsaDocs
        safsaExtRegs
        safsaDocImport
        safsaExcelImport
        safsaAdmin
        safsaAccountancy
        safsaInvoices
        safsaStore
        safsaCapitalAssets
        safsaPayroll
        safsaPayrollUsers
        safsaPersonnel
        safsaPersonnelUsers
        safsaQlikview
        safsaQlikviewUsers
        safsaManufacturing
        safsaManuOrders
        safsaPositioning
        safsaService
        safsaMutliCurrency
        safsaScreenDesign
        safsaFastFilter
        safsaMultiLanguage
        safsaVBAScripting
        safsaWEBLink
        safsaCOMServer
        safsaSQLServer
        safsaCosingRelations
        safsaBudgeting
        safsaEMail
        safsaMultiBase
        safsaIntrastat
        safsaFactoring
        safsaPDInvoiceTeleHansaEnabled
        safsaWImportEnabled
        safsaBookingImpExpEnabled
        safsaOtseKorrExpEnabled
        safsaTelemaEnabled
        safsaMobileJavaEnabled
        safsaKMA_PDA_Enabled
        safsaDocsFromDocsEnabled
        safsaTablesFrom139
        safsaEBills
        safsaFinanceCharge
        safsaSubscriptionDate
        safsaReportGratiyEngine
        SPD
        SLastWarningType
    End Enum

    Public Enum SAFLanguageEnum
        sLGLBase = 0
        safLngEst = 1
    End Enum

    Public Enum DBTypeEnum
        JET = 0
        conDBSAF = 0
        MSSQL_OLE_DB = 1
        conDBMSSQL = 1
        MSSQL_OLE_DB_2019 = 2
    End Enum

    Public Enum SAFRecordSetType
        conOpenOrdinary = 0
        sRecordSet = 0
        sReadOnly = 1
        SAF_RstInquiry = 1
        sReadOnlyNoLock = 2
        conOpenCompat = 4
        SAF_RstAdjmImport = 8
        ' &H10 asks InitObject to raise a failed Init.
        conOpenNoInit = &H40
    End Enum

    Public Enum ISAFConnectAttributeEnum
        saMSGLanguage = 1
    End Enum

    Public Enum ISAFObjectAttributeEnum
        sAttrFilter = 1
        conObjAttrSQL = 2
        conObjAttrSAFRecordSet = 3
        SAF_OaForceFBRead = 4
        SAF_OaForceFBUpdate = 5
    End Enum

    Public Enum ISAFFieldAttributeEnum
        SAF_FauAutoIncrement = 1
    End Enum

    Public Enum SAFDataType
        SAF_DTText = 0
        SAF_DTBinary = 3
        SAF_DTfulLink = 4
    End Enum

    Public Enum SQLExecuteEnum
        SAF_SeAdjmImport = 1
        SAF_SeNoLog = 2
    End Enum

    Public Enum SAFOptionModeEnum
        safSystemOption = 0
    End Enum

    <Flags>
    Public Enum AccessTypeEnum
        safAccessAll = &HFFFFF
    End Enum

    Public Enum enuSAFNotifies
        conSAFStartProgress = 1
        ImportAskProgressOpen = 1
        conSAFStepProgress = 2
        sncProgress = 2
        ImportAskProgressSetValue = 3
    End Enum

    Public Enum SAFFunctionMenuTypeEnum
        ' not shown
        None = 0
        Hide = 0
        No = 0
        SAFFuncMenu_NONE = 0
        SAFFunctionMenuDontShow = 0
        SAFMenuNone = 0
        SAFNoMenu = 0
        SAFNoMenuItem = 0
        menuNone = 0
        safFuncInvisible = 0
        saffmInvisible = 0
        saffmNone = 0
        sqFTMNHidden = 0
        ' left to the client
        NotDefined = 1
        SAFFMenuNotDefined = 1
        ' shown in the menu
        Yes = 2
        ToClient = 2
        safFuncVisible = 2
        saffmVisible = 2
        SAFMenuEverywhere = 2
        saffmtAlways = 2
        menuAll = 2
        sqFTMNAutoMenu = 2
        SAFExecute = 2
        FN_MENU_FUNCT = 2
        ' shown in a list or selection
        SAFFunctionMenuMenuList = 3
        safFuncList = 3
        SAFMenuSelected = 3
        saffmtLookup = 3
        SAFFunctionCurrentRecord = 3
        ' shown at the top level
        SAFFunctionMenuTopLevel = 4
        sqFTMNMainMenu = 4
        safFuncToolbar = 4
        ' shown among the add-ins, aggregates and processes
        AddInFunctionMenu = 5
        SAFFMenuAggr = 5
        FN_MENU_PROCESS = 5
        SAFReportMenuItem = 5
        SAFServerMenuItem = 5
        SAFUpdateMenu = 5
    End Enum

    Public Enum SAFFunctionTypeEnum
        ' runs on the client
        Client = 0
        CLIENT_PROCEDURE = 0
        SAFFunc_DEFAULT = 0
        SAFFunctionTypeStandard = 0
        Normal = 0
        SAFFTypeManual = 0
        sqFTypeMenu = 0
        ' runs on the server
        ToServer = 1
        SERVER_PROCEDURE = 1
        SAFFunctionTypeServerPrg = 1
        sdSAFFunction = 1
        SAFExecute = 1
        ' runs as SQL
        SAFSQLFunc = 2
        safFuncSQLProcedure = 2
        saffQuery = 2
        ' runs as Visual Basic
        SAFVBFunc = 3
        safFuncVisualBasic = 3
        ' table object functions
        saffTblObj = 4
        SystemFunction = 4
        SAFUpdateTableStruc = 4
        ' run after or before saving
        sdSAFWinAfterUpdate = 5
        sftSaveAfter = 5
        SAFFTypeAutomatic = 5
        SAFFunctionEverytimeObligatory = 5
        sftSaveBefore = 6
        SAFFunctionDictionaryObligatory = 6
        ' special and production functions
        Special = 7
        sqFTypeProd = 7
        functActOpen = 8
        functMakeOrdersNewStatus = 9
    End Enum

    Public Interface ISAFCallback
        Sub Notify(ByVal id As Integer, ByVal notifyType As enuSAFNotifies, ByVal message As String, Optional ByVal param As Object = Nothing)
    End Interface

    Public Interface ISAFField
        Enum SAFLinkAttr
            SAF_LatCodeIDLink = 1
        End Enum
        ReadOnly Property Name As String
        ReadOnly Property FType As SAFDataType
        ReadOnly Property Attributes(ByVal index As ISAFFieldAttributeEnum) As Object
        ReadOnly Property LinkObject As String
        ReadOnly Property LinkProperty As Object
        ReadOnly Property LinkAttributes As Integer
    End Interface

    Public Interface ISAFFields
        Inherits IEnumerable
        Default ReadOnly Property Item(ByVal name As String) As ISAFField
        Function Exists(ByVal name As String) As Boolean
    End Interface

    Public Interface ISAFObject
        Property Query As String
        Property Order As String
        Property Filter As String
        Property Attributes(ByVal index As ISAFObjectAttributeEnum) As Object
        Property SAFConnect As ISAFConnect
        ReadOnly Property SAFType As String
        Function Execute(ByVal name As String, Optional ByVal params As SAFParamsTypeLib.ISAFParams = Nothing) As Object
        Sub Init()
        ReadOnly Property EOF As Boolean
        ReadOnly Property BOF As Boolean
        Sub FirstRec()
        Sub NextRec()
        ReadOnly Property Count As Integer
        Property Field(ByVal name As String) As Object
        ReadOnly Property Fields As ISAFFields
        Function Find(ByVal criteria As String) As Boolean
        Sub AddNew()
        Sub Update()
    End Interface

    Public Interface ISAFConnect
        Property Parent As ISAFServer
        Property Attributes(ByVal index As ISAFConnectAttributeEnum) As Object
        ReadOnly Property UserID As Integer
        ReadOnly Property SAFUser As Object
        Sub CreateDatabase(ByVal dataPath As String, ByVal dataName As String, ByVal user As String, ByVal info As String, ByVal dataType As DBTypeEnum)
        Function SAFInit(ByVal dataSource As String, ByVal user As String, ByVal info As String, ByVal exclusiveOpen As Boolean, ByVal dbType As DBTypeEnum) As Boolean
        Sub SAFClose()
        Function GetOption(ByVal mode As SAFOptionModeEnum, ByVal category As String, ByVal name As String, ByVal defaultValue As Object, ByVal perUser As Boolean) As Object
        Sub SetOption(ByVal mode As SAFOptionModeEnum, ByVal category As String, ByVal name As String, ByVal value As Object, Optional ByVal perUser As Boolean = False)
        Sub ExecuteSQL(ByVal sql As String, Optional ByVal mode As SQLExecuteEnum = 0)
        Function Execute(ByVal name As String, Optional ByVal params As SAFParamsTypeLib.ISAFParams = Nothing) As Object
    End Interface

    Public Interface ISAFServer
        Property Attributes(ByVal index As SAFServerAttributeEnum) As Object
        ReadOnly Property SAFConnect As ISAFConnect
        ReadOnly Property StructureModificationDate As Date
        ReadOnly Property TableInfos As SAFParamsTypeLib.ISAFParams
        Function IsEnabled(ByVal objName As String) As Boolean
        Function newISAFParams() As SAFParamsTypeLib.ISAFParams
        Function InitObject(ByVal pQuery As String, Optional ByVal pOrder As String = "", Optional ByVal pFilter As String = "", Optional ByVal pFields As String = "", Optional ByVal pType As SAFRecordSetType = SAFRecordSetType.conOpenCompat) As ISAFObject
        Function SAFInit(ByVal dataSource As String, Optional ByVal user As String = "", Optional ByVal info As String = "", Optional ByVal exclusiveOpen As Boolean = False, Optional ByVal dbType As DBTypeEnum = DBTypeEnum.JET) As Boolean
        Function SAFClose() As Boolean
        Function Translate(ByVal text As String, ByVal fromLang As SAFLanguageEnum, ByVal toLang As SAFLanguageEnum) As String
        Function Execute(ByVal name As String, ByRef params As SAFParamsTypeLib.ISAFParams) As Object
        Function NewObject(ByRef obj As String) As ISAFObject
    End Interface

End Namespace
