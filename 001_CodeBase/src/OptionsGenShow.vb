' Presents general preferences as check boxes, filling them from GeneralPref when the control
' loads. At complexity level 100 or above, the load handler hides and clears the tip and
' saved-scenario options, then shrinks and restacks the frames. The save-last-scenario box decides
' whether the open-prompt box can be used.
Option Strict Off
Option Explicit On

Friend Class OptionsGenShow
	Inherits System.Windows.Forms.UserControl


    Private Sub OptionGenShow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        LoadGeneralShowOptions()

        ' Cleared boxes stay off while hidden, and each frame is restacked below the one above it
        ' with a 6-pixel gap, so no empty space is left.
        If GlobalMod.ComplexityLevel >= 100 Then
            CHK_ShowTips.Visible = False
            CHK_ShowTips.Checked = False
            CHK_OrthogonalDrawingTips.Visible = False
            CHK_OrthogonalDrawingTips.Checked = False
            FRM_Show.Height = 54
            FRM_Confirm.Top = FRM_Show.Top + FRM_Show.Height + 6
            FRM_Highlight.Top = FRM_Confirm.Top + FRM_Confirm.Height + 6
            FRM_SaveScenario.Visible = False
            CHK_SaveLastScenario.Checked = False
            CHK_ShowOpenPrompt.Checked = False
        End If
        'hide until this changes
        FRM_ActionMsgs.Visible = False
    End Sub

    Private Sub LoadGeneralShowOptions()
        ' Integer preferences count as on when nonzero; boolean ones are passed straight through.
        SetCheckBox(CHK_Confirm, GeneralPref.ConfirmClearOutput <> 0)
        SetCheckBox(CHK_Highlight, GeneralPref.HighlightRequired)
        SetCheckBox(CHK_SaveLastScenario, GeneralPref.SaveLastScenario <> 0)
        SetCheckBox(CHK_ShowOpenPrompt, GeneralPref.PromptWhenOpening <> 0)
        SetCheckBox(CHK_ShowStartup, GeneralPref.ShowStartUpWindow)
        SetCheckBox(CHK_ShowTips, GeneralPref.ShowTipAtStartup <> 0)
        SetCheckBox(CHK_OrthogonalDrawingTips, GeneralPref.ShowOrthoTips)

    End Sub

    ''' <summary>
    ''' Assigning Checked in the load handler also runs this whenever the value changes.
    ''' </summary>
    Private Sub CHK_SaveLastScenario_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_SaveLastScenario.CheckedChanged
        If CHK_SaveLastScenario.Checked Then
            CHK_ShowOpenPrompt.Enabled = True
        Else
            CHK_ShowOpenPrompt.Enabled = False
        End If
    End Sub
End Class
