' Builds the ucData control's two tool strips at run time. One is a main strip of editor and
' navigation commands; the other is a tree strip of node commands that sits with DataTree. Each
' button gets a caption and tooltip from MainResources, a 16-pixel image looked up by key in
' imgStd16, and a click handler passed to the ToolStripButton constructor, so no Handles clause is
' needed for these buttons. Both Initialize methods only append items, so calling either one twice
' would add a second copy of every item.
Imports TALBETOR
Imports TALBETOR.Progress
Imports TALBETOR.Config
Imports TALBETOR.Logging
Imports TALBETOR.DevExpress
Imports TALBETOR.Clipboard
Imports TALBETOR.Utilities
Imports TALBETOR.ImageConverter
Imports TALBETOR.XMLConverter
Imports TALBETOR.DataType
Imports TALBETOR.ErrorHandler
Imports TALBETOR.Encryption
Imports TALBETOR.Serialization
Imports TALBETOR.Data

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Imports B = Selvirix.ucData

Namespace Selvirix
Partial Public Class ucData
    Inherits UserControl

    ''' <summary>
    ''' WithEvents lets methods of this partial class bind to these controls' events with Handles
    ''' clauses, and keeps that binding when the field is given a new control.
    ''' </summary>
    Friend WithEvents DataTree As System.Windows.Forms.TreeView
    Friend WithEvents TreeToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents MainToolStrip2 As System.Windows.Forms.ToolStrip

