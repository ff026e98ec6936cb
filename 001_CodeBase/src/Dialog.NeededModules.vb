' Reconciles the global module flags (GSC, XTS, APS, ANS, SSL, PFA) with the modules that a model
' being opened says it needs, and decides whether opening may continue. SetupNeededModules first
' turns on each needed module whose license token state allows it and warns when a token is
' unavailable. It then turns off enabled modules the model does not need. Finally it runs
' protection checks for newly enabled GSC, APS and ANS modules and rebuilds the output parameter
' objects. Two local snapshots of the flags let a Cancel or No answer restore the earlier setup,
' and demo or viewer builds skip licensing and prompts entirely.
#Region "Imports"

Imports System.Data.OleDb
Imports DevExpress.XtraEditors

#End Region

Partial Module Dialog

#Region "Functions"
    ''' <summary>
    ''' Each *Needed argument tells whether the model uses that module. The function returns True
    ''' when opening may continue. It returns False when a batch run meets an unavailable module or
    ''' the user cancels the activation prompt, and in both of those cases the flags are first put
    ''' back to their values on entry.
    ''' </summary>
    Private Function SetupNeededModules(ByVal GSCNeeded As Boolean, ByVal XTSNeeded As Boolean, ByVal SSLNeeded As Boolean, ByVal APSNeeded As Boolean, ByVal ANSNeeded As Boolean, ByVal PFANeeded As Boolean) As Boolean
        ' Default result; only the two early Exit Function paths change it to False.
        SetupNeededModules = True

        ' Snapshot of the flags on entry, used to undo every change made in the activation pass
        ' when the batch run fails or the user cancels.
        Dim GSCActive As Boolean = GSCEnabled
        Dim XTSActive As Boolean = XTSEnabled
        Dim APSActive As Boolean = APSEnabled
        Dim ANSActive As Boolean = ANSEnabled
        Dim SSLActive As Boolean = SSLEnabled
        Dim PFAActive As Boolean = PFAEnabled

        Dim Answer As Long
        Dim MyMessage As String
        ' Set when any needed module has no license. It switches the interactive prompt to a
        ' data-loss warning and makes batch runs fail.
        Dim WasUnavailable As Boolean
        Dim MyCancelForm As CancelForm
        Dim OrigCursor As Cursor = Cursor.Current

        ' Forces the normal arrow cursor while message boxes may be shown; OrigCursor is put back
        ' on each of the three return paths.
        Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Demo and viewer builds just copy the needed flags, with no license check, prompt,
        ' deactivation report or output refresh, and return True. PFAEnabled is not assigned in
        ' this branch, so it keeps its current value.
        If DemoType <> 0 Or ViewerVersion Then
            'We will always turn the module on if the model needed it as long as
            'the model comes from a /Demo version
            GSCEnabled = GSCNeeded
            XTSEnabled = XTSNeeded
            APSEnabled = APSNeeded
            ANSEnabled = ANSNeeded
            SSLEnabled = SSLNeeded
        Else
            'Check GSC
            If GSCNeeded And Not GSCEnabled Then
                ' An unknown token state is resolved first. The state is tested again right after
                ' the call, so the branches below see whatever value it holds by then.
                If GSCTotkenState = copyproStateEnum.copyproStateUnknown Then
                    Call CopyControl.FindValidModuleProtection(ModuleEnum.ModuleGSC, True)
                End If
                ' The token is present but not taken. The module is turned on and described in the
                ' message; for GSC, APS and ANS this is also the only state that triggers the
                ' protection check near the end.
                If GSCTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                    GSCEnabled = True
                    ' Sections for separate modules are joined by one blank line. With GSC and APS
                    ' both missing, the text is the GSC block, two line breaks, then the APS
                    ' block, with no leading break before the first block.
                    If Len(MyMessage) > 0 Then MyMessage = MyMessage & vbCrLf & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "GSC module:") & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The GSC module was active when this model was last saved, but the GSC module is not active now.")
                    MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you continue, the GSC module will be automatically activated and all GSC data will be preserved.")
                ElseIf GSCTotkenState = copyproStateEnum.copyproStateNotAvailable Then
                    ' The module stays off, and WasUnavailable decides the outcome below: either a
                    ' failed batch run or a data-loss prompt.
                    WasUnavailable = True
                    GSCEnabled = False
                    If Len(MyMessage) > 0 Then MyMessage = MyMessage & vbCrLf & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "GSC module (no license available):") & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The GSC module was active when this model was last saved, but no license is now available.")
                    MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you continue opening this model and then save it, GSC data may be lost.")
                ElseIf GSCTotkenState = copyproStateEnum.copyproStateCheckedOut Then
                    ' Already checked out, so the module is turned on silently and nothing is
                    ' added to the message. Any other token state leaves the flag off and
                    ' unreported.
                    GSCEnabled = True
                End If
            End If
            'Check XTS
            If XTSNeeded And Not XTSEnabled Then
                ' Same four-way decision as for GSC, applied to XTS.
                If XTSTotkenState = copyproStateEnum.copyproStateUnknown Then
                    Call CopyControl.FindValidModuleProtection(ModuleEnum.ModuleXTS, True)
                End If
                ' XTS is not passed to any protection check later, so setting this flag is all its
                ' activation involves here.
                If XTSTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                    XTSEnabled = True
                    If Len(MyMessage) > 0 Then MyMessage = MyMessage & vbCrLf & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "XTS module:") & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The XTS module was active when this model was last saved, but the XTS module is not active now.")
                    MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you continue, the XTS module will be automatically activated and all XTS data will be preserved.")
                ElseIf XTSTotkenState = copyproStateEnum.copyproStateNotAvailable Then
                    WasUnavailable = True
                    XTSEnabled = False
                    If Len(MyMessage) > 0 Then MyMessage = MyMessage & vbCrLf & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "XTS module (no license available):") & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The XTS module was active when this model was last saved, but no license is now available.")
                    MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you continue opening this model and then save it, XTS data may be lost.")
                ElseIf XTSTotkenState = copyproStateEnum.copyproStateCheckedOut Then
                    XTSEnabled = True
                End If
            End If
            'Check APS
            If APSNeeded And Not APSEnabled Then
                ' Same decision for APS; a NotCheckedOut APS token is followed by
                ' CheckAPSProtection near the end.
                If APSTotkenState = copyproStateEnum.copyproStateUnknown Then
                    Call CopyControl.FindValidModuleProtection(ModuleEnum.ModuleAPS, True)
                End If
                If APSTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                    APSEnabled = True
                    If Len(MyMessage) > 0 Then MyMessage = MyMessage & vbCrLf & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "APS module:") & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The APS module was active when this model was last saved, but the APS module is not active now.")
                    MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you continue, the APS module will be automatically activated and all APS data will be preserved.")
                ElseIf APSTotkenState = copyproStateEnum.copyproStateNotAvailable Then
                    WasUnavailable = True
                    APSEnabled = False
                    If Len(MyMessage) > 0 Then MyMessage = MyMessage & vbCrLf & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "APS module (no license available):") & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The APS module was active when this model was last saved, but no license is now available.")
                    MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you continue opening this model and then save it, APS data may be lost.")
                ElseIf APSTotkenState = copyproStateEnum.copyproStateCheckedOut Then
                    APSEnabled = True
                End If
            End If
            'Check ANS
            If ANSNeeded And Not ANSEnabled Then
                ' Same decision for ANS, with CheckANSProtection run later for a NotCheckedOut
                ' token.
                If ANSTotkenState = copyproStateEnum.copyproStateUnknown Then
                    Call CopyControl.FindValidModuleProtection(ModuleEnum.ModuleANS, True)
                End If
                If ANSTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                    ANSEnabled = True
                    If Len(MyMessage) > 0 Then MyMessage = MyMessage & vbCrLf & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "ANS module:") & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The ANS module was active when this model was last saved, but the ANS module is not active now.")
                    MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you continue, the ANS module will be automatically activated and all ANS data will be preserved.")
                ElseIf ANSTotkenState = copyproStateEnum.copyproStateNotAvailable Then
                    WasUnavailable = True
                    ANSEnabled = False
                    If Len(MyMessage) > 0 Then MyMessage = MyMessage & vbCrLf & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "ANS module (no license available):") & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The ANS module was active when this model was last saved, but no license is now available.")
                    MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you continue opening this model and then save it, ANS data may be lost.")
                ElseIf ANSTotkenState = copyproStateEnum.copyproStateCheckedOut Then
                    ANSEnabled = True
                End If
            End If
            'Check SSL
            If SSLNeeded And Not SSLEnabled Then
                ' SSL follows the same pattern, except that its no-license branch is taken on
                ' copyproStateNotValid rather than copyproStateNotAvailable.
                If SSLTotkenState = copyproStateEnum.copyproStateUnknown Then
                    Call CopyControl.FindValidModuleProtection(ModuleEnum.ModuleSSL, True)
                End If
                If SSLTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                    SSLEnabled = True
                    If Len(MyMessage) > 0 Then MyMessage = MyMessage & vbCrLf & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "SSL module:") & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The SSL module was active when this model was last saved, but the SSL module is not active now.")
                    MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you continue, the SSL module will be automatically activated and all SSL data will be preserved.")
                ElseIf SSLTotkenState = copyproStateEnum.copyproStateNotValid Then
                    WasUnavailable = True
                    SSLEnabled = False
                    If Len(MyMessage) > 0 Then MyMessage = MyMessage & vbCrLf & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "SSL module (no license available):") & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The SSL module was active when this model was last saved, but no license is now available.")
                    MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you continue opening this model and then save it, SSL data may be lost.")
                ElseIf SSLTotkenState = copyproStateEnum.copyproStateCheckedOut Then
                    SSLEnabled = True
                End If
            End If
            'Check PFA
            If PFANeeded And Not PFAEnabled Then
                ' PFA matches SSL: copyproStateNotValid selects the no-license branch below.
                If PFATotkenState = copyproStateEnum.copyproStateUnknown Then
                    Call CopyControl.FindValidModuleProtection(ModuleEnum.ModulePFA, True)
                End If
                If PFATotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                    PFAEnabled = True
                    If Len(MyMessage) > 0 Then MyMessage = MyMessage & vbCrLf & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "PFA module:") & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The PFA module was active when this model was last saved, but the PFA module is not active now.")
                    MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you continue, the PFA module will be automatically activated and all PFA data will be preserved.")
                ElseIf PFATotkenState = copyproStateEnum.copyproStateNotValid Then
                    WasUnavailable = True
                    PFAEnabled = False
                    If Len(MyMessage) > 0 Then MyMessage = MyMessage & vbCrLf & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "PFA module (no license available):") & vbCrLf
                    MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The PFA module was active when this model was last saved, but no license is now available.")
                    MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you continue opening this model and then save it, PFA data may be lost.")
                ElseIf PFATotkenState = copyproStateEnum.copyproStateCheckedOut Then
                    PFAEnabled = True
                End If
            End If
            ' A non-empty message means at least one needed module was off and had a NotCheckedOut
            ' or no-license token. A module found already checked out adds nothing, so on its own
            ' it never causes a prompt.
            If Len(MyMessage) > 0 Then
                ' The header is added only at this point, so it appears once above all the module
                ' sections.
                MyMessage = LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The following modules WERE USED in this model originally, but are NOT CURRENTLY ACTIVE in " & AFTAppName & ":") & vbCrLf & vbCrLf & MyMessage
                ' Batch runs never prompt. Without an unavailable module they go on with the
                ' activations already made; with one they restore the flags and fail.
                If BatchMode Then
                    If WasUnavailable Then
                        'Trying to batch a model but can't activate one of the modules (trial period expired etc..)
                        GSCEnabled = GSCActive
                        ' Together with the GSC line above, this restores all six flags from the
                        ' entry snapshot, so a failed batch run leaves the module setup as it
                        ' found it.
                        XTSEnabled = XTSActive
                        APSEnabled = APSActive
                        ANSEnabled = ANSActive
                        SSLEnabled = SSLActive
                        PFAEnabled = PFAActive
                        ' "Could not run model." is appended after the header and the module
                        ' sections, and the whole text is shown as a warning with only an OK
                        ' button.
                        MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "Could not run model.")
                        COMMON.ShowMessage(MyMessage, MessageBoxIcon.Warning, MessageBoxButtons.OK)
                        ' False tells the caller not to run the model. The cursor is restored here
                        ' because Exit Function skips the restore at the end.
                        SetupNeededModules = False
                        Cursor.Current = OrigCursor
                        Exit Function
                    End If
                Else
                    ' WasUnavailable picks both the wording and the default button of the prompt
                    ' shown to an interactive user.
                    If WasUnavailable Then
                        'Single run of opening a model, but can't reactivate one of the modules because it is unavailable
                        MyMessage = MyMessage & vbCrLf & vbCrLf & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "If you continue opening this model and then save it, data may be lost.")
                        MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "Are you sure you want to open this model and possibly lose data?")
                        ' DefaultButton2 makes Cancel the default, so pressing Enter on the
                        ' data-loss warning does not open the model.
                        Answer = MsgBox(MyMessage, CType(MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), AFTAppName)
                    Else
                        ' In this branch every missing module could be turned on, and OK is left
                        ' as the default button.
                        MyMessage = MyMessage & vbCrLf & vbCrLf & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "It is safe to open this model.")
                        MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "Do you want to OPEN the model and automatically ACTIVATE the required modules?")
                        Answer = MsgBox(MyMessage, CType(MsgBoxStyle.OkCancel + MsgBoxStyle.Question, MsgBoxStyle), AFTAppName)
                    End If
                    ' Cancel from either prompt undoes all activations. OK keeps them, including
                    ' the modules left off for lack of a license.
                    If Answer = MsgBoxResult.Cancel Then
                        GSCEnabled = GSCActive
                        XTSEnabled = XTSActive
                        APSEnabled = APSActive
                        ANSEnabled = ANSActive
                        SSLEnabled = SSLActive
                        PFAEnabled = PFAActive
                        ' Returns before the deactivation pass, the protection checks and the
                        ' output refresh.
                        SetupNeededModules = False
                        Cursor.Current = OrigCursor
                        Exit Function
                    End If
                End If
            End If

            'Now run through our list of modules and make sure only the modules that are NEEDED are enabled.
            'Turn off any that aren't needed. 

            GSCActive = GSCEnabled
            XTSActive = XTSEnabled
            APSActive = APSEnabled
            ANSActive = ANSEnabled
            SSLActive = SSLEnabled
            PFAActive = PFAEnabled

            'Now report any changes.

            MyMessage = ""
            ' The snapshot taken just above records the state after activation, so a No answer to
            ' the next prompt undoes only the deactivations. Each module that is enabled but not
            ' needed is listed on its own line and turned off. For a model needing only GSC while
            ' XTS and APS are on, the list is "XTS module" then "APS module", and both flags
            ' become False.
            If Not GSCNeeded And GSCEnabled Then
                MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "GSC module") & vbCrLf
                GSCEnabled = False
            End If
            If Not XTSNeeded And XTSEnabled Then
                MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "XTS module") & vbCrLf
                XTSEnabled = False
            End If
            If Not APSNeeded And APSEnabled Then
                MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "APS module") & vbCrLf
                APSEnabled = False
            End If
            If Not ANSNeeded And ANSEnabled Then
                MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "ANS module") & vbCrLf
                ANSEnabled = False
            End If
            If Not SSLNeeded And SSLEnabled Then
                MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "SSL module") & vbCrLf
                SSLEnabled = False
            End If
            If Not PFANeeded And PFAEnabled Then
                MyMessage = MyMessage & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "PFA module") & vbCrLf
                PFAEnabled = False
            End If
            ' The deactivation notice is built only when at least one module was switched off
            ' above.
            If Len(MyMessage) > 0 Then
                MyMessage = LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The following module(s) are active but are NOT NEEDED in " & AFTAppName & " for this model:") & vbCrLf & vbCrLf & MyMessage
                MyMessage = MyMessage & vbCrLf & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "It is recommended that they be deactivated to avoid additional pipe and junction parameters being required to define the model and to avoid future dependency on these modules after the model is saved.")
                MyMessage = MyMessage & " " & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "The modules may be reactivated from the Options menu.")
                MyMessage = MyMessage & vbCrLf & vbCrLf & LanguageObj.GetLangString(CodeBase.LangGroupEnum.langgroupRIGHTS_MANAGEMENT, "Do you want to DEACTIVATE these modules?")

                ' In batch mode no question is asked, so unneeded modules stay deactivated.
                If Not BatchMode Then
                    Answer = MsgBox(MyMessage, CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle), AFTAppName)
                    ' No restores the post-activation snapshot, turning the listed modules back
                    ' on; Yes leaves them off.
                    If Answer = MsgBoxResult.No Then
                        GSCEnabled = GSCActive
                        XTSEnabled = XTSActive
                        APSEnabled = APSActive
                        ANSEnabled = ANSActive
                        SSLEnabled = SSLActive
                        PFAEnabled = PFAActive
                    End If
                End If
            End If

            ' Shared by the three protection calls below; its value is not read again in this
            ' function.
            Dim TempFirstName As String
            ' A protection check runs only for a module that ended up enabled with a NotCheckedOut
            ' token, and only GSC, APS and ANS are checked here. A module the user kept off
            ' through the prompts is skipped even if its token is free.
            If GSCEnabled And GSCTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                'Note that this call to CheckGSCProtection will return immediately if the user is active.
                'Otherwise, we will re-display the first user in system.
                MyCancelForm = New CancelForm
                ' The startup form is shown before the check and closed after it returns, so it is
                ' visible only while the check runs.
                MyCancelForm.ShowStartupMessage(ModuleEnum.ModuleGSC, False)
                MyCancelForm.Show()
                CopyControl.CheckGSCProtection(0, TempFirstName, True, True)
                MyCancelForm.Close()
            End If
            ' Same pattern for APS: the startup form wraps CheckAPSProtection.
            If APSEnabled And APSTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                MyCancelForm = New CancelForm
                MyCancelForm.ShowStartupMessage(ModuleEnum.ModuleAPS, False)
                MyCancelForm.Show()
                CopyControl.CheckAPSProtection(0, TempFirstName, True, True)
                MyCancelForm.Close()
            End If
            ' Same pattern for ANS: the startup form wraps CheckANSProtection.
            If ANSEnabled And ANSTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                MyCancelForm = New CancelForm
                MyCancelForm.ShowStartupMessage(ModuleEnum.ModuleANS, False)
                MyCancelForm.Show()
                CopyControl.CheckANSProtection(0, TempFirstName, True, True)
                MyCancelForm.Close()
            End If
            'Note:  we don't need to protect the SSL module.

            'Call the routine to Update the output param objects because some may no longer be available now that 
            ' this needed module has been activated 
            OUTPUT.SetUpOutputParamObjects()

        End If

        ' Reached by the demo branch and by every non-demo path that was not cancelled; the result
        ' stays True there.
        Cursor.Current = OrigCursor
    End Function

#End Region

End Module
