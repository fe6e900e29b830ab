' Tracks the compare wizard's progress on this control: a session-state flag for the edited item,
' and a per-step status kept in _compareSettings.StepStatus that drives the button icons, a
' readiness check, a text report and the final run. ValidateStep writes a step's status and then
' calls UpdateStepIcon, so the stored status and the icon agree; for MapData it hands off to
' TryRunStep. AreAllStepsValid, CheckReadyToCompare and BuildStatusReport only read the stored
' statuses, so they show whatever the last validation wrote. RunComparison builds a
' TALBETOR.CCompare engine on the same settings object, streams progress into CompareResults and
' records the CompareData step's status.
Imports Selvirix

Namespace Compare
Partial Friend Class CompareStepsControl
    Inherits UserControl


    ''' <summary>
    ''' Update form session state flags
    ''' </summary>
    ''' <param name="newState"></param>
    Friend Sub UpdateItemState(newState As ItemStateEnum)
        ' Changed and Error are layered onto a base state of New or Opened. For example, New
        ' followed by Changed gives NewChanged, and Opened followed by Error gives OpenedError.
        Select Case newState
            Case ItemStateEnum.Changed
                ' Only New and Opened combine. From any other current state the request is
                ' dropped, so a second Changed leaves NewChanged as it is.
                Select Case _itemState
                    Case ItemStateEnum.[New]
                        _itemState = ItemStateEnum.NewChanged
                    Case ItemStateEnum.Opened
                        _itemState = ItemStateEnum.OpenedChanged
                End Select
            Case ItemStateEnum.[Error]
                Select Case _itemState
                    Case ItemStateEnum.[New]
                        _itemState = ItemStateEnum.NewError
                    Case ItemStateEnum.Opened
                        _itemState = ItemStateEnum.OpenedError
                End Select
            ' Any other value, New and Opened included, overwrites the current state outright.
            ' This is the only way a combined state such as NewError goes back to a base state.
            Case Else
                _itemState = newState
        End Select
    End Sub


    ''' <summary>
    ''' Update button image based on step status
    ''' </summary>
    ''' <param name="compareStep"></param>
    ''' <param name="stepStatus"></param>
    Friend Sub UpdateStepIcon(compareStep As TALBETOR.CompareStepsEnum, stepStatus As TALBETOR.CompareStepStatusEnum)

        ' Each step has three image keys: one for validated, one for errors, and one shared by
        ' every other status. Each key is looked up through ResourceLookup and then indexed into
        ' an image list.
        With FormResources.ImageResources
            ' Source1 drives DataSource1Button, Source2 drives DataSource2Button and Output drives
            ' MapDataButton. Any other step leaves every icon unchanged.
            Select Case compareStep
                Case TALBETOR.CompareStepsEnum.DataSource1
                    Select Case stepStatus
                        Case TALBETOR.CompareStepStatusEnum.StepValidated
                            DataSource1Button.Image = .imgStd32.Images(ResourceLookup.GetString(19002))
                        Case TALBETOR.CompareStepStatusEnum.StepHasErrors
                            DataSource1Button.Image = .imgStd32.Images(ResourceLookup.GetString(18971))
                        ' Case Else covers StepClear, StepChanged and any other status, so all of
                        ' them show the same neutral image.
                        Case Else
                            DataSource1Button.Image = .imgStd32.Images(ResourceLookup.GetString(16948))
                    End Select
                Case TALBETOR.CompareStepsEnum.DataSource2
                    Select Case stepStatus
                        Case TALBETOR.CompareStepStatusEnum.StepValidated
                            DataSource2Button.Image = .imgStd32.Images(ResourceLookup.GetString(19064))
                        Case TALBETOR.CompareStepStatusEnum.StepHasErrors
                            DataSource2Button.Image = .imgStd32.Images(ResourceLookup.GetString(19033))
                        Case Else
                            DataSource2Button.Image = .imgStd32.Images(ResourceLookup.GetString(16992))
                    End Select
                Case TALBETOR.CompareStepsEnum.MapData
                    Select Case stepStatus
                        Case TALBETOR.CompareStepStatusEnum.StepValidated
                            ' The Output step takes its images from img32, not imgStd32 like
                            ' the two sources.
                            MapDataButton.Image = .img32.Images(ResourceLookup.GetString(22133))
                        Case TALBETOR.CompareStepStatusEnum.StepHasErrors
                            MapDataButton.Image = .img32.Images(ResourceLookup.GetString(22108))
                        Case Else
                            MapDataButton.Image = .img32.Images(ResourceLookup.GetString(20884))
                    End Select
            End Select
        End With
    End Sub


    Friend Sub OnStepChanged(currentStep As TALBETOR.CompareStepsEnum)
        Select Case currentStep
            Case TALBETOR.CompareStepsEnum.DataSource1


            Case TALBETOR.CompareStepsEnum.DataSource2


        End Select
    End Sub


    Friend Function BuildStatusReport() As String
        ' Each step adds at most one line to the report. A validated step adds nothing, so a fully
        ' validated set of steps returns an empty string.
        Dim report As String = String.Empty

        With _compareSettings
            ' Each line joins a fixed prefix, a MainResources text chosen per step, a fixed
            ' separator and a MainResources text chosen per status, then ends with a newline.
            Select Case .StepStatus(TALBETOR.CompareStepsEnum.DataSource1)
                ' This empty case is what keeps a validated step out of the report. Statuses with
                ' no case here add nothing either.
                Case TALBETOR.CompareStepStatusEnum.StepValidated
                Case TALBETOR.CompareStepStatusEnum.StepClear
                    report &= ResourceLookup.GetString(44034) & FormResources.MainResources.GetString(ResourceLookup.GetString(43385)) & ResourceLookup.GetString(1967) & FormResources.MainResources.GetString(ResourceLookup.GetString(44039)) & Environment.NewLine
                Case TALBETOR.CompareStepStatusEnum.StepHasErrors, TALBETOR.CompareStepStatusEnum.StepHasErrors
                    report &= ResourceLookup.GetString(44034) & FormResources.MainResources.GetString(ResourceLookup.GetString(43385)) & ResourceLookup.GetString(1967) & FormResources.MainResources.GetString(ResourceLookup.GetString(44056)) & Environment.NewLine
                Case TALBETOR.CompareStepStatusEnum.StepChanged
                    report &= ResourceLookup.GetString(44034) & FormResources.MainResources.GetString(ResourceLookup.GetString(43385)) & ResourceLookup.GetString(1967) & FormResources.MainResources.GetString(ResourceLookup.GetString(44093)) & Environment.NewLine
            End Select
            Select Case .StepStatus(TALBETOR.CompareStepsEnum.DataSource2)
                Case TALBETOR.CompareStepStatusEnum.StepValidated
                Case TALBETOR.CompareStepStatusEnum.StepClear
                    report &= ResourceLookup.GetString(44034) & FormResources.MainResources.GetString(ResourceLookup.GetString(43408)) & ResourceLookup.GetString(1967) & FormResources.MainResources.GetString(ResourceLookup.GetString(44039)) & Environment.NewLine
                Case TALBETOR.CompareStepStatusEnum.StepHasErrors, TALBETOR.CompareStepStatusEnum.StepHasErrors
                    report &= ResourceLookup.GetString(44034) & FormResources.MainResources.GetString(ResourceLookup.GetString(43408)) & ResourceLookup.GetString(1967) & FormResources.MainResources.GetString(ResourceLookup.GetString(44056)) & Environment.NewLine
                Case TALBETOR.CompareStepStatusEnum.StepChanged
                    report &= ResourceLookup.GetString(44034) & FormResources.MainResources.GetString(ResourceLookup.GetString(43408)) & ResourceLookup.GetString(1967) & FormResources.MainResources.GetString(ResourceLookup.GetString(44093)) & Environment.NewLine
            End Select
            Select Case .StepStatus(TALBETOR.CompareStepsEnum.MapData)
                Case TALBETOR.CompareStepStatusEnum.StepValidated
                Case TALBETOR.CompareStepStatusEnum.StepClear
                    report &= ResourceLookup.GetString(44034) & FormResources.MainResources.GetString(ResourceLookup.GetString(44126)) & ResourceLookup.GetString(1967) & FormResources.MainResources.GetString(ResourceLookup.GetString(44039)) & Environment.NewLine
                Case TALBETOR.CompareStepStatusEnum.StepHasErrors, TALBETOR.CompareStepStatusEnum.StepHasErrors
                    report &= ResourceLookup.GetString(44034) & FormResources.MainResources.GetString(ResourceLookup.GetString(44126)) & ResourceLookup.GetString(1967) & FormResources.MainResources.GetString(ResourceLookup.GetString(44056)) & Environment.NewLine
                Case TALBETOR.CompareStepStatusEnum.StepChanged
                    report &= ResourceLookup.GetString(44034) & FormResources.MainResources.GetString(ResourceLookup.GetString(44126)) & ResourceLookup.GetString(1967) & FormResources.MainResources.GetString(ResourceLookup.GetString(44093)) & Environment.NewLine
            End Select
        End With

        ' The heading and a blank line are added only when at least one step produced a line. For
        ' example, DataSource1 at StepClear with the other two steps validated gives the heading,
        ' an empty line and one status line.
        If report <> "" Then
            report = FormResources.MainResources.GetString(ResourceLookup.GetString(44147)) & Environment.NewLine & Environment.NewLine & report
        End If

        Return report
    End Function


    ''' <summary>
    ''' Validate the compare settings table
    ''' </summary>
    ''' <returns>True if all settings ok</returns>
    Friend Function AreAllStepsValid() As Boolean
        ' Only the stored statuses are read here; nothing is re-validated. The checks stop at the
        ' first step that is not StepValidated, and the CompareData status is never looked at.
        With _compareSettings
            If .StepStatus(TALBETOR.CompareStepsEnum.DataSource1) <> TALBETOR.CompareStepStatusEnum.StepValidated Then
                Return False
            End If
            If .StepStatus(TALBETOR.CompareStepsEnum.DataSource2) <> TALBETOR.CompareStepStatusEnum.StepValidated Then
                Return False
            End If
            If .StepStatus(TALBETOR.CompareStepsEnum.MapData) <> TALBETOR.CompareStepStatusEnum.StepValidated Then
                Return False
            End If
        End With
        Return True
    End Function


    ''' <summary>
    '''  Validate a step
    ''' </summary>
    ''' <param name="stepToCheck">Step to check</param>
    ''' <returns>True if step is valid</returns>
    Friend Function ValidateStep(stepToCheck As TALBETOR.CompareStepsEnum) As Boolean
        ' The stored status and the icon are updated together in every branch, and the Boolean
        ' result repeats that outcome. A step with no case here reaches End Function and returns
        ' False, the Boolean default, without touching any status.
        Select Case stepToCheck
            Case TALBETOR.CompareStepsEnum.DataSource1
                ' Nothing is checked before DataSource.Valid is read, because reading it through a
                ' null settings object would throw. A source that was never set up ends up as
                ' StepClear, not StepHasErrors.
                If _compareSettings.DataSettings1 Is Nothing Then
                    _compareSettings.StepStatus(TALBETOR.CompareStepsEnum.DataSource1) = TALBETOR.CompareStepStatusEnum.StepClear
                    UpdateStepIcon(TALBETOR.CompareStepsEnum.DataSource1, TALBETOR.CompareStepStatusEnum.StepClear)
                    Return False
                End If
                If _compareSettings.DataSettings1.DataSource.Valid = False Then
                    _compareSettings.StepStatus(TALBETOR.CompareStepsEnum.DataSource1) = TALBETOR.CompareStepStatusEnum.StepHasErrors
                    UpdateStepIcon(TALBETOR.CompareStepsEnum.DataSource1, TALBETOR.CompareStepStatusEnum.StepHasErrors)
                    Return False
                End If
                ' The step is marked validated only when the settings exist and the data source
                ' reports Valid.
                _compareSettings.StepStatus(TALBETOR.CompareStepsEnum.DataSource1) = TALBETOR.CompareStepStatusEnum.StepValidated
                UpdateStepIcon(TALBETOR.CompareStepsEnum.DataSource1, TALBETOR.CompareStepStatusEnum.StepValidated)
                Return True
            Case TALBETOR.CompareStepsEnum.DataSource2
                ' This branch follows the same order as DataSource1: missing settings give
                ' StepClear, an invalid source gives StepHasErrors, and anything else gives
                ' StepValidated.
                If _compareSettings.DataSettings2 Is Nothing Then
                    _compareSettings.StepStatus(TALBETOR.CompareStepsEnum.DataSource2) = TALBETOR.CompareStepStatusEnum.StepClear
                    UpdateStepIcon(TALBETOR.CompareStepsEnum.DataSource2, TALBETOR.CompareStepStatusEnum.StepClear)
                    Return False
                End If
                If _compareSettings.DataSettings2.DataSource.Valid = False Then
                    _compareSettings.StepStatus(TALBETOR.CompareStepsEnum.DataSource2) = TALBETOR.CompareStepStatusEnum.StepHasErrors
                    UpdateStepIcon(TALBETOR.CompareStepsEnum.DataSource2, TALBETOR.CompareStepStatusEnum.StepHasErrors)
                    Return False
                End If
                _compareSettings.StepStatus(TALBETOR.CompareStepsEnum.DataSource2) = TALBETOR.CompareStepStatusEnum.StepValidated
                UpdateStepIcon(TALBETOR.CompareStepsEnum.DataSource2, TALBETOR.CompareStepStatusEnum.StepValidated)
                Return True
            Case TALBETOR.CompareStepsEnum.MapData
                ' The key step's status, icon and message come from MatchView, as when it runs.
                Return TryRunStep(TALBETOR.CompareStepsEnum.MapData)

        End Select
    End Function


    ''' <summary>
    ''' Check whether everything still valid for dependent sub steps and components and set statuses
    ''' </summary>
    ''' <param name="showMessage">If true then display user message on invalid</param>
    ''' <returns>True if step is still valid</returns>
    Friend Function CheckReadyToCompare(Optional showMessage As Boolean = True) As Boolean
        ' The result comes straight from AreAllStepsValid. The information box only explains a
        ' False result; False is returned whether or not the box is shown.
        If AreAllStepsValid() = False Then
            If showMessage Then
                Dim result As DialogResult = MessageBox.Show(FormResources.MainResources.GetString(ResourceLookup.GetString(44216)), FormResources.MainResources.GetString(ResourceLookup.GetString(44279)), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Run the document comparison
    ''' </summary>
    Friend Sub RunComparison(Optional showMessage As Boolean = True)
        ' The engine is given the same settings object whose step statuses this control maintains.
        Dim compare As New TALBETOR.CCompare(_compareSettings)

        ' The status starts as StepChanged, so a run that returns Nothing leaves the CompareData
        ' step marked as changed rather than validated.
        Dim status As TALBETOR.CompareStepStatusEnum = TALBETOR.CompareStepStatusEnum.StepChanged

        Try
            ' ExportView is set to Moved before the run starts. The Catch block puts it back to
            ' Unchanged when the run throws.
            CompareResults.ExportView = ucCompareResults.CompareState.Moved
            ' The step stays locked while the engine runs; the results view's action button then
            ' cancels the run through UpdateProgress.
            _isStepLocked = True
            ' The view is reset before CompareData so the previous results are cleared before new
            ' progress callbacks arrive.
            CompareResults.ResetView()
            ' CompareResults.UpdateProgress is passed as the callback, so the engine reports
            ' progress straight to the results view while CompareData runs.
            CompareResults.Results = compare.CompareData(AddressOf CompareResults.UpdateProgress)
            If CompareResults.Results IsNot Nothing Then status = TALBETOR.CompareStepStatusEnum.StepValidated
            ' This line sits inside the Try, so when CompareData throws, the CompareData step
            ' keeps the status it had before the run.
            _compareSettings.StepStatus(TALBETOR.CompareStepsEnum.CompareData) = status
        Catch ex As Exception
            ' The full exception text, stack trace included, goes to AppGlobal.LastError. The
            ' dialog below shows only ex.Message, formatted through AppGlobal.ErrorFormat.
            AppGlobal.LastError = ResourceLookup.GetString(44392) & ex.ToString
            Dim result As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(ResourceLookup.GetString(44441)), ex.Message, ""), Application.ProductName & ResourceLookup.GetString(1967) & FormResources.ErrorResources.GetString(ResourceLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
            _isStepLocked = False
            CompareResults.ExportView = ucCompareResults.CompareState.Unchanged
        Finally
            ' Finally clears the lock on every path, successful runs included, so the step never
            ' stays locked after RunComparison returns.
            _isStepLocked = False
        End Try

    End Sub


End Class
End Namespace
