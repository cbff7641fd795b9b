Option Compare Text

Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.ServFunctions
Imports Newtonsoft.Json
Imports Ionic.Zip
Imports Mellaria.SAF
Imports Ionic.Zlib


''' <summary>
''' Moves table contents between SAF databases as JSON: EncodeData walks an ISAFObject's records and
''' serializes their exportable field values, plus their cross-table links keyed by SAFIndex, into a
''' DataContainer. ImportData and ImportLinks replay that JSON into a target server in two passes
''' that must run in that order. The first pass inserts or updates records and marks them in
''' SYS_FLAGS; the second resolves stored SAFIndex references to local IDs, purges records still
''' marked for removal and resets the marks. ImportPackData drives both passes over every .SAFData
''' file of a zip pack, guided by a JSON profile read into the shared _profileValues, and then runs
''' the pack's SQL scripts. The Notify event lets a caller cancel between steps.
''' </summary>
Public Class DataMgr
	''' <summary>
	''' Set only by ImportData and ImportLinks when they fail. Because it is Shared, it holds the
	''' latest failure across all instances, and neither method clears it on success.
	''' </summary>
	Public Shared Property LastError As String = ""

	''' <summary>
	''' ImportPackData raises this before each phase and each file. A handler that sets Cancel makes
	''' the import return "Cancel" at that point, and tables already imported stay in place.
	''' </summary>
	Public Event Notify(sender As Object, e As NotifyEventArgs)
	'set = true, don't set = false
	Public Enum ActionEnum
		''' <summary>
		''' Each value is a distinct power of two, so the values combine as bit flags. Every
		''' consumer tests a flag with (action And X) = X.
		''' </summary>
		DeleteOldRecords = 1
		OverwriteExistingRecords = 2
		AddNewRecords = 4
		OverwriteExistingLinks = 8
		AddNewLinks = 16
		MarkReadOnly = 32
	End Enum

	''' <summary>
	''' The flags are summed rather than Or-ed, which equals Or only while each member appears once.
	''' Here 2 + 4 + 8 + 16 = 30, which sets every flag except DeleteOldRecords and MarkReadOnly.
	''' </summary>
	Public Const SetupDefault As ActionEnum = ActionEnum.OverwriteExistingRecords + ActionEnum.AddNewRecords + ActionEnum.OverwriteExistingLinks + ActionEnum.AddNewLinks
	''' <summary>
	''' Has the same value, 30, as SetupDefault and does not include MarkReadOnly (32).
	''' </summary>
	Public Const SetupReadOnly As ActionEnum = SetupDefault

	Public Const UpdateDefault As ActionEnum = ActionEnum.OverwriteExistingRecords + ActionEnum.AddNewRecords + ActionEnum.OverwriteExistingLinks + ActionEnum.AddNewLinks

	Public Const UpdateReadOnly As ActionEnum = UpdateDefault

	''' <summary>
	''' 4 + 16 = 20. ImportData inserts only records whose SAFIndex is not found, and on existing
	''' records it fills only UpdateFields that are empty or "0". ImportLinks, outside its per-type
	''' rules, sets links only on records that carry the 4096 mark.
	''' </summary>
	Public Const UpdateAddNew As ActionEnum = ActionEnum.AddNewRecords + ActionEnum.AddNewLinks


	''' <summary>
	''' Uses the default ordinal comparer, so names given to the constructor must match
	''' ISAFField.Name case-exactly, despite Option Compare Text.
	''' </summary>
	Private ReadOnly _ignore As New HashSet(Of String)
	''' <summary>
	''' Maps category to name to value. ReadProfile replaces the whole map, and JSON.NET builds its
	''' dictionaries with the default comparer, so lookups after a read are case-sensitive, unlike
	''' this initial instance.
	''' </summary>
	Private _profileValues As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
	''' <summary>
	''' Caches, per link target table, whether it has a SAFIndex field (True) or not (False). Filled
	''' during EncodeData's field scan and kept for the instance's lifetime, so later EncodeData
	''' calls reuse it. A table that cannot be instantiated stays False, and links to it are never
	''' exported.
	''' </summary>
	Private _linkObjects As New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)

	''' <summary>
	''' Pairs a table name with a second string. In DataContainer.Options that second string is the
	''' target record's SAFIndex; in ImportLinks it is the field parsed from a "Table#Field" key.
	''' </summary>
	Private Structure LinkContainer
		Public Table As String
		Public Field As String
		Public Sub New(t As String, f As String)

			Table = t
			Field = f
		End Sub
	End Structure

	''' <summary>
	''' The JSON payload of one table: written by EncodeData and read back by ImportData and
	''' ImportLinks. Rows hold field values keyed by field name. Links hold, per record,
	''' "LinkTable#LocalField" mapped to the target's SAFIndex, plus the record's own "SAFIndex" and
	''' an optional "QueryLink". Options maps an option record's SAFIndex to the table and SAFIndex
	''' its OptValue points at.
	''' </summary>
	Private Structure DataContainer
		Public Action As ActionEnum
		Public TableName As String
		Public Rows As List(Of Dictionary(Of String, Object))
		Public Links As List(Of Dictionary(Of String, String))
		Public Options As Dictionary(Of String, LinkContainer)
		Public UpdateFields As String()
	End Structure


	''' <summary>
	''' ignore is a space-separated list of field names that EncodeData skips entirely, both as
	''' values and as links. An empty string leaves the set empty.
	''' </summary>
	Public Sub New(Optional ignore As String = "")
		If ignore = "" Then Exit Sub
		Dim fieldName As String
		For Each fieldName In Split(ignore, " ", , CompareMethod.Text)
			_ignore.Add(fieldName)
		Next
	End Sub

	''' <summary>
	''' Doubles single quotes so the value can sit inside a '...'-quoted SQL literal; for example,
	''' it's becomes it''s. Every SAFIndex, CODE and Category comparison in the import methods goes
	''' through this.
	''' </summary>
	Private Shared Function SqlText(value As Object) As String
		Return Replace(CStr(value), "'", "''")
	End Function

	''' <summary>
	''' Parses the file as JSON, despite the .ini name, and replaces the whole profile. A read or
	''' parse exception returns False and leaves _profileValues unchanged, because the assignment is
	''' never reached.
	''' </summary>
	Private Function ReadProfile(filename As String) As Boolean
		Dim txt As String
		Try
			txt = System.IO.File.ReadAllText(filename)
			_profileValues = JsonConvert.DeserializeObject(Of Dictionary(Of String, Dictionary(Of String, String)))(txt)
			Return True
		Catch e As Exception
			Return False
		End Try

	End Function

	''' <summary>
	''' Creates the category on first use with a case-insensitive dictionary, then adds or
	''' overwrites the value. Changes stay in memory until EncodeProfile serializes them.
	''' </summary>
	Public Function WriteProfileString(category As String, name As String, value As String) As Boolean
		Try
			Dim p As Dictionary(Of String, String) = Nothing

			If Not _profileValues.TryGetValue(category, p) Then
				p = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
				_profileValues(category) = p
			End If

			p(name) = value

		Catch e As Exception
			Console.Write(e.Message)
			Return False
		End Try

		Return True
	End Function

	''' <summary>
	''' Returns defaultValue when the category is missing. When the category exists but the name
	''' does not, the indexer throws, and the catch returns defaultValue after writing the message
	''' to the console. Callers that assign the result to an Integer still fail on non-numeric text.
	''' </summary>
	Public Function GetProfileString(category As String, name As String, Optional defaultValue As String = "") As String
		Dim s As String = defaultValue
		Try
			Dim p As Dictionary(Of String, String) = Nothing
			If _profileValues.TryGetValue(category, p) Then Return p(name)
		Catch e As Exception
			Console.Write(e.Message)
			Return s
		End Try

		Return defaultValue
	End Function

	''' <summary>
	''' Produces indented JSON in the same category-to-name-to-value shape that ReadProfile parses.
	''' Returns an empty string on failure.
	''' </summary>
	Public Function EncodeProfile() As String
		Try
			Return JsonConvert.SerializeObject(_profileValues, Formatting.Indented)
		Catch e As Exception
			Console.Write(e.Message)
			Return ""
		End Try
	End Function

	''' <summary>
	''' Serializes every record from FirstRec to EOF whose SAFIndex is set, so ob is left positioned
	''' at EOF. updateFields is a comma list that is upper-cased and passed on for ImportData. On
	''' any exception the result is "Error: " plus the message rather than JSON, so callers must
	''' check for that prefix before storing the result.
	''' </summary>
	Public Function EncodeData(ByRef ob As ISAFObject, action As ActionEnum, Optional updateFields As String = "") As String
		Try
			Dim data As New DataContainer
			Dim field As ISAFField
			Dim exportFields As New List(Of String)
			Dim queryObject As String = ""
			Dim queryLink As Boolean = False
			Dim queryRecord As ISAFObject = Nothing
			Dim r As Dictionary(Of String, Object)
			data.Action = action
			data.TableName = ob.SAFType
			data.Options = New Dictionary(Of String, LinkContainer)(StringComparer.OrdinalIgnoreCase)
			data.UpdateFields = Split(updateFields.ToUpper, ",")
			' Query rows store a field path with a condition and argument. For these types a
			' scratch record of the queried object and the list table name are handed to
			' QueryIDToCode for each row, and ImportLinks builds the same pair for QueryCodeToID.
			Select Case ob.SAFType
				Case "BQListRow", "BQStatmCondition"
					queryLink = True
					queryObject = "BQList"
					queryRecord = ob.SAFConnect.Parent.NewObject("BBookingRow")
				Case "WQListRow", "WQListRow2", "WQStatmCondition"
					queryLink = True
					queryObject = "WQList"
					queryRecord = ob.SAFConnect.Parent.NewObject("WDocumentRow")
			End Select

			For Each field In ob.Fields
				If _ignore.Contains(field.Name) Then Continue For
				' Value export leaves out every field whose name starts with "ID", every
				' auto-increment field, TS, and a few per-type fields. References travel
				' separately, through SAFIndex in the Links list. Names are stored upper-cased.
				If Left(field.Name, 2) <> "ID" AndAlso Not CBool(field.Attributes(ISAFFieldAttributeEnum.SAF_FauAutoIncrement)) Then
					If ob.SAFType <> "GRReport" OrElse (field.Name <> "Copies" AndAlso field.Name <> "Picture" AndAlso field.Name <> "DefaultPrinter" AndAlso field.Name <> "DontShow" AndAlso field.Name <> "Description") Then
						If ob.SAFType <> "SAFShortCut" OrElse field.Name <> "Comments" Then
							If ob.SAFType <> "BRAccInf" OrElse (field.Name <> "SQL_insert" AndAlso field.Name <> "SQL_update") Then
								If field.Name <> "TS" Then
									exportFields.Add(field.Name.ToUpper)
								End If
							End If
						End If
					End If

				End If

				' Probes each link target table once to see whether it has a SAFIndex field. Any
				' failure is swallowed, leaving the cached False.
				If field.FType = SAFDataType.SAF_DTfulLink Then
					If Not _linkObjects.ContainsKey(field.LinkObject) Then
						_linkObjects.Add(field.LinkObject, False)
						Try
							Dim linkObject = ob.SAFConnect.Parent.NewObject(field.LinkObject)
							If linkObject.Fields.Exists("SAFIndex") Then _linkObjects(field.LinkObject) = True
						Catch
						End Try
					End If
				End If
			Next
			' Adds FRDESCRIPTION to the export list even if the filters above dropped it.
			If ob.SAFType = "FQDescRow" Then exportFields.Add("FRDESCRIPTION")

			data.Rows = New List(Of Dictionary(Of String, Object))
			data.Links = New List(Of Dictionary(Of String, String))
			ob.Attributes(ISAFObjectAttributeEnum.SAF_OaForceFBRead) = True
			ob.FirstRec()
			While Not ob.EOF
				' Import matches records only by SAFIndex, so records whose SAFIndex is empty or
				' "0" cannot be placed and are skipped.
				Dim id As String = Convert.ToString(ob.Field("SAFIndex"))
				If id <> "" AndAlso id <> "0" Then
					r = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
					Dim linkrecord As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
					For Each field In ob.Fields
						If _ignore.Contains(field.Name) Then Continue For
						If field.FType = SAFDataType.SAF_DTfulLink Then

							Try
								If Not _linkObjects(field.LinkObject) Then Continue For
								' For a self-link the link property's Name is the local field;
								' otherwise its Value is used. The result becomes the Field half
								' of the "Table#Field" key, and ImportLinks writes the resolved
								' local ID into that field.
								Dim linkField As String = If(field.LinkObject = ob.SAFType, field.LinkProperty.Name, field.LinkProperty.Value)
								If linkField = "ID" Then Continue For
								' Code/ID links hold only the numeric ID locally, so the target's
								' SAFIndex is fetched with a query. Other links read it through
								' the "field.SAFIndex" path. A missing target or a blank SAFIndex
								' adds no entry, and any error, including a duplicate key, is
								' swallowed by the Catch.
								If (field.LinkAttributes And ISAFField.SAFLinkAttr.SAF_LatCodeIDLink) = ISAFField.SAFLinkAttr.SAF_LatCodeIDLink Then
									Dim otherRecord As ISAFObject = ob.SAFConnect.Parent.InitObject("SELECT SAFIndex FROM " & field.LinkObject & " WHERE ID = " & ob.Field(linkField), "", "", "", SAFRecordSetType.SAF_RstInquiry)
									If Not otherRecord.EOF Then linkrecord.Add(field.LinkObject & "#" & linkField, otherRecord.Field("SAFIndex"))
								ElseIf Not String.IsNullOrWhiteSpace(ob.Field(field.Name & ".SAFIndex")) Then
									linkrecord.Add(field.LinkObject & "#" & linkField, ob.Field(field.Name & ".SAFIndex"))
								End If

							Catch
							End Try

						ElseIf exportFields.Contains(field.Name) Then
							' FieldValue supplies the value: binary data becomes Base64 and
							' SYS_FLAGS is always 0.
							r.Add(field.Name, Me.FieldValue(ob, field))
						End If
					Next

					' For option records whose OptValue is numeric, this guesses which table the
					' number is an ID of, so the value can be exported as a SAFIndex. Example: a
					' SAFUserOption in category Default_GRArticle with OptValue 42 looks up
					' GRArticle ID 42. If the record is found, Options maps this option's SAFIndex
					' to (GRArticle, that record's SAFIndex). If not, the exported OptValue
					' becomes "0". The SAFLanguage/SAFLanguage option is never converted.
					If ob.SAFType = "SAFOption" OrElse ob.SAFType = "SAFUserOption" Then
						Dim optValue As String = ob.Field("OptValue")
						Dim v As Double = 0
						If Double.TryParse(optValue, v) Then
							If ob.Field("Category") <> "SAFLanguage" OrElse ob.Field("Name") <> "SAFLanguage" Then

								Dim linktable As String = ""
								If ob.SAFType = "SAFUserOption" Then
									Select Case ob.Field("Category")
										Case "Default_BRAccount"
											linktable = "BRAccount"
										Case "Default_GRArticle"
											linktable = "GRArticle"
										Case "DocumentForms", "RegisterForms"
											linktable = "SAFForms"
										Case Else
											' The checks run in order: an existing table with that
											' exact name, then name patterns, then fixed form and
											' report names, then the *Form and *Report suffixes. A
											' name that matches none leaves linktable empty, and
											' the option is exported unchanged.
											If ob.SAFConnect.Parent.TableInfos.Exists(ob.Field("Name")) Then
												linktable = ob.Field("Name")
											ElseIf ob.Field("Name") Like "*DocType*" Then
												linktable = "GRDocType"
											ElseIf ob.Field("Name") Like "*Series*" Then
												linktable = "GRDocSeries"
											ElseIf Right(ob.Field("Name"), 7) = "Account" Then
												linktable = "BRAccount"
											ElseIf Left(ob.Field("Name"), 5) = "Store" Then
												linktable = "DRStore"
											Else
												Select Case Trim(ob.Field("Name"))
													Case "ConsignmDForm", "InvoiceForm", "CashDocForm", "BankDocForm", "BookingReport", "SendInvoiceForm"
														linktable = "GRReport"
													Case Else
														If Trim(ob.Field("Name")) Like "*Form" Then
															linktable = "SAFForms"
														ElseIf Trim(ob.Field("Name")) Like "*Report" Then
															linktable = "GRReport"
														End If
												End Select

											End If
									End Select
								Else
									Select Case ob.Field("Category")
										Case "GRCurrency"
											linktable = "GRCurrency"
									End Select

								End If
								If linktable <> "" Then
									' p.Name, not linktable, is used both in the lookup query and
									' in Options.
									Dim p As ISAFParams = ParamsObject(ob.SAFConnect.Parent.TableInfos, linktable)
									If Not IsNothing(p) AndAlso p.Count > 0 Then
										Try
											Dim rec As ISAFObject = ob.SAFConnect.Parent.InitObject("SELECT SAFIndex FROM " & p.Name & " WHERE ID=" & ob.Field("OptValue"), "", "", "", SAFRecordSetType.SAF_RstInquiry)
											If Not IsNothing(rec) AndAlso Not rec.EOF AndAlso rec.Field("SAFIndex") <> "" Then
												data.Options.Add(ob.Field("SAFIndex"), New LinkContainer(p.Name, rec.Field("SAFIndex")))
											Else
												r("OptValue") = "0"
											End If
										Catch
										End Try
									End If

								End If
							End If
						End If
					ElseIf ob.SAFType = "FQDescRow" Then
						' Carries the description's SAFIndex so that ImportData can skip rows
						' whose description already exists.
						r.Add("FRDESCRIPTION.SAFINDEX", CStr(ob.Field("FRDESCRIPTION.SAFINDEX")))
					ElseIf queryLink Then
						Dim f As String = ob.Field("Field")
						' A ".Code" path is rewritten to its SAFIndex sibling before conversion;
						' for example, "X.Code" becomes "X.SAFIndex". ImportLinks applies the same
						' rewrite before converting back.
						If Right(f, 5) = ".Code" Then f = Left(f, Len(f) - 5) & ".SAFIndex"
						linkrecord.Add("QueryLink", Replace(QueryIDToCode(f, ob.Field("Condition"), ob.Field("Argument"), queryRecord, queryObject), "", """"))
					End If
					data.Rows.Add(r)
					' A link entry is stored only when at least one link was found. It carries the
					' record's own SAFIndex so that ImportLinks can find the record again.
					If linkrecord.Count > 0 Then
						linkrecord.Add("SAFIndex", ob.Field("SAFIndex"))
						data.Links.Add(linkrecord)
					End If


				End If
				ob.NextRec()
			End While

			Return JsonConvert.SerializeObject(data, Formatting.Indented)

		Catch e As Exception
			Console.Write(e.Message)
			Return "Error: " & e.Message
		End Try
	End Function

	'------------------------------------------------------------------------------

	Public Shared Function ImportData(ByRef safServer As ISAFServer, json As String) As Boolean
		' First import pass: upserts each row by SAFIndex and sets SYS_FLAGS marks that
		' ImportLinks relies on. lastCode and pos exist only to enrich LastError, recording the
		' last CODE seen and the last step reached.
		Dim lastCode As String = ""
		Dim pos = ""
		Try
			Dim data As DataContainer = JsonConvert.DeserializeObject(Of DataContainer)(json)
			pos = "1"
			' An empty payload, or one whose first row lacks a SAFINDEX key, succeeds without
			' touching the database.
			If data.Rows.Count = 0 OrElse Not data.Rows(0).ContainsKey("SAFINDEX") Then Return True
			'Option - Soft delete existing records
			If (data.Action And ActionEnum.DeleteOldRecords) = ActionEnum.DeleteOldRecords Then
				' With DeleteOldRecords, every pack-owned record (SAFIndex starting SAF or SA7) is
				' marked 8192. Rows rewritten from the pack take SYS_FLAGS from the payload,
				' exported as 0, which clears the mark, and anything still at 8192 is deleted at
				' the end. Without the flag, all flags go to 0, so the only 4096 marks ImportLinks
				' later sees are those set in this pass.
				safServer.SAFConnect.ExecuteSQL("UPDATE " & data.TableName & " SET SYS_FLAGS = 8192 WHERE SAFIndex Like 'SAF%' OR SAFIndex Like 'SA7%'")
			Else
				safServer.SAFConnect.ExecuteSQL("UPDATE " & data.TableName & " SET SYS_FLAGS = 0")
			End If
			Dim qObj As ISAFObject = safServer.NewObject(data.TableName)
			pos = "2"
			With qObj
				.Init()
				.Attributes(ISAFObjectAttributeEnum.SAF_OaForceFBUpdate) = True
				' SQL_insert and SQL_update are never exported by EncodeData, so they are emptied
				' here before rows are applied.
				If .SAFType = "BRAccInf" Then safServer.SAFConnect.ExecuteSQL("UPDATE BRAccInf SET SQL_insert = '', SQL_update = ''")
				pos = "3"
				For Each dRow As Dictionary(Of String, Object) In data.Rows
					Dim isNew As Boolean = False
					' Holidays are imported only when the General/ImportHolidays option is absent
					' or non-zero. A holiday whose BeginDate already exists is skipped.
					If .SAFType = "WRHoliday" Then
						Dim w As ISAFObject = safServer.InitObject("SELECT OptValue FROM SAFOption WHERE Category = 'General' AND Name = 'ImportHolidays'", "", "", "", SAFRecordSetType.SAF_RstInquiry)
						If Not w.EOF AndAlso CInt(w.Field("OptValue")) = 0 Then Continue For
						w = safServer.InitObject("SELECT ID FROM WRHoliday WHERE BeginDate = " & SQLDate(CDate(dRow("BEGINDATE")), False, True), "", "", "", SAFRecordSetType.SAF_RstInquiry)
						If Not w.EOF Then Continue For
					ElseIf .SAFType = "FQDescRow" Then
						' Skips the row when an FRDescription with that SAFIndex exists with
						' SYS_FLAGS other than 4096, the value a plain record inserted by this
						' pass carries.
						Dim w As ISAFObject = safServer.InitObject("SELECT ID FROM FRDescription WHERE SYS_FLAGS <> 4096 AND SAFIndex = '" & SqlText(dRow("FRDESCRIPTION.SAFINDEX")) & "'", "", "", "", SAFRecordSetType.SAF_RstInquiry)
						If Not w.EOF Then Continue For
					End If
					pos = "4"
					' Guards against a CODE, or DXCODE, already used by a different SAFIndex. For
					' reports and forms, the local record is renamed with the first free suffix so
					' the packed record can take the plain code. For example, if INV is taken, the
					' local record becomes INV_1, or INV_2 if INV_1 exists, up to _999. For other
					' types the packed row is skipped.
					If dRow.ContainsKey("CODE") Then
						lastCode = dRow("CODE")
						Dim w As ISAFObject
						If dRow.ContainsKey("DXCODE") Then
							w = safServer.InitObject("SELECT TOP 1 ID FROM " & .SAFType & " WHERE (CODE = '" & SqlText(dRow("CODE")) & "' OR DXCODE = '" & SqlText(dRow("DXCODE")) & "') AND SAFIndex <> '" & SqlText(dRow("SAFINDEX")) & "'", "", "", "", SAFRecordSetType.SAF_RstInquiry)
						Else
							w = safServer.InitObject("SELECT TOP 1 ID FROM " & .SAFType & " WHERE CODE = '" & SqlText(dRow("CODE")) & "' AND SAFIndex <> '" & SqlText(dRow("SAFINDEX")) & "'", "", "", "", SAFRecordSetType.SAF_RstInquiry)

						End If
						If Not w.EOF Then
							If .SAFType = "GRReport" OrElse .SAFType = "SAFForms" Then
								Dim id As Integer = w.Field("ID")
								For i As Integer = 1 To 999
									w = safServer.InitObject("SELECT TOP 1 ID FROM " & .SAFType & " WHERE (CODE = '" & SqlText(dRow("CODE") & "_" & i) & "' OR DXCODE = '" & SqlText(dRow("DXCODE") & "_" & i) & "') ", "", "", "", SAFRecordSetType.SAF_RstInquiry)
									If w.EOF Then
										safServer.SAFConnect.ExecuteSQL("UPDATE " & .SAFType & " SET CODE = '" & SqlText(dRow("CODE")) & "_" & i & "', DXCODE = '" & SqlText(dRow("DXCODE")) & "_" & i & "' WHERE ID = " & id, SQLExecuteEnum.SAF_SeAdjmImport)
										Exit For

									End If
								Next
							Else
								Continue For
							End If

						End If

					End If
					pos = "5"
					' Records are matched by SAFIndex, and a missing one is created only when
					' AddNewRecords is set. Option tables first try Category and Name, with the
					' user filter applied only to SAFOption and SAFUserOption. Such a match only
					' adopts the pack's SAFIndex and is otherwise left unchanged.
					If Not .Find("SAFIndex='" & SqlText(dRow("SAFINDEX")) & "'") Then
						If (data.Action And ActionEnum.AddNewRecords) = ActionEnum.AddNewRecords Then
							Select Case .SAFType
								Case "SAFOption", "SAFUserOption", "SAFOptionList"
									If Not .Find("Category = '" & SqlText(dRow("CATEGORY")) & "' AND Name = '" & SqlText(dRow("NAME")) & "'" & If(.SAFType = "SAFOptionList", "", "AND IDSAFUser Is Null")) Then
										.AddNew()
										isNew = True
									Else
										.Field("SAFIndex") = CStr(dRow("SAFINDEX"))
										.Update()
										Continue For
									End If
								Case Else
									.AddNew()
									isNew = True
							End Select
						Else
							Continue For
						End If
					End If
					pos = "6"
					' Without OverwriteExistingRecords, an existing record receives only the
					' listed UpdateFields, and only where its current value is empty or "0". A new
					' record always takes the full row.
					If (data.Action And ActionEnum.OverwriteExistingRecords) <> ActionEnum.OverwriteExistingRecords AndAlso Not isNew Then
						For Each f As String In data.UpdateFields
							If f <> "" AndAlso (.Field(f) = "" OrElse .Field(f) = "0") Then .Field(f) = dRow(f)
						Next
						.Update()
					Else
						pos = "7"
						' Full copy of the row. Null values are skipped. SAFShortCut TILECOLOR
						' only replaces a local 0. The helper key FRDESCRIPTION.SAFINDEX is not a
						' field. An existing FRDescription keeps its INCLUDE value. Binary values
						' arrive Base64-encoded from FieldValue.
						For Each fc In dRow
							If Not IsNothing(fc.Value) Then
								If .SAFType = "SAFShortCut" AndAlso fc.Key = "TILECOLOR" Then
									If fc.Value <> "0" AndAlso .Field(fc.Key) = "0" Then .Field(fc.Key) = fc.Value
								ElseIf fc.Key <> "FRDESCRIPTION.SAFINDEX" AndAlso (isNew OrElse .SAFType <> "FRDescription" OrElse fc.Key <> "INCLUDE") Then
									If .Fields(fc.Key).FType = SAFDataType.SAF_DTBinary Then
										.Field(fc.Key) = Convert.FromBase64String(fc.Value)
									Else
										.Field(fc.Key) = fc.Value
									End If

								End If
							End If
						Next
						pos = "8"
						' Both marks are added to the SYS_FLAGS just written from the row, which
						' is exported as 0. A new read-only record therefore ends at 0 + 3 + 4096
						' = 4099. ImportLinks tests the 4096 bit to treat a record as new.
						If (data.Action And ActionEnum.MarkReadOnly) = ActionEnum.MarkReadOnly Then
							.Field("SYS_FLAGS") = CInt(.Field("SYS_FLAGS")) + 3
						End If
						If isNew Then
							.Field("SYS_FLAGS") = CInt(.Field("SYS_FLAGS")) + 4096
						End If
						pos = "9"
						.Update()
					End If


				Next
				pos = "10"
				'GRReport
				If .SAFType = "GRReport" Then
					If (data.Action And ActionEnum.DeleteOldRecords) = ActionEnum.DeleteOldRecords Then
						safServer.SAFConnect.ExecuteSQL("DELETE FROM GRReport WHERE SYS_FLAGS = 8192 AND SAFType NOT Like '%PStatement'")
					End If
				ElseIf .SAFType <> "FQDescRow" AndAlso (data.Action And ActionEnum.DeleteOldRecords) = ActionEnum.DeleteOldRecords Then
					safServer.SAFConnect.ExecuteSQL("DELETE FROM " & data.TableName & " WHERE SYS_FLAGS = 8192")
				End If
				pos = "11"
			End With
			Return True
		Catch e As Exception
			Console.Write(e.Message)
			LastError = e.Message & vbCrLf & "Last code:" & lastCode & vbCrLf & "Step:" & pos
			Return False
		End Try
	End Function

	'------------------------------------------------------------------------------

	Public Shared Function ImportLinks(ByRef safServer As ISAFServer, json As String, Optional newBase As Boolean = False) As Boolean
		' Second pass: for each Links entry it finds the record by SAFIndex and writes into each
		' link field the local ID of the target whose SAFIndex was stored. It then applies option
		' links and clears the working flags. It depends on the SAFIndex values and 4096 marks
		' written by ImportData for the same JSON. newBase forces OverwriteExistingLinks and skips
		' the orphan cleanup of query rows.
		Try

			Dim data As DataContainer = JsonConvert.DeserializeObject(Of DataContainer)(json)
			Dim action = data.Action
			If newBase Then
				action = action Or ActionEnum.OverwriteExistingLinks
			End If
			' This is the same early exit as in ImportData, so a payload skipped there is skipped
			' here too.
			If data.Rows.Count = 0 OrElse Not data.Rows(0).ContainsKey("SAFINDEX") Then Return True

			Dim qObj As ISAFObject = safServer.NewObject(data.TableName)
			With qObj
				.Init()
				.Attributes(ISAFObjectAttributeEnum.SAF_OaForceFBUpdate) = True
				Dim queryObject As String = ""
				Dim queryRecord As ISAFObject = Nothing
				Select Case .SAFType
					Case "BQListRow", "BQStatmCondition"
						queryObject = "BQList"
						queryRecord = .SAFConnect.Parent.NewObject("BBookingRow")
					Case "WQListRow", "WQListRow2", "WQStatmCondition"
						queryObject = "WQList"
						queryRecord = .SAFConnect.Parent.NewObject("WDocumentRow")
				End Select

				' Repeats the purge of 8192-marked records done at the end of ImportData.
				If .SAFType = "GRReport" Then
					'GRReport
					If (action And ActionEnum.DeleteOldRecords) = ActionEnum.DeleteOldRecords Then
						safServer.SAFConnect.ExecuteSQL("DELETE FROM GRReport WHERE SYS_FLAGS = 8192 AND SAFType NOT Like '%PStatement'")
					End If
				ElseIf .SAFType <> "FQDescRow" AndAlso (action And ActionEnum.DeleteOldRecords) = ActionEnum.DeleteOldRecords Then
					safServer.SAFConnect.ExecuteSQL("DELETE FROM " & data.TableName & " WHERE SYS_FLAGS = 8192")
				End If

				' Keeps one open recordset per target table, reused for every lookup in this call.
				Dim linkedRef As New Dictionary(Of String, ISAFObject)(StringComparer.OrdinalIgnoreCase)
				For Each linkRow In data.Links
					If .Find("SAFIndex='" & SqlText(linkRow("SAFIndex")) & "'") Then
						If queryObject <> "" AndAlso Trim(linkRow("QueryLink")) <> "" Then
							' Query arguments are converted back from codes when links are
							' overwritten, or when only adding links to a record this import
							' created (4096 bit set).
							If ((action And ActionEnum.OverwriteExistingLinks) = ActionEnum.OverwriteExistingLinks) OrElse (((action And ActionEnum.AddNewLinks) = ActionEnum.AddNewLinks) AndAlso (CInt(.Field("SYS_FLAGS")) And 4096) = 4096) Then
								Dim f2 As String = .Field("Field")
								If Right(f2, 5) = ".Code" Then f2 = Left(f2, Len(f2) - 5) & ".SAFIndex"
								.Field("Argument") = QueryCodeToID(f2, .Field("Condition"), linkRow("QueryLink"), queryRecord, queryObject)
							End If
						End If
						For Each f In linkRow
							If Not String.IsNullOrWhiteSpace(f.Value) Then
								If f.Key = "SAFIndex" OrElse f.Key = "QueryLink" Then Continue For
								' Splits the key at the first '#': "GRArticle#IDGRArticle" gives
								' table GRArticle and field IDGRArticle. A key without '#' makes
								' Substring throw, which aborts the whole call through the outer
								' Catch.
								Dim link As New LinkContainer(f.Key.Substring(0, f.Key.IndexOf("#", StringComparison.Ordinal)), f.Key.Substring(f.Key.IndexOf("#", StringComparison.Ordinal) + 1))
								If Not linkedRef.ContainsKey(link.Table) Then
									linkedRef.Add(link.Table, safServer.InitObject(link.Table, "", "", "", SAFRecordSetType.SAF_RstAdjmImport))
								End If
								Dim obj = linkedRef(link.Table)
								' A target SAFIndex that does not exist locally leaves the field
								' untouched.
								If obj.Find("SAFIndex='" & SqlText(f.Value) & "'") Then
									Dim update As Boolean = False
									' Decides which links get written. Tree and form links on
									' shortcuts and trees are written whenever either link flag is
									' set. Statement links on FRDescription and SAFShortCut are
									' written on records new with AddNewLinks, or whenever the
									' field is still 0. The BQStatementRow account-category link
									' is written only with a Type, no BRAccountIDs and no category
									' yet. Other links need OverwriteExistingLinks, or AddNewLinks
									' on a new record whose field is 0.
									If (.SAFType = "SAFShortCut" OrElse .SAFType = "SAFTree") AndAlso link.Field = "IDSAFTree" Then
										If ((action And ActionEnum.OverwriteExistingLinks) = ActionEnum.OverwriteExistingLinks) OrElse ((action And ActionEnum.AddNewLinks) = ActionEnum.AddNewLinks) Then
											update = True
										End If
									ElseIf .SAFType = "SAFShortCut" AndAlso link.Field = "IDSAFForms" Then
										If ((action And ActionEnum.OverwriteExistingLinks) = ActionEnum.OverwriteExistingLinks) OrElse ((action And ActionEnum.AddNewLinks) = ActionEnum.AddNewLinks) Then
											update = True
										End If
									ElseIf (.SAFType = "FRDescription" AndAlso link.Field = "IDBQStatement") OrElse (.SAFType = "SAFShortCut" AndAlso (link.Field = "IDBQStatement" OrElse link.Field = "IDWQStatement")) Then
										If (((action And ActionEnum.AddNewLinks) = ActionEnum.AddNewLinks) AndAlso (CInt(.Field("SYS_FLAGS")) And 4096) = 4096) OrElse CInt(.Field(link.Field)) = 0 Then
											update = True
										End If
									ElseIf .SAFType = "BQStatementRow" AndAlso link.Field = "IDBRAccountCat" Then
										If .Field("Type") <> "" AndAlso .Field("BRAccountIDs") = "" AndAlso CInt(.Field("IDBRAccountCat")) = 0 Then
											update = True
										End If

									ElseIf ((action And ActionEnum.OverwriteExistingLinks) = ActionEnum.OverwriteExistingLinks) OrElse (((action And ActionEnum.AddNewLinks) = ActionEnum.AddNewLinks) AndAlso (CInt(.Field("SYS_FLAGS")) And 4096) = 4096 AndAlso CInt(.Field(link.Field)) = 0) Then
										update = True
									End If
									If update Then .Field(link.Field) = obj.Field("ID")
								End If

							End If
						Next

						' Update runs for every record that was found, even when no field changed.
						.Update()
					End If
				Next
				' Each option listed in Options gets its OptValue replaced by the local ID of the
				' record whose SAFIndex was stored, subject to the link flags. A target that is
				' missing locally leaves OptValue as imported.
				If .SAFType = "SAFOption" OrElse .SAFType = "SAFUserOption" Then
					For Each cLinkData In data.Options
						If .Find("SAFIndex='" & SqlText(cLinkData.Key) & "'") Then
							If ((action And ActionEnum.OverwriteExistingLinks) = ActionEnum.OverwriteExistingLinks) OrElse (((action And ActionEnum.AddNewLinks) = ActionEnum.AddNewLinks) AndAlso (CInt(.Field("SYS_FLAGS")) And 4096) = 4096) AndAlso (.Field("Category") <> "SAFLanguage" OrElse .Field("Name") <> "SAFLanguage") Then
								If data.Options.ContainsKey(.Field("SAFIndex")) Then
									Dim r As ISAFObject = safServer.InitObject("SELECT ID FROM " & cLinkData.Value.Table & " WHERE SAFIndex='" & SqlText(cLinkData.Value.Field) & "'", "", "", "", SAFRecordSetType.SAF_RstInquiry)
									If Not r.EOF Then
										.Field("OptValue") = r.Field("ID")
										.Update()
									End If
								End If
							End If
						End If
					Next
				End If
				' Final cleanup per type. Statements keep their flags here, and statement rows
				' keep theirs until the condition cleanup resets them.
				Select Case .SAFType
					Case "BQStatement", "WQStatement"
					Case "BQStatementRow", "WQStatementRow"
						If Not newBase Then
							' Unless newBase is set, this deletes pack-owned rows marked as
							' inserted by this import (SYS_FLAGS 4000–5000, covering 4096 and
							' 4099). It does so when their parent statement is pack-owned but not
							' inserted by this import, or when the parent no longer exists. The
							' first letter of the type selects the B or W tables.
							safServer.SAFConnect.ExecuteSQL("DELETE A FROM " & Left(.SAFType, 1) & "QStatementRow A" _
															& " WHERE (A.SAFIndex Like 'SAF%' OR A.SAFIndex Like 'SA7%') AND A.SYS_FLAGS BETWEEN 4000 AND 5000 AND" _
															& " (EXISTS (SELECT * FROM " & Left(.SAFType, 1) & "QStatement X WHERE X.ID = A.ID" & Left(.SAFType, 1) & "QStatement AND (X.SAFIndex Like 'SAF%' OR X.SAFIndex Like 'SA7%') AND X.SYS_FLAGS NOT BETWEEN 4000 AND 5000)OR" _
															& " NOT EXISTS (SELECT * FROM " & Left(.SAFType, 1) & "QStatement X WHERE X.ID = A.ID" & Left(.SAFType, 1) & "QStatement))", SQLExecuteEnum.SAF_SeNoLog)

						End If
					Case "BQStatmCondition", "WQStatmCondition"
						If Not newBase Then
							' Applies the same rule to conditions, using their statement row as
							' the parent.
							safServer.SAFConnect.ExecuteSQL("DELETE A FROM " & Left(.SAFType, 1) & "QStatmCondition A" _
															& " WHERE (A.SAFIndex Like 'SAF%' OR A.SAFIndex Like 'SA7%') AND A.SYS_FLAGS BETWEEN 4000 AND 5000 AND" _
															& " (EXISTS (SELECT * FROM " & Left(.SAFType, 1) & "QStatementRow X WHERE X.ID = A.ID" & Left(.SAFType, 1) & "QStatementRow AND (X.SAFIndex Like 'SAF%' OR X.SAFIndex Like 'SA7%') AND X.SYS_FLAGS NOT BETWEEN 4000 AND 5000)OR" _
															& " NOT EXISTS (SELECT * FROM " & Left(.SAFType, 1) & "QStatementRow X WHERE X.ID = A.ID" & Left(.SAFType, 1) & "QStatementRow))", SQLExecuteEnum.SAF_SeNoLog)

						End If
						' Resets statement rows as well as conditions, ending the new-record marks
						' for both.
						safServer.SAFConnect.ExecuteSQL("UPDATE " & Left(.SAFType, 1) & "QStatementRow SET SYS_FLAGS = 0")
						safServer.SAFConnect.ExecuteSQL("UPDATE " & .SAFType & " SET SYS_FLAGS = 0")

					Case "BQListRow", "WQListRow", "WQListRow2", "BQListView", "WQListView"
						If Not newBase Then
							' Applies the same orphan rule to list rows and list views, with the
							' list as the parent. Their flags are not reset here.
							safServer.SAFConnect.ExecuteSQL("DELETE A FROM " & .SAFType & " A" _
															& " WHERE (A.SAFIndex Like 'SAF%' OR A.SAFIndex Like 'SA7%') AND A.SYS_FLAGS BETWEEN 4000 AND 5000 AND" _
															& " (EXISTS (SELECT * FROM " & Left(.SAFType, 1) & "QList X WHERE X.ID = A.ID" & Left(.SAFType, 1) & "QList AND (X.SAFIndex Like 'SAF%' OR X.SAFIndex Like 'SA7%') AND X.SYS_FLAGS NOT BETWEEN 4000 AND 5000)OR" _
															& " NOT EXISTS (SELECT * FROM " & Left(.SAFType, 1) & "QList X WHERE X.ID = A.ID" & Left(.SAFType, 1) & "QList))", SQLExecuteEnum.SAF_SeNoLog)

						End If

					Case Else
						' Every other table has all SYS_FLAGS reset to 0, ending the new-record
						' marks for that table.
						safServer.SAFConnect.ExecuteSQL("UPDATE " & data.TableName & " SET SYS_FLAGS = 0")
				End Select
			End With
			Return True
		Catch e As Exception
			Console.Write(e.Message)
			LastError = e.Message
			Return False
		End Try

	End Function

	'------------------------------------------------------------------------------

	Public Function ImportPackData(ByRef safServer As ISAFServer, importFile As String, Optional callback As ISAFCallback = Nothing, Optional lastUpdateDate As Date = #12/30/1899#, Optional forceUpdate As Boolean = False,
									Optional newBase As Boolean = False, Optional ByRef packLastUpdate As Date = #12/30/1899#, Optional importFormsDays As Integer = 0) As String

		' Returns "" on success. It returns "Cancel" when the file is missing, the pack is not
		' newer or a handler cancels; otherwise it returns the path of the .SAFData file that
		' failed, or an error message. The pack is extracted into a temp folder named after the
		' file up to its first dot, and any existing folder of that name is deleted first.
		Try

			If Not System.IO.File.Exists(importFile) Then Return "Cancel"
			Dim fileName As String = Mid(importFile, InStrRev(importFile, IO.Path.DirectorySeparatorChar) + 1)
			' With no dot in the name, InStr returns 0, Left gets length -1 and throws, and the
			' catch returns the message.
			Dim tempDir As String = SAFServFunctions.GetSAFTempPath & Left(fileName, InStr(fileName, ".") - 1) & "\"
			If IO.Directory.Exists(tempDir) Then IO.Directory.Delete(tempDir, True)
			IO.Directory.CreateDirectory(tempDir)
			If Not UnPackFiles(importFile, tempDir) Then
				Console.Write("Error unpacking files")
				Return "Error unpacking files"
			End If
			Dim countFiles As Integer
			Dim countSQL As Integer
			If Not callback Is Nothing Then
				countFiles = IO.Directory.GetFiles(tempDir, "*.SAFData").Length
				countSQL = IO.Directory.GetFiles(tempDir, "*.sql").Length
				' The progress maximum counts each data file twice (data and link pass), each
				' script once, plus 2.
				callback.Notify(1001, enuSAFNotifies.ImportAskProgressOpen, "", countFiles * 2 + countSQL + 2)
				callback.Notify(1001, enuSAFNotifies.ImportAskProgressSetValue, "", 0)
			End If
			If Not ReadProfile(tempDir & "\SAFInf.ini") Then
				Console.WriteLine("Error reading profile")
				Return "Error reading profile"
			End If
			' "Creation Date" must exist and parse as a date; otherwise CDate throws and the error
			' message is returned.
			Dim originLastUpdate As Date = CDate(GetProfileString("General", "Creation Date"))
			If lastUpdateDate > #12/30/1899# Then
				' Skips the pack when the caller's last update is newer than the pack's creation.
				' Without forceUpdate the threshold is one second earlier, so a pack with an equal
				' time is skipped as well. Example: both at 10:00:00 gives 10:00:00 > 09:59:59
				' without force, which cancels, and 10:00:00 > 10:00:00 with force, which is
				' false, so the import continues.
				If lastUpdateDate > If(forceUpdate, originLastUpdate, originLastUpdate.AddSeconds(-1)) Then
					Return "Cancel"
				End If
			End If
			packLastUpdate = originLastUpdate
			Dim args As New NotifyEventArgs
			args.MessageType = NotifyEventArgs.MessageTypeEnum.ImportAsk
			RaiseEvent Notify(Me, args)
			If args.Cancel Then
				Return "Cancel"
			End If

			Console.WriteLine("Importing Data")

			countFiles = 0
			For Each sFile As String In IO.Directory.GetFiles(tempDir, "*.SAFData")
				countFiles += 1
				Dim tableName As String = sFile.Substring(sFile.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
				tableName = tableName.Substring(0, tableName.LastIndexOf(".", StringComparison.Ordinal))
				args = New NotifyEventArgs
				args.MessageType = NotifyEventArgs.MessageTypeEnum.ImportData
				args.Name = tableName
				RaiseEvent Notify(Me, args)
				If args.Cancel Then
					Return "Cancel"
				End If
				' Tables whose profile names a module are imported only when that module's date
				' stored in the database is older than the pack's; GRReport and SAFForms tables
				' are always imported. Example: stored 100 and pack 150 imports, while stored 150
				' and pack 150 skips. With importFormsDays > 0, a pack module date within the last
				' importFormsDays days becomes stored + 1, which forces the import.
				Dim moduleName As String = GetProfileString(tableName, "Module")
				If moduleName = "GRReport" Or moduleName = "SAFForms" Then moduleName = ""
				Dim moduleDate As Integer = 0
				If moduleName <> "" Then moduleDate = GetProfileString("Module Dates", moduleName)
				If importFormsDays > 0 Then
					If moduleDate > CInt(Today.ToOADate) - importFormsDays Then moduleDate = CInt(safServer.SAFConnect.GetOption(SAFOptionModeEnum.safSystemOption, "Module_Dates", moduleName, 0, False)) + 1
				End If

				If moduleName = "" OrElse CInt(safServer.SAFConnect.GetOption(SAFOptionModeEnum.safSystemOption, "Module_Dates", moduleName, 0, False)) < moduleDate Then
					Dim jsonString As String = My.Computer.FileSystem.ReadAllText(sFile)
					If Not ImportData(safServer, jsonString) Then
						Console.Write("Error importing " & sFile)
						Return sFile
					End If
					Console.WriteLine("Data " & sFile & " OK")
				End If

			Next
			' Runs only after all data files, so links can point into any table of the pack. The
			' stored module dates are updated only after both loops, so this loop imports links
			' for exactly the tables whose data was imported.
			Console.WriteLine("Importing Links")
			For Each sFile As String In IO.Directory.GetFiles(tempDir, "*.SAFData")
				countFiles += 1
				Dim tableName As String = sFile.Substring(sFile.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
				tableName = tableName.Substring(0, tableName.LastIndexOf(".", StringComparison.Ordinal))
				args = New NotifyEventArgs
				args.MessageType = NotifyEventArgs.MessageTypeEnum.ImportLinks
				args.Name = tableName
				RaiseEvent Notify(Me, args)
				If args.Cancel Then
					Return "Cancel"
				End If
				Dim moduleName As String = GetProfileString(tableName, "Module")
				If moduleName = "GRReport" Or moduleName = "SAFForms" Then moduleName = ""
				Dim moduleDate As Integer = 0
				If moduleName <> "" Then moduleDate = GetProfileString("Module Dates", moduleName)
				If importFormsDays > 0 Then
					If moduleDate > CInt(Today.ToOADate) - importFormsDays Then moduleDate = CInt(safServer.SAFConnect.GetOption(SAFOptionModeEnum.safSystemOption, "Module_Dates", moduleName, 0, False)) + 1
				End If

				If moduleName = "" OrElse CInt(safServer.SAFConnect.GetOption(SAFOptionModeEnum.safSystemOption, "Module_Dates", moduleName, 0, False)) < moduleDate Then
					Dim jsonString As String = My.Computer.FileSystem.ReadAllText(sFile)
					If Not ImportLinks(safServer, jsonString, newBase) Then
						Console.Write("Error importing " & sFile)
						Return sFile
					End If
					Console.WriteLine("Links " & sFile & " OK")
				End If
			Next
			' Only these modules' dates are stored. A module missing from the profile is stored as
			' "0".
			safServer.SAFConnect.SetOption(SAFOptionModeEnum.safSystemOption, "Module_Dates", "FRReport", GetProfileString("Module Dates", "FRReport", "0"), False)
			safServer.SAFConnect.SetOption(SAFOptionModeEnum.safSystemOption, "Module_Dates", "GRReport", GetProfileString("Module Dates", "GRReport", "0"), False)
			safServer.SAFConnect.SetOption(SAFOptionModeEnum.safSystemOption, "Module_Dates", "SAFForms", GetProfileString("Module Dates", "SAFForms", "0"), False)
			safServer.SAFConnect.SetOption(SAFOptionModeEnum.safSystemOption, "Module_Dates", "BQStatement", GetProfileString("Module Dates", "BQStatement", "0"), False)
			safServer.SAFConnect.SetOption(SAFOptionModeEnum.safSystemOption, "Module_Dates", "WQStatement", GetProfileString("Module Dates", "WQStatement", "0"), False)
			safServer.SAFConnect.SetOption(SAFOptionModeEnum.safSystemOption, "Module_Dates", "SAFOption", GetProfileString("Module Dates", "SAFOption", "0"), False)
			safServer.SAFConnect.SetOption(SAFOptionModeEnum.safSystemOption, "Module_Dates", "SAFTree", GetProfileString("Module Dates", "SAFTree", "0"), False)
			safServer.SAFConnect.SetOption(SAFOptionModeEnum.safSystemOption, "Module_Dates", "BRAccInf", GetProfileString("Module Dates", "BRAccInf", "0"), False)

			Console.WriteLine("Importing StoredProc")
			Dim autoId As Integer = 1000
			' Scripts run in ascending profile Position, and those without one get keys from 1000
			' upward in directory order. A repeated key makes Add throw and ends the import with
			' the error message.
			Dim scripts As New SortedDictionary(Of Integer, String)
			For Each sqlFile As String In IO.Directory.GetFiles(tempDir, "*.sql")

				Dim sqlName = sqlFile.Substring(sqlFile.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)

				Dim pos2 As Integer = GetProfileString(sqlName.Substring(0, sqlName.LastIndexOf(".", StringComparison.Ordinal)), "Position", "-1")
				If pos2 = -1 Then
					scripts.Add(autoId, sqlFile)
					autoId += 1
				Else
					scripts.Add(pos2, sqlFile)
				End If
			Next

			For Each sqlFile As String In scripts.Values

				args = New NotifyEventArgs
				args.MessageType = NotifyEventArgs.MessageTypeEnum.ImportSQL
				RaiseEvent Notify(Me, args)
				If args.Cancel Then
					Return "Cancel"
				End If


				' Clears read-only and other attributes on the extracted script before it is
				' executed.
				IO.File.SetAttributes(sqlFile, IO.FileAttributes.Normal)
				Dim rp As ISAFParams = safServer.newISAFParams
				ParamsValue(rp, "FileName") = sqlFile

				safServer.SAFConnect.Execute("ExecuteSQLScript", rp)
				Console.WriteLine("StoredProc " & sqlFile & " OK")
			Next
			Dim rp2 As ISAFParams = safServer.newISAFParams

			' Writes the current balance mode back with Recompute set to 0.
			ParamsValue(rp2, "Mode") = safServer.SAFConnect.Execute("BalanceMode", Nothing)
			ParamsValue(rp2, "Recompute") = 0
			safServer.SAFConnect.Execute("SetBalanceMode", rp2)

			' The temp folder is removed only on success. After a failure or cancel it remains
			' until the next import of a file with the same name deletes it.
			IO.Directory.Delete(tempDir, True)
			Return ""
		Catch e As Exception
			Console.WriteLine(e.Message)
			Return e.Message
		End Try

	End Function

	'------------------------------------------------------------------------------

	Private Function FieldValue(ByRef fObj As ISAFObject, ff As ISAFField) As Object
		' Returns ff's value at the current record, shaped for JSON. SYS_FLAGS is always 0. Binary
		' data becomes Base64, and an Integer in a binary field yields an empty string. When there
		' is no current record, or on any error, it returns Nothing, which ImportData skips.
		Try
			If fObj.EOF OrElse fObj.BOF Then Return Nothing

			If ff.Name = "SYS_FLAGS" Then
				Return 0
			End If

			Dim fv As Object = fObj.Field(ff.Name)

			If IsNothing(fv) Then Return Nothing

			If ff.FType = SAFDataType.SAF_DTBinary Then
				If TypeOf fv Is Integer Then
					Return ""
				Else
					Return Convert.ToBase64String(fv)
				End If

			Else
				Return fv
			End If

		Catch e As Exception
			Console.Write(e.Message)
			Return Nothing
		End Try

	End Function

	'------------------------------------------------------------------------------

	Public Shared Function PackFiles(fromFolder As String, toFile As String) As Boolean
		' The last segment of fromFolder is a file pattern: "Out\*.SAFData" packs every matching
		' file from "Out\", and a trailing separator packs all files. Entries go to the archive
		' root, and an existing target file is replaced.
		Try

			If My.Computer.FileSystem.FileExists(toFile) Then My.Computer.FileSystem.DeleteFile(toFile)
			Dim filePattern As String = Mid(fromFolder, InStrRev(fromFolder, IO.Path.DirectorySeparatorChar) + 1)
			fromFolder = Left(fromFolder, InStrRev(fromFolder, IO.Path.DirectorySeparatorChar))
			Dim files As String() = IO.Directory.GetFiles(fromFolder, If(filePattern = "", "*.*", filePattern))

			Dim zip As New ZipFile()
			zip.Name = toFile
			zip.CompressionLevel = CompressionLevel.BestCompression
			' A threshold of 0 makes DotNetZip use parallel deflate for every file, whatever its
			' size.
			zip.ParallelDeflateMaxBufferPairs = 4 * Environment.ProcessorCount
			zip.ParallelDeflateThreshold = 0

			For Each fileName As String In files
				zip.AddFile(fileName, "")
			Next
			zip.Save()

		Catch e As Exception
			Console.Write(e.Message)
			Return False
		End Try

		Return True
	End Function

	'------------------------------------------------------------------------------

	Public Shared Function UnPackFiles(fromFile As String, toFolder As String, Optional fileName As String = "") As Boolean
		' Extracts every file entry, or only the one named fileName, into toFolder. Each entry
		' path is resolved against the full target folder and must stay inside it. The first entry
		' that would land outside makes the method return False, leaving entries already extracted
		' in place.
		Dim zip As ZipFile = Nothing
		Try
			zip = New Ionic.Zip.ZipFile(fromFile)
			' An empty toFolder means the current directory. The trailing separator keeps a
			' sibling such as "data2" from passing the prefix test for "data".
			Dim baseFull As String = System.IO.Path.GetFullPath(If(toFolder = "", ".", toFolder))
			If Not baseFull.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString(), StringComparison.Ordinal) Then
				baseFull &= System.IO.Path.DirectorySeparatorChar
			End If
			For Each e As ZipEntry In zip

				If e.IsDirectory Then Continue For
				If fileName = "" OrElse fileName = e.FileName Then
					Dim file As String = e.FileName
					Dim sp As String = System.IO.Path.Combine(toFolder, file)
					Dim spFull As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(baseFull, file))
					If Not spFull.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase) Then
						Console.Write("Invalid entry path: " & file)
						Return False
					End If
					Dim dirSp As String = System.IO.Path.GetDirectoryName(sp)
					If dirSp.Length > 0 Then
						System.IO.Directory.CreateDirectory(dirSp)
					End If
					e.Extract(toFolder)
				End If

			Next

		Catch e As Exception
			Console.Write(e.Message)
			Return False
		Finally
			If zip IsNot Nothing Then zip.Dispose()
		End Try

		Return True
	End Function

	''' <summary>
	''' Reads one profile value from a pack by extracting only SAFInf.ini into the same temp folder
	''' ImportPackData uses. It replaces this instance's loaded profile. It returns "" for a missing
	''' file, a failed extraction or read, or a missing value; after a failed extraction or read the
	''' temp folder is left behind.
	''' </summary>
	Public Function readIniOption(importFile As String, category As String, name As String) As String
		If Not System.IO.File.Exists(importFile) Then Return ""
		Dim fileName As String = Mid(importFile, InStrRev(importFile, IO.Path.DirectorySeparatorChar) + 1)
		Dim tempDir As String = SAFServFunctions.GetSAFTempPath & Left(fileName, InStr(fileName, ".") - 1) & "\"
		If IO.Directory.Exists(tempDir) Then IO.Directory.Delete(tempDir, True)
		IO.Directory.CreateDirectory(tempDir)
		If Not UnPackFiles(importFile, tempDir, "SAFInf.ini") Then
			Return ""
		End If
		If Not ReadProfile(tempDir & "\SAFInf.ini") Then
			Return ""
		End If

		IO.Directory.Delete(tempDir, True)
		Return GetProfileString(category, name, "")


	End Function
End Class
