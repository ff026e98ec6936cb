' Copies another junction's data into the pump form, validates the form before it closes, and
' handles the efficiency grid and its edit menu. CopyOtherJct uses JctObj(0) as a scratch
' junction: the form's data is saved into FormJctObj, copied into slot 0, changed by
' PipeSameAsForm, then copied back and reloaded into the controls. DataOnCloseOK runs every check
' and gathers failures in one flag, so the user sees each problem in a single pass. The grid
' handlers share RowOnFocusEff and ColOnFocusEff, and the mEditGrid menu acts on whichever grid
' the selected tab shows.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm, iSpecWinCurveData, iCommonJunctionTransientform
	'Index of current junction

    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        Dim CopyJctSameAs As PipeSameAsForm
        Dim I As Integer

        ' In EXE_Mode any runtime error is skipped and the next statement runs, so a failing step
        ' does not stop the copy.
        If EXE_Mode Then On Error Resume Next

        ' Index 0 means no source junction was given. A parent copy also needs a real current
        ' junction, which CurrentJctIndex = 0 does not provide.
        If OtherJctIndex = 0 Then Exit Sub
        If CopyParentData And CurrentJctIndex = 0 Then Exit Sub

        ' Slot 0 is rebuilt as a new type-17 CJctCommon when editing an existing junction or when
        ' the slot is empty. When CurrentJctIndex is 0 and the slot already holds an object, that
        ' object is reused.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(17)
        End If

        'save current contents of this form
        Transfer_Pump_Data()

        'Copy control jct to the 0th jct for manipulation
        JctObj(0).CopyMeFrom(FormJctObj, 5)

        'Set up form for copy pump data
        CopyJctSameAs = New PipeSameAsForm
        ' The same-as form gets the source tag and index. In parent mode it also gets this
        ' junction's type and opens through ShowJctSameAsParent.
        With CopyJctSameAs
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            ' On cancel FormJctObj is never overwritten, so the form keeps the data just saved.
            ' Slot 0 is freed only for an existing junction.
            If .Cancelled Then
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                CopyJctSameAs = Nothing
                Exit Sub
            End If
        End With 'CopyJctSameAs
        CopyJctSameAs = Nothing  'clean up the copy form

        'clear the current data in the form
        For I = 1 To NumTempRawData
            ' Pending temporary raw data sets are dropped so the reload below starts with none.
            mvarTempRawDataObj(I) = Nothing
        Next I
        NumTempRawData = 0

        'combine the form data with the one that was copied
        FormJctObj.CopyMeFrom(JctObj(0), 5)
        ' LoadFlag stays True only while the controls are refilled from FormJctObj. The order is
        ' pump data, current configuration, its combos, then its raw data.
        LoadFlag = True
        Load_PumpData()
        LoadCurrentConfig()
        SetCurrentConfigCombos()
        SetupConfigRawData()
        LoadFlag = False
        ' Slot 0 is released only for an existing junction. With CurrentJctIndex 0 the copied
        ' object stays in slot 0.
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing
        ' Highlighting is toggled twice only when HighlightOn is -1.
        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub
    ''' <summary>
    ''' Returns -1 when every check passes and 0 when any fails. Each check can set LocalSystemErr
    ''' by reference, and later checks still run after a failure.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer
        Dim ErrMsg As String
        Dim LocalSystemErr As Boolean
        Dim Index As Integer

        If EXE_Mode Then On Error Resume Next

        DataOnCloseOK = -1
        CloseFormFlag = True
        LocalSystemErr = False
        ' For an existing junction an empty number box is refilled from the stored junction
        ' number. Otherwise ChkJctNum validates the typed number.
        If CurrentJctIndex > 0 Then
            If Len(TXT_JctNumber.Text) = 0 Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                ChkJctNum(Me, LocalSystemErr)
            End If
        End If
        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", LocalSystemErr, OPT_InitialPressure_Pressure.Checked)
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, LocalSystemErr)
        ' Nominal efficiency must be above 0 and at most 100. For example, 0 fails and 100 passes.
        CheckParameterMagnitude(TXT_NominalEfficiency, "Nominal Efficiency", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThan, 100.0#, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, LocalSystemErr, False)
        ' With a fixed compression ratio the value must be at least 1, so 0.5 fails. Otherwise the
        ' same box only has to be zero or more.
        If OPT_Type_FixedCompressionRatio.Checked Then
            CheckParameterMagnitude(TXT_AssignedFlowPressure, "Compression Ratio", 1.0#, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0.0#, magnitudeValueTypeEnum.magnitudeNoMaximum, LocalSystemErr, False)
        Else
            CheckParameterMagnitude(TXT_AssignedFlowPressure, "Compressor Flow/Pressure", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0.0#, magnitudeValueTypeEnum.magnitudeNoMaximum, LocalSystemErr, False)
        End If

        CheckParameterMagnitude(TXT_Density, "Gas Density", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThan, 0.0#, magnitudeValueTypeEnum.magnitudeNoMaximum, LocalSystemErr, False)
        CheckParameterMagnitude(TXT_PolytropicConstant, "Polytropic Constant", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThan, 0.0#, magnitudeValueTypeEnum.magnitudeNoMaximum, LocalSystemErr, False)

        ' The control setpoint is checked only when the speed option is 1. Control options 1 and 2
        ' need a flow above zero, while options 4 and 6 go through the pressure check.
        If GetOption(FRM_Speed, -1) = 1 Then
            Select Case GetOption(FRM_Control, -1)
                Case 1, 2 'flow
                    CheckParameterMagnitude(TXT_ControlSetpoint, "Flow", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThan, 0.0#, magnitudeValueTypeEnum.magnitudeNoMaximum, LocalSystemErr, False)
                Case 4, 6
                    'Checking against zero requested 2 May 2008
                    CheckSpecWinPressure(TXT_ControlSetpoint, CMB_ControlSetpointUnits, "Control Pressure", LocalSystemErr, True)
            End Select
        End If

        CheckParameterMagnitude(TXT_Speed, "Speed", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThan, 0.0#, magnitudeValueTypeEnum.magnitudeNoMaximum, LocalSystemErr, False)
        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThan, 0.0#, magnitudeValueTypeEnum.magnitudeNoMaximum, LocalSystemErr, False)

        ' Control options 5 and 6 are refused when the submerged pump box is checked, and the user
        ' gets a message.
        Index = GetOption(FRM_Control, -1)
        If (Index = 5 Or Index = 6) And CHK_SubmergedPump.CheckState = System.Windows.Forms.CheckState.Checked Then
            ErrMsg = "Cannot have a controlled suction pressure or head on a submerged pump."
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
            LocalSystemErr = True
        End If

        ' Each raw data set starts with overwrite code 0, or -2 when its configuration index is
        ' -1. If CheckRawData returns -1, the code is reset to 0 and CloseFormFlag is cleared. The
        ' loop then stops, so later sets are not checked.
        For Index = 1 To NumTempRawData
            mvarTempRawDataOverwrite(Index) = 0
            If mvarRawDataConfigIndex(Index) = -1 Then
                mvarTempRawDataOverwrite(Index) = -2
            Else
                If Not mvarTempRawDataObj(Index) Is Nothing Then
                    CheckRawData(mvarTempRawDataObj(Index), "pump curve raw data set", mvarTempRawDataOverwrite(Index), FormJctObj.Number)
                    If CBool(mvarTempRawDataOverwrite(Index) = -1) Then
                        mvarTempRawDataOverwrite(Index) = 0
                        CloseFormFlag = False
                        Exit For
                    End If
                End If
            End If
        Next Index

        If GetOption(FRM_DeratingMethod, -1) > 0 And FormJctObj.JPump.NumConfigs = 0 Then
        End If

        ' Derating method 1 needs percent fines from 0 to 100 inclusive. Method 3 needs each user
        ' factor above 0 and at most 1, so 1.0 passes and 0 fails. The efficiency derating factor
        ' is checked only when a derating method is chosen.
        If GetOption(FRM_DeratingMethod, -1) >= 1 Then
            If GetOption(FRM_DeratingMethod, -1) = 1 Then
                CheckParameterMagnitude(TXT_DeratePercentFines, "Slurry Percent Fines", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 100.0#, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, LocalSystemErr, False)
            ElseIf GetOption(FRM_DeratingMethod, -1) = 3 Then
                CheckParameterMagnitude(TXT_UserHeadDerating, "User Head De-Rating", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0#, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, LocalSystemErr, False)
                CheckParameterMagnitude(TXT_UserFlowDerating, "User Flow De-Rating", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0#, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, LocalSystemErr, False)
                CheckParameterMagnitude(TXT_UserEffDerating, "User Efficiency De-Rating", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0#, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, LocalSystemErr, False)
            End If

            If GetOption(FRM_EffDerating, -1) = 1 Then
                CheckParameterMagnitude(TXT_EffDerating, "User-Specified Efficiency De-Rating Factor", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0#, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, LocalSystemErr, False)
            End If
        End If


        ' A raw data result that stopped the close counts as a failure, so DataOnCloseOK returns
        ' 0.
        If Not CloseFormFlag Then LocalSystemErr = True

        If LocalSystemErr Then DataOnCloseOK = 0

    End Function


    ''' <summary>
    ''' A double-click is handled as if F2 had been pressed.
    ''' </summary>
    Private Sub PumpForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        PumpForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
    End Sub
	''' <summary>
	''' Sets up the efficiency grid: five columns with motor and VFD headings in row 0, row numbers
	''' in column 0, and the data cells tinted OptionalColor. The legend label LBL_OptionalColor
	''' gets the same colour.
	''' </summary>
	Private Sub LoadEffGridHeaders()
        Dim StartRow As Integer
        CommonControls.SetGridMaxRows(GRD_EfficiencyData, 1)
        With GRD_EfficiencyData
            .Clear()
            .Cols = 5

            .TextMatrix(0, 0) = ""
            .TextMatrix(0, 1) = "Motor" & vbCrLf & "Power"
            .TextMatrix(0, 2) = "Motor" & vbCrLf & "Eff. (%)"
            .TextMatrix(0, 3) = "VFD" & vbCrLf & "Power"
            .TextMatrix(0, 4) = "VFD" & vbCrLf & "Eff. (%)"

            ' Rows 1 to Rows-1 are labelled "1", "2" and so on.
            For StartRow = 1 To .Rows - 1
                .TextMatrix(StartRow, 0) = ToSTR(StartRow)
            Next StartRow

            .ColAlignment(0) = AlignmentSettings.flexAlignCenterCenter
            For StartRow = 1 To .Cols - 1
                .ColAlignment(StartRow) = AlignmentSettings.flexAlignRightCenter
                .FixedAlignment(StartRow) = AlignmentSettings.flexAlignCenterCenter
            Next StartRow

            .AutoSize(0)

            ' The tint covers rows 1 to Rows-1 and columns 1 to 4, which leaves the header row and
            ' the number column uncoloured.
            .Cell(CellPropertySettings.flexcpBackColor, 1, 1, .Rows - 1, 4) = OptionalColor
        End With
        With Me.LBL_OptionalColor
            .BackColor = OptionalColor
        End With

    End Sub

    ''' <summary>
    ''' Clearing the markers lets the next BeforeEdit record the new cell.
    ''' </summary>
    Private Sub GRD_EfficiencyData_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_EfficiencyData.AfterEdit
        RowOnFocusEff = 0
        ColOnFocusEff = 0

    End Sub
    Private Sub GRD_EfficiencyData_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_EfficiencyData.BeforeEdit

        ' Column 0 holds row numbers and cannot be edited. Otherwise the first edited cell is
        ' recorded, but only while no cell is already recorded.
        If eventArgs.Col < 1 Then
            'You are not allowed to edit the first column
            ColOnFocusEff = 0
            RowOnFocusEff = 0
            eventArgs.Cancel = True
        ElseIf ColOnFocusEff = 0 And RowOnFocusEff = 0 Then
            ColOnFocusEff = eventArgs.Col
            RowOnFocusEff = eventArgs.Row
        End If

    End Sub

    Private Sub GRD_EfficiencyData_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_EfficiencyData.BeforeMouseDown
        ' Cancelling keeps the grid from acting on the right-click itself.
        If e.Button = Windows.Forms.MouseButtons.Right Then 'show the edit menu
            mEditGrid.Show(CType(sender, Control), e.X, e.Y) 'show the menu at the click position
            e.Cancel = True 'prevent further processing of mouse events
        End If
    End Sub

    Private Sub GRD_EfficiencyData_SetupEditor(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_EfficiencyData.SetupEditor
        ' The in-cell editor gets the same menu, so a right-click while typing shows the grid
        ' commands.
        GRD_EfficiencyData.Editor.ContextMenuStrip = Me.mEditGrid
    End Sub

    Private Sub GRD_EfficiencyData_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_EfficiencyData.ValidateEdit
        Dim NumValue As Single
        Dim OutMagFlag As Boolean
        Dim msg As String

        With GRD_EfficiencyData
            ' Empty text is accepted, which lets a cell be cleared. Other input must be numeric
            ' and zero or more, with the column heading used as the name in any message. For
            ' example, "-1" is rejected and "0" is accepted.
            If Len(.EditText) <> 0 Then
                If Not IsNumeric(.EditText) Then
                    msg = "Only real numbers are allowed."
                    msg = msg & " Please enter a new value."
                    MsgBox(msg, MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, AFTAppName)
                    eventArgs.Cancel = True
                    Exit Sub
                End If
                OutMagFlag = False
                NumValue = CSingle(.EditText, False, False)
                CheckParameterMagnitudeAsValue(NumValue, .TextMatrix(0, eventArgs.Col), 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0.0#, magnitudeValueTypeEnum.magnitudeNoMaximum, True, "", OutMagFlag)
                If OutMagFlag Then eventArgs.Cancel = True : Exit Sub
            End If
            eventArgs.Cancel = False
        End With 'GRD_EfficiencyData

    End Sub

    Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
        ' A click on the picture does the same as a click on the button.
        BTN_EditLossGrid_Click(BTN_EditLossGrid, New System.EventArgs())
    End Sub
    Private Sub BTN_EditLossGrid_Click(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click
        ' The Add Time item is hidden before the menu opens below the button, and this handler
        ' does not show it again.
        mAddTime.Visible = False
        mEditGrid.Show(CType(Sender, Control), 0, CType(Sender, Button).Height)
    End Sub
    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim SourceGrid As C1FlexGridClassic
        ' The optional tab uses the efficiency grid. The transient tab uses the first transient
        ' grid that is visible. Otherwise SourceGrid stays Nothing.
        If TAB_Specs.SelectedTab Is TAB_Optional Then
            SourceGrid = GRD_EfficiencyData
        ElseIf TAB_Specs.SelectedTab Is TAB_Transient Then
            If GRD_TransientData_FirstTransient.Visible Then
                SourceGrid = GRD_TransientData_FirstTransient
            ElseIf GRD_TransientData_SecondTransient.Visible Then
                SourceGrid = GRD_TransientData_SecondTransient
            End If
        End If
        ' The menu is closed before the chosen action runs.
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case mPaste.Name : JUNCTION.SpecWindowPasteMultipliers(SourceGrid)
            Case mClear.Name : SourceGrid.Clear(1, 1)
            Case mImport.Name : JUNCTION.SpecWindowImportMultipliers(SourceGrid, 0)
            Case mCopy.Name
                ' The copy uses the four-quadrant form only when the selected transient tab is
                ' titled "Four Quadrant Data".
                If (Me.TAB_TransientData_FirstTransient.IsSelected And Me.TAB_TransientData_FirstTransient.Text = "Four Quadrant Data") Or _
                    (Me.TAB_TransientData_SecondTransient.IsSelected And Me.TAB_TransientData_SecondTransient.Text = "Four Quadrant Data") Then
                    JUNCTION.SpecWindowCopyMultipliers(SourceGrid, True, False)
                Else
                    JUNCTION.SpecWindowCopyMultipliers(SourceGrid, False, False)
                End If
            Case mAddTime.Name : JUNCTION.SpecWindowAddTimeOffset(SourceGrid, Me)
        End Select
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub


End Class