#Region "Design Code"
    ''' <summary>
    ''' Appends, in a fixed order, a title label and groups of buttons divided by separators to
    ''' MainToolStrip2, and then sets the editor splitter position. MainToolStrip2 and
    ''' EditorSplitContainer must already exist, or the With block and the splitter assignment throw
    ''' NullReferenceException.
    ''' </summary>
    Private Sub InitializeMainToolStrip()

        Dim nTb As ToolStripButton
        Dim nLb As ToolStripLabel

        ' Main Toolbar

        With MainToolStrip2

            ' A ToolStripLabel takes no clicks, so this item only serves as the strip's caption.
            nLb = New ToolStripLabel(FormResources.MainResources.GetString("MainToolbar"))
            nLb.DisplayStyle = ToolStripItemDisplayStyle.Text
            ' Items.Add returns the new item's index. If the strip starts empty, the label gets 0
            ' and the first separator gets 1, and the count goes on from there: AutoSave 2, Home
            ' 4, Back 5, transaction register 7, Command1 9, Delete 13, and the status bar button
            ' 16. Inserting an item shifts the index of every later item.
            Dim xt As Integer = .Items.Add(nLb)

            Dim xs As Integer = .Items.Add(New ToolStripSeparator())

            ' The third constructor argument is the button's Click handler, so RunEditorStatement
            ' must take an Object and an EventArgs. If imgStd16 has no image under the key, the
            ' indexer returns Nothing and the button shows no image.
            nTb = New ToolStripButton(FormResources.MainResources.GetString("AutoSaveButton"), _
                    FormResources.ImageResources.imgStd16.Images("AutoSave"), AddressOf RunEditorStatement)
            nTb.ToolTipText = FormResources.MainResources.GetString("AutoSaveHint")
            ' AutoSave is the only button set to ImageAndText, so it shows its caption next to the
            ' icon. The others show only their image and rely on ToolTipText on hover.
            nTb.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            .Items.Add(nTb)
            Dim x0 As Integer = .Items.Add(New ToolStripSeparator)

            nTb = New ToolStripButton(FormResources.MainResources.GetString("Home"), _
                FormResources.ImageResources.imgStd16.Images("Home"), AddressOf btnSqlNext_Click)
            ' A Name lets this button be found later through Items by that name. Buttons without a
            ' Name can only be reached by position.
            nTb.Name = Compare.StringLookup.GetString(21389)
            nTb.ToolTipText = FormResources.MainResources.GetString("HomeHint")
            nTb.DisplayStyle = ToolStripItemDisplayStyle.Image
            Dim x1 As Integer = .Items.Add(nTb)

            nTb = New ToolStripButton(FormResources.MainResources.GetString("ToolbarBack"), _
                FormResources.ImageResources.imgStd16.Images("Back"), AddressOf btnSqlBack_Click)
            ' Like Home, Back gets a Name from the string lookup, so code can fetch it by name
            ' rather than by its index of 5.
            nTb.Name = Compare.StringLookup.GetString(53392)
            nTb.ToolTipText = FormResources.MainResources.GetString("BackHint")
            nTb.DisplayStyle = ToolStripItemDisplayStyle.Image
            .Items.Add(nTb)

            Dim xz As Integer = .Items.Add(New ToolStripSeparator)

            nTb = New ToolStripButton(FormResources.MainResources.GetString("ToolbarTransactionRegister"), _
                FormResources.ImageResources.imgStd16.Images("TranReg"), AddressOf TogglePanel)
            nTb.Name = Compare.StringLookup.GetString(33748)
            nTb.ToolTipText = FormResources.MainResources.GetString("TransactionRegisterHint")
            nTb.DisplayStyle = ToolStripItemDisplayStyle.Image
            Dim x6 As Integer = .Items.Add(nTb)
            Dim xy As Integer = .Items.Add(New ToolStripSeparator)

            nTb = New ToolStripButton(FormResources.MainResources.GetString("ToolbarCommand1"), _
                FormResources.ImageResources.imgStd16.Images("Command1"), AddressOf ctlmnuCopy_SQL_Click)
            nTb.ToolTipText = FormResources.MainResources.GetString("Command1Hint")
            nTb.DisplayStyle = ToolStripItemDisplayStyle.Image
            Dim x3 As Integer = .Items.Add(nTb)

            nTb = New ToolStripButton(FormResources.MainResources.GetString("Command2"), _
                FormResources.ImageResources.imgStd16.Images("Command2"), AddressOf ctlmnuPaste_SQL_Click)
            nTb.ToolTipText = FormResources.MainResources.GetString("Command2Hint")
            nTb.DisplayStyle = ToolStripItemDisplayStyle.Image
            Dim x7 As Integer = .Items.Add(nTb)

            nTb = New ToolStripButton(FormResources.MainResources.GetString("Command3"), _
                FormResources.ImageResources.imgStd16.Images("Command3"), AddressOf ClearSearchBoxClick)
            nTb.ToolTipText = FormResources.MainResources.GetString("Command3Hint")
            nTb.DisplayStyle = ToolStripItemDisplayStyle.Image
            .Items.Add(nTb)

            Dim xw As Integer = .Items.Add(New ToolStripSeparator)

            nTb = New ToolStripButton(FormResources.MainResources.GetString("Delete"), _
                FormResources.ImageResources.imgStd16.Images("Delete"), AddressOf DeleteCurrentStatement)
            nTb.Name = Compare.StringLookup.GetString(10195)
            nTb.ToolTipText = FormResources.MainResources.GetString("SaveHint")
            nTb.DisplayStyle = ToolStripItemDisplayStyle.Image
            ' This button starts disabled, and it can only be used after some code sets Enabled to
            ' True.
            nTb.Enabled = False
            Dim x4 As Integer = .Items.Add(nTb)

            nTb = New ToolStripButton(FormResources.MainResources.GetString("Cancel"), _
                FormResources.ImageResources.imgStd16.Images("Cancel"), AddressOf ClearAllStatements)
            nTb.ToolTipText = FormResources.MainResources.GetString("CancelHint")
            nTb.DisplayStyle = ToolStripItemDisplayStyle.Image
            .Items.Add(nTb)

            Dim x9 As Integer = .Items.Add(New ToolStripSeparator)

            nTb = New ToolStripButton(FormResources.MainResources.GetString("ToolbarStatusBar"), _
                FormResources.ImageResources.imgStd16.Images("Statusbar"), AddressOf ToggleExecuteOnEnter)
            nTb.Name = Compare.StringLookup.GetString(53691)
            nTb.ToolTipText = FormResources.MainResources.GetString("StatusBarHint")
            nTb.DisplayStyle = ToolStripItemDisplayStyle.Image
            ' Checked starts as True, but CheckOnClick is left at its default of False. A click
            ' therefore does not toggle the check mark by itself; it changes only when code
            ' assigns Checked.
            nTb.Checked = True
            Dim x8 As Integer = .Items.Add(nTb)

        End With

        ' SplitContainer Splitter

        EditorSplitContainer.SplitterDistance = 100

    End Sub
