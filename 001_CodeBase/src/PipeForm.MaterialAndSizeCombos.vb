' Keeps the pipe form's dependent controls in step when the user changes friction type, "same as"
' source, insulation count, material, size or the units of the non-cylindrical dimensions. Several
' handlers return early while LoadFlag is set, so they react only to user changes after the form
' has loaded. Material selection drives a chain: it fills the geometry and size lists, selects the
' first size, and then calls CMB_Type's handler directly; the size handler reloads the type list
' and tries to keep the previously shown type. Handlers that change pipe data call
' ToggleHighlightTwice when HighlightOn is set. Option Compare Text makes literal comparisons such
' as "(User Specified)" and the "STD" prefix checks ignore case.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form
    '
    ' ***************************************************************************************
    '	 File:			PipeForm.FRM
    '
    '	 Module:		Arrow
    '
    '	 Description:	Data entry and edit form for Arrow pipe objects.
    '
    ' ***************************************************************************************
    '

    '
    ' ***************************************************************************************
    '
    Private Sub CMB_FrictionType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FrictionType.SelectedIndexChanged
        ' Errors are suppressed only when EXE_Mode is set; otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        '
        '  don't allow updating of form or highlight box if form_load routine is still running
        '
        If LoadFlag Then Exit Sub
        ' With nothing selected, FType stays 0, so an empty selection gets the same layout as type
        ' 0: friction box shown with diameter units.
        Dim FType As Integer
        If CMB_FrictionType.SelectedItem Is Nothing Then
            FType = 0
        Else
            FType = CMB_FrictionType.AFTListSelectedValue()
        End If
        With CMB_FrictionUnits
            .BindStart()
            ' Codes 0 and 10 show the value and a units list (length units for 0, resistance units
            ' for 10), codes 1, 3 and 4 show the value without units, and codes 2 and 5–9 clear
            ' and hide both; any other code leaves visibility as it was. A leftover "0" is blanked
            ' so the user starts with an empty entry.
            Select Case FType
                Case 0
                    TXT_Friction.Visible = True
                    CMB_FrictionUnits.Visible = True
                    If TXT_Friction.Text = "0" Then TXT_Friction.Text = ""
                    Load_Diameter_Units(CMB_FrictionUnits)
                Case 10
                    TXT_Friction.Visible = True
                    CMB_FrictionUnits.Visible = True
                    If TXT_Friction.Text = "0" Then TXT_Friction.Text = ""
                    Load_Resistance_Units(CMB_FrictionUnits)
                Case 1, 3, 4
                    TXT_Friction.Visible = True
                    If TXT_Friction.Text = "0" Then TXT_Friction.Text = ""
                    CMB_FrictionUnits.Visible = False
                Case 2, 5, 6, 7, 8, 9
                    TXT_Friction.Text = ""
                    TXT_Friction.Visible = False
                    CMB_FrictionUnits.Visible = False
            End Select
            .BindEnd()
        End With
        If HighlightOn Then ToggleHighlightTwice()  'toggle highlight since pipe data has changed

        ' Focus moves to the friction box only when it is both enabled and visible, so the hidden
        ' box for codes 5–9 never takes focus.
        If FType <> 2 Then
            With TXT_Friction
                If TXT_Friction.Enabled And TXT_Friction.Visible Then .Focus()
            End With
        End If
    End Sub
    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next

        Dim SameAsParentIndex As Integer

        '
        '  don't proceed with this procedure if form is still loading
        '
        If LoadFlag Then Exit Sub
        '
        '  check validity of name for new pipe object
        '
        Dim PipeName As String = CMB_SameAs.Text
        ' The Leave handler sets SelectedIndex to -1, which can raise this event again; exiting on
        ' empty text stops SelectedItem, which is then Nothing, from being read below.
        If Len(PipeName) = 0 Then Exit Sub

        ' Parent entries are told apart by item name, and their value is the parent index. Other
        ' entries carry the pipe index as value.
        If CMB_SameAs.SelectedItem.name = "Parent Pipe Data" Then
            SameAsParentIndex = CMB_SameAs.AFTListSelectedValue
            CopyParentData(SameAsParentIndex)
        Else
            Dim PipeIndex As Integer = CMB_SameAs.AFTListSelectedValue
            ' PipeTag is read before the self-check; choosing the pipe being edited exits without
            ' copying anything.
            Dim PipeTag As Integer = PipeObj(PipeIndex).Number
            If PipeIndex = CurrentPipeIndex Then Exit Sub            'don't copy current pipe data
            CopyOtherPipe(PipeIndex, PipeTag)
        End If
        If HighlightOn Then ToggleHighlightTwice()   'reset highlight
    End Sub
    Private Sub CMB_SameAs_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.Leave
        ' Clearing the selection on leave lets the same entry be chosen again later and still
        ' raise SelectedIndexChanged, giving a fresh copy.
        CMB_SameAs.SelectedIndex = -1
    End Sub
    Private Sub CMB_NumInsulations_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_NumInsulations.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next 'MODIFIED 9.1.03 SO THAT COMBOBOX VALUES CAN BE RESIZED

        Dim I As Integer
        ' Nothing selected leaves the grid rows as they are.
        If CMB_NumInsulations.SelectedItem Is Nothing Then Exit Sub
        With CMB_NumInsulations
            Select Case .AFTListSelectedValue()
                Case 0, 1, 2, 3          'allow upto three additional (external) insulations
                    For I = 3 To 5
                        GRD_HeatTransfer.RowData(I) = 0
                        ' Values 0–3 show the first N rows, all external. For N=2, rows 3 and 4
                        ' pass (0 and 1 are below 2) and stay visible and checked, while row 5
                        ' (2>=2) is hidden and unchecked. N=0 hides all three.
                        If (I - 3 >= .AFTListSelectedValue) Then            'set I at a 3 row base in order to match Grid Index
                            GRD_HeatTransfer.RowHidden(I) = True
                            GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexUnchecked
                        Else
                            GRD_HeatTransfer.RowHidden(I) = False
                            GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked
                        End If
                    Next I
                    LBL_InternalInsulation.Visible = False
                Case 4, 5, 6                 'one additional (internal) insulation
                    For I = 3 To 5
                        ' Values 4, 5 and 6 mark 1, 2 or 3 leading rows as internal, and the
                        ' visibility test below shows value-3 rows. For 5, rows 3 and 4 are
                        ' internal and shown, and row 5 is external and hidden; for 6, all three
                        ' are internal and shown.
                        If .AFTListSelectedValue = 4 Then
                            If I = 3 Then
                                GRD_HeatTransfer.RowData(I) = -1
                            Else
                                GRD_HeatTransfer.RowData(I) = 0
                            End If
                        ElseIf .AFTListSelectedValue = 5 Then
                            If I < 5 Then
                                GRD_HeatTransfer.RowData(I) = -1
                            Else
                                GRD_HeatTransfer.RowData(I) = 0
                            End If
                        Else
                            GRD_HeatTransfer.RowData(I) = -1
                        End If
                        If (I - 3 >= .AFTListSelectedValue - 3) Then            'set I at a 3 row base in order to match Grid Index
                            GRD_HeatTransfer.RowHidden(I) = True
                            GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexUnchecked
                        Else
                            GRD_HeatTransfer.RowHidden(I) = False
                            GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked
                        End If
                    Next I
                    ' The internal-insulation label is shown for every value from 4 to 9, where at
                    ' least row 3 is internal, and hidden for 0–3.
                    LBL_InternalInsulation.Visible = True
                ' Row 3 is internal and row 4 external, both shown; row 5 is hidden.
                Case 7                        'two additional (internal & external) insulation
                    For I = 3 To 5
                        If I = 5 Then
                            GRD_HeatTransfer.RowData(I) = 0
                            GRD_HeatTransfer.RowHidden(I) = True
                            GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexUnchecked
                        Else
                            If I = 3 Then
                                GRD_HeatTransfer.RowData(I) = -1
                            Else
                                GRD_HeatTransfer.RowData(I) = 0
                            End If
                            GRD_HeatTransfer.RowHidden(I) = False
                            GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked
                        End If
                    Next I
                    LBL_InternalInsulation.Visible = True
                ' All three rows are shown: rows 3 and 4 internal, row 5 external.
                Case 8
                    For I = 3 To 5
                        If I <= 4 Then
                            GRD_HeatTransfer.RowData(I) = -1
                        Else
                            GRD_HeatTransfer.RowData(I) = 0
                        End If
                        GRD_HeatTransfer.RowHidden(I) = False
                        GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked
                    Next I
                    LBL_InternalInsulation.Visible = True
                ' All three rows are shown: row 3 internal, rows 4 and 5 external.
                Case 9
                    For I = 3 To 5
                        If I = 3 Then
                            GRD_HeatTransfer.RowData(I) = -1
                        Else
                            GRD_HeatTransfer.RowData(I) = 0
                        End If
                        GRD_HeatTransfer.RowHidden(I) = False
                        GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked
                    Next I
                    LBL_InternalInsulation.Visible = True
            End Select
        End With
        '
        '  replace row lable with actual insulation indexes
        '
        With GRD_HeatTransfer
            ' Hidden rows get labels too, so a row that becomes visible later already reads
            ' correctly, for example "Insulation #1 (internal)" for row 3 with RowData -1.
            For I = 3 To 5
                If .RowData(I) = -1 Then
                    .TextMatrix(I, 0) = "Insulation #" & ToSTR(I - 3 + 1) & " (internal)"
                Else
                    .TextMatrix(I, 0) = "Insulation #" & ToSTR(I - 3 + 1) & " (external)"
                End If
            Next I
        End With
        ' The label is placed 6 units below the grid's current bottom edge; after that the grid
        ' layout, colours and heat-transfer combo indices are refreshed for the new row set.
        LBL_InternalInsulation.Top = GRD_HeatTransfer.Top + GRD_HeatTransfer.Height + 6
        SizeGrid()
        GRD_HeatTransfer.Refresh()
        SetGridBackColors()  'modified 12/23/99 so that colors get set for beta release 23
        SetHTComboBoxIndices()
    End Sub
    Private Sub CMB_TAmbUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_TAmbUnits.SelectedIndexChanged
        Dim TempBool As Boolean

        ' For heat-transfer models 3 and 4, the ambient temperature is not checked against the
        ' newly chosen units; every other model runs CheckSpecWinTemperature on TXT_TAmb.
        Select Case CMB_HeatTransferModel.AFTListSelectedValue
            Case 3, 4
            Case Else
                CheckSpecWinTemperature(TXT_TAmb, CMB_TAmbUnits, TempBool)
        End Select
    End Sub
    Private Sub CMB_ThicknessUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ThicknessUnits.SelectedIndexChanged
        ' Thickness values in the heat-transfer grid are updated only after loading has finished.
        If Not LoadFlag Then UpdateHTGridThickness()
    End Sub
    Private Sub CMB_Material_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Material.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next

        Dim IsFeet As Boolean
        Dim MaterialIndex As Integer
        Dim NewMessage As String
        Dim TempIndex As Integer
        Dim TempText As String


        If CMB_Material.SelectedItem Is Nothing Then Exit Sub
        ' The user-specified branch empties and disables the size and type lists and forces
        ' unspecified friction with the database option disabled. It opens the diameter, friction
        ' and non-cylinder boxes for entry; wall thickness, modulus and Poisson ratio are enabled
        ' only when option FRM_Wavespeed is 1.
        If CMB_Material.Text = "(User Specified)" Then
            CMB_Size.BindStart()
            CMB_Size.BindEnd()
            CMB_Type.BindStart()
            CMB_Type.BindEnd()
            CMB_Size.Enabled = False
            CMB_Type.Enabled = False
            LBL_Size.Enabled = False
            LBL_Type.Enabled = False
            OPT_FrictionDatabase_Unspecified.Checked = True
            OPT_FrictionDatabase_Database.Enabled = False
            CMB_FrictionDatabase.Enabled = False
            EnableTextBox(TXT_Friction, True, False, False)                'enable friction box for data entry
            CMB_FrictionUnits.Enabled = True
            TXT_WallThickness.Text = ""
            TXT_ModulusElasticity.Text = ""
            TXT_PoissonRatio.Text = ""
            EnableTextBox(TXT_InnerDiameter, True, False, False)
            EnableTextBox(TXT_NonCylinder1, True, False, False)
            EnableTextBox(TXT_NonCylinder2, True, False, False)
            If GetOption(FRM_Wavespeed, -1) = 1 Then

                EnableTextBox(TXT_WallThickness, True, False, False)
                EnableTextBox(TXT_ModulusElasticity, True, False, False)
                EnableTextBox(TXT_PoissonRatio, True, False, False)
            Else
                EnableTextBox(TXT_WallThickness, False, False, False)
                EnableTextBox(TXT_ModulusElasticity, False, False, False)
                EnableTextBox(TXT_PoissonRatio, False, False, False)
            End If

            LoadPipeGeometries(CMB_Geometry)
            TXT_InnerDiameter.Text = ""
            ' The current unit text is saved before the list is reloaded and then reselected by
            ' text, so the user's unit choice survives the reload.
            TempText = CMB_InnerDiameterUnits.Text
            Load_Diameter_Units(CMB_InnerDiameterUnits)
            IsFeet = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, TempText, False, False, False)               'reset length units, if necessary

            TXT_Friction.Text = ""
            TempText = CMB_FrictionUnits.Text
            Load_Diameter_Units(CMB_FrictionUnits)
            IsFeet = Change_ComboBox_ListIndex(CMB_FrictionUnits, TempText, False, False, False)               'reset length units, if necessary
            Load_Roughness_Text(CMB_FrictionType)            'modified 12/23/2002 for 6.0
            If HighlightOn Then ToggleHighlightTwice() 'toggle highlight since pipe data has changed

            ' Returning here keeps the database branch below from re-enabling the friction
            ' database controls.
            Exit Sub
        End If
        OPT_FrictionDatabase_Database.Enabled = True
        CMB_FrictionDatabase.Enabled = True
        MaterialIndex = CMB_Material.AFTListSelectedValue
        ' Only a positive index loads the material's single geometry into the geometry list and
        ' selects it; otherwise the geometry list is left untouched.
        If MaterialIndex > 0 Then
            With CMB_Geometry
                .BindStart()
                .AFTListAdd(GeometryText(PipeMaterialList(MaterialIndex).Geometry), _
                            PipeMaterialList(MaterialIndex).Geometry)
                .BindEnd()
                CMB_Geometry.AFTListSetSelectedItem(PipeMaterialList(MaterialIndex).Geometry, True)
            End With
        End If
        LBL_Size.Enabled = True
        CMB_Size.Enabled = True
        ' Type stays disabled here; CMB_Size's handler enables it once a size is selected.
        LBL_Type.Enabled = False
        CMB_Type.Enabled = False
        TXT_InnerDiameter.Text = ""
        CMB_InnerDiameterUnits.BindStart()
        CMB_InnerDiameterUnits.BindEnd()
        Load_User_PipeSizes()
        ' TempIndex stays 0 only if both the size and type lists have items; -1 flags that the
        ' stored pipe was not found in the database.
        TempIndex = 0
        If CMB_Size.AFTList.Count > 0 Then
            CMB_Size.SelectedItem = CMB_Size.AFTList(0)
        Else
            TempIndex = -1
        End If

        If CMB_Type.AFTList.Count > 0 Then
            ' The type handler is called directly, with the type combo as sender, so the chosen
            ' type's data is applied even if selecting the size raised no event.
            CMB_Type_SelectedIndexChanged(CMB_Type, New System.EventArgs())
        Else
            TempIndex = -1
        End If
        If HighlightOn Then ToggleHighlightTwice()  'toggle highlight since pipe data has changed
        ' The warning appears only when the lookup failed and the form's pipe had a real material,
        ' size and type (none equal to "None"). The cursor is reset first, and the material then
        ' falls back to "(User Specified)", which takes the branch above when this handler runs
        ' for it.
        If (TempIndex = -1) And Not (FormPipeObj.Material = "None" Or _
                                     FormPipeObj.Size = "None" Or _
                                     FormPipeObj.MaterialType = "None") Then
            Windows.Forms.Cursor.Current = Cursors.Default
            NewMessage = "Could not find pipe material in user database:" & vbCrLf
            NewMessage &= Space(4) & FormPipeObj.Material & ", " & FormPipeObj.Size & ", " & _
                          FormPipeObj.MaterialType
            MsgBox(NewMessage, MsgBoxStyle.Information, AFTAppName)
            CMB_Material.SelectedIndex = Find_ComboBox_ListIndex(CMB_Material, "(User Specified)", False, False)
        End If
    End Sub
    Private Sub CMB_NonCylinder1Units_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_NonCylinder1Units.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next

        Dim NewsValue As Single
        Dim NewUnitText As String
        Dim OldsValue As Single
        Dim OldUnitText As String
        Dim TempBox As AFTComboBox
        '
        '  if number is blank, then quit processing this procedure
        '
        TempBox = CMB_NonCylinder1Units
        ' A blank value skips conversion but still reaches exit_the_sub, so the new unit is
        ' recorded and the hydraulic diameter is recomputed.
        If Len(TXT_NonCylinder1.Text) = 0 Then
            GoTo exit_the_sub
        End If

        ' Conversion is also skipped when IsMSTSelected returns False.
        If Not IsMSTSelected() Then GoTo exit_the_sub
        '
        '  Get value and unit for TempBox
        '
        NewUnitText = TempBox.Text
        ' Tag holds the unit text in force before this change.
        OldUnitText = TempBox.Tag
        OldsValue = [CSingle](TXT_NonCylinder1.Text, False, False)
        If Len(OldUnitText) > 0 And Len(NewUnitText) > 0 Then
            ' The value is converted through feet: a value of 6 whose old unit has a to-feet
            ' factor of 1/12, moved to a unit whose from-feet factor is 1, becomes 0.5.
            NewsValue = OldsValue * Convert_To_Feet(OldUnitText) * Convert_From_Feet(NewUnitText)
            TXT_NonCylinder1.Text = ToSTR(NewsValue)
        Else
            ' If either unit text is empty, for example before Tag has been set, the value is
            ' cleared rather than converted with an unknown factor.
            TXT_NonCylinder1.Text = ""
        End If

