' Builds a Windows Forms user control that holds a data-source picker, a grid panel and ribbon
' boxes, plus fields for the selected table, a saved layout and editing state. Both constructors
' set FormResources before InitializeComponent and call ResetDataControls after it. The
' parameterised constructor also stores the restore mode before that call, then passes the data
' source mode and resources on. Subscribers attach through custom events that merge delegates into
' private fields, and the class invokes those fields directly to raise the events.
Imports System.Data.Common
Imports System.ComponentModel
Imports System.Data.SqlClient

Imports TALBETOR

Imports C1.Win.C1Chart
Imports C1.Win.C1TrueDBGrid


Imports C1.Win.C1Command

Namespace Selvirix
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Parameterless form: the data source mode is never set here, so it keeps whatever value the
    ''' settings and DataSourcesControl already hold.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' FormResources is assigned first so it is already set when InitializeComponent raises the
        ' slider's ValueChanged (Mono does) and when ResetDataControls runs.
        Me.FormResources = New CFormResources

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Call ResetDataControls()
    End Sub

    ''' <summary>
    ''' With the defaults, the control uses DataSourceModeEnum.Internal and does not restore the
    ''' selected table. oFormResources is passed ByRef but never reassigned, so the caller's
    ''' variable is left as it was.
    ''' </summary>
    Public Sub New(ByRef oFormResources As CFormResources, Optional ByVal DataSourceMode As DataSourceModeEnum = DataSourceModeEnum.Internal, Optional ByVal RestoreSelectedTableMode As Boolean = False)
        MyBase.New()
        ' Assigned before InitializeComponent for the same reason as in the parameterless
        ' constructor.
        Me.FormResources = oFormResources

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me._restoreSelectedTable = RestoreSelectedTableMode

        ' _restoreSelectedTable is already set when this runs, while the data source mode and
        ' resources below are applied only afterwards.
        Call ResetDataControls()

        'localize and assign data source mode
        _dataSettings.DataControlMode = DataSourceMode
        ' The same mode goes to both the settings object and the child control, so the two agree
        ' once construction ends.
        Me.DataSourcesControl.DataSourceMode = DataSourceMode
        ' The child control receives the caller's resources as well as this control's
        ' FormResources field.
        Me.DataSourcesControl.FormResources = oFormResources

    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures that the base Dispose still runs if disposing the component
        ' container throws.
        Try
            ' Owned components are released only on an explicit Dispose, not during finalization.
            If disposing Then
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents, so any Handles clauses on these controls are rewired whenever the field
    ''' is assigned.
    ''' </summary>
    Friend WithEvents DataSourcesControl As ucDataSources
    Friend WithEvents PanelData As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label_dtDictionaryDefinition As System.Windows.Forms.Label
    Friend WithEvents Label_dtDictionaryDataType As System.Windows.Forms.Label
    Friend WithEvents Label_dtDictionaryReference As System.Windows.Forms.Label
    Friend WithEvents ToolStrip_Data_Structure As System.Windows.Forms.ToolStrip
    Friend WithEvents GridPanel As System.Windows.Forms.Panel
    Friend WithEvents ucTablesTreebase As System.Windows.Forms.TextBox

#End Region

