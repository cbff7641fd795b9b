' Stand-in for the suite maker's record sets, which can't be had: ISAFObjectImpl
' (Mellaria.SAF.SAFSystem), SAFObjCache (Mellaria.SAF.SAFFunctions) and SAFTableObject, the base
' of the table classes in Tables.vb. A record set holds the rows of its query or table, read
' through the connection's SQLite database, and writes its changes back by ID.
Imports System.Data
Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.SAFSQLServer
Imports Mellaria.SAF.ServFunctions.SAFServFunctions

Namespace Mellaria.SAF.SAFSystem

    ''' <summary>
    ''' Init builds one SELECT from the conObjAttrSQL attribute, else Query, else the bound table,
    ''' adding the PrepareFields list, Filter and sAttrFilter joined by AND, and Order; it then
    ''' keeps every row in memory behind a cursor that FirstRec, NextRec and Find move. Field,
    ''' AddNew and Update need Init first, since only Init sets the column names. Writes to Field
    ''' mark columns changed; Update sends only those, inserting a row begun by AddNew and rereading
    ''' it for its ID and defaults, else updating by ID. SAFFields types an ID&lt;Table&gt; column
    ''' as a link when the connection's catalogue holds that table, and BLOB columns as binary.
    ''' </summary>
    Public Class ISAFObjectImpl
        Implements ISAFObject

        Private ReadOnly mAttributes As New Dictionary(Of ISAFObjectAttributeEnum, Object)
        Private mColumns As New List(Of String)
        Private mRows As New List(Of Object())
        Private mPos As Integer
        Private mNew As Boolean
        Private ReadOnly mChanged As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Private mFields As SAFFields
        Private mFieldList As String()

        Public Property Query As String = "" Implements ISAFObject.Query
        Public Property Order As String = "" Implements ISAFObject.Order
        Public Property Filter As String = "" Implements ISAFObject.Filter
        Public Property SAFConnect As ISAFConnect Implements ISAFObject.SAFConnect

        ''' <summary>The table the record set is bound to; none for a plain query.</summary>
        Public Overridable ReadOnly Property SAFType As String Implements ISAFObject.SAFType
            Get
                Return ""
            End Get
        End Property

        Public Property Attributes(ByVal index As ISAFObjectAttributeEnum) As Object Implements ISAFObject.Attributes
            Get
                Dim v As Object = Nothing
                mAttributes.TryGetValue(index, v)
                Return v
            End Get
            Set(ByVal value As Object)
                mAttributes(index) = value
            End Set
        End Property

        Private ReadOnly Property Db As ISQLiteDatabase
            Get
                Return CType(SAFConnect, ISQLiteDatabase)
            End Get
        End Property

        ''' <summary>The columns of the bound table: name, type and default value.</summary>
        Friend Function TableInfo() As DataTable
            Return Db.Query("PRAGMA table_info(" & SAFType & ")")
        End Function

        Public Function Execute(ByVal name As String, Optional ByVal params As ISAFParams = Nothing) As Object Implements ISAFObject.Execute
            Select Case name
                Case "PrepareFields"
                    mFieldList = CType(ParamsValue(params, "FieldList"), String())
                Case "UpdateTableStruc"
                    UpdateTableStruc(CStr(ParamsValue(params, "Action")))
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' Update_Table makes the table, or adds to it the columns it lacks; Update_Index indexes
        ''' SAFIndex. Views and stored procedures are SQL Server's alone.
        ''' </summary>
        Private Sub UpdateTableStruc(ByVal action As String)
            Dim existing As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each r As DataRow In TableInfo().Rows
                existing.Add(CStr(r("name")))
            Next
            Select Case action
                Case "Update_Table"
                    If existing.Count = 0 Then
                        Db.Run("CREATE TABLE " & SAFType & " (ID INTEGER PRIMARY KEY AUTOINCREMENT, SAFIndex TEXT COLLATE NOCASE DEFAULT '', SYS_FLAGS INTEGER DEFAULT 0)")
                        existing.Add("ID") : existing.Add("SAFIndex") : existing.Add("SYS_FLAGS")
                    End If
                    For Each column As String In TableColumns.Of(SAFType)
                        Dim name As String = column.Split(" "c)(0)
                        If Not existing.Contains(name) Then Db.Run("ALTER TABLE " & SAFType & " ADD COLUMN " & column)
                    Next
                Case "Update_Index"
                    If existing.Count > 0 Then Db.Run("CREATE INDEX IF NOT EXISTS IX_" & SAFType & "_SAFIndex ON " & SAFType & " (SAFIndex)")
            End Select
        End Sub

        Private Function SelectSQL() As String
            Dim sql As String = CStr(Attributes(ISAFObjectAttributeEnum.conObjAttrSQL))
            If sql <> "" Then
                sql = sql.Trim().TrimStart("{"c).TrimEnd("}"c)
            ElseIf Query <> "" Then
                sql = Query
            End If
            Dim filters As New List(Of String)
            If Filter <> "" Then filters.Add("(" & Filter & ")")
            If CStr(Attributes(ISAFObjectAttributeEnum.sAttrFilter)) <> "" Then filters.Add("(" & CStr(Attributes(ISAFObjectAttributeEnum.sAttrFilter)) & ")")
            If sql <> "" AndAlso mFieldList Is Nothing AndAlso filters.Count = 0 AndAlso Order = "" Then Return sql
            Dim fields As String = "*"
            If mFieldList IsNot Nothing Then
                Dim list As New List(Of String)
                For Each f As String In mFieldList
                    f = f.Trim()
                    If f.StartsWith("{") AndAlso f.EndsWith("}") Then f = f.Substring(1, f.Length - 2)
                    list.Add(f)
                Next
                fields = String.Join(", ", list)
            End If
            sql = "SELECT " & fields & " FROM " & If(sql <> "", "(" & sql & ")", SAFType)
            If filters.Count > 0 Then sql &= " WHERE " & String.Join(" AND ", filters)
            If Order <> "" Then sql &= " ORDER BY " & Order
            Return sql
        End Function

        Public Sub Init() Implements ISAFObject.Init
            If (CInt(Attributes(ISAFObjectAttributeEnum.conObjAttrSAFRecordSet)) And SAFRecordSetType.conOpenNoInit) = SAFRecordSetType.conOpenNoInit Then
                mRows = New List(Of Object())
                Return
            End If
            Dim t As DataTable = Db.Query(SelectSQL())
            mColumns = New List(Of String)
            For Each c As DataColumn In t.Columns
                mColumns.Add(c.ColumnName)
            Next
            mRows = New List(Of Object())
            For Each r As DataRow In t.Rows
                mRows.Add(r.ItemArray)
            Next
            mFields = New SAFFields(Me, mColumns)
            mPos = 0
            mNew = False
            mChanged.Clear()
        End Sub

        Public ReadOnly Property EOF As Boolean Implements ISAFObject.EOF
            Get
                Return mPos >= mRows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean Implements ISAFObject.BOF
            Get
                Return mPos < 0 OrElse mRows.Count = 0
            End Get
        End Property

        Public Sub FirstRec() Implements ISAFObject.FirstRec
            mPos = 0
        End Sub

        Public Sub NextRec() Implements ISAFObject.NextRec
            If mPos < mRows.Count Then mPos += 1
        End Sub

        Public ReadOnly Property Count As Integer Implements ISAFObject.Count
            Get
                Return mRows.Count
            End Get
        End Property

        ''' <summary>The fields of the rows read, or before Init those of the table.</summary>
        Public ReadOnly Property Fields As ISAFFields Implements ISAFObject.Fields
            Get
                If mFields Is Nothing AndAlso SAFType <> "" Then
                    Dim columns As New List(Of String)
                    For Each r As DataRow In TableInfo().Rows
                        columns.Add(CStr(r("name")))
                    Next
                    mFields = New SAFFields(Me, columns)
                End If
                Return mFields
            End Get
        End Property

        ''' <summary>
        ''' A field of the current row, by name in any letter case; "Link.Column" reads Column of
        ''' the record that the link field (Link or IDLink) points at.
        ''' </summary>
        Public Property Field(ByVal name As String) As Object Implements ISAFObject.Field
            Get
                Dim i As Integer = ColumnIndex(name)
                If i < 0 AndAlso name.Contains(".") Then Return LinkedValue(name)
                If i < 0 Then Err.Raise(-2147217904, "SAFObject", name & ": no such field")
                If EOF OrElse BOF Then Return Nothing
                Dim v As Object = mRows(mPos)(i)
                Return If(IsDBNull(v), Nothing, v)
            End Get
            Set(ByVal value As Object)
                Dim i As Integer = ColumnIndex(name)
                If i < 0 Then Err.Raise(-2147217904, "SAFObject", name & ": no such field")
                mRows(mPos)(i) = value
                mChanged.Add(mColumns(i))
            End Set
        End Property

        Private Function ColumnIndex(ByVal name As String) As Integer
            Return mColumns.FindIndex(Function(c) String.Equals(c, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Private Function LinkedValue(ByVal name As String) As Object
            Dim link As String = name.Substring(0, name.IndexOf("."c))
            Dim column As String = name.Substring(link.Length + 1)
            If ColumnIndex(link) < 0 Then link = "ID" & link
            Dim f As ISAFField = mFields(link)
            Dim id As Object = Field(link)
            If f Is Nothing OrElse f.LinkObject = "" OrElse id Is Nothing Then Return Nothing
            Dim t As DataTable = Db.Query("SELECT " & column & " FROM " & f.LinkObject & " WHERE ID = @p0", id)
            If t.Rows.Count = 0 OrElse IsDBNull(t.Rows(0)(0)) Then Return Nothing
            Return t.Rows(0)(0)
        End Function

        ''' <summary>Moves to the first record of the table that meets the SQL criteria.</summary>
        Public Function Find(ByVal criteria As String) As Boolean Implements ISAFObject.Find
            Dim t As DataTable = Db.Query("SELECT ID FROM " & SAFType & " WHERE " & criteria & " ORDER BY ID")
            If t.Rows.Count = 0 Then Return False
            Dim id As Long = CLng(t.Rows(0)(0))
            For pass As Integer = 1 To 2
                Dim idIndex As Integer = ColumnIndex("ID")
                For i As Integer = 0 To mRows.Count - 1
                    If Not IsDBNull(mRows(i)(idIndex)) AndAlso CLng(mRows(i)(idIndex)) = id Then
                        mPos = i
                        mNew = False
                        mChanged.Clear()
                        Return True
                    End If
                Next
                Init()
            Next
            Return False
        End Function

        ''' <summary>Adds a row holding the table's default values.</summary>
        Public Sub AddNew() Implements ISAFObject.AddNew
            Dim row(mColumns.Count - 1) As Object
            If SAFType <> "" Then
                For Each r As DataRow In TableInfo().Rows
                    Dim i As Integer = ColumnIndex(CStr(r("name")))
                    Dim d As String = If(IsDBNull(r("dflt_value")), "", CStr(r("dflt_value")))
                    If i >= 0 AndAlso d <> "" Then row(i) = If(d.StartsWith("'"), CObj(d.Trim("'"c)), CObj(CLng(d)))
                Next
            End If
            mRows.Add(row)
            mPos = mRows.Count - 1
            mNew = True
            mChanged.Clear()
        End Sub

        ''' <summary>Writes the changed fields of the current row: a new row is inserted, another updated by ID.</summary>
        Public Sub Update() Implements ISAFObject.Update
            Dim names As New List(Of String)
            Dim values As New List(Of Object)
            For Each c As String In mChanged
                If Not String.Equals(c, "ID", StringComparison.OrdinalIgnoreCase) Then
                    names.Add(c)
                    values.Add(mRows(mPos)(ColumnIndex(c)))
                End If
            Next
            Dim idIndex As Integer = ColumnIndex("ID")
            If mNew Then
                Dim marks As New List(Of String)
                For i As Integer = 0 To names.Count - 1
                    marks.Add("@p" & i)
                Next
                Dim sql As String = If(names.Count = 0, "INSERT INTO " & SAFType & " DEFAULT VALUES",
                    "INSERT INTO " & SAFType & " (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", marks) & ")")
                Dim id As Long = Db.Run(sql, values.ToArray())
                Dim row As DataTable = Db.Query("SELECT * FROM " & SAFType & " WHERE ID = @p0", id)
                For i As Integer = 0 To mColumns.Count - 1
                    If row.Columns.Contains(mColumns(i)) Then mRows(mPos)(i) = row.Rows(0)(mColumns(i))
                Next
            ElseIf names.Count > 0 Then
                Dim sets As New List(Of String)
                For i As Integer = 0 To names.Count - 1
                    sets.Add(names(i) & " = @p" & i)
                Next
                values.Add(mRows(mPos)(idIndex))
                Db.Run("UPDATE " & SAFType & " SET " & String.Join(", ", sets) & " WHERE ID = @p" & names.Count, values.ToArray())
            End If
            mNew = False
            mChanged.Clear()
        End Sub
    End Class

    ''' <summary>The base of the table classes: a record set over the table of the class's own name.</summary>
    Public MustInherit Class SAFTableObject
        Inherits ISAFObjectImpl

        Public Overrides ReadOnly Property SAFType As String
            Get
                Return Me.GetType().Name
            End Get
        End Property
    End Class

    ''' <summary>A field of a record set: its name in capitals, its kind, and where a link points.</summary>
    Public Class SAFField
        Implements ISAFField

        Public Sub New(ByVal name As String, ByVal type As SAFDataType, ByVal linkObject As String)
            Me.Name = name.ToUpperInvariant()
            FType = type
            Me.LinkObject = linkObject
        End Sub

        Public ReadOnly Property Name As String Implements ISAFField.Name
        Public ReadOnly Property FType As SAFDataType Implements ISAFField.FType
        Public ReadOnly Property LinkObject As String Implements ISAFField.LinkObject

        Public ReadOnly Property Attributes(ByVal index As ISAFFieldAttributeEnum) As Object Implements ISAFField.Attributes
            Get
                Return index = ISAFFieldAttributeEnum.SAF_FauAutoIncrement AndAlso Name = "ID"
            End Get
        End Property

        ''' <summary>The link's field in this record set, under Name and Value alike.</summary>
        Public ReadOnly Property LinkProperty As Object Implements ISAFField.LinkProperty
            Get
                Return New With {.Name = Name, .Value = Name}
            End Get
        End Property

        Public ReadOnly Property LinkAttributes As Integer Implements ISAFField.LinkAttributes
            Get
                Return 0
            End Get
        End Property
    End Class

    Public Class SAFFields
        Implements ISAFFields

        Private ReadOnly mList As New List(Of ISAFField)

        ''' <summary>
        ''' A column ID&lt;Table&gt; naming a catalogue table is a link to it; a column of bytes is binary.
        ''' </summary>
        Public Sub New(ByVal owner As ISAFObjectImpl, ByVal columns As List(Of String))
            Dim catalogue As ISAFParams = Nothing
            If owner.SAFConnect IsNot Nothing AndAlso owner.SAFConnect.Parent IsNot Nothing Then catalogue = owner.SAFConnect.Parent.TableInfos
            Dim binary As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            If owner.SAFType <> "" Then
                For Each r As DataRow In owner.TableInfo().Rows
                    If CStr(r("type")).ToUpperInvariant() = "BLOB" Then binary.Add(CStr(r("name")))
                Next
            End If
            For Each c As String In columns
                Dim linked As String = If(c.Length > 2 AndAlso c.StartsWith("ID", StringComparison.OrdinalIgnoreCase), c.Substring(2), "")
                If linked <> "" AndAlso catalogue IsNot Nothing AndAlso catalogue.Exists(linked) Then
                    mList.Add(New SAFField(c, SAFDataType.SAF_DTfulLink, linked))
                Else
                    mList.Add(New SAFField(c, If(binary.Contains(c), SAFDataType.SAF_DTBinary, SAFDataType.SAF_DTText), ""))
                End If
            Next
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As ISAFField Implements ISAFFields.Item
            Get
                Return mList.Find(Function(f) String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Function Exists(ByVal name As String) As Boolean Implements ISAFFields.Exists
            Return Item(name) IsNot Nothing
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' The columns that the project's SQL names for each table, beside ID, SAFIndex and
    ''' SYS_FLAGS that every table has. A name starting ID links to the table it names.
    ''' </summary>
    Public Module TableColumns
        Private Const Txt As String = " TEXT COLLATE NOCASE DEFAULT ''"
        Private Const Int As String = " INTEGER DEFAULT 0"
        Private Const Dat As String = " DATETIME DEFAULT '1899-12-30 00:00:00'"
        Private Const Lnk As String = " INTEGER"

        Private ReadOnly mColumns As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
            {"BRAccountingYear", {"AccYearBegin" & Dat}},
            {"GDocument", {"DocDate" & Dat}},
            {"WDHoldback", {"DocDate" & Dat}},
            {"WDocumentRow", {"IDWDocument" & Lnk, "IDWRPerson" & Lnk}},
            {"WRPerson", {"WorkEndDate" & Dat}},
            {"MOOrder", {"ExpectedDate" & Dat}},
            {"SAFUser", {"Name" & Txt, "Info" & Txt, "Access" & Int, "MODE1" & Txt, "IsWEBUser" & Int, "IsQVUser" & Int}},
            {"SAFOption", {"Category" & Txt, "Name" & Txt, "OptValue" & Txt, "IDSAFUser" & Lnk}},
            {"SAFUserOption", {"Category" & Txt, "Name" & Txt, "OptValue" & Txt, "IDSAFUser" & Lnk}},
            {"SAFOptionList", {"Category" & Txt, "Name" & Txt, "OptValue" & Txt, "IDSAFUser" & Lnk}},
            {"SAFLanguage", {"Text" & Txt, "FromLang" & Int, "ToLang" & Int, "Translation" & Txt}},
            {"SAFForms", {"Code" & Txt, "DXCode" & Txt}},
            {"GRReport", {"Code" & Txt, "DXCode" & Txt, "SAFType" & Txt}},
            {"BRAccInf", {"SQL_insert" & Txt, "SQL_update" & Txt}},
            {"WRHoliday", {"BeginDate" & Dat}},
            {"FRDescription", {"Include" & Int, "IDBQStatement" & Lnk}},
            {"FQDescRow", {"IDFRDescription" & Lnk}},
            {"BQStatementRow", {"Field" & Txt, "Condition" & Txt, "Argument" & Txt, "Type" & Txt, "BRAccountIDs" & Txt, "IDBQStatement" & Lnk, "IDBRAccountCat" & Lnk}},
            {"WQStatementRow", {"Field" & Txt, "Condition" & Txt, "Argument" & Txt, "Type" & Txt, "IDWQStatement" & Lnk}},
            {"BQStatmCondition", {"Field" & Txt, "Condition" & Txt, "Argument" & Txt, "IDBQStatementRow" & Lnk}},
            {"WQStatmCondition", {"Field" & Txt, "Condition" & Txt, "Argument" & Txt, "IDWQStatementRow" & Lnk}},
            {"BQListRow", {"Field" & Txt, "Condition" & Txt, "Argument" & Txt, "IDBQList" & Lnk}},
            {"BQListView", {"IDBQList" & Lnk}},
            {"WQListRow", {"Field" & Txt, "Condition" & Txt, "Argument" & Txt, "IDWQList" & Lnk}},
            {"WQListRow2", {"Field" & Txt, "Condition" & Txt, "Argument" & Txt, "IDWQList" & Lnk}},
            {"WQListView", {"IDWQList" & Lnk}},
            {"SAFShortcut", {"TileColor" & Int, "Comments" & Txt, "IDSAFTree" & Lnk, "IDSAFForms" & Lnk, "IDBQStatement" & Lnk, "IDWQStatement" & Lnk}},
            {"SAFTree", {"IDSAFTree" & Lnk}}}

        Public Function [Of](ByVal table As String) As String()
            Dim columns As String() = Nothing
            If mColumns.TryGetValue(table, columns) Then Return columns
            Return New String() {}
        End Function
    End Module

End Namespace

Namespace Mellaria.SAF.SAFFunctions
    Public Class SAFObjCache
        Inherits SAFSystem.ISAFObjectImpl
    End Class
End Namespace
