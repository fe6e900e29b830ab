' Describes one column of a CDataTable: its names, type information, value counts, a DataTable of
' its values, and the literal prefix and suffix kept alongside its type. The two-argument
' constructor ties the column to its owning table and derives ID from that table's TableName.
' Everything else is set afterwards through plain stored properties. IsDate is the only computed
' member and reads SystemDataType, so that string must be filled in before IsDate can return True.
Option Explicit On
Option Strict On
Imports TALBETOR

Namespace TALBETOR
<Serializable()> _
Public Class CDataColumn
    Implements IDataColumn

    Dim sColumnName As String
    Dim oDataTable As CDataTable
    Dim iDataType As Integer
    Dim sDisplayName As String
    Dim iDistinctCount As Integer      'total number of distinct values. 
    Dim iTotalCount As Integer 'Total count of all values.
    Dim sID As String
    Dim sValueQuery As String
    ''' <summary>
    ''' Starts as an empty DataTable, so ColValues does not return Nothing unless a caller assigns
    ''' Nothing.
    ''' </summary>
    Dim dtColValues As System.Data.DataTable = New System.Data.DataTable
    ''' <summary>
    ''' UsedColumns starts empty and CountType starts at Count, so a column that never sets them
    ''' still has defined values.
    ''' </summary>
    Dim sUsedColumns As String = "", eCountType As TreeValueCountTypeEnum = TreeValueCountTypeEnum.Count
    ''' <summary>
    ''' These start as empty strings rather than Nothing, and with an empty SystemDataType IsDate
    ''' returns False.
    ''' </summary>
    Dim sSystemDataType As String = "", sLiteralPrefix As String = "", sLiteralSuffix As String = ""

    ''' <summary>
    ''' Leaves name, table, ID and display name as Nothing and DataType and both counts at zero, so
    ''' the caller must set these through the properties.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Reads DataTable.TableName straight away, so passing Nothing raises a NullReferenceException.
    ''' TableName holds only the table part, so ID leaves out any schema: table Orders with column
    ''' Total gives ID Orders.Total. DisplayName starts out equal to the column name.
    ''' </summary>
    Sub New(ByVal ColumnName As String, ByRef DataTable As CDataTable)
        oDataTable = DataTable
        sColumnName = ColumnName
        sID = DataTable.TableName & "." & ColumnName
        sDisplayName = ColumnName
    End Sub

    ''' <summary>
    ''' Changing ColumnName later does not update ID or DisplayName; both keep the values set in the
    ''' constructor.
    ''' </summary>
    Public Property ColumnName() As String Implements IDataColumn.ColumnName
        Get
            Return sColumnName
        End Get
        Set(ByVal value As String)
            sColumnName = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a different table here does not recompute ID.
    ''' </summary>
    Public Property DataTable() As CDataTable Implements IDataColumn.DataTable
        Get
            Return oDataTable
        End Get
        Set(ByVal value As CDataTable)
            oDataTable = value
        End Set
    End Property

    Public Property DataType() As Integer Implements IDataColumn.DataType
        Get
            Return iDataType
        End Get
        Set(ByVal value As Integer)
            iDataType = value
        End Set
    End Property

    Public Property DisplayName() As String Implements IDataColumn.DisplayName
        Get
            Return sDisplayName
        End Get
        Set(ByVal value As String)
            sDisplayName = value
        End Set
    End Property

    Public Property DistinctCount() As Integer Implements IDataColumn.DistinctCount
        Get
            Return iDistinctCount
        End Get
        Set(ByVal value As Integer)
            iDistinctCount = value
        End Set
    End Property

    Public Property TotalCount() As Integer Implements IDataColumn.TotalCount
        Get
            Return iTotalCount
        End Get
        Set(ByVal value As Integer)
            iTotalCount = value
        End Set
    End Property

    Public Property ID() As String Implements IDataColumn.ID
        Get
            Return sID
        End Get
        Set(ByVal value As String)
            sID = value
        End Set
    End Property

    Public Property ValueQuery() As String Implements IDataColumn.ValueQuery
        Get
            Return sValueQuery
        End Get
        Set(ByVal value As String)
            sValueQuery = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored instance itself, so a caller that fills the returned table
    ''' changes this column's values directly.
    ''' </summary>
    Public Property ColValues() As System.Data.DataTable Implements IDataColumn.ColValues
        Get
            Return dtColValues
        End Get
        Set(ByVal value As System.Data.DataTable)
            dtColValues = value
        End Set
    End Property

    Public Property UsedColumns() As String Implements IDataColumn.UsedColumns
        Get
            Return sUsedColumns
        End Get
        Set(ByVal value As String)
            sUsedColumns = value
        End Set
    End Property

    Public Property CountType() As TreeValueCountTypeEnum Implements IDataColumn.CountType
        Get
            Return eCountType
        End Get
        Set(ByVal value As TreeValueCountTypeEnum)
            eCountType = value
        End Set
    End Property

    Public Property SystemDataType() As String Implements IDataColumn.SystemDataType
        Get
            Return sSystemDataType
        End Get
        Set(ByVal value As String)
            sSystemDataType = value
        End Set
    End Property

    Public Property LiteralPrefix() As String Implements IDataColumn.LiteralPrefix
        Get
            Return sLiteralPrefix
        End Get
        Set(ByVal value As String)
            sLiteralPrefix = value
        End Set
    End Property

    Public Property LiteralSuffix() As String Implements IDataColumn.LiteralSuffix
        Get
            Return sLiteralSuffix
        End Get
        Set(ByVal value As String)
            sLiteralSuffix = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when SystemDataType is one of the two date type names below. Any other
    ''' text, including an empty string, returns False.
    ''' </summary>
    Public ReadOnly Property IsDate() As Boolean Implements IDataColumn.IsDate
        Get
            Select Case sSystemDataType
                Case "System.DateTime", "System.DateTimeOffset" : Return True
            End Select
            Return False
        End Get
    End Property
End Class
End Namespace
