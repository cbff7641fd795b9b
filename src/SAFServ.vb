' Tracks server state, decides which tables a caller may read, and caches counts of documents,
' payroll persons, personnel, flagged users and manufacturing orders. The constructor builds the
' table descriptions and enables every one. CheckAccess narrows a table only on every hundredth
' call: CheckKey re-reads the key from the database options, and CheckModuleAccess maps the
' table's SystemDLL to a key flag. While demo mode is on, no table is restricted. Option Compare
' Text makes every string comparison here case-insensitive, including the Select Case on module
' and table names.
Option Compare Text

Imports System.Runtime.InteropServices
Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.SAFParams
Imports Mellaria.SAF.SAFCrypto
Imports Mellaria.SAF.SAFSQLServer
Imports Mellaria.SAF.ServFunctions

<ClassInterface(ClassInterfaceType.AutoDual)>
<Guid("61446216-C194-4BBE-B553-F3D3ED12EACD")>
<ComVisible(True)>
<ProgId("SAFServer_NET.SAFServ")>
Partial Public Class SAFServ
    Implements ISAFServer

#Region "Member variables"
    Private mSAFConnect As ISAFConnect          ' from ISAFServer (as property SAFConnect)
    Private mDefaultLang As SAFLanguageEnum = SAFLanguageEnum.sLGLBase     ' from ISAFServer  
    Private mCallBack As ISAFCallback = Nothing  'from ISAFServer (as property ExternalCallBack)
    ''' <summary>
    ''' Starts True, so CheckAccess returns at once and CheckModuleAccess grants everything until
    ''' CheckKey sees an OK key status.
    ''' </summary>
    Private mDemoMode As Boolean = True          ' from ISAFServer (as property DemoMode)
    ''' <summary>
    ''' -1 means not yet counted. The count functions query once and then return the cached value.
    ''' </summary>
    Private mDocsCount As Integer = -1          ' cached result of DocsCount
    Private mPayrollUsersCount As Integer = -1  ' cached result of PayrollUsersCount
    Private mPersonnelUsersCount As Integer = -1 ' cached result of PersonnelUsersCount
    Private mQlikViewUsersCount As Integer = -1  ' cached result of QlikViewUsersCount
    Private mManufacturingOrdersCount As Integer = -1 ' cached result of ManufacturingOrdersCount
    Private mDuplicateUserError As Boolean      ' from ISAFServer (as property DuplicateUserError)
    ''' <summary>
    ''' Filled by CheckKey. CheckModuleAccess and CheckAccess read its module flags, MasterKey and
    ''' Status.
    ''' </summary>
    Private mKeyInfo As SAFKey.SAFLicInfo        ' key information
    Private mNoKeyCheck As Boolean              ' flag to skip the key check
    Private mLoginInfo As String                ' from ISAFServer (as property LoginInfo)
    Private mAppName As String                  ' from ISAFServer (as property AppName)
    Private mSAFTables As ISAFParams          ' in ISAFServer as property TableInfos 
    Private mInitializationCode As Integer      ' The code of the initialization
    Private mCheckAccessCalls As Integer 'Counts the calls of CheckAccess; the key is checked every 100 calls
    Private mRowsUpdated As Integer
#End Region 'Member variables

    Private Const SubscriptionDate As Date = #12/11/2020#

    Public Sub New()
        ' Must run first, because the loop below walks mSAFTables.
        Call FillTableInfos()

        ' Make all the tables accessible.
        Dim p As ISAFParams
        ' Starting with every table enabled means nothing is filtered until CheckAccess recomputes
        ' a table's flag.
        For Each p In mSAFTables
            ParamsValue(p, "Enabled") = True
        Next
    End Sub

    ''' <summary>
    ''' Sends a progress notice with the fixed code 1001 through the external callback. It does
    ''' nothing when no callback is set.
    ''' </summary>
    Private Sub Notify(Optional ByVal msg As String = "")
        If Not mCallBack Is Nothing Then
            Call mCallBack.Notify(1001, _
              enuSAFNotifies.sncProgress, msg, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Counts GDocument rows from the start date read below onward, or all rows when no such date
    ''' is found. The result is cached in mDocsCount.
    ''' </summary>
    Private Function DocsCount() As Integer
        If mDocsCount = -1 Then
            Dim Obj As ISAFObject

            Dim FiscalYearBegin As Date
            ' Rows come newest first. The code advances twice and reads the row it then stands on,
            ' so fewer rows leave FiscalYearBegin at its default Date.
            Obj = ISAFServer_InitObject("SELECT AccYearBegin FROM BRAccountingYear ORDER BY AccYearBegin DESC", "", "", "", SAFRecordSetType.sRecordSet)
            With Obj
                If Not .EOF Then
                    .NextRec()
                    If Not .EOF Then
                        .NextRec()
                        If Not .EOF Then
                            ' One day is added to the stored AccYearBegin before it is used as the
                            ' lower bound.
                            FiscalYearBegin = CDate(.Field("AccYearBegin")).AddDays(1)
                        End If
                    End If
                End If
            End With

            ' A default Date gives ToOADate() = 0, so this branch means no date was found and
            ' every document is counted.
            If CLng(FiscalYearBegin.ToOADate()) = 0 Then
                Obj = ISAFServer_InitObject("SELECT Count(*) AS C FROM GDocument", "", "", "", SAFRecordSetType.sRecordSet)
            Else
                Obj = ISAFServer_InitObject("SELECT Count(*) AS C FROM GDocument WHERE DocDate >= " & SQLDate(FiscalYearBegin, False, False), "", "", "", SAFRecordSetType.sRecordSet)
            End If
            With Obj
                ' There is no error handler here. A failing query propagates to the caller and
                ' leaves the cache at -1.
                mDocsCount = CInt(.Field("C"))
            End With
        End If
        Return mDocsCount
    End Function

    ''' <summary>
    ''' Same date lookup as DocsCount, but it counts distinct IDWRPerson values in holdback document
    ''' rows, using Obj.Count of the read-only result.
    ''' </summary>
    Private Function PayrollUsersCount() As Integer
        Dim FiscalYearBegin As Date
        Dim Obj As ISAFObject
        ' Any failure returns 0 without caching, so the next call queries again.
        On Error GoTo ErrHandler
1:          If mPayrollUsersCount = -1 Then
2:              Obj = ISAFServer_InitObject("SELECT AccYearBegin FROM BRAccountingYear ORDER BY AccYearBegin DESC", "", "", "", SAFRecordSetType.sRecordSet)
3:              With Obj
4:                  If Not .EOF Then
5:                      .NextRec()
6:                      If Not .EOF Then
7:                          .NextRec()
8:                          If Not .EOF Then
9:                              FiscalYearBegin = CDate(.Field("AccYearBegin")).AddDays(1)
10:                         End If
11:                     End If
12:                 End If
13:             End With
14:             If CLng(FiscalYearBegin.ToOADate()) = 0 Then
15:                 Obj = ISAFServer_InitObject("SELECT DISTINCT R.IDWRPerson FROM WDHoldback D INNER JOIN WDocumentRow R ON D.ID = R.IDWDocument", "", "", "", SAFRecordSetType.sReadOnly)
16:             Else
17:                 Obj = ISAFServer_InitObject("SELECT DISTINCT R.IDWRPerson FROM WDHoldback D INNER JOIN WDocumentRow R ON D.ID = R.IDWDocument WHERE D.DocDate >= " & SQLDate(FiscalYearBegin, False, False), "", "", "", SAFRecordSetType.sReadOnly)
18:             End If
19:             mPayrollUsersCount = Obj.Count
20:         End If
21:         PayrollUsersCount = mPayrollUsersCount
        Exit Function
ErrHandler:
22:         PayrollUsersCount = 0
    End Function

    ''' <summary>
    ''' Uses mSAFConnect.Parent rather than ISAFServer_InitObject. With an empty table it falls
    ''' through and returns the default Date. With a single row it returns Date.FromOADate(0).
    ''' </summary>
    Private Function GetPrevFiscalYear() As Date
        Dim Obj As ISAFObject
        Obj = mSAFConnect.Parent.InitObject("SELECT AccYearBegin FROM BRAccountingYear ORDER BY AccYearBegin DESC", "", "", "", SAFRecordSetType.sReadOnly)
        With Obj
            If Not .EOF Then
                .NextRec()
                If Not .EOF Then
                    .NextRec()
                    If Not .EOF Then
                        Return CDate(.Field("AccYearBegin")).AddDays(1)
                    End If
                    Return Date.FromOADate(0)
                End If
            End If
        End With
    End Function

    ''' <summary>
    ''' Counts WRPerson rows whose WorkEndDate year is below 1910 or whose WorkEndDate is on or
    ''' after GetPrevFiscalYear(). It reads without locks and caches the count in
    ''' mPersonnelUsersCount.
    ''' </summary>
    Private Function PersonnelUsersCount() As Integer
        Dim PrevFiscalYear As Date
        Dim Obj As ISAFObject
        ' Errors, including those from GetPrevFiscalYear, return 0 and leave the cache at -1.
        On Error GoTo ErrHandler
