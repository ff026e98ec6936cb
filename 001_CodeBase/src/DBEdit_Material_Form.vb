' Lets the user edit or add one pipe material, size or type entry, with its geometry, diameters,
' wall thickness, friction model and insulation. SetupMSTEdit must run before the form loads: it
' stores the edit mode and fills the combo lists. The Load handler then calls
' EnableNameFormControls with LoadFlag set, which enables only the fields for that mode and
' replays the geometry handler; changes to non-circular inputs recompute the hydraulic diameter.
' BTN_OK checks only the fields whose labels are enabled, and BuildMSTDataString turns the
' controls into one separator-delimited record with blank placeholders for sections that were not
' requested.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Partial Friend Class DBEdit_Material_Form
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Edit modes stored in editModeForm and passed as MSTFlag. Their order matters because
    ''' EnableNameFormControls tests editModeForm &lt; editall. The first six values (editMaterial
    ''' through editInsulation) take the single-section branch, and editNewSize and editNewType are
    ''' added to it by name. editall and editNewMaterial fall outside it, so inserting or reordering
    ''' members changes which controls get enabled.
    ''' </summary>
    Private Enum editEnum
        editMaterial
        EditSize
        EditType
        editDiameter
        editFriction
        editInsulation
        editall
        editNewMaterial
        editNewSize
        editNewType
    End Enum
	''' <summary>
	''' Current editEnum value, set only by SetupMSTEdit and read by EnableNameFormControls and the
	''' Activated handler.
	''' </summary>
	Dim editModeForm As Integer
	''' <summary>
	''' LoadUnitsAndControls resets this to -1, so a caller must assign it after SetupMSTEdit. A
	''' negative value becomes pggCircular in EnableNameFormControls. In editDiameter mode it is
	''' used as a list position (SelectedIndex), not as a geometry value.
	''' </summary>
	Friend Geometry As Integer
	''' <summary>
	''' True only while MatNameForm_Load runs EnableNameFormControls.
	''' CMB_Geometry_SelectedIndexChanged checks it so that replaying the geometry setup during load
	''' neither blanks the non-cylinder boxes nor reloads their unit lists.
	''' </summary>
	Dim LoadFlag As Boolean = False
    ''' <summary>
    ''' Builds the record field by field with a fixed layout. Sections not requested become empty
    ''' fields, so positions stay stable for every flag combination except geometry. Example:
    ''' MSTFlag -1, all Get flags False, circular geometry gives 14 fields: geometry, material,
    ''' size, type, four empty fields, the friction data field, then "", "0", "1", "", "0". Any
    ''' other geometry adds four empty fields after the friction data field, giving 18. The ByRef
    ''' parameters are only read.
    ''' </summary>
    Friend Function BuildMSTDataString(Optional ByRef MSTFlag As Integer = -1, Optional ByRef GetDiameter As Boolean = False, Optional ByRef GetFriction As Boolean = False, Optional ByRef GetInsulation As Boolean = False) As String
        ' Named True so the Boolean Select Case blocks below read as False/GetData branches.
        Const GetData As Boolean = True
        Dim sepChar As String
        Dim DataString As String
        sepChar = CommonStrings.GetSepTypeCharacter(GlobalDeclarations.sepTypeEnum.SepTypeComma)

        ' The first field is the selected geometry value; getGeometryIndex falls back to
        ' pggCircular when nothing is selected.
        DataString = CommonStrings.ToSTR(getGeometryIndex)
        DataString = DataString & sepChar & CommonStrings.Clean_String(TXT_Material.Text)
        Dim verID As Integer
        ' Size text is written only for -1, EditSize and EditType. Every other flag, including
        ' editNewSize, gets an empty field in the same position.
        Select Case MSTFlag
            Case -1, editEnum.EditSize, editEnum.EditType
                DataString = DataString & sepChar & CommonStrings.Clean_String(TXT_Size.Text)
            Case Else
                DataString = DataString & sepChar
        End Select
        ' Type text is written only for -1 and EditType; other flags leave an empty field so later
        ' positions do not shift.
        Select Case MSTFlag
            Case -1, editEnum.EditType
                DataString = DataString & sepChar & CommonStrings.Clean_String(TXT_Type.Text)
            Case Else
                DataString = DataString & sepChar
        End Select
        ' Diameter and its unit form two fields; when GetDiameter is False both are empty.
        Select Case GetDiameter
            Case False
                DataString = DataString & sepChar & sepChar
            Case GetData
                DataString = DataString & sepChar & CommonStrings.Clean_String(CommonNumbers.CDecimalWrite(TXT_InnerDiameter.Text))
                DataString = DataString & sepChar & CMB_InnerDiameterUnits.Text
        End Select
        ' Wall thickness is also gated by GetDiameter. A blank thickness box produces the same two
        ' empty fields as not asking for it.
        Select Case GetDiameter
            Case False
                DataString = DataString & sepChar & sepChar
            Case GetData
                If (Not String.IsNullOrEmpty(TXT_WallThickness.Text)) Then
                    DataString = DataString & sepChar & CommonStrings.Clean_String(CommonNumbers.CDecimalWrite(TXT_WallThickness.Text))
                    DataString = DataString & sepChar & CMB_WallThicknessUnits.Text
                Else
                    DataString = DataString & sepChar & sepChar
                End If
        End Select
        ' Written for every call regardless of the Get flags, taken from Pipe_Mod for the current
        ' geometry value.
        DataString = DataString & sepChar & CommonStrings.ToSTR(Pipe_Mod.MSTFrictionDataField(getGeometryIndex))
        ' The circular case appends nothing, which is why circular records are four fields
        ' shorter. A reader of the string must use the first field to know which layout follows.
        Select Case getGeometryIndex()
            Case PipeGeometry.pggCircular
            Case Else
                Select Case GetDiameter
                    Case False
                        DataString = DataString & sepChar & sepChar & sepChar & sepChar
                    Case GetData
                        DataString = DataString & sepChar & CommonStrings.Clean_String(CommonNumbers.CDecimalWrite(TXT_NonCylinder1.Text))
                        DataString = DataString & sepChar & CMB_NonCylinder1Units.Text
                        DataString = DataString & sepChar & CommonStrings.Clean_String(CommonNumbers.CDecimalWrite(TXT_NonCylinder2.Text))
                        DataString = DataString & sepChar & CMB_NonCylinder2Units.Text
                End Select
        End Select
        ' The friction section always starts with an empty field. The next field is "0" when no
        ' friction data follows, or "1" followed by description, model value, roughness and
        ' roughness unit.
        Select Case GetFriction
            Case False
                DataString = DataString & sepChar
                DataString = DataString & sepChar & "0"
            Case GetData
                DataString = DataString & sepChar
                DataString = DataString & sepChar & "1"
                DataString = DataString & sepChar & CommonStrings.Clean_String(TXT_FrictionDescription.Text)
                DataString = DataString & sepChar & CommonStrings.ToSTR(CMB_RoughnessType.AFTListSelectedValue())
                DataString = DataString & sepChar & CommonStrings.Clean_String(CommonNumbers.CDecimalWrite(TXT_Roughness.Text))
                DataString = DataString & sepChar & CMB_RoughnessUnits.Text
        End Select
        ' The insulation section is "1", empty, "0" when not requested. When requested it becomes
        ' version, empty, "1" plus description, database name, thickness and thickness unit.
        Select Case GetInsulation
            Case False
                DataString = DataString & sepChar & "1"
                DataString = DataString & sepChar
                DataString = DataString & sepChar & "0"
            Case GetData
                ' The selected value is used as an index into CustomInsulationObj;
                ' LoadInsulationData gives items the values 1 through NumCustomInsulations. With
                ' an empty list the version defaults to 1.
                With CMB_InsulationDatabase
                    If .Items.Count > 0 Then
                        verID = ComponentData.CustomInsulationObj(CMB_InsulationDatabase.AFTListSelectedValue()).Version
                    Else
                        verID = 1
                    End If
                End With

                DataString = DataString & sepChar & CommonStrings.ToSTR(verID)
                DataString = DataString & sepChar
                DataString = DataString & sepChar & "1"
                DataString = DataString & sepChar & CommonStrings.Clean_String(TXT_InsulationDescription.Text)
                DataString = DataString & sepChar & CMB_InsulationDatabase.Text
                DataString = DataString & sepChar & CommonStrings.Clean_String(CommonNumbers.CDecimalWrite(TXT_InsulationThickness.Text))
                DataString = DataString & sepChar & CMB_InsulationThicknessUnits.Text
        End Select
        BuildMSTDataString = DataString
    End Function
    ''' <summary>
    ''' Blanks five of the entry boxes before returning Cancel; the wall thickness, non-cylinder,
    ''' friction description and insulation boxes keep their text.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal EventSender As System.Object, ByVal EventArgs As System.EventArgs) Handles BTN_Cancel.Click
        TXT_Material.Text = ""
        TXT_Size.Text = ""
        TXT_Type.Text = ""
        TXT_InnerDiameter.Text = ""
        TXT_Roughness.Text = ""
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure. Each failure shows a message,
    ''' focuses the offending box if it is enabled and visible, and exits with the dialog still
    ''' open. A field is checked only when its label is enabled, so the labels set by
    ''' EnableNameFormControls decide which rules apply in each mode. When EXE_Mode is True, runtime
    ''' errors here continue at the next statement.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal EventSender As System.Object, ByVal EventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim ErrorMessage As String
        Dim IsValidData As Boolean
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        IsValidData = True
        ErrorMessage = ""
        If (String.IsNullOrWhiteSpace(TXT_Material.Text) And LBL_Material.Enabled = True) Then
            IsValidData = False
            ErrorMessage = "No Material name was entered."
            ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            With TXT_Material
                If .Enabled = True And .Visible = True Then
                    .Focus()
                End If
            End With
            Exit Sub
        End If
        If (String.IsNullOrWhiteSpace(TXT_Size.Text) And LBL_Size.Enabled = True) Then
            IsValidData = False
            ErrorMessage = "No Size name was entered."
            ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            With TXT_Size
                If .Enabled = True And .Visible = True Then
                    .Focus()
                End If
            End With
            Exit Sub
        End If
        If (String.IsNullOrWhiteSpace(TXT_Type.Text) And LBL_Type.Enabled = True) Then
            IsValidData = False
            ErrorMessage = "No Type name was entered."
            ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            With TXT_Type
                If .Enabled = True And .Visible = True Then
                    .Focus()
                End If
            End With
            Exit Sub
        End If
        ' The diameter must be present and greater than zero. For example "0" or "-2" fails, and
        ' the bad text is cleared before focusing.
        If (LBL_InnerDiameter.Enabled = True AndAlso (String.IsNullOrWhiteSpace(TXT_InnerDiameter.Text) OrElse CSingle(TXT_InnerDiameter.Text) <= 0)) Then
            IsValidData = False
            ErrorMessage = "A valid Diameter was not entered."
            ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            If Not String.IsNullOrWhiteSpace(TXT_InnerDiameter.Text) Then
                TXT_InnerDiameter.Text = ""
            End If
            With TXT_InnerDiameter
                If .Enabled = True And .Visible = True Then
                    .Focus()
                End If
            End With
            Exit Sub
        End If
        ' Wall thickness is optional: blank passes, and only a non-blank value of zero or less is
        ' rejected.
        If (Not String.IsNullOrWhiteSpace(TXT_WallThickness.Text) AndAlso CSingle(TXT_WallThickness.Text) <= 0 AndAlso LBL_WallThickness.Enabled = True) Then
            IsValidData = False
            ErrorMessage = "Valid Wall Thickness was not entered."
            ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            If Not String.IsNullOrWhiteSpace(TXT_WallThickness.Text) Then
                TXT_WallThickness.Text = ""
            End If
            With TXT_WallThickness
                If .Enabled = True And .Visible = True Then
                    .Focus()
                End If
            End With
            Exit Sub
        End If
        ' Only negative roughness is rejected here, so zero passes. Blank roughness is handled
        ' further down, depending on the friction model.
        If (LBL_Roughness.Enabled = True AndAlso Not String.IsNullOrWhiteSpace(TXT_Roughness.Text) AndAlso CSingle(TXT_Roughness.Text) < 0) Then
            IsValidData = False
            ErrorMessage = "Valid Roughness was not entered."
            ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            If Not String.IsNullOrWhiteSpace(TXT_Roughness.Text) Then
                TXT_Roughness.Text = ""
            End If
            With TXT_Roughness
                If .Enabled = True And .Visible = True Then
                    .Focus()
                End If
            End With
            Exit Sub
        End If
        If (String.IsNullOrWhiteSpace(TXT_FrictionDescription.Text) And LBL_FrictionDescription.Enabled = True) Then
            IsValidData = False
            ErrorMessage = "No Friction Data Set Description was entered."
            ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            With TXT_FrictionDescription
                If .Enabled = True And .Visible = True Then
                    .Focus()
                End If
            End With
            Exit Sub
        End If
        ' Blank roughness fails only for models 0, 1, 3, 4 and 10, the same models for which
        ' CMB_RoughnessType_SelectedIndexChanged shows the roughness box. The other models hide
        ' and clear it, so blank is expected for them.
        If (String.IsNullOrWhiteSpace(TXT_Roughness.Text) And LBL_Roughness.Enabled = True) Then
            Select Case CMB_RoughnessType.AFTListSelectedValue()
                Case 0, 1, 3, 4, 10
                    IsValidData = False
                    ErrorMessage = "No Friction Value data was entered."
                    ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    With TXT_Roughness
                        If .Enabled = True And .Visible = True Then
                            .Focus()
                        End If
                    End With
                    Exit Sub
            End Select
        End If
        ' The duplicate-name check applies only when the material label is enabled, which
        ' EnableNameFormControls does only in editMaterial mode. An index above zero counts as an
        ' existing name; the whole text is then selected for retyping.
        If LBL_Material.Enabled Then
            If DBCustom_Mod.GetMatNameIndex(TXT_Material.Text) > 0 Then
                IsValidData = False
                ErrorMessage = "'" & TXT_Material.Text & "' is already in use as a Pipe Material Name. Please specify a different Name."
                ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                With TXT_Material
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                    If .Enabled = True And .Visible = True Then
                        .Focus()
                    End If
                End With
                Exit Sub
            End If
        End If
        If IsValidData Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Runs when the diameter unit changes. First, for geometry value 3 with both boxes filled, it
    ''' compares the inner diameter with NonCylinder1 after converting both to feet, and clears the
    ''' diameter if it is not smaller. Then, for geometry values 1, 2 and 4, it rescales the typed
    ''' number from the previous unit, which is kept in Tag, to the new one. Tag is updated on every
    ''' call, so each change converts from the unit chosen just before.
    ''' </summary>
    Private Sub CMB_InnerDiameterUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_InnerDiameterUnits.SelectedIndexChanged
        Dim SIUnit As Single
        Dim CurrentUnit As String
        Dim UnitFactor As String
        Dim SIDiameter As Single
        Dim ErrorMessage As String
        If EXE_Mode Then
            On Error Resume Next
        End If
        If getGeometryIndex() = 3 And Not String.IsNullOrEmpty(TXT_NonCylinder1.Text) And Not String.IsNullOrEmpty(TXT_InnerDiameter.Text) Then
            If (Units_Mod.Convert_To_Feet(CMB_InnerDiameterUnits.Text) * CSingle(TXT_InnerDiameter.Text)) >= Units_Mod.Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text) Then
                ErrorMessage = "A tube diameter greater than a coil diameter is not physically meaningful. Please select a tube diameter that is smaller than the coil diameter."
                Call ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                With TXT_InnerDiameter
                    .Text = ""
                    If .Visible And .Enabled Then
                        .Focus()
                    End If
                End With
            End If
        End If
        With CMB_InnerDiameterUnits
            If Not String.IsNullOrEmpty(TXT_InnerDiameter.Text) Then
                If getGeometryIndex() = 1 Or getGeometryIndex() = 2 Or getGeometryIndex() = 4 Then
                    CurrentUnit = .Text
                    UnitFactor = CStr(.Tag)
                    SIDiameter = CSingle(TXT_InnerDiameter.Text)
                    If Not String.IsNullOrEmpty(UnitFactor) And Not String.IsNullOrEmpty(CurrentUnit) Then
                        ' new value = old value × Convert_To_Feet(previous unit) ×
                        ' Convert_From_Feet(new unit). For example, if those factors are 0.5 and
                        ' 3, a value of 4 becomes 6. With no previous unit in Tag, the diameter is
                        ' cleared instead of converted.
                        SIUnit = SIDiameter * Units_Mod.Convert_To_Feet(UnitFactor) * Units_Mod.Convert_From_Feet(CurrentUnit)
                        TXT_InnerDiameter.Text = CommonStrings.ToSTR(SIUnit)
                    Else
                        TXT_InnerDiameter.Text = ""
                    End If
                End If
            End If
            .Tag = .Text
        End With
    End Sub
    ''' <summary>
    ''' Reconfigures the dimension inputs for the selected geometry. The first Select Case sets
    ''' which non-cylinder boxes are usable: none for circular, only the first for coil, both
    ''' otherwise. The second Select Case sets labels and unit lists. It enables the inner diameter
    ''' box only for circular and coil; for the other geometries the diameter is computed by
    ''' UpdateHydraulicDiameter. EnableNameFormControls also calls this directly with Nothing
    ''' arguments.
    ''' </summary>
    Private Sub CMB_Geometry_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Geometry.SelectedIndexChanged
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Outside loading, switching geometry discards the old non-cylinder values, since their
        ' meaning and units differ per geometry. During load they are kept so preset values
        ' survive.
        If Not LoadFlag Then TXT_NonCylinder1.Text = ""
        If Not LoadFlag Then TXT_NonCylinder2.Text = ""
        Select Case getGeometryIndex()
            Case PipeGeometry.pggCircular
                Call CommonControls.EnableTextBox(TXT_NonCylinder1, False, True, False)
                Call CommonControls.EnableTextBox(TXT_NonCylinder2, False, True, False)
                LBL_NonCylinder1.Enabled = False
                LBL_NonCylinder2.Enabled = False
                CMB_NonCylinder1Units.Enabled = False
                CMB_NonCylinder2Units.Enabled = False
            Case PipeGeometry.pggCoil
                Call CommonControls.EnableTextBox(TXT_NonCylinder1, True, True, False)
                Call CommonControls.EnableTextBox(TXT_NonCylinder2, False, True, False)
                LBL_NonCylinder1.Enabled = True
                LBL_NonCylinder2.Enabled = False
                CMB_NonCylinder1Units.Enabled = True
                CMB_NonCylinder2Units.Enabled = False
            Case Else
                Call CommonControls.EnableTextBox(TXT_NonCylinder1, True, True, False)
                Call CommonControls.EnableTextBox(TXT_NonCylinder2, True, True, False)
                LBL_NonCylinder1.Enabled = True
                LBL_NonCylinder2.Enabled = True
                CMB_NonCylinder1Units.Enabled = True
                CMB_NonCylinder2Units.Enabled = True
        End Select
        Select Case getGeometryIndex()
            Case PipeGeometry.pggCircular
                LBL_InnerDiameter.Text = "Inner &Diameter:"
                If Not LoadFlag Then Call Units_Mod.Load_Diameter_Units(CMB_InnerDiameterUnits)
                Call CommonControls.EnableTextBox(TXT_InnerDiameter, True, False, False)
            Case PipeGeometry.pggAnnulus
                LBL_NonCylinder1.Text = "&Outer Pipe ID:"
                LBL_NonCylinder2.Text = "Inn&er Pipe OD:"
                LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
                If Not LoadFlag Then Call Units_Mod.Load_Diameter_Units(CMB_NonCylinder1Units)
                If Not LoadFlag Then Call Units_Mod.Load_Diameter_Units(CMB_NonCylinder2Units)
                Call CommonControls.EnableTextBox(TXT_InnerDiameter, False, False, False)
            Case PipeGeometry.pggNonCircular
                LBL_NonCylinder1.Text = "Flo&w Area:"
                LBL_NonCylinder2.Text = "W&etted Perimeter:"
                LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
                ' For non-circular geometry the first input is a flow area, so it gets area units
                ' while the perimeter keeps length units.
                If Not LoadFlag Then Call Units_Mod.Load_Area_Units(CMB_NonCylinder1Units)
                If Not LoadFlag Then Call Units_Mod.Load_Diameter_Units(CMB_NonCylinder2Units)
                Call CommonControls.EnableTextBox(TXT_InnerDiameter, False, False, False)
            Case PipeGeometry.pggCoil
                LBL_NonCylinder1.Text = "Coil Diameter:"
                LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
                If Not LoadFlag Then Call Units_Mod.Load_Diameter_Units(CMB_NonCylinder1Units)
                If Not LoadFlag Then Call Units_Mod.Load_Diameter_Units(CMB_NonCylinder2Units)
                Call CommonControls.EnableTextBox(TXT_InnerDiameter, True, False, False)
            Case PipeGeometry.pggRectangular
                LBL_NonCylinder1.Text = "Duct &Width:"
                LBL_NonCylinder2.Text = "Duct &Height:"
                LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
                If Not LoadFlag Then Call Units_Mod.Load_Diameter_Units(CMB_NonCylinder1Units)
                If Not LoadFlag Then Call Units_Mod.Load_Diameter_Units(CMB_NonCylinder2Units)
                Call CommonControls.EnableTextBox(TXT_InnerDiameter, False, False, False)
        End Select
    End Sub
    ''' <summary>
    ''' Changing a unit does not convert the typed number; the hydraulic diameter is recomputed from
    ''' the values as now interpreted.
    ''' </summary>
    Private Sub CMB_NonCylinder1Units_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_NonCylinder1Units.SelectedIndexChanged
        UpdateHydraulicDiameter()
    End Sub
    Private Sub CMB_NonCylinder2Units_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_NonCylinder2Units.SelectedIndexChanged
        UpdateHydraulicDiameter()
    End Sub
    ''' <summary>
    ''' Shows or hides the roughness inputs for the chosen friction model value. Model 0 uses length
    ''' units and model 10 uses resistance units. Models 1, 3 and 4 show the value without a units
    ''' list. Models 2 and 5 to 9 clear and hide the value. The models that show a value are exactly
    ''' those for which BTN_OK rejects a blank roughness.
    ''' </summary>
    Private Sub CMB_RoughnessType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_RoughnessType.SelectedIndexChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim CurrentFrictionModel As Integer
        CurrentFrictionModel = CMB_RoughnessType.AFTListSelectedValue()
        TXT_Roughness.Enabled = True
        CMB_RoughnessUnits.Enabled = True
        Select Case CurrentFrictionModel
            Case 0
                TXT_Roughness.Visible = True
                CMB_RoughnessUnits.Visible = True
                LBL_Roughness.Visible = True
                ' A literal "0" is treated as no entry, so the user must type a real value before
                ' BTN_OK accepts the form.
                If (TXT_Roughness.Text = "0") Then TXT_Roughness.Text = ""
                Call Units_Mod.Load_Diameter_Units(CMB_RoughnessUnits)
                With TXT_Roughness
                    If .Enabled = True And .Visible = True Then
                        .Focus()
                    End If
                End With
            Case 10
                TXT_Roughness.Visible = True
                CMB_RoughnessUnits.Visible = True
                LBL_Roughness.Visible = True
                If (TXT_Roughness.Text = "0") Then TXT_Roughness.Text = ""
                Call Units_Mod.Load_Resistance_Units(CMB_RoughnessUnits)
                With TXT_Roughness
                    If .Enabled = True And .Visible = True Then
                        .Focus()
                    End If
                End With
            Case 1, 3, 4
                TXT_Roughness.Visible = True
                LBL_Roughness.Visible = True
                If (TXT_Roughness.Text = "0") Then TXT_Roughness.Text = ""
                CMB_RoughnessUnits.Visible = False
                With CMB_RoughnessUnits
                    ' BindStart and BindEnd are called with nothing added in between, the same
                    ' bracket LoadInsulationData uses around its additions.
                    .BindStart()
                    .BindEnd()
                End With
                With TXT_Roughness
                    If .Enabled = True And .Visible = True Then
                        .Focus()
                    End If
                End With
            Case 2, 5, 6, 7, 8, 9
                TXT_Roughness.Text = ""
                TXT_Roughness.Visible = False
                CMB_RoughnessUnits.Visible = False
                LBL_Roughness.Visible = False
                With CMB_RoughnessUnits
                    .BindStart()
                    .BindEnd()
                End With
        End Select
    End Sub
    ''' <summary>
    ''' Each time the form is activated, focus moves to the primary box for the current edit mode if
    ''' it can take focus. editInsulation has no case, so focus is left as it is.
    ''' </summary>
    Private Sub MatNameForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Select Case editModeForm
            Case editEnum.editMaterial, editEnum.editall, editEnum.editNewMaterial
                With TXT_Material
                    If .Visible = True And .Enabled = True Then .Focus()
                End With

            Case editEnum.EditSize, editEnum.editNewSize
                With TXT_Size
                    If .Visible = True And .Enabled = True Then .Focus()
                End With

            Case editEnum.EditType, editEnum.editNewType
                With TXT_Type
                    If .Visible = True And .Enabled = True Then .Focus()
                End With

            Case editEnum.editDiameter
                With TXT_InnerDiameter
                    If .Visible = True And .Enabled = True Then .Focus()
                End With

            Case editEnum.editFriction
                With TXT_Roughness
                    If .Visible = True And .Enabled = True Then .Focus()
                End With
        End Select
    End Sub
    Private Sub MatNameForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Integer division by &H10000 drops the low 16 key-code bits, leaving only the modifier
        ' flags: Shift gives 1, Ctrl 2, Alt 4.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = Keys.Control Then
            Select Case eventArgs.KeyCode
                Case Keys.K
            End Select
        End If
    End Sub
    ''' <summary>
    ''' LoadFlag brackets EnableNameFormControls so the geometry handler it triggers keeps existing
    ''' values and unit lists. The combos must already be filled by SetupMSTEdit, because
    ''' editDiameter mode sets CMB_Geometry.SelectedIndex here.
    ''' </summary>
    Private Sub MatNameForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If EXE_Mode Then
            On Error Resume Next
        End If
        LoadFlag = True
        Call CommonControls.SetFonts(Me)
        EnableNameFormControls()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        LoadFlag = False
    End Sub
    ''' <summary>
    ''' Resets Geometry to -1 and fills every list used by the form. It is reached only through
    ''' SetupMSTEdit, so any preset Geometry must be assigned after that call.
    ''' </summary>
    Private Sub LoadUnitsAndControls()
        Geometry = -1
        Call Pipe_Mod.LoadPipeGeometries(CMB_Geometry)
        Call LoadInsulationData(CMB_InsulationDatabase)
        Call Units_Mod.Load_Diameter_Units(CMB_RoughnessUnits)
        Call Units_Mod.Load_Diameter_Units(CMB_WallThicknessUnits)
        Call Units_Mod.Load_Diameter_Units(CMB_InsulationThicknessUnits)
        Call Pipe_Mod.Load_Roughness_Text(CMB_RoughnessType)
    End Sub
    ''' <summary>
    ''' Item values run from 1 to NumCustomInsulations, matching the 1-based CustomInsulationObj
    ''' lookup in BuildMSTDataString. The first entry is preselected; with no insulations the list
    ''' stays empty and unselected.
    ''' </summary>
    Private Sub LoadInsulationData(ByRef Combo1 As AFTComboBox)
        Dim i As Integer
        With Combo1
            .BindStart()
            For i = 1 To ComponentData.NumCustomInsulations
                .AFTListAdd(ComponentData.CustomInsulationObj(i).Name, i)
            Next i
            .BindEnd()
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
    End Sub
    ''' <summary>
    ''' editall returns before touching anything, and editNewMaterial reaches an empty branch, so
    ''' both keep the designer's control state. For the other modes everything is first disabled,
    ''' and then only the fields of that mode are re-enabled. The label Enabled flags set here also
    ''' decide which checks BTN_OK runs. Insulation boxes are not in the reset list, so their state
    ''' comes only from the editInsulation case.
    ''' </summary>
    Private Sub EnableNameFormControls()
        Dim verID As Integer
        If editModeForm = editEnum.editall Then Exit Sub
        If editModeForm < editEnum.editall Or editModeForm = editEnum.editNewType Or editModeForm = editEnum.editNewSize Then
            ' A Geometry of -1, as left by LoadUnitsAndControls, falls back to circular.
            If Geometry < 0 Then Geometry = PipeGeometry.pggCircular
            Call CommonControls.EnableTextBox(TXT_Material, False, False, False)
            Call CommonControls.EnableTextBox(TXT_Size, False, False, False)
            Call CommonControls.EnableTextBox(TXT_Type, False, False, False)
            Call CommonControls.EnableTextBox(TXT_InnerDiameter, False, False, False)
            Call CommonControls.EnableTextBox(TXT_NonCylinder1, False, False, False)
            Call CommonControls.EnableTextBox(TXT_NonCylinder2, False, False, False)
            Call CommonControls.EnableTextBox(TXT_WallThickness, False, False, False)
            Call CommonControls.EnableTextBox(TXT_Roughness, False, False, False)
            Call CommonControls.EnableTextBox(TXT_FrictionDescription, False, False, False)
            LBL_Size.Enabled = False
            LBL_Type.Enabled = False
            LBL_Material.Enabled = False
            LBL_InnerDiameter.Enabled = False
            LBL_NonCylinder1.Enabled = False
            LBL_NonCylinder2.Enabled = False
            LBL_WallThickness.Enabled = False
            CMB_InnerDiameterUnits.Enabled = False
            CMB_NonCylinder1Units.Enabled = False
            CMB_NonCylinder2Units.Enabled = False
            CMB_WallThicknessUnits.Enabled = False
            CMB_RoughnessUnits.Enabled = False
            LBL_Roughness.Enabled = False
            LBL_RoughnessModel.Enabled = False
            CMB_RoughnessType.Enabled = False
            LBL_FrictionDescription.Enabled = False
            LBL_Geometry.Enabled = False
            CMB_Geometry.Enabled = False
            Select Case editModeForm
                Case editEnum.editMaterial
                    Call CommonControls.EnableTextBox(TXT_Material, True, False, False)
                    LBL_Material.Enabled = True
                Case editEnum.EditSize
                    Call CommonControls.EnableTextBox(TXT_Size, True, False, False)
                    LBL_Size.Enabled = True
                Case editEnum.editDiameter
                    ' Geometry is used as a list position here, unlike getGeometryIndex, which
                    ' returns the item's value. Only this mode copies Geometry into the combo. The
                    ' label is enabled only for circular and coil, where the diameter is typed and
                    ' must be validated.
                    CMB_Geometry.SelectedIndex = Geometry
                    If getGeometryIndex() = PipeGeometry.pggCircular Or getGeometryIndex() = PipeGeometry.pggCoil Then LBL_InnerDiameter.Enabled = True
                    Call CommonControls.EnableTextBox(TXT_WallThickness, True, False, False)
                    LBL_WallThickness.Enabled = True
                    CMB_WallThicknessUnits.Enabled = True
                    ' Called explicitly because SelectedIndexChanged does not fire when the index
                    ' is unchanged. The handler also re-enables the non-cylinder boxes and the
                    ' inner diameter box that apply to the geometry, overriding the blanket
                    ' disable above.
                    Call CMB_Geometry_SelectedIndexChanged(Nothing, Nothing)
                Case editEnum.editFriction
                    Call CommonControls.EnableTextBox(TXT_Roughness, True, False, False)
                    Call CommonControls.EnableTextBox(TXT_FrictionDescription, True, False, False)
                    LBL_Roughness.Enabled = True
                    LBL_RoughnessModel.Enabled = True
                    CMB_RoughnessType.Enabled = True
                    CMB_RoughnessUnits.Enabled = True
                    LBL_FrictionDescription.Enabled = True
                Case editEnum.EditType, editEnum.editNewType
                    Call CommonControls.EnableTextBox(TXT_Type, True, False, False)
                    LBL_Type.Enabled = True
                    ' This reads the combo's current selection, not the Geometry field, because
                    ' only editDiameter mode copies Geometry into CMB_Geometry.
                    If getGeometryIndex() = PipeGeometry.pggCircular Then
                        Call CommonControls.EnableTextBox(TXT_InnerDiameter, True, False, False)
                        LBL_InnerDiameter.Enabled = True
                        CMB_InnerDiameterUnits.Enabled = True
                    Else
                        Call CommonControls.EnableTextBox(TXT_NonCylinder1, True, False, False)
                        LBL_NonCylinder1.Enabled = True
                        CMB_NonCylinder1Units.Enabled = True
                        Call CommonControls.EnableTextBox(TXT_NonCylinder2, True, False, False)
                        LBL_NonCylinder2.Enabled = True
                        CMB_NonCylinder2Units.Enabled = True
                    End If
                    Call CommonControls.EnableTextBox(TXT_WallThickness, True, False, False)
                    LBL_WallThickness.Enabled = True
                    CMB_WallThicknessUnits.Enabled = True
                    ' The handler then narrows the enabled non-cylinder boxes to those the
                    ' geometry uses, for example only the first box for coil.
                    Call CMB_Geometry_SelectedIndexChanged(Nothing, Nothing)
                Case editEnum.editNewSize
                    Call CommonControls.EnableTextBox(TXT_Size, True, False, False)
                    LBL_Size.Enabled = True
                    Call CommonControls.EnableTextBox(TXT_Type, True, False, False)
                    LBL_Type.Enabled = True
                    If getGeometryIndex() = PipeGeometry.pggCircular Then
                        Call CommonControls.EnableTextBox(TXT_InnerDiameter, True, False, False)
                        LBL_InnerDiameter.Enabled = True
                        CMB_InnerDiameterUnits.Enabled = True
                    Else
                        Call CommonControls.EnableTextBox(TXT_NonCylinder1, True, False, False)
                        LBL_NonCylinder1.Enabled = True
                        CMB_NonCylinder1Units.Enabled = True
                        Call CommonControls.EnableTextBox(TXT_NonCylinder2, True, False, False)
                        LBL_NonCylinder2.Enabled = True
                        CMB_NonCylinder2Units.Enabled = True
                    End If
                    Call CommonControls.EnableTextBox(TXT_WallThickness, True, False, False)
                    LBL_WallThickness.Enabled = True
                    CMB_WallThicknessUnits.Enabled = True
                    Call CMB_Geometry_SelectedIndexChanged(Nothing, Nothing)
                ' Only shows and hides controls: friction inputs are hidden and insulation inputs
                ' shown. No text box is re-enabled, so the only state left enabled is what the
                ' insulation controls had before.
                Case editEnum.editInsulation
                    CMB_RoughnessUnits.Visible = False
                    LBL_Roughness.Visible = False
                    LBL_RoughnessModel.Visible = False
                    CMB_RoughnessType.Visible = False
                    LBL_FrictionDescription.Visible = False
                    TXT_Roughness.Visible = False
                    TXT_FrictionDescription.Visible = False

                    CMB_InsulationThicknessUnits.Visible = True
                    LBL_InsulationThickness.Visible = True
                    LBL_InsulationDatabase.Visible = True
                    CMB_InsulationDatabase.Visible = True

                    LBL_InsulationDescription.Visible = True
                    TXT_InsulationThickness.Visible = True
                    TXT_InsulationDescription.Visible = True

            End Select
        Else
            Select Case editModeForm
                Case editEnum.editall, editEnum.editNewMaterial
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Recomputes the read-only hydraulic diameter for annulus, non-circular and rectangular
    ''' geometry; circular and coil return at once because their diameter is typed. The diameter is
    ''' blanked first, so a missing input, a failed magnitude check or an annulus size error leaves
    ''' it empty. Inputs are converted to feet, combined, then converted into the inner diameter's
    ''' unit.
    ''' </summary>
    Private Sub UpdateHydraulicDiameter()
        Dim ErrorMessage As String
        Dim Diameter As Single
        Dim FlowArea As Single
        Dim WettedPerimeter As Single
        Dim NonCylinder1 As Single
        Dim NonCylinder2 As Single
        Dim InnerDiameter As Single
        Dim Cancel As Boolean
        If EXE_Mode Then
            On Error Resume Next
        End If
        Select Case getGeometryIndex()
            Case PipeGeometry.pggCircular, PipeGeometry.pggCoil
                Exit Sub
            Case Else
                TXT_InnerDiameter.Text = ""
                If (Not String.IsNullOrEmpty(TXT_NonCylinder1.Text) And Not String.IsNullOrEmpty(TXT_NonCylinder2.Text)) Then
                    Select Case getGeometryIndex()
                        Case PipeGeometry.pggAnnulus
                            Call CommonControls.CheckParameterMagnitude(TXT_NonCylinder1, "Outer Pipe ID", 0, GlobalDeclarations.magnitudeValueTypeEnum.IsNotEqualTo, 0, GlobalDeclarations.magnitudeValueTypeEnum.IsLessThanOrEqualTo, Cancel)
                            If Cancel Then Exit Sub
                            Call CommonControls.CheckParameterMagnitude(TXT_NonCylinder2, "Inner Pipe OD", 0, GlobalDeclarations.magnitudeValueTypeEnum.IsNotEqualTo, 0, GlobalDeclarations.magnitudeValueTypeEnum.IsLessThanOrEqualTo, Cancel)
                            If Cancel Then Exit Sub
                            NonCylinder1 = Units_Mod.Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text)
                            NonCylinder2 = Units_Mod.Convert_To_Feet(CMB_NonCylinder2Units.Text) * CSingle(TXT_NonCylinder2.Text)
                            If NonCylinder2 >= NonCylinder1 Then
                                ErrorMessage = "Outer Pipe inner diameter must be greater than the Inner Pipe outer diameter."
                                Call ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                                Exit Sub
                            End If
                            ' Annulus: outer pipe ID minus inner pipe OD. Example: 4 and 3 in the
                            ' same unit gives 1.
                            InnerDiameter = Units_Mod.Convert_From_Feet(CMB_InnerDiameterUnits.Text) * (NonCylinder1 - NonCylinder2)
                        Case PipeGeometry.pggNonCircular
                            Call CommonControls.CheckParameterMagnitude(TXT_NonCylinder1, "Coil Diameter", 0, GlobalDeclarations.magnitudeValueTypeEnum.IsNotEqualTo, 0, GlobalDeclarations.magnitudeValueTypeEnum.IsLessThanOrEqualTo, Cancel)
                            If Cancel Then Exit Sub
                            Call CommonControls.CheckParameterMagnitude(TXT_NonCylinder2, "Wetted Perimeter", 0, GlobalDeclarations.magnitudeValueTypeEnum.IsNotEqualTo, 0, GlobalDeclarations.magnitudeValueTypeEnum.IsLessThanOrEqualTo, Cancel)
                            If Cancel Then Exit Sub
                            FlowArea = Units_Mod.Convert_To_Feet_Squared(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text)
                            WettedPerimeter = Units_Mod.Convert_To_Feet(CMB_NonCylinder2Units.Text) * CSingle(TXT_NonCylinder2.Text)
                            ' Non-circular: 4 × area / perimeter. Example: 2 ft² and 4 ft gives 2
                            ' ft.
                            InnerDiameter = Units_Mod.Convert_From_Feet(CMB_InnerDiameterUnits.Text) * (4.0F * FlowArea / WettedPerimeter)
                        Case PipeGeometry.pggRectangular
                            Call CommonControls.CheckParameterMagnitude(TXT_NonCylinder1, "Duct Width", 0, GlobalDeclarations.magnitudeValueTypeEnum.IsNotEqualTo, 0, GlobalDeclarations.magnitudeValueTypeEnum.IsLessThanOrEqualTo, Cancel)
                            If Cancel Then Exit Sub
                            Call CommonControls.CheckParameterMagnitude(TXT_NonCylinder2, "Duct Height", 0, GlobalDeclarations.magnitudeValueTypeEnum.IsNotEqualTo, 0, GlobalDeclarations.magnitudeValueTypeEnum.IsLessThanOrEqualTo, Cancel)
                            If Cancel Then Exit Sub
                            NonCylinder1 = Units_Mod.Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text)
                            NonCylinder2 = Units_Mod.Convert_To_Feet(CMB_NonCylinder2Units.Text) * CSingle(TXT_NonCylinder2.Text)
                            ' Rectangular: 2wh/(w+h). Example: width 2, height 1 gives 4/3, shown
                            ' as 1.33333.
                            InnerDiameter = Units_Mod.Convert_From_Feet(CMB_InnerDiameterUnits.Text) * 2.0F * NonCylinder1 * NonCylinder2 / (NonCylinder1 + NonCylinder2)
                    End Select
                    ' Values below 0.001 switch to scientific notation, so 0.0005 shows as
                    ' 5.000E-04 instead of rounding to 0. Larger values keep up to five decimals.
                    If InnerDiameter < 0.001 Then
                        TXT_InnerDiameter.Text = Format(InnerDiameter, "0.000E+00")
                    Else
                        TXT_InnerDiameter.Text = Format(InnerDiameter, "0.#####")
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Returns the selected item's value, not its position, and pggCircular when nothing is
    ''' selected. Every geometry test in the form goes through this.
    ''' </summary>
    Private Function getGeometryIndex() As Integer
        With CMB_Geometry
            If .SelectedIndex >= 0 Then
                getGeometryIndex = CMB_Geometry.AFTListSelectedValue()
            Else
                getGeometryIndex = PipeGeometry.pggCircular
            End If
        End With
    End Function
    Private Sub MatNameForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub
    ''' <summary>
    ''' Must be called before the form is shown: it stores the mode read by Load and Activated and
    ''' fills the lists that EnableNameFormControls relies on. EditMode is only read.
    ''' </summary>
    Friend Sub SetupMSTEdit(ByRef EditMode As Integer)
        editModeForm = EditMode
        Call LoadUnitsAndControls()
    End Sub
    ''' <summary>
    ''' Leaving either dimension box recomputes the hydraulic diameter, so magnitude or size-order
    ''' messages appear when focus moves on.
    ''' </summary>
    Private Sub TXT_NonCylinder1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_NonCylinder1.Leave
        UpdateHydraulicDiameter()
    End Sub
    Private Sub TXT_NonCylinder2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_NonCylinder2.Leave
        UpdateHydraulicDiameter()
    End Sub
End Class
