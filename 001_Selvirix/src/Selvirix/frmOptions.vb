' An options dialog in which three radio buttons pick which section of
' Resources.ApplicatonSettings (MainForm, Data or Compare) the property grid edits in place.
' Resources must be assigned before the form loads, because Load and every handler read strings,
' images and settings through it. Grid edits and the two reset buttons set a per-section applied
' flag that stays readable after the form closes. Reset restores defaults only for the section on
' show, and Reset All restores all three. Each handler catches its own exceptions, stores the full
' text in AppGlobal.LastError and shows only the message.
Option Strict On
Option Explicit On
Imports C1.Win.C1Ribbon

Namespace Selvirix
Public Class frmOptions

    '----------------------------------------------------------------------------
    'globals
    '-----------------------------------------------------------------------------------------------
    'main form resources generic for localizaton
    '-----------------------------------------------------------------------------------------------
    Friend Resources As CFormResources = Nothing
    '-----------------------------------------------------------------------------------------------
    'flags
    '-----------------------------------------------------------------------------------------------
    Friend GeneralApplied As Boolean = False
    ''' <summary>
    ''' Each flag is set only by an edit or reset of its section and is never cleared in this class,
    ''' so it reports any change made since the form was created, even one that was later reset.
    ''' </summary>
    Friend DataApplied As Boolean = False
    Friend CompareApplied As Boolean = False

    '-----------------------------------------------------------------------------------------------
    'form load
    '-----------------------------------------------------------------------------------------------
    Private Sub Optionsform_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        'Copy localized resource string into main form text field
        Me.Text = My.Application.Info.Title & LINE_BREAK & LINE_BREAK & Resources.MainResources.GetString(STR_OPTIONSFORM_TITLE)
        '------------------------------------------------------------------------------
        '       initialize variables
        '------------------------------------------------------------------------------
        GeneralRadio.Text = Resources.MainResources.GetString(STR_OPTIONSFORM_TAB1)
        ' The resource IDs do not follow the radio order: the data explorer label takes the TAB3
        ' string and the compare label takes TAB2.
        DataExplorerRadio.Text = Resources.MainResources.GetString(STR_OPTIONSFORM_TAB3)
        CompareRadio.Text = Resources.MainResources.GetString(STR_OPTIONSFORM_TAB2)

        ' This image stays only when GeneralRadio is not checked at load, because the call below
        ' replaces it with the Settings image when it is; passing Nothing as sender and event args
        ' works because the handler reads neither.
        GroupPicture.Image = Resources.ImageResources.img32.Images("Options")
        'set initial text
        GeneralRadio_CheckedChanged(Nothing, Nothing)
    End Sub

    '-----------------------------------------------------------------------------------------------
    'tab1 - general options
    '-----------------------------------------------------------------------------------------------
    Private Sub GeneralRadio_CheckedChanged(sender As Object, e As System.EventArgs) Handles GeneralRadio.CheckedChanged
        ' CheckedChanged fires both when this radio is checked and when it is unchecked, so the If
        ' below limits the work to the radio being selected and ignores the unchecked case.
        Try
            'get tab text
            If GeneralRadio.Checked Then
                ' The header is the radio caption, two line breaks and the localized options
                ' title.
                GroupLabel.Text = GeneralRadio.Text & LINE_BREAK & LINE_BREAK & Resources.MainResources.GetString(STR_OPTIONSFORM_TITLE)
                ' The header image switches from the img32 list used at load to the imgStd32 list.
                GroupPicture.Image = Resources.ImageResources.imgStd32.Images("Settings")
                '-----------------------------------------------------------------------------------------------
                'make fresh properties category grid object and sort
                '-----------------------------------------------------------------------------------------------
                OptionsGrid.SelectedObject = Resources.ApplicatonSettings.MainForm
            End If
        Catch ex As Exception
            ' On failure the grid keeps whatever object it showed before, and the dialog is shown
            ' with the Information icon, not the Error icon.
            AppGlobal.LastError = "Error:" & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(Resources.ErrorResources.GetString(ERR_OPTIONTYPE_ACCESS_FORM), ex.Message, ""), Application.ProductName _
                            & LINE_BREAK & LINE_BREAK & Resources.ErrorResources.GetString(STR_SELVIRIX), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub
    '-----------------------------------------------------------------------------------------------
    'tab2 - data explorer options
    '-----------------------------------------------------------------------------------------------
    Private Sub DataExplorerRadio_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles DataExplorerRadio.CheckedChanged
        ' The same pattern as the general handler, but the grid shows the Data settings object, so
        ' edits write straight into it.
        Try
            'get tab text
            If DataExplorerRadio.Checked Then
                ' The header text is built the same way for each section, with only the radio
                ' caption changing.
                GroupLabel.Text = DataExplorerRadio.Text & LINE_BREAK & LINE_BREAK & Resources.MainResources.GetString(STR_OPTIONSFORM_TITLE)
                GroupPicture.Image = Resources.ImageResources.imgStd32.Images("Database")
                '-----------------------------------------------------------------------------------------------
                'make fresh properties category grid object and sort
                '-----------------------------------------------------------------------------------------------
                OptionsGrid.SelectedObject = Resources.ApplicatonSettings.Data
            End If
        Catch ex As Exception
            ' The data section has its own error string, so the user can tell which section
            ' failed.
            AppGlobal.LastError = "Error:" & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(Resources.ErrorResources.GetString(ERR_OPTIONTYPE_ACCESS_DATA), ex.Message, ""), Application.ProductName _
                            & LINE_BREAK & LINE_BREAK & Resources.ErrorResources.GetString(STR_SELVIRIX), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    '-----------------------------------------------------------------------------------------------
    'tab3 - compare options
    '-----------------------------------------------------------------------------------------------
    Private Sub CompareRadio_CheckedChanged(sender As Object, e As System.EventArgs) Handles CompareRadio.CheckedChanged
        ' The same pattern again, this time for the Compare settings object.
        Try
            'tab
            If CompareRadio.Checked Then
                GroupLabel.Text = CompareRadio.Text & LINE_BREAK & LINE_BREAK & Resources.MainResources.GetString(STR_OPTIONSFORM_TITLE)
                ' Unlike the other sections, the image key is the STR_OPTIONSFORM_TAB2 constant
                ' itself, not a literal, so the lookup uses whatever value that constant holds.
                GroupPicture.Image = Resources.ImageResources.imgStd32.Images(STR_OPTIONSFORM_TAB2)

                '-----------------------------------------------------------------------------------------------
                'make fresh properties category grid object and sort
                '-----------------------------------------------------------------------------------------------

                OptionsGrid.SelectedObject = Resources.ApplicatonSettings.Compare
            End If
        Catch ex As Exception
            AppGlobal.LastError = "Error:" & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(Resources.ErrorResources.GetString(ERR_OPTIONTYPE_ACCESS_COMPARE), ex.Message, ""), Application.ProductName _
                            & LINE_BREAK & LINE_BREAK & Resources.ErrorResources.GetString(STR_SELVIRIX), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Closing does not clear the applied flags, so the code that opened the form can still read
    ''' them afterward.
    ''' </summary>
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        'close options
        Me.Close()
    End Sub

    '-----------------------------------------------------------------------------------------------
    'category property grid properties
    '-----------------------------------------------------------------------------------------------
    Private Sub PropertyGridDoubleClickForcesSort(sender As Object, e As EventArgs) Handles OptionsGrid.PropertySortChanged
        'solves problem where doubleclick appears broken...sort setting is uses binary twice, put back
        If (OptionsGrid.PropertySort = PropertySort.CategorizedAlphabetical) Then
            ' Setting PropertySort here raises PropertySortChanged again, but on that second call
            ' the condition is false, so the handler does not loop.
            OptionsGrid.PropertySort = PropertySort.Categorized
        End If
    End Sub
    '-----------------------------------------------------------------------------------------------
    'refresh main grid column and table settings when form display settings are changed
    '-----------------------------------------------------------------------------------------------
    Private Sub pgOptions_PropertyValueChanged(ByVal o As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles OptionsGrid.PropertyValueChanged
        ' The grid has already written the new value into the settings object; this only records
        ' which section changed. The checks run in the order General, Data, Compare and stop at
        ' the first checked radio; if none is checked, nothing is flagged.
        Try
            'prepare refresh flag for all tabs
            'main tab on options page
            If GeneralRadio.Checked Then
                GeneralApplied = True
                Return
            End If
            If DataExplorerRadio.Checked Then
                DataApplied = True
                Return
            End If
            If CompareRadio.Checked Then
                CompareApplied = True
                Return
            End If
        Catch ex As Exception
            AppGlobal.LastError = "Error:" & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(Resources.ErrorResources.GetString(ERR_OPTIONTYPE_CHANGE), ex.Message, ""), Application.ProductName _
                            & LINE_BREAK & LINE_BREAK & Resources.ErrorResources.GetString(STR_SELVIRIX), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    '------------------------------------------------------------------------------
    'reset display settings
    '------------------------------------------------------------------------------
    Private Sub btnOptionsReset_Click(sender As System.Object, e As System.EventArgs) Handles ResetButton.Click
        ' Only the section whose radio is checked is reset; each branch returns so that at most
        ' one section is touched.
        Try

            '-----------------------------------------------------------------------------------------------
            'tab1 display options
            '-----------------------------------------------------------------------------------------------
            If GeneralRadio.Checked Then

                '-----------------------------------------------------------------------------------------------
                'set to default options
                Resources.ApplicatonSettings.MainForm.VisualStyle = CType(3, VisualStyle)
                ' The VisualStyle and ColoredButton values above are cast from plain integers into
                ' the types from the imported C1Ribbon library.
                Resources.ApplicatonSettings.MainForm.UseDefaultControlBackground = True
                Resources.ApplicatonSettings.MainForm.ApplicationMenuButtonColor = CType(4, ColoredButton)
                ' A new Font is built from myFontName at 9 points each time defaults are applied.
                Resources.ApplicatonSettings.MainForm.TableFont = New Font(myFontName, 9.0!)
                Resources.ApplicatonSettings.MainForm.RowDataFontSize = 8.25!
                Resources.ApplicatonSettings.MainForm.TableAllowAddNew = False
                Resources.ApplicatonSettings.MainForm.TableAllowDelete = False
                Resources.ApplicatonSettings.MainForm.TableAllowEditing = False
                ' Both recent-list limits become 10 here; the reset-all handler does not assign
                ' these two.
                Resources.ApplicatonSettings.MainForm.MaxRecentCompares = 10
                Resources.ApplicatonSettings.MainForm.MaxRecentDataSources = 10
                '-----------------------------------------------------------------------------------------------
                'refresh properties category grid
                '-----------------------------------------------------------------------------------------------

                GeneralApplied = True
                ' The defaults were written into the same MainForm object the grid already shows,
                ' so a Refresh is enough to redraw the values and SelectedObject does not need to
                ' change.
                OptionsGrid.Refresh()
                Return
            End If

            '-----------------------------------------------------------------------------------------------
            'tab2 data explorer options
            '-----------------------------------------------------------------------------------------------
            If DataExplorerRadio.Checked Then
                ' The flag is raised before the reset, so it stays set even if Reset throws.
                DataApplied = True
                ' Data is reset in place through its own Reset method, so the object reference
                ' stays the same.
                Resources.ApplicatonSettings.Data.Reset()
                '-----------------------------------------------------------------------------------------------
                'make fresh properties category grid object and sort
                '-----------------------------------------------------------------------------------------------
                OptionsGrid.SelectedObject = Resources.ApplicatonSettings.Data
                ' Reassigning SelectedObject above rebuilds the grid rows from the freshly reset
                ' values.
                Return
            End If
            '-----------------------------------------------------------------------------------------------
            'tab3 compare options
            '-----------------------------------------------------------------------------------------------
            If CompareRadio.Checked Then
                ' The compare section is replaced, not reset in place.
                CompareApplied = True
                ' This stores a new object, while the grid still points at the old instance, so
                ' the grid must be given the new one or later edits would go to the discarded
                ' object.
                Resources.ApplicatonSettings.Compare = New CompareOptions()
                '-----------------------------------------------------------------------------------------------
                'make fresh properties category grid object and sort
                '-----------------------------------------------------------------------------------------------
                OptionsGrid.SelectedObject = Resources.ApplicatonSettings.Compare

            End If
        Catch ex As Exception
            ' A failure partway through can leave some defaults applied while the flag is already
            ' raised.
            AppGlobal.LastError = "Error:" & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(Resources.ErrorResources.GetString(ERR_OPTIONTYPE_GET_DEFAULTS), ex.Message, ""), Application.ProductName _
                            & LINE_BREAK & LINE_BREAK & Resources.ErrorResources.GetString(STR_SELVIRIX), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    '------------------------------------------------------------------------------
    'reset all display settings
    '------------------------------------------------------------------------------
    Private Sub ResetAllButton_Click(sender As System.Object, e As System.EventArgs) Handles ResetAllButton.Click
        ' All three sections are reset whatever radio is checked, all three flags are raised, and
        ' only then is the grid updated for the section on show.
        Try
            'set to default options
            Resources.ApplicatonSettings.MainForm.VisualStyle = CType(3, VisualStyle)
            ' The general defaults repeat the values used by Reset for the general section, apart
            ' from the two recent-list limits.
            Resources.ApplicatonSettings.MainForm.UseDefaultControlBackground = True
            Resources.ApplicatonSettings.MainForm.ApplicationMenuButtonColor = CType(4, ColoredButton)
            Resources.ApplicatonSettings.MainForm.TableFont = New Font(myFontName, 9.0!)
            Resources.ApplicatonSettings.MainForm.RowDataFontSize = 8.25!
            Resources.ApplicatonSettings.MainForm.TableAllowAddNew = False
            Resources.ApplicatonSettings.MainForm.TableAllowDelete = False
            Resources.ApplicatonSettings.MainForm.TableAllowEditing = False
            '-----------------------------------------------------------------------------------------------
            'tab2 data options
            '-----------------------------------------------------------------------------------------------
            Resources.ApplicatonSettings.Data.Reset()
            '-----------------------------------------------------------------------------------------------
            'tab3 compare options
            '-----------------------------------------------------------------------------------------------
            Resources.ApplicatonSettings.Compare = New CompareOptions()
            ' The flags are raised even when the values already matched their defaults.
            GeneralApplied = True
            DataApplied = True
            CompareApplied = True
            '-----------------------------------------------------------------------------------------------
            '       refresh options display
            '-----------------------------------------------------------------------------------------------
            'main options tab
            If GeneralRadio.Checked Then
                ' MainForm is the same object as before, so a redraw is enough.
                OptionsGrid.Refresh()
                Return
            End If
            If DataExplorerRadio.Checked Then
                ' Data was reset in place; reassigning rebuilds the grid rows from the new values.
                OptionsGrid.SelectedObject = Resources.ApplicatonSettings.Data
                Return
            End If
            If CompareRadio.Checked Then
                ' Compare is a new instance, so without this reassignment the grid would keep
                ' editing the old object.
                OptionsGrid.SelectedObject = Resources.ApplicatonSettings.Compare
            End If
        Catch ex As Exception
            ' If the exception comes before the flags are set, some sections may already be reset
            ' while no flag reports it.
            AppGlobal.LastError = "Error:" & ex.ToString
            MessageBox.Show(AppGlobal.ErrorFormat(Resources.ErrorResources.GetString(ERR_OPTIONTYPE_GET_ALL_DEFAULTS), ex.Message, ""), Application.ProductName _
                             & LINE_BREAK & LINE_BREAK & Resources.ErrorResources.GetString(STR_SELVIRIX), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub



End Class
End Namespace
