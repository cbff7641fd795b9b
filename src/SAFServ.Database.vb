' Builds data objects from query strings, and creates or rebuilds a database schema. InitObject
' turns a raw SELECT or EXECUTE statement, a plain object name, or a name followed by a {…} SQL
' part into an ISAFObject. It then applies order, filter and field list and calls Init.
' CreateDatabase swaps in a new connection object, creates the database, runs CreateSAFDatabase,
' CreateSAFSystem and CreateSAFQueries in that order, adds the first user, and restores the
' previous connection. The public members at the end forward to the interface implementations.
Option Compare Text

Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.ServFunctions.SAFServFunctions
Imports Mellaria.SAF.SAFTypeLibNET

Partial Public Class SAFServ
	Implements Mellaria.SAF.SAFTypeLibNET.ISAFServer

	''' <summary>
	''' Runs at most two passes. If the first pass yields no object, pQuery becomes "SELECT * FROM "
	''' &amp; pQuery, so the second pass always takes the raw-SQL branch. For example, "Orders" with
	''' no matching object is retried as "SELECT * FROM Orders" and wrapped in a generic ISAFObject.
	''' Errors other than those from Init are swallowed. A failed Init returns Nothing, and it
	''' re-raises the Init error only when bit &amp;H10 of pType is set.
	''' </summary>
	Private Function ISAFServer_InitObject(ByVal pQuery As String, Optional ByVal pOrder As String = "", Optional ByVal pFilter As String = "", Optional ByVal pFields As String = "", Optional ByVal pType As Mellaria.SAF.SAFTypeLibNET.SAFRecordSetType = Mellaria.SAF.SAFTypeLibNET.SAFRecordSetType.conOpenCompat) As Mellaria.SAF.SAFTypeLibNET.ISAFObject Implements Mellaria.SAF.SAFTypeLibNET.ISAFServer.InitObject
		Dim j As Integer
		Dim idx As Integer
		Dim qIdx As Integer
		Dim descr As String
		Dim nr As Integer
		Dim retried As Boolean
		On Error Resume Next
		Do
			' Raw SQL, or the no-init flag, bypasses name lookup. The statement goes into Query on
			' a generic object.
			If (pType And Mellaria.SAF.SAFTypeLibNET.SAFRecordSetType.conOpenNoInit) = Mellaria.SAF.SAFTypeLibNET.SAFRecordSetType.conOpenNoInit OrElse UCase(Left(pQuery, 7)) = "SELECT " OrElse UCase(Left(pQuery, 8)) = "EXECUTE " Then
				ISAFServer_InitObject = ISAFServer_NewObject("ISAFObject")
				ISAFServer_InitObject.Query = pQuery
				pQuery = "ISAFObject"
				GoTo queryOK
			End If
			' Text before the first "{" names the object, and the rest, braces included, is stored
			' as its SQL attribute. For example, "Orders{…}" gives object "Orders".
			qIdx = InStr(1, pQuery, "{", vbBinaryCompare)
			If qIdx > 0 Then
				ISAFServer_InitObject = ISAFServer_NewObject(Left(pQuery, qIdx - 1))
				ISAFServer_InitObject.Attributes(Mellaria.SAF.SAFTypeLibNET.ISAFObjectAttributeEnum.conObjAttrSQL) = Mid(pQuery, qIdx)
			Else
				ISAFServer_InitObject = ISAFServer_NewObject(pQuery)
			End If
queryOK:
			If Not (ISAFServer_InitObject Is Nothing) Then
				With ISAFServer_InitObject
					' The compat default is stored as the ordinary record-set type, and any other
					' pType is stored as given.
					If pType = Mellaria.SAF.SAFTypeLibNET.SAFRecordSetType.conOpenCompat Then
						.Attributes(SAFTypeLibNET.ISAFObjectAttributeEnum.conObjAttrSAFRecordSet) = SAFTypeLibNET.SAFRecordSetType.conOpenOrdinary
					Else
						.Attributes(SAFTypeLibNET.ISAFObjectAttributeEnum.conObjAttrSAFRecordSet) = pType
					End If
					If pOrder.Length Then .Order = pOrder
					If pFilter.Length Then .Filter = pFilter
					If pFields.Length Then
						Dim params As SAFParamsTypeLib.ISAFParams
						params = ISAFServer_newISAFParams()
						Dim fl() As String
						' A field list with braces is rejoined so that commas inside {…} stay in
						' one entry. For example, "A,{x,y},B" splits into "A","{x","y}","B". When
						' "{x" is found, j scans forward until a piece holds "}", and "y}" is
						' appended. qIdx then jumps past the merged piece, giving "A","{x,y}","B".
						If InStr(1, pFields, "{", vbBinaryCompare) > 0 Then
							'preserve "," inside {}
							Dim tfl() As String
							Dim merged As String
							tfl = Split(pFields, ",", , vbBinaryCompare)
							ReDim fl(UBound(tfl))
							idx = 0
							For qIdx = 0 To UBound(tfl)
								If AscW(tfl(qIdx)) = 123 Then 'Asc("{")
									merged = tfl(qIdx)
									For j = qIdx To UBound(tfl)
										If InStr(1, tfl(j), "}", vbBinaryCompare) > 0 Then Exit For
										merged = merged & "," & tfl(j + 1)
									Next
									qIdx = j
									fl(idx) = merged
								Else
									fl(idx) = tfl(qIdx)
								End If
								idx = idx + 1
							Next
							' Trims the unused tail left when pieces were merged.
							ReDim Preserve fl(idx - 1)
						Else
							fl = Split(pFields, ",", , vbBinaryCompare)
						End If
						ParamsValue(params, "FieldList") = fl
						.Execute("PrepareFields", params)
					End If
					' On Error Resume Next is active, so Err is cleared of earlier errors and failures
					' are read from it right after Init.
					Err.Clear()
					.Init()
					nr = Err.Number
					descr = Err.Description
					If nr <> 0 Then GoTo initFailed
				End With
				Exit Do
			End If
			If Not retried Then
				pQuery = "SELECT * FROM " & pQuery
				retried = True
			Else
				Exit Do
			End If
		Loop
		Exit Function
initFailed:
		On Error GoTo 0
		ISAFServer_InitObject = Nothing
		' Without bit &H10 the caller only sees Nothing, and the error number and text are
		' dropped.
		If pType And &H10 Then
			Err.Clear()
			Err.Raise(nr, , descr)
		End If
	End Function

	''' <summary>
	''' Only the two SQL Server types are handled, and any other dataType returns before anything
	''' changes. The current connection is kept and put back both on success and on failure, so the
	''' caller's open database is unaffected by the new one.
	''' </summary>
	Private Sub CreateDatabase(ByRef dataPath As String, ByRef dataName As String, Optional ByVal dataType As DBTypeEnum = SAFTypeLibNET.DBTypeEnum.conDBSAF, Optional ByRef user As String = "", Optional ByRef userInfo As String = "")
		Dim nr As Integer
		Dim descr As String
		If Not mCallBack Is Nothing Then
			' Two progress units are announced: one for creating the database and one after it.
			mCallBack.Notify(1001, Mellaria.SAF.SAFTypeLibNET.enuSAFNotifies.conSAFStartProgress, "Andmebaasi tekitamine...", 2)
			mCallBack.Notify(1001, Mellaria.SAF.SAFTypeLibNET.enuSAFNotifies.conSAFStepProgress, "")
		End If
		Dim keptConnect As SAFTypeLibNET.ISAFConnect
		keptConnect = mSAFConnect
		Select Case dataType
			Case SAFTypeLibNET.DBTypeEnum.conDBMSSQL
				mSAFConnect = System.Activator.CreateInstanceFrom( _
					"SAFSQLServerNETF.dll", "SAFSQLServerNETF.SAFSQLConnect").Unwrap
			Case SAFTypeLibNET.DBTypeEnum.MSSQL_OLE_DB_2019
				mSAFConnect = New SAFSQLServer.SAFSQLConnect
			Case Else
				Exit Sub
		End Select
		' From here on a failed step closes the new connection and puts the kept one back.
		On Error GoTo err_
		mSAFConnect.Parent = Me
		If mAppName <> "" Then
			Dim params As SAFParamsTypeLib.ISAFParams
			params = ISAFServer_newISAFParams()
			ParamsValue(params, "AppName") = mAppName
			mSAFConnect.Execute("AppName", params)
		End If

		Notify("")
		mSAFConnect.CreateDatabase(dataPath, dataName, user, userInfo, dataType)
		Notify("")
		' Errors from SAFInit are ignored, and the build steps below run against whatever state it
		' left.
		On Error Resume Next
		mSAFConnect.SAFInit(dataPath & dataName, user, userInfo, True, dataType)
		On Error GoTo err_
		CreateSAFDatabase()
		CreateSAFSystem()
		CreateSAFQueries()
		' 2 ^ 20 - 1 sets the lowest 20 bits of the access mask.
		mSAFConnect.SAFUser.Add(user, userInfo, CType(2 ^ 20 - 1, SAFTypeLibNET.AccessTypeEnum), True)
		' The statement has no WHERE clause, so every row of SAFUser gets SAFIndex 'Admin'.
		mSAFConnect.ExecuteSQL("UPDATE SAFUser SET SAFIndex = 'Admin'")
		mSAFConnect.SAFClose()
		mSAFConnect = keptConnect
		Exit Sub
