Namespace TALBETOR
''' <summary>
''' Holds the outcome of one comparison run: the two source tables, the result, summary and
''' hierarchical tables, and per-category counters. It also stores the column names and the filter
''' and sort strings used to review each category. It is marked Serializable, so every field here
''' must stay serializable.
''' </summary>
<Serializable()> _
Public Class CCompareResults

#Region "Private Members"
    ''' <summary>
    ''' The five tables are held by reference only; this class never creates, fills or disposes
    ''' them, so their lifetime belongs to whoever assigns them through the matching properties.
    ''' </summary>
    Private tblSource1 As DataTable = Nothing
    ''' <summary>
    ''' Source2RowCount reads this field directly, so it reports -1 for as long as this stays
    ''' Nothing.
    ''' </summary>
    Private tblSource2 As DataTable = Nothing
    Private tblResults As DataTable = Nothing
    Private tblSummary As DataTable = Nothing
    ''' <summary>
    ''' Exposed as HierarchicalResults; nothing here relates its rows to Results or Summary, so
    ''' keeping the three tables consistent is the assigning code's job.
    ''' </summary>
    Private tblHierarchicalResults As DataTable = Nothing

    ''' <summary>
    ''' Only the constructor and the HasDataResults setter write this flag. It is not worked out
    ''' from Results, so it can read True while Results is Nothing if a caller sets it that way.
    ''' </summary>
    Private bHasDataResults As Boolean = False
    ''' <summary>
    ''' The constructor does not touch this flag, so it keeps its initializer value False until
    ''' DataSourcesMatch is assigned.
    ''' </summary>
    Private bDataSourcesMatch As Boolean = False

    ''' <summary>
    ''' CompareLabel has no initializer and is not set in the constructor, so it reads Nothing until
    ''' assigned. The source names start as "".
    ''' </summary>
    Private sCompareLabel As String
    Private sNameSource1 As String
    Private sNameSource2 As String

    ''' <summary>
    ''' Each counter is a plain stored number with no link to the tables; changing Results or
    ''' Summary leaves every count as it was, so callers update both together.
    ''' </summary>
    Private iEqualCount As Int32
    Private iUnequalCount As Int32
    Private iSource1OnlyCount As Int32
    Private iSource2OnlyCount As Int32
    Private iErrorCount As Int32
    Private iSource1MissingKeyCount As Int32
    Private iSource2MissingKeyCount As Int32
    Private iBothMissingKeyCount As Int32
    Private iSource1DuplicateKeyCount As Int32
    Private iSource2DuplicateKeyCount As Int32
    Private iBothDuplicateKeyCount As Int32
    ''' <summary>
    ''' With no -1 set in the constructor, a 0 from these two can mean either that the category was
    ''' never counted or that none were found.
    ''' </summary>
    Private iSource1OneToManyCount As Int32
    Private iSource2OneToManyCount As Int32

    ''' <summary>
    ''' Column names are kept as text only; nothing here checks that any table actually has a column
    ''' by that name.
    ''' </summary>
    Private sCompareResultsCol As String = ""
    Private sSourceCol As String = ""
    Private sDataKeysCol As String = ""
    Private sDuplicateKeysCol As String = ""
    Private sMissingKeysCol As String = ""
    Private sOneToManyKeysCol As String = ""

    ''' <summary>
    ''' Filter strings are never parsed or validated here, so a malformed expression surfaces only
    ''' where a caller applies it to a table.
    ''' </summary>
    Private sEqualWhere As String = ""
    Private sSource1OnlyWhere As String = ""
    Private sSource2OnlyWhere As String = ""
    Private sUnequalWhere As String = ""
    Private sErrorsWhere As String = ""
    Private sBothDuplicateKeysWhere As String = ""
    ''' <summary>
    ''' Unlike the other filter strings, this one has no initializer, so BothMissingKeysWhere
    ''' returns Nothing rather than "" until it is assigned.
    ''' </summary>
    Private sBothMissingKeysWhere As String
    Private sSource1DuplicateKeysWhere As String = ""
    Private sSource1MissingKeysWhere As String = ""
    Private sSource1OneToManyWhere As String = ""
    Private sSource2DuplicateKeysWhere As String = ""
    Private sSource2MissingKeysWhere As String = ""
    Private sSource2OneToManyWhere As String = ""

    ''' <summary>
    ''' Sort strings follow the same rule as the filters: stored as given, reading "" until a caller
    ''' supplies one.
    ''' </summary>
    Private sCompareResultsOrderBy As String = ""
    Private sErrorsOrderBy As String = ""
    Private sSource1OrderBy As String = ""
    Private sSource2OrderBy As String = ""

    ''' <summary>
    ''' LastRun stays at Date.MinValue until a caller sets it.
    ''' </summary>
    Private dLastRun As Date

#End Region

    ''' <summary>
    ''' Resets the instance to the "not run" state: no tables, no data results, empty source names.
    ''' </summary>
    Public Sub New()
        Me.bHasDataResults = False
        tblSource1 = Nothing
        tblSource2 = Nothing
        tblResults = Nothing
        tblSummary = Nothing
        tblHierarchicalResults = Nothing
        Me.bHasDataResults = False

        Me.sNameSource1 = ""
        Me.sNameSource2 = ""

        ' A count of -1 means the category was never counted, so callers can tell it from a real
        ' zero. The two one-to-many counts are not set here and start at 0.
        Me.iEqualCount = -1
        Me.iUnequalCount = -1
        Me.iSource1OnlyCount = -1
        Me.iSource2OnlyCount = -1
        Me.iErrorCount = -1
        Me.iSource1MissingKeyCount = -1
        Me.iSource2MissingKeyCount = -1
        Me.iBothMissingKeyCount = -1
        Me.iSource1DuplicateKeyCount = -1
        Me.iSource2DuplicateKeyCount = -1
        Me.iBothDuplicateKeyCount = -1

    End Sub
    ''' <summary>
    ''' The setter keeps the reference it is given without copying or checking it, so later edits
    ''' the caller makes to that table show up here and in Source1RowCount.
    ''' </summary>
    Public Property DataTable1() As DataTable
        Get
            Return tblSource1
        End Get
        Set(ByVal value As DataTable)
            tblSource1 = value
        End Set
    End Property
    ''' <summary>
    ''' Same reference behaviour as DataTable1; Source2RowCount reflects whatever table is assigned
    ''' here.
    ''' </summary>
    Public Property DataTable2() As DataTable
        Get
            Return tblSource2
        End Get
        Set(ByVal value As DataTable)
            tblSource2 = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning a table here changes no counter or flag; EqualCount, HasDataResults and the rest
    ''' must be set separately.
    ''' </summary>
    Public Property Results() As DataTable
        Get
            Return tblResults
        End Get
        Set(ByVal value As DataTable)
            tblResults = value
        End Set
    End Property
    Public Property HierarchicalResults() As DataTable
        Get
            Return tblHierarchicalResults
        End Get
        Set(ByVal value As DataTable)
            tblHierarchicalResults = value
        End Set
    End Property
    ''' <summary>
    ''' Stored independently of the counters; nothing here fills Summary from them or checks that
    ''' they agree.
    ''' </summary>
    Public Property Summary() As DataTable
        Get
            Return tblSummary
        End Get
        Set(ByVal value As DataTable)
            tblSummary = value
        End Set
    End Property

    ''' <summary>
    ''' A stored flag, not a check of Results; reading True says only that a caller set it.
    ''' </summary>
    Public Property HasDataResults() As Boolean
        Get
            Return Me.bHasDataResults
        End Get
        Set(ByVal value As Boolean)
            Me.bHasDataResults = value
        End Set
    End Property
    ''' <summary>
    ''' No logic ties this to the tables or counters; it returns whatever was last assigned, or
    ''' False after construction.
    ''' </summary>
    Public Property DataSourcesMatch() As Boolean
        Get
            Return Me.bDataSourcesMatch
        End Get
        Set(ByVal value As Boolean)
            Me.bDataSourcesMatch = value
        End Set
    End Property
    Public Property CompareLabel() As String
        Get
            Return sCompareLabel
        End Get
        Set(ByVal value As String)
            sCompareLabel = value
        End Set
    End Property
    ''' <summary>
    ''' The constructor sets this to "", but the setter accepts Nothing as well and the getter
    ''' returns it unchanged.
    ''' </summary>
    Public Property NameSource1() As String
        Get
            Return sNameSource1
        End Get
        Set(ByVal value As String)
            sNameSource1 = value
        End Set
    End Property
    Public Property NameSource2() As String
        Get
            Return sNameSource2
        End Get
        Set(ByVal value As String)
            sNameSource2 = value
        End Set
    End Property
    ''' <summary>
    ''' Returns -1 when no table is loaded, matching the -1 "not counted" convention of the
    ''' counters. A loaded but empty table returns 0.
    ''' </summary>
    Public ReadOnly Property Source1RowCount() As Int32
        Get
            ' Testing for Nothing first keeps the Rows access below from throwing a
            ' NullReferenceException on an unassigned table.
            If Me.tblSource1 Is Nothing Then
                Return -1
            End If
            ' Rows.Count includes rows marked Deleted until AcceptChanges is called on the table,
            ' so it can exceed the row count of a filtered view of the same table.
            Return tblSource1.Rows.Count
        End Get
    End Property
    ''' <summary>
    ''' Same rule as Source1RowCount, applied to the second source table.
    ''' </summary>
    Public ReadOnly Property Source2RowCount() As Int32
        Get
            If Me.tblSource2 Is Nothing Then
                Return -1
            End If
            Return tblSource2.Rows.Count
        End Get
    End Property
    ''' <summary>
    ''' The setter stores any Int32 without a range check, so writing -1 puts the category back into
    ''' the uncounted state the constructor sets.
    ''' </summary>
    Public Property EqualCount() As Int32
        Get
            Return iEqualCount
        End Get
        Set(ByVal value As Int32)
            iEqualCount = value
        End Set
    End Property
    Public Property UnequalCount() As Int32
        Get
            Return iUnequalCount
        End Get
        Set(ByVal value As Int32)
            iUnequalCount = value
        End Set
    End Property
    Public Property Source1OnlyCount() As Int32
        Get
            Return iSource1OnlyCount
        End Get
        Set(ByVal value As Int32)
            iSource1OnlyCount = value
        End Set
    End Property
    Public Property Source2OnlyCount() As Int32
        Get
            Return iSource2OnlyCount
        End Get
        Set(ByVal value As Int32)
            iSource2OnlyCount = value
        End Set
    End Property
    ''' <summary>
    ''' Like the other counters, ErrorCount is not tied to ErrorsWhere or to any table; the number
    ''' and the filter are set separately.
    ''' </summary>
    Public Property ErrorCount() As Int32
        Get
            Return iErrorCount
        End Get
        Set(ByVal value As Int32)
            iErrorCount = value
        End Set
    End Property
    Public Property Source1MissingKeyCount() As Int32
        Get
            Return iSource1MissingKeyCount
        End Get
        Set(ByVal value As Int32)
            iSource1MissingKeyCount = value
        End Set
    End Property
    Public Property Source2MissingKeyCount() As Int32
        Get
            Return iSource2MissingKeyCount
        End Get
        Set(ByVal value As Int32)
            iSource2MissingKeyCount = value
        End Set
    End Property
    Public Property BothMissingKeyCount() As Int32
        Get
            Return iBothMissingKeyCount
        End Get
        Set(ByVal value As Int32)
            iBothMissingKeyCount = value
        End Set
    End Property
    Public Property Source1DuplicateKeyCount() As Int32
        Get
            Return iSource1DuplicateKeyCount
        End Get
        Set(ByVal value As Int32)
            iSource1DuplicateKeyCount = value
        End Set
    End Property
    Public Property Source2DuplicateKeyCount() As Int32
        Get
            Return iSource2DuplicateKeyCount
        End Get
        Set(ByVal value As Int32)
            iSource2DuplicateKeyCount = value
        End Set
    End Property
    Public Property BothDuplicateKeyCount() As Int32
        Get
            Return iBothDuplicateKeyCount
        End Get
        Set(ByVal value As Int32)
            iBothDuplicateKeyCount = value
        End Set
    End Property

    ''' <summary>
    ''' This and Source2OneToManyCount read 0 after construction, unlike the other category
    ''' counters, which read -1.
    ''' </summary>
    Public Property Source1OneToManyCount() As Int32
        Get
            Return iSource1OneToManyCount
        End Get
        Set(ByVal value As Int32)
            iSource1OneToManyCount = value
        End Set
    End Property
    Public Property Source2OneToManyCount() As Int32
        Get
            Return iSource2OneToManyCount
        End Get
        Set(ByVal value As Int32)
            iSource2OneToManyCount = value
        End Set
    End Property
    ''' <summary>
    ''' Holds a column name only; the getter returns "" until set, and no table is touched when it
    ''' changes.
    ''' </summary>
    Public Property CompareResultsCol() As String
        Get
            Return sCompareResultsCol
        End Get
        Set(ByVal value As String)
            sCompareResultsCol = value
        End Set
    End Property
    Public Property SourceCol() As String
        Get
            Return sSourceCol
        End Get
        Set(ByVal value As String)
            sSourceCol = value
        End Set
    End Property
    Public Property DataKeysCol() As String
        Get
            Return sDataKeysCol
        End Get
        Set(ByVal value As String)
            sDataKeysCol = value
        End Set
    End Property


    Public Property DuplicateKeysCol() As String
        Get
            Return sDuplicateKeysCol
        End Get
        Set(ByVal value As String)
            sDuplicateKeysCol = value
        End Set
    End Property
    Public Property MissingKeysCol() As String
        Get
            Return sMissingKeysCol
        End Get
        Set(ByVal value As String)
            sMissingKeysCol = value
        End Set
    End Property
    Public Property OneToManyKeysCol() As String
        Get
            Return sOneToManyKeysCol
        End Get
        Set(ByVal value As String)
            sOneToManyKeysCol = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the text exactly as stored; nothing here combines it with other filters or applies
    ''' it to Results.
    ''' </summary>
    Public Property EqualWhere() As String
        Get
            Return sEqualWhere
        End Get
        Set(ByVal value As String)
            sEqualWhere = value
        End Set
    End Property
    Public Property Source1OnlyWhere() As String
        Get
            Return sSource1OnlyWhere
        End Get
        Set(ByVal value As String)
            sSource1OnlyWhere = value
        End Set
    End Property
    Public Property Source2OnlyWhere() As String
        Get
            Return sSource2OnlyWhere
        End Get
        Set(ByVal value As String)
            sSource2OnlyWhere = value
        End Set
    End Property
    Public Property UnequalWhere() As String
        Get
            Return sUnequalWhere
        End Get
        Set(ByVal value As String)
            sUnequalWhere = value
        End Set
    End Property
    Public Property ErrorsWhere() As String
        Get
            Return sErrorsWhere
        End Get
        Set(ByVal value As String)
            sErrorsWhere = value
        End Set
    End Property
    Public Property BothDuplicateKeysWhere() As String
        Get
            Return sBothDuplicateKeysWhere
        End Get
        Set(ByVal value As String)
            sBothDuplicateKeysWhere = value
        End Set
    End Property
    Public Property BothMissingKeysWhere() As String
        Get
            Return sBothMissingKeysWhere
        End Get
        Set(ByVal value As String)
            sBothMissingKeysWhere = value
        End Set
    End Property
    Public Property Source1DuplicateKeysWhere() As String
        Get
            Return sSource1DuplicateKeysWhere
        End Get
        Set(ByVal value As String)
            sSource1DuplicateKeysWhere = value
        End Set
    End Property
    Public Property Source1MissingKeysWhere() As String
        Get
            Return sSource1MissingKeysWhere
        End Get
        Set(ByVal value As String)
            sSource1MissingKeysWhere = value
        End Set
    End Property
    Public Property Source1OneToManyWhere() As String
        Get
            Return sSource1OneToManyWhere
        End Get
        Set(ByVal value As String)
            sSource1OneToManyWhere = value
        End Set
    End Property
    Public Property Source2DuplicateKeysWhere() As String
        Get
            Return sSource2DuplicateKeysWhere
        End Get
        Set(ByVal value As String)
            sSource2DuplicateKeysWhere = value
        End Set
    End Property
    Public Property Source2MissingKeysWhere() As String
        Get
            Return sSource2MissingKeysWhere
        End Get
        Set(ByVal value As String)
            sSource2MissingKeysWhere = value
        End Set
    End Property
    Public Property Source2OneToManyWhere() As String
        Get
            Return sSource2OneToManyWhere
        End Get
        Set(ByVal value As String)
            sSource2OneToManyWhere = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as given; the class does not apply it to any table or view.
    ''' </summary>
    Public Property CompareResultsOrderBy() As String
        Get
            Return sCompareResultsOrderBy
        End Get
        Set(ByVal value As String)
            sCompareResultsOrderBy = value
        End Set
    End Property
    Public Property ErrorsOrderBy() As String
        Get
            Return sErrorsOrderBy
        End Get
        Set(ByVal value As String)
            sErrorsOrderBy = value
        End Set
    End Property
    Public Property Source1OrderBy() As String
        Get
            Return sSource1OrderBy
        End Get
        Set(ByVal value As String)
            sSource1OrderBy = value
        End Set
    End Property
    Public Property Source2OrderBy() As String
        Get
            Return sSource2OrderBy
        End Get
        Set(ByVal value As String)
            sSource2OrderBy = value
        End Set
    End Property
    ''' <summary>
    ''' Date is a value type, so callers get a copy and can change LastRun only through this setter.
    ''' </summary>
    Public Property LastRun() As Date
        Get
            Return dLastRun
        End Get
        Set(ByVal value As Date)
            dLastRun = value
        End Set
    End Property

