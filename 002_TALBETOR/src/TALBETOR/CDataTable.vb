' Describes one database object reached through a CDataSource, holding its names, default and
' custom WHERE and ORDER BY text, and its type. The constructors derive ID and DisplayName from
' the schema and table names. QueryName builds a delimited name from the data source's delimiters
' unless one was assigned explicitly. DataSource, ColumnSchemas and LeftCol are XmlIgnore. When
' XmlSerializer writes this class, QueryName goes through its getter, so a reloaded table keeps
' the delimited name even though its DataSource comes back as Nothing.
Option Explicit On
Option Strict On
Imports TALBETOR

Namespace TALBETOR
<Serializable()> _
    Public Class CDataTable
    Implements IDataTable

    Private sID As String 'Same for targets.
    Private sDisplayName As String 'This is SchemaName.TableName. It is for the display and may be different than the TreeView node text. It is not used for querying.
    Private sQueryName As String 'This is [SchemaName].[TableName]. It is for querying.
    Private sCatalogName As String 'for datatype display value
    Private sSchemaName As String 'for target.
    Private sTableName As String 'Table Name / View Name / SP Name / Oracle Package Name

    Private sSelectDefault As String
    Private sWhereDefault As String
    Private sOrderByDefault As String 'Set by the user in Options. Used only for display of starting values.
    Private sWhereCustom As String
    Private sOrderByCustom As String
    Private sDisplayOrderByCustom As String

    Private sLeftDelimiter As String
    Private sRightDelimiter As String

    Private oDataSource As CDataSource
    ''' <summary>
    ''' Stays Unknown until DataTableType is set, because neither constructor sets it.
    ''' </summary>
    Private eDataTableType As DataTableTypeEnum = DataTableTypeEnum.Unknown
    ''' <summary>
    ''' Stays Nothing until ColumnSchemas is assigned, because no constructor creates the list.
    ''' </summary>
    Private lstColumnSchema As List(Of CColumnSchema)

    ''' <summary>
    ''' Starts at -1 rather than 0 and is not saved to XML.
    ''' </summary>
    Private iLeftCol As Integer = -1

    ''' <summary>
    ''' Leaves every name and the data source unset, so QueryName returns an empty string, built
    ''' from Nothing parts with no delimiters.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' ID and DisplayName both become schema.table, for example dbo and Orders give dbo.Orders.
    ''' Delimiters are added only by QueryName.
    ''' </summary>
    Public Sub New(ByVal SchemaName As String, ByVal TableName As String, ByRef DataSource As CDataSource)
        sSchemaName = SchemaName
        sTableName = TableName
        sID = sSchemaName & "." & sTableName
        sDisplayName = sSchemaName & "." & sTableName
        oDataSource = DataSource
    End Sub

    ''' <summary>
    ''' Without a schema, ID and DisplayName are just the table name. SchemaName stays Nothing,
    ''' which QueryName treats as empty.
    ''' </summary>
    Public Sub New(ByVal TableName As String, ByRef DataSource As CDataSource)
        sTableName = TableName
        sID = sTableName
        sDisplayName = sTableName
        oDataSource = DataSource
    End Sub

    Public Property ID() As String Implements IDataTable.ID
        Get
            Return sID
        End Get
        Set(ByVal value As String)
            sID = value
        End Set
    End Property

    Public Property DisplayName() As String Implements IDataTable.DisplayName
        Get
            Return sDisplayName
        End Get
        Set(ByVal value As String)
            sDisplayName = value
        End Set
    End Property

    Public Property QueryName() As String Implements IDataTable.QueryName
        Get
            ' An explicitly assigned name takes priority. In Visual Basic a Nothing string equals
            ' String.Empty, so an unset value and an empty one both fall through to the computed
            ' name. Assigning an empty string therefore restores the computed form.
            If sQueryName <> String.Empty Then Return sQueryName

            Dim sLeft As String
            Dim sRight As String

            ' With no data source attached, no delimiters are applied, and the result is the bare
            ' name.
            If Not oDataSource Is Nothing Then
                sLeft = oDataSource.LeftDelimiter
                sRight = oDataSource.RightDelimiter
            Else
                sLeft = ""
                sRight = ""
            End If

            ' Example with delimiters [ and ]: schema dbo and table Orders give [dbo].[Orders],
            ' and no schema gives [Orders]. Each part gets its own pair of delimiters.
            If sSchemaName = String.Empty Then
                Return String.Concat(sLeft, sTableName, sRight)
            Else
                Return String.Concat(sLeft, sSchemaName, sRight, ".", sLeft, sTableName, sRight)
            End If

        End Get
        Set(ByVal value As String)
            sQueryName = value
        End Set
    End Property

    Public Property CatalogName() As String Implements IDataTable.CatalogName
        Get
            Return sCatalogName
        End Get
        Set(ByVal value As String)
            sCatalogName = value
        End Set
    End Property

    Public Property SchemaName() As String Implements IDataTable.SchemaName
        Get
            Return sSchemaName
        End Get
        Set(ByVal value As String)
            sSchemaName = value
        End Set
    End Property

    Public Property TableName() As String Implements IDataTable.TableName
        Get
            Return sTableName
        End Get
        Set(ByVal value As String)
            sTableName = value
        End Set
    End Property

    Public Property OrderByCustom() As String Implements IDataTable.OrderByCustom
        Get
            Return sOrderByCustom
        End Get
        Set(ByVal value As String)
            sOrderByCustom = value
        End Set
    End Property

    Public Property OrderByDefault() As String Implements IDataTable.OrderByDefault
        Get
            Return sOrderByDefault
        End Get
        Set(ByVal value As String)
            sOrderByDefault = value
        End Set
    End Property

    Public Property WhereCustom() As String Implements IDataTable.WhereCustom
        Get
            Return sWhereCustom
        End Get
        Set(ByVal value As String)
            sWhereCustom = value
        End Set
    End Property

    Public Property WhereDefault() As String Implements IDataTable.WhereDefault
        Get
            Return sWhereDefault
        End Get
        Set(ByVal value As String)
            sWhereDefault = value
        End Set
    End Property

    Public Property SelectDefault() As String Implements IDataTable.SelectDefault
        Get
            Return sSelectDefault
        End Get
        Set(ByVal value As String)
            sSelectDefault = value
        End Set
    End Property

    Public ReadOnly Property LeftDelimiter() As String Implements IDataTable.LeftDelimiter
        Get
            ' Read from the data source on every call, so a change to the source's delimiters
            ' shows here at once; returns an empty string when no source is attached.
            If Me.oDataSource IsNot Nothing Then
                Return oDataSource.LeftDelimiter
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property RightDelimiter() As String Implements IDataTable.RightDelimiter
        Get
            If Me.oDataSource IsNot Nothing Then
                Return oDataSource.RightDelimiter
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Not written to XML, so a deserialized table has no data source until one is assigned, and
    ''' the delimiter properties return empty strings until then.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property DataSource() As CDataSource Implements IDataTable.DataSource
        Get
            Return oDataSource
        End Get
        Set(ByVal value As CDataSource)
            oDataSource = value
        End Set
    End Property

    Public Property DisplayOrderByCustom() As String Implements IDataTable.DisplayOrderByCustom
        Get
            Return sDisplayOrderByCustom
        End Get
        Set(ByVal value As String)
            sDisplayOrderByCustom = value
        End Set
    End Property

    Public Property DataTableType() As DataTableTypeEnum Implements IDataTable.DataTableType
        Get
            Return eDataTableType
        End Get
        Set(ByVal value As DataTableTypeEnum)
            eDataTableType = value
        End Set
    End Property

    ''' <summary>
    ''' Left out of XML, so the list must be rebuilt after loading.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()>
    Public Property ColumnSchemas() As List(Of CColumnSchema)
        Get
            Return lstColumnSchema
        End Get
        Set(ByVal value As List(Of CColumnSchema))
            lstColumnSchema = value
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()>
    Public Property LeftCol() As Integer
        Get
            Return iLeftCol
        End Get
        Set(ByVal value As Integer)
            iLeftCol = value
        End Set
    End Property
End Class
End Namespace
