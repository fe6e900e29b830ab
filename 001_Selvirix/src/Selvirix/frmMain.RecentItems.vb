' Saves the current comparison and keeps two most-recent lists in _appSettings.MainForm: data
' sources and comparison file paths. Each list is shown as links on one page of TopicBar.
' PromptSave decides whether to save in place, ask the user or show a file dialog, and a save
' through the dialog is passed to AddRecentCompare. UpdateRecentDataSource and AddRecentCompare
' drop any earlier copy of the entry, append the new one at the end and trim the oldest entries
' from the front. Each then calls its Rebuild method, which lists the entries newest first. Errors
' are stored in LastError and shown in a message box rather than rethrown.
Imports System.IO
Imports C1.Win.C1Command
Imports TALBETOR

Namespace Selvirix
    Partial Public Class frmMain
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Returns Yes when a save happened, Cancel when the file dialog was dismissed, Ignore when
        ''' a Request finds nothing to save, and otherwise the user's No or Cancel answer, so
        ''' callers can stop a close or new document when the result is Cancel.
        ''' </summary>
        Private Function PromptSave(ByVal saveType As SaveTypeEnum) As System.Windows.Forms.DialogResult
            Dim rtnVal As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.Ignore
            Dim strMessage As String = ""
            Dim strItemName As String = ""

            Dim dlgFile As SaveFileDialog = New SaveFileDialog()

            ' Only Request checks ItemState, and only the listed unchanged states skip the prompt,
            ' so any other state falls through to the question below.
            If saveType = SaveTypeEnum.Request Then
                Select Case _compareView.ItemState
                    Case ItemStateEnum.Unknown, ItemStateEnum.New, ItemStateEnum.Opened, ItemStateEnum.Saved
                        'no updates so
                        Return DialogResult.Ignore
                End Select
            End If

            'if already have a filename just save it
            If saveType = SaveTypeEnum.Save And _compareView.Title <> "" Then
                ' An in-place save does not call AddRecentCompare, so the recent list order is
                ' left as it is.
                _compareView.SaveComparison(_compareView.Title)
                Return DialogResult.Yes
            End If

            ' A Save that reaches here has an empty Title, and SaveAs always goes to the file
            ' dialog, so only the other save types ask the user.
            Select Case saveType
                Case SaveTypeEnum.Save, SaveTypeEnum.SaveAs
                    rtnVal = DialogResult.Yes
                Case Else
                    If _compareView.Title = "" Then
                        strMessage = _mainResources.GetString("tmUntitledDocNotChanged")
                    Else
                        ' The question is built from two resource halves with the current Title
                        ' placed between them.
                        strMessage = _mainResources.GetString("tmDocNotChangedDoYouWantToSave1") + _compareView.Title + _mainResources.GetString("tmDocNotChangedDoYouWantToSave2")
                    End If

                    rtnVal = MessageBox.Show(strMessage, _mainResources.GetString("tmSave"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            End Select

            ' A Request answered Yes with a known Title saves in place, while Save (empty Title
            ' here) and SaveAs skip that step and go on to the file dialog.
            If rtnVal = DialogResult.Yes Then
                'only get a file again if there is no filespec meaning newly untitled document
                If saveType <> SaveTypeEnum.SaveAs And _compareView.Title <> "" Then
                    _compareView.SaveComparison(_compareView.Title)
                    Return DialogResult.Yes
                End If

                'get a Save File choice
                dlgFile.Filter = _mainResources.GetString("tmDSdtftFilesFilter")
                ' FilterIndex is 1-based, so this selects the first description and pattern pair
                ' in the filter string.
                dlgFile.FilterIndex = 1
                'set current filename from opened file if any
                If _compareView.Title <> "" Then
                    ' Title holds a full path, as it is passed to SaveComparison, so only the name
                    ' is proposed; for example "C:\Work\run.cmp" becomes "run.cmp".
                    dlgFile.FileName = System.IO.Path.GetFileName(_compareView.Title)
                End If
                ' Puts the process's current directory back after the dialog closes, so browsing
                ' in it does not change relative paths for the rest of the program.
                dlgFile.RestoreDirectory = True

                ' Only SaveAs uses the copy caption; Save and a prompted Request share the same
                ' caption.
                Select Case saveType
                    Case SaveTypeEnum.Save
                        strItemName = _mainResources.GetString("tmDatasheet") & CAPTION_SEPARATOR & _mainResources.GetString("tmDataDoc")
                    Case SaveTypeEnum.SaveAs
                        strItemName = _mainResources.GetString("tmDatasheet") & CAPTION_SEPARATOR & _mainResources.GetString("tmDataDocCopy")
                    Case Else
                        strItemName = _mainResources.GetString("tmDatasheet") & CAPTION_SEPARATOR & _mainResources.GetString("tmDataDoc")
                End Select

                dlgFile.Title = strItemName

                ' A successful dialog save is also added to the recent comparisons, which moves it
                ' to the top of its TopicBar page.
                If dlgFile.ShowDialog() = DialogResult.OK Then
                    'save to the chosen file
                    _compareView.SaveComparison(dlgFile.FileName)
                    'add it to the recent comparisons
                    AddRecentCompare(dlgFile.FileName)
                    Return DialogResult.Yes
                Else
                    Return DialogResult.Cancel
                End If
            Else
                ' Reached only when the message box answer was No or Cancel, which is passed back
                ' unchanged.
                Return rtnVal
            End If
        End Function

        ''' <summary>
        ''' Rebuilds TopicBar page 0 from RecentDataSources; links are cleared first so repeated
        ''' calls do not add duplicates.
        ''' </summary>
        Private Sub RebuildRecentDataSourceLinks()
            Dim strTitle As String
            Dim strDetail As String
            Dim strIcon As String
            Try

                With TopicBar
                    With .Pages(0)
                        .Links.Clear()

                        If _appSettings.MainForm.RecentDataSources.Count = 0 Then
                            ' With an empty list a single placeholder link is shown; its tag is
                            ' Nothing, so a click on it carries no data source.
                            .Links.Add(New C1.Win.C1Command.C1TopicLink(_mainResources.GetString("tmDataSource"), _mainResources.GetString("tmPromptYouDoesNotHaveAnyRecentDataSources") & vbCr + vbCr + Chr(gucCtrlMod) + Chr(gucCtrlOpen) + "." + vbCr + vbCr + Chr(gucCtrlMod) + _mainResources.GetString("tmNew") + vbCr + vbCr + Chr(gucCtrlMod) + Chr(gucCtrlOpen) + "." + vbCr + vbCr + Chr(gucCtrlMod), Images16.Images.IndexOfKey("Information"), Nothing))

                        Else
                            .ImageList = Images16

                            ' Runs from the last index down because new entries are appended at
                            ' the end, so the newest is shown first; for example, a list of A, B,
                            ' C is shown as C, B, A.
                            For i As Integer = _appSettings.MainForm.RecentDataSources.Count - 1 To 0 Step -1
                                ' An entry with no DataSource still gets a link, with a generic
                                ' title and the Information icon.
                                If _appSettings.MainForm.RecentDataSources(i).DataSource IsNot Nothing Then
                                    strTitle = _appSettings.MainForm.RecentDataSources(i).Name
                                    strDetail = strTitle + " Type: " + _appSettings.MainForm.RecentDataSources(i).DataSource.DataSourceTypeName + vbCr

                                    ' The icon key depends on the source type;
                                    ' ImageList.Images.IndexOfKey returns -1 for a key that is not
                                    ' in Images16, giving a link with no image.
                                    Select Case _appSettings.MainForm.RecentDataSources(i).DataSource.DataSourceType
                                        Case DataSourceTypeEnum.Access
                                            strIcon = "Database"
                                        Case DataSourceTypeEnum.Excel
                                            strIcon = "Excel"
                                        Case DataSourceTypeEnum.EndOfDay
                                            strIcon = "DataSource"
                                        Case DataSourceTypeEnum.DTFEndOfDay
                                            strIcon = "DTF"
                                        Case DataSourceTypeEnum.IIFFile
                                            strIcon = "IIF"
                                        Case DataSourceTypeEnum.OFXFile
                                            strIcon = "OFX"
                                        Case DataSourceTypeEnum.QIFFile
                                            strIcon = "QIF"
                                        Case Else
                                            strIcon = "Information"
                                    End Select

                                Else
                                    strTitle = "Data Source"
                                    strDetail = strTitle + vbCr
                                    strIcon = "Information"
                                End If

                                ' The DataSettings entry itself is the link's tag, so a click
                                ' handler can get back the chosen data source.
                                .Links.Add(New C1.Win.C1Command.C1TopicLink(strTitle, strDetail, Images16.Images.IndexOfKey(strIcon), _appSettings.MainForm.RecentDataSources(i)))
                            Next

                        End If
                    End With

                End With
            Catch ex As Exception
                ' After reporting the error, the page is cleared and given the placeholder link so
                ' it is not left half-built.
                LastError = "Recent Data Source: " + ex.ToString()
                'assume can recover and keep running by ignoring errors
                Dim rtnVal As System.Windows.Forms.DialogResult = MessageBox.Show(ErrorFormat(_errorResources.GetString("tmErrorWhileCreatingGridList"), ex.Message, ""), Application.ProductName + CAPTION_SEPARATOR + _errorResources.GetString("tmError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                'rollout
                With TopicBar
                    With .Pages(0)
                        .Links.Clear()
                        'add a rollout
                        .Links.Add(New C1.Win.C1Command.C1TopicLink(_mainResources.GetString("tmDataSource"), _mainResources.GetString("tmPromptYouDoesNotHaveAnyRecentDataSources") & vbCr + vbCr + Chr(gucCtrlMod) + Chr(gucCtrlOpen) + "." + vbCr + vbCr + Chr(gucCtrlMod) + _mainResources.GetString("tmNew") + vbCr + vbCr + Chr(gucCtrlMod) + Chr(gucCtrlOpen) + "." + vbCr + vbCr + Chr(gucCtrlMod), Images16.Images.IndexOfKey("Information"), Nothing))
                    End With
                End With
            End Try
        End Sub

        ''' <summary>
        ''' Same pattern as RebuildRecentDataSourceLinks but for TopicBar page 1, where each entry
        ''' is a comparison file path.
        ''' </summary>
        Private Sub RebuildRecentCompareLinks()
            Dim strTitle As String
            Try

                With TopicBar
                    With .Pages(1)
                        .Links.Clear()

                        If _appSettings.MainForm.RecentCompares.Count = 0 Then
                            .Links.Add(New C1.Win.C1Command.C1TopicLink(_mainResources.GetString("tmDataSource"), _mainResources.GetString("tmPromptYouDoesNotHaveAnyRecentDataSources") & vbCr + vbCr + Chr(gucCtrlMod) + Chr(gucCtrlOpen) + "." + vbCr + vbCr + Chr(gucCtrlMod) + _mainResources.GetString("tmNewCompareDotDot") + vbCr + vbCr + Chr(gucCtrlMod) + Chr(gucCtrlOpen) + "." + vbCr + vbCr + Chr(gucCtrlMod), Images16.Images.IndexOfKey("Information"), Nothing))
                        Else

                            For i As Integer = _appSettings.MainForm.RecentCompares.Count - 1 To 0 Step -1
                                ' The shown title is the file name without its extension, such as
                                ' "q1" for "C:\Work\q1.cmp"; the full path is used as both the
                                ' detail text and the tag.
                                strTitle = Path.GetFileNameWithoutExtension(_appSettings.MainForm.RecentCompares.Item(i))
                                .Links.Add(New C1.Win.C1Command.C1TopicLink(strTitle, _appSettings.MainForm.RecentCompares(i), Images16.Images.IndexOfKey("Documents"), _appSettings.MainForm.RecentCompares(i)))

                            Next
                        End If
                    End With

                End With
            Catch ex As Exception
                ' As on page 0, the error is reported and the page falls back to the single
                ' placeholder link.
                LastError = "Recent Compare: " + ex.ToString()
                'assume can recover and keep running by ignoring errors
                Dim rtnVal As System.Windows.Forms.DialogResult = MessageBox.Show(ErrorFormat(_errorResources.GetString("tmErrorWhileCreatingGridList"), ex.Message, ""), Application.ProductName + CAPTION_SEPARATOR + _errorResources.GetString("tmError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                'rollout
                With TopicBar
                    With .Pages(1)
                        .Links.Clear()
                        'add a rollout
                        .Links.Add(New C1.Win.C1Command.C1TopicLink(_mainResources.GetString("tmDataSource"), _mainResources.GetString("tmPromptYouDoesNotHaveAnyRecentDataSources") & vbCr + vbCr + Chr(gucCtrlMod) + Chr(gucCtrlOpen) + "." + vbCr + vbCr + Chr(gucCtrlMod) + _mainResources.GetString("tmNewCompareDotDot") + vbCr + vbCr + Chr(gucCtrlMod) + Chr(gucCtrlOpen) + "." + vbCr + vbCr + Chr(gucCtrlMod), Images16.Images.IndexOfKey("Information"), Nothing))
                    End With
                End With
            End Try
        End Sub

        ''' <summary>
        ''' dsData is never reassigned here, so passing it ByRef has no effect on the caller's
        ''' variable.
        ''' </summary>
        Friend Sub UpdateRecentDataSource(ByRef dsData As DataSettings)

            Try

                ' A Nothing argument returns before the rebuild, so the links stay as they were.
                If dsData Is Nothing Then Return

                With _appSettings.MainForm
                    Dim i As Integer
                    'If dsData is already in the list then remove previous instance
                    For i = 0 To .RecentDataSources.Count - 1
                        ' Entries are matched by ID, and only the first match is removed; this
                        ' method never adds a second copy, so one match is enough.
                        If .RecentDataSources(i).ID = dsData.ID Then
                            .RecentDataSources.RemoveAt(i)
                            Exit For
                        End If
                    Next
                    'add the new one to the bottom of the List
                    If dsData.DataSource IsNot Nothing Then
                        ' A settings object with no DataSource is removed above but not added
                        ' back, so such a call takes that ID off the list.
                        .RecentDataSources.Add(dsData)
                    End If

                    'make sure no more than Max in the list
                    Do Until .RecentDataSources.Count <= .MaxRecentDataSources
                        ' Trims from the front, where the oldest entries are; for example, with a
                        ' maximum of 4 and a new fifth entry, index 0 is removed, leaving 4.
                        .RecentDataSources.RemoveAt(0)
                    Loop

                End With

                'always rebuild to show the current data sources
                RebuildRecentDataSourceLinks()

            Catch ex As Exception
                ' If the list update throws, the rebuild is skipped, so the page may not match the
                ' list until the next successful call.
                LastError = "Set Recent Data Source: " + ex.ToString()
                'assume can recover and keep running by ignoring errors
                Dim rtnVal As System.Windows.Forms.DialogResult = MessageBox.Show(ErrorFormat(_errorResources.GetString("tmErrorWhileSettingRecentDataSource"), ex.Message, ""), Application.ProductName + CAPTION_SEPARATOR + _errorResources.GetString("tmError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub


        ''' <summary>
        ''' Moves newDoc to the most-recent end of RecentCompares, or adds it there, then refreshes
        ''' TopicBar page 1.
        ''' </summary>
        Private Sub AddRecentCompare(ByVal newDoc As String)

            Try

                ' An empty path is ignored, and the list and links are left as they were.
                If newDoc = "" Then Return

                With _appSettings.MainForm
                    Dim i As Integer
                    'If newDoc is an opened document then remove previously opened instance
                    For i = 0 To .RecentCompares.Count - 1
                        ' Paths are compared as whole strings, so the same file written
                        ' differently counts as a separate entry.
                        If .RecentCompares.Item(i) = newDoc Then
                            .RecentCompares.RemoveAt(i)
                            Exit For
                        End If
                    Next
                    'add the new one to the bottom of the List
                    .RecentCompares.Add(newDoc)
                    'make sure no more than Max in the list
                    Do Until .RecentCompares.Count <= .MaxRecentCompares
                        ' Removes the oldest paths from the front until the count is within
                        ' MaxRecentCompares.
                        .RecentCompares.RemoveAt(0)
                    Loop

                End With

                'always rebuild to show the current open documents
                RebuildRecentCompareLinks()
            Catch ex As Exception
                ' As in UpdateRecentDataSource, a failure skips RebuildRecentCompareLinks and is
                ' only reported.
                LastError = "Set Recent Compare: " + ex.ToString()
                'assume can recover and keep running by ignoring errors
                Dim rtnVal As System.Windows.Forms.DialogResult = MessageBox.Show(ErrorFormat(_errorResources.GetString("tmErrorWhileSettingRecentComparison"), ex.Message, ""), Application.ProductName + CAPTION_SEPARATOR + _errorResources.GetString("tmError"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub

    End Class
End Namespace
