' Provides helpers for junction forms and declares the interfaces through which junction
' specification forms expose their controls. GetPressureTypeFromText maps a display label back to
' a pressure parameter by searching every label PressureParameterText can produce. GetJunctionIcon
' builds an image key and picks an image set from a workspace preference.
' GetCheckValveDynamicPerformanceText turns a check valve model number into its display text. The
' four interfaces hand out controls and a few writable settings, so code holding one can fill or
' read a form's fields without knowing its concrete class. Option Compare Text makes every string
' = comparison here case-insensitive.
Option Compare Text
Option Strict On
Option Explicit On

Partial Module JUNCTION

#Region "Public Utilities"

    ''' <summary>
    ''' Returns the pressure parameter given the Pressure Parameter Text
    ''' </summary>
    ''' <param name="PressureTypeText">Text of the pressure parameter</param>
    ''' <returns>The pressure parameter, or -1 if the text is not recognised</returns>
    Public Function GetPressureTypeFromText(ByVal PressureTypeText As String) As Integer

        Dim PressureValueIndex As Integer
        Dim PressureIncriment As Integer
        Dim PressureValue As Integer

        ' Stays -1 when no combination of the three indices gives a label equal to the input.
        GetPressureTypeFromText = -1
        ' The search runs through index 0 then 1, values 0 to 7 and increments 0 to 2, and stops
        ' at the first match. When a label appears under several combinations, the one reached
        ' first decides the result.
        For PressureValueIndex = 0 To 1
            For PressureValue = 0 To 7
                For PressureIncriment = 0 To 2
                    ' Both label variants are tested, with the flag False and with it True. Or,
                    ' unlike OrElse, calls PressureParameterText for both variants on every pass.
                    ' Because of Option Compare Text, "PSIA" matches "psia".
                    If PressureParameterText(PressureValue, PressureIncriment, PressureValueIndex, False) = PressureTypeText Or _
                       PressureParameterText(PressureValue, PressureIncriment, PressureValueIndex, True) = PressureTypeText Then
                        ' Only the pressure value index is returned, and the increment and index
                        ' that matched are dropped. A match at value 3, increment 2 and index 1
                        ' returns 3.
                        GetPressureTypeFromText = PressureValue
                        Exit Function
                    End If
                Next
            Next
        Next

    End Function

    ''' <summary>
    ''' Returns the icon for a junction type, icon number and rotation, tinted with fillcolor, from
    ''' whichever image set the workspace preference selects. GetRealImage is passed through to that
    ''' image set unchanged.
    ''' </summary>
    Friend Function GetJunctionIcon(ByVal JctType As JunctionTypeEnum, ByVal IconIdx As Integer, ByVal Rotation As RotateFlipType, ByVal fillcolor As Color, Optional ByVal GetRealImage As Boolean = False) As Bitmap

        ' A negative rotation is replaced with no rotation and no flip, so the key always holds a
        ' valid RotateFlipType.
        If Rotation < 0 Then Rotation = RotateFlipType.RotateNoneFlipNone

        ' The key joins the enum's numeric text, the icon index padded to two digits, and the
        ' rotation's numeric text. For example, a type that converts to "12", index 3 and
        ' RotateNoneFlipNone (0) give "12030".
        Dim ImageIdentifier As String = CType(JctType, String) & Format(IconIdx, "00") & CType(Rotation, String)

        ' The transparent style reads from the current image set. Any other style reads from the
        ' older set under the same key.
        If COMPDATA.WorkspacePref.JctIconStyle = COMPDATA.JctIconStyleEnum.jcticonstyleTransparent Then
            Return JunctionImages.GetImage(ImageIdentifier, fillcolor, GetRealImage)
        Else
            Return JunctionImages.GetOldImage(ImageIdentifier, fillcolor, GetRealImage)
        End If

    End Function

    ''' <summary>
    ''' Maps a check valve dynamic performance code to its label. The ByRef argument is read but
    ''' never changed.
    ''' </summary>
    Public Function GetCheckValveDynamicPerformanceText(ByRef DynamicPerformaceType As Integer) As String

        Dim STR_Text As String

        ' Codes 0 to 5 name built-in models, and 6 is the user-defined entry.
        Select Case DynamicPerformaceType
            Case 0 : STR_Text = "Ball"
            Case 1 : STR_Text = "Nozzle (Weak Spring)"
            Case 2 : STR_Text = "Nozzle (Strong Spring)"
            Case 3 : STR_Text = "Split Disk (Weak Spring)"
            Case 4 : STR_Text = "Split Disk (Strong Spring)"
            Case 5 : STR_Text = "Swing"
            Case 6 : STR_Text = "-- User Defined --"
        End Select
        ' A code outside 0 to 6 leaves STR_Text unassigned, so the function returns Nothing.
        GetCheckValveDynamicPerformanceText = STR_Text
        Return GetCheckValveDynamicPerformanceText

    End Function

