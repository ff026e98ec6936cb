' A modal dialog for switching the program's modules on and off, opened either at start-up or from
' the main window. ShowFromStart or ShowFromMenu records which use applies, fills the check boxes
' from the shared token states and enabled flags, and then blocks in ShowDialog until the dialog
' closes. The menu path first snapshots the six global enabled flags so that Cancel, or a declined
' confirmation, can put them back. Ticking a box whose token state is still unknown or requested
' runs a protection lookup and then refreshes that box and its label. OK asks the user to confirm
' any deactivation, stores the show-at-start-up preference, and sets each module's enabled flag;
' on the menu path it also updates the main window's access states and menus.
Option Strict Off
Option Explicit On
Friend Class ModuleSelectForm
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The two ways the dialog is opened; the OK and Cancel handlers branch on it. If neither Show
    ''' method runs first, the field holds the first member, because an enum field defaults to zero.
    ''' </summary>
    Private Enum formusageEnum
        formusageShowFromStart
        formusageShowFromMenu
    End Enum
    ''' <summary>
    ''' Holds the always-show box as it was when the dialog was filled. OK compares the current
    ''' preference against it, so the INI file is written only when the user changed that box.
    ''' </summary>
    Private ShowModulesAtStartupOriginalValue As Boolean
    ''' <summary>
    ''' Set by ShowFromStart or ShowFromMenu before ShowDialog is called.
    ''' </summary>
    Private FormUsageType As formusageEnum
    ''' <summary>
    ''' These six snapshots are taken only in ShowFromMenu. On the start-up path they stay False and
    ''' are never read, because Cancel quits instead of restoring.
    ''' </summary>
    Private GSCEnabledOriginal As Boolean
    Private XTSEnabledOriginal As Boolean
    Private APSEnabledOriginal As Boolean
    Private ANSEnabledOriginal As Boolean
    Private SSLEnabledOriginal As Boolean
    Private PFAEnabledOriginal As Boolean

    ''' <summary>
    ''' Set True while the form loads and cleared by each Show method once its controls are filled.
    ''' </summary>
    Private LoadFlag As Boolean


    Private Sub SetFormForMercury_DEAD()
    End Sub

    ''' <summary>
    ''' On the menu path, Cancel restores all six global flags from the snapshots. On the start-up
    ''' path, Cancel closes the dialog and quits the program, so the user must accept the dialog to
    ''' continue.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		If FormUsageType = formusageEnum.formusageShowFromMenu Then
			GlobalMod.GSCEnabled = GSCEnabledOriginal
			GlobalMod.XTSEnabled = XTSEnabledOriginal
			GlobalMod.APSEnabled = APSEnabledOriginal
			GlobalMod.ANSEnabled = ANSEnabledOriginal
			GlobalMod.SSLEnabled = SSLEnabledOriginal
            GlobalMod.PFAEnabled = PFAEnabledOriginal
		End If
		Me.Close()
		If FormUsageType = formusageEnum.formusageShowFromStart Then
			ModelSavedFlag = True
            WORKMOD.Quit(False, True)
        End If
    End Sub
    ''' <summary>
    ''' The confirmation step can exit early and leave the dialog open. Everything after it, from
    ''' saving the preference onwards, runs only once the user has accepted.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim Ans As Integer
        Dim ErrMess As String
        Dim GSCControlsEnabled As Boolean

        ' In EXE_Mode, any runtime error in this handler is skipped and execution resumes at the
        ' next statement; otherwise errors are raised normally.
        If EXE_Mode Then
            On Error Resume Next
        End If
        If FormUsageType = formusageEnum.formusageShowFromMenu Then
            ' Collects one line for each module that is enabled now but whose box is unchecked,
            ' joined with vbCrLf. Only GSC, APS and ANS are tested, because the XTS, SSL and PFA
            ' boxes are hidden and forced unchecked. For example, unticking GSC and ANS while both
            ' are enabled gives two lines.
            ErrMess = ""
            If GSCEnabled And CHK_GSC.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                If Len(ErrMess) > 0 Then
                    ErrMess = ErrMess & vbCrLf
                End If
                ErrMess = ErrMess & LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "GSC deactivated.")
            End If
            If APSEnabled And CHK_APS.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                If Len(ErrMess) > 0 Then
                    ErrMess = ErrMess & vbCrLf
                End If
                ErrMess = ErrMess & LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "APS deactivated.")
            End If
            If ANSEnabled And CHK_ANS.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                If Len(ErrMess) > 0 Then
                    ErrMess = ErrMess & vbCrLf
                End If
                ErrMess = ErrMess & LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "ANS deactivated.")
            End If
            If Len(ErrMess) > 0 Then
                ' When MaxPipeIndex and MaxJctIndex are both zero, a short question is asked.
                ' Otherwise the message warns about data loss and makes Cancel the default button
                ' (DefaultButton2).
                If MaxPipeIndex = 0 And MaxJctIndex = 0 Then
                    ErrMess = LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The following modules were in use and now are being deactivated:") & vbCrLf & vbCrLf & ErrMess & vbCrLf & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "Are you sure you want to deactivate these modules?")
                    Ans = MsgBox(ErrMess, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, AFTAppName)
                    ' Declining resets every enabled box to its snapshot and leaves the handler.
                    ' The dialog stays open and no global flag has been changed yet.
                    If Ans = MsgBoxResult.Cancel Then
                        If CHK_GSC.Enabled Then SetCheckBox(CHK_GSC, GSCEnabledOriginal)
                        If CHK_XTS.Enabled Then SetCheckBox(CHK_XTS, XTSEnabledOriginal)
                        If CHK_SSL.Enabled Then SetCheckBox(CHK_SSL, SSLEnabledOriginal)
                        If CHK_PFA.Enabled Then SetCheckBox(CHK_PFA, PFAEnabledOriginal)
                        If CHK_APS.Enabled Then SetCheckBox(CHK_APS, APSEnabledOriginal)
                        If CHK_ANS.Enabled Then SetCheckBox(CHK_ANS, ANSEnabledOriginal)
                        Exit Sub
                    End If
                Else
                    ErrMess = LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The following modules were in use and now are being deactivated:") & vbCrLf & vbCrLf & ErrMess & vbCrLf & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "Any data in this model (including data in other scenarios) associated with these modules may be lost if you continue.") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "Are you sure you want to deactivate these modules and possibly lose data?") & vbCrLf & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you are not sure it is highly recommended you select Cancel.")
                    Ans = MsgBox(ErrMess, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, AFTAppName)
                    If Ans = MsgBoxResult.Cancel Then
                        If CHK_GSC.Enabled Then SetCheckBox(CHK_GSC, GSCEnabledOriginal)
                        If CHK_XTS.Enabled Then SetCheckBox(CHK_XTS, XTSEnabledOriginal)
                        If CHK_SSL.Enabled Then SetCheckBox(CHK_SSL, SSLEnabledOriginal)
                        If CHK_PFA.Enabled Then SetCheckBox(CHK_PFA, PFAEnabledOriginal)
                        If CHK_APS.Enabled Then SetCheckBox(CHK_APS, APSEnabledOriginal)
                        If CHK_ANS.Enabled Then SetCheckBox(CHK_ANS, ANSEnabledOriginal)
                        Exit Sub
                    Else
                        ' After the user accepts, an informational note is shown only in token or
                        ' network-key protection mode; other modes show nothing more.
                        If ProtectionMode = protectmodeEnum.protectmodeToken Then
                            ErrMess = LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The selected modules are no longer active. Note that inactive module tokens cannot be released until you exit") & " " & AFTAppName & "."
                            Ans = MsgBox(ErrMess, vbInformation, AFTAppName)
                        ElseIf ProtectionMode = protectmodeEnum.protectmodeNetworkKey Then
                            ErrMess = LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The selected modules are no longer active. Note that inactive module licenses cannot be released until you exit") & " " & AFTAppName & "."
                            Ans = MsgBox(ErrMess, vbInformation, AFTAppName)
                        End If
                    End If
                End If
            End If
        End If
        ' Copies the always-show box into the shared preferences on both paths before the
        ' comparison below.
        TransferModuleStartData()
        If ShowModulesAtStartupOriginalValue <> COMPDATA.GeneralPref.ShowActivateModulesStartup Then
            Write_INI_GeneralPref()
            ' At start-up, turning the feature off closes the dialog first and then explains how
            ' to turn it back on. The Close at the end of the handler still runs afterwards.
            If FormUsageType = formusageEnum.formusageShowFromStart And Not COMPDATA.GeneralPref.ShowActivateModulesStartup Then
                Me.Close()
                ErrMess = LanguageObj.GetLangString(LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "This window will no longer display at start up. You can turn this feature back on by choosing 'Activate Modules' on the Tools menu.")
                Ans = MsgBox(ErrMess, MsgBoxStyle.Information, AFTAppName)
            End If
        End If

        ' For GSC, APS and ANS, a token that is not valid or an unchecked box disables the module.
        ' A checked box with a checked-out token enables it. Any other combination, such as a
        ' checked box whose token is still unknown, is handed to the matching Check…Protection
        ' call and its outcome is left to that routine. The XTS, SSL and PFA flags are not set
        ' here.
        If GSCTotkenState = copyproStateEnum.copyproStateNotValid Or CHK_GSC.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            GSCEnabled = False
        ElseIf CHK_GSC.CheckState = System.Windows.Forms.CheckState.Checked And GSCTotkenState = copyproStateEnum.copyproStateCheckedOut Then
            GSCEnabled = True
        Else
            CheckGSCProtection(0, ErrMess, True, True)
        End If
        If APSTotkenState = copyproStateEnum.copyproStateNotValid Or CHK_APS.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            APSEnabled = False
        ElseIf CHK_APS.CheckState = System.Windows.Forms.CheckState.Checked And APSTotkenState = copyproStateEnum.copyproStateCheckedOut Then
            APSEnabled = True
        Else
            CheckAPSProtection(0, ErrMess, True, True)
        End If
        If ANSTotkenState = copyproStateEnum.copyproStateNotValid Or CHK_ANS.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            ANSEnabled = False
        ElseIf CHK_ANS.CheckState = System.Windows.Forms.CheckState.Checked And ANSTotkenState = copyproStateEnum.copyproStateCheckedOut Then
            ANSEnabled = True
        Else
            CheckANSProtection(0, ErrMess, True, True)
        End If
        ' Only the menu path maps the enabled flags onto the main window's access states. A
        ' disabled module becomes Unavailable. An enabled module that was Unavailable moves to a
        ' default (Ignore, Settling or Use), while any other existing choice is kept. For example,
        ' SSL enabled with SlurryModulesAccess set to Unavailable becomes Settling.
        If FormUsageType = formusageEnum.formusageShowFromMenu Then
            If Not GSCEnabled Then
                FORMMDI.gscAccess = gscAccessEnum.gscAccessUnavailable
            Else
                If FORMMDI.gscAccess = gscAccessEnum.gscAccessUnavailable Then
                    FORMMDI.gscAccess = gscAccessEnum.gscAccessIgnore
                End If
            End If
            If Not SSLEnabled Then
                FORMMDI.SlurryModulesAccess = slurrymodulesAccessEnum.slurrymodulesUnavailable
            Else
                If FORMMDI.SlurryModulesAccess = slurrymodulesAccessEnum.slurrymodulesUnavailable Then
                    FORMMDI.SlurryModulesAccess = slurrymodulesAccessEnum.slurrymodulesSettling
                End If
            End If
            If Not PFAEnabled Then
                FORMMDI.pfaAccess = pfaAccessEnum.pfaAccessUnavailable
            Else
                If FORMMDI.pfaAccess = pfaAccessEnum.pfaAccessUnavailable Then
                    FORMMDI.pfaAccess = pfaAccessEnum.pfaAccessUse
                End If
            End If
            ' Rebuilds the menus for the active primary window and re-runs model definition. The
            ' input window is refilled and rearranged only when the model data window is active
            ' and the input form is not minimized.
            ChangeMenus(CInt(FORMMDI.PrimaryWindowActive))
            GSCControlsEnabled = AutoDefineAll()
            SetModelDefinedStatus(0, True)
            If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW And Not FORMInput.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                FormInputFillData()
                ArrangeFormInput()
            End If

        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the always-show preference and writes all six box states to the INI file as the
    ''' default module set. The button is hidden on the menu path, so this happens only from the
    ''' start-up dialog.
    ''' </summary>
    Private Sub BTN_SetAsDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetAsDefault.Click
        TransferModuleStartData()
        Call Write_INI_ActivateModules(CInteger(CStr(CHK_GSC.Checked)), CInteger(CStr(CHK_XTS.Checked)), CInteger(CStr(CHK_SSL.Checked)), CInteger(CStr(CHK_PFA.Checked)), CInteger(CStr(CHK_APS.Checked)), CInteger(CStr(CHK_ANS.Checked)))
    End Sub

    ''' <summary>
    ''' Runs the lookup only while the token state is Unknown or Requested; in any other state,
    ''' ticking the box does nothing more here. The label shows "Checking" under a wait cursor, and
    ''' DoEvents lets it paint before FindValidModuleProtection runs. SetModuleInfo then redraws the
    ''' box and label from the updated state. The SSL, XTS, APS, ANS and PFA handlers below follow
    ''' the same steps for their own module.
    ''' </summary>
    Private Sub CHK_GSC_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_GSC.CheckStateChanged
        If GSCTotkenState = copyproStateEnum.copyproStateUnknown Or GSCTotkenState = copyproStateEnum.copyproStateRequested Then
            Dim PrevCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            LBL_GSC.Text = "** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking") & " **"
            LBL_GSC.Visible = True
            Application.DoEvents()
            Call FindValidModuleProtection(ModuleEnum.ModuleGSC, False)
            Call SetModuleInfo(ModuleEnum.ModuleGSC, CHK_GSC, LBL_GSC, GSCTotkenState)
            System.Windows.Forms.Cursor.Current = PrevCursor
        End If
    End Sub

    ''' <summary>
    ''' Same lookup-and-refresh sequence as the GSC handler, for SSL and its token state.
    ''' </summary>
    Private Sub CHK_SSL_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_SSL.CheckStateChanged
        If SSLTotkenState = copyproStateEnum.copyproStateUnknown Or SSLTotkenState = copyproStateEnum.copyproStateRequested Then
            Dim PrevCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            LBL_SSL.Text = "** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking") & " **"
            LBL_SSL.Visible = True
            Application.DoEvents()
            Call FindValidModuleProtection(ModuleEnum.ModuleSSL, False)
            Call SetModuleInfo(ModuleEnum.ModuleSSL, CHK_SSL, LBL_SSL, SSLTotkenState)
            System.Windows.Forms.Cursor.Current = PrevCursor
        End If
    End Sub

    ''' <summary>
    ''' Same lookup-and-refresh sequence, for XTS. Its box is hidden, but assigning its CheckState
    ''' in code still raises this event.
    ''' </summary>
    Private Sub CHK_XTS_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_XTS.CheckStateChanged
        If XTSTotkenState = copyproStateEnum.copyproStateUnknown Or XTSTotkenState = copyproStateEnum.copyproStateRequested Then
            Dim PrevCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            LBL_XTS.Text = "** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking") & " **"
            LBL_XTS.Visible = True
            Application.DoEvents()
            Call FindValidModuleProtection(ModuleEnum.ModuleXTS, False)
            Call SetModuleInfo(ModuleEnum.ModuleXTS, CHK_XTS, LBL_XTS, XTSTotkenState)
            System.Windows.Forms.Cursor.Current = PrevCursor
        End If
    End Sub

    ''' <summary>
    ''' Same lookup-and-refresh sequence, for APS.
    ''' </summary>
    Private Sub CHK_APS_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_APS.CheckStateChanged
        If APSTotkenState = copyproStateEnum.copyproStateUnknown Or APSTotkenState = copyproStateEnum.copyproStateRequested Then
            Dim PrevCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            LBL_APS.Text = "** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking") & " **"
            LBL_APS.Visible = True
            Application.DoEvents()
            Call FindValidModuleProtection(ModuleEnum.ModuleAPS, False)
            Call SetModuleInfo(ModuleEnum.ModuleAPS, CHK_APS, LBL_APS, APSTotkenState)
            System.Windows.Forms.Cursor.Current = PrevCursor
        End If
    End Sub

    ''' <summary>
    ''' Same lookup-and-refresh sequence, for ANS.
    ''' </summary>
    Private Sub CHK_ANS_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ANS.CheckStateChanged
        If ANSTotkenState = copyproStateEnum.copyproStateUnknown Or ANSTotkenState = copyproStateEnum.copyproStateRequested Then
            Dim PrevCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            LBL_ANS.Text = "** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking") & " **"
            LBL_ANS.Visible = True
            Application.DoEvents()
            Call FindValidModuleProtection(ModuleEnum.ModuleANS, False)
            Call SetModuleInfo(ModuleEnum.ModuleANS, CHK_ANS, LBL_ANS, ANSTotkenState)
            System.Windows.Forms.Cursor.Current = PrevCursor
        End If
    End Sub

    ''' <summary>
    ''' Gives OK the keyboard focus whenever the dialog is activated, but only if the button is
    ''' visible and enabled. In EXE_Mode, an error while focusing is ignored.
    ''' </summary>
    Private Sub ModuleSelectForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        With BTN_OK
            If EXE_Mode Then
                On Error Resume Next
            End If
            If .Visible And .Enabled Then .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Hides every status label, and the XTS, SSL and PFA boxes. APS and ANS are moved up into the
    ''' XTS and SSL rows so the visible rows leave no gap.
    ''' </summary>
    Private Sub ModuleSelectForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If EXE_Mode Then
            On Error Resume Next
        End If

        SetFonts(Me)
        LoadFlag = True
        FRM_Modules.Text = AFTAppName & " Modules"
        LBL_GSC.Visible = False
        LBL_XTS.Visible = False
        LBL_SSL.Visible = False
        LBL_PFA.Visible = False
        LBL_APS.Visible = False
        LBL_ANS.Visible = False
        CHK_XTS.Visible = False
        CHK_SSL.Visible = False
        CHK_PFA.Visible = False
        CHK_APS.Top = CHK_XTS.Top
        LBL_APS.Top = LBL_XTS.Top
        CHK_ANS.Top = CHK_SSL.Top
        LBL_ANS.Top = LBL_SSL.Top
    End Sub

    ''' <summary>
    ''' Fills the start-up dialog. Setting CheckState raises CheckStateChanged when the value
    ''' actually changes, so these assignments can start the lookup handlers if a token state is
    ''' still unknown.
    ''' </summary>
    Private Sub LoadModuleStartData()
        SetCheckBox(CHK_AlwaysShow, COMPDATA.GeneralPref.ShowActivateModulesStartup)
        Call SetModuleInfo(ModuleEnum.ModuleGSC, CHK_GSC, LBL_GSC, GSCTotkenState)
        CHK_XTS.CheckState = System.Windows.Forms.CheckState.Unchecked
        CHK_SSL.CheckState = System.Windows.Forms.CheckState.Unchecked
        CHK_PFA.CheckState = System.Windows.Forms.CheckState.Unchecked
        Call SetModuleInfo(ModuleEnum.ModuleANS, CHK_ANS, LBL_ANS, ANSTotkenState)
        Call SetModuleInfo(ModuleEnum.ModuleAPS, CHK_APS, LBL_APS, APSTotkenState)
    End Sub

    ''' <summary>
    ''' CBool of a CheckState gives False for Unchecked (0) and True for Checked (1) or
    ''' Indeterminate (2).
    ''' </summary>
    Private Sub TransferModuleStartData()
        COMPDATA.GeneralPref.ShowActivateModulesStartup = CBool(CHK_AlwaysShow.CheckState)
    End Sub

    ''' <summary>
    ''' Fills the boxes, snapshots the preference, and shrinks the form down to the always-show box
    ''' before showing it modally. ShowDialog returns only after one of the buttons closes the form.
    ''' </summary>
    Public Sub ShowFromStart()
        FormUsageType = formusageEnum.formusageShowFromStart
        Me.Text = Me.Text & " - " & AFTAppName

        Call LoadModuleStartData()
        ShowModulesAtStartupOriginalValue = CBool(CHK_AlwaysShow.CheckState)
        SetFormHeight(Me, CHK_AlwaysShow, 10)
        LoadFlag = False
        Me.BringToFront()
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Snapshots the flags before any box is set, so the handlers that may fire while filling
    ''' cannot alter what Cancel restores.
    ''' </summary>
    Public Sub ShowFromMenu(ByVal location As Point)
        FormUsageType = formusageEnum.formusageShowFromMenu

        GSCEnabledOriginal = GSCEnabled
        XTSEnabledOriginal = XTSEnabled
        SSLEnabledOriginal = SSLEnabled
        PFAEnabledOriginal = PFAEnabled
        APSEnabledOriginal = APSEnabled
        ANSEnabledOriginal = ANSEnabled

        Call SetModuleInfo(ModuleEnum.ModuleGSC, CHK_GSC, LBL_GSC, GSCTotkenState)
        Call SetModuleInfo(ModuleEnum.ModuleAPS, CHK_APS, LBL_APS, APSTotkenState)
        Call SetModuleInfo(ModuleEnum.ModuleANS, CHK_ANS, LBL_ANS, ANSTotkenState)
        SetCheckBox(CHK_GSC, GSCEnabled)
        SetCheckBox(CHK_APS, APSEnabled)
        SetCheckBox(CHK_ANS, ANSEnabled)
        CHK_XTS.CheckState = System.Windows.Forms.CheckState.Unchecked
        CHK_SSL.CheckState = System.Windows.Forms.CheckState.Unchecked
        CHK_PFA.CheckState = System.Windows.Forms.CheckState.Unchecked
        ' The always-show box is hidden in both placement branches below, so its value, and hence
        ' the stored preference, cannot change on this path.
        BTN_SetAsDefault.Visible = False
        SetCheckBox(CHK_AlwaysShow, COMPDATA.GeneralPref.ShowActivateModulesStartup)
        ShowModulesAtStartupOriginalValue = CBool(CHK_AlwaysShow.CheckState)
        LoadFlag = False

        ' A location of (0,0) centres the dialog on its parent. Any other point anchors the dialog
        ' next to the status-bar module item.
        If location.X = 0 And location.Y = 0 Then
            Me.StartPosition = Windows.Forms.FormStartPosition.CenterParent
            CHK_AlwaysShow.Visible = False
            SetFormHeight(Me, FRM_Modules, 10)

        Else
            Me.StartPosition = Windows.Forms.FormStartPosition.Manual
            ' With the scenario panel docked left, the dialog's left edge lines up with the point.
            ' Otherwise its right edge lines up with the item's right edge. For example, X = 900,
            ' an item width of 80 and a form width of 300 give Left = 680.
            If FORMMDI.DockLayer.DockPanelScenario.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left Then
                Me.Left = location.X
            Else
                Me.Left = location.X + FORMMDIControls.SBR1.GetItemBounds(FORMMDIControls.rbModuleSelect).Width - Me.Width
            End If
            Me.Top = location.Y
            CHK_AlwaysShow.Visible = False
            SetFormHeight(Me, FRM_Modules, 10)
            ' Top is recalculated after SetFormHeight changes the height, so the dialog sits just
            ' above the point. For example, Y = 700 with a height of 200 gives Top = 500.
            Me.Top = location.Y - Me.Height

        End If
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Handles CheckedChanged rather than CheckStateChanged; for a two-state box both events fire
    ''' on the same change. Otherwise it follows the same sequence as the other module handlers, for
    ''' PFA.
    ''' </summary>
    Private Sub CHK_PFA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_PFA.CheckedChanged
        If PFATotkenState = copyproStateEnum.copyproStateUnknown Or PFATotkenState = copyproStateEnum.copyproStateRequested Then
            Dim PrevCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            LBL_PFA.Text = "** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Checking") & " **"
            LBL_PFA.Visible = True
            Application.DoEvents()
            Call FindValidModuleProtection(ModuleEnum.ModulePFA, False)
            Call SetModuleInfo(ModuleEnum.ModulePFA, CHK_PFA, LBL_PFA, PFATotkenState)
            System.Windows.Forms.Cursor.Current = PrevCursor
        End If
    End Sub

End Class
