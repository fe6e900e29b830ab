' Handles the SQL statement area of the ucData control. It covers the toolbar toggles that
' collapse the editor panel and switch execute-on-Enter, deleting or clearing entries in the
' SQLEditor's SQLStatements history, and the key, focus and text events of SearchBox. The handlers
' share three fields: _sqlHistoryIndex is the selected history position, or -1 when the box holds
' new text; _isSqlTextEdited marks edited text; and _suppressEditorEvents is raised while code
' itself rewrites SearchBox.Text, so HandleEditorTextChanged keeps the index.
' UpdateNavigationButtons derives the enabled state of three toolbar items from the index and the
' list count, and runs after each delete, clear or unsuppressed edit. Toolbar items, images and
' messages are fetched by keys from Compare.StringLookup.
Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"

#End Region


#Region "Dock Events"

    Private Sub TogglePanel(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            ' --------------------------------------------------------
            ' Toggle CodeView pane collapsing
            ' --------------------------------------------------------
            Dim tbn As System.Windows.Forms.ToolStripButton = DirectCast(Me.MainToolStrip2.Items(Compare.StringLookup.GetString(33748)), System.Windows.Forms.ToolStripButton)

            ' The button's Checked state doubles as the collapsed flag: checked means Panel1 is
            ' hidden. Each click flips it and swaps the image and tooltip to match.
            If tbn.Checked Then

                tbn.Checked = False
                Me.EditorSplitContainer.Panel1Collapsed = False
                tbn.Image = Me.FormResources.ImageResources.imgStd16.Images(Compare.StringLookup.GetString(3708))
                tbn.ToolTipText = Me.FormResources.MainResources.GetString(Compare.StringLookup.GetString(53499))

            Else

                tbn.Checked = True
                Me.EditorSplitContainer.Panel1Collapsed = True
                tbn.Image = Me.FormResources.ImageResources.imgStd16.Images(Compare.StringLookup.GetString(3277))
                tbn.ToolTipText = Me.FormResources.MainResources.GetString(Compare.StringLookup.GetString(66476))

            End If

            ' Only the local reference is released; the button stays in the toolstrip.
            tbn = Nothing


        Catch ex As Exception
            ' The prefixed exception text is kept in AppGlobal.LastError, and the user sees only
            ' ex.Message inside the formatted error resource. The other handlers below report
            ' errors the same way.
            AppGlobal.LastError = Compare.StringLookup.GetString(66503) & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(Compare.StringLookup.GetString(66544)), ex.Message, ""), Application.ProductName & Compare.StringLookup.GetString(1967) & FormResources.ErrorResources.GetString(Compare.StringLookup.GetString(4793)), _
                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

    End Sub

    Private Sub DeleteCurrentStatement(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            ' Preset to Ignore so that only an explicit Yes answer deletes anything.
            Dim dlgResponse As System.Windows.Forms.DialogResult = DialogResult.Ignore

            dlgResponse = MessageBox.Show(FormResources.MainResources.GetString(Compare.StringLookup.GetString(66581)), FormResources.MainResources.GetString(Compare.StringLookup.GetString(53625)), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If dlgResponse = Windows.Forms.DialogResult.Yes Then

                ' Must be set before SearchBox.Text changes below; otherwise
                ' HandleEditorTextChanged would reset _sqlHistoryIndex to -1 and treat the recalled
                ' statement as new text.
                _suppressEditorEvents = True

                Dim SQLEd As TALBETOR.CSQLEditor = Me._dataSettings.SQLEditor
                ' The following statement shifts into _sqlHistoryIndex, so staying on the same index
                ' shows the next one.
                SQLEd.SQLStatements.RemoveAt(Me._sqlHistoryIndex)
                ' After RemoveAt, the entries that followed shift down one place. Example: with
                ' [A,B,C] and index 0, removing A leaves [B,C], and index 0 now shows B. With
                ' index 2, removing C leaves [A,B], and the ElseIf pulls the index back to 1 to
                ' show B.
                If SQLEd.SQLStatements.Count > 0 And Me._sqlHistoryIndex < (SQLEd.SQLStatements.Count - 1) Then
                    Me.SearchBox.Text = SQLEd.SQLStatements.Item(Me._sqlHistoryIndex)
                    SQLEd.SQL = SQLEd.SQLStatements.Item(Me._sqlHistoryIndex)
                ElseIf SQLEd.SQLStatements.Count > 0 Then
                    ' Covers removal of the last entry, and also the case where the index already
                    ' equals the new last position; both clamp it to Count - 1.
                    Me._sqlHistoryIndex = SQLEd.SQLStatements.Count - 1
                    Me.SearchBox.Text = SQLEd.SQLStatements.Item(Me._sqlHistoryIndex)
                    SQLEd.SQL = SQLEd.SQLStatements.Item(Me._sqlHistoryIndex)
                Else
                    ' This 0 is temporary: UpdateNavigationButtons below sees an empty list and
                    ' sets the index to -1.
                    Me._sqlHistoryIndex = 0
                    Me.SearchBox.Text = ""
                    SQLEd.SQL = ""
                    ' With no statements left, InputBox shows a resource message in place of
                    ' results.
                    Me.InputBox.Text = FormResources.MainResources.GetString(Compare.StringLookup.GetString(52892))
                End If
                SQLEd = Nothing


                ' ------------------------------------------
                ' Check the bounds of _sqlHistoryIndex
                ' ------------------------------------------
                UpdateNavigationButtons()

            End If

        Catch ex As Exception
            AppGlobal.LastError = Compare.StringLookup.GetString(66634) & ex.ToString
            Dim dlg As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(Compare.StringLookup.GetString(66681)), ex.Message, ""), Application.ProductName & Compare.StringLookup.GetString(1967) & FormResources.ErrorResources.GetString(Compare.StringLookup.GetString(4793)), _
                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally

            ' Always lowers the flag, even when RemoveAt throws because the index is out of range
            ' (for example -1), so later edits in SearchBox are tracked again.
            _suppressEditorEvents = False

        End Try

    End Sub

    Private Sub ClearAllStatements(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            Dim dlgResponse As System.Windows.Forms.DialogResult = DialogResult.Ignore

            dlgResponse = MessageBox.Show(FormResources.MainResources.GetString(Compare.StringLookup.GetString(66724)), FormResources.MainResources.GetString(Compare.StringLookup.GetString(53658)), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If dlgResponse = Windows.Forms.DialogResult.Yes Then

                ' _suppressEditorEvents is not set here, so the Text change raises the edited-text
                ' handling.
                ' With an empty list, UpdateNavigationButtons forces _sqlHistoryIndex to -1 either
                ' way.
                Me._dataSettings.SQLEditor.SQLStatements.Clear()
                Me.SearchBox.Text = ""
                ' Must follow the Text assignment, because HandleEditorTextChanged sets
                ' _isSqlTextEdited to True when the text changes.
                _isSqlTextEdited = False

                UpdateNavigationButtons()

            End If

        Catch ex As Exception
            AppGlobal.LastError = Compare.StringLookup.GetString(66777) & ex.ToString
            Dim dlg As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(Compare.StringLookup.GetString(66816)), ex.Message, ""), Application.ProductName & Compare.StringLookup.GetString(1967) & FormResources.ErrorResources.GetString(Compare.StringLookup.GetString(4793)), _
                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

    End Sub

    Private Sub ToggleExecuteOnEnter(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            ' --------------------------------------------------------
            ' Toggle Execute On Enter - SQL executes on Enter key
            ' --------------------------------------------------------
            Dim tbn As System.Windows.Forms.ToolStripButton = DirectCast(Me.MainToolStrip2.Items(Compare.StringLookup.GetString(53691)), System.Windows.Forms.ToolStripButton)

            If tbn.Checked Then

                tbn.Checked = False

            Else

                tbn.Checked = True

            End If

            ' The setting is saved on the SQLEditor, but HandleKeyDown reads the button's Checked
            ' state directly.
            Me._dataSettings.SQLEditor.ExecuteOnEnter = tbn.Checked

            tbn = Nothing

        Catch ex As Exception
            AppGlobal.LastError = Compare.StringLookup.GetString(66851) & ex.ToString
            Dim dlg As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(Compare.StringLookup.GetString(66912)), ex.Message, ""), Application.ProductName & Compare.StringLookup.GetString(1967) & FormResources.ErrorResources.GetString(Compare.StringLookup.GetString(4793)), _
                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

    End Sub

    Private Sub MoveCaretToEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchBox.Enter

        ' Whenever SearchBox gains focus, the caret is placed after the last character.
        SearchBox.SelectionStart = SearchBox.Text.Length

    End Sub

    Private Sub HandleKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles SearchBox.KeyDown

        Try

            Select Case e.KeyCode

                Case Keys.Enter

                    ' ** Do not attempt to execute if Execute On Enter is disabled
                    If DirectCast(Me.MainToolStrip2.Items(Compare.StringLookup.GetString(53691)), System.Windows.Forms.ToolStripButton).Checked = False Then Exit Sub

                    Dim StatementCompleted As Boolean = False
                    Dim sqlCursor As Integer
                    ' Trailing whitespace is trimmed, but endVal is the caret position in the
                    ' untrimmed text. A caret sitting in trailing whitespace therefore counts as
                    ' past the end.
                    Dim sqlStatement As String = SearchBox.Text.TrimEnd
                    Dim endVal As Integer = SearchBox.SelectionStart
                    ' Scans backward from the last character down to index 1; index 0 is never
                    ' examined. With text of length 0 or 1 the loop does not run, and the
                    ' statement executes at once.
                    For sqlCursor = sqlStatement.Length - 1 To 1 Step -1
                        Select Case sqlStatement.Substring(sqlCursor, 1)
                            ' A one-character Substring is never empty, so this case never
                            ' matches.
                            Case Is = ""
                                ' Carry on
                            Case Is = Compare.StringLookup.GetString(2164)
                            ' The first three lookup cases have empty bodies, and VB does not fall
                            ' through between cases. Such characters are skipped, subject only to
                            ' the caret check after the Select.
                            Case Is = Compare.StringLookup.GetString(7423)
                            Case Is = Compare.StringLookup.GetString(56427)
                            Case Is = Compare.StringLookup.GetString(47820)
                                ' Example: if this character sits at index 9 and the caret is at
                                ' 10, the caret is past it, so the loop exits and the statement
                                ' runs. With the caret at 5, the Sub exits and Enter reaches the
                                ' box as a normal key.
                                If endVal > sqlCursor Then
                                    Exit For
                                Else
                                    Exit Sub
                                End If

                            ' Any other character ends the scan without executing, so Enter
                            ' behaves normally.
                            Case Else
                                ' Exit immediately
                                Exit Sub

                        End Select
                        ' Exits when the caret is at or before a skipped character, so Enter
                        ' inside the text never runs the statement.
                        If endVal <= sqlCursor Then
                            ' Caret is still within the statement
                            Exit Sub
                        End If
                    Next

                    RunEditorStatement(Nothing, Nothing)
                    ' Stops the Enter key from also inserting a line break in SearchBox after the
                    ' statement runs.
                    e.SuppressKeyPress = True

            End Select

        Catch ex As Exception
            AppGlobal.LastError = Compare.StringLookup.GetString(66969) & ex.ToString
            Dim dlg As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(Compare.StringLookup.GetString(67004)), ex.Message, ""), Application.ProductName & Compare.StringLookup.GetString(1967) & FormResources.ErrorResources.GetString(Compare.StringLookup.GetString(4793)), _
                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

    End Sub

    Private Sub HandleEditorTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchBox.TextChanged

        ' Runs on every text change, even suppressed ones. The item keyed by lookup 10195 is
        ' disabled here and re-enabled only when UpdateNavigationButtons finds a valid history
        ' index.
        _isSqlTextEdited = True
        Me.MainToolStrip2.Items(Compare.StringLookup.GetString(10195)).Enabled = False
        If Not _suppressEditorEvents Then
            ' Unless code raised _suppressEditorEvents, typing detaches the box from the history,
            ' so the index becomes -1.
            _sqlHistoryIndex = -1    ' new statement, none selected
            UpdateNavigationButtons()
        End If

    End Sub

    Private Sub UpdateNavigationButtons()

        ' ------------------------------------------------
        ' Toggle visibility/enabled of SQL buttons
        ' ------------------------------------------------
        Dim SQLEd As TALBETOR.CSQLEditor = Me._dataSettings.SQLEditor
        ' With an empty list, all three items are disabled and the index is forced to -1, whatever
        ' it was before.
        If SQLEd.SQLStatements.Count = 0 Then
            Me.MainToolStrip2.Items(Compare.StringLookup.GetString(53392)).Enabled = False
            Me.MainToolStrip2.Items(Compare.StringLookup.GetString(21389)).Enabled = False
            Me.MainToolStrip2.Items(Compare.StringLookup.GetString(10195)).Enabled = False
            _sqlHistoryIndex = -1

        ElseIf _sqlHistoryIndex = -1 Then
            ' We are adding a new statement
            Me.MainToolStrip2.Items(Compare.StringLookup.GetString(53392)).Enabled = True
            ' With no entry selected, only the 53392 item is enabled. The 10195 item keeps
            ' whatever state it already had.
            Me.MainToolStrip2.Items(Compare.StringLookup.GetString(21389)).Enabled = False

        Else
            ' Example: with 3 statements and index 0, the 53392 item is disabled and the 21389
            ' item is enabled. At index 2 this is reversed, and at index 1 both are enabled.
            If _sqlHistoryIndex = 0 Then Me.MainToolStrip2.Items(Compare.StringLookup.GetString(53392)).Enabled = False Else Me.MainToolStrip2.Items(Compare.StringLookup.GetString(53392)).Enabled = True
            If _sqlHistoryIndex = SQLEd.SQLStatements.Count - 1 Then Me.MainToolStrip2.Items(Compare.StringLookup.GetString(21389)).Enabled = False Else Me.MainToolStrip2.Items(Compare.StringLookup.GetString(21389)).Enabled = True
            Me.MainToolStrip2.Items(Compare.StringLookup.GetString(10195)).Enabled = True

        End If
        SQLEd = Nothing

    End Sub

#End Region

#Region "Resize Events"

    Private Sub HandleSplitterMoved(ByVal sender As Object, ByVal e As SplitterEventArgs) Handles EditorSplitContainer.SplitterMoved
        Try
            ' Splitter moves made while code updates the editor are not saved as the user's
            ' position.
            If _suppressEditorEvents Then Exit Sub
            ' If _dataSettings or its SQLEditor is Nothing, the move is ignored and nothing is
            ' stored.
            If Not Me._dataSettings Is Nothing Then
                If Not Me._dataSettings.SQLEditor Is Nothing Then
                    ' Only the vertical split coordinate is saved as SplitterPosition.
                    Me._dataSettings.SQLEditor.SplitterPosition = e.SplitY
                End If
            End If
        Finally

        End Try

    End Sub

#End Region

End Class
End Namespace
