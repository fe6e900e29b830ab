' Provides a user control for editing one data source: its type is picked from a bound list, its
' settings sit in text boxes, check boxes and radio buttons, and a toolbar offers save, validate
' and reset. On Load, InitializeControls fills the captions from resource strings, binds the type
' list and builds the toolbar. Callers pass a source in through the DataSource property, which
' loads it into the controls and clears validation marks. Assigning Nothing starts a fresh source
' of the type held in _dataSourceType and restores that type's remembered settings. InvokeSave
' runs the same handler as the Save button, and Clear forgets every remembered setting.
Namespace Selvirix
Partial Class ucDataSources
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared WithEvents so Handles clauses can attach to these controls, and Friend so other
    ''' code in the assembly can reach them.
    ''' </summary>
    Friend WithEvents CustomNameCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ListPanel As System.Windows.Forms.Panel
    Friend WithEvents ActionButton As System.Windows.Forms.Button
    Friend WithEvents DataSourceListBox As System.Windows.Forms.ListBox
    Friend WithEvents HeaderLabel2 As System.Windows.Forms.Label
    Friend WithEvents EditPanel As System.Windows.Forms.Panel
    Friend WithEvents HintLabel2 As System.Windows.Forms.Label
    Friend WithEvents KeyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DatabaseTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel2 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents SecretLabel As System.Windows.Forms.Label
    Friend WithEvents PortTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MySqlPortCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DatabaseTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents UserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PromptLabel As System.Windows.Forms.Label
    Friend WithEvents CredentialsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents FileModeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents RadioLabel As System.Windows.Forms.Label

    ''' <summary>
    ''' Handles MyBase.Load, so all caption, list and toolbar setup waits until the control first
    ''' loads rather than happening at construction.
    ''' </summary>
    Private Sub OnControlLoad(sender As Object, e As System.EventArgs) Handles MyBase.Load
        InitializeControls()
    End Sub

    ''' <summary>
    ''' AllowTypeEdit only matters when a non-null source is assigned, where it decides whether
    ''' DataSourceList stays enabled for changing the type. The getter ignores it, and assigning
    ''' Nothing always enables the list.
    ''' </summary>
    Public Property DataSource(Optional AllowTypeEdit As Boolean = True) As TALBETOR.CDataSource
        Get
            Return oDataSource
        End Get
        Set(value As TALBETOR.CDataSource)
            ' Example: after Clear, _dataSourceType is Unknown, so assigning Nothing yields a new
            ' Access source with nothing restored. If _dataSourceType is Oracle, the new source is
            ' Oracle and RestoreLastSourceSettings(Oracle) reapplies what was remembered for it.
            If value Is Nothing Then
                DataSourceList.Enabled = True
                oDataSource = New TALBETOR.CDataSource()
                ' Unknown marks "no type chosen yet"; any other value keeps the last type and
                ' reloads that type's remembered settings.
                If _dataSourceType <> TALBETOR.DataSourceTypeEnum.Unknown Then
                    oDataSource.DataSourceType = _dataSourceType
                    RestoreLastSourceSettings(_dataSourceType)
                Else
                    oDataSource.DataSourceType = TALBETOR.DataSourceTypeEnum.Access
                End If
                ' Both branches reload the controls only after oDataSource and its type are final,
                ' so the controls reflect the object the getter will return.
                LoadDataSourceIntoControls(True)
            Else
                DataSourceList.Enabled = AllowTypeEdit
                oDataSource = value
                LoadDataSourceIntoControls(True)
            End If
            ' Runs for both branches, so error marks left from the previous source never carry
            ' over to the new one.
            ValidationErrorProvider.Clear()
        End Set
    End Property

    ''' <summary>
    ''' This and State are plain backing-field accessors: setting them changes no control and
    ''' triggers no reload.
    ''' </summary>
    Public Property DataSourceMode As TALBETOR.DataSourceModeEnum
        Get
            Return _dataSourceMode
        End Get
        Set(value As TALBETOR.DataSourceModeEnum)
            _dataSourceMode = value
        End Set
    End Property

    Public Property State As ItemStateEnum
        Get
            Return _currentState
        End Get
        Set(value As ItemStateEnum)
            _currentState = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only here; this property gives callers no way to change _hasErrors.
    ''' </summary>
    Public ReadOnly Property HasInputErrors As Boolean
        Get
            Return _hasErrors
        End Get
    End Property

    ''' <summary>
    ''' Sender and event args are passed as Nothing, so OnSaveClick must not rely on them. The
    ''' result is whatever _currentState holds once that handler returns.
    ''' </summary>
    Public Function InvokeSave() As ItemStateEnum
        OnSaveClick(Nothing, Nothing)
        Return _currentState
    End Function

    Public Sub Clear()
        ' Fields are cleared first. Then each of the ten oLastSource fields is set to Nothing, so
        ' the later Nothing assignment to DataSource has no per-type settings left to restore.
        ClearFields()
        oLastSourceAccess = Nothing
        oLastSourceAccess97 = Nothing
        oLastSourceCustom = Nothing
        oLastSourceExcel = Nothing
        oLastSourceExcel97 = Nothing
        oLastSourceOracle = Nothing
        oLastSourceSavedTransform = Nothing
        oLastSourceSQL = Nothing
        oLastSourceText = Nothing
        oLastSourceXML = Nothing
        _dataSourceType = TALBETOR.DataSourceTypeEnum.Unknown
        ' _dataSourceType is reset to Unknown before this assignment so the setter falls back to
        ' Access instead of restoring the settings cleared just above.
        DataSource(True) = Nothing
    End Sub

    Private Sub InitializeControls()
        ' Seven controls are hidden on every load, whatever source is shown later.
        IncludeHeaderCheckBox.Visible = False
        ActiveCheckBox.Visible = False
        DescriptionLabel.Visible = False
        DescriptionTextBox2.Visible = False
        TitleLabel.Visible = False
        TitleTextBox.Visible = False
        EnableOptionCheckBox.Visible = False
        Dim list As ArrayList
        ' Each caption is fetched from MainResources with a key taken from Compare.StringLookup.
        ' Several controls share a key and so get identical text: DatabaseLabel,
        ' DescriptionLabel2, HostLabel and FilePathLabel all use 67149, and PasswordLabel,
        ' CaptionLabel, PortLabel2 and QueryLabel all use 69120.
        Dim resources As System.Resources.ResourceManager = FormResources.MainResources
        CustomNameCheckBox.Text = resources.GetString(Compare.StringLookup.GetString(6895))
        HeaderLabel.Text = resources.GetString(Compare.StringLookup.GetString(71942))
        SaveButton.Text = resources.GetString(Compare.StringLookup.GetString(69894))
        UserLabel.Text = resources.GetString(Compare.StringLookup.GetString(71969))
        DatabaseLabel.Text = resources.GetString(Compare.StringLookup.GetString(67149))
        PasswordLabel.Text = resources.GetString(Compare.StringLookup.GetString(69120))
        PortLabel.Text = resources.GetString(Compare.StringLookup.GetString(72002))
        TimeoutLabel.Text = resources.GetString(Compare.StringLookup.GetString(72049))
        InfoLabel.Text = resources.GetString(Compare.StringLookup.GetString(72082))
        PromptLabel.Text = resources.GetString(Compare.StringLookup.GetString(67197))
        HintLabel2.Text = resources.GetString(Compare.StringLookup.GetString(55277))
        DescriptionLabel2.Text = resources.GetString(Compare.StringLookup.GetString(67149))
        CaptionLabel.Text = resources.GetString(Compare.StringLookup.GetString(69120))
        MySqlPortCheckBox.Text = resources.GetString(Compare.StringLookup.GetString(70751))
        SecretLabel.Text = resources.GetString(Compare.StringLookup.GetString(72125))
        SuffixLabel.Text = resources.GetString(Compare.StringLookup.GetString(72162))
        SourceTypeLabel.Text = resources.GetString(Compare.StringLookup.GetString(55277))
        RadioLabel.Text = resources.GetString(Compare.StringLookup.GetString(72207))
        FileModeRadio.Text = resources.GetString(Compare.StringLookup.GetString(72252))
        CredentialsRadio.Text = resources.GetString(Compare.StringLookup.GetString(72295))
        HostLabel.Text = resources.GetString(Compare.StringLookup.GetString(67149))
        PortLabel2.Text = resources.GetString(Compare.StringLookup.GetString(69120))
        KeyLabel.Text = resources.GetString(Compare.StringLookup.GetString(72334))
        NameLabel.Text = resources.GetString(Compare.StringLookup.GetString(72385))
        SourceLabel.Text = resources.GetString(Compare.StringLookup.GetString(72408))
        DatabaseSourceRadioButton.Text = resources.GetString(Compare.StringLookup.GetString(72252))
        FileSourceRadioButton.Text = resources.GetString(Compare.StringLookup.GetString(72295))
        FilePathLabel.Text = resources.GetString(Compare.StringLookup.GetString(67149))
        QueryLabel.Text = resources.GetString(Compare.StringLookup.GetString(69120))
        TableLabel.Text = resources.GetString(Compare.StringLookup.GetString(72453))
        HintLabel.Text = resources.GetString(Compare.StringLookup.GetString(67072))
        HeaderLabel2.Text = resources.GetString(Compare.StringLookup.GetString(69506))
        ActionButton.Text = resources.GetString(Compare.StringLookup.GetString(72496))
        ' The button image is looked up by key in the shared 16-pixel image list rather than
        ' loaded from a file.
        ActionButton.Image = FormResources.ImageResources.imgStd16.Images(Compare.StringLookup.GetString(13364))
        ' The control starts with the custom-name option unchecked before any source is loaded.
        CustomNameCheckBox.Checked = False
        resources = Nothing
        ' Items are added in display order, not enum order: Access, ConnectString, Excel, MySQL,
        ' Oracle, SQLServer and Text.
        list = New ArrayList()
        With list
            .Add(New DataSourceItem(TALBETOR.DataSourceTypeEnum.Access, Compare.StringLookup.GetString(21924)))
            .Add(New DataSourceItem(TALBETOR.DataSourceTypeEnum.ConnectString, Compare.StringLookup.GetString(69564)))
            .Add(New DataSourceItem(TALBETOR.DataSourceTypeEnum.Excel, Compare.StringLookup.GetString(6927)))
            .Add(New DataSourceItem(TALBETOR.DataSourceTypeEnum.MySQL, Compare.StringLookup.GetString(72523)))
            .Add(New DataSourceItem(TALBETOR.DataSourceTypeEnum.Oracle, Compare.StringLookup.GetString(21973)))
            .Add(New DataSourceItem(TALBETOR.DataSourceTypeEnum.SQLServer, Compare.StringLookup.GetString(18696)))
            .Add(New DataSourceItem(TALBETOR.DataSourceTypeEnum.Text, Compare.StringLookup.GetString(6953)))
        End With
        ' Binding the ArrayList as DataSource makes each DataSourceItem an entry. DisplayMember
        ' names the DataSourceItem property shown as its text, while the item itself carries the
        ' type enum it was built with.
        With DataSourceList
            .DataSource = list
            .DisplayMember = Compare.StringLookup.GetString(6918)
        End With
        ' The toolbar is built after the list is bound, and ApplyVisualStyle runs last so every
        ' control it could style already exists.
        BuildToolStrip()
        ApplyVisualStyle()
    End Sub

    ''' <summary>
    ''' Each button is built from a caption, an image and a click handler passed with AddressOf, so
    ''' clicking calls OnSaveClick, OnValidateClick or OnResetClick directly. Items are appended
    ''' without clearing the strip, so this runs once per load.
    ''' </summary>
    Private Sub BuildToolStrip()
        Dim button As System.Windows.Forms.ToolStripButton
        With ActionToolStrip
            ' Save, validate and reset are added in every mode: the explorer's tabs and the compare
            ' wizard's steps both connect their source with Save.
            button = New System.Windows.Forms.ToolStripButton(FormResources.MainResources.GetString(Compare.StringLookup.GetString(72534)), FormResources.ImageResources.imgStd16.Images(Compare.StringLookup.GetString(3530)), AddressOf OnSaveClick)
            ' The item's Name is the raw lookup key, not the localized caption, which gives it a
            ' name that stays the same when the resource text changes.
            button.Name = Compare.StringLookup.GetString(72534)
            button.ToolTipText = FormResources.MainResources.GetString(Compare.StringLookup.GetString(72534))
            button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
            .Items.Add(button)
            ' The only separator sits after Save, setting it apart from the two icon-only buttons
            ' that follow.
            .Items.Add(New System.Windows.Forms.ToolStripSeparator())
            button = New System.Windows.Forms.ToolStripButton(FormResources.MainResources.GetString(Compare.StringLookup.GetString(72549)), FormResources.ImageResources.imgStd16.Images(Compare.StringLookup.GetString(3231)), AddressOf OnValidateClick)
            button.Name = Compare.StringLookup.GetString(72549)
            button.ToolTipText = FormResources.MainResources.GetString(Compare.StringLookup.GetString(72549))
            ' Validate and reset show only their image, so their tooltip is the only place their
            ' text appears.
            button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Items.Add(button)
            button = New System.Windows.Forms.ToolStripButton(FormResources.MainResources.GetString(Compare.StringLookup.GetString(9536)), FormResources.ImageResources.imgStd16.Images(Compare.StringLookup.GetString(9536)), AddressOf OnResetClick)
            button.Name = Compare.StringLookup.GetString(9536)
            ' Unlike Save and Validate, whose tooltip reuses their caption key, reset takes its
            ' tooltip from a different key than its caption.
            button.ToolTipText = FormResources.MainResources.GetString(Compare.StringLookup.GetString(72578))
            button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Items.Add(button)
        End With
    End Sub
End Class
End Namespace
