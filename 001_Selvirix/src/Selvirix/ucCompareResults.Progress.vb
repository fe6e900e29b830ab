' Drives the progress panel of a comparison control: a run/cancel button, an overall and a
' per-item progress bar, a status label and a scrolling log. The button click calls RunComparison
' and shows any exception in a message box. A running loop calls UpdateProgress to refresh the
' display and reads back the cancel flag it returns. SetButtonMode switches the button between its
' run and cancel looks, and ResetView clears the bars and starts a fresh log.
Option Explicit On

Imports TALBETOR
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Ribbon

Namespace Selvirix

Partial Public Class ucCompareResults
    Inherits System.Windows.Forms.UserControl

#Region "   Control Level Variables   "

    Friend WithEvents ActionButton As System.Windows.Forms.Button
    Friend WithEvents OverallProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents LogBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusLabel2 As System.Windows.Forms.Label
    Friend WithEvents ItemProgress As System.Windows.Forms.ProgressBar

#End Region

#Region "   Methods - Control-Wide Change Functions   "


#End Region

#Region "   Events   "

    Private Sub OnReportErrorsChanged(sender As Object, e As EventArgs) Handles ReportErrorsCheck.CheckedChanged
        ' Stores the checkbox state in the compare settings, then marks the document as changed.
        Document.CompareSettings.ReportErrors = ReportErrorsCheck.Checked
        Document.UpdateItemState(ItemStateEnum.Changed)
    End Sub

    Private Sub OnActionButtonClick(sender As Object, e As EventArgs) Handles ActionButton.Click
        Try
            RunComparison()
        Catch ex As Exception
            ' LastError keeps the full exception text, including the stack trace, while the dialog
            ' shows only the message.
            AppGlobal.LastError = "An unexpected error occurred: " & ex.ToString
            Dim msgErrorText As String = AppGlobal.ErrorFormat(_formResources.ErrorResources.GetString("MsgUnexpected"), ex.Message, "")
            Dim Msg As System.Windows.Forms.DialogResult = MessageBox.Show(msgErrorText, _
                  Application.ProductName & SMALLSEPARATOR & _formResources.ErrorResources.GetString("MsgError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub OnItemProgressResize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Keeps the item bar at half the overall bar's width, recomputed on every resize of the
        ' control.
        ItemProgress.Width = OverallProgress.Width \ 2
    End Sub

#End Region

#Region "   Methods   "

    Friend Sub RunComparison()

        ' _isCancelRequested set here is what UpdateProgress returns to the running loop.
        If Document.IsStepLocked Then
            _isCancelRequested = True
        ElseIf _exportView = CompareState.Removed Or _exportView = CompareState.Moved Then
            ExportView = CompareState.Unchanged
        End If

    End Sub

    ''' <summary>
    ''' Any value of -1 or less leaves that part of the display as it is. Returns
    ''' _isCancelRequested so the caller can poll it between steps.
    ''' </summary>
    Friend Function UpdateProgress(ByVal progVal1 As Integer, ByVal progVal2 As Integer, ByVal cStep As Integer, ByVal cRecord As Integer, ByVal status As String, ByVal logmsg As String) As Boolean

        Dim tmpstr As String = String.Empty

        ' Pumping the message queue first lets a pending button click run before the cancel flag
        ' is returned.
        Application.DoEvents()
        If progVal2 > -1 Then
            ' ProgressBar.Value throws if the value falls outside Minimum to Maximum, so callers
            ' must keep non-negative values in range.
            Me.ItemProgress.Value = progVal2
        End If
        If progVal1 > -1 Then
            Me.OverallProgress.Value = progVal1
        End If
        ' Each call replaces the status text, and an empty status clears it.
        If status <> "" Then
            Me.StatusLabel2.Text = status
        Else
            Me.StatusLabel2.Text = ""
        End If
        ' For cStep 3 and cRecord 12, the suffix is SEPARATOR, "Step = 3", the resource text, "12"
        ' and CLOSEBRACKET; with cRecord -1, CLOSEBRACKET follows the step directly.
        If cStep > -1 Then
            tmpstr = SEPARATOR & "Step = " & cStep.ToString
            If cRecord > -1 Then
                tmpstr &= _formResources.MainResources.GetString("Text_SlashOpenBracket") & cRecord.ToString & CLOSEBRACKET
            Else
                tmpstr &= CLOSEBRACKET
            End If
        End If
        If tmpstr <> String.Empty Then
            Me.StatusLabel2.Text = Me.StatusLabel2.Text & SMALLSEPARATOR & tmpstr
        End If
        If logmsg <> "" Then
            LogBox.Text = LogBox.Text & logmsg & Environment.NewLine
            ' Moving the caret to the end and scrolling keeps the newest log line visible.
            LogBox.SelectionStart = LogBox.TextLength
            LogBox.SelectionLength = 0
            LogBox.ScrollToCaret()
        End If

        Return _isCancelRequested

    End Function

    Friend Sub SetButtonMode(ByVal IsRunning As Boolean)

        If IsRunning Then
            ' While a run is active, the same button acts as the cancel control.
            ActionButton.Text = _formResources.MainResources.GetString("MsgCancel")
            ActionButton.Image = _formResources.ImageResources.imgStd32.Images("make-parameter-query-32.png")
        Else
            ActionButton.Text = _formResources.MainResources.GetString("MsgRun")
            ActionButton.Image = _formResources.ImageResources.imgStd32.Images("run_exc_32.png")
        End If

    End Sub

    Friend Sub ResetView()

        OverallProgress.Value = 0
        ItemProgress.Value = 0
        Me.StatusLabel2.Text = _formResources.MainResources.GetString("MsgReady") & Environment.NewLine
        LogBox.Text = _formResources.MainResources.GetString("MsgReady") & Environment.NewLine
        ' Each reset adds a log line stamped with the current time.
        LogBox.Text &= _formResources.MainResources.GetString("progMsg_Log") & SMALLSEPARATOR & Now() & Environment.NewLine

    End Sub

#End Region

End Class

End Namespace
