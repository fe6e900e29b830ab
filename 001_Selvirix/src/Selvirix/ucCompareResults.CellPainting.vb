' Paints the compare-results grid and themes the control around it. PaintResultCell runs for each
' owner-drawn cell. It writes row numbers into the last fixed column when _showRowNumber is set.
' It then picks a named grid style from the row's compare-result text, highlighting cells that
' differ from a neighbouring row with the same data keys. ApplyBackColor colours the splitters and
' labels from the main-form settings and maps the ribbon visual style onto the grid. The checkbox
' handler copies its state into the document's compare settings and marks the document changed.
Imports C1.Win.C1FlexGrid
Imports TALBETOR

Namespace Selvirix
Partial Public Class ucCompareResults
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' These splitters and labels are recoloured together by ApplyBackColor, so a new panel or
    ''' label needs a line in both of its branches to match.
    ''' </summary>
    Friend WithEvents _mainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents _sourceLabel As System.Windows.Forms.Label
    Friend WithEvents _targetLabel As System.Windows.Forms.Label
    Friend WithEvents _detailSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents _detailStatusLabel As System.Windows.Forms.Label

    ''' <summary>
    ''' Any exception is caught and traced, so a bad cell value or a missing named style leaves that
    ''' cell with its default look instead of stopping the grid paint.
    ''' </summary>
    Private Sub PaintResultCell(ByVal sender As Object, ByVal e As OwnerDrawCellEventArgs) Handles ResultGrid.OwnerDrawCell
        Try
            Dim boolInsertChangeBackcolor As Boolean = False
            If _showRowNumber = True Then
                ' Numbers count from the first scrollable row: with one fixed row, grid row 1
                ' shows "1" and row 5 shows "5".
                If e.Row >= ResultGrid.Rows.Fixed And e.Col = ResultGrid.Cols.Fixed - 1 Then
                    Dim rowNumber As Integer = e.Row - ResultGrid.Rows.Fixed + 1
                    e.Text = rowNumber.ToString 'demonstrate assignment of .Text property
                End If
            End If

            ' The row number is set before this exit, so it still shows when colouring is skipped;
            ' row 0 and column 0 always keep their default style.
            If e.Row < 1 Or e.Col < 1 Or _skipResultColouring Then Exit Sub

            'set the color based on changes
            Select Case ResultGrid.Item(e.Row, _compareResults.CompareResultsCol).ToString
                ' Each case compares against a resource string, so the text in the compare-results
                ' column must equal the resource value exactly; text matching no case leaves the
                ' cell's default style.
                Case _formResources.MainResources.GetString("PureTan")
                    e.Style = ResultGrid.Styles("PureTan")
                Case _formResources.MainResources.GetString("PureYellow")
                    e.Style = ResultGrid.Styles("PureYellow")
                Case _formResources.MainResources.GetString("Lightyellow_Cell_Color")
                    e.Style = ResultGrid.Styles("LightYellow")
                Case _formResources.MainResources.GetString("Varying_Cell_Color")

                    ' Master rows compare with the row above and all other rows with the row
                    ' below. For example, rows 3 and 4 share data keys, row 4 is the master, and
                    ' column 6 differs: row 4 checks row 3 and row 3 checks row 4, so both cells
                    ' turn LightCyan.
                    If ResultGrid.Item(e.Row, _compareResults.SourceCol).ToString = _formResources.MainResources.GetString("Master_Tag") Then
                        ' Columns 1 to 4 never get the change highlight, whatever their values.
                        If e.Col > 4 Then
                            ' Keeps the upward comparison off row 0, the header row.
                            If e.Row > 1 Then
                                If ResultGrid.Item(e.Row, _compareResults.DataKeysCol).ToString = ResultGrid.Item(e.Row - 1, _compareResults.DataKeysCol).ToString Then
                                    If ResultGrid.Item(e.Row, e.Col).ToString <> ResultGrid.Item(e.Row - 1, e.Col).ToString Then
                                        boolInsertChangeBackcolor = True
                                    End If
                                End If
                            End If
                        End If
                        ' LightCyan marks a value that changed within a key pair, and LightBlue
                        ' marks the rest of the master row.
                        If boolInsertChangeBackcolor Then
                            e.Style = ResultGrid.Styles("LightCyan")
                        Else
                            e.Style = ResultGrid.Styles("LightBlue")
                        End If
                    Else

                        If e.Col > 4 Then
                            ' Stops the downward comparison from reading past the last grid row.
                            If e.Row < ResultGrid.Rows.Count - 1 Then
                                If ResultGrid.Item(e.Row, _compareResults.DataKeysCol).ToString = ResultGrid.Item(e.Row + 1, _compareResults.DataKeysCol).ToString Then
                                    If ResultGrid.Item(e.Row, e.Col).ToString <> ResultGrid.Item(e.Row + 1, e.Col).ToString Then
                                        boolInsertChangeBackcolor = True
                                    End If
                                End If
                            End If
                        End If
                        ' Non-master rows use LightYellow when unchanged, so the two sides of a
                        ' pair stay distinguishable.
                        If boolInsertChangeBackcolor Then
                            e.Style = ResultGrid.Styles("LightCyan")
                        Else
                            e.Style = ResultGrid.Styles("LightYellow")
                        End If
                    End If
                Case _formResources.MainResources.GetString("Unverified")
                    e.Style = ResultGrid.Styles("Unverified")

            End Select
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' AppColor is only read, never assigned. With default backgrounds on, system colours are used;
    ''' otherwise the labels and the second panels get ControlPaint.LightLight of AppColor, a much
    ''' lighter shade, while the splitters themselves get AppColor.
    ''' </summary>
    Friend Sub ApplyBackColor(ByRef AppColor As System.Drawing.Color)

        If _formResources.ApplicatonSettings.MainForm.UseDefaultControlBackground Then
            _mainSplitter.BackColor = System.Drawing.SystemColors.Control
            _detailSplitter.BackColor = _mainSplitter.BackColor
            SummaryLabel.BackColor = System.Drawing.SystemColors.ControlLight
            HeaderLabel.BackColor = System.Drawing.SystemColors.ControlLight
            _targetLabel.BackColor = System.Drawing.SystemColors.ControlLight
            _sourceLabel.BackColor = System.Drawing.SystemColors.ControlLight
            _detailStatusLabel.BackColor = System.Drawing.SystemColors.ControlLight
            _mainSplitter.Panel2.BackColor = System.Drawing.SystemColors.ControlLight
            _detailSplitter.Panel2.BackColor = System.Drawing.SystemColors.ControlLight
        Else
            _mainSplitter.BackColor = AppColor
            _detailSplitter.BackColor = _mainSplitter.BackColor
            SummaryLabel.BackColor = System.Windows.Forms.ControlPaint.LightLight(_mainSplitter.BackColor)
            HeaderLabel.BackColor = SummaryLabel.BackColor
            _targetLabel.BackColor = SummaryLabel.BackColor
            _sourceLabel.BackColor = SummaryLabel.BackColor
            _detailStatusLabel.BackColor = SummaryLabel.BackColor
            _mainSplitter.Panel2.BackColor = System.Windows.Forms.ControlPaint.LightLight(_mainSplitter.BackColor)
            _detailSplitter.Panel2.BackColor = _mainSplitter.Panel2.BackColor
        End If


        ' The grid has only Office 2007 styles, so the 2010 styles map to the matching 2007 colour
        ' and Windows7 to the blue one; any other ribbon style leaves the grid's current style
        ' unchanged.
        Select Case _formResources.ApplicatonSettings.MainForm.VisualStyle
            Case C1.Win.C1Ribbon.VisualStyle.Office2007Black
                ResultGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
            Case C1.Win.C1Ribbon.VisualStyle.Office2007Blue
                ResultGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
            Case C1.Win.C1Ribbon.VisualStyle.Office2007Silver
                ResultGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
            Case C1.Win.C1Ribbon.VisualStyle.Office2010Black
                ResultGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
            Case C1.Win.C1Ribbon.VisualStyle.Office2010Blue
                ResultGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
            Case C1.Win.C1Ribbon.VisualStyle.Office2010Silver
                ResultGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
            Case C1.Win.C1Ribbon.VisualStyle.Windows7
                ResultGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        End Select
    End Sub


    ''' <summary>
    ''' Each toggle updates the setting and flags the document as changed, even when the value
    ''' matches what was stored before.
    ''' </summary>
    Private Sub AllowMissingKeysCheckedChanged(sender As Object, e As EventArgs) Handles AllowMissingKeysCheck.CheckedChanged
        Document.CompareSettings.AllowMissingKeys = Me.AllowMissingKeysCheck.Checked

        Document.UpdateItemState(ItemStateEnum.Changed)
    End Sub

    ''' <summary>
    ''' Delegate signatures keyed by tab, group and button name strings plus a boolean state.
    ''' </summary>
    Friend Delegate Sub ExportOptions(ByVal Tab As String, State As Boolean)
    Friend Delegate Sub ButtonStateChangedHandler(ByVal Tab As String, ByVal Group As String, ByVal Button As String, State As Boolean)
    Friend Delegate Sub ExportCompletedHandler(ByVal Tab As String, ByVal Group As String, State As Boolean)
    Friend Delegate Sub ButtonStateUpdatedHandler(ByVal Tab As String, ByVal Group As String, ByVal Button As String, State As Boolean)
    Friend Delegate Sub ResultsChangedHandler(ByVal Tab As String, State As Boolean)
    Friend Delegate Sub CompareOptions2(ByVal Tab As String, ByVal Group As String, State As Boolean)
    Friend Delegate Sub ButtonStateRefreshedHandler(ByVal Tab As String, ByVal Group As String, ByVal Button As String, State As Boolean)

    ''' <summary>
    ''' Values are fixed explicitly from 0 to 4, so stored or compared integers keep their meaning
    ''' if members are reordered.
    ''' </summary>
    Friend Enum CompareState As Integer
        Unchanged = 0
        Added = 1
        Removed = 2
        Modified = 3
        Moved = 4
    End Enum
End Class
End Namespace
