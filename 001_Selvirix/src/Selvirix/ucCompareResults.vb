Namespace Selvirix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucCompareResults
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents pnlResults As System.Windows.Forms.Panel
    Friend WithEvents btnCompare As System.Windows.Forms.Button
    Friend WithEvents scOptions As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlOutputOptions As System.Windows.Forms.Panel
    Friend WithEvents lblStatusHeader As System.Windows.Forms.Label
    Friend WithEvents pnlCompareOptions As System.Windows.Forms.Panel
    Friend WithEvents chkReportUnequal As System.Windows.Forms.CheckBox
    Friend WithEvents chkReportSource1Only As System.Windows.Forms.CheckBox
    Friend WithEvents chkReportSource2Only As System.Windows.Forms.CheckBox
    Friend WithEvents lblCompareOptions As System.Windows.Forms.Label
    Friend WithEvents pnlCompareDirection As System.Windows.Forms.Panel
    Friend WithEvents lblCompareDirectionMsg As System.Windows.Forms.Label
    Friend WithEvents lblSelectCompareDirection As System.Windows.Forms.Label
    Friend WithEvents btnSelectCompareDirection As System.Windows.Forms.Button
    Friend WithEvents pnlSource2 As System.Windows.Forms.Panel
    Friend WithEvents lblOptions2 As System.Windows.Forms.Label
    Friend WithEvents lblDataSource2Header As System.Windows.Forms.Label
    Friend WithEvents picSource2 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlSource1 As System.Windows.Forms.Panel
    Friend WithEvents lblOptions1 As System.Windows.Forms.Label
    Friend WithEvents lblDataSource1Header As System.Windows.Forms.Label
    Friend WithEvents picSource1 As System.Windows.Forms.PictureBox
    Friend WithEvents cboKeyDelimiter As System.Windows.Forms.ComboBox
    Friend WithEvents lblKeyDelimiter As System.Windows.Forms.Label
    Friend WithEvents scCompareProgress As System.Windows.Forms.SplitContainer
    Friend WithEvents btnCompareCancel As System.Windows.Forms.Button
    Friend WithEvents lblCompareProgress As System.Windows.Forms.Label
    Friend WithEvents btnComparePause As System.Windows.Forms.Button
    Friend WithEvents pbCompare As System.Windows.Forms.ProgressBar
    Friend WithEvents txtCompareStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblCompareItemProgress As System.Windows.Forms.Label
    Friend WithEvents lblCompareTotalProgress As System.Windows.Forms.Label
    Friend WithEvents lblCompareStatus As System.Windows.Forms.Label
    Friend WithEvents pbCompareItem As System.Windows.Forms.ProgressBar
    Friend WithEvents chkReportEqual As System.Windows.Forms.CheckBox
    Friend WithEvents scResults As System.Windows.Forms.SplitContainer
    Friend WithEvents tvwResults As System.Windows.Forms.TreeView
    Friend WithEvents chkReportErrors As System.Windows.Forms.CheckBox
    Friend WithEvents chkConvertSource2EmptyToNull As System.Windows.Forms.CheckBox
    Friend WithEvents chkConvertSource1EmptyToNull As System.Windows.Forms.CheckBox
    Friend WithEvents chrResults As C1.Win.C1Chart.C1Chart
    Friend WithEvents btnStatusResults As System.Windows.Forms.Button
    Friend WithEvents pnlStatus As System.Windows.Forms.Panel
    Friend WithEvents btnStatus As System.Windows.Forms.Button
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents flexResults As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboLabelSource2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblLabelSource2 As System.Windows.Forms.Label
    Friend WithEvents cboLabelSource1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblLabelSource1 As System.Windows.Forms.Label
    Friend WithEvents chkAllowMissingKeys As System.Windows.Forms.CheckBox

#Region " Class Declarations "

    ''' <summary>
    ''' A new control starts idle, with comparison and output selection allowed, and with no pause
    ''' or cancel pending.
    ''' </summary>
    Private _exportView As CompareState = CompareState.Unchanged
    Private _isComparing As Boolean = False
    Private _canCompare As Boolean = True
    Private _canSelectOutput As Boolean = True
    Private _isPaused As Boolean = False
    Private _isCancelled As Boolean = False
    Private _compareDirectionText As String

    ' Compare properties
    Private _compareResults As TALBETOR.CCompareResults
    ''' <summary>
    ''' Nothing means no result cell is selected yet.
    ''' </summary>
    Private _selectedCell As ZoomCell = Nothing

    Friend _formResources As CFormResources
    Friend Document As Compare.CompareStepsControl

    Private _resultsFilter As ButtonStateRefreshedHandler
    Private _compareOptions As CompareOptions2
    Private _exportOptions As ExportOptions
    Private _exportRequestedHandlers As ButtonStateUpdatedHandler
    Private _resultSelectedHandlers As ButtonStateChangedHandler
    Private _exportCompletedHandlers As ExportCompletedHandler
    Private _resultsChangedHandlers As ResultsChangedHandler
    Private _isExporting As Boolean = False
    Private _isSelectingDirection As Boolean = False
    Private _isKeyDelimiterChanged As Boolean = False
    Private _isLabelSourceChanged As Boolean = False
    Private _isStatusVisible As Boolean = False
    ''' <summary>
    ''' The default mode is set by its numeric value, so reordering or renumbering the members of
    ''' ClipboardCopyModeEnum changes which mode a new control starts with.
    ''' </summary>
    Private _clipboardCopyMode As TALBETOR.ClipboardCopyModeEnum = CType(1, TALBETOR.ClipboardCopyModeEnum)

#End Region

    ''' <summary>
    ''' Friend keeps this constructor to code in the same assembly. It gives the control its own
    ''' CFormResources, so _formResources is never Nothing after this constructor.
    ''' </summary>
    Friend Sub New()
        InitializeComponent()
        _formResources = New CFormResources()
    End Sub

    ''' <summary>
    ''' The control keeps the resources object it is given. It does not create one when Nothing is
    ''' passed, so _formResources can be Nothing after this constructor.
    ''' </summary>
    Public Sub New(ByRef oFormResources As CFormResources)
        InitializeComponent()
        _formResources = oFormResources
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class release its handle and resources even if
        ' disposing the component container throws.
        Try
            ' Components are released only on an explicit Dispose call. When disposing is False,
            ' other managed objects may already be finalized and must not be touched.
            If disposing Then
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
