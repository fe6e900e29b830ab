' Manages the data control's profile tree and its SQL editor box. Tree events keep each node's
' Profile tag in step with the tree: label edits rename the profile, checks set Active and clear
' IsSelected, and selection copies the profile's column text into ucTablesTreebase, whose edits
' flow back through _profile. The SQL handlers share _isSqlTextEdited, _suppressEditorEvents and
' _sqlHistoryIndex. Running a statement trims it, stores it in the SQLEditor history and points
' the index at the last entry, while Back, Next, Clear and Paste move or reset the index and
' rewrite SearchBox with the suppression flag raised. Each handler catches its own errors, records
' them in AppGlobal.LastError and shows them in a message box instead of rethrowing.
Imports System
Imports C1.Win.C1Command.C1DockingTabPage
Imports C1.Win.C1Command
Imports TALBETOR

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

#Region "Supporting frms;"
#End Region

#Region " Windows Form Designer generated code "

    Friend WithEvents txtSelectCols As System.Windows.Forms.TextBox

#End Region

#Region " Event Handlers "
    ''' <summary>
    ''' Sorts the whole tree in place with its current ordering; a failure is logged and shown, and
    ''' the tree is left as it was.
    ''' </summary>
    Private Sub SortDataTree_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            DataTree.Sort()
        Catch ex As Exception
            'Display error message
            AppGlobal.LastError = StringLookup.GetString(65664) & ex.ToString
            Dim s As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(StringLookup.GetString(65703)), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("msg_ERROR"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Private Sub tvwProfiles_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles DataTree.AfterLabelEdit
        ' Label is Nothing when the edit ends without a new value, so the profile keeps its name
        ' and no rebuild happens.
        If e.Label Is Nothing Then Exit Sub
        If (e.Label = "") Then
            'Give warning that profile name cannot be blank
            Dim s As DialogResult = MessageBox.Show(FormResources.MainResources.GetString("msg_ProfileCannotBeBlank"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ' Cancelling the edit puts the node's previous text back, so a blank name is never
            ' stored in the Profile.
            e.CancelEdit = True
            Exit Sub
        ElseIf e.Label.ToUpper = FormResources.MainResources.GetString("label_Default").ToUpper Then  'Is it default?
            ' The check is case-insensitive through ToUpper, so "default" and "DEFAULT" are both
            ' refused when the label reads "Default". The <NameOfDefault> placeholder in the
            ' message is filled with that label.
            MessageBox.Show(FormResources.MainResources.GetString("msg_DefaultProfileNameMustBe.").Replace("<NameOfDefault>", FormResources.MainResources.GetString("label_Default")), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            e.CancelEdit = True
            Exit Sub
        Else
            ' Assumes the edited node is the selected node and that its Tag is a Profile; a
            ' different tag type makes CType throw, and this handler has no Try block.
            CType(DataTree.SelectedNode.Tag, TALBETOR.Profile).Name = e.Label
            RebuildProfileNodes()
        End If
    End Sub

    'Node is passed as reference, so we can modify the tree and not
    ' get errors every time we make a change to the tree.
    Private Sub UpdateProfileNodeImage(ByRef NodesCollection As System.Windows.Forms.TreeNode)
        ' Every child node's Tag must be a Profile. The image follows IsSelected: checkbk1 when
        ' selected, blankbk1 otherwise. Only direct children are visited, not deeper levels.
        Dim objProfile As System.Windows.Forms.TreeNode
        Try
            For Each objProfile In NodesCollection.Nodes
                If CType(objProfile.Tag, Profile).IsSelected Then
                    objProfile.ImageKey = "checkbk1"
                Else
                    objProfile.ImageKey = "blankbk1"
                End If
            Next objProfile
        Catch ex As Exception
            AppGlobal.LastError = "tvwProfiles_ItemDrag failed.." & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("msg_cannotSetProfileText"), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("msg_ERROR"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Private Sub tvwProfiles_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles DataTree.AfterCheck
        Try
            Dim objProfile As Profile
            ' The Tag is assigned straight to a Profile variable, so a tag of another type throws
            ' here and reaches the catch block, while a node with no Tag skips the update.
            objProfile = e.Node.Tag
            If Not objProfile Is Nothing Then
                objProfile.Active = e.Node.Checked
                ' Unchecking a profile also removes its selection, so an inactive profile is never
                ' left marked as selected.
                If Not objProfile.Active And objProfile.IsSelected Then objProfile.IsSelected = False
            End If
            ' The rebuild runs even when the node had no profile, so the tree is redrawn after
            ' every check change.
            RebuildProfileNodes()
        Catch ex As Exception
            'Display error message
            AppGlobal.LastError = "tvwProfiles_AfterCheck failed.." & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("msg_profileSelectionFailed."), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("msg_ERROR"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Private Sub CreateNewProfile(ByRef ProfilesNode As System.Windows.Forms.TreeNode)
        Dim NewProf As New TALBETOR.Profile
        Dim newNode As System.Windows.Forms.TreeNode
        ' New profiles start with the default label as their name and are active from the start.
        NewProf.Name = FormResources.MainResources.GetString("label_Default") 'Default;
        NewProf.Active = True
        ' The new profile becomes selected when the parent has no Tag or its TableProfiles reports
        ' no selected profile. For example, Tag Nothing makes the inner test False, so Not gives
        ' True and it is selected; if IsProfileSelected is True, it is not.
        If Not (Not ProfilesNode.Tag Is Nothing AndAlso CType(ProfilesNode.Tag, TableProfiles).IsProfileSelected) Then NewProf.IsSelected = True
        ' The node key is "NP"; blankbk1 is the normal image and checkbk1 the image shown while
        ' the node is selected.
        newNode = ProfilesNode.Nodes.Add("NP", FormResources.MainResources.GetString("label_Default"), "blankbk1", "checkbk1")
        newNode.Tag = NewProf
        ' Selecting the new node raises AfterSelect, which loads this profile into _profile and
        ' its columns into ucTablesTreebase.
        DataTree.SelectedNode = newNode
    End Sub

    Private Sub ucTablesTreebase_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ucTablesTreebase.TextChanged
        ' Relies on AfterSelect having set _profile to the current profile; this writes every
        ' keystroke straight into that profile's SelectCols.
        _profile.SelectCols = ucTablesTreebase.Text
    End Sub

    Private Sub tvwProfiles_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles DataTree.AfterSelect
        Try
            ' A node without a Tag clears _profile, so later text edits have no profile to write
            ' to.
            If e.Node.Tag Is Nothing Then
                'When data base disconnected quickly, this set up would fail
                _profile = Nothing
                Exit Sub
            End If
            ' Matching on the full type name means only TALBETOR.Profile tags are loaded; any
            ' other tag type leaves _profile and the text box unchanged.
            Select Case e.Node.Tag.GetType.FullName
                Case "TALBETOR.Profile"
                    _profile = e.Node.Tag
                    ' Setting Text raises ucTablesTreebase.TextChanged, which writes the same
                    ' value back into SelectCols, so the round trip leaves the profile unchanged.
                    Me.ucTablesTreebase.Text = _profile.SelectCols
            End Select
        Catch ex As Exception
            'Display error message
            AppGlobal.LastError = "ucData:: tvwProfiles_AfterSelect failed.." & ex.ToString
            Dim s As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("msg_unableToSelectNodeItem."), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("msg_ERROR"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub


    Private Sub RunEditorStatement(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim intLen As Integer
            Dim strToParse As String
            Dim intPos As Integer
            Dim strFirstChar As String

            ' An empty box shows a warning and returns before any node load.
            If SearchBox.Text <> "" Then
                ' Only text the user changed is normalized and added to the history. Text loaded
                ' from history or left unedited goes straight to the node load.
                If _isSqlTextEdited Then 'Text changed by user;

                    'Start analyzing SQL to see if we have a SELECT statement;
                    '   This is done to allow the user to concentrate on the SELECT statement by not requiring
                    '   the user to wite the full SQL.
                    strToParse = SearchBox.Text.TrimEnd
                    intLen = strToParse.Length
                    ' The loop walks left from the last character and skips spaces and the three
                    ' looked-up strings. The first other character marks the end of the statement.
                    ' Index 0 is never examined, so a one-character string is kept as it is.
                    For intPos = strToParse.Length - 1 To 1 Step -1
                        'Find first non-blank character starting from right;
                        strFirstChar = strToParse.Substring(intPos, 1)
                        Select Case strFirstChar
                            Case " " 'Skip blanks;
                            Case StringLookup.GetString(2164), StringLookup.GetString(7423), StringLookup.GetString(56427) 'Skip line seperator;
                            Case Else
                                'End of SQL so lets see if it starts with SELECT;
                                strToParse = strToParse.Substring(0, intPos + 1) 'trim at position where it is a character not used in a SQL statement (end of SQL statement);
                                Exit For
                        End Select
                    Next
                    'Trim ending ";" from sql statement;
                    If strToParse.Length > 0 Then
                        ' Only one trailing semicolon is removed: "SELECT * FROM t;" becomes
                        ' "SELECT * FROM t", and "x;;" becomes "x;".
                        If strToParse.EndsWith(";") Then
                            strToParse = strToParse.Substring(0, strToParse.Length - 1)
                        End If
                    End If

                    'If Selct requires updating;
                    If SearchBox.Text <> strToParse Then
                        ' _suppressEditorEvents is raised only while the box is rewritten in code.
                        ' The Finally block lowers it again even if a later step throws.
                        _suppressEditorEvents = True
                        SearchBox.Text = strToParse
                        _suppressEditorEvents = False
                    End If
                    ' Clearing the flag stops a rerun without edits from adding the same statement
                    ' to the history again.
                    _isSqlTextEdited = False

                    'Add to SQL list;
                    _dataSettings.SQLEditor.SQL = strToParse
                    _dataSettings.SQLEditor.AddSQLToList()
                    ' Points the history index at the last entry in the list; with three stored
                    ' statements it becomes 2, so Next is exhausted and Back steps to index 1.
                    _sqlHistoryIndex = _dataSettings.SQLEditor.SQLStatements.Count - 1
                    UpdateNavigationButtons()
                End If
            Else
                Dim s As DialogResult = MessageBox.Show(FormResources.MainResources.GetString("msg_tableSearchBoxIsBlank"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            ' Runs for every non-empty box, edited or not, against whatever node is selected in
            ' NavigationTree.
            StartNodeLoad(NavigationTree.SelectedNode)
        Catch ex As Exception
            'Display error message
            AppGlobal.LastError = "txtSelectCols_TextChanged failed.." & ex.ToString
            Dim s As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("msg_unableToSetSelectedColumns."), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("msg_ERROR"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            _suppressEditorEvents = False
        End Try
    End Sub

    Private Sub btnSqlBack_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            'This event allow users to navigate back through the SQL statements used for 
            '   the tables profile search;
            Dim objSQLEditor As TALBETOR.CSQLEditor
            ' The flag is raised before any branch runs, so both the step-back path and the
            ' jump-to-newest path rewrite the box without treating it as user typing.
            _suppressEditorEvents = True
            objSQLEditor = _dataSettings.SQLEditor
            ' Steps back one entry only while the index is above 0. For example, Count 3 and index
            ' 2 move to index 1, while at index 0 nothing changes.
            If objSQLEditor.SQLStatements.Count > 0 And _sqlHistoryIndex > 0 Then
                _sqlHistoryIndex -= 1
                SearchBox.Text = objSQLEditor.SQLStatements.Item(_sqlHistoryIndex)
                SearchBox.SelectionStart = SearchBox.Text.Length
                Dim blnFoc As Boolean = SearchBox.Focus
                ' Keeping the editor's SQL equal to the shown entry, with the edited flag cleared,
                ' means running it again will not add a duplicate to the history.
                objSQLEditor.SQL = objSQLEditor.SQLStatements.Item(_sqlHistoryIndex)
                _isSqlTextEdited = False
                UpdateNavigationButtons()


            ElseIf objSQLEditor.SQLStatements.Count > 0 And _sqlHistoryIndex = -1 Then 'User has typed something; show last item;
                ' An index of -1 means the box holds text that is not in the history, so Back
                ' jumps to the newest entry instead of stepping.
                _sqlHistoryIndex = objSQLEditor.SQLStatements.Count - 1
                SearchBox.Text = objSQLEditor.SQLStatements.Item(_sqlHistoryIndex)
                SearchBox.SelectionStart = SearchBox.Text.Length
                SearchBox.Focus()
                objSQLEditor.SQL = objSQLEditor.SQLStatements.Item(_sqlHistoryIndex)
                _isSqlTextEdited = False
                UpdateNavigationButtons()
            End If
            objSQLEditor = Nothing
        Catch ex As Exception
            'Display error message
            AppGlobal.LastError = "btnSqlBack_Click failed.." & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("msg_unableToSearchSQLHistory."), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("msg_ERROR"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            _suppressEditorEvents = False
        End Try
    End Sub

    Private Sub btnSqlNext_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            'This event allow users to navigate forward through the SQL statements used for 
            '   the tables profile search
            Dim objSQLEditor As TALBETOR.CSQLEditor
            objSQLEditor = _dataSettings.SQLEditor
            ' Moves forward while the index is below Count - 1. From -1 with three entries it goes
            ' to index 0, the oldest entry, and at index 2 it stops.
            If (objSQLEditor.SQLStatements.Count > 0) And (_sqlHistoryIndex < objSQLEditor.SQLStatements.Count - 1) Then
                _suppressEditorEvents = True
                _sqlHistoryIndex += 1
                SearchBox.Text = objSQLEditor.SQLStatements.Item(_sqlHistoryIndex)
                SearchBox.SelectionStart = SearchBox.Text.Length
                Dim blnFoc As Boolean = SearchBox.Focus
                objSQLEditor.SQL = objSQLEditor.SQLStatements.Item(_sqlHistoryIndex)
                _isSqlTextEdited = False
                UpdateNavigationButtons()
            End If
            objSQLEditor = Nothing
        Catch ex As Exception
            'Display error message
            AppGlobal.LastError = "btnSqlNext_Click failed.." & ex.ToString
            Dim s As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("msg_unableToNavigateSQLHistory."), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("msg_ERROR"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            _suppressEditorEvents = False
        End Try
    End Sub

    Private Sub ClearSearchBoxClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' An empty box is left alone. Otherwise InputBox gets the placeholder prompt, and the
            ' edited flag makes the next run treat the box as new text. The history index is not
            ' changed.
            If Me.SearchBox.Text <> "" Then
                _suppressEditorEvents = True
                Me.SearchBox.Text = ""
                Me.InputBox.Text = FormResources.MainResources.GetString("msg_textHere") 'Write SQL statement here;
                _isSqlTextEdited = True
                Dim blnFoc As Boolean = Me.SearchBox.Focus
            End If
        Catch ex As Exception
            'Display error message
            AppGlobal.LastError = "tlbSearholder_ButtonClick failed.." & ex.ToString
            Dim s As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("msg_unabletoClearSearchBox."), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("msg_ERROR"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            _suppressEditorEvents = False
        End Try
    End Sub

    Private Sub ctlmnuCopy_SQL_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Clipboard.SetText throws on an empty string, so copying an empty box ends in the
            ' error message.
            System.Windows.Forms.Clipboard.SetText(SearchBox.Text)
        Catch ex As Exception
            'Display error message
            AppGlobal.LastError = "Copy failed.." & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("msg_copyFailed."), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("msg_ERROR"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Private Sub ctlmnuPaste_SQL_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The whole box is replaced by the clipboard text, not only the selection, and nothing
            ' happens when the two already match.
            If Me.SearchBox.Text <> Clipboard.GetText() Then
                _suppressEditorEvents = True
                'Paste text;
                Me.SearchBox.Text = Clipboard.GetText 'Replaces highlighted text with what's on clipboard;
                Me.SearchBox.SelectionStart = SearchBox.Text.Length 'Put cursor at end of string;
                _isSqlTextEdited = True
                ' Disables the toolbar item found under a looked-up key, since the pasted text has
                ' no earlier state to go back to.
                Me.MainToolStrip2.Items.Item(StringLookup.GetString(10195)).Enabled = False 'Disable undo button;
                ' Setting -1 marks the text as outside the history, so Back jumps to the newest
                ' entry and Next starts from the oldest.
                _sqlHistoryIndex = -1
                UpdateNavigationButtons()
                Dim blnFoc As Boolean = Me.SearchBox.Focus
            End If
        Catch ex As Exception
            AppGlobal.LastError = "Paste failed.." & ex.ToString
            Dim s As DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("msg_pasteOperationFailed."), ex.Message, ""), Application.ProductName & " " & FormResources.ErrorResources.GetString("msg_ERROR"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            _suppressEditorEvents = False
        End Try
    End Sub

#End Region

End Class
End Namespace
