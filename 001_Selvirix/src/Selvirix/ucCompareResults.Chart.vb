' Draws the latest comparison counts as a chart and wires it back to the result tree, the grid and
' the status area of the same control. BuildChart turns the non-negative counts in _compareResults
' into one series with one x-axis value label per count, and ChartShowTooltip and ChartClickSelect
' later read those labels back by position or by text. ResetChart turns the legend off, and the
' tooltip format depends on whether the legend is visible. ShowStatus fills the status label,
' button image and details box from a numeric state. Ctrl+C on the chart or grid copies the chart
' image or the grid selection, and HandleLoad starts a comparison unless the document's step is
' locked.
Namespace Selvirix
Partial Public Class ucCompareResults
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Its KeyDown, MouseClick and ShowTooltip events are handled below, and BuildChart assumes the
    ''' chart has at least one chart group, since it always uses ChartGroups(0).
    ''' </summary>
    Friend WithEvents ResultChart As C1.Win.C1Chart.C1Chart
    Friend WithEvents ActionButton2 As System.Windows.Forms.Button
    Friend WithEvents DetailsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label

#Region "  Chart  "

    ''' <summary>
    '''   Sets up the chart config.
    ''' </summary>
    Private Sub BuildChart()
        ' Takes the current header font's name and style, changing only the size to 18.
        Dim fntTitle As New Font(ResultChart.Header.Style.Font.Name, 18, ResultChart.Header.Style.Font.Style)

        With ResultChart
            ' Clearing the series and, below, the axis value labels lets BuildChart run again
            ' without old points or labels staying on the chart.
            .ChartGroups(0).ChartData.SeriesList.Clear()
            ResultChart.ChartArea.Visible = True
            .BackgroundImage = Nothing
            .ColorGeneration = C1.Win.C1Chart.ColorGeneration.ColorSchemePastel

            .ToolTip.Enabled = True
            .Legend.Visible = True
            .Header.Style.Font = fntTitle

            ' Axis titles are blanked because the x-axis is labelled only through the value labels
            ' added for each point.
            .ChartArea.AxisX.Text = ""
            .ChartArea.AxisY.Text = ""
            .ChartArea.AxisX.ValueLabels.Clear()

            ' The footer is hidden here and is shown again only in the no-data branch, where it
            ' holds the message.
            .Footer.Visible = False
        End With

        If _compareResults.HasDataResults Then
            ' lngValues counts the categories to plot, and lngValueIndex is the next free point
            ' slot, which also sets the x position (slot plus one).
            Dim lngValues As Int32 = 0
            Dim lngValueIndex As Int32 = 0
            Dim dsSeries1 As C1.Win.C1Chart.ChartDataSeries

            'add the series
            dsSeries1 = ResultChart. _
                ChartGroups(0).ChartData.SeriesList.AddNewSeries()
            ' The series label appears in the legend and, while the legend is visible, at the
            ' start of each tooltip.
            dsSeries1.Label = _compareResults.CompareLabel
            'config x axis
            With ResultChart.ChartArea.AxisX
                ' With value-label annotation the x-axis shows the text added for each point
                ' instead of numbers, and automatic minor ticks are turned off.
                .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
                .AutoMinor = False
            End With

            'determine total number of values
            If _compareResults.EqualCount > -1 Then
                ' A count of -1 leaves its category out, while 0 is still plotted. Example: if
                ' only ErrorCount is -1, lngValues ends at 6.
                lngValues += 1
            End If
            If _compareResults.Source1OnlyCount > -1 Then
                lngValues += 1
            End If
            If _compareResults.Source2OnlyCount > -1 Then
                lngValues += 1
            End If
            If _compareResults.UnequalCount > -1 Then
                lngValues += 1
            End If
            If _compareResults.ErrorCount > -1 Then
                lngValues += 1
            End If
            If _compareResults.Source1RowCount > -1 Then
                lngValues += 1
            End If
            If _compareResults.Source2RowCount > -1 Then
                lngValues += 1
            End If

            ' The point arrays are sized before any X or Y is written by index, so the checks in
            ' this block and the next must match. A new category has to be added to both, or the
            ' writes overrun or leave unused points.
            dsSeries1.PointData.Length = lngValues

            ' Present categories take consecutive slots in a fixed order. Example: Equal = 10,
            ' Source1Only = -1, Source2Only = 3 puts Equal at X=1 and Source2Only at X=2, each
            ' with a localized value label at that same X.
            With dsSeries1
                'add data
                If _compareResults.EqualCount > -1 Then
                    .X(lngValueIndex) = lngValueIndex + 1
                    .Y(lngValueIndex) = _compareResults.EqualCount
                    ResultChart.ChartArea.AxisX.ValueLabels. _
                        Add(lngValueIndex + 1, _formResources.MainResources.GetString("Tree.Results.Compare.Label.Equal"))
                    lngValueIndex += 1
                End If
                If _compareResults.Source1OnlyCount > -1 Then
                    .X(lngValueIndex) = lngValueIndex + 1
                    .Y(lngValueIndex) = _compareResults.Source1OnlyCount
                    ResultChart.ChartArea.AxisX.ValueLabels. _
                        Add(lngValueIndex + 1, _formResources.MainResources.GetString("Tree.Results.Compare.Label.Source1Only"))
                    lngValueIndex += 1
                End If
                If _compareResults.Source2OnlyCount > -1 Then
                    .X(lngValueIndex) = lngValueIndex + 1
                    .Y(lngValueIndex) = _compareResults.Source2OnlyCount
                    ResultChart.ChartArea.AxisX.ValueLabels. _
                        Add(lngValueIndex + 1, _formResources.MainResources.GetString("Tree.Results.Compare.Label.Source2Only"))
                    lngValueIndex += 1
                End If
                If _compareResults.UnequalCount > -1 Then
                    .X(lngValueIndex) = lngValueIndex + 1
                    .Y(lngValueIndex) = _compareResults.UnequalCount
                    ResultChart.ChartArea.AxisX.ValueLabels. _
                        Add(lngValueIndex + 1, _formResources.MainResources.GetString("Tree.Results.Compare.Label.Unequal"))
                    lngValueIndex += 1
                End If
                If _compareResults.ErrorCount > -1 Then
                    .X(lngValueIndex) = lngValueIndex + 1
                    .Y(lngValueIndex) = _compareResults.ErrorCount
                    ResultChart.ChartArea.AxisX.ValueLabels. _
                        Add(lngValueIndex + 1, _formResources.MainResources.GetString("Tree.Results.Compare.Label.Error"))
                    lngValueIndex += 1
                End If
                If _compareResults.Source1RowCount > -1 Then
                    .X(lngValueIndex) = lngValueIndex + 1
                    .Y(lngValueIndex) = _compareResults.Source1RowCount
                    ResultChart.ChartArea.AxisX.ValueLabels. _
                        Add(lngValueIndex + 1, _formResources.MainResources.GetString("Tree.Results.Compare.Label.Source1Rows"))
                    lngValueIndex += 1
                End If
                If _compareResults.Source2RowCount > -1 Then
                    .X(lngValueIndex) = lngValueIndex + 1
                    .Y(lngValueIndex) = _compareResults.Source2RowCount
                    ResultChart.ChartArea.AxisX.ValueLabels. _
                        Add(lngValueIndex + 1, _formResources.MainResources.GetString("Tree.Results.Compare.Label.Source2Rows"))
                    lngValueIndex += 1
                End If

                ' The gradient fill applies to every point of the single series.
                .FillStyle.Color1 = Color.SteelBlue
                .FillStyle.Color2 = Color.WhiteSmoke
                .FillStyle.FillType = C1.Win.C1Chart.FillTypeEnum.Gradient
                .FillStyle.HatchStyle = C1.Win.C1Chart.HatchStyleEnum.DarkVertical
                .FillStyle.GradientStyle = C1.Win.C1Chart.GradientStyleEnum.Vertical
            End With

            'config y axis
            With ResultChart.ChartArea.AxisY
                ' Plain numeric y-axis annotation is used for the counts.
                .AnnoFormat = C1.Win.C1Chart.FormatEnum.Numeric
            End With
        Else
            'no data, so erase chart
            ResultChart.ChartArea.Visible = False
            ' With no data the plot area is hidden, and the footer shows a localized message over
            ' a centered image.
            ResultChart.Footer.Visible = True
            ResultChart.Footer.Text = _formResources.MainResources.GetString("Tree.Results.Compare.Error.NoChart")
            ResultChart.BackgroundImage = My.Resources.Flag_Green192
            ResultChart.BackgroundImageLayout = ImageLayout.Center
        End If
    End Sub

    ''' <summary>
    '''   Resets the chart series display and hides the legend.
    ''' </summary>
    Private Sub ResetChart()
        ' Sets every series back to shown and hides the legend. After this, tooltips drop the
        ' series-label prefix because ChartShowTooltip checks Legend.Visible.
        With ResultChart
            For Each Series As C1.Win.C1Chart.ChartDataSeries In .ChartGroups(0).ChartData.SeriesList
                Series.Display = C1.Win.C1Chart.SeriesDisplayEnum.Show
            Next
            .Header.Text = _formResources.MainResources.GetString("Tree.Results.Compare.Chart")
            .Legend.Visible = False
        End With
    End Sub

    ''' <summary>
    '''   Saves the chart image to the clipboard.
    ''' </summary>
    Private Sub ChartKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ResultChart.KeyDown
        Try
            ' Only Ctrl+C does anything here; every other key is left to the chart.
            If e.Control Then
                Select Case e.KeyCode
                    Case Keys.C 'copy to clipboard
                        Me.ResultChart.SaveImage(Imaging.ImageFormat.Bmp)
                End Select
            End If
        Finally
        End Try
    End Sub

    ''' <summary>
    '''   Select the corresponding tree node when user clicks the chart.
    ''' </summary>
    Private Sub ChartClickSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ResultChart.MouseClick
        Dim index As Int32
        Dim group As Int32
        Dim series As Int32

        ' The click position is resolved with focus on the Y coordinate into three out values. The
        ' code uses the second as a position in the x-axis value labels and treats a third value
        ' of 0 as a hit on a point.
        ResultChart.ChartGroups(0).CoordToDataIndex(e.X, e.Y, C1.Win.C1Chart.CoordinateFocusEnum.YCoord, _
                                                    series, group, index)
        If index = 0 Then
            ' The clicked label's text is matched against the same localized strings BuildChart
            ' used. Changing a label's resource text therefore changes both the chart and this
            ' matching.
            Select Case ResultChart.ChartArea.AxisX.ValueLabels.Item(group).Text
                Case _formResources.MainResources.GetString("Tree.Results.Compare.Label.Equal")
                    ' Each path runs through keyed tree nodes. The last key is the untranslated
                    ' resource key name, so the tree must have been built with those keys or
                    ' Nodes.Item returns no node.
                    ResultTree.SelectedNode = _
                        ResultTree.Nodes.Item(Compare.StringLookup.GetString(49024)).Nodes.Item(Compare.StringLookup.GetString(43431)).Nodes.Item("Tree.Results.Compare.Label.Equal")
                Case _formResources.MainResources.GetString("Tree.Results.Compare.Label.Source1Only")
                    ResultTree.SelectedNode = _
                        ResultTree.Nodes.Item(Compare.StringLookup.GetString(49024)).Nodes.Item(Compare.StringLookup.GetString(43431)).Nodes.Item("Tree.Results.Compare.Label.Source1Only")
                Case _formResources.MainResources.GetString("Tree.Results.Compare.Label.Source2Only")
                    ResultTree.SelectedNode = _
                        ResultTree.Nodes.Item(Compare.StringLookup.GetString(49024)).Nodes.Item(Compare.StringLookup.GetString(43431)).Nodes.Item("Tree.Results.Compare.Label.Source2Only")
                Case _formResources.MainResources.GetString("Tree.Results.Compare.Label.Unequal")
                    ResultTree.SelectedNode = _
                        ResultTree.Nodes.Item(Compare.StringLookup.GetString(49024)).Nodes.Item(Compare.StringLookup.GetString(43431)).Nodes.Item("Tree.Results.Compare.Label.Unequal")
                Case _formResources.MainResources.GetString("Tree.Results.Compare.Label.Error")
                    ' The Error case puts the resource key at the middle level instead of at the
                    ' leaf, unlike the other categories.
                    ResultTree.SelectedNode = _
                        ResultTree.Nodes.Item(Compare.StringLookup.GetString(49024)).Nodes.Item("Tree.Results.Compare.Label.Error").Nodes.Item(Compare.StringLookup.GetString(48209))
                Case _formResources.MainResources.GetString("Tree.Results.Compare.Label.Source1Rows")
                    ' Both row-count categories go through a different middle node than the
                    ' equal/unequal/only categories.
                    ResultTree.SelectedNode = _
                        ResultTree.Nodes.Item(Compare.StringLookup.GetString(49024)).Nodes.Item(Compare.StringLookup.GetString(49209)).Nodes.Item("Tree.Results.Compare.Label.Source1Rows")
                Case _formResources.MainResources.GetString("Tree.Results.Compare.Label.Source2Rows")
                    ResultTree.SelectedNode = _
                        ResultTree.Nodes.Item(Compare.StringLookup.GetString(49024)).Nodes.Item(Compare.StringLookup.GetString(49209)).Nodes.Item("Tree.Results.Compare.Label.Source2Rows")
            End Select
        End If

    End Sub

    Private Sub ChartShowTooltip(ByVal sender As Object, ByVal e As C1.Win.C1Chart.ShowTooltipEventArgs) Handles ResultChart.ShowTooltip
        Try
            ' The tooltip is built only when a group, series and point are all under the cursor,
            ' which each index being above -1 shows. Any exception is caught below and ignored, so
            ' the default tooltip text stays.
            If e.GroupIndex > -1 And e.SeriesIndex > -1 And e.PointIndex > -1 Then
                ' A new CultureInfo is built from the UI culture's name so its NumberFormat can be
                ' changed. Decimal digits are set to 0 to match the whole-number counts.
                Dim fmtNumber As Globalization.NumberFormatInfo = _
                    New Globalization.CultureInfo(System.Threading.Thread.CurrentThread.CurrentUICulture.Name).NumberFormat
                fmtNumber.NumberDecimalDigits = 0

                With ResultChart
                    ' With the legend visible the tooltip reads "series label: category=value",
                    ' for example "Run A: Equal=42". Otherwise it reads "Equal=42". The point
                    ' index also indexes the value labels, which works because BuildChart adds
                    ' exactly one label per point, in order.
                    If .Legend.Visible Then
                        e.TooltipText = _
                            .ChartGroups(0).ChartData.SeriesList.Item(e.SeriesIndex).Label & _
                        ": " & _
                            .ChartArea.AxisX.ValueLabels.Item(e.PointIndex).Text & _
                        "=" & _
                            DirectCast(.ChartGroups(e.GroupIndex). _
                            ChartData.SeriesList.Item(e.SeriesIndex).Y(e.PointIndex), Int32). _
                                ToString("D", fmtNumber)
                    Else
                        e.TooltipText = _
                            .ChartArea.AxisX.ValueLabels.Item(e.PointIndex).Text & _
                        "=" & _
                        DirectCast(.ChartGroups(e.GroupIndex). _
                                ChartData.SeriesList.Item(e.SeriesIndex).Y(e.PointIndex), Int32).ToString("D", fmtNumber)
                    End If
                End With
            End If
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

