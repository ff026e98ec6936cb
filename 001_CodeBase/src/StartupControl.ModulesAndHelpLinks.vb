' Runs the startup form's per-module license checks and help links, and declares the types that
' describe startup choices. Each module checkbox handler acts only while that module's token state
' is unknown or requested. It shows a wait cursor and a localized "Checking" label, pumps pending
' messages so the label paints, and calls FindValidModuleProtection for the module. It then calls
' SetModuleInfo to update the checkbox, the label and the state, and restores the cursor. Link
' handlers pass work to FORMMDI menu routines, LaunchWebVideos, Get_ExamplesHelp or LaunchApp,
' passing the English or SI unit system where the target differs by units.
Partial Class StartupControl
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

	''' <summary>
	''' The check runs only while XTSTotkenState is unknown or requested. If SetModuleInfo leaves
	''' the state at any other value, later toggles of CHK_XTS change only the tick and do not check
	''' again.
	''' </summary>
	Private Sub CHK_XTS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_XTS.CheckedChanged
		If XTSTotkenState = copyproStateEnum.copyproStateUnknown Or XTSTotkenState = copyproStateEnum.copyproStateRequested Then
			' The cursor is saved so it can be put back after the check, whatever it was before.
			Dim OldCursor As Cursor = Cursor.Current
			Cursor.Current = Cursors.WaitCursor
			With LBL_XTS
				.Text = "** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking", "", "", "", "") & " **"
				.Visible = True
				' DoEvents processes queued messages so "Checking" is painted before the check
				' holds the UI thread. Other queued UI events can also run at this point.
				Application.DoEvents()
			End With
			' The protection lookup must come before SetModuleInfo, because the checkbox, label
			' and state are filled from its outcome.
			Call FindValidModuleProtection(ModuleEnum.ModuleXTS, False)
			Call SetModuleInfo(ModuleEnum.ModuleXTS, CHK_XTS, LBL_XTS, XTSTotkenState)
			Cursor.Current = OldCursor
		End If
	End Sub

	''' <summary>
	''' Same sequence as the XTS handler, applied to GSCTotkenState, CHK_GSC and LBL_GSC.
	''' </summary>
	Private Sub CHK_GSC_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_GSC.CheckedChanged
		If GSCTotkenState = copyproStateEnum.copyproStateUnknown Or GSCTotkenState = copyproStateEnum.copyproStateRequested Then
			Dim OldCursor As Cursor = Cursor.Current
			Cursor.Current = Cursors.WaitCursor
			With LBL_GSC
				.Text = "** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking", "", "", "", "") & " **"
				.Visible = True
				Application.DoEvents()
			End With
			Call FindValidModuleProtection(ModuleEnum.ModuleGSC, False)
			Call SetModuleInfo(ModuleEnum.ModuleGSC, CHK_GSC, LBL_GSC, GSCTotkenState)
			Cursor.Current = OldCursor
		End If
	End Sub

	''' <summary>
	''' Same sequence as the XTS handler, applied to SSLTotkenState, CHK_SSL and LBL_SSL.
	''' </summary>
	Private Sub CHK_SSL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_SSL.CheckedChanged
		If SSLTotkenState = copyproStateEnum.copyproStateUnknown Or SSLTotkenState = copyproStateEnum.copyproStateRequested Then
			Dim OldCursor As Cursor = Cursor.Current
			Cursor.Current = Cursors.WaitCursor
			With LBL_SSL
				.Text = "** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking", "", "", "", "") & " **"
				.Visible = True
				Application.DoEvents()
			End With
			Call FindValidModuleProtection(ModuleEnum.ModuleSSL, False)
			Call SetModuleInfo(ModuleEnum.ModuleSSL, CHK_SSL, LBL_SSL, SSLTotkenState)
			Cursor.Current = OldCursor
		End If
	End Sub

	Private Sub TXT_Temperature_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_Temperature.KeyDown

	End Sub

	Private Sub LLBL_LatestRelease_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLBL_LatestRelease.LinkClicked
		FORMMDI.MNU_HelpWebLatestRelease()
	End Sub

	''' <summary>
	''' Opens the quick-start videos for English units. The SI link below differs only in the unit
	''' system passed.
	''' </summary>
	Private Sub LLBL_QSVideoEnglish_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLBL_QSVideoEnglish.LinkClicked
		Dim Launched As Boolean = LaunchWebVideos(UNITS.unitsystemEnum.unitsystemEnglish)
	End Sub

	Private Sub LLBL_QSVideoSI_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLBL_QSVideoSI.LinkClicked
		Dim Launched As Boolean = LaunchWebVideos(UNITS.unitsystemEnum.unitsystemSI)
	End Sub

	Private Sub LLBL_QuickStartEnglish_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLBL_QuickStartEnglish.LinkClicked
		' The quick-start guide to open is chosen by unit system alone.
		FORMMDI.MNU_HelpQuickStartGuide(UNITS.unitsystemEnum.unitsystemEnglish)
	End Sub

	Private Sub LLBL_QuickStartSI_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLBL_QuickStartSI.LinkClicked
		FORMMDI.MNU_HelpQuickStartGuide(UNITS.unitsystemEnum.unitsystemSI)
	End Sub

	Private Sub LLBL_AppHelpFileEng_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLBL_AppHelpFileEng.LinkClicked
		FORMMDI.MNU_HelpOverview()
	End Sub

	Private Sub LLBL_ExampleHelpEnglish_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLBL_ExampleHelpEnglish.LinkClicked
		' Both example-help links pass 4001, so they differ only in the unit system.
		Get_ExamplesHelp(UNITS.unitsystemEnum.unitsystemEnglish, 4001)
	End Sub

	Private Sub LBL_ExampleHelpSI_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LBL_ExampleHelpSI.LinkClicked
		Get_ExamplesHelp(UNITS.unitsystemEnum.unitsystemSI, 4001)
	End Sub

	Private Sub LLBL_OnlineTutorials_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLBL_OnlineTutorials.LinkClicked
		Dim Launched As Boolean
		' Opens the fixed tutorials web address through LaunchApp, using the arguments as given.
		Launched = LaunchApp("http://www.contoso.example/learning-center/video-tutorials", 1, False, Nothing)
	End Sub

	Private Sub LLBL_Subscriptions_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLBL_Subscriptions.LinkClicked
		FORMMDI.MNU_HelpWebSubscriptions()
	End Sub

	Private Sub CMB_RecentFluids_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_RecentFluids.SelectedIndexChanged
		' Temperature inputs are refilled only when the recent-fluid option is selected, so
		' changing the combo while another option is chosen leaves them untouched.
		If OPT_RecentFluid.Checked Then
			FillRecientFluidTempInputs()
		End If
	End Sub

	''' <summary>
	''' Same sequence as the XTS handler, applied to APSTotkenState, CHK_APS and LBL_APS.
	''' </summary>
	Private Sub CHK_APS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_APS.CheckedChanged
		If APSTotkenState = copyproStateEnum.copyproStateUnknown Or APSTotkenState = copyproStateEnum.copyproStateRequested Then
			Dim OldCursor As Cursor = Cursor.Current
			Cursor.Current = Cursors.WaitCursor
			With LBL_APS
				.Text = "** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking", "", "", "", "") & " **"
				.Visible = True
				Application.DoEvents()
			End With
			Call FindValidModuleProtection(ModuleEnum.ModuleAPS, False)
			Call SetModuleInfo(ModuleEnum.ModuleAPS, CHK_APS, LBL_APS, APSTotkenState)
			Cursor.Current = OldCursor
		End If
	End Sub

	''' <summary>
	''' Same sequence as the XTS handler, applied to ANSTotkenState, CHK_ANS and LBL_ANS.
	''' </summary>
	Private Sub CHK_ANS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_ANS.CheckedChanged
		If ANSTotkenState = copyproStateEnum.copyproStateUnknown Or ANSTotkenState = copyproStateEnum.copyproStateRequested Then
			Dim OldCursor As Cursor = Cursor.Current
			Cursor.Current = Cursors.WaitCursor
			With LBL_ANS
				.Text = "** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking", "", "", "", "") & " **"
				.Visible = True
				Application.DoEvents()
			End With
			Call FindValidModuleProtection(ModuleEnum.ModuleANS, False)
			Call SetModuleInfo(ModuleEnum.ModuleANS, CHK_ANS, LBL_ANS, ANSTotkenState)
			Cursor.Current = OldCursor
		End If
	End Sub

	''' <summary>
	''' Same sequence as the XTS handler, applied to PFATotkenState, CHK_PFA and LBL_PFA.
	''' </summary>
	Private Sub CHK_PFA_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_PFA.CheckedChanged
		If PFATotkenState = copyproStateEnum.copyproStateUnknown Or PFATotkenState = copyproStateEnum.copyproStateRequested Then
			Dim OldCursor As Cursor = Cursor.Current
			Cursor.Current = Cursors.WaitCursor
			With LBL_PFA
				.Text = "** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking", "", "", "", "") & " **"
				.Visible = True
				Application.DoEvents()
			End With
			Call FindValidModuleProtection(ModuleEnum.ModulePFA, False)
			Call SetModuleInfo(ModuleEnum.ModulePFA, CHK_PFA, LBL_PFA, PFATotkenState)
			Cursor.Current = OldCursor
		End If
	End Sub

	''' <summary>
	''' FastTrackFlags.UnitType: the unit system (the values of UNITS.unitsystemEnum).
	''' </summary>
	Public Enum FastTrackUnitType As Integer
		''' <summary>
		''' Each member takes its number from UNITS.unitsystemEnum, so converting between the two
		''' enums through Integer keeps the value.
		''' </summary>
		UnitsBoth = UNITS.unitsystemEnum.unitsystemBoth
		UnitsUS = UNITS.unitsystemEnum.unitsystemEnglish
		UnitsMetric = UNITS.unitsystemEnum.unitsystemSI
	End Enum

	''' <summary>
	''' FastTrackFlags.WorkingFluidOption: no fluid, a fluid by name, or a recent fluid by its
	''' position in the list (StartForm reads 1 and 2).
	''' </summary>
	Public Enum FastTrackFluid As Integer
		NoFluid = 0
		WaterFluid = 1
		RecentFluid = 2
	End Enum

	''' <summary>
	''' Holds all startup choices in one value type, so assigning it copies every field. The six Use
	''' flags match the six module checkboxes handled above.
	''' </summary>
	Public Structure FastTrackFlags
		Dim UseXTS As Boolean
		Dim UseGSC As Boolean
		Dim UseSSL As Boolean
		Dim UsePFA As Boolean
		Dim UseAPS As Boolean
		Dim UseANS As Boolean
		''' <summary>
		''' Declared as Integer, not as FastTrackUnitType, so any number fits. Readers compare it
		''' against the FastTrackUnitType values.
		''' </summary>
		Dim UnitType As Integer
		Dim MetricDefaults As Boolean
		Dim SetUnitDefault As Boolean
		''' <summary>
		''' An Integer that holds a FastTrackFluid value, where 0 means no fluid was chosen.
		''' </summary>
		Dim WorkingFluidOption As Integer
		Dim WorkingFluid As String
		''' <summary>
		''' Only meaningful together with FluidTemperatureUnits, which names the units this number
		''' is in.
		''' </summary>
		Dim FluidTemperature As Single
		Dim FluidTemperatureUnits As String
		Dim ModelHeatTransfer As Boolean
	End Structure

	''' <summary>
	''' Each way of leaving the startup form has an explicit number, so stored or compared codes
	''' stay fixed if members are reordered.
	''' </summary>
	Public Enum FormExitOptions As Integer
		startupWorkspace = 0
		startupOpenModel = 1
		startupFastTrackModel = 2
		startupUserSetup = 3
		startupLatestRelease = 4
		startupHelpGuides = 5
	End Enum
End Class
