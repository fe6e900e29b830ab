' Drives one tab of MainForm.MainRibbon through the steps of a comparison by showing, hiding,
' enabling and disabling nine of its groups. ApplyStepState takes a TALBETOR.CompareStepsEnum
' value and, for each step it handles, assigns both Visible and Enabled on all nine groups, so the
' result depends only on the step and, in the two data-source steps, on whether LeftData or
' RightData reports IsLoaded. The tab and every group are found by keys fetched from
' ResourceLookup.GetString on each single assignment. For DataSource1, DataSource2 and ViewResults
' the step is then passed on to UpdateRibbonState, which runs only after all group flags are set.
Namespace Compare
Partial Friend Class CompareStepsControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Maps a comparison step to a fixed layout of nine ribbon groups, keyed by resources 24839,
    ''' 24870, 24923, 28734, 24956, 24979, 25000, 3653 and 25009, all inside the tab keyed by
    ''' resource 24818. Each handled case writes every group's Visible and Enabled flag, so nothing
    ''' from an earlier call carries over into the new layout. Across all cases a hidden group is
    ''' also disabled. The one visible but disabled group is 3653 in the data-source steps when no
    ''' data is loaded.
    ''' </summary>
    Friend Sub ApplyStepState(ByVal [step] As TALBETOR.CompareStepsEnum)
        ' Any exception raised by a lookup or an assignment jumps to the empty Catch. The
        ' assignments made before it stay applied, the rest of the case and any UpdateRibbonState
        ' call are skipped, and the caller gets no error. A partly switched ribbon is therefore
        ' possible.
        Try
            ' There is no Case Else. A step value not listed below leaves every group exactly as
            ' it was and does not call UpdateRibbonState.
            Select Case [step]
                ' Start hides and disables all nine groups. CompareData and Unknown produce the
                ' identical layout. None of these three calls UpdateRibbonState.
                Case TALBETOR.CompareStepsEnum.Start
                    ' Every line resolves the tab key 24818 and its group key again. A new group
                    ' added to this scheme needs a Visible line and an Enabled line in every case,
                    ' so each case keeps setting the full set.
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24839)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24870)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24923)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(28734)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24956)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24979)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25000)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25009)).Visible = False

                    ' Disabling as well as hiding keeps the rule that no hidden group is left
                    ' enabled. The next step can then show a group and decide its Enabled state
                    ' explicitly.
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24839)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24870)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24923)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(28734)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24956)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24979)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25000)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25009)).Enabled = False

                ' DataSource1 shows six groups: 24839, 28734, 24956, 24979, 25000 and 3653. It
                ' hides 24870, 24923 and 25009. Visibility is set before Enabled, as in every
                ' case.
                Case TALBETOR.CompareStepsEnum.DataSource1
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24870)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24923)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24839)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(28734)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24956)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24979)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25000)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25009)).Visible = False

                    ' Five of the six shown groups are enabled outright. The three hidden groups
                    ' are disabled.
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24839)).Enabled = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24870)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24923)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(28734)).Enabled = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24956)).Enabled = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24979)).Enabled = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25000)).Enabled = True
                    ' Group 3653 stays visible but is enabled only once LeftData has loaded. For
                    ' example, calling this before LeftData loads shows it greyed out, and calling
                    ' DataSource1 again after loading enables it. Nothing in this method reacts to
                    ' the load by itself.
                    If LeftData.IsLoaded Then
                        MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Enabled = True
                    Else
                        MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Enabled = False
                    End If
                    ' Group 25009 is only ever enabled in the ViewResults step.
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25009)).Enabled = False
                    ' UpdateRibbonState runs after all nine groups are set. Anything it changes on
                    ' the ribbon is applied last and takes precedence over the flags above.
                    UpdateRibbonState([step])

                ' DataSource2 repeats DataSource1 group for group. The only difference is that
                ' group 3653 follows RightData.IsLoaded instead of LeftData.IsLoaded.
                Case TALBETOR.CompareStepsEnum.DataSource2
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24870)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24923)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24839)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(28734)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24956)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24979)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25000)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25009)).Visible = False

                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24839)).Enabled = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24870)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24923)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(28734)).Enabled = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24956)).Enabled = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24979)).Enabled = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25000)).Enabled = True
                    ' Worked case: ApplyStepState(DataSource2) with RightData not loaded leaves
                    ' six groups visible and five enabled, with 3653 shown but disabled.
                    ' UpdateRibbonState(DataSource2) then runs.
                    If RightData.IsLoaded Then
                        MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Enabled = True
                    Else
                        MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Enabled = False
                    End If
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25009)).Enabled = False
                    ' The data-source steps pass the same step value through, so UpdateRibbonState
                    ' can tell DataSource1 from DataSource2.
                    UpdateRibbonState([step])

                ' MapData reverses the data-source layout. It shows and enables 24839, 24870 and
                ' 24923, and hides and disables the other six. Group 24839 is the only one visible
                ' in both the data-source and the mapping steps.
                Case TALBETOR.CompareStepsEnum.MapData
                    ' The hide lines come before the show lines here. Because each flag is written
                    ' exactly once, this order does not change the final layout.
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(28734)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24956)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24979)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25000)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25009)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24839)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24870)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24923)).Visible = True

                    ' MapData does not call UpdateRibbonState. Whatever that method applied during
                    ' an earlier step is neither repeated nor undone here.
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24839)).Enabled = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24870)).Enabled = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24923)).Enabled = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(28734)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24956)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24979)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25000)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25009)).Enabled = False

                ' CompareData hides and disables every group, the same layout as Start and
                ' Unknown. It does not call UpdateRibbonState.
                Case TALBETOR.CompareStepsEnum.CompareData
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24839)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24870)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24923)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(28734)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24956)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24979)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25000)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25009)).Visible = False

                    ' With every group disabled as well as hidden, none of these groups' commands
                    ' can be reached while this step is active.
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24839)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24870)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24923)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(28734)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24956)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24979)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25000)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25009)).Enabled = False

                ' ViewResults shows and enables 28734, 3653 and 25009, and hides and disables the
                ' remaining six. It is the only step in which 25009 is visible.
                Case TALBETOR.CompareStepsEnum.ViewResults
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24839)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24870)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24923)).Visible = False
                    ' Group 28734 is visible in the data-source steps and in this step, but not in
                    ' MapData or CompareData.
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(28734)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24956)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24979)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25000)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Visible = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25009)).Visible = True

                    ' Group 3653 is enabled here without the IsLoaded check used in the
                    ' data-source steps.
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24839)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24870)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24923)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(28734)).Enabled = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24956)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24979)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25000)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Enabled = True
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25009)).Enabled = True
                    ' As in the data-source steps, UpdateRibbonState is called after the nine
                    ' groups are set, so its changes come last.
                    UpdateRibbonState([step])

                ' Unknown is listed explicitly, so it clears the tab to the all-hidden,
                ' all-disabled layout. Without this case it would fall outside the Select and
                ' leave the previous layout in place.
                Case TALBETOR.CompareStepsEnum.Unknown
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24839)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24870)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24923)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(28734)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24956)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24979)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25000)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Visible = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25009)).Visible = False

                    ' Like Start, Unknown disables every group and makes no UpdateRibbonState
                    ' call.
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24839)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24870)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24923)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(28734)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24956)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(24979)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25000)).Enabled = False
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(3653)).Enabled = False
                    ' This is the last assignment for Unknown. After it, control reaches End
                    ' Select with the tab fully cleared.
                    MainForm.MainRibbon.Tabs(ResourceLookup.GetString(24818)).Groups(ResourceLookup.GetString(25009)).Enabled = False
            End Select

        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
