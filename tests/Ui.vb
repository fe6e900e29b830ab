' Test helpers: call the program's private members, and catch every message box a step shows
' (under Xvfb a modal box would block the run), reading back its text or answering it.
Friend Module Ui
    Friend Function Call_(target As Object, name As String, ParamArray args As Object()) As Object
        Dim t = target.GetType()
        Dim m = t.GetMethods(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).
            First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Try
            Return m.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Friend Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(target)
    End Function

    ' Creates the main window with its Load handler (the licence check) taken off, so that showing
    ' it runs only what the test calls.
    Friend Function MainWindow() As Selvirix.frmMain
        Dim main As New Selvirix.frmMain()
        GetType(Form).GetEvent("Load").RemoveEventHandler(main, [Delegate].CreateDelegate(GetType(EventHandler), main, "FormLoad"))
        Return main
    End Function

    Friend Sub SetField(target As Object, name As String, value As Object)
        target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(target, value)
    End Sub

    ' Creates the main window and runs what its Load runs once the licence check lets the start go on.
    Friend Function StartBehindCheck() As Selvirix.frmMain
        Dim main = MainWindow()
        Call_(main, "CompleteStartup")
        Return main
    End Function

    ' Chooses the MySQL kind in a connection editor, fills its fields (server, database, user,
    ' password) for the test database and clicks the editor's button (Save, unless told).
    Friend Sub FillMySql(editor As Selvirix.ucDataSources, Optional button As Integer = 72534, Optional server As String = "127.0.0.1", Optional database As String = "selvirix_test", Optional password As String = "selvirix")
        editor.DataSourceList.SelectedItem = editor.DataSourceList.Items.Cast(Of Selvirix.ucDataSources.DataSourceItem)().First(Function(i) i.DataSourceType = DataSourceTypeEnum.MySQL)
        editor.UserTextBox.Text = server
        editor.DatabaseTextBox2.Text = database
        editor.DatabaseTextBox.Text = "selvirix"
        editor.KeyTextBox.Text = password
        editor.ActionToolStrip.Items(Compare.StringLookup.GetString(button)).PerformClick()
    End Sub

    ' Every ribbon item (application menu, tabs, groups and the items inside them) with this ID.
    Friend Function RibbonItem(ribbon As C1.Win.C1Ribbon.C1Ribbon, id As String) As C1.Win.C1Ribbon.RibbonItem
        Dim pending As New List(Of Object)
        pending.AddRange(ribbon.ApplicationMenu.LeftPaneItems.Cast(Of Object)())
        pending.AddRange(ribbon.ApplicationMenu.BottomPaneItems.Cast(Of Object)())
        For Each t As C1.Win.C1Ribbon.RibbonTab In ribbon.Tabs
            pending.Add(t)
            pending.AddRange(t.Groups.Cast(Of Object)())
        Next
        While pending.Count > 0
            Dim item = pending(0)
            pending.RemoveAt(0)
            If CType(item, C1.Win.C1Ribbon.RibbonItem).ID = id Then Return CType(item, C1.Win.C1Ribbon.RibbonItem)
            Dim children = item.GetType().GetProperty("Items")
            If children IsNot Nothing Then pending.AddRange(CType(children.GetValue(item), IEnumerable).Cast(Of Object)())
        End While
        Return Nothing
    End Function

    ' Clicks a ribbon item as the user does.
    Friend Sub Click(ribbon As C1.Win.C1Ribbon.C1Ribbon, id As String)
        Call_(RibbonItem(ribbon, id), "PerformClick")
    End Sub

    ' Runs the action on this thread; each message box or dialog it opens is handed once to reply,
    ' which may fill it in and click its buttons; one still open at the next look is closed. Returns
    ' (and prints) the text of each message box with the LastError of that moment, "text :: error",
    ' and "dialog: TypeName" for each other dialog.
    Friend Function Answer(action As Action, reply As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of String), handled As New HashSet(Of Form)
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                       If handled.Add(f) Then
                                           If f.GetType().Name = "MessageBoxForm" Then
                                               seen.Add(CStr(Field(f, "msgbox_text")) & " :: " & Selvirix.AppGlobal.LastError)
                                           Else
                                               seen.Add("dialog: " & f.GetType().Name)
                                           End If
                                           ' Answered from the dialog's own message loop, so that a box the answer
                                           ' opens is seen by this timer too.
                                           f.BeginInvoke(New MethodInvoker(Sub() reply(f)))
                                       ElseIf Not f.IsDisposed Then
                                           f.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        For Each line In seen
            Console.WriteLine("[box] " & line)
        Next
        Return seen
    End Function

    ' Runs the message loop until done is true (30 s at most).
    Friend Sub Pump(done As Func(Of Boolean))
        Dim until = DateTime.Now.AddSeconds(30)
        While Not done() AndAlso DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Application.DoEvents()
    End Sub

    ' Runs the action; every message box or dialog it opens is closed (see Answer).
    Friend Function Boxes(action As Action) As List(Of String)
        Return Answer(action, Sub(f) f.Close())
    End Function

    ' Runs the action, answering Yes to each question box (see Answer).
    Friend Function AnswerYes(action As Action) As List(Of String)
        Return Answer(action, Sub(f) Press(f, DialogResult.Yes))
    End Function

    ' Clicks the button of the message box or dialog that gives result (by its DialogResult or its text).
    Friend Sub Press(f As Form, result As DialogResult)
        AllControls(f).OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = result OrElse b.Text.Replace("&", "") = result.ToString())?.PerformClick()
    End Sub

    ' Every control inside c, at any depth.
    Friend Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function
End Module

' The fixture of the tests on a data tab: the main window behind the check, shown, with a data tab
' opened from its application-menu item and the Data Explorer ribbon tab selected.
Public MustInherit Class DataTabTests
    Implements IDisposable

    Protected ReadOnly _main As Selvirix.frmMain
    Protected ReadOnly _explorer As Selvirix.ucDataExplorer
    Protected ReadOnly _data As Selvirix.ucData

    Protected Sub New()
        Dim main As Selvirix.frmMain = Nothing
        Ui.Boxes(Sub()
                     main = Ui.StartBehindCheck()
                     main.Show()
                 End Sub)
        _main = main
        _explorer = CType(Ui.Field(_main, "_dataExplorer"), Selvirix.ucDataExplorer)
        Ui.Boxes(Sub() Ui.Click(_main.MainRibbon, StringLookup.GetString(26697)))
        _data = CType(_explorer.DataTabControl.SelectedTab.Controls(0), Selvirix.ucData)
        _main.MainRibbon.SelectedTab = _main.MainRibbon.Tabs(StringLookup.GetString(28682))
    End Sub

    ' Selects a node of the tab's source tree as the user does and waits for the load it starts.
    Protected Function Pick(node As TreeNode) As List(Of String)
        Return Ui.Boxes(Sub()
                            _data.NavigationTree.SelectedNode = node
                            Ui.Pump(Function() Not _data.IsLoading)
                        End Sub)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _main.Dispose()
    End Sub
End Class
