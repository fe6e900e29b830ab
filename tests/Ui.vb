' Test helpers: call the program's private members, and catch every message box a step shows
' (under Xvfb a modal box would block the run), reading back its text.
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

    ' Runs what frmMain's Load runs after the licence check, in the same order (the eight
    ' Home-group look-ups of Load are left out: no builder creates those groups).
    Friend Function StartBehindCheck() As Selvirix.frmMain
        Dim main = MainWindow()
        SetField(main, "_isStartupRunning", True)
        For Each stepName In {"InitializeLayout", "InitializeRibbon", "BuildRibbon", "InitializeApplicationMenu", "BuildRibbon2", "BuildSupportTab", "BuildCompareTab", "InitializeTableSelectControls", "AddStatusBarLabels"}
            Call_(main, stepName)
        Next
        SetField(main, "_initialized", False)
        Call_(main, "RestoreWindowState")
        Dim settings = Field(main, "_appSettings")
        CType(Field(main, "_compareView"), Compare.CompareStepsControl).FormResources.ApplicatonSettings = settings
        CType(Field(main, "_dataExplorer"), Selvirix.ucDataExplorer).FormResources.ApplicatonSettings = settings
        main.Text = Application.ProductName
        For Each item In {Selvirix.ActiveItemEnum.Compare, Selvirix.ActiveItemEnum.DataExplorer, Selvirix.ActiveItemEnum.Home}
            Call_(main, "ShowActiveItem", item)
        Next
        main.LoadRecentDataSources(main.VersionText & StringLookup.GetString(24475) & GetType(Selvirix.frmMain).Assembly.GetCustomAttribute(Of AssemblyTitleAttribute)().Title & StringLookup.GetString(24478), False)
        Call_(main, "RebuildRecentDataSourceLinks")
        main.GettingStartedButton.SizeMode = Selvirix.ucInfoButton.SizeModeEnum.Large
        SetField(main, "_isStartupRunning", False)
        Return main
    End Function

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

    ' Runs the action on this thread; every message box or dialog it opens is closed. Returns the
    ' text of each message box, and "dialog: TypeName" for each other dialog.
    Friend Function Boxes(action As Action) As List(Of String)
        Dim seen As New List(Of String)
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.Modal AndAlso Not f.GetType().Name.Contains("MessageBox") Then
                                           seen.Add("dialog: " & f.GetType().Name)
                                           f.Close()
                                       ElseIf f.GetType().Name.Contains("MessageBox") Then
                                           seen.Add(String.Join(" | ", f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f))).Where(Function(s) s <> "")) & " :: " & Selvirix.AppGlobal.LastError)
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
        For Each boxText In seen
            Console.WriteLine("[box] " & boxText)
        Next
        Return seen
    End Function
End Module
