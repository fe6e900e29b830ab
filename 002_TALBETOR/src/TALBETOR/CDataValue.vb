' Holds one value of a CDataColumn as it is shown in a tree: the raw column value, its display
' text, the filter strings tied to it, and a count. Every member is a plain stored property with
' no derived logic. Keeping DisplayValue, ColValue, IsNull and the filters consistent is therefore
' up to the code that fills them.
Option Explicit On
Option Strict On
Imports TALBETOR

Namespace TALBETOR
<Serializable()> _
Public Class CDataValue
    Implements IDataValue

    ''' <summary>
    ''' Reference to the owning column; assigning it does not add this value to anything on the
    ''' column.
    ''' </summary>
    Private oDataColumn As CDataColumn
    Private sDisplayValue As String
    Private sID As String
    Private sRemainingColumns As String
    Private sTreeDisplayFilter As String
    Private sTreeFilter As String
    Private sColValue As String
    ''' <summary>
    ''' Starts at 0 and bIsNull starts False, so a new value reads as a non-null value with no count
    ''' until these are set.
    ''' </summary>
    Private iValueCount As Integer = 0
    Private bIsNull As Boolean = False

    Public Property DataColumn() As CDataColumn Implements IDataValue.DataColumn
        Get
            Return oDataColumn
        End Get
        Set(ByVal value As CDataColumn)
            oDataColumn = value
        End Set
    End Property

    Public Property DisplayValue() As String Implements IDataValue.DisplayValue
        Get
            Return sDisplayValue
        End Get
        Set(ByVal value As String)
            sDisplayValue = value
        End Set
    End Property

    Public Property ID() As String Implements IDataValue.ID
        Get
            Return sID
        End Get
        Set(ByVal value As String)
            sID = value
        End Set
    End Property

    Public Property RemainingColumns() As String Implements IDataValue.RemainingColumns
        Get
            Return sRemainingColumns
        End Get
        Set(ByVal value As String)
            sRemainingColumns = value
        End Set
    End Property

    Public Property TreeDisplayFilter() As String Implements IDataValue.TreeDisplayFilter
        Get
            Return sTreeDisplayFilter
        End Get
        Set(ByVal value As String)
            sTreeDisplayFilter = value
        End Set
    End Property

    Public Property TreeFilter() As String Implements IDataValue.TreeFilter
        Get
            Return sTreeFilter
        End Get
        Set(ByVal value As String)
            sTreeFilter = value
        End Set
    End Property

    Public Property ColValue() As String Implements IDataValue.ColValue
        Get
            Return sColValue
        End Get
        Set(ByVal value As String)
            sColValue = value
        End Set
    End Property

    'Doesn't indicate the number of rows displayed. May be a sum.
    Public Property ValueCount() As Integer Implements IDataValue.ValueCount
        Get
            Return iValueCount
        End Get
        Set(ByVal value As Integer)
            iValueCount = value
        End Set
    End Property

    ''' <summary>
    ''' Stored separately from ColValue; nothing here sets it when ColValue is Nothing or empty, or
    ''' clears it when ColValue is filled.
    ''' </summary>
    Public Property IsNull() As Boolean Implements IDataValue.IsNull
        Get
            Return bIsNull
        End Get
        Set(ByVal value As Boolean)
            bIsNull = value
        End Set
    End Property

End Class
End Namespace
