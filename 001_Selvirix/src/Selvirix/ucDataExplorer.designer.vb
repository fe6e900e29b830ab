Namespace Selvirix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDataExplorer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose([Disposing] As Boolean)
        Try
            If [Disposing] Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose([Disposing])
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DataTabControl = New C1.Win.C1Command.C1DockingTab()
        CType(Me.DataTabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataTabControl
        '
        Me.DataTabControl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataTabControl.CanAutoHide = True
        Me.DataTabControl.CanCloseTabs = True
        Me.DataTabControl.CanMoveTabs = True
        Me.DataTabControl.CloseBox = C1.Win.C1Command.CloseBoxPositionEnum.AllPages
        Me.DataTabControl.Location = New System.Drawing.Point(0, 0)
        Me.DataTabControl.Name = "doctabDataExplorer"
        Me.DataTabControl.Size = New System.Drawing.Size(58, 54)
        Me.DataTabControl.TabIndex = 0
        Me.DataTabControl.TabSizeMode = C1.Win.C1Command.TabSizeModeEnum.Fit
        Me.DataTabControl.TabsSpacing = 5
        Me.DataTabControl.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2007
        Me.DataTabControl.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
        Me.DataTabControl.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'ucDataExplorer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DataTabControl)
        Me.Name = "ucDataExplorer"
        Me.Size = New System.Drawing.Size(372, 298)
        CType(Me.DataTabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataTabControl As C1.Win.C1Command.C1DockingTab

End Class
End Namespace
