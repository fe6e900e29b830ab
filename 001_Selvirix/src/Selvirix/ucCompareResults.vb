' Holds the state of a Windows Forms user control for compare results: flags for compare progress,
' cancellation, result colouring and column visibility, event-handler fields, export and compare
' options, and table display settings. Both constructors build the designer controls first and
' then set the form resources, either a fresh CFormResources or the one passed in.
Namespace Selvirix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucCompareResults
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents chkAllowMissingKeys As System.Windows.Forms.CheckBox

#Region " Class Declarations "

    ''' <summary>
    ''' A new control starts idle, with result colouring skipped and the key columns hidden.
    ''' UpdateProgress returns _isCancelRequested, which a compare clears as it starts.
    ''' </summary>
    Private _exportView As CompareState = CompareState.Unchanged
    Private _isComparing As Boolean = False
    Private _isCancelRequested As Boolean = True
    Private _skipResultColouring As Boolean = True
    Private _showDataKeysColumn As Boolean = False
    Private _showKeyIssueColumns As Boolean = False
    Private _compareDirectionText As String

    ' Compare properties
    Private _compareResults As TALBETOR.CCompareResults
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
    Private _tableCellZoom As Boolean = False
    Private _autoSizeColumnsOnLoad As Boolean = False
    Private _multiColumnSort As Boolean = False
    Private _showRowNumber As Boolean = False
    Private _tableWordWrap As Boolean = False
    Private _clipboardCopyMode As TALBETOR.ClipboardCopyModeEnum = TALBETOR.ClipboardCopyModeEnum.DataAndColumnHeaders

#End Region

    ''' <summary>
    ''' Friend, so only code in this assembly can use this form; it makes its own resources.
    ''' </summary>
    Friend Sub New()
        InitializeComponent()
        _formResources = New CFormResources()
    End Sub

    ''' <summary>
    ''' ByRef would let a reassignment here reach the caller, but this constructor only reads the
    ''' argument and keeps it.
    ''' </summary>
    Public Sub New(ByRef oFormResources As CFormResources)
        InitializeComponent()
        _formResources = oFormResources
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if releasing the component container
        ' throws.
        Try
            If disposing Then
                ' The container stays Nothing when the designer never created it, so this check
                ' prevents a null reference.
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
