' Routes named view options and clipboard copy modes to whichever pane the compare steps are
' showing: the left or right data source's settings, or the compare results. Both apply methods
' read _currentStep first, so the same option name reaches a different target depending on the
' step, and any other step makes them do nothing. The remaining members pass status bar text
' through to MainForm and rebuild the current step when a data source changes. They also forward
' map-editing events unchanged to MatchView and grow the content text box to fit its text while
' keeping the footer beneath it.
Imports System.Text

Imports Selvirix

Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports TALBETOR

Namespace Compare
Partial Class CompareStepsControl
    Inherits System.Windows.Forms.UserControl

#Region " Compare Step Load Events "

    ''' <summary>
    ''' Applies one boolean option, identified by its localized name, to the pane for the current
    ''' step. Many options come in pairs naming opposite choices of one setting, so each paired
    ''' branch writes the choice its option implies when true and the counterpart when false. For
    ''' example, turning off the option that selects sorting columns by Name selects Position
    ''' instead. An option name that no branch matches is ignored.
    ''' </summary>
    Friend Sub ApplyDataOption(ByVal optionName As String, ByVal optionValue As Boolean)

        ' data stays Nothing unless the step is a data source step, and that Nothing is what sends
        ' control to the results branch below.
        Dim data As ucData = Nothing

        Dim isSummary As Boolean = False

        ' DataSource1 targets LeftData and DataSource2 targets RightData, while ViewResults only
        ' raises isSummary; any other step leaves both unset, so the call changes nothing.
        Select Case _currentStep
            Case TALBETOR.CompareStepsEnum.DataSource1
                data = LeftData
            Case TALBETOR.CompareStepsEnum.DataSource2
                data = RightData
            Case TALBETOR.CompareStepsEnum.ViewResults
                isSummary = True
        End Select

        If data IsNot Nothing Then

            Select Case optionName

                Case ResourceLookup.GetString(30370)

                    ' Single options like this one copy the value straight into the setting, with
                    ' no counterpart to flip.
                    data.Settings.DataTreeAutoExpandCols = optionValue

                Case ResourceLookup.GetString(30575)

                    If optionValue = True Then
                        data.Settings.DataTreeColSortParam = DataTreeColSortParamEnum.Name
                    Else
                        data.Settings.DataTreeColSortParam = DataTreeColSortParamEnum.Position
                    End If

                Case ResourceLookup.GetString(30667)

                    If optionValue = True Then
                        data.Settings.DataTreeColSortParam = DataTreeColSortParamEnum.Position
                    Else
                        data.Settings.DataTreeColSortParam = DataTreeColSortParamEnum.Name
                    End If

                Case ResourceLookup.GetString(30818)

                    If optionValue = True Then
                        data.Settings.DataTreeSortCols = SortDirectionEnum.Ascending
                    Else
                        data.Settings.DataTreeSortCols = SortDirectionEnum.Descending
                    End If

                Case ResourceLookup.GetString(30912)

                    If optionValue = True Then
                        data.Settings.DataTreeSortCols = SortDirectionEnum.Descending
                    Else
                        data.Settings.DataTreeSortCols = SortDirectionEnum.Ascending
                    End If

                Case ResourceLookup.GetString(31096)

                    ' The display modes are exclusive values of one setting. Turning a mode on
                    ' replaces whatever mode is current, but turning it off falls back to
                    ' ValueOnly only when that mode is the active one, so unchecking an inactive
                    ' mode leaves the active one alone. Example: with ValueWithCount active,
                    ' turning off this percentage option changes nothing.
                    If optionValue = True Then
                        data.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueWithPercentage
                    Else
                        If data.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueWithPercentage Then
                            data.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueOnly
                        End If
                    End If

                Case ResourceLookup.GetString(31170)

                    If optionValue = True Then
                        data.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueWithCountAndTotal
                    Else
                        If data.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueWithCountAndTotal Then
                            data.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueOnly
                        End If
                    End If

                Case ResourceLookup.GetString(31280)

                    If optionValue = True Then
                        data.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueWithCount
                    Else
                        If data.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueWithCount Then
                            data.Settings.TreeValueDisplayOption = TreeValueDisplayEnum.ValueOnly
                        End If
                    End If

                Case ResourceLookup.GetString(31528)

                    ' Value sorting follows the same pairing as column sorting: this option and
                    ' the next one name Name and Count, each choosing the other when false.
                    If optionValue = True Then
                        data.Settings.DataTreeValSortParam = DataTreeValSortParamEnum.Name
                    Else
                        data.Settings.DataTreeValSortParam = DataTreeValSortParamEnum.Count
                    End If

                Case ResourceLookup.GetString(31608)

                    If optionValue = True Then
                        data.Settings.DataTreeValSortParam = DataTreeValSortParamEnum.Count
                    Else
                        data.Settings.DataTreeValSortParam = DataTreeValSortParamEnum.Name
                    End If

                Case ResourceLookup.GetString(31737)

                    If optionValue = True Then
                        data.Settings.DataTreeSortValues = SortDirectionEnum.Ascending
                    Else
                        data.Settings.DataTreeSortValues = SortDirectionEnum.Descending
                    End If

                Case ResourceLookup.GetString(31839)

                    If optionValue = True Then
                        data.Settings.DataTreeSortValues = SortDirectionEnum.Descending
                    Else
                        data.Settings.DataTreeSortValues = SortDirectionEnum.Ascending
                    End If

                Case ResourceLookup.GetString(31366)

                    data.Settings.DataTreeDateOnly = optionValue

                Case ResourceLookup.GetString(29120)

                    data.Settings.DataLoadManual = optionValue

                Case ResourceLookup.GetString(29929)

                    data.Settings.TableCellZoom = optionValue

                Case ResourceLookup.GetString(29709)

                    data.Settings.AutoSizeColumnsOnLoad = optionValue

                Case ResourceLookup.GetString(29805)

                    data.Settings.ShowRowNumber = optionValue

                Case ResourceLookup.GetString(29867)

                    ' The setting is assigned only on a real change, so its setter never runs for
                    ' a repeat of the current value.
                    If data.Settings.TableWordWrap <> optionValue Then
                        data.Settings.TableWordWrap = optionValue
                    End If

                Case ResourceLookup.GetString(30014)

                    data.Settings.MultiColumnSort = optionValue

            End Select

        Else

            ' The results view accepts only the table options plus two key-column options of its
            ' own; tree, sorting, date and manual-load options have no effect here.
            If isSummary = True Then

                Select Case optionName
                    Case ResourceLookup.GetString(29929)
                        CompareResults.TableCellZoom = optionValue
                    Case ResourceLookup.GetString(29709)
                        CompareResults.AutoSizeColumnsOnLoad = optionValue
                    Case ResourceLookup.GetString(29805)
                        CompareResults.ShowRowNumber = optionValue
                    Case ResourceLookup.GetString(29867)
                        ' Guarded the same way as the data pane's word wrap, so the results setter
                        ' runs only on a change.
                        If CompareResults.TableWordWrap <> optionValue Then
                            CompareResults.TableWordWrap = optionValue
                        End If
                    Case ResourceLookup.GetString(30014)
                        CompareResults.MultiColumnSort = optionValue
                    Case ResourceLookup.GetString(32877)
                        CompareResults.ShowDataKeysColumn = optionValue
                    Case ResourceLookup.GetString(32958)
                        CompareResults.ShowKeyIssueColumns = optionValue
                End Select

            End If

        End If

    End Sub

    ''' <summary>
    ''' Uses the same step routing as ApplyDataOption but carries an integer copy mode. modeValue is
    ''' stored exactly as given with no range check here, so callers must pass a value the target
    ''' understands.
    ''' </summary>
    Friend Sub ApplyClipboardMode(ByVal optionName As String, ByVal modeValue As Integer)

        Dim data As ucData = Nothing

        Dim isSummary As Boolean = False

        Select Case _currentStep
            Case TALBETOR.CompareStepsEnum.DataSource1
                data = LeftData
            Case TALBETOR.CompareStepsEnum.DataSource2
                data = RightData
            Case TALBETOR.CompareStepsEnum.ViewResults
                isSummary = True
        End Select

        If data IsNot Nothing Then

            Select Case optionName

                Case ResourceLookup.GetString(28868)
                    data.Settings.DataClipboardCopyMode = modeValue

            End Select

        Else

            If isSummary = True Then

                Select Case optionName
                    Case ResourceLookup.GetString(28868)
                        CompareResults.DataClipboardCopyMode = modeValue
                        Exit Sub
                End Select

            End If

        End If

    End Sub

    ''' <summary>
    ''' Maps a property name to the left or right status bar text through FirstSelection or
    ''' SecondSelection; any other name does nothing.
    ''' </summary>
    Public Sub SetStatusLabel(ByVal pv_sProperty As String, ByVal pv_sPropertyValue As String, ByVal pv_oValue As Object)

        Select Case pv_sProperty
            Case ResourceLookup.GetString(44486)
                FirstSelection = pv_sPropertyValue
            Case ResourceLookup.GetString(44505)
                SecondSelection = pv_sPropertyValue
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the current step's state whenever a data source changes. A failure is recorded in
    ''' AppGlobal.LastError with the full exception text and shown to the user with only the
    ''' exception message, so the exception does not escape to whatever raised the event.
    ''' </summary>
    Public Sub OnDataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            ApplyStepState(_currentStep)
        Catch ex As Exception
            AppGlobal.LastError = ResourceLookup.GetString(44526) & ex.ToString
            Dim dr As System.Windows.Forms.DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(Me.FormResources.ErrorResources.GetString(ResourceLookup.GetString(44567)), ex.Message, ""), Application.ProductName & ResourceLookup.GetString(1967) & Me.FormResources.ErrorResources.GetString(ResourceLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' There is no backing field: reads and writes go straight to MainForm's left status bar label,
    ''' so the value is shared with anything else that sets that label.
    ''' </summary>
    Public Property FirstSelection() As String
        Get
            Return MainForm.StatusBarLabelLeft
        End Get
        Set(ByVal value As String)
            MainForm.StatusBarLabelLeft = value
        End Set
    End Property

    ''' <summary>
    ''' Same pass-through as FirstSelection, but for the right status bar label.
    ''' </summary>
    Public Property SecondSelection() As String
        Get
            Return MainForm.StatusBarLabelRight
        End Get
        Set(ByVal value As String)
            MainForm.StatusBarLabelRight = value
        End Set
    End Property

    ''' <summary>
    ''' This handler and the ones below pass the same sender and arguments to MatchView, letting
    ''' events wired to this control reach the match view's own handlers.
    ''' </summary>
    Friend Sub ImportFromStep1(ByVal sender As Object, ByVal e As System.EventArgs)
        MatchView.OnImportFromStep1Clicked(sender, e)
    End Sub

    Friend Sub ImportFromStep1Simple(ByVal sender As Object, ByVal e As System.EventArgs)
        MatchView.OnImportFromStep1Simple(sender, e)
    End Sub

    Friend Sub ImportFromStep2(ByVal sender As Object, ByVal e As System.EventArgs)
        MatchView.OnImportFromStep2Clicked(sender, e)
    End Sub

    Friend Sub RemoveEmptyMapRows(ByVal sender As Object, ByVal e As System.EventArgs)
        MatchView.OnRemoveEmptyRowsClicked(sender, e)
    End Sub

    Friend Sub SetNewFlag(ByVal sender As Object, ByVal e As System.EventArgs)
        MatchView.OnSetNewFlagClicked(sender, e)
    End Sub

    Friend Sub ClearNewFlag(ByVal sender As Object, ByVal e As System.EventArgs)
        MatchView.OnClearNewFlagClicked(sender, e)
    End Sub

    Friend Sub DeleteSelectedMapRows(ByVal sender As Object, ByVal e As System.EventArgs)
        MatchView.OnDeleteSelectedRowsClicked(sender, e)
    End Sub

    Friend Sub DeleteAllMapRows(ByVal sender As Object, ByVal e As System.EventArgs)
        MatchView.OnDeleteAllRowsClicked(sender, e)
    End Sub

    Private Sub ContentTextBox_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContentTextBox.SizeChanged

        ' Any exception is swallowed, leaving the layout as it stood for this event.
        Try
            ' Sizes the box to its text as the Y position of the last character plus 30 pixels; a
            ' last character at Y=120 gives a height of 150.
            ContentTextBox.Height = ContentTextBox.GetPositionFromCharIndex(ContentTextBox.Text.Length - 1).Y + 30
            ' Keeps the footer 10 pixels below the box; with a box Top of 8 and a height of 150,
            ' the footer's Top becomes 168.
            FooterPanel.Top = ContentTextBox.Top + ContentTextBox.Height + 10
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
End Namespace
