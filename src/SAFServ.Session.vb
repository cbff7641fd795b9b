' Runs a server session: SAFInit creates a connection for the chosen database type, opens it and
' rejects a database whose structure is newer than this client. It then reads the licence key and
' checks the login against the initialization code, licence flags, duplicate and concurrent user
' counts and subscription state, before enabling tables. A login is marked by writing the login
' info into SAFUser.MODE1, and SAFClose clears that mark again. Execute's AppName command stores
' the name that SAFInit passes on to the connection, so it has to run before SAFInit. Option
' Compare Text makes the string comparisons and Select Case matches here case-insensitive.
Option Compare Text

Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.ServFunctions
Imports System.Runtime.InteropServices

Partial Public Class SAFServ
    Implements ISAFServer


    ''' <summary>
    ''' Returns True when every check passes. Each failing check switches to On Error GoTo 0 and
    ''' calls Err.Raise with its own code, so the error reaches the caller.
    ''' </summary>
    Private Function ISAFServer_SAFInit(ByVal dataSource As String, Optional ByVal user As String = "", Optional ByVal info As String = "", Optional ByVal exclusiveOpen As Boolean = False, Optional ByVal dbType As DBTypeEnum = DBTypeEnum.JET) As Boolean Implements ISAFServer.SAFInit
        Dim lastStrucChange As Integer

        ' An empty login info becomes "1", which the duplicate-user query below treats as "exclude
        ' nothing".
        If mLoginInfo = "" Then
            mLoginInfo = "1"
        End If

        Select Case mInitializationCode
            ' Only these initialization codes are accepted, so mInitializationCode must be set
            ' before SAFInit is called. Any other value raises before a connection is created.
            Case -1147, -1208, -1209, -1691, -1479, 4
            Case Else
                On Error GoTo 0
                Err.Clear()
                Err.Source = "SAFServer"
                Err.Description = "Incorrect SAFServer initialization"
                Err.Raise(-2147220884)
                Return False
        End Select

        Select Case dbType
            Case DBTypeEnum.MSSQL_OLE_DB
                ' MSSQL_OLE_DB loads the connection type at run time from an assembly file named
                ' as a string. The 2019 type is referenced directly. Every other dbType, including
                ' the JET default, throws NotImplementedException.
                mSAFConnect = CType(Activator.CreateInstanceFrom("SAFSQLServerNETF.dll", "SAFSQLServerNETF.SAFSQLConnect").Unwrap(), ISAFConnect)
            Case DBTypeEnum.MSSQL_OLE_DB_2019
                mSAFConnect = New SAFSQLServer.SAFSQLConnect
            Case Else
                Throw New NotImplementedException
        End Select

        With mSAFConnect
            ' Parent and the message language are set before the connection's own SAFInit runs, so
            ' messages raised while it opens use the default language.
            .Parent = Me
            .Attributes(ISAFConnectAttributeEnum.saMSGLanguage) = mDefaultLang

            ' The application name is sent only if an earlier Execute "AppName" call stored one.
            If mAppName <> "" Then
                Dim lParams As ISAFParams = ISAFServer_newISAFParams()
                SAFServFunctions.ParamsValue(lParams, "AppName") = mAppName
                .Execute("AppName", lParams)

            End If

            ' For code -1209, errors raised while opening are ignored and initialization
            ' continues. For all other codes they reach the caller.
            If mInitializationCode = -1209 Then
                On Error Resume Next
                .SAFInit(dataSource, user, info, exclusiveOpen, dbType)
                On Error GoTo 0
            Else
                .SAFInit(dataSource, user, info, exclusiveOpen, dbType)
            End If

            ' The stored date defaults to "0" and is compared with the client's date as a whole
            ' OLE Automation day. For example, a stored 45000 against a client value of 44990
            ' means the database is newer, so the connection is closed and released.
            lastStrucChange = .GetOption(SAFOptionModeEnum.safSystemOption, "Database", "LastStrucChange", "0", False)

            If lastStrucChange > CInt(StructureModificationDate.ToOADate) Then
                .SAFClose()
                mSAFConnect = Nothing

                On Error GoTo 0
                Err.Clear()
                Err.Source = "SAFServer"
                Select Case mDefaultLang
                    Case SAFLanguageEnum.safLngEst
                        Err.Description = "Programmiversioon vajab uuendamist!"
                    Case Else
                        Err.Description = "Old database client!"
                End Select
                Err.Raise(-2147220876) 'Incorrect program version !
                Return False
            End If
        End With

        ' From here on, unexpected runtime errors jump to L15. Each explicit check resets to GoTo
        ' 0 first, so its own error is raised to the caller instead.
        On Error GoTo L15

        mKeyInfo = SAFKey.FillKeyInfo(mSAFConnect.GetOption(0, "Database", "Info", "", False))

        ' Demo mode is assumed until a valid licence is confirmed.
        mDemoMode = True
        If mKeyInfo.Status <> SAFKey.SAFLicStateEnum.sLicOK Then
            ' Without a valid licence, the web initialization codes still require a web user.
            ' Every other code marks the user as logged in by writing the login info into MODE1.
            If mInitializationCode = -1691 OrElse mInitializationCode = -1208 OrElse mInitializationCode = -1209 Then
                With ISAFServer_InitObject("SELECT IsWEBUser FROM SAFUser WHERE ID=" & mSAFConnect.UserID, "", "", "")
                    If Not CBool(.Field("IsWEBUser")) Then
                        On Error GoTo 0
                        Err.Clear()
                        Err.Source = "SAFServer"
                        Err.Description = "WEB user required"
                        Err.Raise(-2147220874) 'WEB user required
                        Return False
                    End If
                End With
            Else
                mSAFConnect.ExecuteSQL("UPDATE SAFUser SET MODE1 = '" & Replace(mLoginInfo, "'", "''") & "' WHERE ID = " & mSAFConnect.UserID,)
            End If
        Else
            mDemoMode = False
            ' Code -1147 is allowed only with a key that has Replication.
            If mInitializationCode = -1147 AndAlso Not mKeyInfo.Replication Then
                On Error GoTo 0
                Err.Clear()
                Err.Source = "SAFServer"
                Err.Description = "Incorrect SAFServer initialization"
                Err.Raise(-2147220884)
                Return False
            End If

            ' Counts other logins under the same name whose MODE1 is set (not empty, not '0', not
            ' null). Unless the login info is "1", rows carrying this session's own login info are
            ' excluded. For example, login "A7" while another row with that name holds "B2" gives
            ' a count of 1 and fails unless the key is MasterKey. mDuplicateUserError tells
            ' SAFClose not to clear MODE1.
            If mInitializationCode <> -1147 Then
                mDuplicateUserError = False
                With ISAFServer_InitObject("SELECT Count(*) As C FROM SAFUser WHERE MODE1 <> '' AND MODE1 <> '0' AND MODE1 Is Not Null AND Name = '" _
                                           & Replace(Trim(user), "'", "''") & "'" & If(mLoginInfo <> "1", " AND MODE1 <> '" & Replace(mLoginInfo, "'", "''") & "'", ""), "", "", "")
                    If CInt(.Field("C")) > 0 AndAlso Not mKeyInfo.MasterKey Then
                        mDuplicateUserError = True
                        On Error GoTo 0
                        Err.Clear()
                        Err.Source = "SAFServer"
                        Err.Description = "Duplicate users"
                        Err.Raise(-2147220875)
                        Return False
                    End If
                End With
            End If
            ' A UserCount of 0 skips the limit. This login has not written its mark yet, so with
            ' UserCount 5 and five rows already marked, the login is refused.
            If mKeyInfo.UserCount > 0 Then
                With ISAFServer_InitObject("SELECT Count(*) As C FROM SAFUser WHERE MODE1 <> '' AND MODE1 <> '0' AND MODE1 Is Not Null", "", "", "")
                    If CInt(.Field("C")) >= mKeyInfo.UserCount AndAlso Not mKeyInfo.MasterKey Then
                        On Error GoTo 0
                        Err.Clear()
                        Err.Source = "SAFServer"
                        Err.Description = "Too many concurrent users!"
                        Err.Raise(-2147220878)
                        Return False
                    End If
                End With
            End If

            ' Code 4 needs VBAScripting, -1691 needs WEBLink, and -1208 or -1209 need WEBOrders.
            If mInitializationCode = 4 AndAlso Not mKeyInfo.VBAScripting Then
                On Error GoTo 0
                Err.Clear()
                Err.Source = "SAFServer"
                Err.Description = "Incorrect SAFServer initialization"
                Err.Raise(-2147220884)
                Return False
            End If

            If mInitializationCode = -1691 AndAlso Not mKeyInfo.WEBLink Then
                On Error GoTo 0
                Err.Clear()
                Err.Source = "SAFServer"
                Err.Description = "Incorrect SAFServer initialization"
                Err.Raise(-2147220884)
                Return False
            End If

            If mInitializationCode = -1208 OrElse mInitializationCode = -1209 Then
                If Not mKeyInfo.WEBOrders Then
                    On Error GoTo 0
                    Err.Clear()
                    Err.Source = "SAFServer"
                    Err.Description = "Incorrect SAFServer initialization"
                    Err.Raise(-2147220884)
                    Return False
                End If
            End If
            ' The 2019 connection without the SQLServer licence flag is accepted only when the
            ' server reports itself as MSDE or as an evaluation edition.
            If dbType = DBTypeEnum.MSSQL_OLE_DB_2019 AndAlso Not mKeyInfo.SQLServer Then
                If Not CBool(mSAFConnect.Execute("IsMSDE", Nothing)) AndAlso Not CBool(mSAFConnect.Execute("IsEvaluation", Nothing)) Then
                    On Error GoTo 0
                    Err.Clear()
                    Err.Source = "SAFServer"
                    Err.Description = "Access denied by licence"
                    Err.Raise(-2147220877)
                    Return False
                End If
            End If

            ' A set subscription flag, or a warning type above 30, blocks the login.
            If CBool(Me.Attributes(SAFServerAttributeEnum.SPD)) Then
                On Error GoTo 0
                Err.Clear()
                Err.Source = "SAFServer"
                Err.Description = "Subscription expired"
                Err.Raise(-2147220785)
                Return False
            End If
            If CInt(Me.Attributes(SAFServerAttributeEnum.SLastWarningType)) > 30 Then
                On Error GoTo 0
                Err.Clear()
                Err.Source = "SAFServer"
                Err.Description = "Rent expired"
                Err.Raise(-2147220783)
                Return False
            End If

            ' The user is marked as logged in only after every licence check has passed, so a
            ' refused login leaves MODE1 untouched.
            If mInitializationCode = -1691 OrElse mInitializationCode = -1208 OrElse mInitializationCode = -1209 Then
                With ISAFServer_InitObject("SELECT IsWEBUser FROM SAFUser WHERE ID=" & mSAFConnect.UserID, "", "", "")
                    If Not CBool(.Field("IsWEBUser")) Then
                        On Error GoTo 0
                        Err.Clear()
                        Err.Source = "SAFServer"
                        Err.Description = "WEB user required"
                        Err.Raise(-2147220874) 'WEB user required
                        Return False
                    End If
                End With
            Else
                mSAFConnect.ExecuteSQL("UPDATE SAFUser SET MODE1 = '" & Replace(mLoginInfo, "'", "''") & "' WHERE ID = " & mSAFConnect.UserID,)
            End If

            mDemoMode = False

            ' A table is enabled if it is a system table or the key is MasterKey. Otherwise its
            ' SystemDLL module access decides. BQBudget and BQClosingRelation are then overridden
            ' by their own licence flags, even under MasterKey.
            For Each lSAFTable As ISAFParams In mSAFTables
                If CBool(ParamsValue(lSAFTable, "SystemTable")) OrElse mKeyInfo.MasterKey Then
                    ParamsValue(lSAFTable, "Enabled") = True
                Else
                    ParamsValue(lSAFTable, "Enabled") = CheckModuleAccess(CStr(ParamsValue(lSAFTable, "SystemDLL")))
                End If
                Select Case lSAFTable.Name
                    Case "BQBudget"
                        ParamsValue(lSAFTable, "Enabled") = mKeyInfo.Budgeting
                    Case "BQClosingRelation"
                        ParamsValue(lSAFTable, "Enabled") = mKeyInfo.ClosingRelations
                End Select
            Next
        End If

        Return True

