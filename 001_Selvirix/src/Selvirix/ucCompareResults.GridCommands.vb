' Carries the result grid commands and compare settings panel of the compare results control.
' Display commands (row numbers, word wrap, sizing, sorting, filters) act on ResultGrid and read
' the compare results attached to the node selected in ResultTree. ApplySettings pushes the
' document's CompareSettings, or application defaults, into the checkboxes and delimiter box.
' SaveCompareSettings and the change handlers copy control values back into the document. The sort
' methods expect the grid's DataSource to be a DataView and a tree node to be selected, whose Tag
' holds a CCompareNodeResults.
Imports Compare
Imports TALBETOR

Namespace Selvirix
Partial Public Class ucCompareResults
    Inherits UserControl


    ''' <summary>
    ''' Declared WithEvents so the Handles clauses at the end of the class can bind each control's
    ''' change event to a handler that writes into Document.CompareSettings.
    ''' </summary>
    Friend WithEvents ReportUnequalCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ReportSource1OnlyCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ReportSource2OnlyCheck As System.Windows.Forms.CheckBox
    Friend WithEvents KeyDelimiterBox As System.Windows.Forms.ComboBox
    Friend WithEvents ReportEqualCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ReportErrorsCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Source2ConvertEmptyToNullCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Source1ConvertEmptyToNullCheck As System.Windows.Forms.CheckBox
    Friend WithEvents AllowMissingKeysCheck As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' With ShowRowNumber on, the grid is always owner-drawn. With it off, the grid goes back to
    ''' normal drawing unless the selected node's ResultCategory matches one of twelve looked-up
    ''' category texts, which keep owner drawing. Exceptions are logged to AppGlobal.LastError and
    ''' shown rather than rethrown.
    ''' </summary>
    Public Sub SetShowRowNumber(ByVal ShowRowNumber As Boolean)
        Try
            If ShowRowNumber Then
                Me.ResultGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
                If Me.ResultGrid.Visible Then
#If Not DEMO Then
                    ' The row-number column is only sized when the grid is visible, and only in
                    ' builds without DEMO defined.
                    Me.ResultGrid.AutoSizeCol(0)
