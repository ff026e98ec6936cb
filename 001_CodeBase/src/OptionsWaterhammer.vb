''' <summary>
''' Applies fonts when the control loads, then shows the stored waterhammer preferences as control
''' states: the assistant checkbox, the transient-data choice and the cavitation pressure type.
''' </summary>
Friend Class OptionsWaterhammer
    Inherits System.Windows.Forms.UserControl
    Private Sub OptionsWaterhammer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetFonts(Me)
        LoadOptionsWaterhammer()
    End Sub

    Private Sub LoadOptionsWaterhammer()
        CommonControls.SetCheckBox(CHK_WaterhammerAssistant, COMPDATA.GeneralPref.WaterhammerAssistantEachRun <> 0)
        ' Any nonzero flag selects extrapolation, and zero selects the last-value option.
        If COMPDATA.GeneralPref.ExtrapolateData <> 0 Then
            OPT_TransientData_Extrapolate.Checked = True
        Else
            OPT_TransientData_UseLast.Checked = True
        End If
        ' Any type other than static checks the stagnation button.
        If COMPDATA.GeneralPref.CavitationPressureType = StagStaticTypeEnum.StaticType Then
            OPT_CavitateStatic.Checked = True 'Static pressure
        Else
            OPT_CavitateStagnation.Checked = True 'Stagnation pressure
        End If
    End Sub

End Class