' Reached only through On Error GoTo L15. It puts the session back into demo mode and reports
' failure.
L15:
        mDemoMode = True
        Return False

    End Function


    ''' <summary>
    ''' Errors are ignored, so closing always returns True. Clearing MODE1 frees this user's
    ''' concurrent-login slot. It is skipped after a duplicate-user failure, because that login
    ''' never wrote its own mark.
    ''' </summary>
    Private Function ISAFServer_SAFClose() As Boolean Implements ISAFServer.SAFClose
        On Error Resume Next
        If Not mDuplicateUserError AndAlso mSAFConnect IsNot Nothing Then
            mSAFConnect.ExecuteSQL("UPDATE SAFUser SET MODE1 = '' WHERE ID = " & mSAFConnect.UserID,)
        End If

        If mSAFConnect IsNot Nothing Then
            mSAFConnect.SAFClose()
            mSAFConnect = Nothing
        End If
        Return True
    End Function


    ''' <summary>
    ''' Passes the text and both languages to the connection's "Translate" command, so it needs a
    ''' connection opened by SAFInit.
    ''' </summary>
    Private Function ISAFServer_Translate(ByVal text As String, ByVal fromLang As SAFLanguageEnum, ByVal toLang As SAFLanguageEnum) As String Implements ISAFServer.Translate
        Dim lParams As ISAFParams = ISAFServer_newISAFParams()
        ParamsValue(lParams, "From") = fromLang
        ParamsValue(lParams, "To") = toLang
        ParamsValue(lParams, "Text") = text
        Return CStr(mSAFConnect.Execute("Translate", lParams))
    End Function


    ''' <summary>
    ''' Errors are returned as their description text instead of being raised. A "CallBack" entry in
    ''' any params is stored before dispatch. The creation commands return "OK", while "AppName" and
    ''' unknown names return 0.
    ''' </summary>
    Private Function ISAFServer_Execute(ByVal name As String, ByRef params As ISAFParams) As Object Implements ISAFServer.Execute
        On Error GoTo errLbl

        If params IsNot Nothing AndAlso params.Exists("CallBack") Then
            mCallBack = ParamsValue(params, "CallBack")
        End If

        Select Case name
            Case "AppName"
                ' The name is trimmed before it is stored. It has an effect only if this runs
                ' before SAFInit, which sends it to the new connection.
                mAppName = Trim(CStr(ParamsValue(params, "AppName")))
            Case "CreateDatabase"
                Me.CreateDatabase(
                    CStr(ParamsValue(params, "DataPath")),
                    CStr(ParamsValue(params, "DataName")),
                    CType(ParamsValue(params, "DataType"), DBTypeEnum),
                    CStr(ParamsValue(params, "User")),
                    CStr(ParamsValue(params, "UserInfo")))
                Return "OK"
            Case "CreateSAFSystem"
                Me.CreateSAFSystem()
                Return "OK"
            Case "CreateSAFDatabase"
                Me.CreateSAFDatabase()
                Return "OK"
            Case "CreateSAFQueries"
                Me.CreateSAFQueries(params)
                Return "OK"
        End Select
        Return 0


errLbl:
        Return Err.Description

    End Function


End Class