#End Region

    ''' <summary>
    '''   Runs the comparison when the control loads, unless the step is locked.
    ''' </summary>
    Private Sub HandleLoad(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' RunComparison(True) is skipped while the document's step is locked, so loading never
            ' starts a run then.
            If Not Document.IsStepLocked Then
                Document.RunComparison(True)
            End If
        Catch ex As Exception
            ' The full exception text goes to AppGlobal.LastError, while the message box shows
            ' only ex.Message inside a localized error template, with an informational icon.
            AppGlobal.LastError = Compare.StringLookup.GetString(44392) & ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(_formResources.ErrorResources.GetString(Compare.StringLookup.GetString(44441)), ex.Message, ""), _
                Application.ProductName & Compare.StringLookup.GetString(1967) & _formResources.ErrorResources.GetString(Compare.StringLookup.GetString(4793)), _
                MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

#Region "  Status  "

    ''' <summary>
    '''   Sets the status message.
    ''' </summary>
    ''' <param name="lngType">Status type.</param>
    ''' <param name="strMessage">User can specify a custom message to override the built-in one.</param>
    Friend Sub ShowStatus(ByVal lngType As Int32, Optional ByVal strMessage As String = "")
        ' Types 0 and 1 set the same image and texts, and type 2 sets the error state. Any other
        ' value leaves the current status unchanged, so only a custom message can change the
        ' details box then.
        Select Case lngType
            Case 0 'never run
                ActionButton2.Image = _formResources.ImageResources.imgStd16.Images(Compare.StringLookup.GetString(3344))
                StatusLabel.Text = _formResources.MainResources.GetString("Label.Name.NotYetRun")
                DetailsTextBox.Text = _formResources.MainResources.GetString("Info.Nothing")
            Case 1 'run, no error
                ActionButton2.Image = _formResources.ImageResources.imgStd16.Images(Compare.StringLookup.GetString(3344))
                StatusLabel.Text = _formResources.MainResources.GetString("Label.Name.NotYetRun")
                DetailsTextBox.Text = _formResources.MainResources.GetString("Info.Nothing")
            Case 2 'error
                ActionButton2.Image = _formResources.ImageResources.imgStd16.Images(Compare.StringLookup.GetString(3475))
                StatusLabel.Text = _formResources.MainResources.GetString("Label.Name.ErrorOccurred")
                DetailsTextBox.Text = _
                    _formResources.MainResources.GetString("Error.ComparisonFailed")
                ' The last-run time is added only when a results object exists, so a failure
                ' before any results were made shows just the failure text.
                If _compareResults IsNot Nothing Then
                    DetailsTextBox.Text &= _
                        Environment.NewLine & _
                        _formResources.MainResources.GetString("Info.LastRunOn") & Environment.NewLine & _
                        _compareResults.LastRun.ToString
                End If
        End Select

        ' A non-empty custom message replaces the details text for any status type, including the
        ' last-run text added for type 2.
        If strMessage <> "" Then
            DetailsTextBox.Text = _
                strMessage
        End If
    End Sub