1:          If mPersonnelUsersCount = -1 Then
2:              PrevFiscalYear = GetPrevFiscalYear()
3:              Obj = mSAFConnect.Parent.InitObject("select count(*) as C" & vbCrLf & "from WRPerson with (nolock)" & vbCrLf & "where year(WorkEndDate) < 1910 or WorkEndDate >= " & SQLDate(PrevFiscalYear, False, False), "", "", "", SAFRecordSetType.sReadOnlyNoLock)
4:              mPersonnelUsersCount = CInt(Obj.Field("C"))
5:          End If
6:          PersonnelUsersCount = mPersonnelUsersCount
        Exit Function
ErrHandler:
7:          PersonnelUsersCount = 0
    End Function

    ''' <summary>
    ''' Counts SAFuser rows with a nonzero IsQVUser. On error it returns 0 uncached.
    ''' </summary>
    Private Function QlikViewUsersCount() As Integer
        Dim Obj As ISAFObject
        On Error GoTo ErrHandler
1:          If mQlikViewUsersCount = -1 Then
2:              Obj = ISAFServer_InitObject("SELECT Count(*) AS C FROM SAFuser WHERE IsQVUser <> 0", "", "", "", SAFRecordSetType.sReadOnly)
3:              mQlikViewUsersCount = CInt(Obj.Field("C"))
4:          End If
5:          QlikViewUsersCount = mQlikViewUsersCount
        Exit Function
ErrHandler:
6:          QlikViewUsersCount = 0
    End Function

    ''' <summary>
    ''' Counts MOOrder rows whose ExpectedDate is on or after the looked-up date. When no date is
    ''' found it counts all orders. Errors return 0 uncached.
    ''' </summary>
    Private Function ManufacturingOrdersCount() As Integer
        Dim FiscalYearBegin As Date
        Dim Obj As ISAFObject
        On Error GoTo ErrHandler
1:          If mManufacturingOrdersCount = -1 Then
2:              Obj = ISAFServer_InitObject("SELECT AccYearBegin FROM BRAccountingYear ORDER BY AccYearBegin DESC", "", "", "", SAFRecordSetType.sRecordSet)
3:              With Obj
4:                  If Not .EOF Then
5:                      .NextRec()
6:                      If Not .EOF Then
7:                          .NextRec()
8:                          If Not .EOF Then
9:                              FiscalYearBegin = CDate(.Field("AccYearBegin")).AddDays(1)
10:                         End If
11:                     End If
12:                 End If
13:             End With
14:             If CLng(FiscalYearBegin.ToOADate()) = 0 Then
15:                 Obj = ISAFServer_InitObject("SELECT Count(*) AS C FROM MOOrder", "", "", "", SAFRecordSetType.sReadOnly)
16:             Else
17:                 Obj = ISAFServer_InitObject("SELECT Count(*) AS C FROM MOOrder WHERE ExpectedDate >= " & SQLDate(FiscalYearBegin, False, False), "", "", "", SAFRecordSetType.sReadOnly)
18:             End If
19:             mManufacturingOrdersCount = CInt(Obj.Field("C"))
20:         End If
21:         ManufacturingOrdersCount = mManufacturingOrdersCount
        Exit Function
ErrHandler:
22:         ManufacturingOrdersCount = 0
    End Function

    ''' <summary>
    ''' Maps a table's SystemDLL module name to the matching flag of mKeyInfo. For example,
    ''' "SAFSales" returns mKeyInfo.Invoices.
    ''' </summary>
    Private Function CheckModuleAccess(ByVal pModule As String) As Boolean
        If mDemoMode Then
            Return True
        End If
        Select Case pModule
            Case "SAFAccount"
                Return mKeyInfo.Accountancy
            Case "SAFPayments", "SAFPurchase", "SAFSales"
                Return mKeyInfo.Invoices
            Case "SAFStore"
                Return mKeyInfo.Store
            Case "SAFCapitalAssets"
                Return mKeyInfo.CapitalAssets
            Case "SAFWages"
                Return mKeyInfo.Payroll
            Case "SAFPersonnel"
                Return mKeyInfo.Personnel
            Case "SAFPositioning"
                Return mKeyInfo.Positioning
            Case "SAFService"
                Return mKeyInfo.Service
            Case "SAFManufacturing"
                Return mKeyInfo.Manufacturing
            ' Module names not listed, including an empty SystemDLL, are always allowed.
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Restricts vObj when its table is disabled. The table's Enabled flag is recomputed only on
    ''' every hundredth counted call; the other calls use the stored flag. For example, calls 1 to
    ''' 99 keep the constructor's True flags, and call 100 runs CheckKey first.
    ''' </summary>
    Private Sub CheckAccess(ByRef vObj As ISAFObject, ByVal vObjName As String)
        Dim TableInfo As ISAFParams
