' Dialog that lets the user pick a pipe material, size and type from PipeMaterialList, or enter
' geometry by hand, and shows the resulting inner or hydraulic diameter with its units. Choosing a
' material narrows CMB_Geometry to that material's geometry and fills CMB_Size. Choosing a size
' fills CMB_Type. Choosing a type copies the stored ID, the noncylinder dimensions and their units
' into the text boxes and locks them. For the annulus, area and rectangular geometries,
' UpdateHydraulicDiameter derives the diameter from the two dimension fields. The diameter-mode
' branches run only while mvarFormUsageType is formusageDiameter, which ShowDiameter sets, and OK
' and Cancel report back through DialogResult.
Option Strict Off
Option Explicit On

Friend Class DiameterForm
	Inherits System.Windows.Forms.Form
	
	' Pipe geometries of CMB_Geometry (LoadPipeGeometries, GlobalMod.PipeGeomEnum): the annulus
	' is sized from the outer pipe ID and inner pipe OD, the noncylindrical pipe from its area.
	Private Const GeomCylinder As Integer = PipeGeomEnum.pipeGeomCylindrical
	Private Const GeomOpenChannel As Integer = PipeGeomEnum.pipeGeomAnnulus
	Private Const GeomArea As Integer = PipeGeomEnum.pipeGeomNonCylinder
	Private Const GeomCylindricalCoil As Integer = PipeGeomEnum.pipeGeomHelical
	Private Const GeomRectangular As Integer = PipeGeomEnum.pipeGeomRectangular
	
	' Magnitude checks of CheckParameterMagnitude (GlobalMod.magnitudeValueTypeEnum).
	Private Const validTypePositive As Integer = magnitudeValueTypeEnum.magnitudeGreaterThan
	Private Const validTypeNone As Integer = magnitudeValueTypeEnum.magnitudeNoMaximum

	''' <summary>
	''' Selects which branch of the material and geometry handlers runs; only formusageDiameter has
	''' behaviour in these handlers.
	''' </summary>
	Private Enum formusageEnum
		formusageDiameter = 0
		formusageMaterial = 1
	End Enum

	''' <summary>
	''' Starts at 0 (formusageDiameter) by default, and ShowDiameter sets it explicitly before the
	''' dialog is shown.
	''' </summary>
	Dim mvarFormUsageType As formusageEnum

    ''' <summary>
    ''' Converts the number already in TXT_InnerDiameter when its units change, using the combo's
    ''' Tag as the previous unit name.
    ''' </summary>
    Private Sub CMB_InnerDiameterUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_InnerDiameterUnits.SelectedIndexChanged
        Dim oldunits, newunits As String
        Dim newval, oldval As Single
        Dim ctl As AFTComboBox

        ' In EXE_Mode a runtime error skips to the next statement instead of propagating, so the
        ' handler finishes with whatever values it reached; the same guard appears in the other
        ' handlers.
        If EXE_Mode Then On Error Resume Next

        If Not UnitsExist(CMB_InnerDiameterUnits.Text) Then Exit Sub

        ctl = CMB_InnerDiameterUnits

        If Len(TXT_InnerDiameter.Text) > 0 Then
            ' Conversion happens only when the value comes from a library material or is derived
            ' from the geometry. For a user-specified cylindrical or helical pipe, the typed
            ' number is kept and simply read in the new units.
            If (IsMSTSelected()) Or (getGeometryIndex() = GeomOpenChannel) Or (getGeometryIndex() = GeomArea) Or (getGeometryIndex() = GeomRectangular) Then
                newunits = ctl.Text
                oldunits = ctl.Tag
                oldval = CSingle(TXT_InnerDiameter.Text, False, False)

                If (Len(oldunits) > 0) And (Len(newunits) > 0) Then
                    ' The value goes to feet and then to the new unit. For example, 6 in a unit
                    ' whose to-feet factor is 1/12 is 0.5 ft, and that is multiplied by the new
                    ' unit's from-feet factor.
                    newval = oldval * Convert_To_Feet(oldunits) * Convert_From_Feet(newunits)
                    TXT_InnerDiameter.Text = ToSTR(newval)
                Else
                    ' With no previous unit in Tag, which is the case on the first change, there
                    ' is nothing to convert from, so the field is cleared instead.
                    TXT_InnerDiameter.Text = ""
                End If
            End If
        End If

        ' Runs on every path so the next change converts from the units now shown.
        ctl.Tag = ctl.Text
    End Sub

    ''' <summary>
    ''' True when the material combo holds a library material, meaning its text is neither empty nor
    ''' "(User Specified)".
    ''' </summary>
    Private Function IsMSTSelected() As Boolean
        If Len(CMB_Material.Text) = 0 Or CMB_Material.Text = "(User Specified)" Then
            IsMSTSelected = False
        Else
            IsMSTSelected = True
        End If
    End Function

    Private Sub DiameterForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        ' F1 is routed to the same handler as the Help button.
        If (eventArgs.Modifiers = System.Windows.Forms.Keys.Control) And (eventArgs.KeyCode = System.Windows.Forms.Keys.K) Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' DialogResult is set before Close so the caller of ShowDialog can tell Cancel from OK.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(2511)
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub DiameterForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
    End Sub

    ''' <summary>
    ''' Rebuilds the geometry, size and type lists for the chosen material and clears the diameter
    ''' so no value from a previous material remains.
    ''' </summary>
    Private Sub CMB_Material_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Material.SelectedIndexChanged
        Dim matIndex As Integer, listIndex As Integer
        Dim Message As String

        If EXE_Mode Then On Error Resume Next

        If CMB_Material.SelectedItem Is Nothing Then Exit Sub

        ' A user-specified material leaves every list and field as the user set it.
        If (CMB_Material.Text = "(User Specified)") Then Exit Sub

        ' The item's value is read late-bound, which Option Strict Off permits. An index of 0 or
        ' less skips the geometry update.
        matIndex = CMB_Material.SelectedItem.value

        If matIndex > 0 Then
            'Update the geometry listbox, to reflect the newly selected pipe material.
            With CMB_Geometry
                ' The geometry list is replaced with a single entry, the material's own geometry,
                ' so the user cannot pick a geometry the material data does not describe.
                .BindStart()
                .AFTListAdd(GeometryText(PipeMaterialList(matIndex).Geometry), PipeMaterialList(matIndex).Geometry)
                .BindEnd()
                .SelectedItem = CMB_Geometry.AFTList.Item(0)
            End With
        End If

        If mvarFormUsageType = formusageEnum.formusageDiameter Then

            'This control deals with the size and type of the pipe
            LBL_Size.Enabled = True
            CMB_Size.Enabled = True

            ' Type stays disabled until a size is chosen; CMB_Size_SelectedIndexChanged enables it
            ' again.
            LBL_Type.Enabled = False
            CMB_Type.Enabled = False

            TXT_InnerDiameter.Text = ""

            ' An empty bind pair leaves the units list with no entries until a pipe type reloads
            ' it.
            CMB_InnerDiameterUnits.BindStart()
            CMB_InnerDiameterUnits.BindEnd()

            'Update all the user-defined pipe sizes.
            Call Load_User_PipeSizes()

            ' listIndex is used only as a flag: it becomes -1 when either the size list or the
            ' type list is empty, and that triggers the message below.
            listIndex = 0 'initialize
            If CMB_Size.AFTList.Count > 0 Then
                CMB_Size.SelectedItem = CMB_Size.AFTList.Item(0)
            Else
                listIndex = -1
            End If

            If CMB_Type.AFTList.Count > 0 Then
                ' Called directly so the ID and dimensions of the current type are copied in, even
                ' if setting the size above did not change the type selection.
                Call CMB_Type_SelectedIndexChanged(CMB_Type, New System.EventArgs())
            Else
                listIndex = -1
            End If

            If listIndex = -1 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Message = "Could not find pipe material in user database:" & vbCrLf & ""
                MsgBox(Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills CMB_Size with the sizes of the selected material; each entry's value is its 1-based
    ''' index into PipeSize, which the type lookups use later.
    ''' </summary>
    Private Sub Load_User_PipeSizes()
        Dim matindex As Integer
        Dim sizeindex As Integer

        If EXE_Mode Then On Error Resume Next

        ' Assumes a material item is selected, since .value is read without a Nothing check.
        matindex = CMB_Material.SelectedItem.value
        CMB_Size.BindStart()

        ' With a material index of 0 or less, the list is bound empty.
        If matindex > 0 Then
            With PipeMaterialList(matindex)
                For sizeindex = 1 To .NumSizes
                    CMB_Size.AFTListAdd(.PipeSize(sizeindex).Name, sizeindex)
                Next
            End With
        End If

        CMB_Size.BindEnd()

    End Sub

    ''' <summary>
    ''' Clears both dimension fields, then enables the dimension boxes and sets their labels and
    ''' unit lists to match the selected geometry.
    ''' </summary>
    Private Sub CMB_Geometry_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Geometry.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next

        If mvarFormUsageType = formusageEnum.formusageDiameter Then

            TXT_NonCylinder1.Text = ""
            TXT_NonCylinder2.Text = ""

            'This control determines the enabled fields for TXT_NonCylinder1 and 2

            Select Case getGeometryIndex()

                ' A cylinder needs no extra dimension, a helical coil needs only its coil
                ' diameter, and every other geometry uses both fields.
                Case GeomCylinder
                    EnableTextBox(TXT_NonCylinder1, False, True, False)
                    EnableTextBox(TXT_NonCylinder2, False, True, False)
                    LBL_NonCylinder1.Enabled = False
                    LBL_NonCylinder2.Enabled = False
                    CMB_NonCylinder1Units.Enabled = False
                    CMB_NonCylinder2Units.Enabled = False

                Case GeomCylindricalCoil
                    EnableTextBox(TXT_NonCylinder1, True, True, False)
                    EnableTextBox(TXT_NonCylinder2, False, True, False)
                    LBL_NonCylinder1.Enabled = True
                    LBL_NonCylinder2.Enabled = False
                    CMB_NonCylinder1Units.Enabled = True
                    CMB_NonCylinder2Units.Enabled = False

                Case Else
                    EnableTextBox(TXT_NonCylinder1, True, True, False)
                    EnableTextBox(TXT_NonCylinder2, True, True, False)
                    LBL_NonCylinder1.Enabled = True
                    LBL_NonCylinder2.Enabled = True
                    CMB_NonCylinder1Units.Enabled = True
                    CMB_NonCylinder2Units.Enabled = True

            End Select

            'This determines the labels on the various boxes depending on what is selected.
            Select Case getGeometryIndex()

                ' For a cylinder, the diameter itself is the input, so TXT_InnerDiameter gets the
                ' unit list and is set through EnableTextBox with True. The other geometries
                ' except the helical coil pass False, because the diameter there is derived from
                ' the two fields.
                Case GeomCylinder
                    LBL_InnerDiameter.Text = "Inner &Diameter:"

                    Call Load_Diameter_Units(CMB_InnerDiameterUnits)

                    EnableTextBox(TXT_InnerDiameter, True, False, False)

                Case GeomOpenChannel

                    LBL_NonCylinder1.Text = "&Outer Pipe ID:"
                    LBL_NonCylinder2.Text = "Inn&er Pipe OD:"
                    LBL_InnerDiameter.Text = "Hydraulic &Diameter:"

                    Call Load_Diameter_Units(CMB_NonCylinder1Units)

                    Call Load_Diameter_Units(CMB_NonCylinder2Units)

                    EnableTextBox(TXT_InnerDiameter, False, False, False)

                Case GeomArea

                    LBL_NonCylinder1.Text = "Flo&w Area:"
                    LBL_NonCylinder2.Text = "W&etted Perimeter:"
                    LBL_InnerDiameter.Text = "Hydraulic &Diameter:"

                    ' The flow-area field uses area units while the wetted perimeter uses length
                    ' units; UpdateHydraulicDiameter converts them with the matching to-feet
                    ' functions.
                    Call Load_Area_Units(CMB_NonCylinder1Units)

                    Call Load_Diameter_Units(CMB_NonCylinder2Units)

                    EnableTextBox(TXT_InnerDiameter, False, False, False)

                ' No second label is set here because the second field stays disabled for a coil;
                ' its unit list is still loaded.
                Case GeomCylindricalCoil

                    LBL_NonCylinder1.Text = "Coil Diameter:"
                    LBL_InnerDiameter.Text = "Hydraulic &Diameter:"

                    Call Load_Diameter_Units(CMB_NonCylinder1Units)

                    Call Load_Diameter_Units(CMB_NonCylinder2Units)

                    EnableTextBox(TXT_InnerDiameter, True, False, False)

                Case GeomRectangular

                    LBL_NonCylinder1.Text = "Duct Width:"
                    LBL_NonCylinder2.Text = "Duct Height:"
                    LBL_InnerDiameter.Text = "Hydraulic &Diameter:"

                    Call Load_Diameter_Units(CMB_NonCylinder1Units)

                    Call Load_Diameter_Units(CMB_NonCylinder2Units)

                    EnableTextBox(TXT_InnerDiameter, False, False, False)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Returns the value of the selected geometry item, or 0 when nothing is selected; callers
    ''' compare it with the Geom constants.
    ''' </summary>
    Private Function getGeometryIndex() As Integer
        With CMB_Geometry
            If .SelectedIndex >= 0 Then
                getGeometryIndex = CMB_Geometry.SelectedItem.value
            Else
                getGeometryIndex = 0
            End If
        End With
    End Function

    ''' <summary>
    ''' Reloads the pipe types for the new size and then makes sure some type is selected, which in
    ''' turn fills the diameter fields.
    ''' </summary>
    Private Sub CMB_Size_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Size.SelectedIndexChanged
        Dim oldtype As String
        Dim index As Integer

        If EXE_Mode Then On Error Resume Next

        CMB_Type.Enabled = True
        LBL_Type.Enabled = True

        'Get the currently selected pipe type (e.g. Std or XS).
        oldtype = CMB_Type.Text
        Call Load_User_PipeTypes()
        With CMB_Type
            ' When no type is selected after the reload and the material is "Steel - ANSI", the
            ' "STD" entry is preferred if it exists.
            If .SelectedItem Is Nothing And CMB_Material.Text = "Steel - ANSI" Then
                index = Find_ComboBox_ListIndex(CMB_Type, "STD", True, False)
                If index >= 0 Then
                    .SelectedItem = .AFTList.Item(index)
                End If
            End If

            ' Otherwise, the first type is taken. If the list is empty, nothing is selected and
            ' the type handler exits early.
            If .SelectedItem Is Nothing And .AFTList.Count > 0 Then
                .SelectedItem = .AFTList.Item(0)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Copies the selected type's stored dimensions and units into the form, then locks the fields,
    ''' since library values are not meant to be edited.
    ''' </summary>
    Private Sub CMB_Type_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Type.SelectedIndexChanged
        Dim sizeIndex, typeIndex, matIndex As Integer
        Dim temptype As CPipeType
        Dim ok As Boolean

        If EXE_Mode Then On Error Resume Next

        If CMB_Material.SelectedItem Is Nothing Then Exit Sub
        If CMB_Size.SelectedItem Is Nothing Then Exit Sub
        If CMB_Type.SelectedItem Is Nothing Then Exit Sub

        matIndex = CMB_Material.SelectedItem.value
        If CMB_Size.SelectedItem Is Nothing Then
            sizeIndex = -1
        Else
            sizeIndex = CMB_Size.SelectedItem.value
        End If
        If CMB_Type.SelectedItem Is Nothing Then
            typeIndex = -1
        Else
            typeIndex = CMB_Type.SelectedItem.value
        End If

        ' Type list values are 1-based, so a value of 0 or less leaves the fields unchanged.
        If typeIndex > 0 Then
            temptype = PipeMaterialList(matIndex).PipeSize(sizeIndex).PipeType(typeIndex)
            TXT_InnerDiameter.Text = ToSTR(temptype.ID)

            Call Load_Diameter_Units(CMB_InnerDiameterUnits)
            ' Selects the stored ID units in the freshly loaded list. If that unit name is
            ' missing, it is added with value -1 and selected.
            ok = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, temptype.IDUnits, False, False, False)
            If Not ok Then
                CMB_InnerDiameterUnits.AFTListAdd(temptype.IDUnits, -1)
                ok = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, temptype.IDUnits, False, False, False)
                ' Changing the units selection can run the units handler, which rewrites
                ' TXT_InnerDiameter, so the stored ID is written again afterwards to show it
                ' exactly as stored in its own units.
                TXT_InnerDiameter.Text = ToSTR(temptype.ID)
            End If

            Select Case getGeometryIndex()

                Case GeomCylinder
                    ' do nothing

                Case GeomOpenChannel, GeomRectangular
                    TXT_NonCylinder1.Text = ToSTR(temptype.NonCylinder1)
                    Call Load_Diameter_Units(CMB_NonCylinder1Units)
                    ok = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, temptype.NonCylinder1Units, False, False, False)
                    If Not ok Then
                        CMB_NonCylinder1Units.AFTListAdd(temptype.NonCylinder1Units, -1)
                        ok = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, temptype.NonCylinder1Units, False, False, False)
                        TXT_NonCylinder1.Text = ToSTR(temptype.NonCylinder1)
                    End If

                    TXT_NonCylinder2.Text = ToSTR(temptype.NonCylinder2)
                    Call Load_Diameter_Units(CMB_NonCylinder2Units)
                    ok = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, temptype.NonCylinder2Units, False, False, False)
                    If Not ok Then
                        CMB_NonCylinder2Units.AFTListAdd(temptype.NonCylinder2Units, -1)
                        ok = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, temptype.NonCylinder2Units, False, False, False)
                        TXT_NonCylinder2.Text = ToSTR(temptype.NonCylinder2)
                    End If
                    ' Fills the derived diameter once both stored dimensions and their units are
                    ' in place.
                    Call UpdateHydraulicDiameter()

                Case GeomArea
                    TXT_NonCylinder1.Text = ToSTR(temptype.NonCylinder1)
                    Call Load_Area_Units(CMB_NonCylinder1Units)
                    ok = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, temptype.NonCylinder1Units, False, False, False)
                    If Not ok Then
                        CMB_NonCylinder1Units.AFTListAdd(temptype.NonCylinder1Units, -1)
                        ok = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, temptype.NonCylinder1Units, False, False, False)
                        TXT_NonCylinder1.Text = ToSTR(temptype.NonCylinder1)
                    End If

                    TXT_NonCylinder2.Text = ToSTR(temptype.NonCylinder2)
                    Call Load_Diameter_Units(CMB_NonCylinder2Units)
                    ok = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, temptype.NonCylinder2Units, False, False, False)
                    If Not ok Then
                        CMB_NonCylinder2Units.AFTListAdd(temptype.NonCylinder2Units, -1)
                        ok = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, temptype.NonCylinder2Units, False, False, False)
                        TXT_NonCylinder2.Text = ToSTR(temptype.NonCylinder2)
                    End If

                    Call UpdateHydraulicDiameter()

                Case GeomCylindricalCoil
                    TXT_NonCylinder1.Text = ToSTR(temptype.NonCylinder1)
                    Call Load_Diameter_Units(CMB_NonCylinder1Units)
                    ok = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, temptype.NonCylinder1Units, False, False, False)
                    If Not ok Then
                        CMB_NonCylinder1Units.AFTListAdd(temptype.NonCylinder1Units, -1)
                        ok = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, temptype.NonCylinder1Units, False, False, False)
                        TXT_NonCylinder1.Text = ToSTR(temptype.NonCylinder1)
                    End If

            End Select

            ' Sets all three fields with EnableTextBox and False whatever the geometry, so the
            ' values shown follow the library entry.
            Call EnableTextBox(TXT_InnerDiameter, False, False, False)
            Call EnableTextBox(TXT_NonCylinder1, False, False, False)
            Call EnableTextBox(TXT_NonCylinder2, False, False, False)
        End If

    End Sub

    ''' <summary>
    ''' Recomputes TXT_InnerDiameter in its selected units from the two dimension fields, converting
    ''' each input to feet first.
    ''' </summary>
    Private Sub UpdateHydraulicDiameter()
        Dim width, height, num, den, hd As Single
        Dim senderr As Boolean
        Dim message As String

        If EXE_Mode Then On Error Resume Next

        Select Case getGeometryIndex()

            ' For a cylinder and a helical coil, the diameter is entered or stored directly, so it
            ' is left as it is.
            Case GeomCylinder, GeomCylindricalCoil
                Exit Sub

            Case Else

        End Select

        ' Cleared first, so any missing or rejected input below leaves the diameter blank instead
        ' of stale.
        TXT_InnerDiameter.Text = ""

        If Len(TXT_NonCylinder1.Text) > 0 And Len(TXT_NonCylinder2.Text) > 0 Then

            Select Case getGeometryIndex()

                Case GeomOpenChannel
                    ' Each dimension must be greater than 0 with no maximum; a failure sets
                    ' senderr and stops the calculation.
                    Call CheckParameterMagnitude(TXT_NonCylinder1, "Outer Pipe ID", 0, validTypePositive, 0, validTypeNone, senderr, False)
                    If senderr Then Exit Sub

                    Call CheckParameterMagnitude(TXT_NonCylinder2, "Inner Pipe OD", 0, validTypePositive, 0, validTypeNone, senderr, False)
                    If senderr Then Exit Sub

                    num = Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle((TXT_NonCylinder1.Text), False, False)
                    den = Convert_To_Feet(CMB_NonCylinder2Units.Text) * CSingle((TXT_NonCylinder2.Text), False, False)

                    ' Example: an outer ID of 1 ft and an inner OD of 0.5 ft give a hydraulic
                    ' diameter of 1 - 0.5 = 0.5 ft. An inner OD equal to or larger than the outer
                    ' ID is rejected with a message.
                    If den >= num Then
                        message = "Outer Pipe inner diameter must be greater than the Inner Pipe outer diameter."
                        MsgBox(message, 48 + MsgBoxStyle.OkOnly, AFTAppName)
                        Exit Sub
                    End If

                    hd = Convert_From_Feet(CMB_InnerDiameterUnits.Text) * (num - den)

                Case GeomArea
                    Call CheckParameterMagnitude(TXT_NonCylinder1, "Coil Diameter", 0, validTypePositive, 0, validTypeNone, senderr, False)
                    If senderr Then Exit Sub
                    Call CheckParameterMagnitude(TXT_NonCylinder2, "Wetted Perimeter", 0, validTypePositive, 0, validTypeNone, senderr, False)
                    If senderr Then Exit Sub

                    num = Convert_To_Feet_Squared(CMB_NonCylinder1Units.Text) * CSingle((TXT_NonCylinder1.Text), False, False)
                    den = Convert_To_Feet(CMB_NonCylinder2Units.Text) * CSingle((TXT_NonCylinder2.Text), False, False)

                    ' Four times area over wetted perimeter. For example, 0.5 ft² over 2 ft gives
                    ' 4 × 0.5 / 2 = 1 ft before conversion to the display units.
                    hd = Convert_From_Feet(CMB_InnerDiameterUnits.Text) * (4 * num / den)

                Case GeomRectangular

                    Call CheckParameterMagnitude(TXT_NonCylinder1, "Duct Width", 0, validTypePositive, 0, validTypeNone, senderr, False)
                    If senderr Then Exit Sub
                    Call CheckParameterMagnitude(TXT_NonCylinder2, "Duct Height", 0, validTypePositive, 0, validTypeNone, senderr, False)
                    If senderr Then Exit Sub

                    width = Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle((TXT_NonCylinder1.Text), False, False)
                    height = Convert_To_Feet(CMB_NonCylinder2Units.Text) * CSingle((TXT_NonCylinder2.Text), False, False)

                    ' Example: 2 ft by 1 ft gives 2 × 2 × 1 / 3 ≈ 1.333 ft. The sum test keeps the
                    ' division defined; when it fails, hd stays 0.
                    If width + height > 0 Then hd = Convert_From_Feet(CMB_InnerDiameterUnits.Text) * 2 * width * height / (width + height)

            End Select

            ' Values below 0.001 are shown in scientific notation (0.0005 shows as 5.000E-04) so
            ' they are not rounded away. Larger ones show up to five decimals, so 1.333… becomes
            ' 1.33333.
            If hd < 0.001 Then
                TXT_InnerDiameter.Text = Format(hd, "0.000E+00")
            Else
                TXT_InnerDiameter.Text = Format(hd, "0.#####")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds CMB_Type from the selected material and size; the type values are 1-based indices
    ''' into PipeType.
    ''' </summary>
    Private Sub Load_User_PipeTypes()
        Dim imaterial, isize, itype As Integer
        Dim message As String

        imaterial = CMB_Material.SelectedItem.value
        ' With no size selected, the type list is not touched at all.
        If CMB_Size.SelectedItem Is Nothing Then
            isize = -1
        Else
            isize = CMB_Size.SelectedItem.value
            'Update the pipe types in the listbox.
            CMB_Type.BindStart()
            ' Both indices must be positive; otherwise the list is bound empty and the message
            ' below is shown.
            If imaterial > 0 And isize > 0 Then
                With PipeMaterialList(imaterial).PipeSize(isize)
                    For itype = 1 To .NumTypes
                        CMB_Type.AFTListAdd(.PipeType(itype).Name, itype)
                    Next
                End With
            End If
            CMB_Type.BindEnd()

            'Test whether a value is returned in the type combobox list.
            'If nothing, put up message.
            If CMB_Type.AFTList.Count = 0 Then
                message = "Could not find specified custom pipe material size and type in user data file."
                MsgBox(message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the material combo from the loaded pipe material data; the size and type lists follow
    ''' from the material selection handlers.
    ''' </summary>
    Public Sub LoadUserMats()
        Call LoadPipeMaterialsIntoList(CMB_Material, True, False)
    End Sub

    ''' <summary>
    ''' Puts the form in diameter mode, hides the flange name field and shrinks the form to fit. It
    ''' must run before the user picks a material, since the handlers only act in this mode.
    ''' </summary>
    Public Sub ShowDiameter()
        mvarFormUsageType = formusageEnum.formusageDiameter

        LBL_Flange.Visible = False
        TXT_FlangeName.Visible = False
        Me.Height = 239

        Me.Text = "Nominal Diameter"

    End Sub
End Class
