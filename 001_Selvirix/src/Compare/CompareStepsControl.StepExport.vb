' Holds the step wizard's control fields, a few settings and state accessors, a step-status check,
' and four export routines that act on the grid of the current step. The current step, read
' through ActiveStep, drives both UpdateStepStatus and every export routine. Each export routine
' sends the first data source step to LeftData, the second to RightData and the results step to
' CompareResults. Any other step only gets an informational dialog. The shared settings object
' supplies the per-step status and message that the status check shows to the user.
Option Strict Off
Option Explicit On

Imports TALBETOR
Imports TALBETOR.CDBFunctions
Imports TALBETOR.CSharedFunctions
Imports TALBETOR.CCommandFunctions
Imports TALBETOR.CStringFunctions
Imports TALBETOR.CDateFunctions
Imports System.Data.Common
Imports System.Windows.Forms
Imports C1.Win.C1Command

Namespace Compare
Partial Friend Class CompareStepsControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents MainSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents BackButton As System.Windows.Forms.Button
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents DataSource1Button As System.Windows.Forms.Button
    Friend WithEvents StartStepButton As System.Windows.Forms.Button
    Friend WithEvents ViewResultsButton As System.Windows.Forms.Button
    Friend WithEvents CompareDataButton As System.Windows.Forms.Button
    Friend WithEvents MapDataButton As System.Windows.Forms.Button
    Friend WithEvents DataSource2Button As System.Windows.Forms.Button
    Friend WithEvents GutterPanel As System.Windows.Forms.Panel
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents DataPanel As System.Windows.Forms.Panel
    Friend WithEvents CompareDataErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents StartPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents InstructionsLabel As System.Windows.Forms.Label
    Friend WithEvents ContentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FooterPanel As System.Windows.Forms.Panel
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents LeftStatusIcon As System.Windows.Forms.PictureBox
    Friend WithEvents RightStatusIcon As System.Windows.Forms.PictureBox
    Friend WithEvents LeftHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents StatusBox As System.Windows.Forms.TextBox
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents StepToolTip As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' UpdateStepStatus reads StepStatus and StepStatusMsg from this object, so if it is Nothing
    ''' that handler drops into its Catch and shows the error dialog instead of a status.
    ''' </summary>
    Friend Property CompareSettings() As TALBETOR.CCompareSettings
        Get
            Return _compareSettings
        End Get
        Set(ByVal value As TALBETOR.CCompareSettings)
            _compareSettings = value
        End Set
    End Property

    Friend Property IsStepLocked() As Boolean
        Get
            Return _isStepLocked
        End Get
        Set(ByVal value As Boolean)
            _isStepLocked = value
        End Set
    End Property

    ''' <summary>
    ''' Title has no field of its own and reads and writes _currentFile, so setting Title changes
    ''' _currentFile for any other code in the class that uses it.
    ''' </summary>
    Friend Property Title() As String
        Get
            Return _currentFile
        End Get
        Set(ByVal value As String)
            _currentFile = value
        End Set
    End Property

    ''' <summary>
    ''' Stores and returns _itemState unchanged; nothing in these routines reads or changes it.
    ''' </summary>
    Friend Property ItemState() As Selvirix.ItemStateEnum
        Get
            Return _itemState
        End Get
        Set(ByVal value As Selvirix.ItemStateEnum)
            _itemState = value
        End Set
    End Property

    ''' <summary>
    ''' ActiveStep has no setter, so outside callers can read the step but cannot change it through
    ''' this property.
    ''' </summary>
    Friend ReadOnly Property ActiveStep() As TALBETOR.CompareStepsEnum
        Get
            Return _currentStep
        End Get
    End Property

    ''' <summary>
    ''' The signature matches an event handler, so it can be wired to a button or menu as well as
    ''' called directly. It runs the current step with both TryRunStep flags False and then reports
    ''' from the status stored for that step in the settings, not from the returned Boolean.
    ''' </summary>
    Friend Sub UpdateStepStatus(ByVal sender As Object, ByVal e As EventArgs)

        Try

            Dim stepResult As Boolean = TryRunStep(_currentStep, False, False)

            ' The status is read after the TryRunStep call, and exactly one message box is shown
            ' for whichever branch matches.
            Select Case _compareSettings.StepStatus(_currentStep)

                Case CompareStepStatusEnum.StepClear

                    MessageBox.Show(FormResources.MainResources.GetString(""), FormResources.MainResources.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    ' Only the cleared status looks at which step is active. For example, with
                    ' MapData active and StepClear, the box shows mapping text. With ViewResults
                    ' active it falls to Case Else and the box is hidden.
                    Select Case _currentStep

                        Case CompareStepsEnum.DataSource1, CompareStepsEnum.DataSource2

                            StatusBox.Text = FormResources.MainResources.GetString("")
                            StatusBox.Visible = True

                        Case CompareStepsEnum.MapData

                            StatusBox.Text = FormResources.MainResources.GetString("")
                            StatusBox.Visible = True

                        Case Else

                            StatusBox.Visible = False

                    End Select

                Case CompareStepStatusEnum.StepValidated

                    Dim tDialogResult As DialogResult = MessageBox.Show(FormResources.MainResources.GetString(""), FormResources.MainResources.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    StatusBox.Visible = False

                ' This is the only branch that puts the stored per-step message text into
                ' StatusBox for the user to read.
                Case CompareStepStatusEnum.StepHasErrors

                    Dim tDialogResult As DialogResult = MessageBox.Show(FormResources.MainResources.GetString(""), FormResources.MainResources.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    StatusBox.Text = _compareSettings.StepStatusMsg(_currentStep)
                    StatusBox.Visible = True

                ' Any status value not listed above ends up here, which shows a warning dialog and
                ' hides the box.
                Case Else

                    Dim tDialogResult As DialogResult = MessageBox.Show(FormResources.MainResources.GetString(""), FormResources.MainResources.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    StatusBox.Visible = False

            End Select

        Catch ex As Exception

            ' LastError keeps the full ex.ToString(), including the stack trace, while the dialog
            ' below shows only ex.Message through ErrorFormat.
            Selvirix.AppGlobal.LastError = "" & ex.ToString()
            ' Exceptions from TryRunStep, from the settings lookups or from the dialogs are all
            ' caught here, so this handler never lets an exception reach its caller.
            Dim tDialogResult As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(""), ex.Message, ""), Application.ProductName & "" & FormResources.ErrorResources.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try

    End Sub

    ''' <summary>
    ''' Only the two source steps and the report step have a view to receive the command; any other
    ''' step gets a not-implemented notice. There is no Try here, so exceptions from the view reach
    ''' the caller.
    ''' </summary>
    Friend Sub ExportStepExcel()

        Select Case ActiveStep

            Case CompareStepsEnum.DataSource1

                Call LeftData.ExportGridView()

            Case CompareStepsEnum.DataSource2

                Call RightData.ExportGridView()

            Case CompareStepsEnum.ViewResults

                ' The results view uses its own export method name; the two source views share
                ' ExportGridView.
                Call CompareResults.ExportGrid()

            Case Else

                Dim tDialogResult As DialogResult = MessageBox.Show(FormResources.MainResources.GetString("msgNotImplemented"), FormResources.MainResources.GetString("msgCaptionNotImplemented"), MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Select

        Exit Sub


    End Sub

    ''' <summary>
    ''' Routed by ActiveStep in the same way as ExportStepExcel. The matching view field must be
    ''' assigned before this is called, or a NullReferenceException reaches the caller.
    ''' </summary>
    Friend Sub ExportStepOpenXml()


        Select Case ActiveStep

            Case CompareStepsEnum.DataSource1

                ' The source views use ExportGridViewResult for this format, which is a different
                ' method from the one the Excel route calls.
                Call LeftData.ExportGridViewResult()

            Case CompareStepsEnum.DataSource2

                Call RightData.ExportGridViewResult()

            Case CompareStepsEnum.ViewResults

                ' Call discards any value returned by ExportGridAndGetResult, so this routine
                ' reports nothing back to its caller.
                Call CompareResults.ExportGridAndGetResult()

            Case Else

                MessageBox.Show(FormResources.MainResources.GetString("msgNotImplemented"), FormResources.MainResources.GetString("msgCaptionNotImplemented"), MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Select

        Exit Sub
    End Sub

    ''' <summary>
    ''' Same routing as ExportStepExcel. Steps without a view get the not-implemented notice and
    ''' export nothing.
    ''' </summary>
    Friend Sub ExportStepText()

        Select Case ActiveStep

            Case CompareStepsEnum.DataSource1

                Call LeftData.ExportGridCells()

            Case CompareStepsEnum.DataSource2

                Call RightData.ExportGridCells()

            Case CompareStepsEnum.ViewResults

                ' The results step goes through ExportGridOrWarn, while the source steps export
                ' their grid cells directly.
                Call CompareResults.ExportGridOrWarn()

            Case Else

                Dim tDialogResult As DialogResult = MessageBox.Show(FormResources.MainResources.GetString("msgNotImplemented"), FormResources.MainResources.GetString("msgCaptionNotImplemented"), MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Select


        Exit Sub
    End Sub

    ''' <summary>
    ''' Same routing as ExportStepExcel. Only the three steps with views are exported.
    ''' </summary>
    Friend Sub ExportStepXml()

        ' The XML route calls the table and dataset exports of each view rather than the grid
        ' exports the other formats use.
        Select Case ActiveStep

            Case CompareStepsEnum.DataSource1

                Call LeftData.ExportTableDataSet()

            Case CompareStepsEnum.DataSource2

                Call RightData.ExportTableDataSet()

            Case CompareStepsEnum.ViewResults

                Call CompareResults.ExportDataTable()

            Case Else

                Dim tDialogResult As DialogResult = MessageBox.Show(FormResources.MainResources.GetString("msgNotImplemented"), FormResources.MainResources.GetString("msgCaptionNotImplemented"), MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Select

    End Sub

    ''' <summary>
    ''' Load fires once per control instance, so ApplyResources runs when the control is first
    ''' shown, not on each step change.
    ''' </summary>
    Private Sub CompareStepsControl_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ApplyResources()

    End Sub

End Class
End Namespace
