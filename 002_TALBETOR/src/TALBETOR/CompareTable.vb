' Holds named compare settings: each CompareTable pairs a before and an after table name with a
' key ColumnMap and a compare ColumnMap, and CompareTables keeps them in a dictionary keyed by
' name. Settings flow downward. CompareTables pushes its key separator into the tables it creates
' or holds, and each table pushes its separator and column string delimiter into its maps. A
' table's maps must therefore exist before those setters run, because each setter writes straight
' into them.
Namespace TALBETOR
<Serializable()> _
Public Class CompareTables
    Inherits DictionaryBase

    ''' <summary>
    ''' This field defaults to "|", the same separator each new table is built with.
    ''' </summary>
    Private sKeySeparator As String = "|"

    ''' <summary>
    ''' The supplied table is stored as it is and, unlike the other overloads, does not receive the
    ''' collection's key separator. The underlying dictionary throws when the name is already
    ''' present, as it does for every Add overload.
    ''' </summary>
    Public Overloads Function Add(ByVal name As String, ByVal tableSettings As CompareTable) As Int32
        MyBase.Dictionary.Add(name, tableSettings)
    End Function
	
    ''' <summary>
    ''' Before and After both take the given name, so the table is compared with a table of the same
    ''' name on each side.
    ''' </summary>
    Public Overloads Function Add(ByVal name As String) As Int32
        Dim ctTable As New CompareTable(name)
        ctTable.KeySeparator = Me.KeySeparator
        MyBase.Dictionary.Add(name, ctTable)
    End Function

    Public Overloads Function Add(ByVal name As String, ByVal beforeTableName As String, _
                                  ByVal afterTableName As String) As Int32
        Dim ctTable As New CompareTable(name, beforeTableName, afterTableName)
        ctTable.KeySeparator = Me.KeySeparator
        MyBase.Dictionary.Add(name, ctTable)
    End Function

    Public Overloads Function Add(ByVal name As String, ByVal beforeTableName As String, _
                                  ByVal afterTableName As String, ByVal keyColumns As TALBETOR.ColumnMap, _
                                  ByVal compareColumns As TALBETOR.ColumnMap) As Int32
        ' The constructor writes the table's separator and delimiter into the maps passed in, and
        ' the collection's separator below replaces the separator where it differs.
        Dim ctTable As New CompareTable(name, beforeTableName, afterTableName, keyColumns, compareColumns)
        ctTable.KeySeparator = Me.KeySeparator
        MyBase.Dictionary.Add(name, ctTable)
    End Function
    Public Overloads Function Add(ByVal name As String, ByVal keyColumns As TALBETOR.ColumnMap, _
                                  ByVal compareColumns As TALBETOR.ColumnMap) As Int32
        Dim ctTable As New CompareTable(name, keyColumns, compareColumns)
        ctTable.KeySeparator = Me.KeySeparator
        MyBase.Dictionary.Add(name, ctTable)
    End Function
	
    ''' <summary>
    ''' Reading a name that is not present returns Nothing rather than throwing. Setting stores or
    ''' replaces the entry without applying the collection's separator.
    ''' </summary>
    Default Public Property Item(ByVal name As String) As CompareTable
        Get
            Return MyBase.Dictionary.Item(name)
        End Get
        Set(ByVal value As CompareTable)
            MyBase.Dictionary.Item(name) = value
        End Set
    End Property

    Public Property KeySeparator() As String
        Get
            Return sKeySeparator
        End Get
        Set(ByVal value As String)
            ' Only a changed value is pushed down, and then to every held table, including one
            ' added earlier with its own separator. Each table passes the value on to its key map.
            If sKeySeparator <> value Then
                sKeySeparator = value
                Dim ct As CompareTable
                For Each ct In MyBase.Dictionary.Values
                    ct.KeySeparator = value
                Next
            End If
        End Set
    End Property
    Public ReadOnly Property Values() As System.Collections.ICollection
        Get
            Return MyBase.Dictionary.Values
        End Get
    End Property
End Class

<Serializable()> _
Public Class CompareTable

    Private sKeySeparator As String
    Private sColumnStringDelimiter As String

    Public Name As String
    Public Before As String
    Public After As String
    Public KeyColumns As ColumnMap
    Public CompareColumns As ColumnMap

    ''' <summary>
    ''' Name, Before and After stay Nothing here, so IsMapped reports False until Before and After
    ''' are given values.
    ''' </summary>
    Public Sub New()
        _Initialize()
    End Sub

    Public Sub New(ByVal name As String)
        Me.Name = name
        Me.Before = name
        Me.After = name
        _Initialize()
    End Sub

    Public Sub New(ByVal name As String, ByVal beforeTableName As String, ByVal afterTableName As String)
        Me.Name = name
        Me.Before = beforeTableName
        Me.After = afterTableName
        _Initialize()
    End Sub

    ''' <summary>
    ''' The given maps receive the separator and delimiter from the two setters at the end. Because
    ''' the stored values start as Nothing, both setters see a change and write into the maps, so a
    ''' map passed as Nothing makes construction fail.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal beforeTableName As String, ByVal afterTableName As String, _
        ByVal compareKeys As ColumnMap, ByVal compareColumns As ColumnMap)
        Me.Name = name
        Me.Before = beforeTableName
        Me.After = afterTableName
        Me.KeyColumns = compareKeys
        Me.CompareColumns = compareColumns
        Me.KeySeparator = "|"
        Me.ColumnStringDelimiter = ";"
    End Sub
    Public Sub New(ByVal name As String, ByVal compareKeys As ColumnMap, ByVal compareColumns As ColumnMap)
        Me.Name = name
        Me.Before = name
        Me.After = name
        Me.KeyColumns = compareKeys
        Me.CompareColumns = compareColumns
        Me.KeySeparator = "|"
        Me.ColumnStringDelimiter = ";"
    End Sub
    ''' <summary>
    ''' The maps are created before the separator and delimiter are set because both setters write
    ''' into the maps.
    ''' </summary>
    Private Sub _Initialize()
        Me.KeyColumns = New ColumnMap()
        Me.CompareColumns = New ColumnMap()
        Me.KeySeparator = "|"
        Me.ColumnStringDelimiter = ";"
    End Sub
    Public Property ColumnStringDelimiter() As String
        Get
            Return sColumnStringDelimiter
        End Get
        Set(ByVal value As String)
            ' Appending an empty string turns Nothing into an empty string, so both Nothing and an
            ' empty value are rejected.
            If value & "" = "" Then Throw New SystemException("Column String Delimeter cannot be empty.")
            If sColumnStringDelimiter <> value Then
                sColumnStringDelimiter = value
                Me.CompareColumns.ColumnStringDelimiter = value
                Me.KeyColumns.ColumnStringDelimiter = value
            End If
        End Set
    End Property
    Public ReadOnly Property IsMapped() As Boolean
        Get
            ' Nothing compares equal to an empty string here, so a Before or After that was never
            ' set also counts as unmapped.
            If Me.Before = "" Or Me.After = "" Then
                Return False
            Else
                Return True
            End If
        End Get

    End Property
    Public Property KeySeparator() As String
        Get
            Return sKeySeparator
        End Get
        Set(ByVal value As String)
            ' Unlike the delimiter, the separator is not checked for empty values. It is written
            ' only to the key map and leaves CompareColumns unchanged.
            If sKeySeparator <> value Then
                sKeySeparator = value
                Me.KeyColumns.KeySeparator = value
            End If
        End Set
    End Property

End Class
End Namespace
