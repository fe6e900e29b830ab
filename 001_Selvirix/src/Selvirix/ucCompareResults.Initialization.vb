' Prepares the compare-results control and keeps its visible panels in step with the current view
' state. InitializeControls resolves every caption and image through StringLookup ids and resource
' lists, then configures the result grid, the chart, the tree, the progress bars and the key
' delimiter list, and finally reapplies _exportView through ExportView. UpdateViewForState reads
' _exportView and shows at most one of three docked containers. The direction toggle flips a flag
' on Document.CompareSettings that UpdateDirectionButton reads back. The display properties store
' a backing field, and some of them push the new value straight to the grid or to the zoom helper.
Imports TALBETOR

Namespace Selvirix
Partial Public Class ucCompareResults
    Inherits UserControl


#Region "Component Initialization"

    ''' <summary>
    ''' Initialize the component and the consistent objects
    ''' </summary>
    Private Sub InitializeControls()

        ' Captions are resolved in two steps: StringLookup.GetText turns a numeric id into a key,
        ' and MainResources.GetString turns that key into the shown text. Images use the same kind
        ' of key against the imgStd32 image list.
        Me.Panel7.Text = _formResources.MainResources.GetString(StringLookup.GetText(47139))
        Me.ActionButton2.Text = "" ' Need to add caption if more than one button
        Me.lb.Text = _formResources.MainResources.GetString(StringLookup.GetText(13083))
        Me.lbSignOfRecord.Text = _formResources.MainResources.GetString(StringLookup.GetText(13083))
        Me._sourceLabel.Text = _formResources.MainResources.GetString(StringLookup.GetText(44971))
        Me.pb_3.Image = _formResources.ImageResources.imgStd32.Images.Item(StringLookup.GetText(16948))
        Me.pb_4.Image = _formResources.ImageResources.imgStd32.Images.Item(StringLookup.GetText(16992))
        Me._targetLabel.Text = _formResources.MainResources.GetString(StringLookup.GetText(47184))
        Me.Source1ConvertEmptyToNullCheck.Text = _formResources.MainResources.GetString(StringLookup.GetText(47213))
        Me.Source2ConvertEmptyToNullCheck.Text = _formResources.MainResources.GetString(StringLookup.GetText(47213))
        Me.ReportSource1OnlyCheck.Text = _formResources.MainResources.GetString(StringLookup.GetText(47250))
        Me.ReportSource2OnlyCheck.Text = _formResources.MainResources.GetString(StringLookup.GetText(47299))
        Me.ReportUnequalCheck.Text = _formResources.MainResources.GetString(StringLookup.GetText(47348))
        Me.ReportEqualCheck.Text = _formResources.MainResources.GetString(StringLookup.GetText(47389))
        Me.ReportErrorsCheck.Text = _formResources.MainResources.GetString(StringLookup.GetText(47426))
        Me.AllowMissingKeysCheck.Text = _formResources.MainResources.GetString(StringLookup.GetText(47451))
        Me.btnGetDabasetA.Text = _formResources.MainResources.GetString(StringLookup.GetText(43431))
        Me.btnGetDabasetA.Image = _formResources.ImageResources.imgStd32.Images.Item(StringLookup.GetText(14446))
        Me.button1.Text = _formResources.MainResources.GetString(StringLookup.GetText(47484))
        Me.button1.Image = _formResources.ImageResources.imgStd32.Images.Item(StringLookup.GetText(12557))
        ' UpdateDirectionButton reads Document.CompareSettings, so Document must already be set
        ' when this method runs.
        UpdateDirectionButton()

        'Set up the grid colors and properties
        Dim myStyleNew As C1.Win.C1FlexGrid.CellStyle
        ' Adding, editing and deleting are all switched off, which leaves the grid read-only.
        ' Resizing, filtering and freezing stay available, while sorting and its position marker
        ' are off.
        With ResultGrid
            ' note that no .AutoResize=Auto does not work unless you do a .AutoResize with 
            ' exact parambefore you freeze the table. and reset it after table is freeze
            .AutoResize = False
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
            .AllowFiltering = True
            .AllowAddNew = False
            .AllowEditing = False
            .AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.Both
            .AllowDelete = False
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            ' AutoClipboard lets the grid copy by itself, starting in data-only mode. The
            ' DataClipboardCopyMode property can change that mode later.
            .AutoClipboard = True
            .ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataOnly
            .VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue

            .Styles(StringLookup.GetText(47505)).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.GeneralTop
            ' Each named style added here gets only a back color, and two of them share Beige. The
            ' style names come from the same id lookup as the captions.
            myStyleNew = .Styles.Add(StringLookup.GetText(47516))
            myStyleNew.BackColor = System.Drawing.Color.LightBlue
            myStyleNew = .Styles.Add(StringLookup.GetText(47539))
            myStyleNew.BackColor = System.Drawing.Color.LightCyan
            myStyleNew = .Styles.Add(StringLookup.GetText(47562))
            myStyleNew.BackColor = System.Drawing.Color.Beige
            myStyleNew = .Styles.Add(StringLookup.GetText(47577))
            myStyleNew.BackColor = System.Drawing.Color.Beige
            myStyleNew = .Styles.Add(StringLookup.GetText(47594))
            myStyleNew.BackColor = System.Drawing.Color.LightYellow
            myStyleNew = .Styles.Add(StringLookup.GetText(47611))
            myStyleNew.BackColor = System.Drawing.Color.Yellow
            myStyleNew = .Styles.Add(StringLookup.GetText(3344))
            myStyleNew.BackColor = System.Drawing.Color.LightPink
            myStyleNew = .Styles.Add(StringLookup.GetText(47624))
            myStyleNew.BackColor = System.Drawing.Color.White
        End With
        'Set up the chart header
        Me.ResultChart.Header.Visible = True

        'Set up the chart fonts
        Dim myFont As Drawing.Font
        ' The new font keeps the header font's name and style but fixes the size at 18. The same
        ' Font object is then given to both the header and the footer.
        myFont = New Drawing.Font(ResultChart.Header.Style.Font.Name, 18, _
                                ResultChart.Header.Style.Font.Style)
        ResultChart.Header.Style.Font = myFont
        ResultChart.Footer.Style.Font = myFont

        ' Emptying the tree makes UpdateViewForState see a count of zero, so the tree is built on
        ' the first Modified view.
        ResultTree.Nodes.Clear()

        Me._detailStatusLabel.Text = _formResources.MainResources.GetString(StringLookup.GetText(47635))
        Me.lbStatusBarLines1.Text = _formResources.MainResources.GetString(StringLookup.GetText(47666))
        Me.StatusLabel2.Text = _formResources.MainResources.GetString(StringLookup.GetText(47693))
        Me.lbL1.Text = _formResources.MainResources.GetString(StringLookup.GetText(47732))
        Me.ActionButton.Text = _formResources.MainResources.GetString(StringLookup.GetText(47759))
        Me.ActionButton.Image = _formResources.ImageResources.imgStd32.Images.Item(StringLookup.GetText(16411))
        Me.btncomp.Text = _formResources.MainResources.GetString(StringLookup.GetText(47786))
        Me.btncomp.Image = _formResources.ImageResources.imgStd32.Images.Item(StringLookup.GetText(15159))
        ' The comparison button starts hidden even though its text and image are set just above.
        Me.btncomp.Visible = False
        ' Both bars run from 0 to 100 in steps of 5. For example, twenty steps take a bar from
        ' empty to full.
        Me.OverallProgress.Minimum = 0
        Me.OverallProgress.Maximum = 100
        Me.OverallProgress.Step = 5
        Me.ItemProgress.Minimum = 0
        Me.ItemProgress.Maximum = 100
        Me.ItemProgress.Step = 5

        Me.SplitContainer4.SplitterDistance = 230

        ResultTree.ImageList = _formResources.ImageResources.imgTreeView

        ' The zoom helper wraps ResultGrid. SetTableCellZoom sets its ZoomCellOn, so it must exist
        ' before TableCellZoom is assigned; otherwise that call fails inside its Try and shows a
        ' message.
        _selectedCell = New ZoomCell(ResultGrid)

        ' The flag is cleared right after the six items are added, so only these additions are
        ' covered.
        _isComparing = True ' Makes sure event handler is not called
        With KeyDelimiterBox
            .Items.Add(StringLookup.GetText(3852))
            .Items.Add(StringLookup.GetText(47811))
            .Items.Add(StringLookup.GetText(47814))
            .Items.Add(StringLookup.GetText(24620))
            .Items.Add(StringLookup.GetText(47817))
            .Items.Add(StringLookup.GetText(47820))
        End With
        _isComparing = False

        ' Set the dockings of the tree view and the splitters
        ResultTree.Dock = DockStyle.Fill
        ' Fill docking lets all three containers share the same area. This works because
        ' UpdateViewForState never makes more than one of them visible at once.
        _mainSplitter.Dock = DockStyle.Fill
        _detailSplitter.Dock = DockStyle.Fill
        Panel4.Dock = DockStyle.Fill

        ' This is assigned last, after every control above is configured, and reapplies the stored
        ' _exportView through the ExportView property.
        ExportView = _exportView
    End Sub

#End Region

#Region "Change View"

    ''' <summary>
    ''' change the visibility of the views for the current state
    ''' </summary>
    Private Sub UpdateViewForState()
        Try

            ' Unchanged shows the main splitter. Added, Removed and Moved show the detail
            ' splitter, Modified shows Panel4, and any other value hides all three. For example,
            ' Added passes True to SetButtonMode while Removed and Moved pass False, even though
            ' all three show the same splitter.
            Select Case Me._exportView
                Case CompareState.Unchanged
                    _mainSplitter.Visible = True
                    _detailSplitter.Visible = False
                    Panel4.Visible = False
                    Me.SetButtonMode(True)
                Case CompareState.Added
                    _mainSplitter.Visible = False
                    _detailSplitter.Visible = True
                    Panel4.Visible = False
                    ' The resize logic is rerun with Nothing for both arguments when the detail
                    ' splitter becomes visible.
                    Me.OnItemProgressResize(Nothing, Nothing)
                    Me.SetButtonMode(True)
                Case CompareState.Removed
                    _mainSplitter.Visible = False
                    _detailSplitter.Visible = True
                    Panel4.Visible = False
                    Me.OnItemProgressResize(Nothing, Nothing)
                    Me.SetButtonMode(False)
                Case CompareState.Modified
                    _mainSplitter.Visible = False
                    _detailSplitter.Visible = False
                    Panel4.Visible = True
                    ' This branch does not call SetButtonMode, so the button mode left by the
                    ' previous state stays in place. The tree is built only when empty; otherwise
                    ' focus goes to the chart if it is visible, or else to the grid.
                    If ResultTree.Nodes.Count = 0 Then
                        Me.PopulateCompareTree()
                    ElseIf ResultChart.Visible Then
                        ResultChart.Focus()
                    ElseIf ResultGrid.Visible Then
                        ResultGrid.Focus()
                    End If
                Case CompareState.Moved
                    _mainSplitter.Visible = False
                    _detailSplitter.Visible = True
                    Panel4.Visible = False
                    Me.OnItemProgressResize(Nothing, Nothing)
                    Me.SetButtonMode(False)
                Case Else
                    _mainSplitter.Visible = False
                    _detailSplitter.Visible = False
                    Panel4.Visible = False
                    Me.SetButtonMode(True)
            End Select


        Catch e As Exception
            ' Unlike the handlers below, this rethrows the error wrapped with a resource message
            ' and keeps the original as the inner exception, so callers must handle it.
            Throw New Exception(_formResources.ErrorResources.GetString(StringLookup.GetText(36784)), e)
        End Try
    End Sub
