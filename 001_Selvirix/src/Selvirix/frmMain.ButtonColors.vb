' Sets the large background color of fifteen buttons on the main form from the name of the
' selected display template. A single Select Case maps each known template name to one color and
' writes that color to the same fixed set of buttons. Names it does not recognize get the blue
' color. No state is kept beyond the button properties, so the method can be called again whenever
' the template changes, and the last call wins.
Namespace Selvirix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SelectedTemplateName is matched against literal strings. A name that matches no Case does
    ''' not raise an error and falls to Case Else. VB compares Nothing as an empty string, so a
    ''' Nothing argument also lands in Case Else instead of throwing.
    ''' </summary>
    Private Sub ApplyButtonColors(ByVal SelectedTemplateName As String)
        Select Case SelectedTemplateName
            ' Every branch assigns the same fifteen buttons. A button added to the form must be
            ' added to each branch, or it keeps whatever color the previous call left on it.
            Case "Office Themes", "Grey Theme"
                GettingStartedButton.LargeBackColor = Color.Gray
                DataExplorerButton.LargeBackColor = Color.Gray
                CompareButton.LargeBackColor = Color.Gray
                DataNavButton.LargeBackColor = Color.Gray
                InfoButton12.LargeBackColor = Color.Gray
                InfoButton11.LargeBackColor = Color.Gray
                FilterButton.LargeBackColor = Color.Gray
                ColFormatButton.LargeBackColor = Color.Gray
                ExpressionsButton.LargeBackColor = Color.Gray
                CopyButton.LargeBackColor = Color.Gray
                ExportButton.LargeBackColor = Color.Gray
                InfoButton05.LargeBackColor = Color.Gray
                InfoButton04.LargeBackColor = Color.Gray
                CustomizeDisplayButton.LargeBackColor = Color.Gray
                InfoButton15.LargeBackColor = Color.Gray
            ' Black uses LightSteelBlue, like the blue templates and the fallback. For example,
            ' "Black Theme" and "Blue Theme 2" give all fifteen buttons the same color. Only the
            ' Gray and Silver branches differ from the default.
            Case "Black Theme"
                GettingStartedButton.LargeBackColor = Color.LightSteelBlue
                DataExplorerButton.LargeBackColor = Color.LightSteelBlue
                CompareButton.LargeBackColor = Color.LightSteelBlue
                DataNavButton.LargeBackColor = Color.LightSteelBlue
                InfoButton12.LargeBackColor = Color.LightSteelBlue
                InfoButton11.LargeBackColor = Color.LightSteelBlue
                FilterButton.LargeBackColor = Color.LightSteelBlue
                ColFormatButton.LargeBackColor = Color.LightSteelBlue
                ExpressionsButton.LargeBackColor = Color.LightSteelBlue
                CopyButton.LargeBackColor = Color.LightSteelBlue
                ExportButton.LargeBackColor = Color.LightSteelBlue
                InfoButton05.LargeBackColor = Color.LightSteelBlue
                InfoButton04.LargeBackColor = Color.LightSteelBlue
                CustomizeDisplayButton.LargeBackColor = Color.LightSteelBlue
                InfoButton15.LargeBackColor = Color.LightSteelBlue

            ' Select Case stops at the first matching Case, so listing a name again in a later
            ' Case would have no effect.
            Case "Blue Theme", "Blue Theme 2"
                GettingStartedButton.LargeBackColor = Color.LightSteelBlue
                DataExplorerButton.LargeBackColor = Color.LightSteelBlue
                CompareButton.LargeBackColor = Color.LightSteelBlue
                DataNavButton.LargeBackColor = Color.LightSteelBlue
                InfoButton12.LargeBackColor = Color.LightSteelBlue
                InfoButton11.LargeBackColor = Color.LightSteelBlue
                FilterButton.LargeBackColor = Color.LightSteelBlue
                ColFormatButton.LargeBackColor = Color.LightSteelBlue
                ExpressionsButton.LargeBackColor = Color.LightSteelBlue
                CopyButton.LargeBackColor = Color.LightSteelBlue
                ExportButton.LargeBackColor = Color.LightSteelBlue
                InfoButton05.LargeBackColor = Color.LightSteelBlue
                InfoButton04.LargeBackColor = Color.LightSteelBlue
                CustomizeDisplayButton.LargeBackColor = Color.LightSteelBlue
                InfoButton15.LargeBackColor = Color.LightSteelBlue
            ' Every button is overwritten here, so Silver replaces any Gray or LightSteelBlue set
            ' by an earlier call.
            Case "Vista Theme", "Vista Theme"
                GettingStartedButton.LargeBackColor = Color.Silver
                DataExplorerButton.LargeBackColor = Color.Silver
                CompareButton.LargeBackColor = Color.Silver
                DataNavButton.LargeBackColor = Color.Silver
                InfoButton12.LargeBackColor = Color.Silver
                InfoButton11.LargeBackColor = Color.Silver
                FilterButton.LargeBackColor = Color.Silver
                ColFormatButton.LargeBackColor = Color.Silver
                ExpressionsButton.LargeBackColor = Color.Silver
                CopyButton.LargeBackColor = Color.Silver
                ExportButton.LargeBackColor = Color.Silver
                InfoButton05.LargeBackColor = Color.Silver
                InfoButton04.LargeBackColor = Color.Silver
                CustomizeDisplayButton.LargeBackColor = Color.Silver
                InfoButton15.LargeBackColor = Color.Silver
            ' Fallback for any other name, including an empty string. It keeps the buttons colored
            ' when a template name is unknown. A name that differs only in letter case reaches
            ' this branch or not depending on the project's Option Compare setting.
            Case Else
                GettingStartedButton.LargeBackColor = Color.LightSteelBlue
                DataExplorerButton.LargeBackColor = Color.LightSteelBlue
                CompareButton.LargeBackColor = Color.LightSteelBlue
                DataNavButton.LargeBackColor = Color.LightSteelBlue
                InfoButton12.LargeBackColor = Color.LightSteelBlue
                InfoButton11.LargeBackColor = Color.LightSteelBlue
                FilterButton.LargeBackColor = Color.LightSteelBlue
                ColFormatButton.LargeBackColor = Color.LightSteelBlue
                ExpressionsButton.LargeBackColor = Color.LightSteelBlue
                CopyButton.LargeBackColor = Color.LightSteelBlue
                ExportButton.LargeBackColor = Color.LightSteelBlue
                InfoButton05.LargeBackColor = Color.LightSteelBlue
                InfoButton04.LargeBackColor = Color.LightSteelBlue
                CustomizeDisplayButton.LargeBackColor = Color.LightSteelBlue
                ' Only LargeBackColor is changed, so other appearance properties of these buttons
                ' stay as they were set elsewhere.
                InfoButton15.LargeBackColor = Color.LightSteelBlue
        End Select
    End Sub


End Class
End Namespace
