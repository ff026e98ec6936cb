' Validates the pipe form's number, friction and loss text boxes as focus leaves them, rebuilds
' the material, size and type selections, and fills the fluid property grid. Each Leave handler
' converts the text, rewrites it in normalized form, and on failure shows a message, restores or
' clears the box, refocuses it with all text selected and clears CloseFormFlag. The handlers work
' against two pipe records: PipeObj(CurrentPipeIndex) holds the stored values used for resets, and
' FormPipeObj holds the working copy that the loss handlers change. LoadPipeRangeMaterials saves
' the friction and geometry entries first, repopulates the combo boxes, and writes the saved
' entries back only when the selection comes back unchanged.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic

Imports C1.Win.C1FlexGrid.Classic
Imports System.Windows.Forms

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

#Region "Form Variables"
    'the true pipe object unless the form is exited using the update command button.

#End Region

    Private Sub TXT_PipeNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_PipeNumber.Leave
        Dim Dscr As String
        Dim response As Integer
        Dim TestVal As Integer

        ' An emptied box is not treated as an error: it silently takes back the stored pipe number
        ' and none of the checks below run.
        If Len(TXT_PipeNumber.Text) = 0 Then
            TXT_PipeNumber.Text = ToSTR(PipeObj(CurrentPipeIndex).Number)
        Else
            ' A non-numeric entry is detected by testing Err.Number right after the conversion,
            ' not by the returned value.
            TestVal = CInteger(TXT_PipeNumber.Text, False)
            If Err.Number > 0 Then
                Dscr = "Only integers are allowed for pipe label numbers."
                Dscr = Dscr & " Please select a new pipe label."
                GoTo TXT_PipeNumber_Err
            End If
            ' Accepted labels are 1 to 99999 inclusive, so 0 or 100000 both jump to the error
            ' message.
            If CInteger(TXT_PipeNumber.Text, False) < 1 Or CInteger(TXT_PipeNumber.Text, False) > 99999 Then
                Dscr = "All pipe numbers must be integers between"
                Dscr = Dscr & " 1 and " & (99999).ToString() & ". Please select a new pipe number."
                GoTo TXT_PipeNumber_Err
            End If
            ' The text is rewritten from its converted value so that the box and the comparison
            ' below use the same normalized form.
            TXT_PipeNumber.Text = ToSTR(CInteger(TXT_PipeNumber.Text, False))
            TestVal = CInteger(TXT_PipeNumber.Text, False)
            ' Both registry checks run only when the number differs from the stored one, so
            ' re-entering the pipe's own number always passes.
            If TestVal <> PipeObj(CurrentPipeIndex).Number Then
                If Not PipeTagRegister.IsTagOKToUse(TestVal) Then
                    Dscr = "A pipe has already been assigned '" & Trim(TXT_PipeNumber.Text)
                    Dscr = Dscr & "' as a label number in one or more scenarios." & vbCrLf
                    Dscr = Dscr & "Please select one that is not currently being used."
                    GoTo TXT_PipeNumber_Err
                End If
                ' This test uses the pipe's current (old) number, because it is the old label that
                ' links the pipe to parent scenarios; Cancel is the default button.
                If PipeTagRegister.IsTagUsedInAParentScenario((PipeObj(CurrentPipeIndex).Number)) Then
                    Dscr = "This pipe exists in one or more parent scenarios."
                    Dscr = Dscr & " If you change the pipe number all pipe data will become permanently disconnected from the parent scenario."
                    Dscr = Dscr & vbCrLf & vbCrLf & "Do you want to change the pipe number here?"
                    response = MsgBox(Dscr, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, AFTAppName)
                    ' Cancel skips the error message and goes straight to the reset block, so the
                    ' old number comes back without a warning box.
                    If response = MsgBoxResult.Cancel Then GoTo TXT_PipeNumber_Reset
                End If
            End If
        End If
        Exit Sub
' The error block shows its message and then falls through into the reset block below.
TXT_PipeNumber_Err:
        MsgBox(Dscr, MsgBoxStyle.Exclamation, AFTAppName)
