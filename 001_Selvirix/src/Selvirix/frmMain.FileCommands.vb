' Handles the main form's file and export commands: opening a comparison file into the compare
' view, showing the data explorer, saving through PromptSave, sending the four export formats to
' whichever of the data explorer or compare view owns the selected ribbon tab, and starting the
' help page or an external tool. Each handler runs its work inside Try/Catch. On failure it stores
' a key prefix plus the full exception text in AppGlobal.LastError and shows a formatted
' information box, so no exception leaves the event. Open and Save first check the compare view's
' step lock and stop with a warning while it is set.
Imports System
Imports System.Data
Imports System.Drawing
Imports System.IO
Imports System.Diagnostics
Imports System.Text

Namespace Selvirix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    ' Tab Pages

#End Region

#Region "Main Events"

#Region "Events - File"

    ''' <summary>
    ''' Stops with a warning while the compare view is step-locked. Otherwise it asks PromptSave
    ''' about pending work, and only then shows the file dialog and loads the chosen file into the
    ''' compare view.
    ''' </summary>
    Private Sub OpenFileClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If _compareView.IsStepLocked Then
                MessageBox.Show(_mainResources.GetString("clsUserMessage_FileOpen"), _
                        _mainResources.GetString("clsUserMessage_FileOpen_Title"), _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim frm As New OpenFileDialog
            ' Cancel and Abort are empty cases, so either result ends the handler without showing
            ' the dialog. Any other result, such as Yes, No or OK, goes on to the open.
            Select Case PromptSave(TALBETOR.SaveTypeEnum.Request)
                Case Windows.Forms.DialogResult.Cancel
                Case Windows.Forms.DialogResult.Abort
                Case Else
                    frm.Filter = _mainResources.GetString("tmDSdtftFilesFilter")
                    ' FilterIndex is 1-based, so 1 preselects the first entry of the filter.
                    frm.FilterIndex = 1
                    ' Resets the process current directory after the dialog closes, so browsing
                    ' for a file does not change how relative paths resolve elsewhere.
                    frm.RestoreDirectory = True
                    frm.Title = _mainResources.GetString("frmMain.Title.Open") + " - " + _mainResources.GetString("frmMain.Tab.Sample")
                    If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' Changes the Msgs to user to state a file being opened not a data set
                        Try
                            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                            SetOverlayState("status.opening")
                            ' Selects the same tab ID that the export handlers send to the compare
                            ' view, so exports issued after an open act on the loaded comparison.
                            Me.MainRibbon.SelectedTab = Me.MainRibbon.Tabs(StringLookup.Decode(24818))
                            ' Invalidate followed by Update repaints at once. This makes the wait
                            ' cursor, overlay and tab switch visible before the blocking load
                            ' starts. The second pair after LoadComparison redraws the result.
                            Me.Invalidate()
                            Me.Update()
                            _compareView.Invalidate()
                            _compareView.Update()
                            _compareView.LoadComparison(frm.FileName)
                            _compareView.Invalidate()
                            _compareView.Update()
                            ' Runs only if LoadComparison returned without throwing, so a file
                            ' that fails to load is never added to the recent list.
                            AddRecentCompare(frm.FileName)
                        Catch exp As Exception
                            ' A load failure is caught here rather than by the outer Catch, so the
                            ' Finally below still restores the cursor and overlay state.
                            AppGlobal.LastError = "clsUserMessage_FileOpenTitle" & exp.ToString
                            MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString("display_FormatOpenNewFile"), exp.Message, ""), Application.ProductName + " - " & _errorResources.GetString("frmMain.Dialog.Open"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Finally
                            ' Resets the Msgs to user to status ready
                            Me.Cursor = Cursors.Default
                            ' Runs after both a successful and a failed load, returning the
                            ' overlay to its empty state.
                            SetOverlayState("status.empty")
                        End Try
                    End If
            End Select
        Catch exp As Exception
            ' Covers failures before or around the dialog, such as in PromptSave, the step-lock
            ' check or the dialog setup, where no cursor or overlay change needs undoing.
            AppGlobal.LastError = "clsUserMessage_FileOpenTitle" & exp.ToString
            Dim serr As Windows.Forms.DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString("display_FormatOpenNewFile"), exp.Message, ""), Application.ProductName + " - " & _errorResources.GetString("frmMain.Dialog.Open"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the data explorer ribbon tab and then makes sure its data tab exists. The Finally
    ''' restores the default cursor even when either step throws.
    ''' </summary>
    Private Sub ShowExplorerClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Me.MainRibbon.Tabs(StringLookup.Decode(28682)).Selected = True
            _dataExplorer.EnsureDataTab()
        Catch exp As Exception
            AppGlobal.LastError = "explorer_private_entrypoint" & exp.ToString
            Dim serr As Windows.Forms.DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString("explorer_private"), exp.Message, ""), Application.ProductName + " - " & _errorResources.GetString("frmMain.Dialog.Open"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub EmptyClickHandlerOne(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub EmptyClickHandlerTwo(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Uses the same step-lock guard as the open command. All saving and any prompting happen
    ''' inside PromptSave with the Save type, and nothing here depends on the result it returns.
    ''' </summary>
    Private Sub SaveClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If _compareView.IsStepLocked Then
                Dim locked As Windows.Forms.DialogResult = MessageBox.Show(_mainResources.GetString("clsUserMessage_FileOpen"), _
                        _mainResources.GetString("clsUserMessage_FileOpen_Title"), _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim result As Windows.Forms.DialogResult = PromptSave(TALBETOR.SaveTypeEnum.Save)
        Catch exp As Exception
            AppGlobal.LastError = "save_private" & exp.ToString
            Dim serr As Windows.Forms.DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString("save_private"), exp.Message, ""), Application.ProductName + " - " & _errorResources.GetString("frmMain.Dialog.Open"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub EmptyClickHandlerThree(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub EmptyClickHandlerFour(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Delegates to PromptSave with the SaveAs type. Unlike SaveClick, this handler makes no
    ''' step-lock check before the call.
    ''' </summary>
    Private Sub ExportClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            PromptSave(TALBETOR.SaveTypeEnum.SaveAs)
        Catch exp As Exception
            AppGlobal.LastError = "display_FileSaveAs_Title" & exp.ToString
            Dim serr As Windows.Forms.DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString("save_private"), exp.Message, ""), Application.ProductName + " - " & _errorResources.GetString("frmMain.Dialog.Open"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub EmptyClickHandlerFive(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub EmptyClickHandlerSix(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ExportExcelClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The four export items all route by the selected ribbon tab ID. Only the
            ' data explorer and compare tabs have actions; any other tab just gets an information
            ' message.
            Select Case MainRibbon.SelectedTab.ID
                ' The case labels are computed by StringLookup.Decode each time the Select runs
                ' and compared with the selected tab's ID. The first match wins, and an unmatched
                ' ID falls to Case Else.
                Case StringLookup.Decode(28682)
                    _dataExplorer.ExportSelectedTabExcel()
                Case StringLookup.Decode(24818)
                    _compareView.ExportStepExcel()
                Case Else
                    ' The same resource string serves as both the message text and the caption.
                    Dim info As Windows.Forms.DialogResult = MessageBox.Show(_mainResources.GetString("clsUserMessage_NoUndoLast"), _mainResources.GetString("clsUserMessage_NoUndoLast"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select
        Catch exp As Exception
            AppGlobal.LastError = "editundo_private" & exp.ToString
            Dim serr As Windows.Forms.DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString("editundo_private"), exp.Message, ""), Application.ProductName + " - " & _errorResources.GetString("frmMain.Dialog.Open"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Routes the same way as the Excel export, calling the Open XML export of the data explorer or
    ''' the compare view.
    ''' </summary>
    Private Sub ExportOpenXmlClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Select Case MainRibbon.SelectedTab.ID
                Case StringLookup.Decode(28682)
                    _dataExplorer.ExportSelectedTabOpenXml()
                Case StringLookup.Decode(24818)
                    _compareView.ExportStepOpenXml()
                Case Else
                    MessageBox.Show(_mainResources.GetString("clsUserMessage_NoUndoLast"), _mainResources.GetString("clsUserMessage_NoUndoLast"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select
        Catch exp As Exception
            AppGlobal.LastError = "saveall_private_entrypoint" & exp.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString("saveall_private"), exp.Message, ""), Application.ProductName + " - " & _errorResources.GetString("frmMain.Dialog.Open"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Routes the same way as the Excel export, calling the plain-text export of the data explorer
    ''' or the compare view.
    ''' </summary>
    Private Sub ExportTextClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Select Case MainRibbon.SelectedTab.ID
                Case StringLookup.Decode(28682)
                    _dataExplorer.ExportSelectedTabText()
                Case StringLookup.Decode(24818)
                    _compareView.ExportStepText()
                Case Else
                    Dim info As Windows.Forms.DialogResult = MessageBox.Show(_mainResources.GetString("clsUserMessage_NoUndoLast"), _mainResources.GetString("clsUserMessage_NoUndoLast"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select
        Catch exp As Exception
            AppGlobal.LastError = "fileprint_private" & exp.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString("filepreview_private"), exp.Message, ""), Application.ProductName + " - " & _errorResources.GetString("frmMain.Dialog.Open"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Routes the same way as the Excel export, calling the XML export of the data explorer or the
    ''' compare view.
    ''' </summary>
    Private Sub ExportXmlClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Select Case MainRibbon.SelectedTab.ID
                Case StringLookup.Decode(28682)
                    _dataExplorer.ExportSelectedTabXml()
                Case StringLookup.Decode(24818)
                    _compareView.ExportStepXml()
                Case Else
                    MessageBox.Show(_mainResources.GetString("clsUserMessage_NoUndoLast"), _mainResources.GetString("clsUserMessage_NoUndoLast"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select
        Catch exp As Exception
            AppGlobal.LastError = "close_private_entrypoint" & exp.ToString
            Dim serr As Windows.Forms.DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString("close_private"), exp.Message, ""), Application.ProductName + " - " & _errorResources.GetString("frmMain.Dialog.Open"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Hands the help address to Process.Start. Any failure to start is reported through the common
    ''' error box and does not propagate.
    ''' </summary>
    Private Sub OpenHelpClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim helpProcess As Process = Process.Start("https://www.product.example/help")
        Catch exp As Exception
            AppGlobal.LastError = "openhelp_private_entrypoint" & exp.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString("openhelp_private"), exp.Message, ""), Application.ProductName + " - " & _errorResources.GetString("frmMain.Dialog.Open"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Has three outcomes. If the executable exists in the startup folder and starts, the handler
    ''' returns. If it exists but fails to start, the user is asked whether to open the help page
    ''' instead. If it is absent, the help page opens without a question.
    ''' </summary>
    Private Sub LaunchToolClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If File.Exists(Application.StartupPath + "\Tool.exe") Then
                Try
                    ' Returning here keeps a successful launch from falling through to the help
                    ' page start at the end of the method.
                    Dim toolProcess As Process = Process.Start(Application.StartupPath + "\Tool.exe")
                    Exit Sub
                Catch exp As Exception
                    ' Yes, the default button, opens the help page. No leaves without starting
                    ' anything.
                    If MessageBox.Show(_errorResources.GetString("launchtool_private") & " - " & _mainResources.GetString("frmMain.LaunchTool.Missing") & vbCrLf & _mainResources.GetString("frmMain.LaunchTool.OpenWeb"), _mainResources.GetString("frmMain.LaunchTool.Title"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        Dim fallbackProcess As Process = Process.Start("https://www.product.example/help")
                    End If
                    ' Leaves after the question whatever the answer, so a No answer does not still
                    ' open the help page below.
                    Exit Sub
                End Try
            End If
            ' Reached only when the executable is not in the startup folder.
            Dim webProcess As Process = Process.Start("https://www.product.example/help")
        Catch exp As Exception
            ' Catches failures of File.Exists or of this final help page start. Errors from
            ' starting the tool itself were already handled by the inner Catch.
            AppGlobal.LastError = "launchtool_private_entrypoint" & exp.ToString
            Dim serr As Windows.Forms.DialogResult = MessageBox.Show(AppGlobal.ErrorFormat(_errorResources.GetString("launchtool_private"), exp.Message, ""), Application.ProductName + " - " & _errorResources.GetString("frmMain.Dialog.Open"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

#End Region

#End Region

End Class
End Namespace