End Class
''' <summary>
''' Groups compared rows under one category name. Count is stored separately and is not derived from
''' CompareRows, so the two can differ unless the caller keeps them in step.
''' </summary>
Public Class CCompareCategoryResults
    ''' <summary>
    ''' Category starts as Nothing and Count as 0; the constructor sets only CompareRows.
    ''' </summary>
    Private sCategory As String
    Private iCount As Int32
    ''' <summary>
    ''' None of the three classes below carries the Serializable attribute, so storing an instance
    ''' of one in a field of CCompareResults would make serializing CCompareResults fail.
    ''' </summary>
    Private alCompareRows As List(Of CCompareRow)

    ''' <summary>
    ''' The list starts empty, so CompareRows is never Nothing unless a caller assigns Nothing.
    ''' </summary>
    Public Sub New()
        Me.alCompareRows = New List(Of CCompareRow)
    End Sub
    Public Property Category() As String
        Get
            Return sCategory
        End Get
        Set(ByVal value As String)
            sCategory = value
        End Set
    End Property
    Public Property Count() As Int32
        Get
            Return iCount
        End Get
        Set(ByVal value As Int32)
            iCount = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the live list, so callers add rows to it directly rather than through a
    ''' method of this class.
    ''' </summary>
    Public Property CompareRows() As List(Of CCompareRow)
        Get
            Return alCompareRows
        End Get
        Set(ByVal value As List(Of CCompareRow))
            ' The setter stores the given list without copying it; assigning Nothing makes the
            ' getter return Nothing, and the list's length is never checked against Count.
            alCompareRows = value
        End Set
    End Property