exit_the_sub:
        ' Tag is updated on every path, so the next change converts from this unit.
        TempBox.Tag = TempBox.Text
        UpdateHydraulicDiameter()
    End Sub
    ''' <summary>
    ''' Mirrors the first non-cylinder handler for the second dimension, keeping its own previous
    ''' unit in CMB_NonCylinder2Units.Tag.
    ''' </summary>
    Private Sub CMB_NonCylinder2Units_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_NonCylinder2Units.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next

        Dim NewsValue As Single
        Dim NewUnitText As String
        Dim OldsValue As Single
        Dim OldUnitText As String
        Dim TempBox As AFTComboBox
        '
        '  if number is blank, then quit processing this procedure
        '
        TempBox = CMB_NonCylinder2Units
        If Len(TXT_NonCylinder2.Text) = 0 Then
            GoTo exit_the_sub
        End If

        If Not IsMSTSelected() Then GoTo exit_the_sub
        '
        '  Get value and unit for TempBox
        '
        NewUnitText = TempBox.Text
        OldUnitText = TempBox.Tag
        OldsValue = [CSingle](TXT_NonCylinder2.Text, False, False)
        If Len(OldUnitText) > 0 And Len(NewUnitText) > 0 Then
            NewsValue = OldsValue * Convert_To_Feet(OldUnitText) * Convert_From_Feet(NewUnitText)
            TXT_NonCylinder2.Text = ToSTR(NewsValue)
        Else
            TXT_NonCylinder2.Text = ""
        End If

