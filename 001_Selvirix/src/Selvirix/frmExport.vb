' A dialog that writes a C1FlexGrid or a DataTable to a file the user picks. The caller sets
' FormResources, Grid or ExportTable, and ExportMode before showing it. Each time the form becomes
' visible, VisibleChanged shows only the option groups for the current mode. The OK handler then
' validates input and dispatches to one of four export functions by the same mode keys. Each
' function opens its own SaveFileDialog and returns True only after writing, which closes the form
' with OK; the shared fileSaver field is disposed and cleared in every Finally.
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Text
Imports C1.Win.C1FlexGrid

Namespace Selvirix
Public Class frmExport

    ''' <summary>
    ''' Set to the folder of the written file, and only after a save call has returned without
    ''' throwing.
    ''' </summary>
    Private SaveLastPath As String = ""
    ''' <summary>
    ''' Created fresh inside each export function and disposed in its Finally, so it is Nothing
    ''' between calls.
    ''' </summary>
    Private fileSaver As SaveFileDialog = Nothing

    ''' <summary>
    ''' Must be assigned before the form loads, since Load and every message box dereference it.
    ''' </summary>
    Friend FormResources As CFormResources
    ' everything must be handled outside this form
    Friend ExportFormat As String = StringLookup.GetString(7518)
    ''' <summary>
    ''' Required by the three grid-based modes; the OK handler throws (and reports) when it is
    ''' Nothing.
    ''' </summary>
    Friend Grid As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
    ''' <summary>
    ''' Required by the XML mode; ExportXML overwrites its TableName with the text box value, and
    ''' the caller keeps that change.
    ''' </summary>
    Friend ExportTable As DataTable = Nothing

    Private Sub ExportMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A Static local in an instance method is kept per form instance, so captions, icon and
        ' encoding list are set up only on the first Load of this instance.
        Static first As Boolean = True
        If first Then
            Me.Text = My.Application.Info.Title + StringLookup.GetString(6363) + FormResources.MainResources.GetString(StringLookup.GetString(6370))
            ExportTitleLabel.Text = FormResources.MainResources.GetString(StringLookup.GetString(6370))
            ExportingLabel.Text = FormResources.MainResources.GetString(StringLookup.GetString(6391))
            XmlTableNameLabel.Text = FormResources.MainResources.GetString(StringLookup.GetString(6438))
            EncodingGroup.Text = FormResources.MainResources.GetString(StringLookup.GetString(6457))
            GridOptionsGroup.Text = FormResources.MainResources.GetString(StringLookup.GetString(6492))
            FormatOptionsGroup.Text = FormResources.MainResources.GetString(StringLookup.GetString(6515))
            DelimiterOptionsGroup.Text = FormResources.MainResources.GetString(StringLookup.GetString(6542))
            XmlWriteModeGroup.Text = FormResources.MainResources.GetString(StringLookup.GetString(6575))
            XmlNamesGroup.Text = FormResources.MainResources.GetString(StringLookup.GetString(6600))
            AllDataOption.Text = FormResources.MainResources.GetString(StringLookup.GetString(6617))
            SelectedRowsOption.Text = FormResources.MainResources.GetString(StringLookup.GetString(6632))
            VisibleRowsColsOption.Text = FormResources.MainResources.GetString(StringLookup.GetString(6665))
            CommaDelimiterOption.Text = FormResources.MainResources.GetString("Comma")
            CustomDelimiterOption.Text = FormResources.MainResources.GetString(StringLookup.GetString(5769))
            TabDelimiterOption.Text = FormResources.MainResources.GetString("Tab")
            EnableEncodingCheck.Text = FormResources.MainResources.GetString(StringLookup.GetString(6716))
            AsDisplayedCheck.Text = FormResources.MainResources.GetString(StringLookup.GetString(6763))
            IncludeHeadersCheck.Text = FormResources.MainResources.GetString(StringLookup.GetString(6798))
            IncludeFreezingCheck.Text = FormResources.MainResources.GetString(StringLookup.GetString(6839))

            ExportIcon.Image = FormResources.ImageResources.img32.Images(StringLookup.GetString(6882))
            ExportingLabel.Visible = False
            ' The combo starts disabled and unchecked; chkEnableEncoding_CheckedChanged keeps its
            ' Enabled state equal to the check box.
            EncodingCombo.Enabled = False
            EnableEncodingCheck.Checked = False
            With EncodingCombo
                .Items.Clear()
                ' The encoding value later reaches Encoding.GetEncoding(String) through
                ' SelectedValue.ToString(), so the value member chosen below must produce a string
                ' that overload accepts.
                .DataSource = Encoding.GetEncodings()
                .DisplayMember = StringLookup.GetString(6895)
                .ValueMember = StringLookup.GetString(6918)
                ' Clearing the selection means that, once encoding is enabled, OK refuses to
                ' export until the user picks an entry.
                .SelectedItem = Nothing
            End With
        End If
        first = False
    End Sub

    ''' <summary>
    ''' Setting the mode does no layout; VisibleChanged reads ExportFormat when the form is shown.
    ''' </summary>
    Public Property ExportMode() As String
        Get
            Return ExportFormat
        End Get
        Set(ByVal value As String)
            ExportFormat = value
            Try
                ' The first three keys fall through empty Case branches, so only the XML key does
                ' any work here.
                Select Case ExportFormat
                    Case StringLookup.GetString(6927)
                    Case StringLookup.GetString(6938)
                    Case StringLookup.GetString(6953)
                    Case StringLookup.GetString(6962)
                        ' ExportTable must be assigned before ExportMode for this prefill to
                        ' happen; non-alphanumeric characters are stripped from the table name.
                        If Not ExportTable Is Nothing Then
                            XmlTableNameBox.Text = AppGlobal.RemoveCharacters(ExportTable.TableName, SetCharacterEnum.AlphaNumeric)
                        End If
                End Select
            Catch ex As Exception
                ' Errors are recorded and shown here rather than thrown back to the code that set
                ' the property.
                AppGlobal.LastError = StringLookup.GetString(6969) + ex.ToString()
                MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(StringLookup.GetString(7004)), ex.Message, ""), _
                                Application.ProductName + StringLookup.GetString(1967) + FormResources.ErrorResources.GetString(StringLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Set
    End Property

    Private Sub ExportGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Try
            Dim exportResult As Boolean = False
            ' Checked before any mode-specific work, so a missing encoding blocks every mode,
            ' including XML, which never uses an encoding.
            If EnableEncodingCheck.Checked And EncodingCombo.SelectedItem Is Nothing Then
                MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(7035)), _
                                FormResources.MainResources.GetString(StringLookup.GetString(7084)), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' The export functions have no Catch of their own; their exceptions, and the ones
            ' thrown below for a missing Grid or ExportTable, land in this handler's Catch.
            Select Case ExportFormat
                Case StringLookup.GetString(6927)
                    If Grid Is Nothing Then
                        Throw New Exception(StringLookup.GetString(7125))
                    End If
                    exportResult = ExportExcel()
                Case StringLookup.GetString(6938)
                    If Grid Is Nothing Then
                        Throw New Exception(StringLookup.GetString(7125))
                    End If
                    exportResult = ExportOpenXML()
                Case StringLookup.GetString(6953)
                    If Grid Is Nothing Then
                        Throw New Exception(StringLookup.GetString(7125))
                    End If
                    ' A blank custom delimiter is rejected here because ExportText would otherwise
                    ' build the separator string from the lookup suffix alone.
                    If CustomDelimiterOption.Checked And CustomDelimiterBox.Text = "" Then
                        MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(7150)), _
                                    FormResources.MainResources.GetString(StringLookup.GetString(7193)), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    Else
                        exportResult = ExportText()
                    End If
                Case StringLookup.GetString(6962)
                    ' The table name is checked before ExportTable, so an empty name is reported
                    ' even when no table was supplied.
                    If XmlTableNameBox.Text = "" Then
                        MessageBox.Show(FormResources.MainResources.GetString(StringLookup.GetString(7228)), _
                                    FormResources.MainResources.GetString(StringLookup.GetString(7277)), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    If ExportTable Is Nothing Then
                        Throw New Exception(StringLookup.GetString(7318))
                    End If
                    exportResult = ExportXML()
            End Select
            ' False means the user closed the save dialog without a file name, so the form stays
            ' open for another try.
            If exportResult Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            AppGlobal.LastError = StringLookup.GetString(7345) + ex.ToString()
            MessageBox.Show(AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(StringLookup.GetString(7386)), ex.Message, ""), _
                            Application.ProductName + StringLookup.GetString(1967) + FormResources.ErrorResources.GetString(StringLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' Runs after the early Returns too, so the progress label is never left showing.
            ExportingLabel.Visible = False
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelCommandButton.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Public Function ExportExcel() As Boolean
        Try
            fileSaver = New SaveFileDialog

            fileSaver.Filter = StringLookup.GetString(1372)
            ' FilterIndex is 1-based, so 2 preselects the second filter pair in the lookup filter
            ' string.
            fileSaver.FilterIndex = 2
            fileSaver.RestoreDirectory = True
            fileSaver.Title = FormResources.MainResources.GetString(StringLookup.GetString(1485))
            fileSaver.ShowDialog()

            ' Using the FileName check instead of the ShowDialog result treats cancel and an empty
            ' selection the same way.
            If fileSaver.FileName = "" Then
                Return False
            End If

            Dim flags As C1.Win.C1FlexGrid.FileFlags = GetFlags()
            Cursor = Cursors.WaitCursor

            ExportingLabel.Visible = True
            ' Lets the label and wait cursor paint before SaveGrid blocks the UI thread.
            Application.DoEvents()

            ' With encoding disabled, any entry still selected in the combo is ignored and the
            ' overload without an encoding is used.
            If EnableEncodingCheck.Checked AndAlso EncodingCombo.SelectedItem IsNot Nothing Then
                Grid.SaveGrid(fileSaver.FileName, FileFormatEnum.Excel, flags _
                              , Encoding.GetEncoding(EncodingCombo.SelectedValue.ToString()))
            Else
                Grid.SaveGrid(fileSaver.FileName, FileFormatEnum.Excel, flags)
            End If

            SaveLastPath = Path.GetDirectoryName(fileSaver.FileName)
            Return True
        Finally
            Cursor = Cursors.Default
            ExportingLabel.Visible = False
            ' Dispose and reset happen even when SaveGrid throws, so the next export starts with a
            ' fresh dialog.
            If fileSaver IsNot Nothing Then
                fileSaver.Dispose()
                fileSaver = Nothing
            End If
        End Try
    End Function

    Public Function ExportOpenXML() As Boolean
        Try
            fileSaver = New SaveFileDialog

            fileSaver.Filter = StringLookup.GetString(1657)
            fileSaver.FilterIndex = 1
            fileSaver.RestoreDirectory = True
            fileSaver.Title = FormResources.MainResources.GetString(StringLookup.GetString(1736))
            fileSaver.ShowDialog()

            If fileSaver.FileName = "" Then
                Return False
            End If

            Dim flags As C1.Win.C1FlexGrid.FileFlags = GetFlags()
            Cursor = Cursors.WaitCursor

            ExportingLabel.Visible = True
            Application.DoEvents()

            If EnableEncodingCheck.Checked AndAlso EncodingCombo.SelectedItem IsNot Nothing Then
                ' The same FileFormatEnum.Excel as ExportExcel; the added FileFlags.OpenXml is
                ' what distinguishes this save from the one in ExportExcel.
                Grid.SaveGrid(fileSaver.FileName, FileFormatEnum.Excel, FileFlags.OpenXml Or flags _
                              , Encoding.GetEncoding(EncodingCombo.SelectedValue.ToString()))
            Else
                Grid.SaveGrid(fileSaver.FileName, FileFormatEnum.Excel, FileFlags.OpenXml Or flags)
            End If

            SaveLastPath = Path.GetDirectoryName(fileSaver.FileName)
            Return True
        Finally
            Cursor = Cursors.Default
            ExportingLabel.Visible = False
            If fileSaver IsNot Nothing Then
                fileSaver.Dispose()
                fileSaver = Nothing
            End If
        End Try
    End Function

    Public Function ExportText() As Boolean
        Dim formatText As FileFormatEnum = Nothing, flags As FileFlags
        ' Captured before Try so the Finally can restore the grid's separators even if the dialog
        ' or the save fails.
        Dim sSepOld As String = Grid.ClipSeparators
        Try
            fileSaver = New SaveFileDialog

            fileSaver.Filter = StringLookup.GetString(1763)
            fileSaver.FilterIndex = 1
            fileSaver.RestoreDirectory = True
            fileSaver.Title = FormResources.MainResources.GetString(StringLookup.GetString(1828))
            Dim dr As DialogResult = fileSaver.ShowDialog()

            If fileSaver.FileName = "" Then
                Return False
            End If

            ' For text exports, GetFlags returns only the row scope (None, SelectedRowsOnly or
            ' VisibleOnly); the display, header and freezing options are added only in the two
            ' Excel modes.
            flags = GetFlags()

            If CommaDelimiterOption.Checked Then
                formatText = FileFormatEnum.TextComma
            ElseIf TabDelimiterOption.Checked Then
                formatText = FileFormatEnum.TextTab
            ElseIf CustomDelimiterOption.Checked Then
                formatText = FileFormatEnum.TextCustom
                ' The grid's separators are changed only for the duration of this save, with the
                ' lookup suffix appended after the user's delimiter.
                Grid.ClipSeparators = CustomDelimiterBox.Text + StringLookup.GetString(7423)
            End If
            Cursor = Cursors.WaitCursor
            ExportingLabel.Visible = True
            Application.DoEvents()
            If EnableEncodingCheck.Checked AndAlso EncodingCombo.SelectedItem IsNot Nothing Then
                Grid.SaveGrid( _
                        fileSaver.FileName, formatText, flags, Encoding.GetEncoding(EncodingCombo.SelectedValue.ToString()))
            Else
                Grid.SaveGrid(fileSaver.FileName, formatText, flags)
            End If
            SaveLastPath = Path.GetDirectoryName(fileSaver.FileName)

            Return True
        Finally
            Cursor = Cursors.Default
            ' Restored unconditionally, including when the comma or tab option left it unchanged.
            Grid.ClipSeparators = sSepOld
            ExportingLabel.Visible = False
            If fileSaver IsNot Nothing Then
                fileSaver.Dispose()
                fileSaver = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Export the datatable to xml
    ''' </summary>
    Public Function ExportXML() As Boolean
        Try
            fileSaver = New SaveFileDialog

            fileSaver.Filter = StringLookup.GetString(1849)
            fileSaver.FilterIndex = 1
            fileSaver.RestoreDirectory = True
            fileSaver.Title = FormResources.MainResources.GetString(StringLookup.GetString(1912))
            Dim dr As DialogResult = fileSaver.ShowDialog()

            If fileSaver.FileName = "" Then
                Return False
            End If
            Dim flags As C1.Win.C1FlexGrid.FileFlags = GetFlags()
            ' Renaming the table before WriteXml makes the box text the element name written for
            ' the table's rows.
            ExportTable.TableName = XmlTableNameBox.Text
            Cursor = Cursors.WaitCursor
            ExportingLabel.Visible = True
            Application.DoEvents()
            ' The write mode follows the checked radio button; with none checked, the Else branch
            ' falls back to IgnoreSchema, the same as the first option.
            If XmlIgnoreSchemaOption.Checked Then
                ExportTable.WriteXml(fileSaver.FileName, XmlWriteMode.IgnoreSchema)
            ElseIf XmlWriteSchemaOption.Checked Then
                ExportTable.WriteXml(fileSaver.FileName, XmlWriteMode.WriteSchema)
            ElseIf XmlDiffGramOption.Checked Then
                ExportTable.WriteXml(fileSaver.FileName, XmlWriteMode.DiffGram)
            Else
                ExportTable.WriteXml(fileSaver.FileName, XmlWriteMode.IgnoreSchema)
            End If
            SaveLastPath = Path.GetDirectoryName(fileSaver.FileName)
            Return True
        Finally
            Cursor = Cursors.Default
            ExportingLabel.Visible = False
            If fileSaver IsNot Nothing Then
                fileSaver.Dispose()
                fileSaver = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Runs on every show, so a caller can change ExportMode between showings and get a fresh
    ''' layout.
    ''' </summary>
    Private Sub ExportMode_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ExportingLabel.Visible = False
            Select Case ExportFormat
                Case StringLookup.GetString(6927)
                    ExportTitleLabel.Text = FormResources.MainResources.GetString(StringLookup.GetString(1485))
                    ExportIcon.Image = FormResources.ImageResources.img32.Images(StringLookup.GetString(7426))
                    GridOptionsGroup.Visible = True
                    XmlWriteModeGroup.Visible = False
                    FormatOptionsGroup.Visible = True
                    DelimiterOptionsGroup.Visible = False
                    EncodingGroup.Visible = True
                    XmlNamesGroup.Visible = False
                    ' The progress label sits 90 pixels below the top of the last visible group,
                    ' e.g. an EncodingGroup at Y=200 puts it at 290.
                    ExportingLabel.Location = New Point(ExportingLabel.Location.X, EncodingGroup.Location.Y + 90)
                Case StringLookup.GetString(6938)
                    ExportTitleLabel.Text = FormResources.MainResources.GetString(StringLookup.GetString(1736))
                    ExportIcon.Image = FormResources.ImageResources.img32.Images(StringLookup.GetString(7426))
                    GridOptionsGroup.Visible = True
                    XmlWriteModeGroup.Visible = False
                    FormatOptionsGroup.Visible = True
                    DelimiterOptionsGroup.Visible = False
                    EncodingGroup.Visible = True
                    XmlNamesGroup.Visible = False
                    ExportingLabel.Location = New Point(ExportingLabel.Location.X, EncodingGroup.Location.Y + 90)
                Case StringLookup.GetString(6953)
                    ExportTitleLabel.Text = FormResources.MainResources.GetString(StringLookup.GetString(1828))
                    ExportIcon.Image = FormResources.ImageResources.img32.Images(StringLookup.GetString(7453))
                    GridOptionsGroup.Visible = True
                    XmlWriteModeGroup.Visible = False
                    FormatOptionsGroup.Visible = False
                    DelimiterOptionsGroup.Visible = True
                    EncodingGroup.Visible = True
                    XmlNamesGroup.Visible = False
                    ExportingLabel.Location = New Point(ExportingLabel.Location.X, EncodingGroup.Location.Y + 90)
                Case StringLookup.GetString(6962)
                    ExportTitleLabel.Text = FormResources.MainResources.GetString(StringLookup.GetString(7476))
                    ExportIcon.Image = FormResources.ImageResources.img32.Images(StringLookup.GetString(7495))
                    GridOptionsGroup.Visible = False
                    XmlWriteModeGroup.Visible = True
                    FormatOptionsGroup.Visible = False
                    DelimiterOptionsGroup.Visible = False
                    EncodingGroup.Visible = False
                    XmlNamesGroup.Visible = True
                    ' The XML layout anchors on XmlNamesGroup, because the encoding group is
                    ' hidden in this mode.
                    ExportingLabel.Location = New Point(ExportingLabel.Location.X, XmlNamesGroup.Location.Y + 90)
            End Select
            ' Sizes the form to end 101 pixels below the label; continuing the example, 290 gives
            ' a height of 391. An unmatched mode keeps the previous layout but still recomputes
            ' the height.
            Me.Height = ExportingLabel.Location.Y + 101
        End If
    End Sub

    ''' <summary>
    ''' Builds the FileFlags for grid saves: first the row scope from the three radio buttons (None
    ''' when none is checked), then extra formatting flags for the Excel and Open XML modes only.
    ''' </summary>
    Private Function GetFlags() As C1.Win.C1FlexGrid.FileFlags
        Dim flags As C1.Win.C1FlexGrid.FileFlags = Nothing
        If AllDataOption.Checked Then
            flags = FileFlags.None
        ElseIf SelectedRowsOption.Checked Then
            flags = FileFlags.SelectedRowsOnly
        ElseIf VisibleRowsColsOption.Checked Then
            flags = FileFlags.VisibleOnly
        Else
            flags = FileFlags.None
        End If
        Select Case ExportFormat
            ' For example, VisibleOnly with AsDisplayed checked and freezing unchecked yields
            ' VisibleOnly Or AsDisplayed Or NoFreezing in these modes, but plain VisibleOnly in
            ' text mode.
            Case StringLookup.GetString(6927), StringLookup.GetString(6938)
                If AsDisplayedCheck.Checked Then
                    flags = flags Or FileFlags.AsDisplayed
                End If
                If IncludeHeadersCheck.Checked Then flags = flags Or FileFlags.IncludeFixedCells
                ' The check box has inverted sense: leaving it unchecked adds NoFreezing.
                If Not IncludeFreezingCheck.Checked Then flags = flags Or FileFlags.NoFreezing
        End Select
        Return flags
    End Function

    ''' <summary>
    ''' The Comma and Tab handlers hide the custom delimiter box when their button becomes checked;
    ''' the Custom handler shows the box exactly while Custom is checked.
    ''' </summary>
    Private Sub CommaDelimiterOption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommaDelimiterOption.CheckedChanged
        CustomDelimiterBox.Visible = Not CommaDelimiterOption.Checked
    End Sub
    Private Sub TabDelimiterOption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabDelimiterOption.CheckedChanged
        CustomDelimiterBox.Visible = Not TabDelimiterOption.Checked
    End Sub
    Private Sub CustomDelimiterOption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomDelimiterOption.CheckedChanged
        CustomDelimiterBox.Visible = CustomDelimiterOption.Checked
    End Sub

    ''' <summary>
    ''' Only Enabled is toggled here; the selection is kept, and the export functions also test the
    ''' check box before using it.
    ''' </summary>
    Private Sub chkEnableEncoding_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableEncodingCheck.CheckedChanged
        EncodingCombo.Enabled = EnableEncodingCheck.Checked
    End Sub
    ''' <summary>
    ''' Typed keys go through AppGlobal.SetCharacter with the same AlphaNumeric setting the
    ''' ExportMode setter uses to clean the prefilled name.
    ''' </summary>
    Private Sub txtXMLTableName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles XmlTableNameBox.KeyPress
        AppGlobal.SetCharacter(SetCharacterEnum.AlphaNumeric, e)
    End Sub

End Class
End Namespace