End Class
''' <summary>
''' One compared row, identified by its key string, with the per-column detail in CompareColumns.
''' Count is set by the caller and is not computed from the columns.
''' </summary>
Public Class CCompareRow
    ''' <summary>
    ''' Nothing here keeps keys unique, so the same key can appear in several rows of one category's
    ''' list.
    ''' </summary>
    Private sKey As String
    ''' <summary>
    ''' Stays Nothing until set; the class attaches no meaning to any particular value.
    ''' </summary>
    Private sErrorType As String
    Private iCount As Int32
    Private alCompareColumns As List(Of CCompareColumn)

    Public Sub New()
        Me.alCompareColumns = New List(Of CCompareColumn)
    End Sub
    Public Property Key() As String
        Get
            Return sKey
        End Get
        Set(ByVal value As String)
            sKey = value
        End Set
    End Property
    Public Property ErrorType() As String
        Get
            Return sErrorType
        End Get
        Set(ByVal value As String)
            sErrorType = value
        End Set
    End Property
    Public Property Count() As Int32
        Get
            Return iCount
        End Get
        Set(ByVal value As Int32)
            iCount = value
        End Set
    End Property
    ''' <summary>
    ''' Like CompareRows, this returns the live list, and its length is never compared with Count.
    ''' </summary>
    Public Property CompareColumns() As List(Of CCompareColumn)
        Get
            Return alCompareColumns
        End Get
        Set(ByVal value As List(Of CCompareColumn))
            ' The setter keeps the caller's list reference, so later changes the caller makes to
            ' that list show through here.
            alCompareColumns = value
        End Set
    End Property