' Closes the half-built connection and re-raises the original error number and text after the kept
' connection is restored.
err_:
		nr = Err.Number
		descr = Err.Description
		mSAFConnect.SAFClose()
		mSAFConnect = keptConnect
		Err.Raise(nr, , descr)
	End Sub

	''' <summary>
	''' An optional "Tables" parameter, a comma-separated list, limits only the index pass and skips
	''' foreign-key deletion. The view and stored-procedure passes always cover every table in
	''' mSAFTables.
	''' </summary>
	Private Sub CreateSAFQueries(Optional ByVal pParams As SAFParamsTypeLib.ISAFParams = Nothing)
		Dim i As Integer
		Dim s As String
		Dim e As Integer
		Dim stepName As String
		Dim obj As SAFTypeLibNET.ISAFObject
		Dim params As SAFParamsTypeLib.ISAFParams
		Dim par As SAFParamsTypeLib.ISAFParams
		Dim tList() As String
		Dim hasTableList As Boolean
		On Error GoTo err_
		If Not (pParams Is Nothing) Then
			If pParams.Exists("Tables") Then
				tList = Split(ParamsValue(pParams, "Tables"), ",", , vbTextCompare)
				hasTableList = True
			End If
		End If
		If Not mCallBack Is Nothing Then
			If Not hasTableList Then
				' The count equals the Notify("") calls that follow. For example, with 10 tables
				' it is 1 + 3·10 = 31. With a two-name list it is 1 + 2 + 2·10 = 23.
				mCallBack.Notify(1001, Mellaria.SAF.SAFTypeLibNET.enuSAFNotifies.conSAFStartProgress, "Seoste uuendamine...", mSAFTables.Count * 3 + 1)
			Else
				mCallBack.Notify(1001, Mellaria.SAF.SAFTypeLibNET.enuSAFNotifies.conSAFStartProgress, "Seoste uuendamine...", (UBound(tList) + 1) + mSAFTables.Count * 2 + 1)
			End If
			mCallBack.Notify(1001, Mellaria.SAF.SAFTypeLibNET.enuSAFNotifies.conSAFStepProgress, "")
		End If
		mNoKeyCheck = True
		' The error handler adds the name of the current step to the message.
		stepName = "Delete Stored Procs"
		' Stored procedures are dropped first and rebuilt only after the views are updated, so
		' they are created against the current views.
		mSAFConnect.Execute("DeleteStoredProcs")
		If Not hasTableList Then
			stepName = "Delete Foreign Keys"
			mSAFConnect.Execute("DeleteForeignKeys")
		End If
		' Normal table checks
		Notify("")
		params = ISAFServer_newISAFParams()
		ParamsValue(params, "Action") = "Update_Index"
		If Not hasTableList Then
			For Each par In mSAFTables
				stepName = "Update Index - " & par.Name
				obj = ISAFServer_NewObject(CStr(par.Name))
				obj.Execute("UpdateTableStruc", params)
				Notify("")
			Next
		Else
			For e = LBound(tList) To UBound(tList)
				stepName = "Update Index - " & tList(e)
				obj = ISAFServer_NewObject(tList(e))
				obj.Execute("UpdateTableStruc", params)
				Notify("")
			Next
		End If
		' The same params object is reused, and only its Action changes between passes.
		ParamsValue(params, "Action") = "Update_View"
		For Each par In mSAFTables
			stepName = "Update View - " & par.Name
			obj = ISAFServer_NewObject(CStr(par.Name))
			obj.Execute("UpdateTableStruc", params)
			Notify("")
		Next
		stepName = "Create Stored Procs"
		mSAFConnect.Execute("CreateStoredProcs")
		ParamsValue(params, "Action") = "Update_StoredProcs"
		For Each par In mSAFTables
			stepName = "Update StoredProcs - " & par.Name
			obj = ISAFServer_NewObject(CStr(par.Name))
			obj.Execute("UpdateTableStruc", params)
			Notify("")
		Next
		' Records the structure date as a whole OLE Automation day number.
		mSAFConnect.SetOption(SAFOptionModeEnum.safSystemOption, "Database", "LastStrucChange", CLng(Me.StructureModificationDate.ToOADate))
		mNoKeyCheck = False
		Exit Sub
' Prefixes the message with the step that failed, for example "CreateSAFQueries [Update View -
' Orders]".
err_:
		i = Err.Number
		s = "CreateSAFQueries [" & stepName & "] " & Err.Description
		Err.Raise(i, , s)
	End Sub

	''' <summary>
	''' Updates only tables whose SystemTable value is false. The progress count of Count + 1
	''' matches one Notify("") after the deletes plus one per table, including skipped ones.
	''' </summary>
	Private Sub CreateSAFDatabase()
		Dim i As Integer
		Dim s As String
		Dim stepName As String
		Dim obj As SAFTypeLibNET.ISAFObject
		Dim params As SAFParamsTypeLib.ISAFParams
		Dim par As SAFParamsTypeLib.ISAFParams
		On Error GoTo err_
		If Not mCallBack Is Nothing Then
			mCallBack.Notify(1001, Mellaria.SAF.SAFTypeLibNET.enuSAFNotifies.conSAFStartProgress, "Andmetabelite uuendamine...", mSAFTables.Count + 1)
			mCallBack.Notify(1001, Mellaria.SAF.SAFTypeLibNET.enuSAFNotifies.conSAFStepProgress, "")
		End If
		' Stored procedures and foreign keys are removed before tables change, and
		' CreateSAFQueries recreates the procedures later.
		mNoKeyCheck = True
		stepName = "Delete Stored Procs"
		mSAFConnect.Execute("DeleteStoredProcs")
		stepName = "Delete Foreign Keys"
		mSAFConnect.Execute("DeleteForeignKeys")
		Notify("")
		params = ISAFServer_newISAFParams()
		ParamsValue(params, "Action") = "Update_Table"
		For Each par In mSAFTables
			If Not CBool(ParamsValue(par, "SystemTable")) Then
				stepName = par.Name
				obj = ISAFServer_NewObject(CStr(par.Name))
				obj.Execute("UpdateTableStruc", params)
			End If
			Notify("")
		Next
		mNoKeyCheck = False
		Exit Sub
err_:
		i = Err.Number
		s = "CreateSAFDatabase [" & stepName & "] " & Err.Description
		Err.Raise(i, , s)
	End Sub

	''' <summary>
	''' The counterpart of CreateSAFDatabase for tables flagged SystemTable. It announces one
	''' progress unit per table and runs no deletes.
	''' </summary>
	Private Sub CreateSAFSystem()
		Dim i As Integer
		Dim s As String
		Dim stepName As String
		Dim obj As SAFTypeLibNET.ISAFObject
		Dim params As SAFParamsTypeLib.ISAFParams
		Dim par As SAFParamsTypeLib.ISAFParams
		On Error GoTo err_
		If Not mCallBack Is Nothing Then
			mCallBack.Notify(1001, Mellaria.SAF.SAFTypeLibNET.enuSAFNotifies.conSAFStartProgress, "Süsteemsete tabelite uuendamine...", mSAFTables.Count)
			mCallBack.Notify(1001, Mellaria.SAF.SAFTypeLibNET.enuSAFNotifies.conSAFStepProgress, "")
		End If
		params = ISAFServer_newISAFParams()
		ParamsValue(params, "Action") = "Update_Table"
		For Each par In mSAFTables
			If ParamsValue(par, "SystemTable") Then
				stepName = par.Name
				obj = ISAFServer_NewObject(CStr(par.Name))
				obj.Execute("UpdateTableStruc", params)
			End If
			Notify("")
		Next
		Exit Sub
err_:
		i = Err.Number
		s = "CreateSAFSystem [" & stepName & "] " & Err.Description
		Err.Raise(i, , s)
	End Sub

	''' <summary>
	''' These public members forward unchanged to the ISAFServer implementations, so the class can
	''' be used without casting to the interface.
	''' </summary>
	Public Function Execute(ByVal pName As String, ByRef pParams As SAFParamsTypeLib.ISAFParams) As Object
		Return ISAFServer_Execute(pName, pParams)
	End Function

	Public Function InitObject(ByVal pQuery As String, Optional ByVal pOrder As String = "", Optional ByVal pFilter As String = "", Optional ByVal pFields As String = "", Optional ByVal pType As Mellaria.SAF.SAFTypeLibNET.SAFRecordSetType = Mellaria.SAF.SAFTypeLibNET.SAFRecordSetType.conOpenCompat) As Mellaria.SAF.SAFTypeLibNET.ISAFObject
		Return ISAFServer_InitObject(pQuery, pOrder, pFilter, pFields, pType)
	End Function

	Public Function IsEnabled(ByVal vObjName As String) As Boolean
		Return ISAFServer_IsEnabled(vObjName)
	End Function

	Public Function newISAFParams() As SAFParamsTypeLib.ISAFParams
		Return ISAFServer_newISAFParams()
	End Function

	Public Function NewObject(ByRef obj As String) As SAFTypeLibNET.ISAFObject
		Return ISAFServer_NewObject(obj)
	End Function

	Public Function SAFClose() As Boolean
		Return ISAFServer_SAFClose()
	End Function

	Public Function SAFInit(ByVal dataSource As String, Optional ByVal user As String = "", Optional ByVal info As String = "", Optional ByVal exclusiveOpen As Boolean = False, Optional ByVal dbType As SAFTypeLibNET.DBTypeEnum = SAFTypeLibNET.DBTypeEnum.conDBSAF) As Boolean
		Return ISAFServer_SAFInit(dataSource, user, info, exclusiveOpen, dbType)
	End Function

	Public Function Translate(ByVal text As String, ByVal fromLang As SAFTypeLibNET.SAFLanguageEnum, ByVal toLang As SAFTypeLibNET.SAFLanguageEnum) As String
		Return ISAFServer_Translate(text, fromLang, toLang)
	End Function

	''' <summary>
	''' Returns a fixed value, which CreateSAFQueries stores as the last structure change.
	''' </summary>
	Private ReadOnly Property StructureModificationDate() As Date Implements Mellaria.SAF.SAFTypeLibNET.ISAFServer.StructureModificationDate
		Get
			Return #11/30/2020#
		End Get
	End Property
End Class
