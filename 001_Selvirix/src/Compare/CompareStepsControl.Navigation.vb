' Runs a step-by-step compare wizard in which NavigateToStep moves between six steps (start, two
' data sources, mapping, comparing and viewing results) and is the single place that switches the
' header, the highlighted step button, the Back/Next buttons and which panel is visible. The Back
' and Next handlers call it with the current step minus or plus one, so stepping follows the
' numeric order of CompareStepsEnum. Before switching, the step being left is passed to
' TryRunStep, and the step statuses kept in _compareSettings decide whether the status box is
' shown and whether the compare and results steps may be entered. _currentStep and _isStepLocked
' are the shared state: the first changes only inside NavigateToStep, and the second blocks all
' navigation. RefreshCompareResults separately asks the results control to reapply its settings.
Imports TALBETOR
Imports Selvirix

Namespace Compare
Partial Friend Class CompareStepsControl
    Inherits UserControl

    '#########################################################################################################
    Private Sub NavigateToStep(newStep As CompareStepsEnum, Optional warnOnChange As Boolean = True)

        ' Asking for the step already shown does nothing, so TryRunStep is not run again and the
        ' selections are not cleared.
        If newStep = _currentStep Then Exit Sub

        ' While the step lock is set every navigation is refused; warnOnChange only decides
        ' whether the user sees the warning, so silent calls are blocked too.
        If _isStepLocked Then
            If warnOnChange Then
                Dim res As DialogResult
                res = MessageBox.Show(FormResources.MainResources.GetString("Msg_SessionInProgress"),
                                      FormResources.MainResources.GetString("Dlg_Warning"),
                                      MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Exit Sub
        End If

        ' The step being left goes through TryRunStep before any UI changes, and this happens even
        ' when the target step is refused further down, as in the ViewResults check.
        Dim stepOk As Boolean = TryRunStep(_currentStep, False, True)

        ' All six step buttons are cleared first so that only the branch taken below highlights
        ' one; a value outside the six steps therefore leaves none highlighted.
        StartStepButton.BackColor = Color.Transparent
        DataSource1Button.BackColor = Color.Transparent
        DataSource2Button.BackColor = Color.Transparent
        MapDataButton.BackColor = Color.Transparent
        CompareDataButton.BackColor = Color.Transparent
        ViewResultsButton.BackColor = Color.Transparent

        ' No Catch here: exceptions reach the callers, and the Back and Next handlers log and show
        ' them.
        Try
            Select Case newStep
                Case CompareStepsEnum.Start
                    StartStepButton.BackColor = Color.FromArgb(255, 192, 128)

                    HeaderPictureBox.Image = FormResources.ImageResources.img32.Images.Item("imgSummary")
                    HeaderLabel.Text = FormResources.MainResources.GetString("Cr_CompareStepSummary")
                    CaptionLabel.Text = FormResources.MainResources.GetString("Cr_CompareStepSummary")
                    ' Centres the caption under a 32-pixel-wide button position using integer
                    ' division, e.g. button Left 100 and caption Width 80 give 100 + 16 - 40 = 76,
                    ' so the caption's centre sits at 116.
                    CaptionLabel.Left = StartStepButton.Left + 16 - CaptionLabel.Width \ 2

                    ' Start is the first step, so there is nothing to go back to.
                    BackButton.Enabled = False
                    NextButton.Enabled = True

                    ' Only the summary content panel is shown on this step; every data, mapping
                    ' and results view is hidden.
                    ContentPanel.Visible = True
                    DataPanel.Visible = False
                    LeftData.Visible = False
                    RightData.Visible = False
                    MatchView.Visible = False
                    CompareResults.Visible = False
                    ' _currentStep still holds the step being left when ApplyStepState runs,
                    ' because it is updated only at the end of the branch.
                    Me.ApplyStepState(newStep)
                    ' Both selections are cleared on every successful step change, whichever step
                    ' is entered.
                    Me.FirstSelection = ""
                    Me.SecondSelection = ""
                    Me.StatusBox.Visible = False

                    ' The step is recorded only after its UI is set up, so an exception above
                    ' leaves _currentStep on the old step.
                    _currentStep = newStep

                Case CompareStepsEnum.DataSource1
                    DataSource1Button.BackColor = Color.FromArgb(255, 192, 128)

                    HeaderPictureBox.Image = FormResources.ImageResources.imgStd32.Images.Item("imgStepData")
                    HeaderLabel.Text = FormResources.MainResources.GetString("Cr_CompareBefData")
                    CaptionLabel.Text = FormResources.MainResources.GetString("Cr_CompareBefData")
                    CaptionLabel.Left = DataSource1Button.Left + 16 - CaptionLabel.Width \ 2

                    BackButton.Enabled = True
                    NextButton.Enabled = True

                    ContentPanel.Visible = False
                    DataPanel.Visible = True
                    LeftData.Visible = True
                    RightData.Visible = False
                    MatchView.Visible = False
                    CompareResults.Visible = False
                    Me.ApplyStepState(newStep)
                    Me.FirstSelection = ""
                    Me.SecondSelection = ""
                    ' For StepHasErrors the box shows the stored message for this step, for
                    ' StepDisabled a fixed session-required message, and for any other status it
                    ' is hidden.
                    Select Case _compareSettings.StepStatus(newStep)
                        Case CompareStepStatusEnum.StepHasErrors
                            StatusBox.Text = _compareSettings.StepStatusMsg(newStep)
                            StatusBox.Visible = True
                        Case CompareStepStatusEnum.StepDisabled
                            StatusBox.Text = FormResources.MainResources.GetString("Cr_ChildStepStatus_SessionRequired")
                            StatusBox.Visible = True
                        Case Else
                            StatusBox.Visible = False
                    End Select
                    ' The left grid's filter is reset each time this step is entered, so an
                    ' earlier filter is not kept.
                    LeftData.FilteredTable = Nothing

                    _currentStep = newStep

                Case CompareStepsEnum.DataSource2
                    DataSource2Button.BackColor = Color.FromArgb(255, 192, 128)

                    HeaderPictureBox.Image = FormResources.ImageResources.imgStd32.Images.Item("imgStepAllocate")
                    HeaderLabel.Text = FormResources.MainResources.GetString("Cr_CompareAftData")
                    CaptionLabel.Text = FormResources.MainResources.GetString("Cr_CompareAftData")
                    CaptionLabel.Left = DataSource2Button.Left + 16 - CaptionLabel.Width \ 2

                    BackButton.Enabled = True
                    NextButton.Enabled = True

                    ContentPanel.Visible = False
                    DataPanel.Visible = True
                    LeftData.Visible = False
                    RightData.Visible = True
                    MatchView.Visible = False
                    CompareResults.Visible = False
                    Me.ApplyStepState(newStep)
                    Me.FirstSelection = ""
                    Me.SecondSelection = ""
                    Select Case _compareSettings.StepStatus(newStep)
                        Case CompareStepStatusEnum.StepHasErrors
                            StatusBox.Text = _compareSettings.StepStatusMsg(newStep)
                            StatusBox.Visible = True
                        Case CompareStepStatusEnum.StepDisabled
                            StatusBox.Text = FormResources.MainResources.GetString("Cr_ChildStepStatus_SessionRequired")
                            StatusBox.Visible = True
                        Case Else
                            StatusBox.Visible = False
                    End Select
                    ' Same reset as for the first data source, applied to the right grid.
                    RightData.FilteredTable = Nothing

                    _currentStep = newStep

                Case CompareStepsEnum.MapData
                    MapDataButton.BackColor = Color.FromArgb(255, 192, 128)

                    HeaderPictureBox.Image = FormResources.ImageResources.img32.Images.Item("imgSyncMode")
                    HeaderLabel.Text = FormResources.MainResources.GetString("Cr_CompareSyncMode")
                    CaptionLabel.Text = FormResources.MainResources.GetString("Cr_CompareSyncMode")
                    CaptionLabel.Left = MapDataButton.Left + 16 - CaptionLabel.Width \ 2

                    BackButton.Enabled = True
                    NextButton.Enabled = True

                    ContentPanel.Visible = False
                    DataPanel.Visible = False
                    LeftData.Visible = False
                    RightData.Visible = False
                    MatchView.Visible = True
                    CompareResults.Visible = False
                    Me.ApplyStepState(newStep)
                    Me.FirstSelection = ""
                    ' Hidden first, then the status check below may show it again with a message.
                    StatusBox.Visible = False
                    Me.SecondSelection = ""
                    Select Case _compareSettings.StepStatus(newStep)
                        Case CompareStepStatusEnum.StepHasErrors
                            StatusBox.Text = _compareSettings.StepStatusMsg(newStep)
                            StatusBox.Visible = True
                        Case CompareStepStatusEnum.StepDisabled
                            StatusBox.Text = FormResources.MainResources.GetString("Cr_ChildStepStatus_SessionRequired")
                            StatusBox.Visible = True
                        Case Else
                            StatusBox.Visible = False
                    End Select
                    ' The mapping view reloads its step list on every entry, so changes made on
                    ' the data source steps are picked up.
                    MatchView.LoadCompareSteps()

                    _currentStep = newStep

                Case CompareStepsEnum.CompareData
                    ' Detour when mapping is validated, the item has unsaved changes and the user
                    ' jumps straight from a data source step, e.g. DataSource1 to CompareData: it
                    ' shows MapData, reruns the mapping and enters CompareData only if that
                    ' succeeds, otherwise staying on MapData.
                    If _compareSettings.StepStatus(CompareStepsEnum.MapData) = CompareStepStatusEnum.StepValidated Then
                        Select Case Me._itemState
                            Case Selvirix.ItemStateEnum.NewChanged, Selvirix.ItemStateEnum.OpenedChanged, Selvirix.ItemStateEnum.Changed
                                Select Case Me._currentStep
                                    Case CompareStepsEnum.DataSource1, CompareStepsEnum.DataSource2
                                        NavigateToStep(CompareStepsEnum.MapData)
                                        If (TryRunStep(CompareStepsEnum.MapData, False, True)) Then
                                            ' This inner call starts with _currentStep already on
                                            ' MapData, so the detour condition fails and the
                                            ' normal branch below runs instead of recursing again.
                                            NavigateToStep(CompareStepsEnum.CompareData)
                                        End If
                                        ' Leaves so the outer call does not apply the CompareData
                                        ' UI a second time after the inner calls have finished.
                                        Exit Sub
                                End Select
                        End Select
                    End If

                    CompareDataButton.BackColor = Color.FromArgb(255, 192, 128)

                    HeaderPictureBox.Image = FormResources.ImageResources.imgStd32.Images.Item("imgStepResults")
                    HeaderLabel.Text = FormResources.MainResources.GetString("Cr_CompareResults")
                    CaptionLabel.Text = FormResources.MainResources.GetString("Cr_CompareResults")
                    CaptionLabel.Left = CompareDataButton.Left + 16 - CaptionLabel.Width \ 2

                    BackButton.Enabled = True
                    NextButton.Enabled = True

                    ContentPanel.Visible = False
                    DataPanel.Visible = False
                    LeftData.Visible = False
                    RightData.Visible = False
                    MatchView.Visible = False
                    ' The same results control serves both this step and ViewResults; ExportView
                    ' is Unchanged here and Modified on the final step.
                    CompareResults.ExportView = Selvirix.ucCompareResults.CompareState.Unchanged
                    CompareResults.Visible = True
                    Me.ApplyStepState(newStep)
                    Me.FirstSelection = ""
                    Me.SecondSelection = ""
                    StatusBox.Visible = False

                    ' Unlike the other branches, the step is recorded before the results checks
                    ' below, so it is set even if those checks throw.
                    _currentStep = newStep

                    ' button1 is enabled only when the results control already holds results.
                    If CompareResults.Results Is Nothing Then
                        Me.CompareResults.button1.Enabled = False
                    Else
                        Me.CompareResults.button1.Enabled = True
                    End If

                    ' ShowStatus gets 2 when CheckReadyToCompare(False) returns True and 1
                    ' otherwise, always with an empty text.
                    If CheckReadyToCompare(False) Then
                        Me.CompareResults.ShowStatus(2, "")
                    Else
                        Me.CompareResults.ShowStatus(1, "")
                    End If
                Case CompareStepsEnum.ViewResults
                    ' The results step can be entered only once the compare step is validated;
                    ' otherwise the user stays on the current step.
                    If _compareSettings.StepStatus(CompareStepsEnum.CompareData) <> CompareStepStatusEnum.StepValidated Then
                        If warnOnChange Then
                            MessageBox.Show(FormResources.MainResources.GetString("Msg_CompareResultsRequired"),
                                            FormResources.MainResources.GetString("Dlg_Information"),
                                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        ' Puts back the highlight that was cleared above on the step that stays
                        ' current; ViewResults needs no case because asking for the step already
                        ' shown exits at the top.
                        Select Case _currentStep
                            Case CompareStepsEnum.Start
                                StartStepButton.BackColor = Color.FromArgb(255, 192, 128)
                            Case CompareStepsEnum.DataSource1
                                DataSource1Button.BackColor = Color.FromArgb(255, 192, 128)
                            Case CompareStepsEnum.DataSource2
                                DataSource2Button.BackColor = Color.FromArgb(255, 192, 128)
                            Case CompareStepsEnum.MapData
                                MapDataButton.BackColor = Color.FromArgb(255, 192, 128)
                            Case CompareStepsEnum.CompareData
                                CompareDataButton.BackColor = Color.FromArgb(255, 192, 128)
                        End Select
                        Exit Sub
                    End If

                    ViewResultsButton.BackColor = Color.FromArgb(255, 192, 128)

                    HeaderPictureBox.Image = FormResources.ImageResources.img32.Images.Item("imgStepEnd")
                    HeaderLabel.Text = FormResources.MainResources.GetString("Cr_CompareReport")
                    CaptionLabel.Text = FormResources.MainResources.GetString("Cr_CompareReport")
                    CaptionLabel.Left = ViewResultsButton.Left + 16 - CaptionLabel.Width \ 2

                    BackButton.Enabled = True
                    ' ViewResults is the last step, so Next is disabled.
                    NextButton.Enabled = False

                    ContentPanel.Visible = False
                    DataPanel.Visible = False
                    LeftData.Visible = False
                    RightData.Visible = False
                    MatchView.Visible = False
                    CompareResults.ExportView = Selvirix.ucCompareResults.CompareState.Modified
                    CompareResults.Visible = True
                    Me.ApplyStepState(newStep)
                    Me.FirstSelection = ""
                    Me.SecondSelection = ""
                    StatusBox.Visible = False

                    _currentStep = newStep
                ' A value beyond the six steps only hides the status box: _currentStep is
                ' unchanged, the view stays as it was, and no step button is highlighted.
                Case Else
                    StatusBox.Visible = False
            End Select
        Finally
        End Try


    End Sub

    '#########################################################################################################
    Private Sub BackButtonClick(sender As Object, e As EventArgs) Handles BackButton.Click
        Try
            ' Moves to the step whose enum value is one lower; Back is disabled on Start, so this
            ' is not reached from the first step through the button.
            NavigateToStep(_currentStep - 1)
        Catch ex As Exception
            ' The full exception text goes into AppGlobal.LastError, while the dialog shows only
            ' ex.Message inside the formatted error text.
            AppGlobal.LastError = "Errror in btnPrevStep_Click " & vbCrLf & ex.ToString
            Dim res As DialogResult
            res = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ERR_UnexpectedError1"), ex.Message, ""),
                          Application.ProductName & " - " & FormResources.ErrorResources.GetString("ERR_UnexpectedError2"),
                          MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    '#########################################################################################################
    Private Sub NextButtonClick(sender As Object, e As EventArgs) Handles NextButton.Click
        Try
            ' Moves to the step whose enum value is one higher; Next is disabled on ViewResults,
            ' so this is not reached from the last step through the button.
            NavigateToStep(_currentStep + 1)
        Catch ex As Exception
            AppGlobal.LastError = "Errror in btnNextStep_Click " & vbCrLf & ex.ToString
            Dim res As DialogResult
            res = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ERR_UnexpectedError1"), ex.Message, ""),
                          Application.ProductName & " - " & FormResources.ErrorResources.GetString("ERR_UnexpectedError2"),
                          MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    '########################################################################################################
    Friend Sub RefreshCompareResults()
        Try
            ' Checks that the results control exists before asking it to reapply its settings.
            If CompareResults IsNot Nothing Then
                Me.CompareResults.ApplySettings(False)
            End If
        Catch ex As Exception
            ' Failures are logged and shown the same way as in the Back and Next handlers, so the
            ' caller never receives the exception.
            AppGlobal.LastError = "Errror in RefreshAfterSessionClosed " & vbCrLf & ex.ToString
            Dim res As DialogResult
            res = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("ERR_UnexpectedError1"), ex.Message, ""),
                          Application.ProductName & " - " & FormResources.ErrorResources.GetString("ERR_UnexpectedError2"),
                          MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

End Class

End Namespace
