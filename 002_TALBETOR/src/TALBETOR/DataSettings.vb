Imports System.Xml.Serialization

Namespace TALBETOR
''' <summary>
''' The saved state of one data tab: its source, selected table, SQL editor, layouts, calculated
''' columns and display options. Setting a display option raises its Set event for the tab.
''' </summary>
<Serializable()> _
Public Class DataSettings
    Public Const SQL As String = "SQL"

    Public Event SetDataLoadManual(ByVal Value As Boolean)
    Public Event SetShowRowNumber(ByVal Value As Boolean)
    Public Event SetTableCellZoom(ByVal Value As Boolean)
    Public Event SetTableWordWrap(ByVal Value As Boolean)
    Public Event SetRowDataWordWrap(ByVal Value As Boolean)
    Public Event SetHideRowDataNullValues(ByVal Value As Boolean)
    Public Event SetClipboardCopyMode(ByVal Value As ClipboardCopyModeEnum)

    Private bDataLoadManual As Boolean
    Private bShowRowNumber As Boolean
    Private bTableCellZoom As Boolean
    Private bTableWordWrap As Boolean
    Private bRowDataWordWrap As Boolean
    Private bHideRowDataNullValues As Boolean
    Private eDataClipboardCopyMode As ClipboardCopyModeEnum

    Public Property ID As String = Guid.NewGuid.ToString
    Public Property Name As String = ""
    Public Property DataSource As CDataSource
    Public Property SelectedTable As CDataTable
    Public Property SQLEditor As New CSQLEditor
    Public Property Layouts As New List(Of GridLayout)
    Public Property Expressions As New List(Of TableExpressions)
    Public Property TreeSplitDistance As Integer
    Public Property DataControlMode As DataSourceModeEnum
    Public Property TreeValueDisplayOption As TreeValueDisplayEnum
    Public Property DataTreeSortCols As SortDirectionEnum
    Public Property DataTreeSortValues As SortDirectionEnum
    Public Property DataTreeColSortParam As DataTreeColSortParamEnum
    Public Property DataTreeValSortParam As DataTreeValSortParamEnum
    Public Property DataTreeAutoExpandCols As Boolean
    Public Property DataTreeDateOnly As Boolean
    Public Property MultiColumnSort As Boolean
    Public Property AutoSizeColumnsOnLoad As Boolean

    Public Property DataLoadManual As Boolean
        Get
            Return bDataLoadManual
        End Get
        Set(value As Boolean)
            bDataLoadManual = value
            RaiseEvent SetDataLoadManual(value)
        End Set
    End Property
    Public Property ShowRowNumber As Boolean
        Get
            Return bShowRowNumber
        End Get
        Set(value As Boolean)
            bShowRowNumber = value
            RaiseEvent SetShowRowNumber(value)
        End Set
    End Property
    Public Property TableCellZoom As Boolean
        Get
            Return bTableCellZoom
        End Get
        Set(value As Boolean)
            bTableCellZoom = value
            RaiseEvent SetTableCellZoom(value)
        End Set
    End Property
    Public Property TableWordWrap As Boolean
        Get
            Return bTableWordWrap
        End Get
        Set(value As Boolean)
            bTableWordWrap = value
            RaiseEvent SetTableWordWrap(value)
        End Set
    End Property
    Public Property RowDataWordWrap As Boolean
        Get
            Return bRowDataWordWrap
        End Get
        Set(value As Boolean)
            bRowDataWordWrap = value
            RaiseEvent SetRowDataWordWrap(value)
        End Set
    End Property
    Public Property HideRowDataNullValues As Boolean
        Get
            Return bHideRowDataNullValues
        End Get
        Set(value As Boolean)
            bHideRowDataNullValues = value
            RaiseEvent SetHideRowDataNullValues(value)
        End Set
    End Property
    Public Property DataClipboardCopyMode As ClipboardCopyModeEnum
        Get
            Return eDataClipboardCopyMode
        End Get
        Set(value As ClipboardCopyModeEnum)
            eDataClipboardCopyMode = value
            RaiseEvent SetClipboardCopyMode(value)
        End Set
    End Property
End Class
End Namespace
