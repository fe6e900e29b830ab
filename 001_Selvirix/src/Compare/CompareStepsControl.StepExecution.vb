' Drives a six-step comparison wizard on a user control. Each step button goes through
' NavigateToStep, and TryRunStep checks a step, stores its status and message in the shared
' _compareSettings object and updates that step's icon. ResetView replaces _compareSettings and
' clears the left and right data panels, the match view and the results, then returns to Start.
' LoadComparison resets the control, reads settings from an XML file into both data panels, then
' checks the two sources and the key mapping in that order. It opens at CompareData only if all
' three pass. SaveComparison copies the panels' current settings back into _compareSettings and
' writes it as XML.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports TALBETOR

Namespace Compare
Partial Friend Class CompareStepsControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns the control to an empty, unsaved comparison. The panels are hidden and all six step
    ''' icons cleared before the settings object is replaced, so no step keeps a status from the
    ''' previous comparison. LoadComparison calls this first.
    ''' </summary>
    Friend Sub ResetView()

        ContentPanel.Visible = True
        DataPanel.Visible = False

        LeftData.Visible = False
        RightData.Visible = False
        StatusBox.Visible = False

        UpdateStepIcon(CompareStepsEnum.Start, CompareStepStatusEnum.StepClear)
        UpdateStepIcon(CompareStepsEnum.DataSource1, CompareStepStatusEnum.StepClear)
        UpdateStepIcon(CompareStepsEnum.DataSource2, CompareStepStatusEnum.StepClear)
        UpdateStepIcon(CompareStepsEnum.MapData, CompareStepStatusEnum.StepClear)
        UpdateStepIcon(CompareStepsEnum.CompareData, CompareStepStatusEnum.StepClear)
        UpdateStepIcon(CompareStepsEnum.ViewResults, CompareStepStatusEnum.StepClear)

        ' A new settings object drops every stored step status, message, data table and data
        ' setting. The data controls are reset on the next lines because they hold their own
        ' state.
        _compareSettings = New CCompareSettings

        LeftData.ResetDataControls()
        RightData.ResetDataControls()
        MatchView.ClearAllData()

        ' Results are nulled and the action button disabled, so the results view cannot act on
        ' output left from the previous comparison.
        CompareResults.ApplySettings(False)
        CompareResults.Results = Nothing
        CompareResults.ActionButton.Enabled = False

        UpdateItemState(Selvirix.ItemStateEnum.New)

        ' The file name is emptied to match the New state set just above.
        _currentFile = ""
        ' Unknown matches no step, so the navigation below starts with no current step.
        _currentStep = CompareStepsEnum.Unknown

        ' This call must come after _currentStep is set, so Start is entered as a fresh step.
        NavigateToStep(CompareStepsEnum.Start, True)

    End Sub

    ''' <summary>
    ''' Recolors the panels. They use the system control colors when the default background setting
    ''' is on, and otherwise lightened tints of the left panel's navigation bar. Nothing is
    ''' recolored while LeftData is Nothing, because the custom branch takes every color from it.
    ''' </summary>
    Friend Sub ApplyColors()

        If LeftData IsNot Nothing Then
            LeftData.ApplyVisualStyle()
            If RightData IsNot Nothing Then RightData.ApplyVisualStyle()
            If FormResources.ApplicatonSettings.MainForm.UseDefaultControlBackground = True Then
                ContentPanel.BackColor = System.Drawing.SystemColors.Control
                ContentTextBox.BackColor = System.Drawing.SystemColors.Control
                GutterPanel.BackColor = System.Drawing.SystemColors.ControlLightLight
                MainSplit.BackColor = System.Drawing.SystemColors.Control
            Else
                ' Each color comes from the one before it. ContentPanel is LightLight of the bar,
                ' GutterPanel is LightLight of ContentPanel (one step lighter again), and
                ' MainSplit shares the gutter color.
                ContentPanel.BackColor = ControlPaint.LightLight(LeftData.NavigationBar.BackColor)
                ContentTextBox.BackColor = ContentPanel.BackColor
                GutterPanel.BackColor = ControlPaint.LightLight(ContentPanel.BackColor)
                MainSplit.BackColor = GutterPanel.BackColor
            End If
            If MatchView IsNot Nothing Then MatchView.ApplyVisualStyle()
            ' Passes the final content color, whichever branch set it, so the results view matches
            ' the panel.
            If CompareResults IsNot Nothing Then CompareResults.ApplyBackColor(ContentPanel.BackColor)
        End If

    End Sub

    ''' <summary>
    ''' All six step-button handlers use one pattern. They navigate with True as the second
    ''' argument. On any exception they store the full exception text in AppGlobal.LastError and
    ''' show only its message in an information box, so a failed navigation never leaves the click
    ''' handler.
    ''' </summary>
    Private Sub RunFirstStep(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartStepButton.Click
        Try
            NavigateToStep(CompareStepsEnum.Start, True)
        Catch ex As Exception
            Selvirix.AppGlobal.LastError = ResourceLookup.GetString(43852) & ex.ToString
            Dim dlgResult As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(ResourceLookup.GetString(43901)), ex.Message, ""), Application.ProductName & ResourceLookup.GetString(1967) & FormResources.ErrorResources.GetString(ResourceLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub RunSecondStep(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataSource1Button.Click
        Try
            NavigateToStep(CompareStepsEnum.DataSource1, True)
        Catch ex As Exception
            Selvirix.AppGlobal.LastError = ResourceLookup.GetString(43852) & ex.ToString
            Dim dlgResult As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(ResourceLookup.GetString(43901)), ex.Message, ""), Application.ProductName & ResourceLookup.GetString(1967) & FormResources.ErrorResources.GetString(ResourceLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub RunThirdStep(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataSource2Button.Click
        Try
            NavigateToStep(CompareStepsEnum.DataSource2, True)
        Catch ex As Exception
            Selvirix.AppGlobal.LastError = ResourceLookup.GetString(43852) & ex.ToString
            MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(ResourceLookup.GetString(43901)), ex.Message, ""), Application.ProductName & ResourceLookup.GetString(1967) & FormResources.ErrorResources.GetString(ResourceLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub RunFourthStep(ByVal sender As Object, ByVal e As System.EventArgs) Handles MapDataButton.Click
        Try
            NavigateToStep(CompareStepsEnum.MapData, True)
        Catch ex As Exception
            Selvirix.AppGlobal.LastError = ResourceLookup.GetString(43852) & ex.ToString
            Dim dlgResult As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(ResourceLookup.GetString(43901)), ex.Message, ""), Application.ProductName & ResourceLookup.GetString(1967) & FormResources.ErrorResources.GetString(ResourceLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub RunFifthStep(ByVal sender As Object, ByVal e As System.EventArgs) Handles CompareDataButton.Click
        Try
            NavigateToStep(CompareStepsEnum.CompareData, True)
        Catch ex As Exception
            Selvirix.AppGlobal.LastError = ResourceLookup.GetString(43852) & ex.ToString
            Dim dlgResult As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(ResourceLookup.GetString(43901)), ex.Message, ""), Application.ProductName & ResourceLookup.GetString(1967) & FormResources.ErrorResources.GetString(ResourceLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub RunSixthStep(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewResultsButton.Click
        Try
            NavigateToStep(CompareStepsEnum.ViewResults, True)
        Catch ex As Exception
            Selvirix.AppGlobal.LastError = ResourceLookup.GetString(43852) & ex.ToString
            Dim dlgResult As DialogResult = MessageBox.Show(Selvirix.AppGlobal.ErrorFormat(FormResources.ErrorResources.GetString(ResourceLookup.GetString(43901)), ex.Message, ""), Application.ProductName & ResourceLookup.GetString(1967) & FormResources.ErrorResources.GetString(ResourceLookup.GetString(4793)), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the step being left: DataSource1 checks the left source, DataSource2 the right
    ''' source and MapData the key matching. Start is always valid, CompareData always returns
    ''' False, and ViewResults returns the default False.
    ''' </summary>
    Private Function TryRunStep(ByVal compareStep As CompareStepsEnum, Optional ByVal fromFile As Boolean = False, Optional ByVal showMsg As Boolean = True) As Boolean
        ' Counts the 100 ms polls made while a data panel is still loading. It starts at 0 and
        ' serves whichever source branch runs.
        Dim waitCount As Integer
        Dim res As Boolean = True
        Dim msg As String = ""

        With _compareSettings
            Select Case compareStep
                Case CompareStepsEnum.Start
                    .StepStatus(CompareStepsEnum.Start) = CompareStepStatusEnum.StepValidated
                    Return True

                Case CompareStepsEnum.DataSource1
                    ' Outside a file load, the panel's current settings and filtered table are
                    ' copied into _compareSettings before any check, so even a failed check stores
                    ' what the user picked. During a file load, LoadComparison has already given
                    ' the panel its settings, so only the table is taken, and only after loading
                    ' ends.
                    If fromFile = False Then
                        _compareSettings.DataSettings1 = LeftData.Settings
                        _compareSettings.DataTable1 = LeftData.FilteredTable
                    End If
                    If LeftData.HasSelectedTable = True Then
                        res = True
                        If fromFile = True Then
                            ' Polls every 100 ms and pumps messages with DoEvents so the panel can
                            ' keep working on the UI thread. waitCount reaches 40 after 40 polls,
                            ' and the 41st poll (about 4.1 seconds) sets res to False, so the step
                            ' is marked as having errors.
                            Do While LeftData.IsLoading = True
                                Application.DoEvents()
                                System.Threading.Thread.Sleep(100)
                                If waitCount >= 40 Then
                                    res = False
                                    Exit Do
                                End If
                                waitCount += 1
                            Loop
                            If res = True Then
                                _compareSettings.DataTable1 = LeftData.FilteredTable
                            End If
                        End If
                        If res = True Then
                            _compareSettings.StepStatus(CompareStepsEnum.DataSource1) = CompareStepStatusEnum.StepValidated
                            _compareSettings.StepStatusMsg(CompareStepsEnum.DataSource1) = ""
                            UpdateStepIcon(CompareStepsEnum.DataSource1, CompareStepStatusEnum.StepValidated)
                            Return True
                        Else
                            _compareSettings.StepStatus(CompareStepsEnum.DataSource1) = CompareStepStatusEnum.StepHasErrors
                            _compareSettings.StepStatusMsg(CompareStepsEnum.DataSource1) = FormResources.MainResources.GetString(ResourceLookup.GetString(43946))
                            UpdateStepIcon(CompareStepsEnum.DataSource1, CompareStepStatusEnum.StepHasErrors)
                            Return False
                        End If
                    Else
                        _compareSettings.StepStatus(CompareStepsEnum.DataSource1) = CompareStepStatusEnum.StepHasErrors
                        ' With no table selected, one message is used when the active source
                        ' exists and is valid, and a different one otherwise.
                        If LeftData.ActiveSource IsNot Nothing AndAlso LeftData.ActiveSource.Valid = True Then
                            _compareSettings.StepStatusMsg(CompareStepsEnum.DataSource1) = FormResources.MainResources.GetString(ResourceLookup.GetString(44003))
                        Else
                            _compareSettings.StepStatusMsg(CompareStepsEnum.DataSource1) = FormResources.MainResources.GetString(ResourceLookup.GetString(42809))
                        End If
                        UpdateStepIcon(CompareStepsEnum.DataSource1, CompareStepStatusEnum.StepHasErrors)
                        Return False
                    End If

                ' Mirrors DataSource1 for the right panel, with the same limit of 40 polls while
                ' loading.
                Case CompareStepsEnum.DataSource2
                    If fromFile = False Then
                        _compareSettings.DataSettings2 = RightData.Settings
                        _compareSettings.DataTable2 = RightData.FilteredTable
                    End If
                    If RightData.HasSelectedTable = True Then
                        res = True
                        If fromFile = True Then
                            Do While RightData.IsLoading = True
                                Application.DoEvents()
                                System.Threading.Thread.Sleep(100)
                                If waitCount >= 40 Then
                                    res = False
                                    Exit Do
                                Else
                                    waitCount += 1
                                End If
                            Loop
                            If res = True Then
                                _compareSettings.DataTable2 = RightData.FilteredTable
                            End If
                        End If
                        If res = True Then
                            _compareSettings.StepStatus(CompareStepsEnum.DataSource2) = CompareStepStatusEnum.StepValidated
                            _compareSettings.StepStatusMsg(CompareStepsEnum.DataSource2) = ""
                            UpdateStepIcon(CompareStepsEnum.DataSource2, CompareStepStatusEnum.StepValidated)
                            Return True
                        Else
                            _compareSettings.StepStatus(CompareStepsEnum.DataSource2) = CompareStepStatusEnum.StepHasErrors
                            _compareSettings.StepStatusMsg(CompareStepsEnum.DataSource2) = FormResources.MainResources.GetString(ResourceLookup.GetString(43946))
                            UpdateStepIcon(CompareStepsEnum.DataSource2, CompareStepStatusEnum.StepHasErrors)
                            Return False
                        End If
                    Else
                        _compareSettings.StepStatus(CompareStepsEnum.DataSource2) = CompareStepStatusEnum.StepHasErrors
                        If RightData.ActiveSource IsNot Nothing AndAlso RightData.ActiveSource.Valid = True Then
                            _compareSettings.StepStatusMsg(CompareStepsEnum.DataSource2) = FormResources.MainResources.GetString(ResourceLookup.GetString(44003))
                        Else
                            _compareSettings.StepStatusMsg(CompareStepsEnum.DataSource2) = FormResources.MainResources.GetString(ResourceLookup.GetString(42809))
                        End If
                        UpdateStepIcon(CompareStepsEnum.DataSource2, CompareStepStatusEnum.StepHasErrors)
                        Return False
                    End If

                Case CompareStepsEnum.MapData
                    ' MatchView decides the status. The icon shows whatever status it returns, and
                    ' msg is stored only when that status is not validated.
                    _compareSettings.StepStatus(CompareStepsEnum.MapData) = MatchView.ComputeCompareStatus(msg)
                    UpdateStepIcon(CompareStepsEnum.MapData, _compareSettings.StepStatus(CompareStepsEnum.MapData))
                    If _compareSettings.StepStatus(CompareStepsEnum.MapData) = CompareStepStatusEnum.StepValidated Then
                        _compareSettings.StepStatusMsg(CompareStepsEnum.MapData) = ""
                        Return True
                    Else
                        _compareSettings.StepStatusMsg(CompareStepsEnum.MapData) = msg
                        Return False
                    End If

                Case CompareStepsEnum.CompareData
                    ' Both later steps only clear their icons here; no check is run for them.
                    UpdateStepIcon(CompareStepsEnum.CompareData, CompareStepStatusEnum.StepClear)
                    Return False
                Case CompareStepsEnum.ViewResults
                    UpdateStepIcon(CompareStepsEnum.ViewResults, CompareStepStatusEnum.StepClear)
            End Select
        End With
    End Function

    ''' <summary>
    ''' Sets Valid on a data source. SQL Server and SQLite sources are valid when the connection
    ''' test returns an empty message, which is also kept as ValidationMessage. Access and Excel
    ''' sources are valid when the connect string names an existing file. Any other source type
    ''' leaves Valid unchanged.
    ''' </summary>
    Private Sub ValidateSource(ByRef dataSource As CDataSource)

        Select Case dataSource.DataSourceType
            Case _
                    DataSourceTypeEnum.SQLServer, _
                    DataSourceTypeEnum.SQLite
                dataSource.ValidationMessage = DataUtils.IsConnectionValid(dataSource.ConnectString, dataSource.ConnectionType)
                If dataSource.ValidationMessage = String.Empty Then dataSource.Valid = True Else dataSource.Valid = False
            Case _
                    DataSourceTypeEnum.Access, _
                    DataSourceTypeEnum.Excel
                If File.Exists(dataSource.ConnectString) = False Then dataSource.Valid = False Else dataSource.Valid = True
        End Select

    End Sub

    Friend Sub LoadComparison(ByVal fileName As String)
        Dim allValid As Boolean

        ' Resetting first means that if reading the file throws, the control holds an empty
        ' comparison rather than a mix of old and new state.
        ResetView()

        ' Invalidate followed by Update forces an immediate repaint, so the cleared view shows
        ' before the slower load work. The pair is repeated after each stage.
        Me.Invalidate()
        Me.Update()

        Dim serializer As New XmlSerializer(GetType(CCompareSettings))
        Dim settingsStream As New IO.FileStream(fileName, IO.FileMode.Open)
        Try
            Dim readerSettings As New XmlReaderSettings
            ' DTD processing is prohibited and no resolver is set, so reading the file cannot pull
            ' in external entities or documents.
            readerSettings.DtdProcessing = DtdProcessing.Prohibit
            readerSettings.XmlResolver = Nothing
            Using reader As XmlReader = XmlReader.Create(settingsStream, readerSettings)
                _compareSettings = CType(serializer.Deserialize(reader), CCompareSettings)
            End Using
        Finally
            ' The stream is disposed whether or not deserialization throws, and an exception still
            ' passes to the caller.
            If settingsStream IsNot Nothing Then settingsStream.Dispose()
        End Try

        ' The source checks below run with fromFile True. They keep these settings and wait while
        ' each panel's IsLoading is True before reading its filtered table.
        LeftData.Settings = _compareSettings.DataSettings1
        RightData.Settings = _compareSettings.DataSettings2
        Me.Invalidate()
        Me.Update()

        CompareDataErrorProvider.Clear()

        CompareResults.ApplySettings(True)
        CompareResults.Results = Nothing
        CompareResults.ActionButton.Enabled = False

        Me.Invalidate()
        Me.Update()

        allValid = True

        ' Both sources are checked even if the first fails, so each gets its own status and icon.
        If TryRunStep(CompareStepsEnum.DataSource1, True, False) = False Then allValid = False
        If TryRunStep(CompareStepsEnum.DataSource2, True, False) = False Then allValid = False

        ' The mapping is loaded and checked only when both sources passed.
        If allValid = True Then
            MatchView.LoadCompareSteps()
            If TryRunStep(CompareStepsEnum.MapData, True, False) = False Then allValid = False
        End If

        ' Example: if the right panel is still loading after about 4.1 seconds, DataSource2 fails,
        ' the mapping is skipped and the wizard opens at Start. With all three checks passing, it
        ' opens directly at CompareData.
        If allValid = True Then
            NavigateToStep(CompareStepsEnum.CompareData, True)
        Else
            NavigateToStep(CompareStepsEnum.Start, True)
        End If

        ' The item is marked Opened and the file name kept even when a check failed and the view
        ' went back to Start.
        UpdateItemState(Selvirix.ItemStateEnum.Opened)
        _currentFile = fileName

        Me.Invalidate()
        Me.Update()

    End Sub

    Friend Sub SaveComparison(ByVal fileName As String)

        ' Runs for the current step first. Both panels then normalize their selected table before
        ' their settings are read, so the saved settings reflect the panels' latest state.
        OnStepChanged(_currentStep)

        LeftData.NormalizeSelectedTable()
        RightData.NormalizeSelectedTable()

        _compareSettings.DataSettings1 = LeftData.Settings
        _compareSettings.DataSettings2 = RightData.Settings

        ' The mapping is checked again only when saving from the MapData step. TryRunStep writes
        ' the fresh status and message into _compareSettings before it is serialized.
        If _currentStep = CompareStepsEnum.MapData Then
            Dim result As Boolean = TryRunStep(CompareStepsEnum.MapData, False, True)
        End If

        ' StreamWriter creates or overwrites the file, and _compareSettings is written as XML in
        ' the format LoadComparison reads back.
        Using writer As New StreamWriter(fileName)
            Dim serializer As New XmlSerializer(GetType(CCompareSettings))
            serializer.Serialize(writer, _compareSettings)
        End Using

        UpdateItemState(Selvirix.ItemStateEnum.Saved)
        _currentFile = fileName

    End Sub

End Class
End Namespace