' The reset restores the stored number and selects the whole text so the next keystroke replaces
' it.
TXT_PipeNumber_Reset:
        With TXT_PipeNumber
            .Text = ToSTR(PipeObj(CurrentPipeIndex).Number)
            If .Enabled And .Visible Then .Focus()
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
        CloseFormFlag = False
    End Sub

#Region "Loss and Fitting TAB Events"
    '-----------------------------------------------------------------------------------
    'This event processes key words strokes that are entered when the user is typing
    'data directly into the TXT_TotalLosses box.
    '-----------------------------------------------------------------------------------
    Private Sub TXT_TotalLosses_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TXT_TotalLosses.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Dividing KeyData by &H10000 keeps only the high word, which holds the modifier key bits.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim Msg As String
        Dim response As Integer

        ' In EXE_Mode runtime errors in this handler are skipped instead of raised.
        If EXE_Mode Then On Error Resume Next

        ' trap Alt, PrtSc, Ctrl, Shift, Scroll Lock, F1...F24, and
        ' Break|Pause key events and exit...
        If KeyCode = 9 Or KeyCode = 16 Or KeyCode = 17 Or KeyCode = 18 Or (KeyCode >= 112 And KeyCode <= 127) Then
            ' Tab (9) also leaves here, so tabbing out of the box never raises the discard prompt;
            ' the function-key range tested is 112 to 127.
            Exit Sub
        End If

        ' Any other key, while detailed fitting entries are listed, asks whether typing a total
        ' should replace those entries.
        If LST_Summary.Items.Count > 0 Then
            Msg = "Detailed fitting & loss values currently exist. Do you want"
            Msg = Msg & " to discard those values?"
            response = MsgBox(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, AFTAppName)
            If response = MsgBoxResult.No Then  'means No
                ' Only SuppressKeyPress stops the character reaching the box; KeyCode is a local
                ' copy, so zeroing it has no effect on the event. The text is restored from the
                ' working pipe's total.
                KeyCode = 0
                eventArgs.SuppressKeyPress = True
                TXT_TotalLosses.Text = ToSTR(FormPipeObj.Losses)
                CloseFormFlag = False
                Exit Sub
            ElseIf response = MsgBoxResult.Yes Then  'means Yes
                'Clear the loss data
                LST_Summary.BindStart()
                ' A BindStart/BindEnd pair with nothing added between them is the same pattern
                ' used below to empty CMB_Material before refilling it; here it leaves the list
                ' empty so the typed total stands alone.
                LST_Summary.BindEnd()
                ' The total, the per-pipe loss string and the pending TempLossDataString are all
                ' cleared together, so no detailed loss data survives the Yes answer.
                FormPipeObj.Losses = 0.0#
                FormPipeObj.PipeLossString = ""
                TempLossDataString = ""
            End If
        End If
    End Sub
    Private Sub TXT_Friction_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Friction.Leave
        Dim Dscr As String
        Dim TestVal As Single
        With TXT_Friction
            ' An empty box is accepted as is, with no range checks.
            If Len(.Text) > 0 Then
                TestVal = CSingle(.Text, False, False)
                If Err.Number > 0 Then
                    Dscr = "Only real numbers are allowed for pipe roughness values."
                    Dscr = Dscr & " Please enter a new roughness."
                    GoTo TXT_Friction_Err
                End If
                ' The text is rewritten from its converted value before the range checks, so any
                ' error message refers to the normalized entry.
                .Text = ToSTR(CSingle(.Text, False, False))
                ' Zero is rejected only for the two friction types whose messages are shown here
                ' (values 4 and 3); every other type reaches the check below, which allows zero,
                ' so a roughness of 0 passes but -0.5 does not.
                If TestVal <= 0 And CMB_FrictionType.AFTListSelectedValue = 4 Then
                    Dscr = "Negative or zero friction factor values are not accepted. Please"
                    Dscr = Dscr & " enter a new friction factor that has a positive value."
                    GoTo TXT_Friction_Err
                End If
                If TestVal <= 0 And CMB_FrictionType.AFTListSelectedValue = 3 Then
                    Dscr = "Negative or zero Hazen-Williams factors factor values are not accepted. Please"
                    Dscr = Dscr & " enter a new Hazen-Williams factor that has a positive value."
                    GoTo TXT_Friction_Err
                End If
                If TestVal < 0 Then
                    Dscr = "Negative roughness values are not physically meaningful. Please"
                    Dscr = Dscr & " select a new roughness value."
                    GoTo TXT_Friction_Err
                End If
            End If
        End With
        Exit Sub
