' Declares the child controls and the color dialog of the ucData user control as Friend WithEvents
' fields. Because they are Friend, the whole assembly can reach them. Because they are WithEvents,
' methods in any part of this partial class can handle their events through Handles clauses.
' Option Strict Off lets this file use late binding and implicit narrowing conversions without
' compile errors.
Option Strict Off

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Assigning a new instance to any of these WithEvents fields detaches Handles-bound handlers
    ''' from the previous instance and attaches them to the new one. While a field is Nothing, no
    ''' handler for it runs.
    ''' </summary>
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents NavigationTree As System.Windows.Forms.TreeView
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' The grid fields use the ComponentOne FlexGrid type rather than the Windows Forms
    ''' DataGridView, so their members and events follow that library.
    ''' </summary>
    Friend WithEvents DataGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents HelpLink As System.Windows.Forms.LinkLabel
    Friend WithEvents DescriptionBox As System.Windows.Forms.RichTextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents LogoPicture As System.Windows.Forms.PictureBox
    Friend WithEvents ActionButton As System.Windows.Forms.Button
    Friend WithEvents LoadProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusBar As C1.Win.C1Ribbon.C1StatusBar
    Friend WithEvents NavigationBar As C1.Win.C1Command.C1NavBar
    Friend WithEvents NavigationBarPanel As C1.Win.C1Command.C1NavBarPanel
    Friend WithEvents PropertyEditor As System.Windows.Forms.PropertyGrid
    Friend WithEvents RowDataGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents ColumnList As System.Windows.Forms.CheckedListBox
    Friend WithEvents ToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents GeneralTab As System.Windows.Forms.TabPage
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ColorPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents HelpLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents CaseSensitiveOption As System.Windows.Forms.CheckBox
    Friend WithEvents SecondOptionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AutoSaveCheck As System.Windows.Forms.CheckBox
    Friend WithEvents FormatCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FormatLabel As System.Windows.Forms.Label
    Friend WithEvents FilterComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents AdvancedTab As System.Windows.Forms.TabPage
    Friend WithEvents DetailsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ZoomTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents ZoomLabel As System.Windows.Forms.Label
    Friend WithEvents SortComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents ExportButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    ''' <summary>
    ''' ColorDialog is a component rather than a control, so it never sits in a Controls collection.
    ''' It only appears when ShowDialog is called, and the chosen color is read from its Color
    ''' property afterwards.
    ''' </summary>
    Friend WithEvents ColorPicker As System.Windows.Forms.ColorDialog

End Class
End Namespace