1:          If mNoKeyCheck OrElse mDemoMode Then
2:              Exit Sub
3:          End If
        ' Set after the early exit. Any error from here on jumps to ErrHandler, and the sub ends
        ' without touching vObj.
        On Error GoTo ErrHandler
4:          If vObjName = "ISAFObject" OrElse vObjName = "SAFObjCache" Then
5:              Exit Sub
6:          End If
7:          mCheckAccessCalls += 1
8:          If mCheckAccessCalls Mod 100 = 0 Then
9:              Call CheckKey()
10:             TableInfo = ParamsObject(mSAFTables, vObjName)
11:             If CBool(ParamsValue(TableInfo, "SystemTable")) OrElse mKeyInfo.MasterKey Then
12:                 ParamsValue(TableInfo, "Enabled") = True
13:             Else
14:                 ParamsValue(TableInfo, "Enabled") = CheckModuleAccess(CStr(ParamsValue(TableInfo, "SystemDLL")))
15:             End If
16:             If Not mDemoMode Then
17:                 Select Case vObjName
                    ' When the key is valid, the budgeting flag replaces the module result for
                    ' this table.
                    Case "BQBudget"
18:                         ParamsValue(TableInfo, "Enabled") = mKeyInfo.Budgeting
                    ' When the key is valid, the ClosingRelations flag replaces the module result
                    ' for this table.
                    Case "BQClosingRelation"
