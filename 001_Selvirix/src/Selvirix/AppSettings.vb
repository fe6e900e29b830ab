Imports System.ComponentModel
Imports System.Xml.Serialization
Imports TALBETOR

Namespace Selvirix
    ''' <summary>
    ''' The application's saved settings: main window, data explorer and compare options.
    ''' </summary>
    Public Class AppSettings
        Public Property MainForm As New MainFormSettings
        Public Property Data As New DataOptions
        Public Property Compare As New CompareOptions

        ''' <summary>
        ''' Where the settings were read from; empty until they are loaded from a file.
        ''' </summary>
        <XmlIgnore()> Public Property SettingsSource As String = ""

        Public ReadOnly Property RetrievedSettings As Boolean
            Get
                Return SettingsSource <> ""
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Data explorer options: the remembered file and database lists and the defaults that each new
    ''' data tab starts with.
    ''' </summary>
    Public Class DataOptions
        <Category("Lists")> Public Property MaxDBItems As Integer
        <Category("Lists")> Public Property ClearDBLists As Boolean
        <Browsable(False)> Public Property AccessList As New List(Of String)
        <Browsable(False)> Public Property ExcelList As New List(Of String)
        <Browsable(False)> Public Property OracleDBList As New List(Of String)
        <Browsable(False)> Public Property FolderList As New List(Of String)
        <Category("Table")> Public Property RecallColPos As Boolean
        <Category("Table")> Public Property AutoSizeColumnsOnLoad As Boolean
        <Category("Table")> Public Property DataClipboardCopyMode As ClipboardCopyModeEnum
        <Category("Table")> Public Property DataLoadManual As Boolean
        <Category("Table")> Public Property HideRowDataNullValues As Boolean
        <Category("Table")> Public Property MultiColumnSort As Boolean
        <Category("Table")> Public Property ShowRowNumber As Boolean
        <Category("Table")> Public Property TableCellZoom As Boolean
        <Category("Table")> Public Property TableWordWrap As Boolean
        <Category("Tree")> Public Property DataTreeAutoExpandCols As Boolean
        <Category("Tree")> Public Property DataTreeColSortParam As DataTreeColSortParamEnum
        <Category("Tree")> Public Property DataTreeDateOnly As Boolean
        <Category("Tree")> Public Property DataTreeSortCols As SortDirectionEnum
        <Category("Tree")> Public Property DataTreeSortValues As SortDirectionEnum
        <Category("Tree")> Public Property DataTreeValSortParam As DataTreeValSortParamEnum
        <Category("Tree")> Public Property TreeValueDisplayOption As TreeValueDisplayEnum

        Public Sub New()
            Reset()
        End Sub

        ''' <summary>
        ''' Puts every option back to its default; the remembered lists are kept.
        ''' </summary>
        Public Sub Reset()
            MaxDBItems = 10
            ClearDBLists = False
            RecallColPos = True
            AutoSizeColumnsOnLoad = False
            DataClipboardCopyMode = ClipboardCopyModeEnum.DataAndColumnHeaders
            DataLoadManual = False
            HideRowDataNullValues = False
            MultiColumnSort = False
            ShowRowNumber = False
            TableCellZoom = False
            TableWordWrap = False
            DataTreeAutoExpandCols = False
            DataTreeColSortParam = DataTreeColSortParamEnum.Name
            DataTreeDateOnly = False
            DataTreeSortCols = SortDirectionEnum.Ascending
            DataTreeSortValues = SortDirectionEnum.Ascending
            DataTreeValSortParam = DataTreeValSortParamEnum.Name
            TreeValueDisplayOption = TreeValueDisplayEnum.ValueWithCount
        End Sub
    End Class

    ''' <summary>
    ''' The resource sets, images and settings that a form or control reads.
    ''' </summary>
    Public Class CFormResources
        Public MainResources As Resources.ResourceManager = New Resources.ResourceManager(CApp.getResourceName(Constants.ResourceCategoryEnum.Name), GetType(AppUtils).Assembly)
        Public ErrorResources As Resources.ResourceManager = New Resources.ResourceManager(CApp.getResourceName(Constants.ResourceCategoryEnum.ErrorMessages), GetType(AppUtils).Assembly)
        Public ImageResources As New CImageResources
        Public ApplicatonSettings As AppSettings
    End Class
End Namespace
