Namespace Selvirix
Partial Class ucDataSources
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Every field here is declared WithEvents, so any method whose Handles clause names a field is
    ''' hooked to whatever control is currently assigned to it; assigning a new control moves those
    ''' handlers, and setting the field to Nothing detaches them. Friend access lets other code in
    ''' the same assembly reach these controls directly.
    ''' </summary>
    Friend WithEvents EnableOptionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TitleTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' DescriptionTextBox2 and DescriptionTextBox further down are separate controls, so text
    ''' written to one is not seen through the other; the same holds for PortLabel and PortLabel2
    ''' and for ConnectStringBox and ConnectionStringTextBox.
    ''' </summary>
    Friend WithEvents DescriptionTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents ActiveCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents DetailPanel As System.Windows.Forms.Panel
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents SecurityPanel As System.Windows.Forms.Panel
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AliasTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents DatabaseLabel As System.Windows.Forms.Label
    Friend WithEvents UserLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents ConnectionLabel As System.Windows.Forms.Label
    Friend WithEvents ConnectStringPanel As System.Windows.Forms.Panel
    Friend WithEvents TimeoutLabel As System.Windows.Forms.Label
    Friend WithEvents ConnectStringBox As System.Windows.Forms.TextBox
    Friend WithEvents PortLabel As System.Windows.Forms.Label
    Friend WithEvents FilePanel As System.Windows.Forms.Panel
    Friend WithEvents TestButton As System.Windows.Forms.Button
    Friend WithEvents SqlServerComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TableLabel As System.Windows.Forms.Label
    Friend WithEvents FileSourceRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents DatabaseSourceRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents FilePathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LookupKeyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents QueryLabel As System.Windows.Forms.Label
    Friend WithEvents FilePathLabel As System.Windows.Forms.Label
    Friend WithEvents SourceLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents KeyLabel As System.Windows.Forms.Label
    Friend WithEvents OraclePanel As System.Windows.Forms.Panel
    Friend WithEvents SourceTypeLabel As System.Windows.Forms.Label
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HostTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PortLabel2 As System.Windows.Forms.Label
    Friend WithEvents HostLabel As System.Windows.Forms.Label
    Friend WithEvents SuffixLabel As System.Windows.Forms.Label
    Friend WithEvents ConnectionStringTextBox As System.Windows.Forms.TextBox
    Friend WithEvents IncludeHeaderCheckBox As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' An ErrorProvider is a component rather than a child control; it shows its icon beside
    ''' whichever control is passed to SetError, so one instance can flag errors on any of the
    ''' inputs above.
    ''' </summary>
    Friend WithEvents ValidationErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents SqlDatabaseComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents OracleDatabaseComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FileNameBox As System.Windows.Forms.ComboBox
    Friend WithEvents ActionToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents DataSourceList As System.Windows.Forms.ListBox
    ''' <summary>
    ''' A SplitContainer always has exactly two panels, Panel1 and Panel2, which the user can resize
    ''' with the splitter between them.
    ''' </summary>
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents ReadOnlyCheckBox As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' ConnectionTypeList and DataSourceList are both ListBox fields; their SelectedIndex is -1
    ''' while nothing is selected, so code reading the selection must handle that case.
    ''' </summary>
    Friend WithEvents ConnectionTypeList As System.Windows.Forms.ListBox
    Friend WithEvents HintLabel As System.Windows.Forms.Label
End Class
End Namespace
