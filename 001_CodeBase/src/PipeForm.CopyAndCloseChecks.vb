' Handles three pipe-editing jobs: refilling the dimension fields when a pipe type is chosen,
' copying another pipe's data through a modal dialog, and checking the form's entries before it
' closes. CMB_Type_SelectedIndexChanged saves control data into FormPipeObj, rewrites the
' dimensions, then reloads that data into the controls. CopyOtherPipe uses PipeObj(0) as a scratch
' pipe. Form data goes from FormPipeObj into slot 0, the dialog works on it, and the result comes
' back with LoadFlag raised so change handlers stay passive. DataOnCloseOK chains its checks
' through CloseFormFlag and FailFlag, and IntermediateElevDataOK reports the first negative
' elevation row.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class PipeForm
	Inherits System.Windows.Forms.Form

    Private Sub CMB_Type_SelectedIndexChanged(ByVal eventSender As System.Object,
                                              ByVal eventArgs As System.EventArgs) Handles CMB_Type.SelectedIndexChanged
        ' In EXE_Mode any runtime error is skipped and the handler carries on with the next line;
        ' otherwise errors propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim PipeSizeIndex, PipeTypeIndex As Integer
        Dim Temp_Single, TempIndex As Single
        Dim TempIndex2 As Integer
        Dim ThisPipeType As CPipeType
        Dim SameFlag As Boolean

        ' Outside a bulk load, the controls' friction and insulation or heat transfer data are
        ' saved into FormPipeObj first, so the reload further down puts the user's edits back
        ' rather than losing them.
        If Not LoadFlag Then
            TransferMSTandFrictionData(FormPipeObj, False)
            If COMPDATA.SystemData.HeatXferAvailable = 0 Then TransferInsulationData(FormPipeObj) Else TransferHeatTransferData(FormPipeObj)
            ' Heat transfer models 2 and 5 keep thickness values in a grid, which is refreshed
            ' after each transfer.
            If CMB_HeatTransferModel.AFTListSelectedValue = 2 Or CMB_HeatTransferModel.AFTListSelectedValue = 5 Then UpdateHTGridThickness()
        End If

        PipeSizeIndex = CMB_Material.AFTListSelectedValue
        ' An empty size or type combo gives -1, which fails the positive-index test below, as does
        ' a zero value.
        If CMB_Size.SelectedItem Is Nothing Then TempIndex2 = -1 Else TempIndex2 = CMB_Size.AFTListSelectedValue
        If CMB_Type.SelectedItem Is Nothing Then PipeTypeIndex = -1 Else PipeTypeIndex = CMB_Type.AFTListSelectedValue
        ' All three indexes must be positive; otherwise nothing on the form changes, not even the
        ' enabling of the dimension boxes.
        If PipeSizeIndex > 0 And TempIndex2 > 0 And PipeTypeIndex > 0 Then
            ThisPipeType = COMPDATA.PipeMaterialList(PipeSizeIndex).PipeSize(TempIndex2).PipeType(PipeTypeIndex)

            TXT_InnerDiameter.Text = ""
            Call Load_Diameter_Units(CMB_InnerDiameterUnits)
            ' The unit combo is forced to preferred unit 10; the returned flag is not used.
            SameFlag = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, COMPDATA.ParameterData.PreferredUnits(10), False, False, False)
            ' The stored ID is scaled to feet and then to the preferred unit, so with a to-feet
            ' factor of 1/12 an ID of 6 becomes 0.5 ft, and a from-feet factor of 12 shows 6
            ' again.
            TempIndex = ThisPipeType.ID * Convert_To_Feet(ThisPipeType.IDUnits) * Convert_From_Feet(COMPDATA.ParameterData.PreferredUnits(10))
            TXT_InnerDiameter.Text = ToSTR(TempIndex)

            ' The geometry index decides which extra boxes are refilled: 0 none, 1 and 4 two
            ' lengths, 2 an area plus a length, 3 one length.
            Select Case getGeometryIndex
                Case 0
                Case 1, 4
                    TXT_NonCylinder1.Text = ""
                    Call Load_Diameter_Units(CMB_NonCylinder1Units)
                    SameFlag = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, COMPDATA.ParameterData.PreferredUnits(10), False, False, False)
                    Temp_Single = ThisPipeType.NonCylinder1 * Convert_To_Feet(ThisPipeType.NonCylinder1Units) * Convert_From_Feet(COMPDATA.ParameterData.PreferredUnits(10))
                    TXT_NonCylinder1.Text = ToSTR(Temp_Single)

                    TXT_NonCylinder2.Text = ""
                    Call Load_Diameter_Units(CMB_NonCylinder2Units)
                    SameFlag = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, COMPDATA.ParameterData.PreferredUnits(10), False, False, False)
                    Temp_Single = ThisPipeType.NonCylinder2 * Convert_To_Feet(ThisPipeType.NonCylinder2Units) * Convert_From_Feet(COMPDATA.ParameterData.PreferredUnits(10))
                    TXT_NonCylinder2.Text = ToSTR(Temp_Single)

                    ' Recomputes the hydraulic diameter from the boxes just filled.
                    UpdateHydraulicDiameter()

                Case 2
                    TXT_NonCylinder1.Text = ""
                    ' Here the first value is an area, so it uses area units, preferred unit 1 and
                    ' squared conversions instead of unit 10.
                    Call Load_Area_Units(CMB_NonCylinder1Units)
                    SameFlag = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, COMPDATA.ParameterData.PreferredUnits(1), False, False, False)
                    Temp_Single = ThisPipeType.NonCylinder1 * Convert_To_Feet_Squared(ThisPipeType.NonCylinder1Units) * Convert_From_Feet_Squared(COMPDATA.ParameterData.PreferredUnits(1))
                    TXT_NonCylinder1.Text = ToSTR(Temp_Single)

                    TXT_NonCylinder2.Text = ""
                    Call Load_Diameter_Units(CMB_NonCylinder2Units)
                    SameFlag = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, COMPDATA.ParameterData.PreferredUnits(10), False, False, False)
                    Temp_Single = ThisPipeType.NonCylinder2 * Convert_To_Feet(ThisPipeType.NonCylinder2Units) * Convert_From_Feet(COMPDATA.ParameterData.PreferredUnits(10))
                    TXT_NonCylinder2.Text = ToSTR(Temp_Single)

                    UpdateHydraulicDiameter()

                ' Only the first extra box is refilled for this geometry, and the hydraulic
                ' diameter is not recomputed.
                Case 3
                    TXT_NonCylinder1.Text = ""
                    Call Load_Diameter_Units(CMB_NonCylinder1Units)
                    SameFlag = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, COMPDATA.ParameterData.PreferredUnits(10), False, False, False)
                    Temp_Single = ThisPipeType.NonCylinder1 * Convert_To_Feet(ThisPipeType.NonCylinder1Units) * Convert_From_Feet(COMPDATA.ParameterData.PreferredUnits(10))
                    TXT_NonCylinder1.Text = ToSTR(Temp_Single)

            End Select

            If Not LoadFlag Then
                ' Puts the data saved at the top back into the controls now that the dimensions
                ' have changed.
                Call LoadMSTandFrictionData(FormPipeObj, False, 2)
                If IsHeatTransferModeled() Then
                    Call LoadHeatTransferData(FormPipeObj)
                    If CMB_HeatTransferModel.AFTListSelectedValue = 2 Or CMB_HeatTransferModel.AFTListSelectedValue = 5 Then UpdateHTGridThickness()
                End If
            End If

            ThisPipeType = Nothing

            ' The dimension boxes are disabled once they have been filled from the pipe type.
            EnableTextBox(TXT_InnerDiameter, False, False, False)
            EnableTextBox(TXT_NonCylinder1, False, False, False)
            EnableTextBox(TXT_NonCylinder2, False, False, False)

            ' A transient WH analysis also disables the wall thickness, elasticity and Poisson
            ' ratio boxes.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                EnableTextBox(TXT_WallThickness, False, False, False)
                EnableTextBox(TXT_ModulusElasticity, False, False, False)
                EnableTextBox(TXT_PoissonRatio, False, False, False)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Both arguments are ByRef but only read; OtherPipeTag and OtherPipeIndex are passed on to the
    ''' dialog.
    ''' </summary>
    Private Sub CopyOtherPipe(ByRef OtherPipeIndex As Integer, ByRef OtherPipeTag As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim PipeSameAsF As PipeSameAsForm
        Dim ErrorString As String

        ' Index 0 means no other pipe was chosen, so the call does nothing.
        If OtherPipeIndex = 0 Then Exit Sub

        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            ErrorString = "Pipe Form: Entering CopyOtherPipe"
            Call WriteDebugLineToFile(ErrorString, 0, "", 1, 0, False)
        End If

        ' Slot 0 gets a fresh CPipe when an existing pipe is edited or the slot is empty; when
        ' CurrentPipeIndex is zero and the slot already holds an object, that object is reused and
        ' overwritten.
        If CurrentPipeIndex > 0 Or PipeObj(0) Is Nothing Then
            PipeObj(0) = Nothing
            PipeObj(0) = New CPipe
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            ErrorString = "Pipe Form: Transfering data"
            Call WriteDebugLineToFile(ErrorString, 0, "", 1, 0, False)
        End If

        ' Moves the control values into FormPipeObj so the scratch copy includes unsaved edits.
        Call TransferPipeData()

        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            ErrorString = "Pipe Form: Copying to object"
            Call WriteDebugLineToFile(ErrorString, 0, "", 1, 0, False)
        End If

        PipeObj(0).CopyMeFrom(FormPipeObj, 5)

        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            ErrorString = "Pipe Form: Loading SameAsPipe form"
            Call WriteDebugLineToFile(ErrorString, 0, "", 1, 0, False)
        End If

        PipeSameAsF = New PipeSameAsForm
        With PipeSameAsF
            .OtherObjTag = OtherPipeTag
            .OtherObjIndex = OtherPipeIndex
            If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
                ErrorString = "Pipe Form: Showing SameAsPipe form, tag = " & ToSTR(OtherPipeTag) & ", index = " & ToSTR(OtherPipeIndex)
                Call WriteDebugLineToFile(ErrorString, 0, "", 1, 0, False)
            End If
            ' Shown with this form as owner; the tag and index set above tell the dialog which
            ' pipe to copy from.
            .ShowPipeSameAs(Me)
            If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
                ErrorString = "Pipe Form: Back from SameAsPipe form"
                Call WriteDebugLineToFile(ErrorString, 0, "", 1, 0, False)
            End If

            ' The Same As selection is cleared whether the dialog was cancelled or accepted.
            CMB_SameAs.SelectedIndex = -1

            ' On cancel FormPipeObj and the controls stay as they were; the scratch pipe is
            ' released only when an existing pipe is edited.
            If .Cancelled Then
                If CurrentPipeIndex > 0 Then PipeObj(0) = Nothing
                PipeSameAsF = Nothing
                Exit Sub
            End If

            PipeSameAsF = Nothing
        End With

        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            ErrorString = "Pipe Form: Copying back to form object"
            Call WriteDebugLineToFile(ErrorString, 0, "", 1, 0, False)
        End If

        ' The dialog's result in slot 0 replaces the form's working pipe.
        FormPipeObj.CopyMeFrom(PipeObj(0), 5)

        LST_SizeRanges.SelectedIndex = -1

        ' LoadFlag stays True while the controls reload, so handlers such as
        ' CMB_Type_SelectedIndexChanged skip their transfer and reload steps.
        LoadFlag = True
        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            ErrorString = "Pipe Form: Loading new data"
            Call WriteDebugLineToFile(ErrorString, 0, "", 1, 0, False)
        End If
        Call LoadPipeData()
        Call LoadAddLossLocal()
        LoadFlag = False

        ' Releases the scratch pipe for an existing pipe, as in the cancel path.
        If CurrentPipeIndex > 0 Then PipeObj(0) = Nothing

        ' Toggling twice leaves the highlight on but redraws it for the new data.
        If HighlightOn Then ToggleHighlightTwice()

        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            ErrorString = "Pipe Form: Leaving CopyOtherPipe"
            Call WriteDebugLineToFile(ErrorString, 0, "", 1, 0, False)
        End If

    End Sub

    ''' <summary>
    ''' Returns -1 when every check passes and 0 when any check fails or clears CloseFormFlag.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer
        If EXE_Mode Then On Error Resume Next

        Dim LogicalTempFlag2 As Boolean
        Dim LogicalTempFlag As Boolean
        Dim FailFlag As Boolean
        Dim ErrorString As String
        Dim TempIndex As Integer

        DataOnCloseOK = -1
        ' CloseFormFlag starts True; the Leave handlers and checks below clear it to block
        ' closing.
        CloseFormFlag = True
        FailFlag = False
        ' For an existing pipe the number box is validated first, as if focus had left it.
        If CurrentPipeIndex > 0 Then TXT_PipeNumber_Leave(TXT_PipeNumber, New System.EventArgs())

        ' These steps run only while CloseFormFlag holds, but the design factor and later checks
        ' run regardless, so several problems can be reported in one pass.
        If CloseFormFlag Then CheckParameterMagnitude(TXT_Length, "Pipe Length", 0.0#, 1, 0.0#, 2, FailFlag, False)
        If CloseFormFlag Then UpdateHydraulicDiameter() ' From the geometry's boxes, as leaving them gives it
        If CloseFormFlag Then TXT_InnerDiameter_Leave(TXT_InnerDiameter, New System.EventArgs()) 'CALL ROUTINE TO PARSE HYDRAULIC DIAMETER
        If CloseFormFlag Then TXT_Friction_Leave(TXT_Friction, New System.EventArgs()) 'CALL ROUTINE TO PARSE FRICTION
        Call CheckParameterMagnitude(TXT_DesignFactorPipe, "Design Factor", 0.0#, 1, 0.0#, 2, FailFlag, False)
        Call CheckParameterMagnitude(TXT_DesignFactorPipeLosses, "Design Factor", 0.0#, 1, 0.0#, 2, FailFlag, False)
        Call CheckParameterMagnitude(TXT_DesignFactorHeatTransfer, "Design Factor", 0.0#, 1, 0.0#, 2, FailFlag, False)
        Call CheckParameterMagnitude(TXT_HTAreaRatio, "Heat Transfer Area Ratio", 0.0#, 0, 0.0#, 2, FailFlag, False)

        ' A zero result from the wavespeed option group brings in the wall thickness, elasticity
        ' and Poisson ratio checks.
        If GetOption(FRM_Wavespeed, -1) = 0 Then
            Call CheckParameterMagnitude(TXT_WallThickness, "Wall Thickness", 0.0#, 1, 0.0#, 2, FailFlag, False)
            Call CheckParameterMagnitude(TXT_ModulusElasticity, "Modulus of Elasticity", 0.0#, 1, 0.0#, 2, FailFlag, False)
            Call CheckParameterMagnitude(TXT_PoissonRatio, "Poisson Ratio", 0.0#, 1, 0.0#, 2, FailFlag, False)
        End If

        If CHK_PartiallyFull.CheckState = System.Windows.Forms.CheckState.Checked Then Call CheckParameterMagnitude(TXT_PartiallyFull, "Percent Full Initially", 0.0#, 0, 100.0#, 0, FailFlag, False)

        ' Combining partial fill with intermediate elevations blocks closing with an information
        ' message; FailFlag follows from CloseFormFlag at the end.
        If CHK_PartiallyFull.CheckState = System.Windows.Forms.CheckState.Checked And CHK_UsePipeElev.CheckState = System.Windows.Forms.CheckState.Checked Then
            ErrorString = "Partially filled pipe methods only work accurately with straight pipes. " & _
                          "Intermediate elevations cannot be accurately modeled at the same time."
            MsgBox(ErrorString, MsgBoxStyle.Information, AFTAppName)
            CloseFormFlag = False
        End If

        If CHK_Scaling.CheckState = System.Windows.Forms.CheckState.Checked Then Call CheckParameterMagnitude(TXT_ScalingFactor, "Scaling Factor", 0.0#, 0, 100.0#, 1, FailFlag, False)
        Call CheckParameterMagnitude(TXT_ParallelPipes, "Number of Parallel Pipes", 0.0#, 1, 0.0#, 2, FailFlag, False)

        ' A positive result is the first grid row with a negative length; -1 means none was found
        ' or elevations are off.
        TempIndex = IntermediateElevDataOK()
        If TempIndex > 0 Then
            ErrorString = "Negative lengths on intermediate elevations not allowed. " & _
                          "The length of pipe for elevation #" & _
                          ToSTR(TempIndex) & " is negative. Please adjust the total pipe length " & _
                          "or the other intermediate pipe lengths."
            MsgBox(ErrorString, MsgBoxStyle.Information, AFTAppName)
            CloseFormFlag = False
        End If

        ' The geometry and insulation checks run only if nothing above has blocked closing.
        If CloseFormFlag Then

            ' Total losses are parsed from their box before the checks that follow.
            TXT_TotalLosses_Leave(TXT_TotalLosses, New System.EventArgs())
            Select Case getGeometryIndex
                Case 0
                    Call CheckParameterMagnitude(TXT_InnerDiameter, "Pipe Diameter", 0.0#, 1, 0.0#, 2, FailFlag, False)

                Case 1
                    Call CheckParameterMagnitude(TXT_NonCylinder1, "Outer Pipe ID", 0.0#, 1, 0.0#, 2, FailFlag, False)
                    Call CheckParameterMagnitude(TXT_NonCylinder2, "Inner Pipe OD", 0.0#, 1, 0.0#, 2, FailFlag, False)
                    ' Both diameters are compared in feet, so mixed units work; equal sizes also
                    ' fail, as the outer ID must be strictly larger.
                    If Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text, False, False) <= Convert_To_Feet(CMB_NonCylinder2Units.Text) * CSingle(TXT_NonCylinder2.Text, False, False) Then
                        ErrorString = "Outer Pipe inner diameter must be greater than the Inner Pipe outer diameter."
                        MsgBox(ErrorString, MsgBoxStyle.Exclamation, AFTAppName)
                        CloseFormFlag = False
                    End If

                Case 2
                    Call CheckParameterMagnitude(TXT_NonCylinder1, "Flow Area", 0.0#, 1, 0.0#, 2, FailFlag, False)
                    Call CheckParameterMagnitude(TXT_NonCylinder2, "Wetted Perimeter", 0.0#, 1, 0.0#, 2, FailFlag, False)
                Case 3
                    Call CheckParameterMagnitude(TXT_NonCylinder1, "Coil Diameter", 0.0#, 1, 0.0#, 2, FailFlag, False)
                    ' The tube ID must be strictly smaller than the coil diameter in feet; equal
                    ' values are rejected.
                    If Convert_To_Feet(CMB_InnerDiameterUnits.Text) * CSingle(TXT_InnerDiameter.Text, False, False) >= Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text, False, False) Then
                        ErrorString = "A tube diameter greater than a coil diameter is not physically meaningful. Please"
                        ErrorString = ErrorString & " select a tube diameter that is smaller than the coil diameter."
                        MsgBox(ErrorString, MsgBoxStyle.Exclamation, AFTAppName)
                        CloseFormFlag = False
                    End If

                Case 4
                    Call CheckParameterMagnitude(TXT_NonCylinder1, "Duct Width", 0.0#, 1, 0.0#, 2, FailFlag, False)
                    Call CheckParameterMagnitude(TXT_NonCylinder2, "Duct Height", 0.0#, 1, 0.0#, 2, FailFlag, False)

            End Select

            ' The flag is raised when heat transfer model 2 or 5 has more than 3 insulation
            ' layers, or when insulation type 2 is selected.
            LogicalTempFlag = False
            If (CMB_HeatTransferModel.AFTListSelectedValue = 2 Or CMB_HeatTransferModel.AFTListSelectedValue = 5) And CMB_NumInsulations.AFTListSelectedValue > 3 Then
                LogicalTempFlag = True
            Else
                If CMB_InsulationType.SelectedItem IsNot Nothing Then
                    If CMB_InsulationType.AFTListSelectedValue = 2 Then LogicalTempFlag = True
                End If
            End If

            ' For an existing pipe the insulation is checked against the hydraulic diameter;
            ' LogicalTempFlag2 stays False unless that check sets it.
            If CurrentPipeIndex > 0 Then
                If LogicalTempFlag Then CheckHydraulicDiameterForInternalInsulation(LogicalTempFlag2)
                If LogicalTempFlag2 Then
                    ErrorString = "The internal insulation thickness entered is greater than the inside pipe dimensions."
                    ErrorString = ErrorString & " Please change the internal insulation thickness."
                    MsgBox(ErrorString, MsgBoxStyle.Exclamation, AFTAppName)
                    CloseFormFlag = False
                End If
            End If

            ' Scaling is rejected together with the flag, whatever the pipe index.
            If CHK_Scaling.CheckState = System.Windows.Forms.CheckState.Checked And LogicalTempFlag Then
                ErrorString = "Cannot model internal insulation and pipe scaling at the same time."
                MsgBox(ErrorString, MsgBoxStyle.Exclamation, AFTAppName)
                CloseFormFlag = False
            End If
        End If

        'CONTINUE THE CHECKS IF DATA ABOVE IS OK AND PIPE IS INSULATED.

        If CMB_HeatTransferModel.AFTListSelectedValue = 3 Or CMB_HeatTransferModel.AFTListSelectedValue = 4 Then GoTo Jump
        ' Models 3 and 4 skip the ambient temperature check, and so does any earlier failure, so
        ' only clean data reaches it.
        If Not CloseFormFlag Then GoTo Jump
        If FailFlag Then GoTo Jump

        ' The ambient temperature check may set FailFlag.
        Call CheckSpecWinTemperature(TXT_TAmb, CMB_TAmbUnits, FailFlag)
Jump:
        ' A cleared CloseFormFlag is folded into FailFlag, so either kind of failure makes the
        ' result 0.
        If Not CloseFormFlag Then FailFlag = True
        If FailFlag Then DataOnCloseOK = 0

    End Function
    ''' <summary>
    ''' Scans rows 1 to the intermediate count plus one in column 1; with 2 intermediate elevations
    ''' rows 1 to 3 are read, and a negative value in row 2 returns 2.
    ''' </summary>
    Private Function IntermediateElevDataOK() As Integer
        IntermediateElevDataOK = -1
        If CHK_UsePipeElev.CheckState = System.Windows.Forms.CheckState.Checked Then
            For TempIndex As Integer = 1 To CInteger(CMB_NumIntermediateElevations.Text, False) + 1
                If CSingle(GRD_PipeElev.TextMatrix(TempIndex, 1), False, False) < 0! Then
                    IntermediateElevDataOK = TempIndex
                    Exit For
                End If
            Next TempIndex
        End If
    End Function
End Class
