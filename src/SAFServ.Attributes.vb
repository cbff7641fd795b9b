' Exposes the server's licence flags, limits and configuration through one index-keyed Attributes
' property that implements ISAFServer.Attributes, plus a default property that forwards to it so
' callers can write server(index). Most reads return fields of mKeyInfo, some adjusted by
' mDemoMode, while database connection settings are read from and written to the per-user VB
' program settings store via GetSetting and SaveSetting. Selected reads call CheckKey first to
' refresh the key state, some on every call and some only on every 200th read counted by a shared
' static counter. The file also hands out the connection and table parameter objects and decides
' whether a named object is enabled from those table parameters, with text comparison making the
' names case-insensitive.
Option Compare Text

Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.SAFTypeLibNET
Imports Newtonsoft.Json
Imports Mellaria.SAF.ServFunctions

Partial Public Class SAFServ
    Implements ISAFServer

    Private Property ISAFServer_Attributes(ByVal index As SAFServerAttributeEnum) As Object Implements ISAFServer.Attributes
        Get
            ' A Static local keeps its value between calls on this instance and is incremented on
            ' every read of any index, so the every-200th checks below fire only when the 200th,
            ' 400th and later reads happen to ask for one of those indexes.
            Static Counter As Integer

            Counter += 1
            Select Case index
                Case SAFServerAttributeEnum.safsaLogin
                    ' Refreshes the key state before the master key is returned, so the value
                    ' reflects the latest check rather than whatever was loaded earlier.
                    Call CheckKey()
                    Return mKeyInfo.MasterKey
                Case SAFServerAttributeEnum.safsaInstallationPath
                    Return My.Application.Info.DirectoryPath
                Case SAFServerAttributeEnum.safsaDataBaseUser
                    ' GetSetting falls back to "admin" when no user has been saved; the other
                    ' database settings below fall back to an empty string.
                    Return GetSetting("SAFServer", "Database", "User", "admin")
                Case SAFServerAttributeEnum.safsaDataBaseInfo
                    Return GetSetting("SAFServer", "Database", "Info", "")
                Case SAFServerAttributeEnum.safsaSystemDatabase
                    Return GetSetting("SAFServer", "Database", "SystemDB", "")
                Case SAFServerAttributeEnum.safsaDAOInfo
                    Return GetSetting("SAFServer", "Database", "DAOInfo", "")
                Case SAFServerAttributeEnum.safsaDefaultLanguage
                    Return mDefaultLang
                Case SAFServerAttributeEnum.safsaKeyStatus
                    Return mKeyInfo.Status
                Case SAFServerAttributeEnum.safsaDocsCount
                    Return DocsCount()
                Case SAFServerAttributeEnum.safsaPayrollUsersCount
                    Return PayrollUsersCount()
                Case SAFServerAttributeEnum.safsaPersonnelUsersCount
                    Return PersonnelUsersCount()
                Case SAFServerAttributeEnum.safsaQlikViewUsersCount
                    Return QlikViewUsersCount()
                Case SAFServerAttributeEnum.safsaManuOrdersCount
                    Return ManufacturingOrdersCount()
                Case SAFServerAttributeEnum.safsaDocs
                    ' In demo mode the key is checked on every read of this index, otherwise only
                    ' on every 200th read of the counter.
                    If mDemoMode OrElse Counter Mod 200 = 0 Then Call CheckKey()
                    If mDemoMode Then
                        Return 500
                    Else
                        ' Demo mode always reports 500 regardless of the key; otherwise a DocCount
                        ' of 0 is reported as 2000000000 and any other value is passed through
                        ' unchanged.
                        If mKeyInfo.DocCount = 0 Then Return 2000000000 Else Return mKeyInfo.DocCount
                    End If
                Case SAFServerAttributeEnum.safsaExtRegs
                    Return mKeyInfo.ExtRegs
                Case SAFServerAttributeEnum.safsaDocImport
                    Call CheckKey()
                    Return mKeyInfo.DocImport
                Case SAFServerAttributeEnum.safsaExcelImport
                    Return mKeyInfo.ExcelImport
                Case SAFServerAttributeEnum.safsaAdmin
                    Return mKeyInfo.Admin
                Case SAFServerAttributeEnum.safsaAccountancy
                    Return mKeyInfo.Accountancy
                Case SAFServerAttributeEnum.safsaInvoices
                    Return mKeyInfo.Invoices
                Case SAFServerAttributeEnum.safsaStore
                    Return mKeyInfo.Store
                Case SAFServerAttributeEnum.safsaCapitalAssets
                    Return mKeyInfo.CapitalAssets
                Case SAFServerAttributeEnum.safsaPayroll
                    Return mKeyInfo.Payroll
                Case SAFServerAttributeEnum.safsaPayrollUsers
                    If Counter Mod 200 = 0 Then Call CheckKey()
                    If mDemoMode Then
                        Return 9999
                    Else
                        ' A stored 9999 is mapped to 1000000, so a key holding 9999 reports
                        ' 1000000 while one holding 25 reports 25; the personnel and QlikView user
                        ' limits below use the same mapping, and demo mode reports 9999.
                        If mKeyInfo.PayrollUsers = 9999 Then Return 1000000 Else Return mKeyInfo.PayrollUsers
                    End If
                Case SAFServerAttributeEnum.safsaPersonnel
                    Return mKeyInfo.Personnel
                Case SAFServerAttributeEnum.safsaPersonnelUsers
                    If Counter Mod 200 = 0 Then Call CheckKey()
                    If mDemoMode Then
                        Return 9999
                    Else
                        If mKeyInfo.PersonnelUsers = 9999 Then Return 1000000 Else Return mKeyInfo.PersonnelUsers
                    End If
                Case SAFServerAttributeEnum.safsaQlikview
                    ' Demo mode grants this feature even when the key itself does not.
                    Return CBool((mKeyInfo.QlikView OrElse mDemoMode))
                Case SAFServerAttributeEnum.safsaQlikviewUsers
                    If Counter Mod 200 = 0 Then Call CheckKey()
                    If mDemoMode Then
                        Return 9999
                    Else
                        If mKeyInfo.QlikViewUsers = 9999 Then Return 1000000 Else Return mKeyInfo.QlikViewUsers
                    End If
                Case SAFServerAttributeEnum.safsaManufacturing
                    Return mKeyInfo.Manufacturing
                Case SAFServerAttributeEnum.safsaManuOrders
                    If Counter Mod 200 = 0 Then Call CheckKey()
                    If mDemoMode Then
                        Return 100
                    Else
                        ' Here the mapped value is 999 rather than 9999: a stored 999 reports
                        ' 10000000, and demo mode reports 100.
                        If mKeyInfo.ManufacturingOrders = 999 Then Return 10000000 Else Return mKeyInfo.ManufacturingOrders
                    End If
                Case SAFServerAttributeEnum.safsaPositioning
                    Return mKeyInfo.Positioning
                Case SAFServerAttributeEnum.safsaService
                    Return mKeyInfo.Service
                Case SAFServerAttributeEnum.safsaMutliCurrency
                    Return mKeyInfo.MultiCurrency
                Case SAFServerAttributeEnum.safsaScreenDesign
                    Return CBool((mKeyInfo.ScreenDesign OrElse mDemoMode))
                Case SAFServerAttributeEnum.safsaFastFilter
                    Return CBool((mKeyInfo.ScreenDesign OrElse mDemoMode))
                Case SAFServerAttributeEnum.safsaMultiLanguage
                    Return mKeyInfo.MultiLanguage
                Case SAFServerAttributeEnum.safsaVBAScripting
                    Return mKeyInfo.VBAScripting
                Case SAFServerAttributeEnum.safsaWEBLink
                    Return mKeyInfo.WEBLink
                Case SAFServerAttributeEnum.safsaCOMServer
                    Return False
                Case SAFServerAttributeEnum.safsaSQLServer
                    Return mKeyInfo.SQLServer
                Case SAFServerAttributeEnum.safsaCosingRelations
                    Return mKeyInfo.ClosingRelations
                Case SAFServerAttributeEnum.safsaBudgeting
                    Return mKeyInfo.Budgeting
                Case SAFServerAttributeEnum.safsaEMail
                    Return mKeyInfo.EMail
                Case SAFServerAttributeEnum.safsaMultiBase
                    Return mKeyInfo.MultiBase
                Case SAFServerAttributeEnum.safsaIntrastat
                    Return mKeyInfo.Intrastat
                Case SAFServerAttributeEnum.safsaFactoring
                    Return mKeyInfo.Factoring
                Case SAFServerAttributeEnum.safsaPDInvoiceTeleHansaEnabled
                    Return mKeyInfo.PDInvoiceTeleHansaEnabled
                Case SAFServerAttributeEnum.safsaWImportEnabled
                    Return mKeyInfo.WImportEnabled
                Case SAFServerAttributeEnum.safsaBookingImpExpEnabled
                    Return mKeyInfo.BookingImpExpEnabled
                Case SAFServerAttributeEnum.safsaOtseKorrExpEnabled
                    Return mKeyInfo.OtseKorrExpEnabled
                Case SAFServerAttributeEnum.safsaTelemaEnabled
                    Return mKeyInfo.TelemaEnabled
                Case SAFServerAttributeEnum.safsaMobileJavaEnabled
                    Return mKeyInfo.MobileJavaEnabled
                Case SAFServerAttributeEnum.safsaKMA_PDA_Enabled
                    Return mKeyInfo.KMA_PDA_Enabled
                Case SAFServerAttributeEnum.safsaDocsFromDocsEnabled
                    Return mKeyInfo.ReceiptDFromConsignmentD
                Case SAFServerAttributeEnum.safsaTablesFrom139
                    Return mKeyInfo.AdminTables
                Case SAFServerAttributeEnum.safsaEBills
                    Return mKeyInfo.E_Bills
                Case SAFServerAttributeEnum.safsaFinanceCharge
                    Return mKeyInfo.FinanceCharge
                Case SAFServerAttributeEnum.safsaSubscriptionDate
                    Return mKeyInfo.SubscriptionDate
                Case SAFServerAttributeEnum.safsaIsInDemoMode
                    Call CheckKey()
                    ' After a fresh key check this reports True only when the key's subscription
                    ' date is earlier than the class's SubscriptionDate value; equal or later
                    ' dates give False.
                    If mKeyInfo.SubscriptionDate < SubscriptionDate Then
                        Return True
                    Else
                        Return False
                    End If
                Case SAFServerAttributeEnum.safsaReportGratiyEngine
                    Call CheckKey()
                    If mKeyInfo.IsRented Then
                        ' The fixed booking date system option is read as an OLE Automation date
                        ' number, with 0 as the default, and the next line lifts any date before
                        ' today up to today.
                        Dim BookingDate As Date = Date.FromOADate(CDbl(mSAFConnect.GetOption(SAFOptionModeEnum.safSystemOption, "DateFixed", "Booking", 0, False)))
                        If Today > BookingDate Then BookingDate = Today
                        ' Returns the whole days the subscription date lies behind the later of
                        ' today and the booking date; for example, a subscription date 10 days
                        ' before today with an earlier booking date gives 10, while keys that are
                        ' not rented or dates not behind give 0.
                        If mKeyInfo.SubscriptionDate < BookingDate Then
                            Return DateDiff(DateInterval.Day, mKeyInfo.SubscriptionDate, BookingDate)
                        Else
                            Return 0
                        End If
                    Else
                        Return 0
                    End If
                Case SAFServerAttributeEnum.safsaDemoMode
                    If Counter Mod 200 = 0 Then Call CheckKey()
                    Return mDemoMode
                ' Unlisted indexes read as False rather than raising an error, so callers always
                ' get a value back.
                Case Else
                    Return False
            End Select
        End Get
        Set(ByVal Value As Object)
            ' Only the listed indexes change stored state; the database settings are written to
            ' the same section and keys the getter reads, so a later read returns the new value.
            Select Case index
                Case SAFServerAttributeEnum.safsaDataBaseUser
                    Call SaveSetting("SAFServer", "Database", "User", Value)
                Case SAFServerAttributeEnum.safsaDataBaseInfo
                    Call SaveSetting("SAFServer", "Database", "Info", Value)
                Case SAFServerAttributeEnum.safsaSystemDatabase
                    Call SaveSetting("SAFServer", "Database", "SystemDB", Value)
                Case SAFServerAttributeEnum.safsaDAOInfo
                    Call SaveSetting("SAFServer", "Database", "DAOInfo", Value)
                Case SAFServerAttributeEnum.safsaDefaultLanguage
                    ' CInt raises an exception when Value cannot be converted to an integer,
                    ' leaving the previous language in place.
                    mDefaultLang = CInt(Value)
                Case SAFServerAttributeEnum.safsaLoginInfo
                    mLoginInfo = CStr(Value)
                Case SAFServerAttributeEnum.safsaInvalidateStatistic
                    ' Sets all five statistic fields to -1 in one step, so none of them keeps a
                    ' value from before the invalidation.
                    mDocsCount = -1
                    mPayrollUsersCount = -1
                    mPersonnelUsersCount = -1
                    mQlikViewUsersCount = -1
                    mManufacturingOrdersCount = -1
                Case Else
                    ' Any other index, including ones that are only meaningful for reading, is not
                    ' rejected: the index itself is stored in mInitializationCode and Value is
                    ' ignored.
                    mInitializationCode = index
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Default property, so callers can index the object directly; casting to ISAFServer routes
    ''' both get and set through the private implementation above, keeping the selection logic in
    ''' one place.
    ''' </summary>
    Default Public Property Attributes(ByVal index As SAFServerAttributeEnum) As Object
        Get
            Return CType(Me, ISAFServer).Attributes(index)
        End Get
        Set(ByVal Value As Object)
            CType(Me, ISAFServer).Attributes(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same connection object that the booking-date read above queries for system
    ''' options.
    ''' </summary>
    Public ReadOnly Property SAFConnect() As ISAFConnect Implements ISAFServer.SAFConnect
        Get
            Return mSAFConnect
        End Get
    End Property

    Public ReadOnly Property TableInfos() As ISAFParams Implements ISAFServer.TableInfos
        Get
            Return mSAFTables
        End Get
    End Property

    Private Function ISAFServer_IsEnabled(ByVal objName As String) As Boolean Implements ISAFServer.IsEnabled
        ' Because of Option Compare Text this match ignores case, so "isafobject" is also always
        ' enabled without consulting the table parameters.
        If objName = "ISAFObject" Then Return True
        ' CBool converts the stored Enabled parameter for the named object; a value that cannot be
        ' converted to Boolean raises an exception instead of returning False.
        Return CBool(ParamsValue(mSAFTables, objName, "Enabled"))
    End Function
End Class