exit_the_sub:
        TempBox.Tag = TempBox.Text
        UpdateHydraulicDiameter()

    End Sub
    Private Sub CMB_PipeThickness_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_PipeThickness.SelectedIndexChanged
        ' The sample line's height follows the thickness chosen, read from the combo text with
        ' CInteger.
        Lin_Sample.Height = CInteger(CMB_PipeThickness.Text, False)
    End Sub
    Private Sub CMB_Size_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Size.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next

        Dim NewIndex As Integer
        Dim PipeStandard As Boolean
        Dim PipeExtraStrong As Boolean
        Dim PipeDoubleXS As Boolean
        Const STDText As String = "STD"
        Const XSText As String = "XS"
        Const XXSText As String = "XXS"
        Dim SelectedText As String
        '
        '  reload all pipe types (to show all types and override type restrictions from Sched)
        '
        CMB_Type.Enabled = True
        LBL_Type.Enabled = True
        ' The previous type text is captured before Load_User_PipeTypes replaces the list, so it
        ' can be looked up again afterwards.
        SelectedText = CMB_Type.Text
        PipeStandard = False
        PipeExtraStrong = False
        PipeDoubleXS = False
        ' For "Steel - ANSI", a previous type beginning with STD, XS or XXS is remembered by that
        ' short text, so the same family can be found in the new size's list even if the full text
        ' differs.
        If CMB_Material.Text = "Steel - ANSI" Then
            If Strings.Left(SelectedText, Len(STDText)) = STDText Then
                PipeStandard = True                                        'so that STD type can be reselected in combobox
            ElseIf Strings.Left(SelectedText, Len(XSText)) = XSText Then
                PipeExtraStrong = True                                     'so that XS type can be reselected in combobox
            ElseIf Strings.Left(SelectedText, Len(XXSText)) = XXSText Then
                PipeDoubleXS = True                                        'so that XXS type can be reselected in combobox
            End If
        End If
        Load_User_PipeTypes()
        With CMB_Type
            If PipeStandard Then
                NewIndex = Find_ComboBox_ListIndex(CMB_Type, STDText, True, False)
            ElseIf PipeExtraStrong Then
                NewIndex = Find_ComboBox_ListIndex(CMB_Type, XSText, True, False)
            ElseIf PipeDoubleXS Then
                NewIndex = Find_ComboBox_ListIndex(CMB_Type, XXSText, True, False)
            Else
                ' Other materials and other types are searched again by their full previous text.
                NewIndex = Find_ComboBox_ListIndex(CMB_Type, SelectedText, False, False)
            End If
            If NewIndex >= 0 Then
                .SelectedItem = .AFTList(NewIndex)
            Else
                '
                '  if this is a standard ANSI pipe & all else fails, then select STD Pipe
                '
                If Not .SelectedItem Is Nothing And CMB_Material.Text = "Steel - ANSI" Then
                    NewIndex = Find_ComboBox_ListIndex(CMB_Type, STDText, True, False)
                    If NewIndex >= 0 Then .SelectedItem = .AFTList(NewIndex)
                End If
            End If
            ' As a last fallback the first type is selected; an empty list leaves no type
            ' selected.
            If .SelectedItem Is Nothing And .AFTList.Count > 0 Then   'all else fails, select first item in list
                .SelectedItem = .AFTList(0)
            End If
        End With
    End Sub
End Class