19:                         ParamsValue(TableInfo, "Enabled") = mKeyInfo.ClosingRelations
20:                 End Select
21:             End If
22:         End If
23:         If vObjName = "GDContract" Then
24:             If Not CBool(ParamsValue(mSAFTables, vObjName, "Enabled")) Then
25:                 ParamsValue(mSAFTables, vObjName, "Enabled") = True
26:             End If
27:         End If
28:         If Not CBool(ParamsValue(mSAFTables, vObjName, "Enabled")) Then
29:             If mSAFTables.Exists(vObjName) Then
30:                 vObj.Attributes(ISAFObjectAttributeEnum.sAttrFilter) = "1=0"
31:             End If
32:         End If
' Errors end here silently, so a failure leaves vObj unfiltered.
ErrHandler:
    End Sub

    ''' <summary>
    ''' Re-parses the key from the "Database"/"Info" option on each call. Any status other than
    ''' sLicOK switches on demo mode, which turns off later table restrictions.
    ''' </summary>
    Private Sub CheckKey()
        mKeyInfo = SAFKey.FillKeyInfo(CStr(mSAFConnect.GetOption(0, "Database", "Info", "", False)))
        If mKeyInfo.Status <> SAFKey.SAFLicStateEnum.sLicOK Then
            mDemoMode = True
        Else
            mDemoMode = False
        End If
    End Sub

    ''' <summary>
    ''' Returns a new, separate ISAFParamsImpl on every call.
    ''' </summary>
    Private Function ISAFServer_newISAFParams() As ISAFParams Implements ISAFServer.newISAFParams
        Return New ISAFParamsImpl()
    End Function
End Class
