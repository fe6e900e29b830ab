' Sets up the comparison wizard's user interface in ApplyResources. It first loads localized text,
' button images and tooltips. It then creates two data-source controls that share the same change
' handlers, a matching view and a hidden results page. Finally it docks everything to fill its
' panel, applies colours and resets the view. Every child control must be created before the
' closing ApplyColors and ResetView calls.
Namespace Compare
Partial Friend Class CompareStepsControl
    Inherits UserControl

#Region "Variables"
#End Region

#Region "Form Initializers"
    Private Sub ApplyResources()
		With FormResources.MainResources
			InstructionsLabel.Text = .GetString("Label_ReviewMainHeader")
			' The instructions are built from five resource strings, each separated by a blank
			' line.
			ContentTextBox.Text = .GetString("TextBox_ScenarioStartHere") & Environment.NewLine & Environment.NewLine & _
			.GetString("TextBox_ScenarioCompResults") & Environment.NewLine & Environment.NewLine & _
			.GetString("TextBox_ScenarioCloseData") & Environment.NewLine & Environment.NewLine & _
			.GetString("TextBox_ScenarioChangeData") & Environment.NewLine & Environment.NewLine & _
			.GetString("TextBox_ScenarioOpenData")
			LeftHeaderLabel.Text = .GetString("Label_Review_Recent")
			HintLabel.Text = .GetString("Label_ReviewChecklist")
			InfoLabel.Text = .GetString("Label_ReviewCheckStatus")
			CaptionLabel.Text = ""
			StartStepButton.Image = FormResources.ImageResources.img32.Images("38_Review.png")
			DataSource1Button.Image = FormResources.ImageResources.imgStd32.Images("Save.png")
			DataSource2Button.Image = FormResources.ImageResources.imgStd32.Images("46_Resolve.png")
			MapDataButton.Image = FormResources.ImageResources.img32.Images("51_Design.png")
            CompareDataButton.Image = FormResources.ImageResources.imgStd32.Images("m_Compare.png")
            ViewResultsButton.Image = FormResources.ImageResources.imgStd32.Images("c_close_green.png")
			StepToolTip.SetToolTip(BackButton, .GetString("ToolTip_NavBack"))
			StepToolTip.SetToolTip(StartStepButton, .GetString("ToolTip_NavSM"))
			StepToolTip.SetToolTip(DataSource1Button, .GetString("ToolTip_NavDTFR"))
			StepToolTip.SetToolTip(DataSource2Button, .GetString("ToolTip_compare"))
			StepToolTip.SetToolTip(MapDataButton, .GetString("51_Design.png"))
			StepToolTip.SetToolTip(CompareDataButton, .GetString("ToolTip_NavData"))
			StepToolTip.SetToolTip(ViewResultsButton, .GetString("ToolTip_NavExit"))
			StepToolTip.SetToolTip(NextButton, .GetString("ToolTip_NavCompReviews"))
            StartPictureBox.Image = FormResources.ImageResources.imgStd32.Images("m_Compare.png")
		End With

		'Resize Start here text Box
		Dim sPos As Point = ContentTextBox.GetPositionFromCharIndex(ContentTextBox.Text.Length - 1)
		ContentTextBox.Height = sPos.Y + 30
		FooterPanel.Top = ContentTextBox.Top + ContentTextBox.Height + 10

        RightStatusIcon.Image = FormResources.ImageResources.imgStd16.Images("26_MapVersion.png")
        LeftStatusIcon.Image = FormResources.ImageResources.imgStd16.Images("32_Properties.png")

        'Create User controls
        LeftData = New Selvirix.ucData(FormResources, TALBETOR.DataSourceModeEnum.External, True)
        RightData = New Selvirix.ucData(FormResources, TALBETOR.DataSourceModeEnum.External, True)


        'Hide from view until initialized
        LeftData.Left = -10000
        RightData.Left = -10000

        LeftData.Width = 0
        RightData.Width = 0


        'Add controls to the panel (undocked)
        DataPanel.Controls.Add(LeftData)
        DataPanel.Controls.Add(RightData)

        'Link up the events
        AddHandler LeftData.DataSourceChanged, AddressOf OnDataSourceChanged
        AddHandler RightData.DataSourceChanged, AddressOf OnDataSourceChanged

        AddHandler LeftData.StateChanged, AddressOf UpdateItemState
        AddHandler RightData.StateChanged, AddressOf UpdateItemState

        ' Editor points back to this control, giving the matching view access to the wizard.
        Me.MatchView = New CompareStepsControl2(FormResources)
        Me.MainSplit.Panel1.Controls.Add(Me.MatchView)
        Me.MatchView.BringToFront()
        Me.MatchView.Editor = Me

        'Compare Results Page
        CompareResults = New Selvirix.ucCompareResults
        With CompareResults
            ._formResources = FormResources
            .ExportView = Selvirix.ucCompareResults.CompareState.Unchanged
            .Document = Me

            ' The results page is added after MatchView and brought to the front, but it starts
            ' hidden, so MatchView is what shows until the results are made visible.
            MainSplit.Panel1.Controls.Add(CompareResults)
            .BringToFront()
            .SummaryText = FormResources.MainResources.GetString("ToolTip_NavDTFR")
            .HeaderText = FormResources.MainResources.GetString("ToolTip_compare")
            .Visible = False
        End With

        ' Docking is applied only after every child control has been added to its container.
        ContentPanel.Dock = DockStyle.Fill
        DataPanel.Dock = DockStyle.Fill
        LeftData.Dock = DockStyle.Fill
        RightData.Dock = DockStyle.Fill
        MatchView.Dock = DockStyle.Fill
        CompareResults.Dock = DockStyle.Fill

        ' These run last because they act on the children created above.
        ApplyColors()
        ResetView()
    End Sub
#End Region

End Class
End Namespace