End Class
''' <summary>
''' One column of a compared row, holding both source values as strings. A value that was not
''' converted stays Nothing.
''' </summary>
Public Class CCompareColumn
    Private sColumnName As String
    Private sSource1Value As String
    Private sSource2Value As String
    ''' <summary>
    ''' Set only by the caller; the class does not compare Source1Value with Source2Value to derive
    ''' it.
    ''' </summary>
    Private iCount As Int32

    ''' <summary>
    ''' The empty constructor leaves ColumnName and both values as Nothing and Count as 0.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Property ColumnName() As String
        Get
            Return sColumnName
        End Get
        Set(ByVal value As String)
            sColumnName = value
        End Set
    End Property

    ''' <summary>
    ''' Values are kept as strings, so any type conversion and any equality test happen outside this
    ''' class.
    ''' </summary>
    Public Property Source1Value() As String
        Get
            Return sSource1Value
        End Get
        Set(ByVal value As String)
            sSource1Value = value
        End Set
    End Property

    Public Property Source2Value() As String
        Get
            Return sSource2Value
        End Get
        Set(ByVal value As String)
            sSource2Value = value
        End Set
    End Property

    Public Property Count() As Int32
        Get
            Return iCount
        End Get
        Set(ByVal value As Int32)
            iCount = value
        End Set
    End Property
End Class


End Namespace
