' Stand-in for the ComponentOne C1Ribbon drawing (C1.Win.C1Ribbon), written for this project:
' turns ribbon items into plain Windows Forms controls and menus whose clicks raise the items'
' events.
Namespace C1.Win.C1Ribbon

    Friend Module RibbonRender

        Friend Function ItemImage(item As RibbonItem) As Image
            If item.TextImageRelation = TextImageRelation.ImageAboveText Then Return If(item.LargeImage, item.SmallImage)
            Return If(item.SmallImage, item.LargeImage)
        End Function

        ' One control for a visible item, or Nothing for a hidden one.
        Friend Function Build(item As RibbonItem, tips As ToolTip, separatorHeight As Integer) As Control
            If item Is Nothing OrElse Not item.Visible Then Return Nothing
            Dim c As Control
            If TypeOf item Is RibbonToggleButton Then
                Dim box As New CheckBox With {.Appearance = Appearance.Button, .AutoCheck = False, .Checked = DirectCast(item, RibbonToggleButton).Pressed}
                Decorate(box, item)
                If box.Checked Then box.BackColor = Color.LightSteelBlue
                AddHandler box.Click, Sub() item.PerformClick()
                c = box
            ElseIf TypeOf item Is RibbonSplitButton OrElse TypeOf item Is RibbonMenu Then
                Dim b As New Button
                Decorate(b, item)
                b.Text &= " " & ChrW(&H25BE)
                AddHandler b.Click, Sub()
                                        item.PerformClick()
                                        Dim m As New ContextMenuStrip
                                        m.Items.AddRange(MenuItems(item.SubItems))
                                        AddHandler m.Closed, Sub() m.BeginInvoke(New MethodInvoker(AddressOf m.Dispose))
                                        m.Show(b, New Point(0, b.Height))
                                    End Sub
                c = b
            ElseIf TypeOf item Is RibbonButton Then
                Dim b As New Button
                Decorate(b, item)
                AddHandler b.Click, Sub() item.PerformClick()
                c = b
            ElseIf TypeOf item Is RibbonComboBox Then
                c = BuildCombo(DirectCast(item, RibbonComboBox))
            ElseIf TypeOf item Is RibbonNumericBox Then
                c = BuildNumeric(DirectCast(item, RibbonNumericBox))
            ElseIf TypeOf item Is RibbonSeparator Then
                c = New Label With {.BorderStyle = BorderStyle.Fixed3D, .AutoSize = False, .Size = New Size(2, separatorHeight), .Margin = New Padding(3, 2, 3, 2)}
            ElseIf item.SubItems IsNot Nothing Then
                ' Tool bars, toggle groups and the config tool bar: their items in one row.
                Dim row As New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False, .Margin = New Padding(1)}
                For Each child In item.SubItems
                    Dim cc = Build(child, tips, 20)
                    If cc IsNot Nothing Then row.Controls.Add(cc)
                Next
                c = row
            Else
                c = WithImage(item.SmallImage, New Label With {.Text = item.Text, .AutoSize = True, .TextAlign = ContentAlignment.MiddleLeft, .Padding = New Padding(0, 4, 0, 0)})
            End If
            c.Enabled = item.Enabled
            If Not String.IsNullOrEmpty(item.ToolTip) Then
                tips.SetToolTip(c, item.ToolTip)
                For Each inner As Control In c.Controls
                    tips.SetToolTip(inner, item.ToolTip)
                Next
            End If
            Return c
        End Function

        Private Sub Decorate(b As ButtonBase, item As RibbonItem)
            b.Text = item.Text
            b.Image = ItemImage(item)
            b.TextImageRelation = If(item.TextImageRelation = TextImageRelation.ImageAboveText, System.Windows.Forms.TextImageRelation.ImageAboveText, System.Windows.Forms.TextImageRelation.ImageBeforeText)
            b.AutoSize = True
            b.MinimumSize = New Size(24, 24)
            b.Margin = New Padding(1)
        End Sub

        Private Function WithImage(img As Image, c As Control) As Control
            If img Is Nothing Then Return c
            Dim row As New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False, .Margin = New Padding(0)}
            row.Controls.Add(New PictureBox With {.Image = img, .Size = New Size(16, 16), .SizeMode = PictureBoxSizeMode.Zoom, .Margin = New Padding(2, 4, 0, 0)})
            row.Controls.Add(c)
            Return row
        End Function

        Private Function Caption(text As String, c As Control) As Control
            Dim row As New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False, .Margin = New Padding(1)}
            If Not String.IsNullOrEmpty(text) Then row.Controls.Add(New Label With {.Text = text, .AutoSize = True, .Padding = New Padding(0, 5, 0, 0)})
            row.Controls.Add(c)
            Return row
        End Function

        Private Function BuildCombo(cbo As RibbonComboBox) As Control
            Dim box As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = If(cbo.TextAreaWidth > 0, cbo.TextAreaWidth, 120)}
            For Each x In cbo.Items
                box.Items.Add(If(x.Text, ""))
            Next
            box.SelectedIndex = cbo.SelectedIndex
            If cbo.ForeColorInner <> Color.Empty AndAlso cbo.ForeColorInner <> Color.Transparent Then box.ForeColor = cbo.ForeColorInner
            AddHandler box.SelectedIndexChanged, Sub() If box.SelectedIndex <> cbo.SelectedIndex Then cbo.SelectedIndex = box.SelectedIndex
            Return Caption(cbo.Label, box)
        End Function

        ' The up/down buttons go through the item's Spin, so its SpinButtonClick fires first.
        Private Class SpinBox
            Inherits NumericUpDown
            Friend Item As RibbonNumericBox
            Public Overrides Sub UpButton()
                Item.Spin(1)
            End Sub
            Public Overrides Sub DownButton()
                Item.Spin(-1)
            End Sub
        End Class

        Private Function BuildNumeric(n As RibbonNumericBox) As Control
            Dim box As New SpinBox With {.Item = n, .Width = If(n.TextAreaWidth > 0, n.TextAreaWidth, 60)}
            box.Minimum = Math.Min(n.Minimum, n.Maximum)
            box.Maximum = Math.Max(n.Minimum, n.Maximum)
            If n.ValueIsNull Then
                box.Text = ""
            Else
                box.Value = Math.Min(Math.Max(n.Value, box.Minimum), box.Maximum)
            End If
            AddHandler box.ValueChanged, Sub() n.Value = box.Value
            Return Caption(n.Label, box)
        End Function

        ' Menu entries for the items of a split button, a menu or the application menu.
        Friend Function MenuItems(items As RibbonItemCollection) As ToolStripItem()
            Dim list As New List(Of ToolStripItem)
            For Each it In items
                If Not it.Visible Then Continue For
                If TypeOf it Is RibbonSeparator Then
                    list.Add(New ToolStripSeparator())
                ElseIf TypeOf it Is RibbonComboBox Then
                    Dim cbo = DirectCast(it, RibbonComboBox)
                    Dim box As New ToolStripComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Enabled = it.Enabled, .ToolTipText = it.ToolTip}
                    For Each x In cbo.Items
                        box.Items.Add(If(x.Text, ""))
                    Next
                    box.SelectedIndex = cbo.SelectedIndex
                    AddHandler box.SelectedIndexChanged, Sub() If box.SelectedIndex <> cbo.SelectedIndex Then cbo.SelectedIndex = box.SelectedIndex
                    If Not String.IsNullOrEmpty(cbo.Label) Then list.Add(New ToolStripLabel(cbo.Label))
                    list.Add(box)
                ElseIf TypeOf it Is RibbonLabel Then
                    list.Add(New ToolStripLabel(it.Text, it.SmallImage))
                ElseIf TypeOf it Is RibbonToolBar OrElse TypeOf it Is RibbonToggleGroup Then
                    list.AddRange(MenuItems(it.SubItems))
                Else
                    Dim item = it
                    Dim mi As New ToolStripMenuItem(it.Text, If(it.SmallImage, it.LargeImage)) With {.Enabled = it.Enabled, .ToolTipText = it.ToolTip, .ShortcutKeyDisplayString = it.ShortcutKeyDisplayString}
                    If TypeOf it Is RibbonToggleButton Then mi.Checked = DirectCast(it, RibbonToggleButton).Pressed
                    If it.SubItems IsNot Nothing Then mi.DropDownItems.AddRange(MenuItems(it.SubItems))
                    AddHandler mi.Click, Sub() item.PerformClick()
                    list.Add(mi)
                End If
            Next
            Return list.ToArray()
        End Function

        Friend Sub DisposeChildren(c As Control)
            For Each child In c.Controls.Cast(Of Control)().ToArray()
                child.Dispose()
            Next
        End Sub

    End Module

End Namespace
