' Drives the editing form for a screen junction, in which the user picks a standard or custom
' screen type, enters a flow area and sees area ratios against the connected pipes, and then moves
' to another junction or pipe, copies data from one, or closes with validation. The junction being
' edited is held in FormJctObj, and CurrentJctIndex is its slot in JctObj; slot 0 of JctObj serves
' as scratch space when data is copied in. LoadFlag is raised while the code fills controls, so
' that change handlers skip their user-edit work during that time. JumpToJctIndex and
' JumpToPipeIndex carry a navigation target: F5 presets them before calling the jump handler, and
' a jump to a different object type leaves them set when the form closes with OK.
' SetupFormBeforeLoad resets this state and must run before the form is shown.
Option Compare Text
Imports C1.Win.C1Command
Partial Friend Class ScreenForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iSpecWinOptimization

	''' <summary>
	''' Leaves the current junction and goes to another junction or pipe. A junction of the same
	''' type is reloaded into this same form, while a pipe or a junction of a different type stores
	''' its target and closes the form with OK. A failed UnloadJctData aborts the jump and clears
	''' any preset target.
	''' </summary>
	Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
		Dim J As FindFrm
		Dim SaveIndex As Integer
		
		J = New FindFrm
		' In EXE_Mode, runtime errors are skipped and the next statement runs, so a failing step
		' does not stop the handler.
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		If UnloadJctData = False Then
			JumpToJctIndex = 0
			JumpToPipeIndex = 0
			Exit Sub
		End If
		
		' The current index is kept so that choosing the junction already open counts as no move,
		' and so that its type can be compared with the target's type.
		SaveIndex = CurrentJctIndex
		
		' When both targets are zero, no caller has preset a target, so the user picks one in the
		' find dialog; F5 presets JumpToJctIndex and so bypasses the dialog.
		If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
			J.ShowJump(Me)
			J.ShowDialog(Me)
		ElseIf JumpToPipeIndex > 0 Then   '*** Select the same pipe as the Row/Col ***
			J.JumpToPipeIndex = JumpToPipeIndex
			J.JumpToJctIndex = 0
		ElseIf JumpToJctIndex > 0 Then   '*** Select the same pipe as the Row/Col ***
			J.JumpToPipeIndex = 0
			J.JumpToJctIndex = JumpToJctIndex
		End If
		If J.DialogResult = System.Windows.Forms.DialogResult.Cancel Or J.JumpToJctIndex = SaveIndex Then
			BTN_Cancel.Enabled = False
			JumpToPipeIndex = 0
			JumpToJctIndex = 0
		Else
			If J.JumpToJctIndex > 0 Then
				' When the junction types match, the open form can show the target, so the form
				' objects are reset, raw data is dropped and the form reloads in place instead of
				' closing.
				If JctObj(J.JumpToJctIndex).JctType = JctObj(SaveIndex).JctType Then
					SetFormObj()
					TempRawDataObj = Nothing
					CurrentJctIndex = J.JumpToJctIndex
					FORMInput.JumpToJctIndex = CurrentJctIndex
					WORKMOD.SelectObjectGraphics(CurrentJctIndex, False)
					New_JctLoad()
					JumpToPipeIndex = 0
					JumpToJctIndex = 0
				Else
					JumpToJctIndex = J.JumpToJctIndex
					JumpToPipeIndex = J.JumpToPipeIndex
					FORMInput.JumpToJctIndex = JumpToJctIndex
					WORKMOD.SelectObjectGraphics(JumpToJctIndex, False)
					' A junction of a different type cannot be shown here, so the form closes with
					' OK and keeps the target in JumpToJctIndex for whoever opened it.
					Me.DialogResult = System.Windows.Forms.DialogResult.OK
					Me.Close()
				End If
			Else
				JumpToJctIndex = J.JumpToJctIndex
				JumpToPipeIndex = J.JumpToPipeIndex
				' Pipe indices are passed negated to SelectObjectGraphics, whereas junction
				' indices are passed as they are.
				WORKMOD.SelectObjectGraphics(- JumpToPipeIndex, False)
				FORMInput.JumpToPipeIndex = JumpToPipeIndex
				Me.DialogResult = System.Windows.Forms.DialogResult.OK
				Me.Close()
			End If
		End If
		J.Dispose()
	End Sub
	
	Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
		' Hands the icon picture and the edited junction object to the shared junction code, which
		' changes the icon.
		JUNCTION.ChangeJctIcon(IMG_Icon, FormJctObj)
	End Sub
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		Dim Housed(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean
		If EXE_Mode Then
			On Error Resume Next
		End If

		' Stays open when UnloadJctData reports failure, so the user can correct the data before
		' the form returns OK.
		If UnloadJctData = False Then
			Exit Sub
		End If

		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
	Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		' Fills the form from the custom component entry at CustomIndex instead of from a network
		' junction.
		LoadDataFromCustomObj(CustomIndex)
	End Sub
	
	''' <summary>
	''' Works out the loss factor from the area ratios that FindAreaDimensions stored, so those
	''' ratios must be up to date first. A downstream ratio of 0 (undefined) falls back to the
	''' upstream ratio; for example, upstream 0.5 and downstream 0 send 0.5 for both. The selected
	''' screen type, the R/D text and the base area ratio are passed along as well.
	''' </summary>
	Private Function Calculate_K() As Single
		Dim Upstream_K, Downstream_K As Single

		If EXE_Mode Then
			On Error Resume Next
		End If

		With Me
			Upstream_K = .UpStreamAreaRatio
			Downstream_K = .DownStreamAreaRatio
			If Downstream_K = 0 Then Downstream_K = Upstream_K
			Calculate_K = CSng(JUNCTION.CalcScreen_K(CMB_StandardTypeScreens.SelectedIndex, Upstream_K, Downstream_K, CSingle(.TXT_R_D.Text, False, False), JUNCTION.BaseAreaRatioSpecWindow(Me, Nothing, 0)))
		End With
	End Function
	
	Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
		Dim CustomIndex As Integer
		Dim CustomText As String
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		' The "(None)" entry, or no selection at all, leaves the current data as it is.
		If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
		
		' LoadFlag blocks re-entry while the custom data is loaded into the controls; the
		' not-found path below clears it again before it exits.
		If LoadFlag = True Then Exit Sub
        LoadFlag = True

        CustomIndex = CUSTOM.GetCustomCompIndex(CMB_CustomList.Text())
        ' Any index of zero or below means the name was not found in the custom database.
        If CustomIndex <= 0 Then
            CustomText = "Could not find specified custom junction type in user database."
            MsgBox(CustomText, MsgBoxStyle.Information, AFTAppName)
            LoadFlag = False
            Exit Sub
        End If
        LoadDataFromCustomObj(CustomIndex)
    End Sub

    Private Sub CMB_FlowAreaUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowAreaUnits.SelectedIndexChanged
        ' Only user changes, not programmatic loads, go through ChkCustomVal; the loss is
        ' recomputed in both cases.
        If LoadFlag = False Then
            ChkCustomVal(CMB_CustomList)
        End If
        UpdateLossValue()
    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        Dim J, PJobj As Integer
        Dim CurrentValue As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        If LoadFlag = True Then Exit Sub

        CurrentValue = CMB_SameAs.Text

        If Len(CurrentValue) = 0 Then Exit Sub

        ' The first entry, "Parent Junction Data", copies from the parent with tag 0 and the
        ' parent flag set. Any other entry copies from that junction, using its Number as the tag,
        ' and picking the junction already being edited does nothing.
        If CurrentValue = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            '*** Copy data from this parent obj (it determine the Jct Type) ***
            J = CMB_SameAs.AFTListSelectedValue
            CopyOtherJct(J, 0, True)
        Else
            J = CMB_SameAs.AFTListSelectedValue
            PJobj = JctObj(J).Number
            If J = CurrentJctIndex Then Exit Sub
            CopyOtherJct(J, PJobj, False)
        End If

        ' Clearing the selection lets the combo act as a command, so the same entry can be picked
        ' again later.
        CMB_SameAs.SelectedIndex = -1
        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Copies chosen data from another junction into this form through scratch slot JctObj(0). The
    ''' form's data is copied into the scratch object, PipeSameAsForm applies the selected data from
    ''' the other junction to it, and the result is copied back into FormJctObj and shown on screen.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        'take the index and tag of the other junction
        'the form and object of this junction
        'and the copyparent data flag 

        Dim F As PipeSameAsForm

        If EXE_Mode Then
            On Error Resume Next
        End If

        If OtherJctIndex = 0 Then Exit Sub

        ' Copying parent data requires a real junction, so it is refused when the form is editing
        ' scratch slot 0 itself.
        If CopyParentData And CurrentJctIndex = 0 Then Exit Sub

        ' A fresh scratch object of type 14 is built when a real junction is open or the slot is
        ' empty. When the form edits slot 0 itself, the existing object there is kept.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            'store the current junction data into the work object
            '*** Make a scratch copy of the current junction ***
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(14)
        End If

        Transfer_Screen_Data()

        JctObj(0).CopyMeFrom(FormJctObj, 5) 'these lines copy screen stuff to the work area

        '*** Show same as and get variable of junction to copy from ***
        F = New PipeSameAsForm
        With F
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData = True Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If

            ' On cancel, the scratch object is released only when it was created here; when
            ' CurrentJctIndex is 0 it is the object being edited and must stay.
            If .Cancelled = True Then
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                F = Nothing
                Exit Sub
            End If
        End With

        F = Nothing
        '*** Load data from site using prescribed method ***
        FormJctObj.CopyMeFrom(JctObj(0), 5) 'these lines copy screen stuff from the work area to screen
        ' LoadFlag is held high while the controls are refilled, so their change handlers skip
        ' ChkCustomVal and copy logic.
        LoadFlag = True
        Load_ScreenData()
        LoadFlag = False
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing
        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub

    Private Sub CMB_StandardTypeScreens_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_StandardTypeScreens.SelectedIndexChanged
        If EXE_Mode Then
            On Error Resume Next
        End If

        If LoadFlag = False Then
            ChkCustomVal(CMB_CustomList)
        End If

        With CMB_StandardTypeScreens
            ' Screen types 0, 2 and 3 use the upstream area ratio, so R/D is disabled and the loss
            ' is recomputed if a flow area exists. Type 1 needs an R/D value, so the loss is
            ' cleared until the user enters one.
            Select Case .SelectedIndex
                Case 0, 2, 3 '*** 'upstream area ratio method
                    LBL_R_D.Enabled = False
                    EnableTextBox(TXT_R_D, False, True, True)
                    If Len(TXT_FlowArea.Text) > 0 Then UpdateLossValue()
                Case 1
                    LBL_R_D.Enabled = True
                    EnableTextBox(TXT_R_D, True, False, False)
                    TXT_Loss.Text = ""
                    With TXT_R_D
                        If .Enabled = True And .Visible = True Then .Focus()
                    End With
            End Select

        End With
        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Returns -1 when the form may close and 0 when any check fails. Every check receives
    ''' CheckFlag, so after this sequence a single failure is enough to block the close.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer
        Dim CheckFlag As Boolean

        If EXE_Mode Then
            On Error Resume Next
        End If

        DataOnCloseOK = -1
        CloseFormFlag = True
        CheckFlag = False

        '*** Perform all checks on the screen data by calling
        If CurrentJctIndex > 0 Then
            ' An empty junction number is restored from the stored object instead of being flagged
            ' as an error.
            If Len(TXT_JctNumber.Text) = 0 Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                ChkJctNum(Me, CheckFlag)
            End If
        End If

        CheckParameterMagnitude(TXT_RestrictedArea, "CdA", 0, 1, 0, 2, CheckFlag, False)
        CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0, 0, 0, 2, CheckFlag, False)

        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", CheckFlag, OPT_InitialPressure_Pressure.Checked)
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, CheckFlag)
        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, 1, 0, 2, CheckFlag, False)

        ' Only enabled fields are checked, so R/D is validated only for the screen type that
        ' enables it, and user base area only when its field is enabled.
        If TXT_FlowArea.Enabled = True Then
            CheckParameterMagnitude(TXT_FlowArea, "Flow Area", 0, 1, 0, 2, CheckFlag, False)
            If CheckFlag = False Then
                ' The flow area's Leave handler runs only after the value has passed its check.
                TXT_FlowArea_Leave(TXT_FlowArea, New System.EventArgs())
            End If
        End If

        If TXT_R_D.Enabled = True Then
            CheckParameterMagnitude(TXT_R_D, "R/D Ratio", 0, 0, 0.5, 1, CheckFlag, False)
        End If

        If TXT_UserBaseArea.Enabled = True Then
            CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0, 1, 0, 2, CheckFlag, False)
        End If

        '*** Handle off data sets ***
        TempRawDataOverwrite = 0
        If Not TempRawDataObj Is Nothing Then
            CheckRawData(TempRawDataObj, "variable loss raw data set", TempRawDataOverwrite, FormJctObj.Number)
            ' A result of -1 from the raw data check keeps the form open through CloseFormFlag,
            ' and it is then turned into a blocking result below.
            If TempRawDataOverwrite = -1 Then
                TempRawDataOverwrite = 0
                CloseFormFlag = False
            End If
        End If

        If CloseFormFlag = False Then CheckFlag = True

        '*** Block close if checks flagged errors ***
        If CheckFlag = True Then DataOnCloseOK = 0

        Exit Function
    End Function

    ''' <summary>
    ''' Computes the flow area over the area of each connected pipe. A positive pipe number counts
    ''' as upstream and a negative one as downstream, and if both numbers share a sign the first one
    ''' wins. For example, a flow area of 0.05 ft² on a pipe of area 0.1 gives a ratio of 0.5, shown
    ''' as "0.50000". A missing base area (0) gives "Undefined" for upstream and a ratio of 0 in
    ''' either direction.
    ''' </summary>
    Private Sub FindAreaDimensions()
        Dim UpStreamBaseArea, DownStreamBaseArea As Single
        Dim UpStreamPipeObj, DownStreamPipeObj As Integer
        Dim SignedTag1, SignedTag2 As Integer
        Dim FlowArea As Single

        If EXE_Mode Then
            On Error Resume Next
        End If

        SignedTag1 = FormJctObj.PipeNumber(1)
        SignedTag2 = FormJctObj.PipeNumber(2)

        UpStreamPipeObj = PipeIndexFromTag(System.Math.Abs(SignedTag1))
        DownStreamPipeObj = PipeIndexFromTag(System.Math.Abs(SignedTag2))

        ' The flow area is converted to square feet, using the factor for the selected unit,
        ' before it is divided by the pipe areas.
        FlowArea = Convert_To_Feet_Squared(CMB_FlowAreaUnits.Text) * CSingle(TXT_FlowArea.Text, False, False)
        If SignedTag1 > 0 Then
            UpStreamBaseArea = PipeObj(UpStreamPipeObj).Area(diaChangeEnum.diaInputReduced)
        ElseIf SignedTag2 > 0 Then
            UpStreamBaseArea = PipeObj(DownStreamPipeObj).Area(diaChangeEnum.diaInputReduced)
        End If
        If SignedTag1 < 0 Then
            DownStreamBaseArea = PipeObj(UpStreamPipeObj).Area(diaChangeEnum.diaInputReduced)
        ElseIf SignedTag2 < 0 Then
            DownStreamBaseArea = PipeObj(DownStreamPipeObj).Area(diaChangeEnum.diaInputReduced)
        End If

        If UpStreamBaseArea = 0 Then
            LBL_AreaRatioUpstream.Text = "Undefined"
            UpStreamAreaRatio = 0
        Else
            LBL_AreaRatioUpstream.Text = Format(FlowArea / UpStreamBaseArea, "0.00000")
            UpStreamAreaRatio = FlowArea / UpStreamBaseArea
        End If
        If DownStreamBaseArea = 0 Then
            DownStreamAreaRatio = 0
        Else
            DownStreamAreaRatio = FlowArea / DownStreamBaseArea
        End If
        UpstreamPipeArea = UpStreamBaseArea
        DownstreamPipeArea = DownStreamBaseArea
    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' The icon size controls are enabled only while the default size box is unchecked.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            ' Unchecking the box preselects the workspace size; if that index fails, the exception
            ' is swallowed and the combo is left unchanged.
            Try
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub ScreenForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ' A double click on the form behaves like pressing F2.
        ScreenForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
    End Sub

    Private Sub ScreenForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Integer division by &H10000 shifts the modifier bits down, so Shift gives 1, Control 2
        ' and Alt 4.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim SelBold As System.Drawing.Color
        Dim SelBack As System.Drawing.Color

        If EXE_Mode Then
            On Error Resume Next
        End If

        Select Case KeyCode
            Case System.Windows.Forms.Keys.F2 'HIGHLIGHT
                ' HighlightOn flips between -1 and 0, because integer Not turns 0 into -1 and -1
                ' into 0. The global menu option is synced whenever the two states differ.
                HighlightOn = Not HighlightOn

                If HighlightOn <> ParameterData.Highlight Then FORMMDI.MNU_OptionsHighlight(True)

                If HighlightOn = -1 Then
                    SelBold = JUNCTION.GetHighlightColor()
                    SelBack = System.Drawing.SystemColors.Control
                    ' For standard screens, the flow area is highlighted, R/D is highlighted only
                    ' when the type's value is 1, and the ratio label is highlighted only while it
                    ' reads "Undefined". Otherwise the loss is highlighted only for a constant K.
                    If OPT_ScreenType_Standard.Checked = True Then
                        TXT_FlowArea.BackColor = SelBold
                        If CMB_StandardTypeScreens.SelectedItem IsNot Nothing Then
                            If CMB_StandardTypeScreens.SelectedItem.value = 1 Then
                                TXT_R_D.BackColor = SelBold
                            Else
                                TXT_R_D.BackColor = SelBack
                            End If
                        Else
                            TXT_R_D.BackColor = SelBack
                        End If

                        If LBL_AreaRatioUpstream.Text = "Undefined" Then
                            LBL_AreaRatioUpstream.BackColor = SelBold
                        Else
                            LBL_AreaRatioUpstream.BackColor = SelBack
                        End If
                    Else
                        TXT_FlowArea.BackColor = SelBack
                        TXT_R_D.BackColor = SelBack
                        If OPT_Loss_KConstant.Checked = True Then
                            TXT_Loss.BackColor = SelBold
                        Else
                            TXT_Loss.BackColor = SelBack
                        End If
                        LBL_AreaRatioUpstream.BackColor = SelBack
                    End If

                    ' Base area types 2 and 3 move the highlight from the ratio label to the user
                    ' base area field.
                    Select Case CInt(CMB_BaseAreaType.SelectedItem.value)
                        Case 2, 3
                            LBL_AreaRatioUpstream.BackColor = SelBack
                            TXT_UserBaseArea.BackColor = SelBold
                    End Select

                    LBL_ConnectedPipe_Upstream.BackColor = SelBack
                    LBL_ConnectedPipe_Downstream.BackColor = SelBack
                    TXT_Elevation.BackColor = SelBold
                    If CHK_ElevationSame.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                        TXT_ElevationOut.BackColor = SelBold
                    Else
                        TXT_ElevationOut.BackColor = SelBack
                    End If

                Else
                    ' With highlighting off, editable boxes get the window colour back and
                    ' disabled ones take the control colour.
                    SelBold = System.Drawing.SystemColors.Window
                    SelBack = System.Drawing.SystemColors.Control

                    LBL_ConnectedPipe_Upstream.BackColor = SelBack
                    LBL_ConnectedPipe_Downstream.BackColor = SelBack
                    TXT_Elevation.BackColor = SelBold
                    LBL_AreaRatioUpstream.BackColor = SelBack
                    TXT_Loss.BackColor = SelBold
                    TXT_FlowArea.BackColor = SelBold
                    TXT_R_D.BackColor = If(TXT_R_D.Enabled, SelBold, SelBack)
                    TXT_ElevationOut.BackColor = If(TXT_ElevationOut.Enabled, SelBold, SelBack)
                    TXT_UserBaseArea.BackColor = If(TXT_UserBaseArea.Enabled, SelBold, SelBack)
                End If

            Case System.Windows.Forms.Keys.K
                If eventArgs.Modifiers = Keys.Control Then
                    Exit Sub
                End If
            Case System.Windows.Forms.Keys.F5
                ' F5 moves to another junction only when more than one exists and the form usage
                ' allows jumping. Control passes the current index negated, Shift passes True, and
                ' both together combine the two. The preset target then makes the jump handler
                ' skip its dialog.
                If MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
                    Select Case eventArgs.Modifiers
                        Case Keys.Control
                            JumpToJctIndex = JUNCTION.FindNextJct(-CurrentJctIndex, False)
                        Case Keys.Shift
                            JumpToJctIndex = JUNCTION.FindNextJct(CurrentJctIndex, True)
                        Case System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control
                            JumpToJctIndex = JUNCTION.FindNextJct(-CurrentJctIndex, True)
                        Case Else
                            JumpToJctIndex = JUNCTION.FindNextJct(CurrentJctIndex, False)
                    End Select
                    BTN_Jump_Click(BTN_Jump, New System.EventArgs())
                    KeyCode = 0
                End If
            Case System.Windows.Forms.Keys.F1
                'HELP -  load help screen
                BTN_Help_Click(BTN_Help, New System.EventArgs())
                KeyCode = 0

            Case Else
                Exit Sub
        End Select


    End Sub

    ''' <summary>
    ''' Puts the form into its starting state: the jump targets and Cancelled are cleared, the form
    ''' objects are set, the tabs and layout are built, the junction is loaded, and only then are
    ''' the two grids sized.
    ''' </summary>
    Public Sub SetupFormBeforeLoad()
        '*** Set up form based on junction type and object data prior to running InitializeGrid

        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Cancelled = False

        JumpToJctIndex = 0
        JumpToPipeIndex = 0

        SetFormObj()

        RawDataFileName = "None"

        '*** Get tab icons
        SetTabIconImages()
        TAB_Specs.ImageList = TabIcons

        ArrangeForm()

        'Let project object call this routine on Form_Load to setup format based on object data
        New_JctLoad()

        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)
    End Sub
End Class