#End If
                End If
            ElseIf Not (Me.ResultTree.SelectedNode Is Nothing) Then
                Me.ResultGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.Normal
                ' A Tag that is not a CCompareNodeResults throws on the cast, and a Tag of Nothing
                ' throws on ResultCategory. Both land in the Catch below.
                Select Case DirectCast(Me.ResultTree.SelectedNode.Tag, TALBETOR.CCompareNodeResults).ResultCategory
                    ' Three of these keys, 47624, 47516 and 47539, are also style names coloured
                    ' in ApplySettings. A node whose category is the text for 47624 therefore
                    ' stays owner-drawn.
                    Case StringLookup.GetText(48180), StringLookup.GetText(47624), StringLookup.GetText(47516), StringLookup.GetText(47539), StringLookup.GetText(47562), StringLookup.GetText(48209), StringLookup.GetText(48228), StringLookup.GetText(48263), StringLookup.GetText(48294), StringLookup.GetText(48335), StringLookup.GetText(48372), StringLookup.GetText(48413)
                        Me.ResultGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
                End Select

            Else
                Me.ResultGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.Normal
            End If
            ' Runs on every path that does not throw, so column 0 cannot be resized by the user
            ' whatever the setting.
            Me.ResultGrid.Cols(0).AllowResizing = False
        Catch ex As Exception
            AppGlobal.LastError = StringLookup.GetText(48450) & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(Me._formResources.ErrorResources.GetString(StringLookup.GetText(48505)), ex.Message, ""), Application.ProductName & StringLookup.GetText(1967) & Me._formResources.ErrorResources.GetString(StringLookup.GetText(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Word wrap changes how tall the cells need to be, so rows are re-measured after the style is
    ''' set. BeginUpdate defers repainting, and EndUpdate sits in Finally so painting resumes even
    ''' after an error.
    ''' </summary>
    Public Sub SetTableWordWrap(ByVal TableWordWrap As Boolean)
        Try
            Me.ResultGrid.BeginUpdate()
            Me.ResultGrid.Styles(StringLookup.GetText(48556)).WordWrap = TableWordWrap
#If Not DEMO Then
            Me.ResultGrid.AutoSizeRows()
#End If

        Catch ex As Exception
            AppGlobal.LastError = StringLookup.GetText(48569) & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(Me._formResources.ErrorResources.GetString(StringLookup.GetText(48624)), ex.Message, ""), Application.ProductName & StringLookup.GetText(1967) & Me._formResources.ErrorResources.GetString(StringLookup.GetText(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.ResultGrid.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing while the grid is hidden.
    ''' </summary>
    Public Sub AutoSizeCols()
        If Me.ResultGrid.Visible Then
            Me.ResultGrid.AutoSizeCols()
        End If
    End Sub

    ''' <summary>
    ''' Every column's image alignment is center-center only while rows are measured. Afterwards it
    ''' is set to center-top for all columns, whatever it was before.
    ''' </summary>
    Public Sub AutoSizeRows()
        If Me.ResultGrid.Visible Then
            For Each rdColumn As C1.Win.C1FlexGrid.Column In Me.ResultGrid.Cols
                rdColumn.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
            Next
            Me.ResultGrid.AutoSizeRows()
            For Each rdColumn1 As C1.Win.C1FlexGrid.Column In Me.ResultGrid.Cols
                rdColumn1.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterTop
            Next
        End If
    End Sub
    ''' <summary>
    ''' In multi-column mode the chosen column is added to the current DataView sort rather than
    ''' replacing it. If the sort still equals the node's default OrderByClause, that default is
    ''' dropped first. Example: with sort empty or equal to OrderByClause, the result is column plus
    ''' the ascending suffix text. With sort "X" set by the user, the result is "X", then the
    ''' separator text, then the column and suffix. There is no Try here, so a non-DataView source
    ''' or empty Tag throws to the caller.
    ''' </summary>
    Public Sub SortAscending()
        Dim rdNodeCompareResults As TALBETOR.CCompareNodeResults
        Dim rsSort As String
        If Not Me.ResultTree.SelectedNode Is Nothing Then
            If Me._multiColumnSort Then
                rdNodeCompareResults = DirectCast(Me.ResultTree.SelectedNode.Tag, TALBETOR.CCompareNodeResults)
                rsSort = DirectCast(Me.ResultGrid.DataSource, DataView).Sort
                If rsSort = rdNodeCompareResults.OrderByClause Then
                    rsSort = ""
                ElseIf rsSort <> "" Then
                    rsSort = rsSort & StringLookup.GetText(48675)
                End If
                ' ColSel names the column by its grid column Name, so that name must match a
                ' DataView column.
                DirectCast(Me.ResultGrid.DataSource, DataView).Sort = rsSort & Me.ResultGrid.Cols(Me.ResultGrid.ColSel).Name & StringLookup.GetText(48680)
            Else
                DirectCast(Me.ResultGrid.DataSource, DataView).Sort = Me.ResultGrid.Cols(Me.ResultGrid.ColSel).Name & StringLookup.GetText(48680)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors SortAscending step for step. The only difference is the suffix looked up by key
    ''' 48689 instead of 48680.
    ''' </summary>
    Public Sub SortDescending()

        Dim rdNodeCompareResults As TALBETOR.CCompareNodeResults
        Dim rsSort As String

        If Not Me.ResultTree.SelectedNode Is Nothing Then
            If Me._multiColumnSort Then
                rdNodeCompareResults = DirectCast(Me.ResultTree.SelectedNode.Tag, TALBETOR.CCompareNodeResults)
                rsSort = DirectCast(Me.ResultGrid.DataSource, DataView).Sort
                If rsSort = rdNodeCompareResults.OrderByClause Then
                    rsSort = ""
                ElseIf rsSort <> "" Then
                    rsSort = rsSort & StringLookup.GetText(48675)
                End If
                DirectCast(Me.ResultGrid.DataSource, DataView).Sort = rsSort & Me.ResultGrid.Cols(Me.ResultGrid.ColSel).Name & StringLookup.GetText(48689)
            Else
                DirectCast(Me.ResultGrid.DataSource, DataView).Sort = Me.ResultGrid.Cols(Me.ResultGrid.ColSel).Name & StringLookup.GetText(48689)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Restores the node's own OrderByClause instead of clearing the sort, so rows return to the
    ''' order the results were built with.
    ''' </summary>
    Public Sub SortRemove()

        Dim rdNodeCompareResults As TALBETOR.CCompareNodeResults

        If Not Me.ResultTree.SelectedNode Is Nothing Then
            rdNodeCompareResults = DirectCast(Me.ResultTree.SelectedNode.Tag, TALBETOR.CCompareNodeResults)
            DirectCast(Me.ResultGrid.DataSource, DataView).Sort = rdNodeCompareResults.OrderByClause
        End If

    End Sub

    ''' <summary>
    ''' Clears the filter of every column, but only when the grid is visible. A hidden grid keeps
    ''' its filters.
    ''' </summary>
    Public Sub FilterRemove()

        If Me.ResultGrid.Visible Then
            For Each rdColumn As C1.Win.C1FlexGrid.Column In Me.ResultGrid.Cols
                rdColumn.Filter = Nothing
            Next
        End If

    End Sub

    ''' <summary>
    ''' Only shows an informational message from MainResources. No grid layout is read or changed
    ''' here.
    ''' </summary>
    Public Sub RemoveTableLayout()
        Dim rnResults As DialogResult = MessageBox.Show(Me._formResources.MainResources.GetString(StringLookup.GetText(48700)), Me._formResources.MainResources.GetString(StringLookup.GetText(29329)), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Shows the same message and caption as RemoveTableLayout.
    ''' </summary>
    Public Sub RemoveAllLayouts()
        Dim rnResults As DialogResult = MessageBox.Show(Me._formResources.MainResources.GetString(StringLookup.GetText(48700)), Me._formResources.MainResources.GetString(StringLookup.GetText(29329)), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' With keepCurrentSettings False, the application's default compare settings are first copied
    ''' into the document. AllowMissingKeys is not among them and keeps its document value. The
    ''' document values are then shown in the controls and the grid style colours are refreshed.
    ''' Failures are wrapped with a localized message and rethrown with the original as inner
    ''' exception.
    ''' </summary>
    Friend Sub ApplySettings(Optional ByVal keepCurrentSettings As Boolean = True)

        Dim rdCompareSettings As TALBETOR.CCompareSettings

        Try
            ' Set for the whole method and reset in Finally, so it is False again even when an
            ' exception is rethrown.
            Me._isComparing = True
            If Not keepCurrentSettings Then
                rdCompareSettings = Me.Document.CompareSettings
                rdCompareSettings.KeyDelimiter = Me._formResources.ApplicatonSettings.Compare.KeyDelimiter
                rdCompareSettings.CompareDirection1To2 = Me._formResources.ApplicatonSettings.Compare.CompareDirection1To2
                rdCompareSettings.ReportEqual = Me._formResources.ApplicatonSettings.Compare.ReportEqual
                rdCompareSettings.ReportErrors = Me._formResources.ApplicatonSettings.Compare.ReportErrors
                rdCompareSettings.ReportSource1Only = Me._formResources.ApplicatonSettings.Compare.ReportSource1Only
                rdCompareSettings.ReportSource2Only = Me._formResources.ApplicatonSettings.Compare.ReportSource2Only
                rdCompareSettings.ReportUnequal = Me._formResources.ApplicatonSettings.Compare.ReportUnequal
                rdCompareSettings.Source1ConvertEmptyToNull = Me._formResources.ApplicatonSettings.Compare.Source1ConvertEmptyToNull
                rdCompareSettings.Source2ConvertEmptyToNull = Me._formResources.ApplicatonSettings.Compare.Source2ConvertEmptyToNull
                rdCompareSettings = Nothing
            End If

            ' Changing a checkbox or the delimiter text here raises the change handlers below when
            ' the value differs. Those handlers write the same value back and mark the document
            ' Changed.
            With Me.Document.CompareSettings
                Me.ReportSource2OnlyCheck.Checked = .ReportSource2Only
                Me.ReportSource1OnlyCheck.Checked = .ReportSource1Only
                Me.ReportUnequalCheck.Checked = .ReportUnequal
                Me.ReportEqualCheck.Checked = .ReportEqual
                Me.ReportErrorsCheck.Checked = .ReportErrors
                Me.AllowMissingKeysCheck.Checked = .AllowMissingKeys
                Me.Source1ConvertEmptyToNullCheck.Checked = .Source1ConvertEmptyToNull
                Me.Source2ConvertEmptyToNullCheck.Checked = .Source2ConvertEmptyToNull
                Me.KeyDelimiterBox.Text = .KeyDelimiter
                Me.UpdateDirectionButton()

            End With
            ' Only a Modified export view survives. Any other state becomes Unchanged.
            If Me.ExportView <> CompareState.Modified Then
                Me.ExportView = CompareState.Unchanged
            End If
            With Me.ResultGrid
                ' Style names come from lookup keys, and each style's back colour is taken from
                ' the application settings. A missing style name would throw into the Catch.
                .Styles(StringLookup.GetText(47624)).BackColor = Me._formResources.ApplicatonSettings.Compare.EqualColor
                .Styles(StringLookup.GetText(47516)).BackColor = Me._formResources.ApplicatonSettings.Compare.Source1OnlyColor
                .Styles(StringLookup.GetText(47539)).BackColor = Me._formResources.ApplicatonSettings.Compare.Source2OnlyColor
                .Styles(StringLookup.GetText(47577)).BackColor = Me._formResources.ApplicatonSettings.Compare.UnequalSource1Color
                .Styles(StringLookup.GetText(47594)).BackColor = Me._formResources.ApplicatonSettings.Compare.UnequalSource2Color
                .Styles(StringLookup.GetText(47611)).BackColor = Me._formResources.ApplicatonSettings.Compare.ChangeColor

                .Styles(StringLookup.GetText(3344)).BackColor = Me._formResources.ApplicatonSettings.Compare.ErrorColor
            End With

        Catch ex As Exception
            Throw New Exception(Me._formResources.ErrorResources.GetString(StringLookup.GetText(48777)), ex)
        Finally
            Me._isComparing = False
        End Try
    End Sub
    ''' <summary>
    ''' Copies the eight checkbox values and the delimiter text into the document settings.
    ''' CompareDirection1To2 is not written here.
    ''' </summary>
    Friend Sub SaveCompareSettings()

        With Me.Document.CompareSettings
            .ReportSource2Only = Me.ReportSource2OnlyCheck.Checked
            .ReportSource1Only = Me.ReportSource1OnlyCheck.Checked
            .ReportUnequal = Me.ReportUnequalCheck.Checked
            .ReportEqual = Me.ReportEqualCheck.Checked
            .ReportErrors = Me.ReportErrorsCheck.Checked
            .AllowMissingKeys = Me.AllowMissingKeysCheck.Checked
            .Source1ConvertEmptyToNull = Me.Source1ConvertEmptyToNullCheck.Checked
            .Source2ConvertEmptyToNull = Me.Source2ConvertEmptyToNullCheck.Checked
            .KeyDelimiter = Me.KeyDelimiterBox.Text
        End With

    End Sub

    ''' <summary>
    ''' The Catch logs to AppGlobal.LastError and shows a message, so a failed compare does not
    ''' leave the handler.
    ''' </summary>
    Private Sub OnCompareButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetDabasetA.Click
        Try
            ' A compare starts only when the step is unlocked and the document reports it is
            ' ready. The tree is cleared, its selection first (under Mono a clear selects the
            ' next node, of results that may be gone), before the compare starts.
            If Not Me.Document.IsStepLocked Then
                If Me.Document.CheckReadyToCompare(True) Then
                    ' Reset before the run, so a cancel requested during an earlier compare does
                    ' not affect this one.
                    Me._isCancelRequested = False
                    Me.ResultTree.SelectedNode = Nothing
                    Me.ResultTree.Nodes.Clear()
                    Me.Document.RunComparison(True)
                End If
            End If
        Catch ex As Exception
            AppGlobal.LastError = StringLookup.GetText(44322) & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(Me._formResources.ErrorResources.GetString(StringLookup.GetText(44359)), ex.Message, ""), Application.ProductName & StringLookup.GetText(1967) & Me._formResources.ErrorResources.GetString(StringLookup.GetText(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Picking a list entry and typing both route through identical code. Each updates KeyDelimiter
    ''' and marks the document Changed.
    ''' </summary>
    Private Sub HandleKeyDelimiterChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeyDelimiterBox.SelectedIndexChanged
        Me.Document.CompareSettings.KeyDelimiter = Me.KeyDelimiterBox.Text
        Me.Document.UpdateItemState(ItemStateEnum.Changed)

    End Sub

    Private Sub HandleKeyDelimiterEdited(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeyDelimiterBox.TextChanged
        Me.Document.CompareSettings.KeyDelimiter = Me.KeyDelimiterBox.Text
        Me.Document.UpdateItemState(ItemStateEnum.Changed)
    End Sub
    ''' <summary>
    ''' Each checkbox handler copies its control's state into the matching CompareSettings property
    ''' and marks the document Changed. This also happens when ApplySettings sets the controls.
    ''' </summary>
    Private Sub HandleReportSource2OnlyChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportSource2OnlyCheck.CheckedChanged
        Me.Document.CompareSettings.ReportSource2Only = Me.ReportSource2OnlyCheck.Checked
        Me.Document.UpdateItemState(ItemStateEnum.Changed)
    End Sub

    Private Sub HandleSource2ConvertChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Source2ConvertEmptyToNullCheck.CheckedChanged
        Me.Document.CompareSettings.Source2ConvertEmptyToNull = Me.Source2ConvertEmptyToNullCheck.Checked
        Me.Document.UpdateItemState(ItemStateEnum.Changed)
    End Sub

    Private Sub HandleReportUnequalChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportUnequalCheck.CheckedChanged
        Me.Document.CompareSettings.ReportUnequal = Me.ReportUnequalCheck.Checked
        Me.Document.UpdateItemState(ItemStateEnum.Changed)
    End Sub

    Private Sub HandleReportEqualChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportEqualCheck.CheckedChanged
        Me.Document.CompareSettings.ReportEqual = Me.ReportEqualCheck.Checked
        Me.Document.UpdateItemState(ItemStateEnum.Changed)
    End Sub

    Private Sub HandleReportSource1OnlyChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportSource1OnlyCheck.CheckedChanged
        Me.Document.CompareSettings.ReportSource1Only = Me.ReportSource1OnlyCheck.Checked
        Me.Document.UpdateItemState(ItemStateEnum.Changed)
    End Sub

    Private Sub HandleSource1ConvertChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Source1ConvertEmptyToNullCheck.CheckedChanged
        Me.Document.CompareSettings.Source1ConvertEmptyToNull = Me.Source1ConvertEmptyToNullCheck.Checked
        Me.Document.UpdateItemState(ItemStateEnum.Changed)
    End Sub

End Class
End Namespace