TXT_Friction_Err:
        MsgBox(Dscr, MsgBoxStyle.Exclamation, AFTAppName)
        With TXT_Friction
            If TestVal < 0 Then
                .Text = ToSTR(-TestVal)
            Else
                .Text = ""
            End If
            If .Enabled And .Visible Then .Focus()
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
        CloseFormFlag = False
    End Sub
    Private Sub TXT_TotalLosses_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_TotalLosses.Leave
        Dim Dscr As String
        Dim TestVal As Single

        With TXT_TotalLosses
            If Len(.Text) > 0 Then
                TestVal = CSingle(.Text, False, False)
                If Err.Number > 0 Then
                    Dscr = "Only real numbers are allowed for loss factor values."
                    Dscr = Dscr & " Please enter a new loss factor."
                    GoTo TXT_TotalLosses_Err
                End If
                ' The box is rewritten from the converted value before the sign check.
                .Text = ToSTR(TestVal)
                If TestVal < 0 Then
                    Dscr = "Negative loss factor values are not physically meaningful. Please"
                    Dscr = Dscr & " select a loss factor that has a positive value."
                    GoTo TXT_TotalLosses_Err
                End If
            End If
        End With

        ' When no detailed entries exist and the total is positive, a single-entry loss string is
        ' built from 800, 1, the total as written by CDecimalWrite, and -1, joined with colons; a
        ' total of 2.5 would give 800:1:2.5:-1 if both writers produce plain digits.
        If Me.LST_Summary.Items.Count = 0 And CSingle(TXT_TotalLosses.Text, False, False) > 0 Then
            TempLossDataString = ToSTR(800) & ":1:" & CDecimalWrite(TXT_TotalLosses.Text) & ":-1"
        End If

        ' Reached on every successful leave, including an empty box; the error path returns before
        ' this call and before TempLossDataString is set.
        CheckAdditionalLossesOnTab()

        Exit Sub
' Same recovery as the friction box: a negative total is offered back as its positive value,
' anything else clears the box.
TXT_TotalLosses_Err:
        MsgBox(Dscr, MsgBoxStyle.Exclamation, AFTAppName)
        With TXT_TotalLosses
            If TestVal < 0 Then
                .Text = ToSTR(-TestVal)
            Else
                .Text = ""
            End If
            If .Enabled And .Visible Then .Focus()
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
        CloseFormFlag = False
    End Sub