#Region " Declarations "
    Public FormResources As CFormResources
    Private _dataSettings As TALBETOR.DataSettings
    Private _dataSet As System.Data.DataSet = Nothing
    Private _dataTable As System.Data.DataTable = Nothing
    Private _zoomCell As ZoomCell = Nothing
    Private _toolTip As System.Windows.Forms.ToolTip
    Private _isSourceValid As Boolean
    Private _restoreSelectedTable As Boolean = False
    ''' <summary>
    ''' -1 serves as the start value before any width is recorded.
    ''' </summary>
    Private _firstColumnWidth As Integer = -1
    Private _selectedColumnName As String = ""
    ''' <summary>
    ''' The layout identity fields are kept apart from _tableType and the names below, so the saved
    ''' layout and the current table can differ.
    ''' </summary>
    Private _layoutTableType As TALBETOR.DataTableTypeEnum = -1
    Private _layoutCatalogName As String = ""
    Private _layoutSchemaName As String = ""
    Private _layoutTableName As String = ""
    ''' <summary>
    ''' In Visual Basic, field initializers run right after MyBase.New, so these resource lookups
    ''' happen before FormResources is set or InitializeComponent runs.
    ''' </summary>
    Private _catalogColumn As String = StringLookup.GetResString(54769)
    Private _columnKeyName As String = StringLookup.GetResString(54796)
    Private _tableType As TALBETOR.DataTableTypeEnum = -1
    Private _catalogName As String = ""
    Private _schemaName As String = ""
    Private _tableName As String = ""
    Private _tableExpressions As TALBETOR.TableExpressions
    Private _currentExpression As TALBETOR.Expression
    Private _profile As TALBETOR.Profile
    Private _highlightedNode As System.Windows.Forms.TreeNode
    ''' <summary>
    ''' Every Boolean flag in this block starts False except _isSpinForward, which starts True.
    ''' </summary>
    Private _ignoreSelectionChange As Boolean = False
    Private _isSavingLayout As Boolean = False
    Private _filterActive As Boolean = False
    Private _treeConnectString As String
    Private _visibleRowCount As Integer = 0
    Private _isSyncingColumnCombo As Boolean = False
    Private _isSpinForward As Boolean = True
    Private _excludeHiddenRows As Boolean = False
    Private _clipboardCopied As Boolean = False
    Private _isSqlTextEdited As Boolean = False
    Private _suppressEditorEvents As Boolean = False
    Private _sqlHistoryIndex As Integer = -1
    Private _focusedControl As DataFocusControlEnum = DataFocusControlEnum.Data

    Public Event StateChanged As StateChangedEventHandler
    Private _dataSourceChangedHandler As DataSourceChangedHandler
    Private _displayNameChanged As DataSourceHandler
    Private _expressionChangedHandler As ExpressionChangedHandler
    Private _profileChangedHandler As DataSettingsHandler

    ''' <summary>
    ''' The events over the handler fields above; the fields are invoked by hand where the events
    ''' are raised. DataSourceChanged and RefreshRibbon share one field, so both are raised by the
    ''' same call.
    ''' </summary>
    Friend Custom Event DataSourceChanged As DataSourceChangedHandler
        AddHandler(ByVal value As DataSourceChangedHandler)
            ' Delegate.Combine returns value itself when the field is still Nothing, so the first
            ' subscriber needs no special case.
            _dataSourceChangedHandler = CType(System.Delegate.Combine(_dataSourceChangedHandler, value), DataSourceChangedHandler)
        End AddHandler
        RemoveHandler(ByVal value As DataSourceChangedHandler)
            ' Delegate.Remove returns Nothing once the last handler is gone, which is why each
            ' RaiseEvent block tests for Nothing first.
            _dataSourceChangedHandler = CType(System.Delegate.Remove(_dataSourceChangedHandler, value), DataSourceChangedHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Sender and arguments pass straight through to every combined handler in subscription
            ' order.
            If _dataSourceChangedHandler IsNot Nothing Then _dataSourceChangedHandler.Invoke(sender, e)
        End RaiseEvent
    End Event
    Friend Custom Event RefreshRibbon As DataSourceChangedHandler
        AddHandler(ByVal value As DataSourceChangedHandler)
            ' This writes to the same field as DataSourceChanged, so a handler added through
            ' either event runs when either is raised and can be removed through either.
            _dataSourceChangedHandler = CType(System.Delegate.Combine(_dataSourceChangedHandler, value), DataSourceChangedHandler)
        End AddHandler
        RemoveHandler(ByVal value As DataSourceChangedHandler)
            _dataSourceChangedHandler = CType(System.Delegate.Remove(_dataSourceChangedHandler, value), DataSourceChangedHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.EventArgs)
            If _dataSourceChangedHandler IsNot Nothing Then _dataSourceChangedHandler.Invoke(sender, e)
        End RaiseEvent
    End Event
    Friend Custom Event ModifyTabCaption As DataSourceHandler
        AddHandler(ByVal value As DataSourceHandler)
            ' Display-name subscribers are kept in their own field, separate from the data source
            ' handlers.
            _displayNameChanged = CType(System.Delegate.Combine(_displayNameChanged, value), DataSourceHandler)
        End AddHandler
        RemoveHandler(ByVal value As DataSourceHandler)
            _displayNameChanged = CType(System.Delegate.Remove(_displayNameChanged, value), DataSourceHandler)
        End RemoveHandler
        RaiseEvent(ByVal DataSourceName As String)
            ' Handlers receive only the name string, with no sender.
            If _displayNameChanged IsNot Nothing Then _displayNameChanged.Invoke(DataSourceName)
        End RaiseEvent
    End Event
    Friend Custom Event UpdateData As DataSettingsHandler
        AddHandler(ByVal value As DataSettingsHandler)
            ' UpdateData subscribers are stored in _profileChangedHandler rather than a field
            ' named after the event.
            _profileChangedHandler = CType(System.Delegate.Combine(_profileChangedHandler, value), DataSettingsHandler)
        End AddHandler
        RemoveHandler(ByVal value As DataSettingsHandler)
            _profileChangedHandler = CType(System.Delegate.Remove(_profileChangedHandler, value), DataSettingsHandler)
        End RemoveHandler
        RaiseEvent(ByRef DataSourceSettings As TALBETOR.DataSettings)
            If _profileChangedHandler IsNot Nothing Then _profileChangedHandler.Invoke(DataSourceSettings)
        End RaiseEvent
    End Event

    Friend WithEvents GetData As System.ComponentModel.BackgroundWorker
    Friend WithEvents cboCols As C1.Win.C1Ribbon.RibbonComboBox
    Friend WithEvents numboxRow As C1.Win.C1Ribbon.RibbonNumericBox

    ''' <summary>
    ''' These two are created by their initializers, unlike cboCols and numboxRow, which have no
    ''' initializer here and stay Nothing until assigned.
    ''' </summary>
    Private WithEvents ColsComboBox As New C1.Win.C1Ribbon.RibbonComboBox()
    Private WithEvents RowNumberBox As New C1.Win.C1Ribbon.RibbonNumericBox()
#End Region

End Class
End Namespace