#End Region

    ''' <summary>
    '''   Copies the selected values to the clipboard.
    ''' </summary>
    Private Sub GridKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ResultGrid.KeyDown
        ' Keeps the grid's copy mode so the single-cell path can switch it for one copy and then
        ' put it back.
        Dim enumOldClipboardMode As C1.Win.C1FlexGrid.ClipboardCopyModeEnum

        Try
            If e.Control Then
                Select Case e.KeyCode
                    Case Keys.C, Keys.X
                        ' Ctrl+C and Ctrl+X both copy a single cell, and neither clears any cell.
                        enumOldClipboardMode = ResultGrid.ClipboardCopyMode

                        'determine operation
                        If ResultGrid.Selection.IsSingleCell Then
                            'when selection is a single cell, we use the current value
                            ResultGrid.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataOnly
                            ' A single cell is copied in DataOnly mode and the earlier mode is
                            ' restored right after, so other copies keep the grid's own setting.
                            ResultGrid.Copy()
                            ResultGrid.ClipboardCopyMode = enumOldClipboardMode
                            e.SuppressKeyPress = True
                        Else
                            ' For a multi-cell selection only Ctrl+C is handled:
                            ' AppGlobal.GetClipRange builds the clipboard text from the grid with
                            ' False as its flag, and Ctrl+X gets no handling here and is not
                            ' suppressed.
                            If e.KeyCode = Keys.C Then
                                Clipboard.SetText(AppGlobal.GetClipRange(ResultGrid, False))
                                ' Suppressing the key press stops the grid from also handling
                                ' Ctrl+C after the clipboard has been set.
                                e.SuppressKeyPress = True
                            End If
                        End If
                End Select
            End If
        Finally
            'do nothing
        End Try
    End Sub

End Class
End Namespace
