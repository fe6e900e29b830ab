' Maps each logical column name to a before-column name and an after-column name, stored in the
' inherited hashtable under the logical name. Callers add, remove or edit entries by name or by
' enumeration position. The before and after names can be read back as arrays or as delimited
' lists, which are cached and rebuilt only after a change marks them stale. Given a DataRow, the
' map reads the mapped columns' values in the same order, as an object array or joined into one
' key string, and it supplies all-DBNull, all-empty and empty-key placeholders of the same length.
' Every positional result follows the hashtable's enumeration order.
Option Explicit On

Imports System
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports Microsoft.SqlServer
Imports Microsoft.SqlServer.Server
Imports Microsoft.SqlServer.Management
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.VisualBasic.Strings

Namespace TALBETOR
<Serializable()> Public Class ColumnMap
	Inherits DictionaryBase

	'stores Name:BeforeName,AfterName in hashtable
	'does not track types, just relays on Microsoft adequacy of implicit conversion
	'the value string properties return a delimitted string of the row's column values
	Private bBeforeModified As Boolean = True
	''' <summary>
	''' Both flags start True so that the first read of a cached name list builds it, and every
	''' change sets them again.
	''' </summary>
	Private bAfterModified As Boolean = True
	''' <summary>
	''' Cached name lists: the arrays stay Nothing while the map is empty, and the strings become
	''' empty.
	''' </summary>
	Private sBeforeColumnArray() As String
	Private sAfterColumnArray() As String
	Private sBeforeColumnString As String
	Private sAfterColumnString As String
	''' <summary>
	''' Joins names in the cached name strings, so Before names A and B give "A, B".
	''' </summary>
	Private sColumnStringDelimiter As String = ", "
	''' <summary>
	''' Joins row values in the value strings and in ColumnMissingKeysString, so values 1 and x give
	''' "1_x".
	''' </summary>
	Private sKeySeparator As String = "_"

	''' <summary>
	''' Maps the name to itself on both sides. Dictionary.Add throws on a duplicate or null name
	''' before the flags are touched.
	''' </summary>
	Public Function Add(ByVal name As String) As Integer
		Dim newEntry As MappedNames
		newEntry.Name = name
		newEntry.Before = name
		newEntry.After = name
		Dictionary.Add(name, newEntry)
		bBeforeModified = True
		bAfterModified = True
	End Function

	''' <summary>
	''' The first argument stays the key that Remove and Item take, whatever the two column names
	''' are.
	''' </summary>
	Public Function Add(ByVal name As String, ByVal beforeColumnName As String, ByVal afterColumnName As String) As Integer
		Dim newEntry As MappedNames
		newEntry.Name = name
		newEntry.Before = beforeColumnName
		newEntry.After = afterColumnName
		Dictionary.Add(name, newEntry)
		bBeforeModified = True
		bAfterModified = True
	End Function

	''' <summary>
	''' The index refers to the enumeration order at the moment of the call, and later positions
	''' shift after each removal.
	''' </summary>
	Public Sub Remove(ByVal index As Integer)
		Dictionary.Remove(KeyAt(index))
		bBeforeModified = True
		bAfterModified = True
	End Sub

	' Index follows the Hashtable enumeration, the same order as the name arrays.
	Private Function KeyAt(ByVal index As Integer) As Object
		' Each lookup walks the keys from the start. A negative index, or one at or past Count,
		' never matches and reaches the throw.
		Dim position As Integer = 0
		For Each key As Object In Dictionary.Keys
			If position = index Then Return key
			position = position + 1
		Next
		Throw New ArgumentOutOfRangeException("index")
	End Function

	''' <summary>
	''' The hashtable ignores a name that is not present, but both caches are still marked stale.
	''' </summary>
	Public Sub Remove(ByVal name As String)
		Dictionary.Remove(name)
		bBeforeModified = True
		bAfterModified = True
	End Sub

	''' <summary>
	''' Returns Nothing rather than an empty array when there are no entries, and BeforeColumnArray
	''' passes that on.
	''' </summary>
	Private Function BuildBeforeNamesArray() As String()
		If Dictionary.Count = 0 Then Return Nothing
		Dim index As Integer = 0
		Dim Names(Dictionary.Count - 1) As String
		For Each item As MappedNames In Dictionary.Values
			Names(index) = item.Before
			index = index + 1
		Next
		Return Names
	End Function

	Private Function BuildAfterNamesArray() As String()
		If Dictionary.Count = 0 Then Return Nothing
		Dim index As Integer = 0
		Dim Names(Dictionary.Count - 1) As String
		For Each item As MappedNames In Dictionary.Values
			Names(index) = item.After
			index = index + 1
		Next
		Return Names
	End Function

	Private Function BuildBeforeNamesString() As String
		Dim Builder As New StringBuilder(Dictionary.Count * 16)
		If Dictionary.Count = 0 Then Return ""
		' Counting from 1 makes index < Count false only on the last entry, so names A, B and C
		' give "A, B, C" with no trailing delimiter.
		Dim index As Integer = 1
		For Each item As MappedNames In Dictionary.Values
			Builder.Append(item.Before)
			If index < Dictionary.Count Then Builder.Append(sColumnStringDelimiter)
			index = index + 1
		Next
		Return Builder.ToString
	End Function

	Private Function BuildAfterNamesString() As String
		Dim Builder As New StringBuilder(Dictionary.Count * 16)
		If Dictionary.Count = 0 Then Return ""
		Dim index As Integer = 1
		For Each item As MappedNames In Dictionary.Values
			Builder.Append(item.After)
			If index < Dictionary.Count Then Builder.Append(sColumnStringDelimiter)
			index = index + 1
		Next
		Return Builder.ToString
	End Function

	''' <summary>
	''' The hashtable indexer replaces the entry under that name or adds one if it is absent, so the
	''' setter can grow the map.
	''' </summary>
	Default Public Shadows Property Item(ByVal name As String) As MappedNames
		Get
			Return Dictionary.Item(name)
		End Get
		Set(ByVal Value As MappedNames)
			Dictionary.Item(name) = Value
			bBeforeModified = True
			bAfterModified = True
		End Set
	End Property

	Public ReadOnly Property [Name](ByVal index As Integer) As String	'set is disallowed
		Get
			Dim item As MappedNames = Dictionary.Item(KeyAt(index))
			Return item.Name
		End Get
	End Property

	Public Property BeforeColumnName(ByVal index As Integer) As String
		Get
			Dim item As MappedNames = Dictionary.Item(KeyAt(index))
			Return item.Before
		End Get
		Set(ByVal Value As String)
			' Looks the key up once, stores the changed entry back under it, and marks only the
			' Before cache stale because After names are unaffected.
			Dim key As Object = KeyAt(index)
			Dim item As MappedNames = Dictionary.Item(key)
			item.Before = Value
			Dictionary.Item(key) = item
			bBeforeModified = True
		End Set
	End Property

	Public Property BeforeColumnName(ByVal [name] As String) As String
		Get
			Dim item As MappedNames = Dictionary.Item([name])
			Return item.Before
		End Get
		Set(ByVal Value As String)
			' Same as the index form, but the entry is found by name without a walk over the keys.
			Dim item As MappedNames = Dictionary.Item(name)
			item.Before = Value
			Dictionary.Item(name) = item
			bBeforeModified = True
		End Set
	End Property

	Public Property AfterColumnName(ByVal index As Integer) As String
		Get
			Dim item As MappedNames = Dictionary.Item(KeyAt(index))
			Return item.After
		End Get
		Set(ByVal Value As String)
			Dim key As Object = KeyAt(index)
			Dim item As MappedNames = Dictionary.Item(key)
			item.After = Value
			Dictionary.Item(key) = item
			bAfterModified = True
		End Set
	End Property

	Public Property AfterColumnName(ByVal name As String) As String
		Get
			Dim item As MappedNames = Dictionary.Item(name)
			Return item.After
		End Get
		Set(ByVal Value As String)
			Dim item As MappedNames = Dictionary.Item(name)
			item.After = Value
			Dictionary.Item(name) = item
			bAfterModified = True
		End Set
	End Property

	Public ReadOnly Property Values() As System.Collections.ICollection
		Get
			Return Dictionary.Values
		End Get
	End Property

	Friend Property ColumnStringDelimiter() As String
		Get
			Return sColumnStringDelimiter
		End Get
		Set(ByVal Value As String)
			' Concatenating with "" turns Nothing into "", so null and empty delimiters are both
			' rejected.
			If (Value & "" = "") Then Throw New SystemException("A non empty non null Value is required.")
			If sColumnStringDelimiter <> Value Then
				sColumnStringDelimiter = Value
				bBeforeModified = True
				bAfterModified = True
			End If
		End Set
	End Property

	Friend Property KeySeparator() As String
		Get
			Return sKeySeparator
		End Get
		Set(ByVal Value As String)
			' Unlike ColumnStringDelimiter, accepts any value, including an empty one that would
			' run row values together.
			If sKeySeparator <> Value Then
				sKeySeparator = Value
				bBeforeModified = True
				bAfterModified = True
			End If
		End Set
	End Property

	Public ReadOnly Property BeforeColumnArray() As String()
		Get
			' Rebuilds only if something changed, so every caller gets the same array instance
			' until the next change.
			CheckModifiedBefore()
			Return sBeforeColumnArray
		End Get
	End Property

	Public ReadOnly Property AfterColumnArray() As String()
		Get
			CheckModifiedAfter()
			Return sAfterColumnArray
		End Get
	End Property

	Public ReadOnly Property BeforeColumnString() As String
		Get
			CheckModifiedBefore()
			Return sBeforeColumnString
		End Get
	End Property

	Public ReadOnly Property AfterColumnString() As String
		Get
			CheckModifiedAfter()
			Return sAfterColumnString
		End Get
	End Property

	Public ReadOnly Property BeforeColumnValueArray(ByVal row As DataRow) As Object()
		Get
			' Reads each Before column in map order. row.Item throws if the row's table lacks that
			' column.
			If Dictionary.Count = 0 Then Return Nothing
			Dim index As Integer = 0
			Dim Values(Dictionary.Count - 1) As Object
			For Each item As MappedNames In Dictionary.Values
				Values(index) = row.Item(item.Before)
				index = index + 1
			Next
			Return Values
		End Get
	End Property

	Public ReadOnly Property AfterColumnValueArray(ByVal row As DataRow) As Object()
		Get
			If Dictionary.Count = 0 Then Return Nothing
			Dim index As Integer = 0
			Dim Values(Dictionary.Count - 1) As Object
			For Each item As MappedNames In Dictionary.Values
				Values(index) = row.Item(item.After)
				index = index + 1
			Next
			Return Values
		End Get
	End Property

	Public ReadOnly Property BeforeColumnValueString(ByVal row As DataRow) As String
		Get
			Dim Builder As New StringBuilder(Dictionary.Count * 16)
			CheckModifiedBefore()
			If Dictionary.Count = 0 Then Return ""
			Dim index As Integer = 1
			For Each item As MappedNames In Dictionary.Values
				' DBNull appends as empty text, so values 7 and DBNull give "7_".
				Builder.Append(row.Item(item.Before))
				If index < Dictionary.Count Then Builder.Append(sKeySeparator)
				index = index + 1
			Next
			Return Builder.ToString
		End Get
	End Property

	Public ReadOnly Property AfterColumnValueString(ByVal row As DataRow) As String
		Get
			Dim Builder As New StringBuilder(Dictionary.Count * 16)
			CheckModifiedAfter()
			If Dictionary.Count = 0 Then Return ""
			Dim index As Integer = 1
			For Each item As MappedNames In Dictionary.Values
				Builder.Append(row.Item(item.After))
				If index < Dictionary.Count Then Builder.Append(sKeySeparator)
				index = index + 1
			Next
			Return Builder.ToString
		End Get
	End Property

	Public ReadOnly Property ColumnNullArray() As Object()
		Get
			' Gives one DBNull per entry, matching the length of the value arrays.
			If Dictionary.Count = 0 Then Return Nothing
			Dim result(Dictionary.Count - 1) As Object
			For index As Integer = 0 To Dictionary.Count - 1
				result(index) = DBNull.Value
			Next
			Return result
		End Get
	End Property

	Public ReadOnly Property ColumnEmptyStringArray() As Object()
		Get
			If Dictionary.Count = 0 Then Return Nothing
			Dim Result(Dictionary.Count - 1) As Object
			For index As Integer = 0 To Dictionary.Count - 1
				Result(index) = ""
			Next
			Return Result
		End Get
	End Property

	Public ReadOnly Property ColumnMissingKeysString() As String
		Get
			Dim Builder As New StringBuilder(Dictionary.Count * 16)
			CheckModifiedBefore()
			If Dictionary.Count = 0 Then Return ""
			' Appends only separators, Count - 1 of them. Three entries give "__", the same text
			' BeforeColumnValueString gives for a row whose mapped values are all empty or DBNull.
			For index As Integer = 1 To Dictionary.Count
				Builder.Append("")
				If index < Dictionary.Count Then Builder.Append(sKeySeparator)
			Next
			Return Builder.ToString
		End Get
	End Property

	Private Sub CheckModifiedBefore()
		' Rebuilds the array and the string together before clearing the flag, so both always
		' reflect the same map state.
		If bBeforeModified Then
			sBeforeColumnArray = BuildBeforeNamesArray()
			sBeforeColumnString = BuildBeforeNamesString()
			bBeforeModified = False
		End If
	End Sub

	Private Sub CheckModifiedAfter()
		If bAfterModified Then
			sAfterColumnArray = BuildAfterNamesArray()
			sAfterColumnString = BuildAfterNamesString()
			bAfterModified = False
		End If
	End Sub


End Class

End Namespace
