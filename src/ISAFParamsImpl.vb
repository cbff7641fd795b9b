' Stores named parameters as a case-insensitive tree of parameter nodes exposed to COM. Each node
' holds its own value and a dictionary of child nodes. Reading or writing a non-empty name goes
' through GetISAFParams, which creates the child node when it is missing. Writing a value puts it
' into that child's own slot. The public members forward to the private interface implementations.
Option Compare Text

Imports Mellaria.SAF.SAFParamsTypeLib
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual), _
ComVisible(True), ProgId("ISAFParamsImpl_NETXXX.ISAFParamsImpl")> _
Public Class ISAFParamsImpl
	Implements ISAFParams
	
	''' <summary>
	''' Keys are compared ignoring case, so "Port" and "port" name the same child.
	''' </summary>
	Private mParams As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
	Private mName As String
	Private mValue As Object
	
	Private Sub ISAFParams_Clear() Implements _ISAFParams.Clear
		mParams.Clear()
	End Sub
	
	Private Function ISAFParams_Count() As Integer Implements _ISAFParams.Count
		If (Not mParams Is Nothing) Then ISAFParams_Count = mParams.Count
	End Function
	
	Private Function ISAFParams_Exists(ByVal pName As String) As Boolean Implements _ISAFParams.Exists
		ISAFParams_Exists = mParams.ContainsKey(pName)
	End Function
	
	Private Sub ISAFParams_let_Item(Optional ByVal pName As String = "", Optional ByVal pValue As Object = 0) Implements _ISAFParams.let_Item
		Me.Item(pName) = pValue
	End Sub
	
	Private Property ISAFParams_Item(Optional ByVal pName As String = "") As Object Implements _ISAFParams.Item
		Get
			ISAFParams_Item = Nothing
			
			' An empty name reads this node's own value rather than a child.
			If Len(pName) = 0 Then
				ISAFParams_Item = mValue
			Else
				If (mParams.ContainsKey(pName)) Then
					ISAFParams_Item = mParams(pName)
				Else
					' An unknown name is not an error: a new empty child is added and returned, so
					' merely reading a name grows the dictionary.
					ISAFParams_Item = GetISAFParams(pName)
				End If
			End If
		End Get
		Set(ByVal pValue As Object)
			' Objects other than strings are assigned as references. Strings and value types take
			' the let_Item path, and errors in that path are suppressed by On Error Resume Next.
			If IsReference(pValue) AndAlso (Not (TypeOf pValue Is String)) Then
				If Len(pName) = 0 Then
					mValue = pValue
				Else
					Dim vIsafParams As ISAFParams = GetISAFParams(pName)
					
					If IsReference(pValue) Then
						vIsafParams.Item = pValue
					Else
						vIsafParams.let_Item("", pValue)
					End If
				End If
				
			Else
				On Error Resume Next
				If Len(pName) = 0 Then
					mValue = pValue
				Else
					Dim vIsafParams As ISAFParams = GetISAFParams(pName)
					vIsafParams.let_Item("", pValue)
				End If
			End If
		End Set
	End Property
	
	Private ReadOnly Property ISAFParams_Name() As String Implements _ISAFParams.Name
		Get
			ISAFParams_Name = mName
		End Get
	End Property
	
	Public Function _ISAFParams_GetEnumerator() As IEnumerator Implements _ISAFParams.GetEnumerator
		' Yields the child values only, not their keys and not this node's own value.
		_ISAFParams_GetEnumerator = mParams.Values.GetEnumerator
	End Function
	
	Default Public Property Item(ByVal pName As String) As Object
		Get
			Item = ISAFParams_Item(pName)
		End Get
		Set(ByVal value As Object)
			ISAFParams_Item(pName) = value
		End Set
	End Property
	
	Public Property Name() As String
		Get
			Name = mName
		End Get
		Set(ByVal value As String)
			mName = value
		End Set
	End Property
	
	Private Sub ISAFParams_Remove(ByVal pName As String) Implements _ISAFParams.Remove
		On Error Resume Next
		' Removing a name that is absent leaves the dictionary unchanged.
		mParams.Remove(pName)
	End Sub
	
	Public Sub Clear()
		ISAFParams_Clear()
	End Sub
	
	Public Function Count() As Integer
		Count = ISAFParams_Count()
	End Function
	
	Public Function Exists(ByVal pName As String) As Boolean
		Exists = ISAFParams_Exists(pName)
	End Function
	
	Public Sub Remove(ByVal pName As String)
		ISAFParams_Remove(pName)
	End Sub
	
	Private Function GetISAFParams(ByVal pName As String) As ISAFParams
	
		' Reuses the stored child when it is a parameter node; otherwise builds a new node named
		' after the key and adds it.
		If (mParams.ContainsKey(pName)) AndAlso (TypeOf mParams(pName) Is ISAFParams) Then
			GetISAFParams = DirectCast(mParams(pName), ISAFParams)
		Else
			Dim vParams As New ISAFParamsImpl
			vParams.Name = pName
			mParams.Add(pName, vParams)
			GetISAFParams = vParams
		End If
	End Function
	
	Public Function GetEnumerator() As IEnumerator
		Return _ISAFParams_GetEnumerator()
	End Function
	
End Class
