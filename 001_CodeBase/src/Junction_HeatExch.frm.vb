' Backs the heat exchanger junction editing window. When the user closes with OK, the form
' validates its entries; F2 or a double-click toggles field highlighting; other keys jump to
' another junction or open help. It also prepares combo boxes and tabs before the form loads, and
' fills the tube material/size/type and friction controls from a CJctHeatExch. The validators
' share one error_found flag plus the CloseFormFlag and raw-data overwrite fields. Option Compare
' Text makes every string "=" in this file case-insensitive, including the "(User Specified)"
' tests.
Option Compare Text

Partial Friend Class HexForm
    Inherits System.Windows.Forms.Form
    Implements iSpecWinCurveData
    Implements iSpecWinOptimization
    Implements iCommonJunctionForm

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Returns -1 when any check fails or a raw-data prompt keeps the form open, and 0 only when
    ''' every check passes. error_found is handed to each check routine and tested once at the end,
    ''' so all checks run before the result is decided.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer

        ' Only in EXE_Mode are runtime errors in the following statements skipped so execution
        ' continues. Otherwise they propagate to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Defaults to failure, so the Exit Function below reports -1 without further work.
        DataOnCloseOK = -1
        CloseFormFlag = True

        Dim error_found As Boolean = False

        ' The number is only checked for an existing junction. A cleared number box is refilled
        ' from JctObj instead of being validated, so an empty entry cannot fail validation.
        If CurrentJctIndex > 0 Then
            If Len(TXT_JctNumber.Text) = 0 Then
                'If user clears number then reset number and do not check Number
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                JUNCTION.ChkJctNum(Me, error_found)
            End If
        End If

        'Loss Factor
        CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, error_found, False)

        'Check Initial Pressure and Temperature
        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", error_found, OPT_InitialPressure_Pressure.Checked)
        ' The initial pressure check passes whether the pressure option is selected, so pressure
        ' and the alternative quantity can be validated differently.
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, error_found)

        'Heat Transfer
        If TXT_Thermal_OverallHeatTransfer.Enabled Then
            ' These fields use magnitudeGreaterThan, so zero is rejected. The loss factor above uses
            ' magnitudeGreaterThanOrEqualTo and allows zero.
            CheckParameterMagnitude(TXT_Thermal_OverallHeatTransfer, "Heat Transfer Coefficient", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, error_found, False)
        End If
        ' Thermal inputs are validated only while enabled, so fields switched off for the chosen
        ' exchanger type cannot block closing.
        If TXT_Thermal_InletTemperature.Enabled Then
            CheckSpecWinTemperature(TXT_Thermal_InletTemperature, CMB_ThermalUnits_InletTemperature, error_found)
        End If
        If TXT_Thermal_SpecificHeat.Enabled Then
            CheckParameterMagnitude(TXT_Thermal_SpecificHeat, "Specific Heat", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, error_found, False)
        End If
        If TXT_Thermal_HeatTransferArea.Enabled Then
            CheckParameterMagnitude(TXT_Thermal_HeatTransferArea, "Surface Area", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, error_found, False)
        End If
        If TXT_Thermal_FlowRate.Enabled Then
            CheckParameterMagnitude(TXT_Thermal_FlowRate, "Flow Rate", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, error_found, False)
        End If
        ' The controlled outlet temperature is checked only for the two controlled-discharge
        ' types, whether or not its box is enabled.
        Select Case CMB_HeatExchangerType.SelectedItem.Value
            Case HexEnum.HexControlledDischargeTempStatic, HexEnum.HexControlledDischargeTempStag
                CheckSpecWinTemperature(TXT_Thermal_ControlledOutletTemperature, CMB_ThermalUnits_ControlledOutletTemperature, error_found)

        End Select


        ' Both design factors are always validated and must be strictly above zero.
        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, error_found, False)
        CheckParameterMagnitude(TXT_DesignFactorHeatTransfer, "Design Factor", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, error_found, False)

        ' A user base area is required only when its box is enabled.
        If TXT_UserBaseArea.Enabled Then
            CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, error_found, False)
        End If

        ' The overwrite status is reset before each raw-data check. If CheckRawData leaves -1, it
        ' is set back to 0 and CloseFormFlag is cleared. For example, -1 gives CloseFormFlag
        ' False, then error_found True, then a return of -1.
        TempRawDataOverwrite = 0
        If Not TempRawDataObj Is Nothing Then
            Call CheckRawData(TempRawDataObj, "variable loss raw data set", TempRawDataOverwrite, FormJctObj.Number)
            If TempRawDataOverwrite = -1 Then
                TempRawDataOverwrite = 0
                CloseFormFlag = False
            End If
        End If

        ' The heat rate raw data set is checked independently of the loss set, so both checks can
        ' run during one close.
        TempHeatRawDataOverwrite = 0
        If Not TempHeatRawDataObj Is Nothing Then
            Call CheckRawData(TempHeatRawDataObj, "variable heat rate raw data set", TempHeatRawDataOverwrite, FormJctObj.Number)
            If TempHeatRawDataOverwrite = -1 Then
                TempHeatRawDataOverwrite = 0
                CloseFormFlag = False
            End If
        End If

        ' CloseFormFlag was set True at the start, so only the raw-data checks above can turn it
        ' into an error here.
        If CloseFormFlag = False Then
            error_found = True
        End If

        If error_found Then Exit Function
        DataOnCloseOK = 0
    End Function


    ''' <summary>
    ''' Builds an F2 KeyEventArgs with no modifiers and passes it to the key handler, so a
    ''' double-click on the form toggles highlighting exactly like F2.
    ''' </summary>
    Private Sub HexForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        Call HexForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
    End Sub

    ''' <summary>
    ''' The icon size label and combo are enabled only when the default size box is not checked. The
    ''' check state's integer value goes through a string before being turned into a Boolean.
    ''' </summary>
    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CInt(CHK_DefaultIconSize.CheckState)))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        ' On unchecking, the combo is preset to the workspace's junction icon size. Any exception
        ' from the lookup or assignment is swallowed, leaving the previous selection.
        If CHK_DefaultIconSize.CheckState = CheckState.Unchecked Then
            Try
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception

            End Try
        End If
    End Sub


    ''' <summary>
    ''' Handles F2 highlighting, Ctrl+K, F5 jumps and F1 help, in that order of precedence.
    ''' </summary>
    Private Sub HexForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'NOTE: Do not set e.Handled = true in this routine,
        'if you do, the numeric updown will not process any up
        'or down keys


        Dim KeyCode As Keys = eventArgs.KeyCode
        ' Integer division by &H10000 moves the modifier bits down to the low bits. For example,
        ' Shift+F2 has KeyData &H10071, which gives 1.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim color_obj, enabled_color_obj As Color

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' F2 flips HighlightOn. When the new state differs from ParameterData.Highlight, the main
        ' window's highlight menu routine is called with True.
        If KeyCode = Keys.F2 Then
            HighlightOn = Not HighlightOn
            If HighlightOn <> ParameterData.Highlight Then
                FORMMDI.MNU_OptionsHighlight(True)
            End If
            ' When highlighting, editable and read-only colours are both the highlight colour. The
            ' loss box is highlighted only for a constant K, and the user base area only for base
            ' area types 2 and 3.
            If HighlightOn = True Then
                color_obj = GetHighlightColor()
                enabled_color_obj = color_obj
                If OPT_Loss_KConstant.Checked Then
                    TXT_Loss.BackColor = color_obj
                End If

                'If Variable Area
                Select Case CMB_BaseAreaType.AFTListSelectedValue()
                    Case 2, 3
                        TXT_UserBaseArea.BackColor = color_obj
                End Select

            Else
                ' Turning highlighting off gives editable boxes the Window colour and read-only
                ' ones the Control colour. The user base area chooses between them by its enabled
                ' state.
                color_obj = SystemColors.Window
                enabled_color_obj = SystemColors.Control
                TXT_BaseArea.BackColor = enabled_color_obj
                TXT_Loss.BackColor = color_obj
                If TXT_UserBaseArea.Enabled Then
                    TXT_UserBaseArea.BackColor = color_obj
                Else
                    TXT_UserBaseArea.BackColor = enabled_color_obj
                End If

            End If

            ' Heat transfer boxes are recoloured only when heat transfer is modeled. Inside this
            ' block the read-only colour is forced to Control, so boxes that do not apply turn
            ' grey and the applicable ones get color_obj. Where a box is assigned twice, the later
            ' assignment wins.
            If OUTPUT.IsHeatTransferModeled() Then
                enabled_color_obj = SystemColors.Control
                Select Case CMB_HeatExchangerType.SelectedItem.Value
                    Case GlobalMod.HexEnum.HexHeatInConstant
                        ' Of the thermal boxes, only the heat flow ends with color_obj, because
                        ' the next line overrides this one.
                        TXT_Thermal_HeatFlowIn.BackColor = enabled_color_obj
                        TXT_Thermal_HeatFlowIn.BackColor = color_obj
                        TXT_Thermal_HeatTransferArea.BackColor = enabled_color_obj
                        TXT_Thermal_OverallHeatTransfer.BackColor = enabled_color_obj
                        TXT_Thermal_FlowRate.BackColor = enabled_color_obj
                        TXT_Thermal_SpecificHeat.BackColor = enabled_color_obj
                        TXT_Thermal_InletTemperature.BackColor = enabled_color_obj
                        TXT_Thermal_ControlledOutletTemperature.BackColor = enabled_color_obj
                    ' For controlled-discharge and stagnation-rise types, only the controlled
                    ' outlet temperature ends with color_obj.
                    Case GlobalMod.HexEnum.HexControlledDischargeTempStatic, GlobalMod.HexEnum.HexControlledDischargeTempStag, GlobalMod.HexEnum.HexTemperatureStagRise, GlobalMod.HexEnum.HexEnthalpyStagRise
                        TXT_Thermal_HeatFlowIn.BackColor = enabled_color_obj
                        TXT_Thermal_HeatTransferArea.BackColor = enabled_color_obj
                        TXT_Thermal_OverallHeatTransfer.BackColor = enabled_color_obj
                        TXT_Thermal_FlowRate.BackColor = enabled_color_obj
                        TXT_Thermal_SpecificHeat.BackColor = enabled_color_obj
                        TXT_Thermal_InletTemperature.BackColor = enabled_color_obj
                        TXT_Thermal_ControlledOutletTemperature.BackColor = enabled_color_obj
                        TXT_Thermal_ControlledOutletTemperature.BackColor = color_obj
                    Case GlobalMod.HexEnum.HexHeatInVariable
                        TXT_Thermal_HeatFlowIn.BackColor = enabled_color_obj
                        TXT_Thermal_HeatTransferArea.BackColor = enabled_color_obj
                        TXT_Thermal_OverallHeatTransfer.BackColor = enabled_color_obj
                        TXT_Thermal_FlowRate.BackColor = enabled_color_obj
                        TXT_Thermal_SpecificHeat.BackColor = enabled_color_obj
                        TXT_Thermal_InletTemperature.BackColor = enabled_color_obj
                        TXT_Thermal_ControlledOutletTemperature.BackColor = enabled_color_obj
                    ' Covers the range from HexParallelFlow to HexShellOnePassTubeTwoPass plus
                    ' HexShellTwoPassTubeFourPass. All boxes get color_obj, then heat flow and
                    ' controlled outlet are greyed. When the secondary-fluid box is checked, flow
                    ' rate, specific heat and inlet temperature are greyed too.
                    Case GlobalMod.HexEnum.HexParallelFlow To GlobalMod.HexEnum.HexShellOnePassTubeTwoPass, GlobalMod.HexEnum.HexShellTwoPassTubeFourPass
                        TXT_Thermal_HeatFlowIn.BackColor = color_obj
                        TXT_Thermal_HeatTransferArea.BackColor = color_obj
                        TXT_Thermal_OverallHeatTransfer.BackColor = color_obj
                        TXT_Thermal_FlowRate.BackColor = color_obj
                        TXT_Thermal_SpecificHeat.BackColor = color_obj
                        TXT_Thermal_InletTemperature.BackColor = color_obj
                        TXT_Thermal_ControlledOutletTemperature.BackColor = color_obj
                        TXT_Thermal_HeatFlowIn.BackColor = enabled_color_obj
                        TXT_Thermal_ControlledOutletTemperature.BackColor = enabled_color_obj
                        If CHK_HeatTransferSecondary.CheckState = CheckState.Checked Then
                            TXT_Thermal_FlowRate.BackColor = enabled_color_obj
                            TXT_Thermal_SpecificHeat.BackColor = enabled_color_obj
                            TXT_Thermal_InletTemperature.BackColor = enabled_color_obj
                        End If

                End Select

            End If

            ' The connected pipe labels take enabled_color_obj. That is Control if heat transfer
            ' is modeled or highlighting is off, and the highlight colour otherwise.
            LBL_ConnectedPipe_Upstream.BackColor = enabled_color_obj
            LBL_ConnectedPipe_Downstream.BackColor = enabled_color_obj
            TXT_Elevation.BackColor = color_obj


        ElseIf eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
            'Logic from CX0 for user to toggle between SI and English units, check for this here and
            'return to avoid conflict with other keyboard shortcuts.
            Exit Sub

        ElseIf KeyCode = Keys.F5 And MaxJctIndex > 1 And Not (FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormalNoJump) Then

            ' The modifiers choose FindNextJct's arguments. Ctrl negates the current index, Shift
            ' passes True, and both together do both. BTN_Jump_Click then acts on JumpToJctIndex.
            Select Case eventArgs.Modifiers
                Case Keys.Control
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                Case Keys.Shift
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                Case Keys.Shift Or Keys.Control
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                Case Else
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
            End Select

            Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
            ' Zeroing the local KeyCode does not mark the event handled; eventArgs is left
            ' untouched, as the note above requires.
            KeyCode = 0

        ElseIf KeyCode = Keys.F1 Then
            ' F1 runs the Help button's click handler.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0

        End If

    End Sub
    ''' <summary>
    ''' Selects the default material, or "(User Specified)" when no default is set. LoadFlag is
    ''' saved and restored so that, whatever the selection triggers, LoadFlag ends unchanged.
    ''' </summary>
    Private Sub SetInitialMaterialData()
        'Set Initial Material Data if Entered

        'Locals
        Dim error_found As Boolean
        Dim temp_LoadFlag As Boolean

        temp_LoadFlag = LoadFlag

        If Not EmptyString(ParameterData.DefaultMaterial) Then
            error_found = Change_ComboBox_ListIndex(CMB_Material, ParameterData.DefaultMaterial, False, False, False)
        Else
            error_found = Change_ComboBox_ListIndex(CMB_Material, "(User Specified)", False, False, False)
        End If

        LoadFlag = temp_LoadFlag
    End Sub
    ''' <summary>
    ''' Only the material combo is inspected. The result is False for empty text or "(User
    ''' Specified)" in any letter case, and True otherwise.
    ''' </summary>
    Private Function IsMSTSelected() As Boolean
        'This function checks to see if MST (i.e., Material, Size and
        'Type) are selected

        'Locals
        Dim do_return As Boolean

        If Len(CMB_Material.Text) = 0 Or CMB_Material.Text = "(User Specified)" Then
            do_return = False
        Else
            'Material, Size and Type are selected
            do_return = True
        End If

        IsMSTSelected = do_return

    End Function

    ''' <summary>
    ''' Resets the cancel and jump state, binds the secondary heat transfer combo between BindStart
    ''' and BindEnd, and attaches the tab icons once they are set. It then arranges the form, loads
    ''' a new junction and sizes the two grids to 10.
    ''' </summary>
    Public Sub SetupFormBeforeLoad()
        'Bind Combo Boxes
        CMB_HeatTransferSecondary.BindStart()
        CMB_HeatTransferSecondary.BindEnd()

        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0
        Me.ForeColor = SystemColors.WindowText
        Call SetFormObj()

        'Init in ResetJunction
        RawDataFileName = "None"

        'Assign Icon images to tabs
        SetTabIconImages()
        TAB_Specs.ImageList = TabIcons

        ArrangeForm()
        Call New_JctLoad()

        'Size grids
        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)


    End Sub

    ''' <summary>
    ''' Fills the tube and friction controls from LocalHexObj. Material, size, type and inner
    ''' diameter are loaded only when LoadMSTData is True. A nonzero LoadDefaultFriction selects the
    ''' database option even when the object has no roughness database.
    ''' </summary>
    Private Sub LoadMSTandFrictionData(ByRef LocalHexObj As CJctHeatExch, Optional ByRef LoadMSTData As Boolean = False, Optional ByRef LoadDefaultFriction As Integer = 0)

        Dim no_friction As Boolean
        Dim temp_string As String
        Dim material_index As Integer
        Dim size_index As Integer
        Dim type_index As Integer
        Dim error_found As Boolean
        With LocalHexObj

            'Blank current data, Will be filled if necessary below
            TXT_Friction.Text = ""

            If LoadMSTData Then
                TXT_InnerDiameter.Text = ""
                ' Size and type are looked up only when the object names a material. With no
                ' material, the combo is set to "(User Specified)".
                If EmptyString(.TubeMaterial) Then
                    error_found = Change_ComboBox_ListIndex(CMB_Material, "(User Specified)", False, False, False)
                Else
                    error_found = Change_ComboBox_ListIndex(CMB_Material, .TubeMaterial, False, False, False)
                End If
                If Not EmptyString(.TubeMaterial) Then
                    error_found = Change_ComboBox_ListIndex(CMB_Size, .TubeSize, False, False, False)
                    error_found = Change_ComboBox_ListIndex(CMB_Type, .TubeType, False, True, False)
                End If
                ' With a selected type, only the diameter units are restored and the diameter text
                ' stays blank. Otherwise a user diameter is loaded: its units are added to the
                ' list when the first selection returns False, then selected again.
                If CMB_Type.SelectedIndex >= 0 Then
                    error_found = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, .TubeIDUnits, False, False, False)
                Else
                    If UnitsExist(.TubeIDUnits) Then
                        error_found = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, .TubeIDUnits, False, False, False)
                        If Not error_found Then
                            CMB_InnerDiameterUnits.AFTListAdd(.TubeIDUnits, -1)
                            error_found = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, .TubeIDUnits, False, False, False)
                        End If
                        TXT_InnerDiameter.Text = ToSTR(.TubeID)
                    End If
                    ' If no units could be selected, the diameter is blanked and the unit list
                    ' reloaded, so a value is never shown without units.
                    If CMB_InnerDiameterUnits.SelectedIndex < 0 Then
                        TXT_InnerDiameter.Text = ""
                        Load_Diameter_Units(CMB_InnerDiameterUnits)
                    End If
                End If
            End If

            ' Size and type indexes become -1 when nothing is selected. They are used below only
            ' when type_index is positive.
            material_index = CMB_Material.AFTListSelectedValue()
            If CMB_Size.SelectedItem Is Nothing Then
                size_index = -1
            Else
                size_index = CMB_Size.AFTListSelectedValue()
            End If
            If CMB_Type.SelectedItem Is Nothing Then
                type_index = -1
            Else
                type_index = CMB_Type.AFTListSelectedValue()
            End If

            Call ClearOptions(FRM_FrictionDatabase)
            OPT_FrictionDatabase_Database.Enabled = True

            ' No stored database and no default request selects the unspecified option, and the
            ' manual roughness is loaded below.
            If EmptyString(.RoughnessDB) And LoadDefaultFriction = 0 Then

                OPT_FrictionDatabase_Unspecified.Checked = True
                no_friction = False

            Else

                OPT_FrictionDatabase_Database.Checked = True
                error_found = Change_ComboBox_ListIndex(CMB_FrictionDatabase, .RoughnessDB, False, False, False)
                ' Change_ComboBox_ListIndex returns True when the entry was selected, as the retry
                ' above relies on. A matched stored database only restores its units and skips
                ' manual roughness.
                If error_found Then
                    no_friction = True
                    error_found = Change_ComboBox_ListIndex(CMB_FrictionUnits, .RoughnessUnits, False, False, False)
                ElseIf type_index > 0 Then
                    temp_string = COMPDATA.PipeMaterialList(material_index).PipeSize(size_index).PipeType(type_index).FrictionDataSetDefault
                    error_found = Change_ComboBox_ListIndex(CMB_FrictionDatabase, temp_string, False, False, False)
                    If Not error_found Then
                        OPT_FrictionDatabase_Unspecified.Checked = True
                        no_friction = False
                    Else
                        If UnitsExist(.RoughnessUnits) Then
                            error_found = Change_ComboBox_ListIndex(CMB_FrictionUnits, .RoughnessUnits, False, False, False)
                        End If
                        no_friction = True
                    End If
                    ' The database option is disabled when this material, size and type offers no
                    ' friction data sets.
                    If COMPDATA.PipeMaterialList(material_index).PipeSize(size_index).PipeType(type_index).NumFrictionDataSets(-1, -1) = 0 Then
                        OPT_FrictionDatabase_Database.Enabled = False
                    End If
                Else
                    ' With no type selected there is no default set to try, so the form falls back
                    ' to unspecified and disables the database option.
                    no_friction = False
                    OPT_FrictionDatabase_Unspecified.Checked = True
                    OPT_FrictionDatabase_Database.Enabled = False
                End If

            End If

            ' Manual roughness is shown according to RoughnessType. Types 0 and 10 need valid
            ' units, type 1 accepts zero, and types 3 and 4 need a positive value. For example,
            ' type 3 with Roughness 0 leaves the box blank.
            If no_friction = False Then
                CMB_FrictionType.SelectedIndex = CMB_FrictionType.AFTListGetIndex(.RoughnessType)

                TXT_Friction.Text = ""
                Select Case .RoughnessType
                    Case 0
                        If UnitsExist(.RoughnessUnits) Then
                            TXT_Friction.Text = ToSTR(.Roughness)
                            error_found = Change_ComboBox_ListIndex(CMB_FrictionUnits, .RoughnessUnits, False, False, False)
                        End If
                        ' If the stored units were not valid, the box is cleared and diameter
                        ' units are reloaded. Type 10 below reloads resistance units instead.
                        If CMB_FrictionUnits.SelectedIndex < 0 Then
                            'Reload Friction Units
                            Load_Diameter_Units(CMB_FrictionUnits)
                            TXT_Friction.Text = ""
                        End If
                    Case 10
                        If UnitsExist(.RoughnessUnits) Then
                            TXT_Friction.Text = ToSTR(.Roughness)
                            error_found = Change_ComboBox_ListIndex(CMB_FrictionUnits, .RoughnessUnits, False, False, False)
                        End If
                        If CMB_FrictionUnits.SelectedIndex < 0 Then
                            'Reload Resistance Units
                            Load_Resistance_Units(CMB_FrictionUnits)
                            TXT_Friction.Text = ""
                        End If
                    Case 1
                        If .Roughness >= 0 Then
                            TXT_Friction.Text = ToSTR(.Roughness)
                        End If
                    Case 3
                        If .Roughness > 0 Then
                            TXT_Friction.Text = ToSTR(.Roughness)
                        End If
                    Case 4
                        If .Roughness > 0 Then
                            TXT_Friction.Text = ToSTR(.Roughness)
                        End If
                End Select
            End If

        End With
    End Sub
#End Region

End Class