#End Region

#Region "Compare Direction"

    Private Sub UpdateDirectionButton()
        ' The flag picks one of two image and caption pairs. True selects one pair and False the
        ' other, and no other state is checked.
        If Document.CompareSettings.CompareDirection1To2 Then
            Me.btnSendToPrevPeriod.Image = _formResources.ImageResources.imgStd32.Images.Item(StringLookup.GetText(19178))
            Me.btnSendToPrevPeriod.Text = _formResources.MainResources.GetString(StringLookup.GetText(47823))
        Else
            Me.btnSendToPrevPeriod.Image = _formResources.ImageResources.imgStd32.Images.Item(StringLookup.GetText(19151))
            Me.btnSendToPrevPeriod.Text = _formResources.MainResources.GetString(StringLookup.GetText(47846))

        End If
    End Sub

    ''' <summary>
    ''' Toggle the compare direction between 1 to 2 and 2 to 1
    ''' </summary>
    Private Sub OnDirectionToggleClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles btnSendToPrevPeriod.Click
        Try
            ' The setting is flipped before UpdateDirectionButton runs, so the button shows the
            ' new direction. Two clicks return to the starting direction.
            Document.CompareSettings.CompareDirection1To2 = Not Document.CompareSettings.CompareDirection1To2
            UpdateDirectionButton()
            ' refresh action status
            Document.UpdateItemState(ItemStateEnum.Changed)
        Catch ex As Exception
            ' The full exception text goes into AppGlobal.LastError and only the message is shown
            ' in an information box, so the click handler does not throw.
            AppGlobal.LastError = StringLookup.GetText(47869) & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(_formResources.ErrorResources.GetString(StringLookup.GetText(47928)), ex.Message, ""), Application.ProductName & StringLookup.GetText(1967) & _formResources.ErrorResources.GetString(StringLookup.GetText(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
#End Region


    Public Sub CopyDataToClipboard()
        ' The copy target is chosen by visibility, with the grid taking priority over the chart.
        ' If neither is visible, a key sequence is sent to whichever control has focus.
        If ResultGrid.Visible Then
            ' Data copy
            Clipboard.SetText(AppGlobal.GetClipRange(ResultGrid, False))
        ElseIf Me.ResultChart.Visible Then
            ' The chart is saved as a bitmap, while grid content goes to the clipboard as text
            ' built by GetClipRange.
            ResultChart.SaveImage(Imaging.ImageFormat.Bmp)
        Else
            SendKeys.Send(StringLookup.GetText(47983))
        End If

    End Sub

#Region "Display Property"


    ''' <summary>
    ''' The setter stores the value first and then applies it at once to the zoom helper.
    ''' </summary>
    Public Property TableCellZoom() As Boolean
        Get
            Return Me._tableCellZoom
        End Get
        Set(ByVal value As Boolean)
            Me._tableCellZoom = value
            Me.SetTableCellZoom(value)
        End Set
    End Property

    ''' <summary>
    ''' The setter only stores the value; no control changes when it is set.
    ''' </summary>
    Public Property AutoSizeColumnsOnLoad() As Boolean
        Get
            Return Me._autoSizeColumnsOnLoad
        End Get
        Set(ByVal value As Boolean)
            Me._autoSizeColumnsOnLoad = value
        End Set
    End Property

    ''' <summary>
    ''' Like AutoSizeColumnsOnLoad, this only keeps the value in its backing field.
    ''' </summary>
    Public Property MultiColumnSort() As Boolean
        Get
            Return Me._multiColumnSort
        End Get
        Set(ByVal value As Boolean)
            Me._multiColumnSort = value
        End Set
    End Property


    ''' <summary>
    ''' The value is stored and then handed to SetShowRowNumber, so it takes effect immediately.
    ''' </summary>
    Public Property ShowRowNumber() As Boolean
        Get
            Return Me._showRowNumber
        End Get
        Set(ByVal value As Boolean)
            Me._showRowNumber = value
            Me.SetShowRowNumber(value)
        End Set
    End Property

    ''' <summary>
    ''' The value is stored before SetTableWordWrap applies it, so the getter reflects the request
    ''' even if applying it fails.
    ''' </summary>
    Public Property TableWordWrap() As Boolean
        Get
            Return Me._tableWordWrap
        End Get
        Set(ByVal value As Boolean)
            Me._tableWordWrap = value
            Me.SetTableWordWrap(value)

        End Set
    End Property

    Public Property DataClipboardCopyMode() As TALBETOR.ClipboardCopyModeEnum
        Get
            Return Me._clipboardCopyMode
        End Get
        Set(ByVal value As TALBETOR.ClipboardCopyModeEnum)
            ' The field is updated before the Try, so the getter returns the new value even when
            ' the grid assignment below throws.
            Me._clipboardCopyMode = value
            Try
                Select Case value
                    ' DataAndRowHeaders adds row headers and DataAndColumnHeaders adds column
                    ' headers. DataAndAllHeaders turns the grid's own copy off, and any other value
                    ' falls back to data only.
                    Case TALBETOR.ClipboardCopyModeEnum.DataAndRowHeaders
                        Me.ResultGrid.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
                    Case TALBETOR.ClipboardCopyModeEnum.DataOnly
                        Me.ResultGrid.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataOnly
                    Case TALBETOR.ClipboardCopyModeEnum.DataAndColumnHeaders
                        Me.ResultGrid.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndColumnHeaders
                    Case TALBETOR.ClipboardCopyModeEnum.DataAndAllHeaders
                        Me.ResultGrid.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.None
                    Case Else
                        Me.ResultGrid.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataOnly ' This is a safeguard
                End Select

            Catch ex As Exception
                AppGlobal.LastError = StringLookup.GetText(47988) & ex.ToString
                MessageBox.Show(AppGlobal.ErrorFormat(_formResources.ErrorResources.GetString(StringLookup.GetText(48051)), ex.Message, ""), Application.ProductName & StringLookup.GetText(1967) & _formResources.ErrorResources.GetString(StringLookup.GetText(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End Set
    End Property

    Public Sub SetTableCellZoom(ByVal TableCellZoom As Boolean)
        Try
            ' This is public and can be called without going through the property. In that case
            ' _tableCellZoom is not updated and TableCellZoom may report a different state from
            ' the helper.
            _selectedCell.ZoomCellOn = TableCellZoom
        Catch ex As Exception
            ' Failures are recorded and shown in the same way as in the direction toggle, so a
            ' zoom change never throws to the caller.
            AppGlobal.LastError = StringLookup.GetText(48110) & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(_formResources.ErrorResources.GetString(StringLookup.GetText(48147)), ex.Message, ""), Application.ProductName & StringLookup.GetText(1967) & _formResources.ErrorResources.GetString(StringLookup.GetText(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub


#End Region


End Class
End Namespace
