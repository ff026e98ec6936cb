' Validates the check valve junction's entries when the form is closed with OK, handles the form's
' F2, F5 and F1 keys, and prepares the form before it is shown. DataOnCloseOK hands one ErrFlag to
' a chain of magnitude, pressure, temperature and raw data checks. For a swing check valve it then
' copies the loss-vs-angle grid into a temporary raw data set and tests the table's end points
' against the fully open and fully closed fields. The function returns -1 on success and 0 if
' ErrFlag ends up set or CloseFormFlag was cleared. SetupFormBeforeLoad resets cancel and jump
' state and builds the tabs and grids, while the Load handler only applies fonts.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CheckValveForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iSpecWinOptimization

    ''' <summary>
    ''' Returns -1 when every check passes and 0 otherwise; the result is decided only at the end,
    ''' from ErrFlag and CloseFormFlag.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer
        ' In EXE_Mode a runtime error inside a check moves on to the next statement instead of
        ' aborting the close.
        If EXE_Mode Then On Error Resume Next
        ' Starts as success so that only a failed check can change the result.
        DataOnCloseOK = -1

        Dim ErrFlag As Boolean

        '??? In general, unless cancelling, if a check fails, the form is 
        ' left on the screen. ???

        'Indicates whether form can be unloaded - usually set 
        '  if form was entered/modified or user not canceling a data entry form
        CloseFormFlag = True

        'Don't check number consistency if user cancels
        ErrFlag = False

        ' The number is checked only for an existing junction index; an emptied number box gets
        ' the stored number back instead of being flagged.
        If CurrentJctIndex > 0 Then
            If Len(TXT_JctNumber.Text) = 0 Then
                'Restore former number
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                Call ChkJctNum(Me, ErrFlag)
            End If
        End If

        'Check for valid restricted area data.
        Call CheckParameterMagnitude(TXT_RestrictedArea, "Restricted Flow Area", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0.0, magnitudeValueTypeEnum.magnitudeNoMaximum, ErrFlag, False)

        ' Delta reopen pressure is checked only when XTS is on and its box is enabled; zero is
        ' accepted.
        If XTSEnabled Then
            If TXT_DeltaPressure.Enabled Then
                Call CheckParameterMagnitude(TXT_DeltaPressure, "Delta Reopen Pressure", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0.0, magnitudeValueTypeEnum.magnitudeNoMaximum, ErrFlag, False)
            End If
        End If

        'Check Loss Model Parameters
        If TXT_Loss.Enabled Then
            ' The selected option index picks the model: 1 is K, 0 is Cv, 7 is Kv. K accepts zero
            ' loss, while Cv and Kv must be above zero. For xt, FL and FD the upper bound 1.0 is
            ' passed with magnitudeGreaterThanOrEqualTo, whereas Cv, Kv and the inner diameter
            ' pass magnitudeNoMaximum there.
            Select Case GetOption(FRM_LossModel, -1)

                Case 1 'K
                    Call CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0.0, magnitudeValueTypeEnum.magnitudeNoMaximum, ErrFlag, False)

                Case 0 'Cv
                    Call CheckParameterMagnitude(TXT_Loss, "Valve Cv", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0, magnitudeValueTypeEnum.magnitudeNoMaximum, ErrFlag, False)
                    Call CheckParameterMagnitude(TXT_xt, "Valve xt", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, ErrFlag, False)
                    Call CheckParameterMagnitude(TXT_FL, "FL", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, ErrFlag, False)
                    Call CheckParameterMagnitude(TXT_FD, "FD", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, ErrFlag, False)
                    Call CheckParameterMagnitude(TXT_ID, "Valve Inner Diameter", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0, magnitudeValueTypeEnum.magnitudeNoMaximum, ErrFlag, False)

                Case 7 'Kv
                    Call CheckParameterMagnitude(TXT_Loss, "Valve Kv", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0, magnitudeValueTypeEnum.magnitudeNoMaximum, ErrFlag, False)
                    Call CheckParameterMagnitude(TXT_xt, "Valve xt", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, ErrFlag, False)
                    Call CheckParameterMagnitude(TXT_FL, "FL", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, ErrFlag, False)
                    Call CheckParameterMagnitude(TXT_FD, "FD", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, ErrFlag, False)
                    Call CheckParameterMagnitude(TXT_ID, "Valve Inner Diameter", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0, magnitudeValueTypeEnum.magnitudeNoMaximum, ErrFlag, False)
            End Select
        End If 'If .TXT_Loss.Enabled Then '(True if comp loss model is 0, 1 or 7)

        ' Design factor must be strictly above zero, whatever the loss model.
        Call CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0.0, magnitudeValueTypeEnum.magnitudeNoMaximum, ErrFlag, False)

        ' The last argument says whether the pressure option is selected, so the check can tell
        ' which kind of entry the box holds.
        Call CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", ErrFlag, OPT_InitialPressure_Pressure.Checked)
        Call CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, ErrFlag)

        ' User base area is validated only while its box is enabled.
        If TXT_UserBaseArea.Enabled Then
            Call CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0.0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0.0, magnitudeValueTypeEnum.magnitudeNoMaximum, ErrFlag, False)
        End If

        TempRawDataOverwrite = 0

        If Not TempRawDataObj Is Nothing Then
            Call CheckRawData(TempRawDataObj, "variable loss raw data set", TempRawDataOverwrite, FormJctObj.Number)
            If TempRawDataOverwrite = -1 Then
                TempRawDataOverwrite = 0
                CloseFormFlag = False
            End If
        End If

        ' The loss-vs-angle table and orientation angle are checked only for the swing check
        ' inertia option.
        If OPT_Inertia_SwingCheck.Checked = True Then

            ' Column 1 supplies each point's X value, which the checks below compare with the
            ' fully open and fully closed angles; column 2 supplies the loss.
            Const CvColumn As Integer = 1

            Dim LastDataPoint As Integer

            'Temporary row values to access the raw data
            Dim ResultRow As Integer

            Dim ResultString As String
            Dim ResultData() As Single
            Dim LowestAddedDataPoint As Integer
            Dim tempCRawDataSet(1) As CRawDataSet
            Dim VariablePoint As Integer
            Dim ErrorValue As Single

            ' Index 2 is the only slot the inner loop fills, so the array needs bounds up to 2.
            ReDim ResultData(2)

            'Set up X,Y unit info
            'Reset the Cv data array from previous data entries - default num Y groups is 1
            tempCRawDataSet(1) = New CRawDataSet

            With tempCRawDataSet(1)
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(24)
                .YUnits(1) = "None"
            End With 'Tempcrawdataset(1).

            ' With the bound at 2, the inner loop reads only column 2 of each row.
            LowestAddedDataPoint = 2

            'Read data from grid to X,Y data array
            With GRD_CvVsTheta
                ' Row 0 is the header; rows whose column 1 is not numeric are skipped without an
                ' error.
                For ResultRow = 1 To .Rows - 1
                    'Don't error the open, partially open, and close rows
                    If Not IsNumeric(.TextMatrix(ResultRow, CvColumn)) Then GoTo SkipRow
                    For VariablePoint = 2 To LowestAddedDataPoint
                        If IsNumeric(.TextMatrix(ResultRow, VariablePoint)) Then
                            ResultData(VariablePoint) = CSingle(.TextMatrix(ResultRow, VariablePoint), False, False)
                        Else
                            ' A non-numeric loss cell is stored as special output flag 3 instead
                            ' of being rejected.
                            ResultData(VariablePoint) = CSingle(ToSTR(GetSpecialOutputFlags(3, False)), False, False)
                        End If 'If IsNumeric(.TextMatrix(ResultRow, VariablePoint)) Then
                    Next 'VariablePoint = 2 To LowestAddedDataPoint

                    If EXE_Mode Then On Error Resume Next
                    With tempCRawDataSet(1)
                        ' The column 1 text is converted separately here and becomes the X
                        ' argument of AddXYData.
                        ErrorValue = CSingle(GRD_CvVsTheta.TextMatrix(ResultRow, CvColumn), False, False)
                        LastDataPoint = .AddXYData(ErrorValue, ResultData(2), 1, -2, False)
                    End With
SkipRow:
                Next ResultRow
            End With 'GRD_CvVsTheta.

            With tempCRawDataSet(1)
                ' End point checks need at least two points; with zero or one valid row no table
                ' message is shown.
                If .NumDataPoints > 1 Then

                    If Len(TXT_FullyOpenAngle.Text) > 0 Then
                        ' Values are compared with exact Single equality. Example: rows (10, 5.0),
                        ' (45, 2.0), (75, 0) need fully open angle 10, loss 5.0 and fully closed
                        ' angle 75; an entry of 10.01 fails.
                        If CSingle(TXT_FullyOpenAngle.Text, False, False) <> .XValue(1) Then
                            ResultString = "The first Θ entered in the Valve Loss vs. Θ table must match the specified Θ When Fully Open value."
                            MsgBox(ResultString, MsgBoxStyle.Exclamation, AFTAppName)
                            ErrFlag = True
                        End If
                    End If

                    ' An empty loss box skips this match, as an empty angle box does above and
                    ' below.
                    If Len(TXT_Loss.Text) > 0 Then
                        If CSingle(TXT_Loss.Text, False, False) <> .YValue(1, 1) Then
                            ResultString = "The first Loss Value in the Valve Loss vs. Θ table must match Full Open Loss value."
                            MsgBox(ResultString, MsgBoxStyle.Exclamation, AFTAppName)
                            ErrFlag = True
                        End If
                    End If


                    If Len(TXT_FullyClosedAngle.Text) <> 0 Then
                        If CSingle(TXT_FullyClosedAngle.Text, False, False) <> .XValue(.NumDataPoints) Then
                            ResultString = "The last Θ entered in the Valve Loss vs. Θ table must match the specified Θ When Fully Closed value."
                            MsgBox(ResultString, MsgBoxStyle.Exclamation, AFTAppName)
                            ErrFlag = True
                        End If
                    End If

                    ' The last loss must be zero even when the fully closed angle box is empty.
                    If .YValue(.NumDataPoints, 1) <> 0# Then
                        ResultString = "The last Loss Value in the Valve Loss vs. Θ table must be zero (valve is closed)."
                        MsgBox(ResultString, MsgBoxStyle.Exclamation, AFTAppName)
                        ErrFlag = True
                    End If
                End If
            End With 'tempCRawDataSet(i).
            ' Releases the temporary set; nothing read from it is used after this point.
            Erase tempCRawDataSet

            If OPT_ValveOrientation_SpecifyAngle.Checked Then
                ' Only a user-specified orientation is range checked, against -90 and 90.
                CheckParameterMagnitude(CMB_ValveOrientationAngle, "Valve Orientation Angle",
                                        -90, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 90, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, ErrFlag, False)
            End If
        End If 'If OPT_Inertia_SwingCheck.Checked Then

        ' Raw data rejection counts as a failure even if no magnitude check set ErrFlag.
        If CloseFormFlag = False Then ErrFlag = True

        If ErrFlag Then
            DataOnCloseOK = 0
        End If
    End Function

    ''' <summary>
    ''' A double-click acts exactly like pressing F2 and toggles highlighting.
    ''' </summary>
    Private Sub CheckValveForm_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.DoubleClick
        CheckValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' The size label and combo are enabled only when the default size box is unchecked.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled

        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            ' When default size is turned off, the combo starts at the workspace junction icon
            ' size; if that lookup fails, the current selection is kept.
            Try
                'Set it to current system size
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception
            End Try
        End If 'If CHK_DefaultIconSize.CheckState = vbUnchecked Then
    End Sub

    Private Sub CheckValveForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Dividing KeyData by &H10000 moves the modifier bits down into a small integer.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If EXE_Mode Then On Error Resume Next

        If KeyCode = System.Windows.Forms.Keys.F2 Then

            ' HighlightOn uses the VB True value -1, which is what the test below compares
            ' against.
            HighlightOn = Not HighlightOn 'Toggle
            ' When the toggled state differs from the global setting, the main window's highlight
            ' menu handler is called to bring the two back in line.
            If HighlightOn <> ParameterData.Highlight Then
                Call FORMMDI.MNU_OptionsHighlight(True)
            End If

            Dim DefaultColor As System.Drawing.Color
            Dim ControlBackColor As System.Drawing.Color

            'Color depending on highlight setting
            If HighlightOn = -1 Then
                ' Highlight mode colors the input boxes; xt gets it only for loss models 0 and 7,
                ' and user base area only for base area types 2 and 3.
                DefaultColor = GetHighlightColor()
                ControlBackColor = DefaultColor

                LBL_ConnectedPipe_Downstream.BackColor = DefaultColor
                TXT_DeltaPressure.BackColor = DefaultColor
                TXT_CloseVelocity.BackColor = DefaultColor

                Select Case GetOption(FRM_LossModel, -1)
                    Case 0, 1, 7
                        TXT_Loss.BackColor = DefaultColor
                End Select

                Dim VBAT_Index As Integer = CMB_BaseAreaType.AFTListSelectedValue
                If VBAT_Index = 2 Or VBAT_Index = 3 Then TXT_UserBaseArea.BackColor = DefaultColor

                Select Case GetOption(FRM_LossModel, -1)
                    Case 0, 7
                        TXT_xt.BackColor = DefaultColor
                End Select
                TXT_DiskInertia.BackColor = DefaultColor
                TXT_LengthToCG.BackColor = DefaultColor
                TXT_DiskArea.BackColor = DefaultColor
                TXT_DiskWeight.BackColor = DefaultColor
                TXT_SpringConstant.BackColor = DefaultColor
                TXT_ValveClosedTorque.BackColor = DefaultColor
                TXT_FullyOpenAngle.BackColor = DefaultColor
                TXT_FullyClosedAngle.BackColor = DefaultColor
            Else
                ' Without highlighting, editable boxes use the window color and labels or disabled
                ' boxes use the control color.
                DefaultColor = System.Drawing.SystemColors.Window
                ControlBackColor = System.Drawing.SystemColors.Control
                Select Case GetOption(FRM_LossModel, -1)
                    Case 0, 7
                        TXT_xt.BackColor = DefaultColor
                End Select
                With TXT_UserBaseArea
                    If .Enabled Then
                        .BackColor = DefaultColor
                    Else
                        .BackColor = ControlBackColor
                    End If
                End With
            End If

            ' These assignments run in both states with the colors picked above, so they override
            ' the model-specific choices for the same boxes.
            TXT_Loss.BackColor = DefaultColor
            LBL_ConnectedPipe_Upstream.BackColor = ControlBackColor
            LBL_ConnectedPipe_Downstream.BackColor = ControlBackColor
            TXT_DeltaPressure.BackColor = DefaultColor
            TXT_CloseVelocity.BackColor = DefaultColor
            TXT_Elevation.BackColor = DefaultColor
            ' The outlet elevation box keeps the control color while the same-elevation box is
            ' checked.
            If CHK_ElevationSame.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                TXT_ElevationOut.BackColor = DefaultColor
            Else
                TXT_ElevationOut.BackColor = System.Drawing.SystemColors.Control
            End If
            TXT_DeltaPressure.BackColor = DefaultColor
            TXT_DiskInertia.BackColor = DefaultColor
            TXT_LengthToCG.BackColor = DefaultColor
            TXT_DiskArea.BackColor = DefaultColor
            TXT_DiskWeight.BackColor = DefaultColor
            TXT_SpringConstant.BackColor = DefaultColor
            TXT_ValveClosedTorque.BackColor = DefaultColor
            TXT_FullyOpenAngle.BackColor = DefaultColor
            TXT_FullyClosedAngle.BackColor = DefaultColor
        ElseIf eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then

            'Displaying immediate window: do nothing

        ElseIf KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then

            ' F5 jumps only when there is more than one junction and the usage allows jumping;
            ' Ctrl passes the negated index and Shift passes True to FindNextJct.
            Select Case eventArgs.Modifiers
                Case System.Windows.Forms.Keys.Control
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                Case System.Windows.Forms.Keys.Shift
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                Case System.Windows.Forms.Keys.Control + System.Windows.Forms.Keys.Shift
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                Case Else
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
            End Select
            ' The jump goes through the Jump button's click handler, using the index chosen above.
            Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
            KeyCode = 0

        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then

            ' F1 goes through the Help button's click handler.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0

        End If

    End Sub

    ''' <summary>
    ''' Only fonts are applied on Load; the rest of the setup is done by SetupFormBeforeLoad.
    ''' </summary>
    Private Sub CheckValveForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Apply user specified font to all controls in form
        Call SetFonts(Me)
    End Sub

    ''' <summary>
    ''' Clears the cancel and jump state, then sets the form object before arranging and loading the
    ''' junction. Tab icons are built before being attached to TAB_Specs, and both grids are sized
    ''' last.
    ''' </summary>
    Public Sub SetupFormBeforeLoad()
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Call SetFormObj()
        ' "None" is the default raw data file name used by this form.
        RawDataFileName = "None"
        Call SetTabIconImages()
        TAB_Specs.ImageList = TabIcons
        Call ArrangeForm()
        Call New_JctLoad()
        Call SizeGridGenericTopBottomRowsOnly(GRD_LossMultiplier, 10, 0)
        Call SizeGridGenericTopBottomRowsOnly(GRD_CvVsTheta, 10, 0)
    End Sub
End Class
