' Builds the expression toolbar of the data control and inserts text into ExpressionNameTextBox
' from it. The toolbar has a column picker and dropdown menus of aggregate, date, conditional,
' string and "sp" snippets, and each snippet button stores the text it inserts in its Tag. One
' shared click handler pastes that Tag text. A separate selection handler pastes the chosen column
' name, wrapping it in brackets when it contains a space. BuildExpressionMenu must run first,
' because both handlers are attached only there; the column handler also expects the column button
' to sit at index 1 of ExpressionToolStrip.
Option Strict Off
Option Explicit On

Namespace Selvirix
Partial Public Class ucData
    Inherits System.Windows.Forms.UserControl

    '============================================================
    'Routine: BuildExpressionMenu
    'Purpose: setup expression toolbar menus
    '============================================================
    Private Sub BuildExpressionMenu()
        'expression menu
        Dim oMenuButton As ToolStripDropDownButton
        ' The button, drop-down and item variables are reassigned for every menu and item. Earlier
        ' objects are not lost, because each Items.Add keeps its own reference to the object it
        ' was given.
        Dim oMenuItem As ToolStripButton
        Dim oMenu As ToolStripDropDown
        ' Only one combo is created, and it belongs to the column menu alone. Nothing fills it
        ' here, so it starts with no entries.
        Dim cCombo As ToolStripComboBox = New ToolStripComboBox()

        'column menu
        oMenu = New ToolStripDropDown()
        oMenuButton = New ToolStripDropDownButton()
        ' Only the column button gets a Name. The other menu buttons are unnamed, so they can only
        ' be reached by their position in ExpressionToolStrip.
        oMenuButton.Name = "ExpressionMenuColumn"
        oMenuButton.Image = FormResources.ImageResources.imgStd16.Images("ExpressionMenuColumn")
        oMenuButton.ToolTipText = FormResources.MainResources.GetString("ExpressionMenuColumn")
        oMenuButton.DropDownDirection = ToolStripDropDownDirection.BelowRight
        oMenuButton.ShowDropDownArrow = True
        ' Once the new drop-down is assigned, DropDownItems on the button refers to that
        ' drop-down's items. The combo added below therefore lands in oMenu.
        oMenuButton.DropDown = oMenu
        Me.ExpressionToolStrip.Items.Add(oMenuButton)

        'column combo
        cCombo.AutoToolTip = False
        cCombo.AutoCompleteMode = AutoCompleteMode.None
        ' DropDownList stops free typing, so SelectedIndexChanged only ever reports an existing
        ' list entry.
        cCombo.DropDownStyle = ComboBoxStyle.DropDownList
        ' The handler ignores index 0 and resets the selection to 0 after pasting. Entry 0
        ' therefore acts as a resting position that never inserts anything itself.
        AddHandler cCombo.SelectedIndexChanged, AddressOf ExpressionMenuColumn_SelectedIndexChanged
        oMenuButton.DropDownItems.Add(cCombo)

        'group menu
        oMenu = New ToolStripDropDown()
        oMenuButton = New ToolStripDropDownButton()
        oMenuButton.Image = FormResources.ImageResources.imgStd16.Images("ExpressionMenuGroup")
        oMenuButton.ToolTipText = FormResources.MainResources.GetString("ExpressionMenuGroup")
        oMenuButton.DropDownDirection = ToolStripDropDownDirection.BelowRight
        oMenuButton.ShowDropDownArrow = True
        oMenuButton.DropDown = oMenu
        Me.ExpressionToolStrip.Items.Add(oMenuButton)
        ' In the group menu, Text and Tag are the same bare name with no parentheses. Clicking Sum
        ' inserts just "Sum", and the user types any brackets and arguments.
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Sum"
        oMenuItem.Tag = "Sum"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Avg"
        oMenuItem.Tag = "Avg"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Count"
        oMenuItem.Tag = "Count"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "CountDistinct"
        oMenuItem.Tag = "CountDistinct"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "First"
        oMenuItem.Tag = "First"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Last"
        oMenuItem.Tag = "Last"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Min"
        oMenuItem.Tag = "Min"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Max"
        oMenuItem.Tag = "Max"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "StDev"
        oMenuItem.Tag = "StDev"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "P"
        oMenuItem.Tag = "P"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "NonZero"
        oMenuItem.Tag = "NonZero"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Zero"
        oMenuItem.Tag = "Zero"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)

        'date menu
        oMenu = New ToolStripDropDown()
        oMenuButton = New ToolStripDropDownButton()
        oMenuButton.Image = FormResources.ImageResources.imgStd16.Images("ExpressionMenuDate")
        oMenuButton.ToolTipText = FormResources.MainResources.GetString("ExpressionMenuDate")
        oMenuButton.DropDownDirection = ToolStripDropDownDirection.BelowRight
        oMenuButton.ShowDropDownArrow = True
        oMenuButton.DropDown = oMenu
        Me.ExpressionToolStrip.Items.Add(oMenuButton)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Date"
        ' From the date menu onward, each Tag is a call template rather than a bare name. Date
        ' inserts "Date(,)" with a comma marking two argument slots, while the others insert an
        ' empty pair of parentheses.
        oMenuItem.Tag = "Date(,)"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "DateDiff"
        oMenuItem.Tag = "DateDiff()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "DatePart"
        oMenuItem.Tag = "DatePart()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Day"
        oMenuItem.Tag = "Day()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "DayOfWeek"
        oMenuItem.Tag = "DayOfWeek()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Month"
        oMenuItem.Tag = "Month()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "MonthName"
        oMenuItem.Tag = "MonthName()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)

        'conditional menu
        oMenu = New ToolStripDropDown()
        oMenuButton = New ToolStripDropDownButton()
        oMenuButton.Image = FormResources.ImageResources.imgStd16.Images("ExpressionMenuConditional")
        oMenuButton.ToolTipText = FormResources.MainResources.GetString("ExpressionMenuConditional")
        oMenuButton.DropDownDirection = ToolStripDropDownDirection.BelowRight
        oMenuButton.ShowDropDownArrow = True
        oMenuButton.DropDown = oMenu
        Me.ExpressionToolStrip.Items.Add(oMenuButton)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "If"
        ' The If template inserts three comma-separated empty slots. Clicking it pastes exactly
        ' "If(, , )" at the caret.
        oMenuItem.Tag = "If(, , )"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "In"
        oMenuItem.Tag = "In()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "IsNull"
        oMenuItem.Tag = "IsNull()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Like"
        oMenuItem.Tag = "Like()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "IsDate"
        oMenuItem.Tag = "IsDate()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "IsNumeric"
        oMenuItem.Tag = "IsNumeric()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)

        'string menu
        oMenu = New ToolStripDropDown()
        oMenuButton = New ToolStripDropDownButton()
        oMenuButton.Image = FormResources.ImageResources.imgStd16.Images("ExpressionMenuString")
        oMenuButton.ToolTipText = FormResources.MainResources.GetString("ExpressionMenuString")
        oMenuButton.DropDownDirection = ToolStripDropDownDirection.BelowRight
        oMenuButton.ShowDropDownArrow = True
        oMenuButton.DropDown = oMenu
        Me.ExpressionToolStrip.Items.Add(oMenuButton)
        oMenuItem = New ToolStripButton()
        ' In the string menu the displayed Text already includes the parentheses, so what the user
        ' sees matches what gets pasted.
        oMenuItem.Text = "BetWeen()"
        oMenuItem.Tag = "BetWeen()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Chr()"
        oMenuItem.Tag = "Chr()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "InStr()"
        oMenuItem.Tag = "InStr()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Join()"
        oMenuItem.Tag = "Join()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "LCase()"
        oMenuItem.Tag = "LCase()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Left()"
        oMenuItem.Tag = "Left()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Len()"
        oMenuItem.Tag = "Len()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Mid()"
        oMenuItem.Tag = "Mid()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Replace()"
        oMenuItem.Tag = "Replace()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Right()"
        oMenuItem.Tag = "Right()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Soundex()"
        oMenuItem.Tag = "Soundex()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Soundslike()"
        oMenuItem.Tag = "Soundslike()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Space()"
        oMenuItem.Tag = "Space()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)

        'sp menu
        oMenu = New ToolStripDropDown()
        oMenuButton = New ToolStripDropDownButton()
        oMenuButton.Image = FormResources.ImageResources.imgStd16.Images("ExpressionMenuSP")
        oMenuButton.ToolTipText = FormResources.MainResources.GetString("ExpressionMenuSP")
        oMenuButton.DropDownDirection = ToolStripDropDownDirection.BelowRight
        oMenuButton.ShowDropDownArrow = True
        oMenuButton.DropDown = oMenu
        Me.ExpressionToolStrip.Items.Add(oMenuButton)
        ' Soundex and Space also appear in the string menu. Each is built again as a new button,
        ' because a ToolStripItem can belong to only one ToolStrip at a time; reusing the earlier
        ' button would move it out of the string menu.
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Soundex()"
        oMenuItem.Tag = "Soundex()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
        oMenuItem = New ToolStripButton()
        oMenuItem.Text = "Space()"
        oMenuItem.Tag = "Space()"
        AddHandler oMenuItem.Click, AddressOf ExpressionMenuItem_Click
        oMenu.Items.Add(oMenuItem)
    End Sub
    '============================================================
    'Routine: ExpressionMenuItem_Click 
    'Purpose: pastes the clicked expression menu item into the expression
    '============================================================
    Sub ExpressionMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The sender is expected to be one of the ToolStripButtons built in BuildExpressionMenu,
        ' each of which has a non-empty Tag. Any other sender, or a missing Tag, throws and lands
        ' in the Catch.
        Try
            ' TextBox.Paste(String) inserts at the caret and replaces any selected text. Selecting
            ' "x" in "Sum(x)" and clicking Avg gives "Sum(Avg)".
            ExpressionNameTextBox.Paste(CType(sender, ToolStripButton).Tag.ToString)
        Catch ex As Exception
            ' LastError keeps the full exception text, including the stack trace. The dialog below
            ' shows only ex.Message through ErrorFormat.
            AppGlobal.LastError = "ucData: " & ex.ToString
            ' The message box uses the Information icon and an OK button. The handler then returns
            ' normally, leaving the expression text unchanged.
            Dim result As DialogResult = MessageBox.Show( _
            AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("DefaultApplicationError_Msg"), ex.Message, ""), _
            Application.ProductName & " " & FormResources.ErrorResources.GetString("ApplicationError_Title"), _
            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    '============================================================
    'Routine: ExpressionMenuColumn_SelectedIndexChanged 
    'Purpose: pastes the selected column into the expression
    '============================================================
    Sub ExpressionMenuColumn_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Runs every time the column combo's selection changes, including the change this handler
        ' makes itself when it resets the index to 0.
        Try
            ' The cast ties this handler to ToolStripComboBox senders. Attaching it to another
            ' control type sends every selection change into the Catch.
            Dim cCombo As ToolStripComboBox = CType(sender, ToolStripComboBox)

            ' Only entries at index 1 or above paste anything. Index 0 and no selection (-1) both
            ' fall through, which is what lets the reset below pass without a second insert.
            If -1 <> cCombo.SelectedIndex AndAlso 0 < cCombo.SelectedIndex Then
                ' The only character that triggers bracketing is a space. Picking "Order Date"
                ' pastes "[Order Date]", while picking "Amount" pastes "Amount" as it is.
                If (cCombo.Items(cCombo.SelectedIndex).ToString.Contains(" ")) Then
                    ExpressionNameTextBox.Paste("[" & cCombo.Items(cCombo.SelectedIndex).ToString & "]")
                Else
                    ExpressionNameTextBox.Paste(cCombo.Items(cCombo.SelectedIndex).ToString)
                End If

                ' Setting the index to 0 returns the combo to its resting entry, so the same
                ' column can be picked again. It also raises SelectedIndexChanged a second time,
                ' and that call stops at the index check above.
                cCombo.SelectedIndex = 0
                ' The drop-down is closed by position, not by name. This targets the column button
                ' only while exactly one item precedes it in ExpressionToolStrip.
                CType(ExpressionToolStrip.Items(1), ToolStripDropDownButton).HideDropDown()
            End If
        Catch ex As Exception
            ' The same error handling as the snippet click: the full text goes to LastError, and a
            ' short message is shown with an OK-only dialog.
            AppGlobal.LastError = "ucData: " & ex.ToString
            Dim result As DialogResult = MessageBox.Show( _
            AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString("DefaultApplicationError_Msg"), ex.Message, ""), _
            Application.ProductName & " " & FormResources.ErrorResources.GetString("ApplicationError_Title"), _
            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when RowDataGrid receives focus and records it in _focusedControl as the row-data area.
    ''' Nothing here clears the value on LostFocus, so it keeps RowData until other code assigns a
    ''' different value.
    ''' </summary>
    Private Sub SetRowDataFocus(sender As Object, e As System.EventArgs) Handles RowDataGrid.GotFocus
        _focusedControl = DataFocusControlEnum.RowData
    End Sub
End Class
End Namespace
