' A startup dialog that lets the user either go straight to the workspace or start a quick model
' build, then closes with its choice recorded in the shared FormExitType, DoNotShow, FileToOpen
' and FastTrackOptions for the caller to read. On load it hides several module and
' fluid-temperature controls, moves the remaining module rows up, fills the temperature-unit list,
' and loads recent files and fluids. It then picks a unit-system option from saved preferences.
' Changing the unit-system options refills the temperature units, and changing the fluid options
' enables or disables the fluid inputs through SetFluidControls. Enter and Escape act as the build
' and workspace buttons.
Partial Public Class StartupControl
   Inherits System.Windows.Forms.Form

   Public WithEvents LBL_ANS As Label
   Public WithEvents LBL_APS As Label
   Public WithEvents LBL_PFA As Label

   Private Sub BTN_GoToWorkspace_Click(sender As Object, e As EventArgs) Handles BTN_GoToWorkspace.Click
      FormExitType = FormExitOptions.startupWorkspace
      DoNotShow = CHK_DontShowAgain.Checked
      FileToOpen = ""
      ' The workspace path closes with Cancel, while the build path closes with OK, so the caller
      ' can tell the two apart by DialogResult as well as by FormExitType.
      Me.DialogResult = Windows.Forms.DialogResult.Cancel

      Me.Close()

   End Sub


   Private Sub BTN_BuildModel_Click(sender As Object, e As EventArgs) Handles BTN_BuildModel.Click
      FormExitType = FormExitOptions.startupFastTrackModel
      DoNotShow = CHK_DontShowAgain.Checked
      FileToOpen = ""
      FastTrackOptions.UseXTS = CHK_XTS.Checked
      FastTrackOptions.UseGSC = CHK_GSC.Checked
      FastTrackOptions.UseSSL = CHK_SSL.Checked
      FastTrackOptions.UsePFA = CHK_PFA.Checked
      FastTrackOptions.UseAPS = CHK_APS.Checked
      FastTrackOptions.UseANS = CHK_ANS.Checked
      ' This is reset first so that only the metric choices below turn it on.
      FastTrackOptions.MetricDefaults = False
      ' US gives UnitsUS and Metric gives UnitsMetric with metric defaults. Any other option gives
      ' UnitsBoth, with metric defaults only for BothMetric; for example, BothUS leaves
      ' MetricDefaults False from the reset above.
      If OPT_UnitSystem_US.Checked Then
         FastTrackOptions.UnitType = FastTrackUnitType.UnitsUS
      ElseIf OPT_UnitSystem_Metric.Checked Then
         FastTrackOptions.UnitType = FastTrackUnitType.UnitsMetric
         FastTrackOptions.MetricDefaults = True
      Else
         FastTrackOptions.UnitType = FastTrackUnitType.UnitsBoth
         If OPT_UnitSystem_BothMetric.Checked Then
            FastTrackOptions.MetricDefaults = True
         End If
      End If
      FastTrackOptions.SetUnitDefault = CHK_SetDefaultUnits.Checked
      If OPT_Water.Checked Then
         FastTrackOptions.WorkingFluidOption = FastTrackFluid.WaterFluid
         FastTrackOptions.WorkingFluid = "Air"
      ElseIf OPT_RecentFluid.Checked Then
         FastTrackOptions.WorkingFluidOption = FastTrackFluid.RecentFluid
         FastTrackOptions.WorkingFluid = CMB_RecentFluids.SelectedIndex.ToString
      Else
         FastTrackOptions.WorkingFluidOption = FastTrackFluid.NoFluid
         FastTrackOptions.WorkingFluid = "None"
      End If

      Me.DialogResult = DialogResult.OK

      Me.Close()
   End Sub

   Private Sub LLBL_CustomSetup_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LLBL_CustomSetup.LinkClicked
      MsgBox("This option is not functional in the Beta release yet.", MsgBoxStyle.Exclamation, "Beta Version")
   End Sub

   ''' <summary>
   ''' These are radio buttons, so switching fires CheckedChanged on both the old and the new
   ''' button, and SetFluidControls runs again from whichever handler fires.
   ''' </summary>
   Private Sub OPT_RecentFluid_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_RecentFluid.CheckedChanged
      SetFluidControls()
   End Sub

   Private Sub OPT_NoFluid_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_NoFluid.CheckedChanged
      SetFluidControls()
   End Sub

   ''' <summary>
   ''' The temperature inputs follow only the no-fluid option, and the recent-fluid list is enabled
   ''' only for the recent-fluid option. Leaving that option clears the temperature text so no stale
   ''' value remains.
   ''' </summary>
   Private Sub SetFluidControls()
      If OPT_NoFluid.Checked Then
         LBL_FluidTemperature.Enabled = False
         TXT_Temperature.Enabled = False
         CMB_TemperatureUnits.Enabled = False
         CHK_HeatTransfer.Enabled = False
      Else
         LBL_FluidTemperature.Enabled = True
         TXT_Temperature.Enabled = True
         CMB_TemperatureUnits.Enabled = True
         CHK_HeatTransfer.Enabled = True
      End If

      If OPT_RecentFluid.Checked Then
         CMB_RecentFluids.Enabled = True
         FillRecientFluidTempInputs()
      Else
         CMB_RecentFluids.Enabled = False
         TXT_Temperature.Text = ""
      End If
   End Sub

   Private Sub FillRecientFluidTempInputs()
      Dim Index As Integer = CMB_RecentFluids.AFTListSelectedValue
      ' An index of zero or below counts as no recent fluid chosen.
      If Index > 0 Then
         ' The stored temperature is shown only when its unit could be selected in the units
         ' combo; otherwise the text is cleared so a number never appears beside the wrong unit.
         If CommonControls.Change_ComboBox_ListIndex(CMB_TemperatureUnits, RecentFluidList(Index).TemperatureUnits, False, False, False) Then
            TXT_Temperature.Text = RecentFluidList(Index).Temperature.ToString
         Else
            TXT_Temperature.Text = ""
         End If
      Else
         TXT_Temperature.Text = ""
      End If
   End Sub

   Private Sub OPT_Water_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Water.CheckedChanged
      SetFluidControls()
      TXT_Temperature.Focus()
   End Sub

   ''' <summary>
   ''' All four unit-system options share this handler, so any change rebuilds the temperature unit
   ''' list.
   ''' </summary>
   Private Sub OPT_EnglishOnly_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_UnitSystem_US.CheckedChanged, OPT_UnitSystem_Metric.CheckedChanged, OPT_UnitSystem_BothUS.CheckedChanged, OPT_UnitSystem_BothMetric.CheckedChanged
      FillTempUnits()
   End Sub

   Private Sub FillTempUnits()
      Dim Idx, I As Integer
      Dim UF As CUnitFamily = UNITS.UnitFamily(TEMPERATURE_UNITS)

      CMB_TemperatureUnits.BindStart()
      If OPT_UnitSystem_US.Checked Then 'english only
         For I = 1 To UF.NumUnits
            If UF.UnitType(I).UnitSystem = UNITS.unitsystemEnum.unitsystemEnglish Then CMB_TemperatureUnits.AFTListAdd(UF.UnitType(I).Name, I)
         Next I
      ElseIf OPT_UnitSystem_Metric.Checked Then 'SI only
         For I = 1 To UF.NumUnits
            If UF.UnitType(I).UnitSystem = UNITS.unitsystemEnum.unitsystemSI Then CMB_TemperatureUnits.AFTListAdd(UF.UnitType(I).Name, I)
         Next I
      ElseIf OPT_UnitSystem_BothUS.Checked Or OPT_UnitSystem_BothMetric.Checked Then 'Both
         For I = 1 To UF.NumUnits
            CMB_TemperatureUnits.AFTListAdd(UF.UnitType(I).Name, I)
         Next I
      End If
      CMB_TemperatureUnits.BindEnd()
      ' US and BothUS prefer the family's English entry, and the other options prefer the SI
      ' entry. If that entry is not in the list, the first item is used, and an empty list leaves
      ' nothing selected.
      If OPT_UnitSystem_US.Checked Or OPT_UnitSystem_BothUS.Checked Then
         Idx = CMB_TemperatureUnits.AFTListGetIndex(UF(UNITS.unitsystemEnum.unitsystemEnglish))
      Else
         Idx = CMB_TemperatureUnits.AFTListGetIndex(UF(UNITS.unitsystemEnum.unitsystemSI))
      End If
      If Idx >= 0 Then
         CMB_TemperatureUnits.SelectedItem = CMB_TemperatureUnits.AFTList(Idx)
      ElseIf CMB_TemperatureUnits.AFTList.Count > 0 Then
         CMB_TemperatureUnits.SelectedItem = CMB_TemperatureUnits.AFTList(0)
      End If
      UF = Nothing
   End Sub

   Private Sub StartupControl_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
      If e.KeyCode = Keys.Enter Then
         ' Enter clicks the build button, which runs its full handler, while Escape calls the
         ' workspace handler directly with empty event arguments.
         BTN_BuildModel.PerformClick()
      ElseIf e.KeyCode = Keys.Escape Then
         BTN_GoToWorkspace_Click(BTN_GoToWorkspace, EventArgs.Empty)
      End If
   End Sub
   Private Sub StartupControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      Dim FileError As Boolean = False 'this was really used in an older version, but keeping in the flag in the extremely unlikely case of it being used again
      Call SetFonts(Me)
      LBL_StudentVersion.Visible = False
      PictureBox1.Image = My.Resources.RENVEVIA_Header_Arrow
      PNL_OpenModelBanner.GradientButtonHoverDark = Color.Green
      PNL_OpenModelBanner.GradientButtonNormalDark = Color.Green
      PNL_FastTrackBanner.GradientButtonHoverDark = Color.Green
      PNL_FastTrackBanner.GradientButtonNormalDark = Color.Green
      PNL_GettingStartedBanner.GradientButtonHoverDark = Color.Green
      PNL_GettingStartedBanner.GradientButtonNormalDark = Color.Green


      CHK_XTS.Visible = False
      CHK_SSL.Visible = False
      CHK_PFA.Visible = False
      LBL_PFA.Visible = False

      ' With the other rows hidden, GSC moves to the XTS row and APS and ANS stack 23 pixels
      ' apart; for example, if XTS.Top is 100, then GSC is at 100, APS at 123 and ANS at 146.
      CHK_GSC.Top = CHK_XTS.Top
      LBL_GSC.Top = LBL_XTS.Top

      CHK_APS.Top = CHK_GSC.Top + 23
      LBL_APS.Top = LBL_GSC.Top + 23
      CHK_ANS.Top = CHK_APS.Top + 23
      LBL_ANS.Top = LBL_APS.Top + 23


      ' These stay hidden, although SetFluidControls still toggles their Enabled state.
      LBL_FluidTemperature.Visible = False
      TXT_Temperature.Visible = False
      CMB_TemperatureUnits.Visible = False
      CHK_HeatTransfer.Visible = False
      OPT_Water.Text = "Use RENVEVIA Standard " & Chr(34) & "Air" & Chr(34)


      ' The list is filled here because setting an option below that is already checked raises no
      ' CheckedChanged event and so would not refill it.
      FillTempUnits()
      SetFluidControls()



      If FileError Then
         LLBL_File1.Text = "No Files Available"
         LLBL_File1.Visible = True
      Else
         Call LoadLastFileList()
      End If
      ' This loads the saved unit preference into ParameterData. A UnitSystem value outside the
      ' three cases leaves the options as they are.
      Call Read_INI_UnitPref(0)
      Select Case ParameterData.UnitSystem
         Case UNITS.unitsystemEnum.unitsystemEnglish
            OPT_UnitSystem_US.Checked = True
         Case UNITS.unitsystemEnum.unitsystemSI
            OPT_UnitSystem_Metric.Checked = True
         Case UNITS.unitsystemEnum.unitsystemBoth
            If ParameterData.SIDefault Then
               OPT_UnitSystem_BothMetric.Checked = True
            Else
               OPT_UnitSystem_BothUS.Checked = True
            End If
      End Select
      If FileError Then
         LBL_VerAndDate.Text = GetAppVersionString(1).Trim
      Else
         ' Recent fluids are loaded only after the fluid controls are set up, and the version
         ' label gets the second version part here.
         Call LoadRecentFluids()
         LBL_VerAndDate.Text = GetAppVersionString(1).Trim & " " & GetAppVersionString(4).Trim
      End If

      Me.Icon = FORMMDI.Icon
      UpdateFormForLanguage()

      BTN_BuildModel.Focus()
      PNL_OpenModelBanner.TextAlign = ContentAlignment.MiddleCenter
      PNL_FastTrackBanner.TextAlign = ContentAlignment.MiddleCenter
      PNL_GettingStartedBanner.TextAlign = ContentAlignment.MiddleCenter

   End Sub

End Class