#End Region

    ''' <summary>
    ''' The current friction and geometry entries are saved before any combo box is rebuilt, because
    ''' the saved values are what get written back once the lists have been refilled and reselected.
    ''' </summary>
    Private Sub LoadPipeRangeMaterials()
        If EXE_Mode Then On Error Resume Next

        Dim PSize As String
        Dim UserMaterialSelected As Boolean 'True if using a user specified material

        Dim LastFrictionOption As Integer
        Dim LastFrictionDBase As String
        Dim LastFrictionType As String
        Dim LastRoughness As String
        Dim LastRoughnessUnits As String
        Dim PType As String
        Dim LastGeometryType As Integer
        Dim LastDiameter As String
        Dim LastDiameterUnits As String
        Dim LastNonCyl1 As String
        Dim LastNonCyl1Units As String
        Dim LastNonCyl2 As String
        Dim LastNonCyl2Units As String
        Dim Material As String
        Dim index As Integer
        Dim ChangeWasMade As Boolean
        Dim TempIndex As Integer

        ' Records which option in the friction database frame is chosen, so ResetFrictionData can
        ' restore it later.
        LastFrictionOption = GetOption(FRM_FrictionDatabase, -1) 'database or user
        LastFrictionDBase = CMB_FrictionDatabase.Text
        LastFrictionType = CMB_FrictionType.Text
        LastRoughness = TXT_Friction.Text
        LastRoughnessUnits = CMB_FrictionUnits.Text

        LastGeometryType = CMB_Geometry.AFTListSelectedValue
        LastDiameter = Trim(TXT_InnerDiameter.Text)
        LastDiameterUnits = Trim(CMB_InnerDiameterUnits.Text)
        LastNonCyl1 = Trim(TXT_NonCylinder1.Text)
        LastNonCyl1Units = Trim(CMB_NonCylinder1Units.Text)
        LastNonCyl2 = Trim(TXT_NonCylinder2.Text)
        LastNonCyl2Units = Trim(CMB_NonCylinder2Units.Text)

        Material = CMB_Material.Text
        ' For a user-specified material the size key is the diameter text plus its units text, for
        ' example "6" and "in" give "6 in", and there is no type; otherwise the size and the
        ' trimmed type come from their combo boxes.
        If Material = "(User Specified)" Then
            PSize = Trim(TXT_InnerDiameter.Text)
            If PSize <> "" Then PSize = PSize & " " & CMB_InnerDiameterUnits.Text
            PType = ""
        Else
            PSize = CMB_Size.Text
            PType = PIPEMod.MSTTrimSTD((CMB_Type.Text))
        End If
        ' Without a selected size range, or when the optimize option is off, the full material
        ' list is reloaded and the previous material, size and type are found again by text.
        If LST_SizeRanges.SelectedIndex = -1 Or OPT_Optimize_Optimize.Checked = False Then
            'Special case when reloading the form after shutting it down but not closing it.
            LoadUserMats()
            CMB_Material.SelectedIndex = Find_ComboBox_ListIndex(CMB_Material, Material, False, False)
            CMB_Size.SelectedIndex = Find_ComboBox_ListIndex(CMB_Size, PSize, False, False)
            CMB_Type.SelectedIndex = Find_ComboBox_ListIndex(CMB_Type, PType, False, True)
            FRM_Size.Text = "Size"

            'Restore the pipe friction data list index values.
            'These values should be the same, UNLESS the user changed the size range
            'when the two size range pick lists were not visible.
            If Material = CMB_Material.Text And Material = "(User Specified)" Then
                CMB_Geometry.SelectedIndex = CMB_Geometry.AFTListGetIndex(LastGeometryType)
                TXT_InnerDiameter.Text = LastDiameter
                ChangeWasMade = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, LastDiameterUnits, False, False, False)
                TXT_NonCylinder1.Text = LastNonCyl1
                ChangeWasMade = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, LastNonCyl1Units, False, False, False)
                TXT_NonCylinder2.Text = LastNonCyl2
                ChangeWasMade = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, LastNonCyl2Units, False, False, False)
                ResetFrictionData(LastFrictionOption, LastFrictionDBase, LastFrictionType, LastRoughness, LastRoughnessUnits)
            ElseIf Material = CMB_Material.Text And PSize = CMB_Size.Text And PType = CMB_Type.Text Then
                ResetFrictionData(LastFrictionOption, LastFrictionDBase, LastFrictionType, LastRoughness, LastRoughnessUnits)
                ChangeWasMade = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, LastDiameterUnits, False, False, False)
                ChangeWasMade = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, LastNonCyl1Units, False, False, False)
                ChangeWasMade = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, LastNonCyl2Units, False, False, False)
            End If
        Else
            ' With a size range selected, the material list is reduced to the range's single
            ' material.
            index = Optimization.GetPipeSizeRangeNumber((LST_SizeRanges.Text))
            With CMB_Material
                .BindStart()
                .BindEnd()
                'fill material choices
                With Optimization.PipeSizeRange(index)
                    CMB_Material.AFTListAdd(.Material, GetMatNameIndex(.Material))
                End With
                ' Material, size and type are reselected as a cascade: each handler is called
                ' directly to refill the next list, and UserMaterialSelected is reused as a flag
                ' that goes False at the first step whose saved text is not found.
                TempIndex = Find_ComboBox_ListIndex(CMB_Material, Material, False, False)
                UserMaterialSelected = False
                If TempIndex >= 0 Then
                    .SelectedIndex = TempIndex
                    Call CMB_Material_SelectedIndexChanged(CMB_Material, New System.EventArgs())
                    UserMaterialSelected = True
                End If
            End With

            'fill the size list if the material is constant diameter and set initial values
            If UserMaterialSelected Then
                UserMaterialSelected = False
                TempIndex = Find_ComboBox_ListIndex(CMB_Size, PSize, False, False)
                If TempIndex >= 0 Then
                    CMB_Size.SelectedIndex = TempIndex
                    Call CMB_Size_SelectedIndexChanged(CMB_Size, New System.EventArgs())
                    UserMaterialSelected = True
                End If
            End If
            If UserMaterialSelected Then
                UserMaterialSelected = False
                'fill type list 
                TempIndex = Find_ComboBox_ListIndex(CMB_Type, PType, False, True)
                If TempIndex >= 0 Then
                    CMB_Type.SelectedIndex = TempIndex
                    UserMaterialSelected = True
                End If
            End If

            'Special case controls the forcefill of the user size if
            'the user is going up or down the list.
            If UserMaterialSelected = False And PipeSizeRange(index).DiameterVariation = 0 Then
                CMB_Material.SelectedIndex = -1
                CMB_Material.SelectedIndex = 0
                TXT_InnerDiameter.Text = ""
                With PipeSizeRange(index)
                    CMB_Material.SelectedIndex = Find_ComboBox_ListIndex(CMB_Material, .Material, False, False)
                    ' The middle discrete size is chosen, floored at 1: 7 sizes give index 3,
                    ' while 1 size gives 0, which is raised to 1.
                    TempIndex = Int(.NumDiscreteSizes / 2)
                    If TempIndex < 1 Then TempIndex = 1
                    With .DiscreteSizeList(TempIndex)
                        CMB_Size.SelectedIndex = Find_ComboBox_ListIndex(CMB_Size, .MSize, False, False)
                        CMB_Type.SelectedIndex = Find_ComboBox_ListIndex(CMB_Type, .MType, False, False)
                    End With
                End With
            End If

            'Restore the pipe friction data list index values.
            'If the size range stayed the same and pipe size stayed the same 
            'then we can reset the roughness.
            If Material = CMB_Material.Text And PSize = CMB_Size.Text And PType = CMB_Type.Text Then
                ResetFrictionData(LastFrictionOption, LastFrictionDBase, LastFrictionType, LastRoughness, LastRoughnessUnits)
            End If
            ' The frame caption marks that the size is limited by the chosen range; the other
            ' branch sets it back to "Size".
            FRM_Size.Text = "Size (From Size Range)"
        End If
    End Sub
    Private Sub UpdateVariableProperties()
        'This procedure is called by RestoreVariableLabels procedure.
        'It updates the graphical properties of the project specific fluids.
        Dim I As Integer
        Dim TempFluidIndex As Integer
        Dim FluidName As String

        ' Row labels and column alignment are written only while LoadFlag is set; in settling
        ' slurry mode the grid grows to 9 rows and its height becomes row height times rows plus
        ' 5.
        If LoadFlag Then
            With GRD_Fluid
                If IsSettlingSlurryMode() Then
                    .Rows = 9 'make this grid deep enough for additional 3 rows
                    .Height = .RowHeight(0) * .Rows + 5
                    .TextMatrix(6, 0) = "Solid Concentration"
                    .TextMatrix(7, 0) = "Solid Name"
                    .TextMatrix(8, 0) = "Solid Density"
                End If

                .TextMatrix(0, 0) = "Fluid"
                .TextMatrix(1, 0) = "Temperature"
                .TextMatrix(2, 0) = "Pressure"
                .TextMatrix(3, 0) = "Density"
                .TextMatrix(4, 0) = "Dynamic Viscosity"
                .TextMatrix(5, 0) = "Vapor Pressure"
                'Right align the values column and left align the units column
                .ColAlignment(1) = AlignmentSettings.flexAlignRightCenter
                .ColAlignment(2) = AlignmentSettings.flexAlignLeftCenter
            End With
        End If
        
        With FormPipeObj
        ' The fluid is looked up in the project list, and a pipe fluid name that differs from the
        ' name shown in the grid sets FluidChangeFlag; this method never sets it back to False.
        TempFluidIndex = FindProjectFluidIndex(SystemData, .FluidName, .FluidType, .PipeIndex)
        If Not (.FluidName = GRD_Fluid.TextMatrix(0, 1)) Then FluidChangeFlag = True
        ' When the pipe has a fluid name and a positive index is found, the cell shows the name
        ' alone if the alias equals it or is empty or "User Specified", and otherwise the alias
        ' followed by the name passed through AddParen.
        If Not EmptyString(.FluidName) And TempFluidIndex > 0 Then

            TempFluidName = .FluidName
            If SystemData.ProjectFluid(TempFluidIndex).FluidNameAlias = .FluidName Then
                GRD_Fluid.TextMatrix(0, 1) = .FluidName
            ElseIf Not EmptyString(SystemData.ProjectFluid(TempFluidIndex).FluidNameAlias) And SystemData.ProjectFluid(TempFluidIndex).FluidNameAlias <> "User Specified" Then
                GRD_Fluid.TextMatrix(0, 1) = SystemData.ProjectFluid(TempFluidIndex).FluidNameAlias & " " & AddParen(.FluidName, False)
            Else
                GRD_Fluid.TextMatrix(0, 1) = .FluidName
            End If
        Else
            ' Without a usable fluid, TempFluidName becomes "None" and project fluid 1 supplies
            ' any alias, which is shown before the "User Specified" label.
            TempFluidName = "None"
            TempFluidIndex = 1

            If Not EmptyString(SystemData.ProjectFluid(TempFluidIndex).FluidNameAlias) Then
                GRD_Fluid.TextMatrix(0, 1) = SystemData.ProjectFluid(TempFluidIndex).FluidNameAlias & " " & AddParen("User Specified", False)
            Else
                GRD_Fluid.TextMatrix(0, 1) = "User Specified"
            End If
        End If

        LocalFluidtype = .FluidType
        ' Each property row shows its value and units only when its units exist; missing units
        ' blank the row, except pressure, which shows the special output text for flag 3 in both
        ' cells.
        If Not UnitsExist(.FluidTemperatureUnits) Then
            GRD_Fluid.TextMatrix(1, 1) = "" 'special case for slurry mode
            GRD_Fluid.TextMatrix(1, 2) = ""
        Else
            GRD_Fluid.TextMatrix(1, 1) = ToSTR(.FluidTemperature)
            GRD_Fluid.TextMatrix(1, 2) = .FluidTemperatureUnits
            ' Independent variable types 1 and 2 relabel the temperature row as solids
            ' concentration.
            Select Case SystemData.ProjectFluid(TempFluidIndex).IndependentVariableType
                Case 1, 2
                    GRD_Fluid.TextMatrix(1, 0) = "Solids Concentration"
            End Select
        End If
        If Not UnitsExist(.FluidPressureUnits) Then
            GRD_Fluid.TextMatrix(2, 1) = GetSpecialOutputText(GetSpecialOutputFlags(3, False))
            GRD_Fluid.TextMatrix(2, 2) = GetSpecialOutputText(GetSpecialOutputFlags(3, False))
        Else
            GRD_Fluid.TextMatrix(2, 1) = ToSTR(.FluidPressure)
            GRD_Fluid.TextMatrix(2, 2) = .FluidPressureUnits
        End If
        If Not UnitsExist(.FluidDensityUnits) Then
            GRD_Fluid.TextMatrix(3, 1) = ""
            GRD_Fluid.TextMatrix(3, 2) = ""
        Else
            GRD_Fluid.TextMatrix(3, 1) = ToSTR(.FluidDensity)
            GRD_Fluid.TextMatrix(3, 2) = .FluidDensityUnits
        End If
        If Not UnitsExist(.FluidViscosityUnits) Then
            GRD_Fluid.TextMatrix(4, 1) = ""
            GRD_Fluid.TextMatrix(4, 2) = ""
        Else
            GRD_Fluid.TextMatrix(4, 1) = ToSTR(.FluidViscosity)
            GRD_Fluid.TextMatrix(4, 2) = .FluidViscosityUnits
        End If
        If Not UnitsExist(.FluidVaporPressureUnits) Then
            GRD_Fluid.TextMatrix(5, 1) = ""
            GRD_Fluid.TextMatrix(5, 2) = ""
        Else
            GRD_Fluid.TextMatrix(5, 1) = ToSTR(.FluidVaporPressure)
            GRD_Fluid.TextMatrix(5, 2) = .FluidVaporPressureUnits
        End If

        FluidName = ""
        ' The viscosity summary is built from ViscosityModel; a model number with no case here
        ' leaves the text box empty.
        Select Case .ViscosityData.ViscosityModel
            Case 0
                FluidName = "Viscosity model is Newtonian"
            Case 1
                FluidName = "Viscosity model is Duffy Method for pulp and paper"
                FluidName = FluidName & vbCrLf & "Pulp Type = " & .ViscosityData.StockTextDuffy(.ViscosityData.PulpType)
                FluidName = FluidName & vbCrLf & "Dryness = " & ToSTR(.ViscosityData(1)) & "%"
                ' The safety factor line is added only when that value is positive.
                If .ViscosityData(2) > 0 Then FluidName = FluidName & vbCrLf & "Safety Factor = " & ToSTR(.ViscosityData(2))
            Case 2
                FluidName = "Viscosity model is Brecht & Heller for pulp and paper"
                FluidName = FluidName & vbCrLf & "Pulp Type = " & .ViscosityData.StockTextBH(.ViscosityData.PulpType)
                FluidName = FluidName & vbCrLf & "Dryness = " & ToSTR(.ViscosityData(1)) & "%"
            Case 3
                FluidName = "Viscosity model is Power Law (non-newtonian)"
                FluidName = FluidName & vbCrLf & "K= " & ToSTR(.ViscosityData(1)) & " " & .ViscosityData.ViscosityConstantUnits(1)
                FluidName = FluidName & vbCrLf & "n= " & ToSTR(.ViscosityData(2))
            Case 4
                FluidName = "Viscosity model is Bingham Plastic (non-newtonian)"
                FluidName = FluidName & vbCrLf & "Coefficient of Rigidity= " & ToSTR(.ViscosityData(1)) & " " & .ViscosityData.ViscosityConstantUnits(1)
                FluidName = FluidName & vbCrLf & "Yield Stress = " & ToSTR(.ViscosityData(2)) & " " & .ViscosityData.ViscosityConstantUnits(2)
            Case 5
                FluidName = "Viscosity model is Settling Slurry - Wilson, Addie, Clift"
            Case 7
                FluidName = "Viscosity model is Settling Slurry - SRC 2-Layer"
            Case 6
                FluidName = "Viscosity model is Homogeneous Scale-up"
                ' Scale-up details need a positive fluid index, scale data marked as used and a
                ' non-empty scale material; the pipe line is skipped for a user-specified
                ' material, and the diameter line needs a positive diameter with existing units.
                If .FluidIndex > 0 Then
                    With SystemData.ProjectFluid(.FluidIndex)
                        If .NSLScaleDataUsed And Not .NSLScaleMaterial Is Nothing Then
                            If .NSLScaleMaterial.Length > 0 Then
                                If .NSLScaleMaterial <> "(User Specified)" Then FluidName = FluidName & vbCrLf & "Scale Test Pipe = " & .NSLScaleMaterial & ", " & .NSLScaleSize & ", " & .NSLScaleMaterialType
                                If .NSLScaleID > 0 And UnitsExist(.NSLScaleIDUnits) Then FluidName = FluidName & vbCrLf & "Scale Test Diameter = " & .NSLScaleID.ToString & " " & .NSLScaleIDUnits
                            End If
                        End If
                    End With
                End If
        End Select
        TXT_ViscosityData.Text = FluidName
        End With

        ' After the grid is sized, the viscosity text is placed 13 below its bottom edge, so it
        ' follows the taller grid used in slurry mode.
        I = 10
        SizeGridGeneric(GRD_Fluid, I, 0, False, False)
        TXT_ViscosityData.Top = GRD_Fluid.Top + GRD_Fluid.Height + 13
    End Sub

End Class
