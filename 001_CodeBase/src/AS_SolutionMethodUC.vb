' Holds the editor for solution control settings. The constructor builds its own
' SolutionControlData, filled from the one passed in, and the handlers move values between that
' object and the controls. When CheckParameterMagnitude rejects a value on leaving a relaxation
' box, that handler clears CloseFormFlag and sets ValidationWarningShowing. These two flags are
' shared state: OK will not finish while CloseFormFlag is False, and the tab control cancels one
' page change while the warning flag is set. On OK all data is transferred and the model is marked
' changed, while the default buttons load or write user preferences and then reassign fo.
Partial Friend Class AS_SolutionMethodUC

    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The data menu that BTN_SameAsParent drops down, holding the items that choose which block of
    ''' data to take.
    ''' </summary>
    Friend WithEvents cmData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mToleranceData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mRelaxationData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMaximumIterationData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mTemperatureLimitData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAllData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SSTab_SpecialControls As AFTTabPage
    Friend WithEvents _FRM_TabFolder_4 As System.Windows.Forms.Panel
    Friend WithEvents FRM_SlurryParams As System.Windows.Forms.GroupBox
    Friend WithEvents TXT_VsmMultiplier As TextBox
    Friend WithEvents LBL_VsmMultiplier As Label
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents FRM_HTSectioning As GroupBox
    Friend WithEvents TXT_NumHEXThermSections As TextBox
    Friend WithEvents LBL_NumHEXThermSections As Label
    Friend WithEvents TXT_NumPipeThermSections As TextBox
    Friend WithEvents LBL_NumPipeThermSections As Label
    Friend WithEvents LBL_HEXLimitation As Label

    Public WithEvents LBL_AdvParams As System.Windows.Forms.Label
    Public WithEvents GRD_AdvancedParams As CodeBase.RENVEVIAGrid
    Public WithEvents BTN_AdvUserDefault As System.Windows.Forms.Button
    Public WithEvents LBL_NumericalInfo As System.Windows.Forms.Label
    Public WithEvents BTN_AdvSetAsDefault As System.Windows.Forms.Button
    Public WithEvents LBL_Description As System.Windows.Forms.Label
    Public WithEvents BTN_AdvDefaults As System.Windows.Forms.Button
    Friend WithEvents mSolutionMethodData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mOtherData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAdvancedData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FRM_SSPulTol As System.Windows.Forms.GroupBox
    Friend WithEvents TXT_SSPulsationTolerance As System.Windows.Forms.TextBox
    Public WithEvents LBL_SSPulRelTol As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BTN_SameAsParent As CodeBase.AFTButtonSplit
    Public WithEvents TXT_NumSegments As System.Windows.Forms.TextBox
    Public WithEvents OPT_Recommended As System.Windows.Forms.RadioButton
    Public WithEvents OPT_UserSpecified As System.Windows.Forms.RadioButton
    Public WithEvents CMB_MethodType As CodeBase.AFTComboBox
    Public WithEvents LBL_Method As System.Windows.Forms.Label

    Friend Sub New(SolutionMethodDataIn As AnalysisSetup.SolutionControlData)

        ' The flag is cleared before the controls exist, so no tab change is blocked until a Leave
        ' handler reports a bad value.
        ValidationWarningShowing = False
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        ForeColor = Drawing.SystemColors.WindowText
        ' The control works on a new SolutionControlData filled by CopyMeFrom with every section
        ' in the group, not on the object passed in, so edits reach other code only through the
        ' transfer calls.
        SolutionMethodData = New AnalysisSetup.SolutionControlData
        SolutionMethodData.CopyMeFrom(SolutionMethodDataIn, AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP)
    End Sub

    Private Sub FrmClosing(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Disposed
        Try
            ' Any exception while disposing child controls is caught and dropped, so disposal of
            ' the control itself is not interrupted.
            CommonControls.DisposeControls(Me)
        Catch ex As Exception

        End Try
    End Sub


    Friend Property Cancelled As Boolean
        Get
            ' Backed by mvarCancelled. BTN_Cancel_Click sets it to True so the host can tell the
            ' dialog was dismissed without applying changes.
            Return mvarCancelled
        End Get
        Set(value As Boolean)
            mvarCancelled = value
        End Set
    End Property

    Friend Property CalledFromMenu As Boolean
        Get
            ' Backed by mvarCalledFromMenu. When True, OK first clears the output windows and may
            ' stop there.
            Return mvarCalledFromMenu
        End Get
        Set(value As Boolean)
            mvarCalledFromMenu = value
        End Set
    End Property

    Private Sub BTN_AppDefaults_Click(eventSender As System.Object, eventArgs As System.EventArgs)
        ' With EXE_Mode set, any error in the following steps is skipped and execution carries on
        ' with the next statement.
        If EXE_Mode Then On Error Resume Next
        ' fo is held here, passed to LoadSolutionCtrlPrefDefaults, shown in the controls by
        ' Load_SolutionData and then reassigned from the held value.
        Dim InfoHold1 As SolutionInfo = SolutionMethodData.fo
        LoadSolutionCtrlPrefDefaults(SolutionMethodData.fo)
        Load_SolutionData()
        SolutionMethodData.fo = InfoHold1


    End Sub

    Private Sub BTN_Cancel_Click(eventSender As System.Object, eventArgs As System.EventArgs)
        Cancelled = True
    End Sub


    Private Sub BTN_Help_Click(eventSender As System.Object, eventArgs As System.EventArgs)
        Call AFTHelp(HelpEnum.Solution_Control).OpenHelpFile()

    End Sub


    'Ok button
    Private Sub BTN_OK_Click(eventSender As System.Object, eventArgs As System.EventArgs)

        Dim NoModelCheck As Boolean
        ' DataOnCloseOK validates the controls. A False CloseFormFlag left by a Leave handler
        ' overrides a passing result, so the dialog stays open after a rejected relaxation value.
        Dim CheckOK As Boolean = DataOnCloseOK()
        Cursor.Current = Cursors.Default
        If CloseFormFlag = False Then CheckOK = False

        If CheckOK = False Then Exit Sub 'dont close form
        If CalledFromMenu Then
            ' NoModelCheck is filled in by ClearOutputWindows. When it comes back True, OK stops
            ' before any data is transferred.
            Call ClearOutputWindows(False, True, True, NoModelCheck, True)
            If NoModelCheck Then
                Exit Sub
            End If
        End If


        ' Every data block is copied from the controls into SolutionMethodData only after all
        ' checks above have passed.
        TransferSolutionData(SolutionControlDataBlock.All)


        ' With the model data window in front, the general list is refilled at once. Otherwise
        ' WorkspaceChangeFlag marks the workspace for updating.
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW Then
            Call FillGeneralList()
        Else
            WorkspaceChangeFlag = True
        End If

        ' Marks the model as unsaved while keeping the existing output.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        Cursor.Current = Cursors.Default

    End Sub


    Private Sub BTN_SameAsParent_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_SameAsParent.Click
        Dim DataMenu As ContextMenuStrip = cmData
        ' The menu opens at the button's lower left corner: the x offset is 0 and the y offset is
        ' the button height, so a 23 pixel button puts it at (0, 23) relative to the button.
        DataMenu.Show(CType(eventSender, Control), 0, CType(eventSender, Button).Height)
        DataMenu = Nothing
    End Sub

#Region "Hidden Things "

    Private Sub SSTab_SelectedPageChanging(sender As Object, e As DevExpress.XtraTab.TabPageChangingEventArgs)
        ' Cancels exactly one page change after a validation warning, then clears the flag so the
        ' next attempt goes through.
        If ValidationWarningShowing Then
            e.Cancel = True
            ValidationWarningShowing = False
        End If
    End Sub


    Private Sub TXT_FlowRelaxation_Leave(eventSender As Object, eventArgs As System.EventArgs)
        With TXT_FlowRelaxation
            Dim BadOpt As Boolean
            Dim LessThan01 As DialogResult
            Dim MsgString As System.Text.StringBuilder
            ' Only values strictly between 0 and 0.009999 prompt. For example, 0.005 asks for
            ' confirmation, and answering No puts back 0.01 and reselects it. An entry of 0 skips
            ' the prompt and goes straight to the range check.
            If CommonNumbers.CSingle(.Text, False, False) > 0 And CommonNumbers.CSingle(.Text, False, False) < 0.009999 Then
                MsgString = New System.Text.StringBuilder
                MsgString.Append("The Flow Rate Relaxation of ").Append(.Text).Append(" is less than the recommended minimum value of 0.01. Are you sure you " & "want to use ").Append(.Text).AppendLine("?")
                LessThan01 = ShowMessage(MsgString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, , MessageBoxDefaultButton.Button2)
                If LessThan01 = DialogResult.No Then
                    .Text = "0.01"
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                    If .Enabled And .Visible Then .Focus()
                Else
                    ' A confirmed small value is still range checked. A rejection through BadOpt
                    ' blocks closing and the next tab change and returns focus to the box.
                    CheckParameterMagnitude(TXT_FlowRelaxation, "Relaxation", 0, 1, 1, 0, BadOpt, False)
                    If BadOpt Then
                        CloseFormFlag = False
                        ValidationWarningShowing = True
                        TXT_FlowRelaxation.Focus()
                    End If
                End If
            Else
                CheckParameterMagnitude(TXT_FlowRelaxation, "Relaxation", 0, 1, 1, 0, BadOpt, False)
                If BadOpt Then
                    CloseFormFlag = False
                    ValidationWarningShowing = True
                    TXT_FlowRelaxation.Focus()
                End If
            End If
        End With
    End Sub

    Private Sub TXT_PressureRelaxation_Leave(eventSender As Object, eventArgs As System.EventArgs)
        With TXT_PressureRelaxation
            Dim BadOpt As Boolean
            Dim NotAHalfOrOne As System.Windows.Forms.DialogResult
            Dim MsgString As System.Text.StringBuilder
            ' Any value other than exactly 0.5 or 1 prompts. For example, 0.7 asks for
            ' confirmation, and answering No replaces it with 0.5 and selects the text.
            If CommonNumbers.CSingle(.Text, False, False) <> 0.5 And CommonNumbers.CSingle(.Text, False, False) <> 1 Then
                MsgString = New System.Text.StringBuilder
                MsgString.Append("The Pressure Relaxation of ").Append(.Text).Append(" is not equal to either of the two recommended values of 0.5 or 1. This will likely cause the" & " model to not converge. Are you sure you " & "want to use ").Append(.Text).AppendLine("?")
                NotAHalfOrOne = ShowMessage(MsgString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, , MessageBoxDefaultButton.Button2)
                If NotAHalfOrOne = DialogResult.No Then
                    .Text = "0.5"
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                    If .Enabled And .Visible Then .Focus()
                Else
                    ' A value the user confirms still goes through the same
                    ' CheckParameterMagnitude range check as the recommended ones.
                    CheckParameterMagnitude(TXT_PressureRelaxation, "Relaxation", 0, 1, 1, 0, BadOpt, False)
                    If BadOpt Then
                        CloseFormFlag = False
                        ValidationWarningShowing = True
                        TXT_PressureRelaxation.Focus()
                    End If
                End If
            Else
                CheckParameterMagnitude(TXT_PressureRelaxation, "Relaxation", 0, 1, 1, 0, BadOpt, False)
                If BadOpt Then
                    CloseFormFlag = False
                    ValidationWarningShowing = True
                    TXT_FlowRelaxation.Focus()
                End If
            End If
        End With
    End Sub

    Private Sub BTN_SetAsDefault_Click(eventSender As System.Object, eventArgs As System.EventArgs)
        Dim InfoHold As SolutionInfo
        Dim SetAsDefault As DialogResult
        Dim ErrString As String
        Try
            ' The user must confirm first, because writing the preferences replaces all earlier
            ' user defaults. The default button is No.
            ErrString = "Setting current window solution control preferences as the default will erase all previous user default settings. " & "Are you sure you want to change the user defaults?"

            SetAsDefault = ShowMessage(ErrString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, , MessageBoxDefaultButton.Button2)
            If SetAsDefault = DialogResult.No Then Exit Sub



            Cursor.Current = Cursors.WaitCursor
            ' fo is held before the transfer and reassigned after the INI write, so the settings
            ' written reflect the controls while fo ends up as before.
            InfoHold = SolutionMethodData.fo
            TransferSolutionData(SolutionControlDataBlock.All)

            ' Only the SolutionMethod section is pushed to the external objects, and this must
            ' happen before Write_INI_SolutionPreferences, which writes the preferences out.
            SolutionMethodData.TransferDataToExternalObjects(CodeBase.AnalysisSetup.Section.SolutionMethod)

            Call Write_INI_SolutionPreferences()

            SolutionMethodData.fo = InfoHold
            Cursor.Current = Cursors.Default
        Catch eX As Exception
            ' Any failure during the transfer or the write is shown to the user instead of being
            ' raised. Because the reassignment of fo is then skipped, the cursor also stays as the
            ' wait cursor.
            Call ShowMessage(eX, Me, "")
        End Try
    End Sub

#End Region
End Class