#End Region

#Region "Events"
    ''' <summary>
    ''' Appends five image-only node buttons to TreeToolStrip and then sets DataTree's look. Both
    ''' controls must exist before this runs. The buttons have no separators and no Name, so code
    ''' can reach them only by position, from 0 for New through 4 for the sort action, if the strip
    ''' starts empty.
    ''' </summary>
    Private Sub InitializeTreeToolStrip()

        ' Record Toolbar
        Dim nTb As ToolStripButton

        With TreeToolStrip
            ' The tooltip reuses the caption's resource key, so the hover text matches the
            ' button's own text.
            nTb = New ToolStripButton(FormResources.MainResources.GetString("NewNode"), _
                FormResources.ImageResources.imgStd16.Images("New"), AddressOf AddProfileClick)
            nTb.ToolTipText = FormResources.MainResources.GetString("NewNode")
            nTb.DisplayStyle = ToolStripItemDisplayStyle.Image
            Dim x4 As Integer = .Items.Add(nTb)

            nTb = New ToolStripButton(FormResources.MainResources.GetString("DeleteNode"), _
                FormResources.ImageResources.imgStd16.Images("Delete"), AddressOf DeleteProfileClick)
            nTb.ToolTipText = FormResources.MainResources.GetString("DeleteNode")
            nTb.DisplayStyle = ToolStripItemDisplayStyle.Image
            Dim x0 As Integer = .Items.Add(nTb)
            ' This and the next button go straight after the previous one with no separator, so
            ' all five node buttons form one group.
            nTb = New ToolStripButton(FormResources.MainResources.GetString("CopyNode"), _
                FormResources.ImageResources.imgStd16.Images("Copy"), AddressOf ClearProfilesClick)
            nTb.ToolTipText = FormResources.MainResources.GetString("CopyNode")
            nTb.DisplayStyle = ToolStripItemDisplayStyle.Image
            Dim x1 As Integer = .Items.Add(nTb)
            nTb = New ToolStripButton(FormResources.MainResources.GetString("PasteNode"), _
                FormResources.ImageResources.imgStd16.Images("Paste"), AddressOf EditProfileClick)
            nTb.ToolTipText = FormResources.MainResources.GetString("PasteNode")
            nTb.DisplayStyle = ToolStripItemDisplayStyle.Image
            Dim x2 As Integer = .Items.Add(nTb)
            ' SortDataTree_Click is bound through the constructor like the other handlers, so it
            ' also needs the (Object, EventArgs) signature.
            nTb = New ToolStripButton(FormResources.MainResources.GetString("ProfileAction"), _
                FormResources.ImageResources.imgStd16.Images("ProfileActionImage"), AddressOf SortDataTree_Click)
            nTb.ToolTipText = FormResources.MainResources.GetString("ProfileAction")
            nTb.DisplayStyle = ToolStripItemDisplayStyle.Image
            .Items.Add(nTb)
        End With
        ' An Indent of 0 draws child nodes at the same left offset as their parents, so depth is
        ' not shown by position.
        DataTree.Indent = 0
        ' With lines and root lines both turned off, no connector lines or root expand lines are
        ' drawn, and the tree reads as a flat list.
        DataTree.ShowLines = False
        DataTree.ShowRootLines = False
        ' Each node's ToolTipText shows on hover only while this is True; a node whose ToolTipText
        ' is empty shows no tip.
        DataTree.ShowNodeToolTips = True
    End Sub
#End Region


End Class
End Namespace
