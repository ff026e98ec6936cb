' Handles the buttons, selection lists and keys of the elbow junction window, and the checks run
' before it closes. Edits are made on FormJctObj, a working copy; the cost and copy-from dialogs
' work through the scratch slot JctObj(0), which is rebuilt from FormJctObj before a dialog opens
' and copied back into FormJctObj when the dialog is accepted. LoadFlag is set while data is
' loaded into the controls, so selection handlers that test it exit early instead of reacting to
' those changes. Closing or jumping first runs UnloadJctData; a jump either reloads this window in
' place or closes it with OK, leaving the target in JumpToJctIndex or JumpToPipeIndex.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class ElbowForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iSpecWinOptimization
	Implements JUNCTION.iCommonJunctionForm

	''' <summary>
	''' Lets the cost manager edit this junction's costs through slot 0 and, only if the dialog
	''' returns OK, copies the result back into FormJctObj and refreshes the cost list.
	''' </summary>
	Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
		Dim Response As DialogResult
		Dim JctCostApplyMgrForm As CostApplyMgrForm

        ' Slot 0 is rebuilt only when an existing junction is being edited; with CurrentJctIndex
        ' at 0 the slot is left as it is.
        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        JctCostApplyMgrForm = New CostApplyMgrForm
        ' The manager is set up for junction slot 0, and that slot is read back once the dialog
        ' returns.
        JctCostApplyMgrForm.SetupForm(objtypesEnum.objtypeJct, 0)
        Response = JctCostApplyMgrForm.ShowDialog(Me)

        If Response = Windows.Forms.DialogResult.OK Then

            FormJctObj.CopyMeFrom(JctObj(0), 9)
            FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End If
        JctCostApplyMgrForm.Dispose()

    End Sub
	
	''' <summary>
	''' The tab page and note text are copied into locals before CheckNotesOnTab, and any change the
	''' call makes to those locals is written back to the text box and the tab page.
	''' </summary>
	Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
		Dim TabObj As C1.Win.C1Command.C1DockingTabPage
		Dim CtlObj As System.Windows.Forms.TextBox
		Dim CurrentNotes As String
		
		TabObj = TAB_Notes
		CtlObj = TXT_Notes
		CurrentNotes = CtlObj.Text
		CheckNotesOnTab(TabObj, CurrentNotes)
		CtlObj.Text = CurrentNotes
		TAB_Notes = TabObj
		
	End Sub

    ''' <summary>
    ''' Opens the general optimization dialog, then rebuilds the constraint list so that new
    ''' constraints appear, while keeping the user's ticks on constraints that still exist.
    ''' </summary>
    Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
        Dim GeneralJunctionOptimizationFormObj As GeneralJunctionOptimizationForm

        Dim CheckCount As Integer
        Dim ItemIndex As Integer
        Dim CheckedConstraints(1) As String

        'Have to put a quick fix here in case there is an error in loading the form. This is a problem with the C1 control
        If EXE_Mode Then On Error Resume Next

        GeneralJunctionOptimizationFormObj = New GeneralJunctionOptimizationForm

        GeneralJunctionOptimizationFormObj.ShowDialog(Me)

        'check the current checked boxes in the lb and then reload the lb with only those checked. 
        'This is required for when new constraints are added during a session of the spec window and
        'also to firgure out if the "add" button should be enabled.

        With LST_Constraints
            ' Checked names are collected from index 1 upward, so element 0 is never used; with
            ' two checked items the array grows to size 2 and holds them at 1 and 2.
            CheckCount = 0
            For ItemIndex = 0 To .AFTList.Count - 1
                If .GetItemChecked(ItemIndex) Then
                    CheckCount = CheckCount + 1
                    ReDim Preserve CheckedConstraints(CheckCount)
                    CheckedConstraints(CheckCount) = LST_Constraints.AFTList.item(ItemIndex).Name
                End If
            Next ItemIndex
        End With

        ' Reloading the list clears all ticks, so the names saved above are the only record of the
        ' user's selection.
        Call JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)

        ' The select-all, select-none and invert buttons are enabled only while the reloaded list
        ' has at least one item.
        BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
        BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
        BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0

        If CheckCount > 0 Then
            For ItemIndex = 1 To CheckCount
                ' A saved name is ticked again only if it is still in the reloaded list; names
                ' that are gone are dropped silently.
                If ItemIsInList(LST_Constraints, CheckedConstraints(ItemIndex)) Then
                    SelectItemInList(LST_Constraints, CheckedConstraints(ItemIndex), 0, True)
                End If
            Next
        End If


    End Sub
	
	Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
		
		Dim OptSummaryFormObj As OptSummaryForm
		
		OptSummaryFormObj = New OptSummaryForm
		
		OptSummaryFormObj.ShowDialog(Me)
		
	End Sub
	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(514)
	End Sub
	
	''' <summary>
	''' Jumps to another junction or pipe, either one picked in the find dialog or one already
	''' stored in JumpToJctIndex or JumpToPipeIndex, for example by the F5 handling in
	''' ElbowForm_KeyDown.
	''' </summary>
	Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click

        Dim JumpFormObj As FindFrm
        Dim CurrentJumpJctIndex As Integer

        JumpFormObj = New FindFrm

        If EXE_Mode Then On Error Resume Next

        ' If the current data cannot be unloaded, the window stays open and any pending jump
        ' target is discarded.
        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Exit Sub
        End If

        CurrentJumpJctIndex = CurrentJctIndex

        ' The find dialog is shown only when no target is pending; otherwise the pending pipe or
        ' junction target is copied into the find form without showing it.
        If (JumpToPipeIndex = 0) And (JumpToJctIndex = 0) Then
            Call JumpFormObj.ShowJump(Me)
            JumpFormObj.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            JumpFormObj.JumpToPipeIndex = JumpToPipeIndex
            JumpFormObj.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            JumpFormObj.JumpToPipeIndex = 0
            JumpFormObj.JumpToJctIndex = JumpToJctIndex
        End If

        ' When the dialog was not shown, its DialogResult is never set to Cancel, so only the
        ' same-junction test can stop the jump; for example, a pending target 7 while on junction
        ' 3 goes ahead.
        If (JumpFormObj.DialogResult = Windows.Forms.DialogResult.Cancel) Or (JumpFormObj.JumpToJctIndex = CurrentJumpJctIndex) Then

            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0

        ElseIf JumpFormObj.JumpToJctIndex > 0 Then
            ' A target of the same junction type is loaded into this same window: FormJctObj is
            ' reset, the current index switches and the form reloads.
            If JctObj(JumpFormObj.JumpToJctIndex).JctType = JctObj(CurrentJumpJctIndex).JctType Then
                Call Me.SetFormObj()
                CurrentJctIndex = JumpFormObj.JumpToJctIndex
                FORMInput.JumpToJctIndex = CurrentJctIndex
                Call SelectObjectGraphics(CurrentJctIndex, False)
                New_JctLoad()
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else

                ' A target of a different junction type cannot be shown here, so the window closes
                ' with OK and the target is left in JumpToJctIndex and JumpToPipeIndex.
                JumpToJctIndex = JumpFormObj.JumpToJctIndex
                JumpToPipeIndex = JumpFormObj.JumpToPipeIndex
                FORMInput.JumpToJctIndex = JumpToJctIndex
                Call SelectObjectGraphics(JumpToJctIndex, False)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()

            End If
        Else

            JumpToJctIndex = JumpFormObj.JumpToJctIndex
            JumpToPipeIndex = JumpFormObj.JumpToPipeIndex
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' Pipes are passed to SelectObjectGraphics as the negated pipe index, while junctions
            ' above are passed as positive indexes.
            Call SelectObjectGraphics(-JumpToPipeIndex, False)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        End If
        JumpFormObj.Dispose()
	End Sub
	
    ''' <summary>
    ''' The window closes with OK only after UnloadJctData succeeds; on failure it stays open so the
    ''' user can correct the input.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next

        If Not UnloadJctData() Then
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
	
	''' <summary>
	''' Returns the bend loss factor for the given pipe from the bend type option, the R/D text and
	''' the angle text, and returns 0 when there is not enough data.
	''' </summary>
	Private Function Calculate_K(ByRef PipeIndex As Integer) As Single

        Dim JctType As Integer
        Dim Angle As Single
        Dim K As Single
        Dim PipeID_In As Single
        Dim R_D As Single

        If EXE_Mode Then On Error Resume Next

        JctType = GetOption(FRM_Type, -1)
        PipeID_In = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInputReduced)
        R_D = CSingle(TXT_R_D.Text, False, False)

        ' The angle is 90 when the 90-degree option is checked, when the angle text is empty, or
        ' when the text converts to 0; for example, an entry of "0" with the option unchecked
        ' becomes 90.
        If OPT_Angle_90.Checked Or Len(TXT_Angle.Text) = 0 Then
            Angle = 90
        Else
            Angle = CSingle(TXT_Angle.Text, False, False)
        End If

        If Angle = 0.0# Then
            Angle = 90
        End If

        ' K is forced to 0 when the pipe's reduced inner diameter is 0, or when option 0 is
        ' selected and R/D is 0, so CalcBend_K is never called with those inputs.
        If (JctType = 0 And R_D = 0.0#) Or PipeID_In = 0 Then
            K = 0.0#
        Else
            K = CalcBend_K(JctType, PipeID_In, Angle, R_D, BaseAreaRatioSpecWindow(Me, Nothing, 0))
        End If

        Calculate_K = K

    End Function
	
    ''' <summary>
    ''' Hides every bend picture and the caption, then shows the single picture that matches the
    ''' type and angle options, placed at the fixed position 316, 37.
    ''' </summary>
    Private Sub ChangeGraphic()
        Dim LeftPosition As Object
        Dim TopPosition As Object

        LeftPosition = 316
        TopPosition = 37

        IMG_Smooth90.Visible = False
        IMG_Smooth45.Visible = False
        IMG_Mitre90.Visible = False
        IMG_Mitre45.Visible = False
        IMG_Standard90.Visible = False
        IMG_Standard45.Visible = False
        IMG_3KEquation.Visible = False
        LBL_Image.Text = ""
        LBL_Image.Visible = False

        ' With the 3-K option checked, the equation picture appears only when the system's
        ' alternate loss method is 3-K; otherwise nothing is shown.
        If OPT_Type_3K.Checked Then
            If SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethod3K Then

                LBL_Image.Text = "Darby 3-K Equation"

                IMG_3KEquation.Left = LeftPosition
                IMG_3KEquation.Top = TopPosition
                IMG_3KEquation.Visible = True
                LBL_Image.Visible = True
            Else
                IMG_3KEquation.Visible = False
                LBL_Image.Visible = False
            End If
        ElseIf OPT_Angle_90.Checked = True Then
            Select Case GetOption(FRM_Type, -1)
                Case 0
                    LBL_Image.Text = "Smooth Bend"
                    IMG_Smooth90.Left = LeftPosition
                    IMG_Smooth90.Top = TopPosition
                    IMG_Smooth90.Visible = True
                    LBL_Image.Visible = True
                Case 1
                    LBL_Image.Text = "Standard Elbow"
                    IMG_Standard90.Left = LeftPosition
                    IMG_Standard90.Top = TopPosition
                    IMG_Standard90.Visible = True
                    LBL_Image.Visible = True
                Case 2
                    LBL_Image.Text = "Mitre Bend"
                    IMG_Mitre90.Left = LeftPosition
                    IMG_Mitre90.Top = TopPosition
                    IMG_Mitre90.Visible = True
                    LBL_Image.Visible = True
            End Select
        Else
            Select Case GetOption(FRM_Type, -1)
                Case 0
                    LBL_Image.Text = "Smooth Bend"
                    IMG_Smooth45.Left = LeftPosition
                    IMG_Smooth45.Top = TopPosition
                    IMG_Smooth45.Visible = True
                    LBL_Image.Visible = True
                Case 1
                    LBL_Image.Text = "Standard Elbow"
                    IMG_Standard45.Left = LeftPosition
                    IMG_Standard45.Top = TopPosition
                    IMG_Standard45.Visible = True
                    LBL_Image.Visible = True
                Case 2
                    LBL_Image.Text = "Mitre Bend"
                    IMG_Mitre45.Left = LeftPosition
                    IMG_Mitre45.Top = TopPosition
                    IMG_Mitre45.Visible = True
                    LBL_Image.Visible = True
            End Select
        End If
    End Sub
	
	
	''' <summary>
	''' Loads the elbow data from the custom junction type chosen in the list, looked up by its name
	''' in the user database.
	''' </summary>
	Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
		
		Dim NewIndex As Integer
		Dim MsgString As String
		
		
        If EXE_Mode Then On Error Resume Next

		If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then
			Exit Sub
		End If
		
		' LoadFlag blocks re-entry while data is being loaded; it is set before the lookup and is
		' cleared here only on the failure path.
		If LoadFlag Then
			
			Exit Sub
			
		End If
		
		LoadFlag = True
		
		NewIndex = GetCustomCompIndex(CMB_CustomList.Text)
		
		' An index of 0 or less means the name was not found, so the user is told and the flag is
		' cleared.
		If NewIndex <= 0 Then
			MsgString = "Could not find specified custom junction type in user database."
			MsgBox(MsgString, MsgBoxStyle.Information, AFTAppName)
			LoadFlag = False
			Exit Sub
		End If
		
		LoadDataFromCustomObj(NewIndex)
		
	End Sub
	
	''' <summary>
	''' Copies data from another junction chosen in the same-as list into this window.
	''' </summary>
	Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
		
		Dim CopyFrom As String
		Dim JctObjIndex As Integer
		Dim JctObjTag As Integer
		
        If EXE_Mode Then On Error Resume Next

		If LoadFlag Then Exit Sub
		
		CopyFrom = CMB_SameAs.Text
		
		If Len(CopyFrom) = 0 Then Exit Sub
		
		' The first entry with the parent text copies parent data with tag 0; any other entry
		' passes that junction's Number as the tag, and choosing the junction being edited does
		' nothing.
		If (CopyFrom = "Parent Junction Data") And (CMB_SameAs.SelectedIndex = 0) Then
			JctObjIndex = CMB_SameAs.AFTListSelectedValue
			CopyOtherJct(JctObjIndex, 0, True)
		Else
			JctObjIndex = CMB_SameAs.AFTListSelectedValue
			JctObjTag = JctObj(JctObjIndex).Number
			If JctObjIndex = CurrentJctIndex Then
                Exit Sub
			End If
			CopyOtherJct(JctObjIndex, JctObjTag, False)
		End If
		
        ' Clearing the selection allows the same entry to be picked again; the change event this
        ' raises finds empty text and exits at the length check.
        CMB_SameAs.SelectedIndex = -1

        If HighlightOn = -1 Then
            Call ToggleHighlightTwice()
        End If

	End Sub
	
	''' <summary>
	''' Copies data from junction OtherJctIndex into this form through the same-as dialog, using
	''' slot 0 as the working object that the dialog changes.
	''' </summary>
	Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
		
		Dim TheSameAsFormObj As PipeSameAsForm
		
        If EXE_Mode Then On Error Resume Next

        ' Index 0 means nothing was chosen; parent data can be copied only when an existing
        ' junction, not slot 0 itself, is being edited.
        If OtherJctIndex = 0 Then Exit Sub
        If CopyParentData And CurrentJctIndex = 0 Then Exit Sub

        ' Slot 0 is recreated when editing an existing junction or when it is empty; otherwise the
        ' existing slot 0 object is reused.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(6)
        End If

        ' Transfer_Elbow_Data runs before the copy, so slot 0 receives FormJctObj as it stands
        ' after that call.
        Call Transfer_Elbow_Data()
        JctObj(0).CopyMeFrom(FormJctObj, 5)

        TheSameAsFormObj = New PipeSameAsForm

        With TheSameAsFormObj

            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex

            If CopyParentData Then

                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)

            Else

                .ShowJctSameAs(Me)

            End If

            ' On cancel, FormJctObj is left untouched and the scratch slot is released only if it
            ' does not belong to the junction being edited.
            If .Cancelled Then

                If CurrentJctIndex > 0 Then

                    JctObj(0) = Nothing

                End If
                TheSameAsFormObj = Nothing
                Exit Sub

            End If

        End With

        TheSameAsFormObj = Nothing

        ' The accepted data goes back into FormJctObj, and the controls are reloaded with LoadFlag
        ' set so that selection handlers such as CMB_SameAs skip the changes this makes.
        FormJctObj.CopyMeFrom(JctObj(0), 5)

        LoadFlag = True

        Call Load_ElbowData()

        LoadFlag = False

        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
        End If

        If HighlightOn = -1 Then
            Call ToggleHighlightTwice()
        End If

    End Sub

	
	''' <summary>
	''' Returns -1 when every field passes and 0 when any check fails; each check reports failure
	''' through LocalErrorFlag.
	''' </summary>
	Private Function DataOnCloseOK() As Integer
		
		'Used to "check in" modeless form data before storing in indivudal variables. This function
		'checks to make sure that all data in the frm has been "checked in".
		
		Dim LocalErrorFlag As Boolean
		
        If EXE_Mode Then On Error Resume Next

		DataOnCloseOK = -1 'will return zero if there are errors.
		
		'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
		'First check the main frm data
		'~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
		
		'The JctNumber must be checked, but only in the form level object
		Dim tempRefParam3 As JUNCTION.iCommonJunctionForm
		
		CloseFormFlag = True 'inits the flag
		
		LocalErrorFlag = False 'inits the error flag for the how data is checked loop.
		
		' The junction number is checked only for an existing junction; an empty entry is restored
		' from the stored junction's Number instead of being reported as an error.
		If CurrentJctIndex > 0 Then
			If Len(TXT_JctNumber.Text) = 0 Then
				TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
			Else
				tempRefParam3 = Me
				Call ChkJctNum(tempRefParam3, LocalErrorFlag)
			End If
		End If
		
		' Allowed ranges: CdA 0 or more, loss factor greater than 0, design factor 0 or more, all
		' with no upper limit.
		Call CheckParameterMagnitude(TXT_RestrictedArea, "CdA", 0#, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0#, magnitudeValueTypeEnum.magnitudeNoMaximum, LocalErrorFlag, False)
		Call CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0#, magnitudeValueTypeEnum.magnitudeGreaterThan, 0#, magnitudeValueTypeEnum.magnitudeNoMaximum, LocalErrorFlag, False)
		Call CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, LocalErrorFlag)
		Call CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial pressure", LocalErrorFlag, OPT_InitialPressure_Pressure.Checked)
		Call CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0#, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0#, magnitudeValueTypeEnum.magnitudeNoMaximum, LocalErrorFlag, False)
		
		' The angle and R/D Leave handlers are run directly so their checks apply even if the user
		' never left those boxes.
		If TXT_Angle.Enabled = True Then
			TXT_Angle_Leave(TXT_Angle, New System.EventArgs())
		End If
		
		If TXT_R_D.Enabled = True Then
			TXT_R_D_Leave(TXT_R_D, New System.EventArgs())
		End If
		
		If TXT_UserBaseArea.Enabled = True Then
			Call CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0#, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0#, magnitudeValueTypeEnum.magnitudeNoMaximum, LocalErrorFlag, False)
		End If
		
		' Anything called above that clears CloseFormFlag turns the result into an error, even
		' when LocalErrorFlag stayed False.
		If CloseFormFlag = False Then
			LocalErrorFlag = True
		End If
		
		If LocalErrorFlag Then
			DataOnCloseOK = 0 'there is an error in the data checking
		End If
		
	End Function
	
	''' <summary>
	''' A change of base area units changes the loss value, so it is recalculated.
	''' </summary>
	Private Sub CMB_UserBaseAreaUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_UserBaseAreaUnits.SelectedIndexChanged
		
		UpdateLossValue()
		
	End Sub

    ''' <summary>
    ''' A double-click on the form acts like pressing F2, which toggles highlighting.
    ''' </summary>
    Private Sub ElbowForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.DoubleClick
        Call Me.ElbowForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub

    ''' <summary>
    ''' When the outlet elevation is the same as the inlet, the outlet box is disabled and emptied;
    ''' unchecking enables it, fills it with the inlet value and gives it focus.
    ''' </summary>
    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged

        Select Case CHK_ElevationSame.CheckState
            Case System.Windows.Forms.CheckState.Checked

                TXT_ElevationOut.Enabled = False
                TXT_ElevationOut.Cursor = Me.Cursor
                TXT_ElevationOut.BackColor = Me.BackColor
                TXT_ElevationOut.Text = ""

            Case System.Windows.Forms.CheckState.Unchecked

                TXT_ElevationOut.Enabled = True
                TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
                TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
                TXT_ElevationOut.Text = TXT_Elevation.Text 'only sets it when the value is false 
                With TXT_ElevationOut
                    If .Enabled = True And .Visible = True Then
                        .Focus()
                    End If
                End With

        End Select

    End Sub
	
    ''' <summary>
    ''' The check state becomes a number, then text, then a Boolean, and the inverted result enables
    ''' the icon size controls, so unchecked (0) enables them.
    ''' </summary>
    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CInt(CHK_DefaultIconSize.CheckState)))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled

        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            With CMB_IconSize
                Try
                    ' On unchecking, the combo is set to the workspace default size; any error
                    ' from an index that does not fit is ignored.
                    .SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
                Catch ex As Exception
                    'Do nothing
                End Try
            End With
        End If

    End Sub
	
    ''' <summary>
    ''' Replaces FormJctObj with a new temporary elbow object, so it must run before loading another
    ''' junction into the form.
    ''' </summary>
    Private Sub SetFormObj()

        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True

        FormJctObj.InitializeJctType(6)

    End Sub

    ''' <summary>
    ''' F2 (key code 113) toggles highlighting of the input boxes, F5 (116) jumps to another
    ''' junction and F1 (112) opens help.
    ''' </summary>
    Private Sub ElbowForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Modifier flags sit above the key code in KeyData, so dividing by &H10000 gives 1 for
        ' Shift, 2 for Control and 4 for Alt; Ctrl+Shift+F5 gives 3.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim HighlightColor, NoHighlightColor As System.Drawing.Color

        If EXE_Mode Then On Error Resume Next

        If KeyCode = 113 Then 'Used for highlight
            ' Not swaps the value between -1 and 0, and the menu setting is updated when the new
            ' value no longer matches the stored highlight option.
            HighlightOn = Not HighlightOn
            If HighlightOn <> ParameterData.Highlight Then
                FORMMDI.MNU_OptionsHighlight(True)
            End If
            If HighlightOn = -1 Then
                HighlightColor = GetHighlightColor() 'Could be changed to either white or gray
                ' While highlighting is on, both colours are the highlight colour, so the
                ' connected pipe labels below are highlighted as well.
                NoHighlightColor = HighlightColor
                If OPT_Type_Smooth.Checked = True Then
                    TXT_R_D.BackColor = HighlightColor
                ElseIf OPT_Type_User.Checked = True Then
                    TXT_Loss.BackColor = HighlightColor
                Else
                    TXT_Loss.BackColor = System.Drawing.SystemColors.Control
                End If

                ' For the 3-K and equivalent-length types, the loss boxes are highlighted only for
                ' the specific list selections 16 and 3; otherwise they are greyed.
                If OPT_Type_3K.Checked = True Or OPT_Type_EquivLength.Checked = True Then
                    Select Case SystemData.AltLossFactorMethod
                        Case alternateLossMethodEnum.alternateLossMethod3K
                            If CMB_AltLossSelections.AFTListSelectedValue = 16 Then
                                TXT_Loss.BackColor = HighlightColor
                                TXT_Loss2.BackColor = HighlightColor
                                TXT_Loss3.BackColor = HighlightColor
                            Else
                                TXT_Loss.BackColor = System.Drawing.SystemColors.Control 'noHighlight
                                TXT_Loss2.BackColor = System.Drawing.SystemColors.Control
                                TXT_Loss3.BackColor = System.Drawing.SystemColors.Control
                            End If
                        Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                            If CMB_AltLossSelections.AFTListSelectedValue = 3 Then
                                TXT_Loss.BackColor = HighlightColor
                                TXT_Loss2.BackColor = System.Drawing.SystemColors.Control
                            Else
                                TXT_Loss.BackColor = System.Drawing.SystemColors.Control
                                TXT_Loss2.BackColor = System.Drawing.SystemColors.Control
                            End If
                    End Select
                End If

                ' The user base area box is highlighted only when base area type 2 or 3 is
                ' selected.
                Select Case CMB_BaseAreaType.AFTListSelectedValue
                    Case 2, 3
                        TXT_UserBaseArea.BackColor = HighlightColor
                End Select

            Else
                ' With highlighting off, editable boxes return to the window colour and read-only
                ' ones to the control colour.
                HighlightColor = System.Drawing.SystemColors.Window 'white
                NoHighlightColor = System.Drawing.SystemColors.Control 'gray

                With TXT_R_D
                    .BackColor = HighlightColor
                End With
                If OPT_Type_Smooth.Checked = True Then
                    TXT_R_D.BackColor = HighlightColor
                    TXT_Loss.BackColor = System.Drawing.SystemColors.Control
                ElseIf OPT_Type_User.Checked = True Then
                    TXT_Loss.BackColor = HighlightColor
                Else
                    TXT_Loss.BackColor = System.Drawing.SystemColors.Control
                End If

                With TXT_Loss2
                    .BackColor = HighlightColor
                End With
                With TXT_Loss3
                    .BackColor = HighlightColor
                End With
                With TXT_BaseArea
                    .BackColor = NoHighlightColor
                End With

                With TXT_UserBaseArea
                    If .Enabled = True Then
                        .BackColor = HighlightColor
                    Else
                        .BackColor = NoHighlightColor
                    End If
                End With
            End If

            LBL_ConnectedPipe_Upstream.BackColor = NoHighlightColor
            LBL_ConnectedPipe_Downstream.BackColor = NoHighlightColor
            TXT_Elevation.BackColor = HighlightColor

            ' This runs in both states and overrides the loss box colours set above for the
            ' alternate methods; type 3 keeps whatever colour was already set.
            If OPT_Type_3K.Checked = True Or OPT_Type_EquivLength.Checked = True Then
                Select Case SystemData.AltLossFactorMethod
                    Case alternateLossMethodEnum.alternateLossMethod3K
                        If GetOption(FRM_Type, -1) = 4 And CMB_AltLossSelections.AFTListSelectedValue = 16 Then
                            TXT_Loss.BackColor = HighlightColor
                            TXT_Loss2.BackColor = HighlightColor
                            TXT_Loss3.BackColor = HighlightColor
                        ElseIf Not GetOption(FRM_Type, -1) = 3 Then
                            TXT_Loss.BackColor = System.Drawing.SystemColors.Control 'noHighlight
                            TXT_Loss2.BackColor = System.Drawing.SystemColors.Control
                            TXT_Loss3.BackColor = System.Drawing.SystemColors.Control
                        End If
                    Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                        If GetOption(FRM_Type, -1) = 5 And CMB_AltLossSelections.AFTListSelectedValue = 3 Then
                            TXT_Loss.BackColor = HighlightColor
                            TXT_Loss2.BackColor = System.Drawing.SystemColors.Control
                        ElseIf Not GetOption(FRM_Type, -1) = 3 Then
                            TXT_Loss.BackColor = System.Drawing.SystemColors.Control 'noHighlight
                            TXT_Loss2.BackColor = System.Drawing.SystemColors.Control
                        End If
                End Select
            End If

        Else
            ' Ctrl+K falls into an empty branch, so it triggers none of the other key actions.
            If eventArgs.Modifiers = Windows.Forms.Keys.Control And eventArgs.KeyCode = Windows.Forms.Keys.K Then

            ElseIf KeyCode = 116 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
                Select Case eventArgs.Modifiers
                    Case Windows.Forms.Keys.Control
                        JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                    Case Windows.Forms.Keys.Shift
                        JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                    Case Windows.Forms.Keys.Shift Or Windows.Forms.Keys.Control
                        JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                    Case Else
                        JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
                End Select
                ' The target found is stored in JumpToJctIndex, which BTN_Jump_Click treats as a
                ' pending jump and uses without showing the find dialog.
                BTN_Jump_Click(BTN_Jump, New System.EventArgs())
                KeyCode = 0
            ElseIf KeyCode = 112 Then
                BTN_Help_Click(BTN_Help, New System.EventArgs()) 'user needed help
                KeyCode = 0
            End If
        End If

    End Sub

End Class