#End Region

    ''' <summary>
    ''' Gives shared code access to the controls common to junction specification forms, such as
    ''' elevation, initial pressure and temperature, icon display, notes and base area. The
    ''' properties that are not read-only carry the form's state: the junction index being edited,
    ''' how the form is being used, and a raw data file name.
    ''' </summary>
    Public Interface iCommonJunctionForm

        ReadOnly Property cTXT_Elevation() As TextBox
        ReadOnly Property cCMB_ElevationUnits() As AFTComboBox
        ReadOnly Property cCHK_ElevationSame() As CheckBox
        ReadOnly Property cTXT_InitialPressure() As TextBox
        ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox
        ReadOnly Property cTXT_InitialTemperature() As TextBox
        ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox
        ReadOnly Property cTXT_ElevationOut() As TextBox
        ReadOnly Property cCMB_IconSize() As AFTComboBox
        ReadOnly Property cTXT_Notes() As TextBox
        ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage
        ReadOnly Property cLBL_InitialTemperature() As Label
        ReadOnly Property cCHK_DisplayNumber() As CheckBox
        ReadOnly Property cCHK_DisplayName() As CheckBox
        ReadOnly Property cIMG_Icon() As PictureBox
        ReadOnly Property cFRM_Icon() As GroupBox
        ReadOnly Property cCHK_DefaultIconSize() As CheckBox
        ReadOnly Property cLBL_IconSize() As Label
        ReadOnly Property cTXT_DesignFactorJct() As TextBox
        ReadOnly Property cOPT_InitialPressureHead() As RadioButton
        ReadOnly Property cOPT_InitialPressurePressure() As RadioButton

        ReadOnly Property cOPT_ApplyTransientNone() As RadioButton
        ReadOnly Property cOPT_ApplyTransientIgnore() As RadioButton
        ReadOnly Property cOPT_ApplyTransientInfinitePipe() As RadioButton
        ReadOnly Property cOPT_SpecialCondition_None() As RadioButton
        ReadOnly Property cOPT_SpecialCondition_Alt1() As RadioButton
        ReadOnly Property cOPT_SpecialCondition_Alt2() As RadioButton

        ReadOnly Property cTXT_JctNumber() As TextBox

        ''' <summary>
        ''' One of the few settable members: the caller assigns which junction the form is editing.
        ''' </summary>
        Property cCurrentJctIndex() As Integer
        ReadOnly Property cCMB_Name() As AFTComboBox
        ''' <summary>
        ''' Settable so the caller can state how the specification window is being used before it is
        ''' shown.
        ''' </summary>
        Property cFormUsage() As specwinUsageEnum
        Property cRawDataFileName() As String
        ReadOnly Property cCMB_CustomList() As AFTComboBox

        ReadOnly Property cCMB_BaseAreaType() As AFTComboBox
        ReadOnly Property cTXT_UserBaseArea() As TextBox
        ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox
        ReadOnly Property cTXT_BaseArea() As TextBox
        ReadOnly Property cLBL_ConnectedPipe_Downstream() As Label

        ReadOnly Property cBTN_Constants() As Button

        ReadOnly Property cTXT_Loss() As TextBox
        ReadOnly Property cLBL_Loss() As Label
    End Interface

    ''' <summary>
    ''' Exposes the controls of a junction's transient tabs: the model choice, how the transient is
    ''' applied and started, and two sets of event and transient data controls for the first and
    ''' second event or transient.
    ''' </summary>
    Public Interface iCommonJunctionTransientform

        ReadOnly Property cCMB_TransientModel() As AFTComboBox

        ReadOnly Property cOPT_ApplyTransient_None() As RadioButton
        ReadOnly Property cOPT_ApplyTransient_Ignore() As RadioButton
        ReadOnly Property cOPT_ApplyTransient_NoReflections() As RadioButton
        ''' <summary>
        ''' The four start options are time-based, a single event, and two dual-event modes (cyclic
        ''' and sequential), which use the second event and transient controls.
        ''' </summary>
        ReadOnly Property cOPT_StartTransient_Time() As RadioButton
        ReadOnly Property cOPT_StartTransient_Single() As RadioButton
        ReadOnly Property cOPT_StartTransient_DualCyclic() As RadioButton
        ReadOnly Property cOPT_StartTransient_DualSequential() As RadioButton

        '' Objects for Event Data Tab
        ReadOnly Property cTAB_Event_FirstEvent() As C1.Win.C1Command.C1DockingTabPage
        ReadOnly Property cFRM_EventTab_First() As Panel
        ReadOnly Property cLBL_EventParameter_FirstEvent() As Label
        ReadOnly Property cLBL_Operator_FirstEvent() As Label
        ReadOnly Property cLBL_EventValue_FirstEvent() As Label
        ReadOnly Property cLBL_EventFirstObject_FirstEvent() As Label
        ReadOnly Property cLBL_EventSecondObject_FirstEvent() As Label
        ReadOnly Property cCMB_EventParameter_FirstEvent() As AFTComboBox
        ReadOnly Property cCMB_EventOperator_FirstEvent() As AFTComboBox
        ReadOnly Property cTXT_EventValue_FirstEvent() As TextBox
        ReadOnly Property cCMB_EventValueUnits_FirstEvent() As AFTComboBox
        ReadOnly Property cCMB_EventFirstObject_FirstEvent() As AFTComboBox
        ReadOnly Property cCMB_EventFirstLocation_FirstEvent() As AFTComboBox
        ReadOnly Property cCMB_EventSecondObject_FirstEvent() As AFTComboBox
        ReadOnly Property cCMB_EventSecondLocation_FirstEvent() As AFTComboBox

        ''' <summary>
        ''' Mirrors the first event's controls one for one, so code can treat both events with the
        ''' same steps.
        ''' </summary>
        ReadOnly Property cTAB_Event_SecondEvent() As C1.Win.C1Command.C1DockingTabPage
        ReadOnly Property cFRM_EventTab_Second() As Panel
        ReadOnly Property cLBL_EventParameter_SecondEvent() As Label
        ReadOnly Property cLBL_Operator_SecondEvent() As Label
        ReadOnly Property cLBL_EventValue_SecondEvent() As Label
        ReadOnly Property cLBL_EventFirstObject_SecondEvent() As Label
        ReadOnly Property cLBL_EventSecondObject_SecondEvent() As Label
        ReadOnly Property cCMB_EventParameter_SecondEvent() As AFTComboBox
        ReadOnly Property cCMB_EventOperator_SecondEvent() As AFTComboBox
        ReadOnly Property cTXT_EventValue_SecondEvent() As TextBox
        ReadOnly Property cCMB_EventValueUnits_SecondEvent() As AFTComboBox
        ReadOnly Property cCMB_EventFirstObject_SecondEvent() As AFTComboBox
        ReadOnly Property cCMB_EventFirstLocation_SecondEvent() As AFTComboBox
        ReadOnly Property cCMB_EventSecondObject_SecondEvent() As AFTComboBox
        ReadOnly Property cCMB_EventSecondLocation_SecondEvent() As AFTComboBox

        ''' <summary>
        ''' Chooses whether the transient data is read as absolute values or relative values.
        ''' </summary>
        ReadOnly Property cOPT_AbsoluteTransient_Absolute() As RadioButton
        ReadOnly Property cOPT_AbsoluteTransient_Relative() As RadioButton

        '' Objects for First Transient Data
        ReadOnly Property cTAB_TransientData_FirstTransient() As C1.Win.C1Command.C1DockingTabPage
        ReadOnly Property cFRM_TransientTab_FirstTransient() As Panel
        ReadOnly Property cGRD_TransientData_FirstTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        ReadOnly Property cBTN_EditTransGrid_FirstTransient() As Button
        ReadOnly Property cBTN_ShowGraph_FirstTransient() As Button
        ReadOnly Property cCHK_RepeatTransient_FirstTransient() As CheckBox

        ''' <summary>
        ''' Mirrors the first transient's grid, edit and graph buttons and repeat checkbox.
        ''' </summary>
        ReadOnly Property cTAB_TransientData_SecondTransient() As C1.Win.C1Command.C1DockingTabPage
        ReadOnly Property cFRM_TransientTab_SecondTransient() As Panel
        ReadOnly Property cGRD_TransientData_SecondTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        ReadOnly Property cBTN_EditTransGrid_SecondTransient() As Button
        ReadOnly Property cBTN_ShowGraph_SecondTransient() As Button
        ReadOnly Property cCHK_RepeatTransient_SecondTransient() As CheckBox

        ''' <summary>
        ''' A separate absolute/relative choice that applies to the failure transients below.
        ''' </summary>
        ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute() As RadioButton
        ReadOnly Property cOPT_AbsoluteTransientFailure_Relative() As RadioButton

        '' Objects for Failure Closing Transient Data 
        ReadOnly Property cTAB_FailureTransientData_ClosingTransient() As C1.Win.C1Command.C1DockingTabPage
        ''' <summary>
        ''' The closing and opening failure transients each have a grid and edit and graph buttons
        ''' but, unlike the normal transients, no repeat checkbox.
        ''' </summary>
        ReadOnly Property cFRM_FailureTransientTab_ClosingTransient() As Panel
        ReadOnly Property cGRD_FailureTransientData_ClosingTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient() As Button
        ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient() As Button

        '' Objects for Failure Opening Transient Data
        ReadOnly Property cTAB_FailureTransientData_OpeningTransient() As C1.Win.C1Command.C1DockingTabPage
        ReadOnly Property cFRM_FailureTransientTab_OpeningTransient() As Panel
        ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As Button
        ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As Button

    End Interface


    ''' <summary>
    ''' Exposes the controls of forms that plot a loss curve: the chart, the loss model frame, the
    ''' equation image, the maximum axis value, an update button and a constants grid.
    ''' </summary>
    Public Interface iSpecWinCurveData

        ReadOnly Property cGRA_Curve() As C1.Win.C1Chart.C1Chart
        ''' <summary>
        ''' Settable, so the caller can set or replace the working copy of the raw data set behind
        ''' the curve.
        ''' </summary>
        Property cTempRawDataObj() As CRawDataSet
        ReadOnly Property cFRM_LossModel() As GroupBox
        ReadOnly Property cIMG_Equation() As PictureBox
        ReadOnly Property cTXT_MaxAxisValue() As TextBox
        ReadOnly Property cBTN_UpdateGraph() As Button
        ''' <summary>
        ''' The junction object the form is editing, returned as the common junction base type.
        ''' </summary>
        ReadOnly Property cFormJctObj() As CJctCommon
        ReadOnly Property cGRD_Constants() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    End Interface

    ''' <summary>
    ''' Exposes the loss multiplier grid together with a label, a diameter units combo box and an
    ''' upstream pipe label. Unlike most properties in these interfaces, the last three can be
    ''' assigned.
    ''' </summary>
    Public Interface iSpecWinOptimization

        ReadOnly Property cGRD_LossMultiplier() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Property cLBL_OptionalColor() As Label
        Property cCMB_MultiplierDiameterUnits() As AFTComboBox
        Property cLBL_ConnectedPipe_Upstream() As Label

    End Interface

End Module
