' Collects a pipe material record (name, size, type, diameter or non-cylindrical dimensions, wall
' thickness, friction data and insulation data) and turns it into one separator-delimited line. A
' caller first passes an edit mode to SetupMSTEdit, which stores it in editModeForm and fills the
' combo boxes. Load then trims the geometry list and enables only the fields that mode allows, and
' Activated focuses the matching box. The geometry, units and dimension handlers keep dependent
' fields in step, and OK checks the enabled fields in a fixed order before closing.
' BuildMSTDataString reads the controls directly, so its output matches whatever the form holds
' when it is called.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System.Math
Imports VB = Microsoft.VisualBasic
Partial Friend Class MatNameForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The order of these values matters: EnableNameFormControls treats every mode below editall
    ''' (editMaterial through editInsulation, 0 to 5) as a single-field edit, and editNewMaterial,
    ''' editNewSize and editNewType follow editall at 7, 8 and 9.
    ''' </summary>
    Private Enum editEnum
        editMaterial = 0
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
    ''' Holds an editEnum value set by SetupMSTEdit and read by EnableNameFormControls and the
    ''' Activated handler; it stays 0 (editMaterial) if SetupMSTEdit is never called.
    ''' </summary>
    Dim editModeForm As Integer
    ''' <summary>
    ''' Geometry value the geometry list is trimmed to. LoadUnitsAndControls resets it to -1 and
    ''' EnableNameFormControls treats any negative value as 0, so a caller that wants another
    ''' geometry must set it after SetupMSTEdit and before the form loads.
    ''' </summary>
    Public Geometry As Integer

    ''' <summary>
    ''' Each section appends "separator &amp; value" once per field and writes empty fields when a
    ''' section is switched off, so the field count depends only on the flags and the geometry. For
    ''' example, with geometry 0, MSTFlag 1 and all three booleans False the line has 14 fields:
    ''' index, material, size, an empty type, four empty diameter and wall fields, the friction-data
    ''' field, an empty field, 0, 1, an empty field and 0.
    ''' </summary>
    Public Function BuildMSTDataString(Optional ByRef MSTFlag As Integer = -1, Optional ByRef GetDiameter As Boolean = False, Optional ByRef GetFriction As Boolean = False, Optional ByRef GetInsulation As Boolean = False) As String
        Dim SepType As String
        Dim TempStr As String
        'set the separator character for RENVEVIA Arrow Database files

        SepType = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)

        ' The geometry field is the value stored with the selected list entry, or 0 when nothing
        ' is selected.
        TempStr = ToSTR(getGeometryIndex)
        TempStr = TempStr & SepType & Clean_String(TXT_Material.Text)

        ' MSTFlag -1 or 2 writes both size and type, 1 writes size only, and any other value
        ' leaves both fields empty.
        Select Case MSTFlag
            Case -1, 1, 2
                TempStr = TempStr & SepType & Clean_String(TXT_Size.Text)
            Case Else
                TempStr = TempStr & SepType
        End Select

        Select Case MSTFlag
            Case -1, 2
                TempStr = TempStr & SepType & Clean_String(TXT_Type.Text)
            Case Else
                TempStr = TempStr & SepType
        End Select

        ' Without diameter data two empty fields stand in for the value and its units, so the
        ' fields after them keep the same position.
        Select Case GetDiameter
            Case False
                TempStr = TempStr & SepType & SepType
            Case True
                TempStr = TempStr & SepType & Clean_String(CDecimalWrite(TXT_InnerDiameter.Text))
                TempStr = TempStr & SepType & CMB_InnerDiameterUnits.Text         'diameter units
        End Select

        ' Wall thickness is optional: even when diameter data is requested, an empty box writes
        ' two empty fields. This matches the OK check, which rejects only a non-empty thickness
        ' that is zero or negative.
        Select Case GetDiameter
            Case False
                TempStr = TempStr & SepType & SepType
            Case True
                If Len(TXT_WallThickness.Text) > 0 Then
                    TempStr = TempStr & SepType & Clean_String(CDecimalWrite(TXT_WallThickness.Text)) 'wall thickness value
                    TempStr = TempStr & SepType & CMB_WallThicknessUnits.Text                   'wall thickness units
                Else
                    TempStr = TempStr & SepType & SepType
                End If
        End Select

        TempStr = TempStr & SepType & ToSTR(MSTFrictionDataField(getGeometryIndex))   'TempStr encodes whether a new materials data encodes friction or insulation data

        ' Cylindrical geometry 0 adds no dimension fields, so its lines are four fields shorter
        ' than those of the other geometries. With GetDiameter False, every non-zero geometry
        ' still writes four empty fields.
        Select Case getGeometryIndex
            Case 0 'No Additional Data
            Case Else
                Select Case GetDiameter
                    Case False
                        TempStr = TempStr & SepType & SepType & SepType & SepType
                    Case True
                        TempStr = TempStr & SepType & Clean_String(CDecimalWrite(TXT_NonCylinder1.Text)) 'first non cylindrical dimension
                        TempStr = TempStr & SepType & CMB_NonCylinder1Units.Text                        'first non cylindrical dimension units
                        TempStr = TempStr & SepType & Clean_String(CDecimalWrite(TXT_NonCylinder2.Text)) 'second non cylindrical dimension
                        TempStr = TempStr & SepType & CMB_NonCylinder2Units.Text                        'second non cylindrical dimension units
                End Select
        End Select

        ' The friction section always begins with an empty field and a 0 or 1 flag. The 1 flag
        ' adds four fields: description, roughness model value, roughness value and roughness
        ' units.
        Select Case GetFriction
            Case False  'no new friction data
                TempStr = TempStr & SepType
                TempStr = TempStr & SepType & "0"
            Case True  'new friction data
                TempStr = TempStr & SepType
                TempStr = TempStr & SepType & "1"
                TempStr = TempStr & SepType & Clean_String(TXT_FrictionDescription.Text) 'Description for new friction data set
                TempStr = TempStr & SepType & ToSTR(CMB_RoughnessType.AFTListSelectedValue)
                TempStr = TempStr & SepType & Clean_String(CDecimalWrite(TXT_Roughness.Text))  'Type and value of friction
                TempStr = TempStr & SepType & CMB_RoughnessUnits.Text
        End Select

        ' The first insulation field is a fixed 1 without insulation data and the insulation
        ' version with it. It is followed by an empty field, the 0 or 1 flag and, for 1, four more
        ' fields.
        Select Case GetInsulation
            Case False       'no new insulation data
                TempStr = TempStr & SepType & "1"       'no new insulation data encoding flag
                TempStr = TempStr & SepType    'a place holder
                TempStr = TempStr & SepType & "0"     'new insulation data encoding flag
            Case True
                'insulation data
                Dim version As Integer
                ' LoadInsulationData stores each entry's 1-based position as its list value, so
                ' the selected value indexes CustomInsulationObj directly. An empty list falls
                ' back to version 1.
                If CMB_InsulationDatabase.Items.Count > 0 Then
                    With COMPDATA.CustomInsulationObj(CMB_InsulationDatabase.AFTListSelectedValue)
                        version = .Version
                    End With
                Else
                    version = 1
                End If

                TempStr = TempStr & SepType & ToSTR(version)       'version number
                TempStr = TempStr & SepType    'a place holder
                TempStr = TempStr & SepType & "1"       'new insulation data encoding flag
                TempStr = TempStr & SepType & Clean_String(TXT_InsulationDescription.Text) 'Description for new insulation data set
                TempStr = TempStr & SepType & CMB_InsulationDatabase.Text
                TempStr = TempStr & SepType & Clean_String(CDecimalWrite(TXT_InsulationThickness.Text))    'insulation thickness value
                TempStr = TempStr & SepType & CMB_InsulationThicknessUnits.Text               'insulation thickness units
        End Select
        BuildMSTDataString = TempStr
    End Function
    ''' <summary>
    ''' Setting DialogResult on a dialog shown modally closes it, so the boxes cleared here are
    ''' emptied before the caller regains control.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        TXT_Material.Text = ""
        TXT_Size.Text = ""
        TXT_Type.Text = ""
        TXT_InnerDiameter.Text = ""
        TXT_Roughness.Text = ""

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Each check applies only while its label is enabled, because EnableNameFormControls disables
    ''' the labels of fields the current mode may not change. The first failure shows a message,
    ''' focuses the offending box and leaves the form open.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        ' With EXE_Mode set, any runtime error in this handler is skipped and execution resumes at
        ' the next statement.
        If EXE_Mode Then On Error Resume Next

        Dim MsgString As String
        Dim PassCheck As Boolean = True

        MsgString = ""

        If VB.Len(TXT_Material.Text) = 0 And LBL_Material.Enabled Then
            PassCheck = False
            MsgString = "No Material name was entered."
            MsgBox(MsgString, MsgBoxStyle.Information, AFTAppName)
            With TXT_Material
                If .Enabled And .Visible Then .Focus()
            End With
            Exit Sub
        End If

        If VB.Len(TXT_Size.Text) = 0 And LBL_Size.Enabled Then
            PassCheck = False
            MsgString = "No Size name was entered."
            MsgBox(MsgString, MsgBoxStyle.Information, AFTAppName)
            With TXT_Size
                If .Enabled And .Visible Then .Focus()
            End With
            Exit Sub
        End If

        If VB.Len(TXT_Type.Text) = 0 And LBL_Type.Enabled Then
            PassCheck = False
            MsgString = "No Type name was entered."
            MsgBox(MsgString, MsgBoxStyle.Information, AFTAppName)
            With TXT_Type
                If .Enabled And .Visible Then .Focus()
            End With
            Exit Sub
        End If

        ' A diameter must be strictly positive. A rejected value is cleared so the user retypes
        ' it.
        If CSingle(TXT_InnerDiameter.Text, False, False) <= 0 And LBL_InnerDiameter.Enabled Then
            PassCheck = False
            MsgString = "Valid Diameter was not entered."
            MsgBox(MsgString, MsgBoxStyle.Information, AFTAppName)
            If VB.Len(TXT_InnerDiameter.Text) > 0 Then TXT_InnerDiameter.Text = ""
            With TXT_InnerDiameter
                If .Enabled And .Visible Then .Focus()
            End With
            Exit Sub
        End If

        ' Wall thickness is only tested when something was typed, so a blank thickness passes and
        ' is written as empty fields.
        If CSingle(TXT_WallThickness.Text, False, False) <= 0 And Len(TXT_WallThickness.Text) > 0 And LBL_WallThickness.Enabled Then
            PassCheck = False
            MsgString = "Valid Wall Thickness was not entered."
            MsgBox(MsgString, MsgBoxStyle.Information, AFTAppName)
            If VB.Len(TXT_WallThickness.Text) > 0 Then TXT_WallThickness.Text = ""
            With TXT_WallThickness
                If .Enabled And .Visible Then .Focus()
            End With
            Exit Sub
        End If

        ' Zero roughness passes here; only negative values fail. An empty box is judged separately
        ' below, according to the friction model.
        If CSingle(TXT_Roughness.Text, False, False) < 0 And LBL_Roughness.Enabled Then
            PassCheck = False
            MsgString = "Valid Roughness was not entered."
            MsgBox(MsgString, MsgBoxStyle.Information, AFTAppName)
            If VB.Len(TXT_Roughness.Text) > 0 Then TXT_Roughness.Text = ""
            With TXT_Roughness
                If .Enabled And .Visible Then .Focus()
            End With
            Exit Sub
        End If

        If VB.Len(TXT_FrictionDescription.Text) = 0 And LBL_FrictionDescription.Enabled Then
            PassCheck = False
            MsgString = "No Friction Data Set Description was entered."
            MsgBox(MsgString, MsgBoxStyle.Information, AFTAppName)
            With TXT_FrictionDescription
                If .Enabled And .Visible Then .Focus()
            End With
            Exit Sub
        End If

        ' An empty friction value is rejected only for the listed models. For other models the
        ' roughness type handler may hide the value box, so a blank value is allowed.
        If Len(TXT_Roughness.Text) = 0 And LBL_Roughness.Enabled Then
            Select Case CMB_RoughnessType.AFTListSelectedValue
                Case frictionModels.frictionAbsolute, frictionModels.frictionHW, frictionModels.frictionRelative, frictionModels.frictionExplicit, frictionModels.frictionResistance
                    PassCheck = False
                    MsgString = "No Friction Value data was entered."
                    MsgBox(MsgString, MsgBoxStyle.Information, AFTAppName)
                    With TXT_Roughness
                        If .Enabled And .Visible Then .Focus()
                    End With
                    Exit Sub
            End Select
        End If
        ' The duplicate-name lookup runs only after every field check has passed, and only when
        ' the material name is editable.
        If LBL_Material.Enabled Then
            ' A positive index from GetMatNameIndex is treated as the name being taken.
            If GetMatNameIndex(TXT_Material.Text) > 0 Then
                PassCheck = False
                MsgString = "'" & TXT_Material.Text & "' is already in use as a Pipe Material Name. Please specify a different Name."
                MsgBox(MsgString, MsgBoxStyle.Information, AFTAppName)
                With TXT_Material
                    ' Selecting the whole name lets the next keystroke replace it.
                    .SelectionStart = 0
                    .SelectionLength = VB.Len(TXT_Material.Text)
                    If .Enabled And .Visible Then .Focus()
                End With
                Exit Sub
            End If
        End If

        ' Reaching this point means every enabled field passed its check.
        If PassCheck Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' For coil geometry 3, the tube diameter is converted to the same base as the coil diameter
    ''' and compared. For computed geometries 1, 2 and 4, the displayed hydraulic diameter is
    ''' converted from the previous units to the new ones.
    ''' </summary>
    Private Sub CMB_InnerDiameterUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_InnerDiameterUnits.SelectedIndexChanged

        If EXE_Mode Then On Error Resume Next

        Dim new_units As String
        Dim MsgString As String
        Dim diameter As Single
        Dim units_ratio As Single
        Dim old_units As String

        If getGeometryIndex = 3 And Len(TXT_NonCylinder1.Text) > 0 And Len(TXT_InnerDiameter.Text) > 0 Then
            ' Both sides are multiplied by their Convert_To_Feet factors, so a tube diameter and a
            ' coil diameter entered in different units compare on one scale.
            If Convert_To_Feet(CMB_InnerDiameterUnits.Text) * CSingle(TXT_InnerDiameter.Text, False, False) >= Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text, False, False) Then
                MsgString = "A tube diameter greater than a coil diameter is not physically meaningful. Please"
                MsgString = MsgString & " select a tube diameter that is smaller than the coil diameter."
                MsgBox(MsgString, MsgBoxStyle.Exclamation, AFTAppName)
                With TXT_InnerDiameter
                    .Text = ""
                    If .Visible And .Enabled Then .Focus()
                End With
            End If
        End If

        With CMB_InnerDiameterUnits
            If VB.Len(TXT_InnerDiameter.Text) > 0 Then
                ' Only the computed geometries are converted, because UpdateHydraulicDiameter
                ' expresses its result in these units. For geometries 0 and 3 the typed number
                ' stays as it is while its units change.
                If getGeometryIndex = 1 Or getGeometryIndex = 2 Or getGeometryIndex = 4 Then
                    new_units = .Text
                    ' Tag holds the units in force before this change. When it is still empty on
                    ' the first change, the diameter is cleared rather than converted.
                    old_units = .Tag
                    diameter = CSingle(TXT_InnerDiameter.Text, False, False)

                    If VB.Len(old_units) > 0 And VB.Len(new_units) > 0 Then
                        ' The new value is the diameter times the old units' to-feet factor times
                        ' the new units' from-feet factor. With factors 0.5 and 4, a diameter of 3
                        ' becomes 3 × 0.5 × 4 = 6.
                        units_ratio = diameter * Convert_To_Feet(old_units) * Convert_From_Feet(new_units)
                        TXT_InnerDiameter.Text = ToSTR(units_ratio)
                    Else
                        TXT_InnerDiameter.Text = ""
                    End If
                End If
            End If

            ' The current units are recorded so the next change converts from them.
            .Tag = .Text

        End With
    End Sub

    Private Sub CMB_Geometry_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Geometry.SelectedIndexChanged
        '**************************************************************************************************
        '
        '       Date:   06/29/00
        '
        '       Functional Description:
        '   This procedure unloads and reloads the various combo boxes that are used to hold the
        '   Inner groups
        '**************************************************************************************************
        If EXE_Mode Then On Error Resume Next

        ' Both dimension boxes are cleared because their meaning and units change with the
        ' geometry.
        TXT_NonCylinder1.Text = ""
        TXT_NonCylinder2.Text = ""

        ' Coil geometry 3 uses only the first dimension, the coil diameter. Geometries 1, 2 and 4
        ' use both dimensions.
        Select Case getGeometryIndex
            Case 0  'Cylindrical flow
                EnableTextBox(TXT_NonCylinder1, False, True, False)
                EnableTextBox(TXT_NonCylinder2, False, True, False)

                LBL_NonCylinder1.Enabled = False
                LBL_NonCylinder2.Enabled = False

                CMB_NonCylinder1Units.Enabled = False
                CMB_NonCylinder2Units.Enabled = False
            Case 3  'Cylindrical Coil Flow
                EnableTextBox(TXT_NonCylinder1, True, True, False)
                EnableTextBox(TXT_NonCylinder2, False, True, False)

                LBL_NonCylinder1.Enabled = True
                LBL_NonCylinder2.Enabled = False

                CMB_NonCylinder1Units.Enabled = True
                CMB_NonCylinder2Units.Enabled = False
            Case Else 'Concentric Anular Flow, Partially Filled Annular Flow, Rectangular Duct Flow
                EnableTextBox(TXT_NonCylinder1, True, True, False)
                EnableTextBox(TXT_NonCylinder2, True, True, False)

                LBL_NonCylinder1.Enabled = True
                LBL_NonCylinder2.Enabled = True

                CMB_NonCylinder1Units.Enabled = True
                CMB_NonCylinder2Units.Enabled = True
        End Select

        ' The diameter box gets False as its second argument for geometries 1, 2 and 4, where
        ' UpdateHydraulicDiameter fills it, and True for 0 and 3, where the user types it.
        Select Case getGeometryIndex
            Case 0 'Cylindrical flow
                LBL_InnerDiameter.Text = "Inner &Diameter:"

                Load_Diameter_Units(CMB_InnerDiameterUnits)

                EnableTextBox(TXT_InnerDiameter, True, False, False)
            Case 1 'Concentric Annular Flow
                LBL_NonCylinder1.Text = "&Outer Pipe ID:"
                LBL_NonCylinder2.Text = "Inn&er Pipe OD:"
                LBL_InnerDiameter.Text = "Hydraulic &Diameter:"

                Load_Diameter_Units(CMB_NonCylinder1Units)
                Load_Diameter_Units(CMB_NonCylinder2Units)

                EnableTextBox(TXT_InnerDiameter, False, False, False)
            Case 2 'Partially Filled Annular Flow
                LBL_NonCylinder1.Text = "Flo&w Area:"
                LBL_NonCylinder2.Text = "W&etted Perimeter:"
                LBL_InnerDiameter.Text = "Hydraulic &Diameter:"

                ' Flow area takes area units, which matches the Convert_To_Feet_Squared call in
                ' UpdateHydraulicDiameter.
                Load_Area_Units(CMB_NonCylinder1Units)
                Load_Diameter_Units(CMB_NonCylinder2Units)

                EnableTextBox(TXT_InnerDiameter, False, False, False)
            Case 3 'Cylindrical Coil Flow
                LBL_NonCylinder1.Text = "Coil Diameter:"
                LBL_InnerDiameter.Text = "Hydraulic &Diameter:"

                Load_Diameter_Units(CMB_NonCylinder1Units)
                Load_Diameter_Units(CMB_NonCylinder2Units)

                EnableTextBox(TXT_InnerDiameter, True, False, False)
            Case 4 'Rectangular Duct Flow
                LBL_NonCylinder1.Text = "Duct &Width:"
                LBL_NonCylinder2.Text = "Duct &Height:"
                LBL_InnerDiameter.Text = "Hydraulic &Diameter:"

                Load_Diameter_Units(CMB_NonCylinder1Units)
                Load_Diameter_Units(CMB_NonCylinder2Units)

                EnableTextBox(TXT_InnerDiameter, False, False, False)
        End Select


    End Sub

    ''' <summary>
    ''' UpdateHydraulicDiameter reads the dimension text with the units now selected, so a units
    ''' change reinterprets the typed number instead of converting it.
    ''' </summary>
    Private Sub CMB_NonCylinder1Units_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_NonCylinder1Units.SelectedIndexChanged
        UpdateHydraulicDiameter()
    End Sub


    Private Sub CMB_NonCylinder2Units_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_NonCylinder2Units.SelectedIndexChanged
        UpdateHydraulicDiameter()
    End Sub

    ''' <summary>
    ''' Shows, hides and reloads the friction value box and its units according to the chosen
    ''' friction model.
    ''' </summary>
    Private Sub CMB_RoughnessType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_RoughnessType.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next

        Dim selected_index As Integer

        selected_index = CMB_RoughnessType.AFTListSelectedValue

        ' Both controls are re-enabled first, and each model arm below then decides only their
        ' visibility.
        TXT_Roughness.Enabled = True
        CMB_RoughnessUnits.Enabled = True

        Select Case selected_index
            Case frictionModels.frictionAbsolute
                TXT_Roughness.Visible = True
                CMB_RoughnessUnits.Visible = True
                LBL_Roughness.Visible = True
                ' A 0 left over from a model whose value box was hidden is cleared so the user
                ' starts from an empty box.
                If TXT_Roughness.Text = "0" Then TXT_Roughness.Text = ""

                Load_Diameter_Units(CMB_RoughnessUnits)

                With TXT_Roughness
                    If .Enabled And .Visible Then .Focus()
                End With
            Case frictionModels.frictionResistance
                TXT_Roughness.Visible = True
                CMB_RoughnessUnits.Visible = True
                LBL_Roughness.Visible = True
                If TXT_Roughness.Text = "0" Then TXT_Roughness.Text = ""

                Load_Resistance_Units(CMB_RoughnessUnits)

                With TXT_Roughness
                    If .Enabled And .Visible Then .Focus()
                End With
            ' These models take a value with no units. The units list gets the same BindStart and
            ' BindEnd pair that LoadInsulationData uses, but with no AFTListAdd between them.
            Case frictionModels.frictionHW, frictionModels.frictionRelative, frictionModels.frictionExplicit
                TXT_Roughness.Visible = True
                LBL_Roughness.Visible = True
                If TXT_Roughness.Text = "0" Then TXT_Roughness.Text = ""

                CMB_RoughnessUnits.Visible = False
                CMB_RoughnessUnits.BindStart()
                CMB_RoughnessUnits.BindEnd()

                With TXT_Roughness
                    If .Enabled And .Visible Then .Focus()
                End With
            ' Select Case stops at the first match, so this range only catches models between
            ' absolute roughness and specific resistance that the arms above do not list. For those the
            ' value field is blanked and hidden. Models outside the range keep only the Enabled
            ' settings made above.
            Case frictionModels.frictionAbsolute To frictionModels.frictionResistance
                TXT_Roughness.Text = ""
                TXT_Roughness.Visible = False

                CMB_RoughnessUnits.Visible = False
                LBL_Roughness.Visible = False

                CMB_RoughnessUnits.BindStart()
                CMB_RoughnessUnits.BindEnd()
        End Select

    End Sub

    ''' <summary>
    ''' Focuses the box tied to the edit mode. The Visible and Enabled checks skip the call when the
    ''' mode left that box disabled, as editDiameter does for TXT_InnerDiameter. editInsulation has
    ''' no arm here.
    ''' </summary>
    Private Sub MatNameForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        Select Case editModeForm
            Case editEnum.editMaterial, editEnum.editNewMaterial, editEnum.editall
                With Me.TXT_Material
                    If .Visible And .Enabled Then .Focus()
                End With
            Case editEnum.EditSize, editEnum.editNewSize
                With Me.TXT_Size
                    If .Visible And .Enabled Then .Focus()
                End With
            Case editEnum.EditType, editEnum.editNewType
                With Me.TXT_Type
                    If .Visible And .Enabled Then .Focus()
                End With
            Case editEnum.editDiameter
                With Me.TXT_InnerDiameter
                    If .Visible And .Enabled Then .Focus()
                End With
            Case editEnum.editFriction
                With Me.TXT_Roughness
                    If .Visible And .Enabled Then .Focus()
                End With
        End Select

    End Sub

    Private Sub MatNameForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' KeyData carries the modifier keys above bit 16 (Shift &H10000, Control &H20000, Alt
        ' &H40000), so dividing by &H10000 gives 1, 2 or 4 for each one held.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        End If
    End Sub

    ''' <summary>
    ''' EnableNameFormControls depends on editModeForm and Geometry, so SetupMSTEdit, and any
    ''' Geometry assignment, must come before the form loads.
    ''' </summary>
    Private Sub MatNameForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If EXE_Mode Then On Error Resume Next

        SetFonts(Me)

        EnableNameFormControls()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Resets Geometry to -1 before filling the geometry, insulation, units and roughness model
    ''' lists.
    ''' </summary>
    Private Sub LoadUnitsAndControls()
        Geometry = -1

        LoadPipeGeometries(CMB_Geometry)
        LoadInsulationData(CMB_InsulationDatabase)

        Load_Diameter_Units(CMB_RoughnessUnits)
        Load_Diameter_Units(CMB_WallThicknessUnits)
        Load_Diameter_Units(CMB_InsulationThicknessUnits)

        Load_Roughness_Text(CMB_RoughnessType)
    End Sub

    ''' <summary>
    ''' Adds each custom insulation with its 1-based position as the list value and selects the
    ''' first entry. With no custom insulations the list stays empty and nothing is selected.
    ''' </summary>
    Private Sub LoadInsulationData(ByRef Combo1 As AFTComboBox)

        Dim InsulationNum As Integer

        With Combo1
            .BindStart()

            For InsulationNum = 1 To NumCustomInsulations
                .AFTListAdd(CustomInsulationObj(InsulationNum).Name, InsulationNum)
            Next

            .BindEnd()

            If .Items.Count > 0 Then
                .SelectedIndex = 0
            End If
        End With
    End Sub

    ''' <summary>
    ''' editall returns at once and leaves every control in its designed state, and editNewMaterial
    ''' reaches the empty final arm with the same result. The other modes trim the geometry list to
    ''' Geometry, disable all name, dimension and friction controls, and then re-enable those that
    ''' mode may edit.
    ''' </summary>
    Private Sub EnableNameFormControls()

        Dim Counter As Integer

        Select Case editModeForm
            Case editEnum.editall
                Exit Sub
            Case Is < editEnum.editall, editEnum.editNewType, editEnum.editNewSize
                'remove unwanted entries
                With CMB_Geometry
                    ' A negative Geometry, such as the -1 set by LoadUnitsAndControls, keeps only
                    ' the entry whose value is 0.
                    If Geometry < 0 Then Geometry = 0
                    ' The loop runs backwards so RemoveAt only shifts entries that have already
                    ' been checked. Removing index 2 of 5 moves entries 3 and 4 down, and both
                    ' have already been visited.
                    For Counter = CMB_Geometry.AFTList.Count - 1 To 0 Step -1
                        If CMB_Geometry.AFTList(Counter).Value <> Geometry Then CMB_Geometry.AFTList.RemoveAt(Counter)
                    Next Counter
                End With

                EnableTextBox(TXT_Material, False, False, False)
                EnableTextBox(TXT_Size, False, False, False)
                EnableTextBox(TXT_Type, False, False, False)
                EnableTextBox(TXT_InnerDiameter, False, False, False)
                EnableTextBox(TXT_NonCylinder1, False, False, False)
                EnableTextBox(TXT_NonCylinder2, False, False, False)
                EnableTextBox(TXT_WallThickness, False, False, False)
                EnableTextBox(TXT_Roughness, False, False, False)
                EnableTextBox(TXT_FrictionDescription, False, False, False)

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
                        EnableTextBox(TXT_Material, True, False, False)
                        LBL_Material.Enabled = True
                    Case editEnum.EditSize
                        EnableTextBox(TXT_Size, True, False, False)
                        LBL_Size.Enabled = True
                    Case editEnum.editDiameter
                        CMB_Geometry.SelectedIndex = getGeometryIndex()
                        EnableTextBox(TXT_WallThickness, True, False, False)
                        LBL_WallThickness.Enabled = True
                        CMB_WallThicknessUnits.Enabled = True
                    Case editEnum.editFriction
                        EnableTextBox(TXT_Roughness, True, False, False)
                        EnableTextBox(TXT_FrictionDescription, True, False, False)
                        LBL_Roughness.Enabled = True
                        LBL_RoughnessModel.Enabled = True
                        CMB_RoughnessType.Enabled = True
                        CMB_RoughnessUnits.Enabled = True
                        LBL_FrictionDescription.Enabled = True
                    Case editEnum.EditType, editEnum.editNewType
                        EnableTextBox(TXT_Type, True, False, False)
                        LBL_Type.Enabled = True
                        ' A cylindrical geometry enables the typed diameter. Any other geometry
                        ' enables the two dimension boxes, from which the diameter is computed.
                        If getGeometryIndex() = 0 Then
                            EnableTextBox(TXT_InnerDiameter, True, False, False)
                            LBL_InnerDiameter.Enabled = True
                            CMB_InnerDiameterUnits.Enabled = True
                        Else
                            EnableTextBox(TXT_NonCylinder1, True, False, False)
                            LBL_NonCylinder1.Enabled = True
                            CMB_NonCylinder1Units.Enabled = True
                            EnableTextBox(TXT_NonCylinder2, True, False, False)
                            LBL_NonCylinder2.Enabled = True
                            CMB_NonCylinder2Units.Enabled = True
                        End If
                        EnableTextBox(TXT_WallThickness, True, False, False)
                        LBL_WallThickness.Enabled = True
                        CMB_WallThicknessUnits.Enabled = True

                    Case editEnum.editNewSize
                        EnableTextBox(TXT_Size, True, False, False)
                        LBL_Size.Enabled = True
                        EnableTextBox(TXT_Type, True, False, False)
                        LBL_Type.Enabled = True
                        If getGeometryIndex() = 0 Then
                            EnableTextBox(TXT_InnerDiameter, True, False, False)
                            LBL_InnerDiameter.Enabled = True
                            CMB_InnerDiameterUnits.Enabled = True
                        Else
                            EnableTextBox(TXT_NonCylinder1, True, False, False)
                            LBL_NonCylinder1.Enabled = True
                            CMB_NonCylinder1Units.Enabled = True
                            EnableTextBox(TXT_NonCylinder2, True, False, False)
                            LBL_NonCylinder2.Enabled = True
                            CMB_NonCylinder2Units.Enabled = True
                        End If
                        EnableTextBox(TXT_WallThickness, True, False, False)
                        LBL_WallThickness.Enabled = True
                        CMB_WallThicknessUnits.Enabled = True
                    ' Insulation mode hides every friction control and shows the insulation
                    ' controls that BuildMSTDataString reads when GetInsulation is True.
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
            Case editEnum.editNewMaterial, editEnum.editNewSize

        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the hydraulic diameter from the two dimension boxes for geometries 1, 2 and 4. The
    ''' diameter box is blanked first, so a missing, rejected or inconsistent dimension leaves it
    ''' empty.
    ''' </summary>
    Private Sub UpdateHydraulicDiameter()

        If EXE_Mode Then On Error Resume Next

        Dim MsgString As String
        Dim Heightin As Single
        Dim HydDiameterIn As Single
        Dim CoilDiameterin As Single
        Dim FlowAreaIn As Single
        Dim WidthIn As Single
        Dim PartialFillModeSoluble As Boolean
        Dim ParameterRejected As Boolean
        Dim HydDiameter As Single
        Dim CoilDiameter As Single
        Dim FlowArea As Single
        Dim Height As Single
        Dim Width As Single
        Dim WettedPerimeter As Single


        Select Case getGeometryIndex
            Case 0, 3  'Cylinder and Cylindrical Coil have no relationship between non-cylinder dimensions and diameter
                Exit Sub
            Case Else
                TXT_InnerDiameter.Text = ""
                ' The diameter is computed only when both dimensions have text.
                If VB.Len(TXT_NonCylinder1.Text) > 0 And VB.Len(TXT_NonCylinder2.Text) > 0 Then
                    Select Case getGeometryIndex
                        Case 1  'concentric annular flow
                            ' Each dimension goes through CheckParameterMagnitude first, and a
                            ' rejection stops before any diameter is written.
                            CheckParameterMagnitude(TXT_NonCylinder1, "Outer Pipe ID", 0, 1, 0, 2, ParameterRejected, False)
                            If ParameterRejected Then Exit Sub
                            CheckParameterMagnitude(TXT_NonCylinder2, "Inner Pipe OD", 0, 1, 0, 2, ParameterRejected, False)
                            If ParameterRejected Then Exit Sub

                            ' Heightin holds the outer pipe ID and WidthIn the inner pipe OD here,
                            ' each multiplied by its Convert_To_Feet factor.
                            Heightin = Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text, False, False)
                            WidthIn = Convert_To_Feet(CMB_NonCylinder2Units.Text) * CSingle(TXT_NonCylinder2.Text, False, False)

                            If WidthIn >= Heightin Then
                                MsgString = "Outer Pipe inner diameter must be greater than the Inner Pipe outer diameter."
                                MsgBox(MsgString, MsgBoxStyle.Exclamation, AFTAppName)
                                Exit Sub
                            End If


                            ' For the annulus the result is outer ID minus inner OD: 4 and 3 in
                            ' the same units give 1, expressed in the diameter units through
                            ' Convert_From_Feet.
                            HydDiameter = Convert_From_Feet(CMB_InnerDiameterUnits.Text) * (Heightin - WidthIn)
                        Case 2  'partially filled annular flow
                            CheckParameterMagnitude(TXT_NonCylinder1, "Flow Area", 0, 1, 0, 2, ParameterRejected, False)
                            If ParameterRejected Then Exit Sub
                            CheckParameterMagnitude(TXT_NonCylinder2, "Wetted Perimeter", 0, 1, 0, 2, ParameterRejected, False)
                            If ParameterRejected Then Exit Sub

                            FlowAreaIn = Convert_To_Feet_Squared(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text, False, False)
                            WettedPerimeter = Convert_To_Feet(CMB_NonCylinder2Units.Text) * CSingle(TXT_NonCylinder2.Text, False, False)

                            ' Four times flow area over wetted perimeter: an area of 2 and a
                            ' perimeter of 4 give 4 × 2 / 4 = 2.
                            HydDiameter = Convert_From_Feet(CMB_InnerDiameterUnits.Text) * (4 * FlowAreaIn / WettedPerimeter)
                        Case 4  'rectangular flow
                            CheckParameterMagnitude(TXT_NonCylinder1, "Duct Width", 0, 1, 0, 2, ParameterRejected, False)
                            If ParameterRejected Then Exit Sub
                            CheckParameterMagnitude(TXT_NonCylinder2, "Duct Height", 0, 1, 0, 2, ParameterRejected, False)
                            If ParameterRejected Then Exit Sub

                            Heightin = Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text, False, False)
                            WidthIn = Convert_To_Feet(CMB_NonCylinder2Units.Text) * CSingle(TXT_NonCylinder2.Text, False, False)

                            ' For a rectangle the result is 2HW/(H+W): a width of 2 and a height
                            ' of 4 give 2 × 2 × 4 / 6 ≈ 2.667.
                            HydDiameter = Convert_From_Feet(CMB_InnerDiameterUnits.Text) * 2 * Heightin * WidthIn / (Heightin + WidthIn)
                    End Select
                    ' Values below 0.001 are shown in scientific form (0.0005 becomes
                    ' "5.000E-04"). Larger values keep up to five decimals (2.6666667 becomes
                    ' "2.66667").
                    If HydDiameter < 0.001 Then
                        TXT_InnerDiameter.Text = Format(HydDiameter, "0.000E+00")
                    Else
                        TXT_InnerDiameter.Text = Format(HydDiameter, "0.#####")
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Returns the value stored with the selected entry, not its position, so the result stays
    ''' correct after EnableNameFormControls removes entries. With no selection it returns 0.
    ''' </summary>
    Private Function getGeometryIndex() As Integer
        With CMB_Geometry
            If .SelectedIndex >= 0 Then
                getGeometryIndex = CMB_Geometry.AFTListSelectedValue
            Else
                getGeometryIndex = 0
            End If
        End With
    End Function

    Private Sub MatNameForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    ''' <summary>
    ''' Must run before the form is shown, because Load reads the mode stored here. It also resets
    ''' Geometry to -1 through LoadUnitsAndControls.
    ''' </summary>
    Public Sub SetupMSTEdit(ByRef EditMode As Integer)

        editModeForm = EditMode

        LoadUnitsAndControls()

    End Sub

    ''' <summary>
    ''' Leaving either dimension box recomputes the hydraulic diameter from the values just typed.
    ''' </summary>
    Private Sub TXT_NonCylinder1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_NonCylinder1.Leave
        UpdateHydraulicDiameter()
    End Sub

    Private Sub TXT_NonCylinder2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_NonCylinder2.Leave
        UpdateHydraulicDiameter()
    End Sub
End Class
