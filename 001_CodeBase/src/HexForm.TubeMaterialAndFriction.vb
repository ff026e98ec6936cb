' Handles the heat exchanger form's controls for the tube (material, size, type, inner diameter),
' the friction model and roughness value, the base area, the outlet elevation, the secondary heat
' transfer source and the junction cost. Picking a material fills the size list from
' PipeMaterialList. The size handler then fills the type list. The type handler shows the database
' inner diameter in preferred length units and calls LoadMSTandFrictionData.
' TransferMSTandFrictionData goes the other way, writing control values into a CJctHeatExch. The
' handlers share FormJctObj, LoadFlag, HighlightOn and EXE_Mode. Combo refills are wrapped in
' BindStart/BindEnd pairs.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Friend Class HexForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the cost manager on a working copy of the junction held in GlobalMod.JctObj(0). The
    ''' result is copied back into FormJctObj only when the dialog returns OK. CopyMeFrom gets the
    ''' same argument 9 in both directions, so the copy out and the copy back cover the same data.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        Dim i As Integer
        Dim CostFormObj As CostApplyMgrForm
        Dim reponse As System.Windows.Forms.DialogResult

        ' Slot 0 is rebuilt from the form's junction only when CurrentJctIndex is above zero. At
        ' zero, the cost dialog works on whatever slot 0 already holds.
        If CurrentJctIndex > 0 Then
            GlobalMod.JctObj(0) = Nothing
            GlobalMod.JctObj(0) = New CJctCommon
            ' The new object has its junction type set before CopyMeFrom copies into it.
            GlobalMod.JctObj(0).InitializeJctType(FormJctObj.JctType)
            GlobalMod.JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        CostFormObj = New CostApplyMgrForm
        Call CostFormObj.SetupForm(COMPDATA.objtypesEnum.objtypeJct, 0)
        ' The dialog is modal, so the code below runs only after it closes. It is disposed on
        ' every result, including Cancel.
        reponse = CostFormObj.ShowDialog(Me)
        If reponse = System.Windows.Forms.DialogResult.OK Then
            ' On Cancel FormJctObj and the cost list stay as they were, so edits made in the
            ' dialog are dropped.
            Call FormJctObj.CopyMeFrom(GlobalMod.JctObj(0), 9)
            Call JUNCTION.FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        CostFormObj.Dispose()

    End Sub

    ''' <summary>
    ''' When checked, the secondary side comes from another junction picked in
    ''' CMB_HeatTransferSecondary, so the manual flow rate, specific heat and inlet temperature
    ''' inputs are disabled. When unchecked, the reverse applies.
    ''' </summary>
    Private Sub CHK_HeatTransferSecondary_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_HeatTransferSecondary.CheckStateChanged

        Select Case CHK_HeatTransferSecondary.CheckState
            Case System.Windows.Forms.CheckState.Checked
                With CMB_HeatTransferSecondary
                    .Enabled = True
                    ' The combo is filled only the first time it is found empty, passing this
                    ' junction's Number. Later checks keep the list and the earlier selection.
                    If .AFTList.Count = 0 Then
                        Call JUNCTION.LoadJctsIntoCombo(CMB_HeatTransferSecondary, 15, False, FormJctObj.Number, False, False, True, False)
                        ' The first junction is preselected only when the load produced any
                        ' entries. An empty list leaves nothing selected.
                        If .AFTList.Count > 0 Then .SelectedIndex = 0

                    End If
                End With
                LBL_SecondFlowRate.Enabled = False
                LBL_SecondSpecificHeat.Enabled = False
                LBL_SecondInletTemp.Enabled = False
                LBL_Secondary.Enabled = False
                Call CommonControls.EnableTextBox(TXT_Thermal_FlowRate, False, True, True)
                Call CommonControls.EnableTextBox(TXT_Thermal_SpecificHeat, False, True, True)
                Call CommonControls.EnableTextBox(TXT_Thermal_InletTemperature, False, True, True)
                CMB_ThermalUnits_FlowRate.Enabled = False
                CMB_ThermalUnits_SpecificHeat.Enabled = False
                CMB_ThermalUnits_InletTemperature.Enabled = False


            Case System.Windows.Forms.CheckState.Unchecked
                CMB_HeatTransferSecondary.Enabled = False
                LBL_SecondFlowRate.Enabled = True
                LBL_SecondSpecificHeat.Enabled = True
                LBL_SecondInletTemp.Enabled = True
                LBL_Secondary.Enabled = True
                Call CommonControls.EnableTextBox(TXT_Thermal_FlowRate, True, False, False)
                Call CommonControls.EnableTextBox(TXT_Thermal_SpecificHeat, True, False, False)
                Call CommonControls.EnableTextBox(TXT_Thermal_InletTemperature, True, False, False)
                CMB_ThermalUnits_FlowRate.Enabled = True
                CMB_ThermalUnits_SpecificHeat.Enabled = True
                CMB_ThermalUnits_InletTemperature.Enabled = True

        End Select

        Call ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Keeps the user base area input in step with the chosen base area type. The four
    ''' upstream/downstream types clear and lock the input. The user area and user diameter types
    ''' unlock it and load area or diameter units.
    ''' </summary>
    Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged

        ' In EXE_Mode runtime errors are skipped and the handler carries on. Outside that mode
        ' errors are raised normally. The same pattern recurs in the handlers below.
        If EXE_Mode Then
            On Error Resume Next
        End If

        With CMB_BaseAreaType
            ' A cleared selection (index -1) only empties the text. The enabled state of the input
            ' and units combo is left as it was.
            If .SelectedIndex < 0 Then
                CMB_UserBaseAreaUnits.BindStart()
                TXT_UserBaseArea.Text = ""
                CMB_UserBaseAreaUnits.BindEnd()
            Else
                Select Case CMB_BaseAreaType.AFTListSelectedValue()
                    Case BaseAreaTypeEnum.baseareaUpstream, BaseAreaTypeEnum.baseareaUpstreamReduced, BaseAreaTypeEnum.baseareaDownstream, BaseAreaTypeEnum.baseareaDownstreamReduced
                        ' The text is cleared between BindStart and BindEnd on the units combo,
                        ' the same bracket used at the no-selection case above.
                        CMB_UserBaseAreaUnits.BindStart()
                        TXT_UserBaseArea.Text = ""
                        CMB_UserBaseAreaUnits.BindEnd()
                        CMB_UserBaseAreaUnits.Enabled = False
                        Call CommonControls.EnableTextBox(TXT_UserBaseArea, False, True, False)

                    ' The user specified area takes area units; the user specified diameter below
                    ' takes diameter units.
                    Case BaseAreaTypeEnum.baseareaUserArea
                        CMB_UserBaseAreaUnits.Enabled = True
                        Call CommonControls.EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Call UNITS.Load_Area_Units(CMB_UserBaseAreaUnits)
                        With TXT_UserBaseArea
                            If .Enabled And .Visible Then
                                .Focus()
                            End If
                        End With

                    Case BaseAreaTypeEnum.baseareaUserDiameter
                        CMB_UserBaseAreaUnits.Enabled = True
                        Call CommonControls.EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Call UNITS.Load_Diameter_Units(CMB_UserBaseAreaUnits)
                        With TXT_UserBaseArea
                            If .Enabled And .Visible Then
                                .Focus()
                            End If
                        End With
                End Select
            End If

            .BindEnd()
        End With

        ' Runs after the controls are set, so it sees the final text, units and enabled states for
        ' every branch, including no selection.
        Call JUNCTION.SetBaseAreaOnSpecWindow(Me)
        Call ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' When checked, the outlet elevation is emptied and given the form's cursor and colour so it
    ''' looks inactive. When unchecked, it takes the inlet elevation's colour and a copy of the
    ''' inlet value as a starting point.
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
                TXT_ElevationOut.Text = TXT_Elevation.Text
                With TXT_ElevationOut
                    If .Enabled And .Visible Then
                        .Focus()
                    End If
                End With

        End Select

    End Sub

    ''' <summary>
    ''' Shows the friction data the chosen database holds for the selected material, size and type.
    ''' The friction type list is cut down to that one model and the value text is locked.
    ''' </summary>
    Private Sub CMB_FrictionDatabase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FrictionDatabase.SelectedIndexChanged

        Dim PipeTypeObj As CPipeType
        Dim i As Integer
        Dim MStartID, MCodeID, SStartID, SID, TStartID, TID, DBID As Integer
        Dim MNum, SNum, TNum As Integer
        Dim Tval As Single
        Dim TValUnits As String
        Dim FoundIt As Boolean

        If CMB_FrictionDatabase.SelectedIndex < 0 Then Exit Sub

        ' The size and type values are the 1-based positions assigned by Load_User_PipeSizes and
        ' Load_User_PipeTypes. The check below therefore requires a real entry in each before
        ' indexing PipeMaterialList.
        MCodeID = CMB_Material.SelectedItem.Value
        SID = CMB_Size.SelectedItem.Value
        TID = CMB_Type.SelectedItem.Value
        DBID = CMB_FrictionDatabase.SelectedItem.Value

        If MCodeID > 0 And SID > 0 And TID > 0 Then
            PipeTypeObj = PipeMaterialList(MCodeID).PipeSize(SID).PipeType(TID)
            TXT_Friction.Text = ""

            CMB_FrictionType.BindStart()
            ' The friction type combo gets exactly one item, the database's model for DBID,
            ' labelled by GetRoughText, and index 0 selects it.
            Call CMB_FrictionType.AFTListAdd(GetRoughText(PipeTypeObj.FrictionModel(DBID)), PipeTypeObj.FrictionModel(DBID))
            CMB_FrictionType.BindEnd()
            CMB_FrictionType.SelectedIndex = 0

            Call CommonControls.EnableTextBox(TXT_Friction, False, False, False)

            'Convert database pipe roughness value to local user's preferred units
            If PipeTypeObj.FrictionModel(DBID) = RoughType.rough_ft Then
                'convert LAC to preferred diameter units
                Tval = PipeTypeObj.FrictionValue(DBID) * Convert_To_Feet(PipeTypeObj.FrictionValueUnits(DBID)) * Convert_From_Feet(ParameterData.PreferredUnits(UnitTypeEnum.unitsLength))
                TValUnits = ParameterData.PreferredUnits(UnitTypeEnum.unitsLength)
                ' If the preferred unit is not in the units list, it is added with value -1 and
                ' searched again. This way the unit shown always matches the converted number.
                FoundIt = CommonControls.Change_ComboBox_ListIndex(CMB_FrictionUnits, TValUnits, False, False, False)
                If Not FoundIt Then
                    CMB_FrictionUnits.AFTListAdd(TValUnits, -1)
                    FoundIt = CommonControls.Change_ComboBox_ListIndex(CMB_FrictionUnits, TValUnits, False, False, False)
                End If
                TXT_Friction.Text = CommonStrings.ToSTR(Tval)

            ElseIf PipeTypeObj.FrictionModel(DBID) = RoughType.roughs2ft5 Then
                'convert s2/ft5 to our preferred lambda units
                Tval = PipeTypeObj.FrictionValue(DBID) * Convert_To_s2_ft5(PipeTypeObj.FrictionValueUnits(DBID)) * Convert_From_s2_ft5(ParameterData.PreferredUnits(UnitTypeEnum.unitsSpecialNoDim))
                TValUnits = ParameterData.PreferredUnits(UnitTypeEnum.unitsSpecialNoDim)
                FoundIt = CommonControls.Change_ComboBox_ListIndex(CMB_FrictionUnits, TValUnits, False, False, False)
                If Not FoundIt Then
                    CMB_FrictionUnits.AFTListAdd(TValUnits, -1)
                    FoundIt = CommonControls.Change_ComboBox_ListIndex(CMB_FrictionUnits, TValUnits, False, False, False)
                End If
                TXT_Friction.Text = CommonStrings.ToSTR(Tval)

            Else
                ' For the other models the stored number is shown as is, with no units. Zero or
                ' negative values leave the box empty rather than showing 0.
                If PipeTypeObj.FrictionValue(DBID) > 0.0# Then
                    TXT_Friction.Text = CommonStrings.ToSTR(PipeTypeObj.FrictionValue(DBID))
                Else
                    TXT_Friction.Text = ""
                End If
            End If

            With CMB_FrictionDatabase
                If .Enabled And .Visible Then .Focus()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Copies the form's tube and friction entries into LocalHexObj. The inner diameter, material,
    ''' size and type are written only when TransferMSTData is True. Roughness type, value, units
    ''' and database are written on every call.
    ''' </summary>
    Private Sub TransferMSTandFrictionData(ByRef LocalHexObj As CJctHeatExch, Optional ByRef TransferMSTData As Boolean = False)

        If EXE_Mode Then
            On Error Resume Next
        End If

        With LocalHexObj

            If TransferMSTData = True Then
                .TubeID = CommonNumbers.CSingle(TXT_InnerDiameter.Text, False, False)
                .TubeIDUnits = CMB_InnerDiameterUnits.Text

                ' "User specified" and an empty material are both stored as CSTR_None. Only a
                ' material picked from the database is kept by name.
                If Len(CMB_Material.Text()) > 0 And CMB_Material.Text() <> CSTR_UserSpecified Then
                    .TubeMaterial = Trim(CMB_Material.Text())
                Else
                    .TubeMaterial = CSTR_None
                End If

                If Len(CMB_Size.Text()) > 0 Then
                    .TubeSize = Trim(CMB_Size.Text())
                Else
                    .TubeSize = CSTR_None
                End If

                If Len(CMB_Type.Text()) > 0 Then
                    .TubeType = Trim(CMB_Type.Text())
                Else
                    .TubeType = CSTR_None
                End If
            End If

            .RoughnessType = CMB_FrictionType.SelectedItem.Value
            .Roughness = CommonNumbers.CSingle(TXT_Friction.Text, False, False)
            .RoughnessUnits = Trim(CMB_FrictionUnits.Text())

            ' Units are kept only for the two dimensional models, and only when a value was typed.
            ' Relative, Hazen-Williams, friction factor and any other type store CSTR_None units.
            Select Case .RoughnessType
                Case RoughType.rough_ft, RoughType.roughs2ft5
                    If Len(TXT_Friction.Text) = 0 Then
                        .RoughnessUnits = CSTR_None
                    End If

                Case Else
                    .RoughnessUnits = CSTR_None
            End Select

            ' The database name is stored only when the friction database option reads 1 and
            ' IsMSTSelected returns True. Otherwise it is CSTR_None, so a typed roughness is not
            ' tagged with a database.
            If CommonControls.GetOption(FRM_FrictionDatabase, -1) = 1 And IsMSTSelected() Then
                .RoughnessDB = CMB_FrictionDatabase.Text
            Else
                .RoughnessDB = CSTR_None
            End If

        End With

    End Sub

    ''' <summary>
    ''' Sets up the friction inputs for the chosen model. Roughness length uses diameter units and
    ''' roughs2ft5 uses resistance units. Relative, Hazen-Williams and friction factor take a plain
    ''' number. Any other model hides and clears the value.
    ''' </summary>
    Private Sub CMB_FrictionType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FrictionType.SelectedIndexChanged

        Dim pindex As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        If CMB_FrictionType.SelectedIndex < 0 Then Exit Sub
        pindex = CMB_FrictionType.SelectedItem.value
        CMB_FrictionUnits.BindStart()
        Select Case pindex
            Case RoughType.rough_ft, RoughType.roughs2ft5
                TXT_Friction.Visible = True
                CMB_FrictionUnits.Visible = True
                ' A bare "0" is treated as no entry and blanked, so the user starts from an empty
                ' box. Other text is kept across model changes.
                If TXT_Friction.Text = "0" Then
                    TXT_Friction.Text = ""
                End If
                If pindex = RoughType.rough_ft Then
                    Call UNITS.Load_Diameter_Units(CMB_FrictionUnits)
                Else
                    Call UNITS.Load_Resistance_Units(CMB_FrictionUnits)
                End If

            Case RoughType.roughRelative, RoughType.roughHazenWilliams, RoughType.roughFrictionFactor
                TXT_Friction.Visible = True
                If TXT_Friction.Text = "0" Then
                    TXT_Friction.Text = ""
                End If
                CMB_FrictionUnits.Visible = False

            Case Else
                TXT_Friction.Text = ""
                TXT_Friction.Visible = False
                CMB_FrictionUnits.Visible = False
        End Select

        CMB_FrictionUnits.BindEnd()

        ' The highlight refresh runs only while highlighting is on, unlike the secondary heat
        ' transfer handler, which calls it every time.
        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If

        ' Focus moves to the value box for every model except roughs2ft5.
        If pindex <> RoughType.roughs2ft5 Then
            With TXT_Friction
                If .Enabled And .Visible Then .Focus()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Sets the dependent controls for the chosen material. For "User specified" the diameter and
    ''' roughness become manual entries and the database lookup is switched off. Otherwise the size
    ''' list is loaded and a size and type are chosen, which fills the diameter and friction from
    ''' the database.
    ''' </summary>
    Private Sub CMB_Material_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Material.SelectedIndexChanged

        Dim Tstr As String
        Dim lastpipeunit As String
        Dim FoundIt As Boolean

        If EXE_Mode Then
            On Error Resume Next
        End If

        If CMB_Material.SelectedIndex < 0 Then
            Exit Sub
        End If

        If CMB_Material.Text = CSTR_UserSpecified Then
            CMB_Size.BindStart()
            CMB_Size.Enabled = False
            CMB_Type.BindStart()
            CMB_Type.Enabled = False
            LBL_Size.Enabled = False
            LBL_Type.Enabled = False
            OPT_FrictionDatabase_Unspecified.Checked = True
            OPT_FrictionDatabase_Database.Enabled = False
            CMB_FrictionDatabase.Enabled = False
            Call CommonControls.EnableTextBox(TXT_Friction, True, False, False)
            CMB_FrictionUnits.Enabled = True

            Call CommonControls.EnableTextBox(TXT_InnerDiameter, True, False, False)
            TXT_InnerDiameter.Text = ""
            ' The current unit text is saved before the unit list is reloaded, then reselected
            ' when present. For diameter and roughness units alike, the user keeps the same unit
            ' across the switch.
            lastpipeunit = CMB_InnerDiameterUnits.Text
            Call UNITS.Load_Diameter_Units(CMB_InnerDiameterUnits)
            FoundIt = CommonControls.Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, lastpipeunit, False, False, False)


            TXT_Friction.Text = ""
            lastpipeunit = CMB_FrictionUnits.Text
            Call UNITS.Load_Diameter_Units(CMB_FrictionUnits)
            FoundIt = CommonControls.Change_ComboBox_ListIndex(CMB_FrictionUnits, lastpipeunit, False, False, False)


            ' The full friction type list is restored here, in place of the single database entry
            ' set by the friction database handler.
            Call Load_Roughness_Text(CMB_FrictionType)

            CMB_Size.BindEnd()
            CMB_Type.BindEnd()

            If HighlightOn = True Then
                Call ToggleHighlightTwice()
            End If
            Exit Sub


        Else
            OPT_FrictionDatabase_Database.Enabled = True
            CMB_FrictionDatabase.Enabled = True
            LBL_Size.Enabled = True
            CMB_Size.Enabled = True
            ' Type stays disabled until a size is chosen. CMB_Size_SelectedIndexChanged turns it
            ' back on.
            LBL_Type.Enabled = False
            CMB_Type.Enabled = False
            TXT_InnerDiameter.Text = ""

            CMB_InnerDiameterUnits.BindStart()
            Call Load_User_PipeSizes()

            Dim ErrorFlag As Integer = 0
            If CMB_Size.AFTList.Count > 0 Then
                ' This selection change is handled by CMB_Size_SelectedIndexChanged, which fills
                ' CMB_Type. The type count checked just below relies on that list.
                CMB_Size.SelectedIndex = CMB_Size.AFTListGetIndex(1)
            Else
                ErrorFlag = -1
            End If

            If CMB_Type.AFTList.Count > 0 Then
                ' Calls the type handler directly, so the inner diameter and friction are loaded
                ' for whatever type the size handler selected.
                Call CMB_Type_SelectedIndexChanged(CMB_Type, New System.EventArgs())
            Else
                ErrorFlag = -1
            End If

            CMB_InnerDiameterUnits.BindEnd()

            If HighlightOn = True Then
                Call ToggleHighlightTwice()
            End If

            ' When a material has no sizes or no types, a message names the tube stored in
            ' FormJctObj. The material is then set back to "User specified", which re-enters this
            ' handler through its manual-entry branch.
            If ErrorFlag = -1 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Tstr = "Could not find tube material in user database:" & vbCrLf
                Tstr = Tstr & Space(4)
                Tstr = Tstr & FormJctObj.JHeatExch.TubeMaterial & ", " & FormJctObj.JHeatExch.TubeSize & ", " & FormJctObj.JHeatExch.TubeType
                MsgBox(Tstr, MsgBoxStyle.Information, AFTAppName)
                CMB_Material.SelectedIndex = CommonControls.Find_ComboBox_ListIndex(CMB_Material, CSTR_UserSpecified, False, False)
                Exit Sub
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills CMB_Size with the sizes of the selected material. Each item's value is its 1-based
    ''' position in PipeSize, which later handlers use as an index. A material value of zero or less
    ''' adds nothing.
    ''' </summary>
    Private Sub Load_User_PipeSizes()

        Dim i, matID As Integer
        Dim PipeMaterialObj As CPipeMaterial

        If EXE_Mode Then
            On Error Resume Next
        End If

        matID = CMB_Material.SelectedItem.value

        CMB_Size.BindStart()
        If matID > 0 Then
            PipeMaterialObj = PipeMaterialList(matID)
            For i = 1 To PipeMaterialObj.NumSizes
                Call CMB_Size.AFTListAdd(PipeMaterialObj.PipeSize(i).Name, i)
            Next
        End If
        CMB_Size.BindEnd() 'turn off suppression

    End Sub

    ''' <summary>
    ''' Fills CMB_Type with the types for the selected material and size. Each item's value is its
    ''' 1-based position in PipeType. A missing selection counts as zero, so the list stays empty.
    ''' </summary>
    Private Sub Load_User_PipeTypes()

        Dim i, matID, SIndex As Integer
        Dim PipeSizeObj As CPipeSize
        Dim Tstr As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        'find data index for pipe material, size, and type
        If CMB_Material.SelectedIndex >= 0 Then
            matID = CMB_Material.SelectedItem.Value
        End If
        If CMB_Size.SelectedIndex >= 0 Then
            SIndex = CMB_Size.SelectedItem.Value
        End If

        CMB_Type.BindStart()
        If matID > 0 And SIndex > 0 Then
            PipeSizeObj = PipeMaterialList(matID).PipeSize(SIndex)
            For i = 1 To PipeSizeObj.NumTypes
                Call CMB_Type.AFTListAdd(PipeSizeObj.PipeType(i).Name, i)
            Next
        End If

        CMB_Type.BindEnd()

        ' The message appears whenever the list ends up empty, including when material or size was
        ' not selected. The material handler also reports an empty type list, so the user can see
        ' two messages.
        If CMB_Type.AFTList.Count = 0 Then
            Tstr = "Could not find specified custom pipe material size and type in user data file."
            MsgBox(Tstr, MsgBoxStyle.Information, AFTAppName)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the type list for the new size and tries to keep the type the user had. If that type
    ''' is missing and the material is ANSI steel, it falls back to the standard pipe type. Failing
    ''' both, the first entry is chosen.
    ''' </summary>
    Private Sub CMB_Size_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Size.SelectedIndexChanged

        Dim TStr As String
        Dim index As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        If CMB_Size.SelectedIndex < 0 Then Exit Sub
        CMB_Type.Enabled = True
        LBL_Type.Enabled = True
        ' The type name is captured before the reload, because the reload replaces the items and
        ' the old selection with them.
        TStr = CMB_Type.Text
        CMB_Type.BindStart()
        Call Load_User_PipeTypes()
        CMB_Type.BindEnd()
        CMB_Type.AFTListSetSelectedItem(TStr, True)
        index = CommonControls.Find_ComboBox_ListIndex(CMB_Type, TStr, False, False)
        'now check if we just switched from cts to ansi
        If index < 0 And CMB_Material.Text = CSTR_SteelANSI Then
            index = CommonControls.Find_ComboBox_ListIndex(CMB_Type, CSTR_StandardPipe, True, False)
        End If
        ' Index -1 from a failed search becomes 0, the first type. An empty list here makes the
        ' Item lookup fail, which EXE_Mode skips.
        If index < 0 Then index = 0
        ' Setting SelectedItem raises the type handler, which loads the diameter and friction for
        ' the chosen type.
        CMB_Type.SelectedItem = CMB_Type.AFTList.Item(index)

    End Sub

    ''' <summary>
    ''' Loads the database inner diameter for the chosen type, converted to the preferred length
    ''' unit. It then locks the diameter box and reloads the friction data for the new pipe.
    ''' </summary>
    Private Sub CMB_Type_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Type.SelectedIndexChanged

        Dim matID, SId, TID, KK As Integer
        Dim PipeTypeObj As CPipeType
        Dim Tval As Single
        Dim FoundIt As Boolean

        If EXE_Mode Then
            On Error Resume Next
        End If

        If CMB_Type.SelectedIndex < 0 Then Exit Sub
        ' Outside loading, the current friction entries are saved into FormJctObj.JHeatExch first.
        ' The tube fields are not saved, since TransferMSTData defaults to False.
        ' LoadMSTandFrictionData below can then work from the user's latest friction values.
        If Not LoadFlag Then Call TransferMSTandFrictionData(FormJctObj.JHeatExch) 'save what user changed before new pipe data loaded
        matID = CMB_Material.SelectedItem.value
        If CMB_Size.SelectedIndex < 0 Then
            SId = 0
        Else
            SId = CMB_Size.SelectedItem.Value
        End If
        If CMB_Type.SelectedIndex < 0 Then
            TID = 0
        Else
            TID = CMB_Type.SelectedItem.Value
        End If

        If TID > 0 Then
            PipeTypeObj = PipeMaterialList(matID).PipeSize(SId).PipeType(TID)

            TXT_InnerDiameter.Text = ""
            Call UNITS.Load_Diameter_Units(CMB_InnerDiameterUnits)
            FoundIt = CommonControls.Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, ParameterData.PreferredUnits(UnitTypeEnum.unitsLength), False, False, False)

            'convert local database ID to user preferred units
            Tval = PipeTypeObj.ID * Convert_To_Feet(PipeTypeObj.IDUnits) * Convert_From_Feet(ParameterData.PreferredUnits(UnitTypeEnum.unitsLength))
            TXT_InnerDiameter.Text = CommonStrings.ToSTR(Tval)

            ' Skipped while LoadFlag is set, matching the save step above, so loading the form
            ' does not overwrite the data being loaded.
            If Not LoadFlag Then Call LoadMSTandFrictionData(FormJctObj.JHeatExch, False, 1)
            'fill in all friction data for current pipe type
            PipeTypeObj = Nothing
            ' The diameter comes from the database for this type, so the box is locked. Only the
            ' "User specified" material branch unlocks it.
            Call CommonControls.EnableTextBox(TXT_InnerDiameter, False, False, False)
        End If

    End Sub
End Class
