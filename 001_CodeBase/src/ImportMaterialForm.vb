' Lets the user import rows of pipe material data from a delimited text file. Each valid row is
' stored as a material record through PutMatInDB, all sharing one friction data set built from the
' form's description, friction model and roughness. The Load handler fills the combos, and the
' geometry combo's change handler shows the expected column order. The Import click handler reads
' the file line by line, splits each line into up to six fields, checks them against the selected
' geometry, and turns them into comma-joined records. For non-cylindrical shapes,
' CalcHydraulicDiameterFeet supplies the hydraulic diameter.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

''' <summary>
''' The combo values set up in the Load handler and the geometry codes below drive every branch in
''' the import and the instructions text, so all of them must stay in step.
''' </summary>
Friend Class ImportMaterialForm
    Inherits System.Windows.Forms.Form

	'------------------------------------------------------------
	'This form is used to manage the importing of material data
	'------------------------------------------------------------

	Public Cancelled As Boolean
	
	' Pipe geometry codes (the values of CMB_Geometry, named by PIPEMOD.GeometryText).
	Private Const CYLINDER As Integer = 0
	''' <summary>
	''' The same code is also written as the first field of every stored record.
	''' </summary>
	Private Const CONCENTRIC_PIPE As Integer = 1
	Private Const NON_CYLINDRICAL_DUCT As Integer = 2
	Private Const COIL As Integer = 3
	Private Const RECTANGULAR_DUCT As Integer = 4

	''' <summary>
	''' Closing is blocked while the roughness fails its magnitude check, so the user can correct it
	''' before leaving.
	''' </summary>
	Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click

		Dim Cancel As Boolean

		' The roughness must be positive and is passed with an open-interval setting; if the check
		' reports Cancel, the form stays open.
		CheckParameterMagnitude(TXT_Roughness, "Roughness", 0, magnitudeValueTypeEnum.POSITIVE_MAG, 0, magnitudeValueTypeEnum.OPEN_INTERVAL_MAG, Cancel, False)
		If Cancel Then Exit Sub

		Me.Close()

	End Sub

	''' <summary>
	''' A roughness of zero or less is rejected before any file is chosen, because it goes into the
	''' shared friction data set written with the first row.
	''' </summary>
	Private Sub BTN_Import_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Import.Click

		Dim ErrorOccurred As Integer
		Dim UnusedItems As String
		Dim FileNumber As Integer
		Dim FrictionData As String
		Dim PreReadOK As Boolean
		Dim FileName As String
		Dim GeometryName As String
		Dim ReadOK As Boolean
		Dim LineCounter As Integer
		Dim ErrMsg As String
		Dim MatData As String
		Dim Counter As Integer
		Dim HydraulicDiameterFeet As Single
		Dim DiameterUnits As String
		Dim MaterialName As String
		Dim NonCylinder1 As Single
		Dim NonCylinder1Units As String
		Dim NonCylinder2 As Single
		Dim NonCylinder2Units As String
		Dim NominalSize As String
		Dim PipeType As String
		Dim WallThickness As Single
		Dim WallThicknessUnits As String
		Dim MatDelimeter As String
		Dim DialogResult As System.Windows.Forms.DialogResult
		Dim Temp_Renamed(6) As String
		Dim Data_Renamed As String

		' This marker fills every field a line does not supply, so a missing column can be told
		' apart from a real value. Example: "Steel,1 inch,Sch 40,1.049" fills fields 1 to 4, and
		' fields 5 and 6 stay at the marker.
		UnusedItems = "999999"

		If CSingle(TXT_Roughness.Text, False, False) <= 0 Then
			ErrMsg = "A negative or zero roughness height is not accepted."
			MsgBox(ErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
			With TXT_Roughness
				If .Enabled = True And .Visible = True Then .Focus()
			End With
			Exit Sub
		End If

		With FORMMDI.CMDialogOpen

			.ShowReadOnly = False
			.CheckFileExists = True
			.CheckPathExists = True
			.ShowHelp = True
			.Title = "Import File"
			.Filter = "All (*.*)|*.*|Text (*.txt)|*.txt|Data (*.dat)|*.dat|CSV (*.csv)|*.csv"
			.FilterIndex = 1
			.FileName = "*.*"

			DialogResult = .ShowDialog()

		End With

		If DialogResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

		If Err.Number <> 0 Then
			ErrMsg = "The following error occurred while opening file:" & vbNewLine & vbNewLine
			ErrMsg = ErrMsg & Space(6) & CMDialogErrorCheck(Err.Number)
			MsgBox(ErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
			Exit Sub
		End If

		FileName = FORMMDI.CMDialogOpen.FileName

		' The combo's SelectedIndex is cast straight to sepTypeEnum, so the Comma, Space, Tab
		' order added in Load must match that enum.
		MatDelimeter = GetSepTypeCharacter(CType(CMB_SeparationType.SelectedIndex, sepTypeEnum))

		' From here on, when EXE_Mode is set, a runtime error skips the failing statement and the
		' loop carries on.
		If EXE_Mode Then On Error Resume Next

		Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

		FileNumber = FreeFile()
		FileOpen(FileNumber, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

		' With a header row, PreReadOK starts False so that the first line read is thrown away
		' without being parsed.
		If CHK_HeaderRow.Checked Then
			PreReadOK = False
		Else
			PreReadOK = True
		End If

		LineCounter = 0

		' The loop runs to end of file or until the user answers No to a validation prompt. In
		' both cases the file is closed and completion is reported, and any rows already stored
		' are kept.
		Do
			If EOF(FileNumber) Then Exit Do
			Data_Renamed = LineInput(FileNumber)
			Data_Renamed = Trim(Data_Renamed)

			If PreReadOK = False Then

				'Assume header is present and skip the read one time
				PreReadOK = True
				' ReadOK is left False so that none of the checks or storing below act on the
				' header line.
				ReadOK = False

			Else

				' The marker must be reset on every line, or fields from a longer earlier line
				' would carry over into a shorter one.
				For Counter = 1 To 6
					Temp_Renamed(Counter) = UnusedItems
				Next Counter

				' Each pass cuts off the text before the next delimiter. Once no delimiter
				' remains, the rest of the line becomes the last field. Extra columns past six
				' stay in field 6 with their delimiters. Only that last piece is trimmed here.
				For Counter = 1 To 6
					If InStr(Data_Renamed, MatDelimeter) > 0 Then
						Temp_Renamed(Counter) = Strings.Left(Data_Renamed, InStr(Data_Renamed, MatDelimeter) - 1)
						Data_Renamed = Strings.Right(Data_Renamed, Len(Data_Renamed) - InStr(Data_Renamed, MatDelimeter))
					Else
						Temp_Renamed(Counter) = Trim(Data_Renamed)
						Exit For
					End If
				Next Counter

				' Only parsed data lines are counted, so with a header row the line number in the
				' messages is one less than the physical line in the file.
				LineCounter = LineCounter + 1
				ReadOK = True

			End If

			'Make sure all values are > 0 and report to user as necesssary
			If ReadOK And ((CSingle(Temp_Renamed(4), False, False) <= 0) Or (Temp_Renamed(4) = UnusedItems)) Then
				GeometryName = ""
				Select Case CMB_Geometry.AFTListSelectedValue
					Case CYLINDER
						GeometryName = "diameter"
					Case RECTANGULAR_DUCT
						GeometryName = "duct width"
					Case NON_CYLINDRICAL_DUCT
						GeometryName = "flow area"
					Case CONCENTRIC_PIPE
						GeometryName = "outer pipe ID"
					Case COIL
						GeometryName = "diameter"
				End Select
				If Len(GeometryName) > 0 Then
					ReadOK = False
					ErrMsg = "A negative or zero " & GeometryName & " was detected in your input file on line " & ToSTR(LineCounter) & "."
					ErrMsg = ErrMsg & " This entry will be discarded. Do you want " & AFTAppName & " to continue "
					ErrMsg = ErrMsg & " reading the file?"
					ErrorOccurred = MsgBox(ErrMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
					If ErrorOccurred = MsgBoxResult.No Then Exit Do
				End If
			End If

			' For a cylinder, field 5 is the optional wall thickness and is flagged only when it
			' is present. For the other geometries, field 5 is required.
			If ReadOK And ((CSingle(Temp_Renamed(5), False, False) <= 0) Or (Temp_Renamed(5) = UnusedItems)) Then
				GeometryName = ""
				Select Case CMB_Geometry.AFTListSelectedValue
					Case CYLINDER
						If Temp_Renamed(5) <> UnusedItems Then
							GeometryName = "wall thickness"
						End If
					Case RECTANGULAR_DUCT
						GeometryName = "duct height"
					Case NON_CYLINDRICAL_DUCT
						GeometryName = "wetted perimeter"
					Case CONCENTRIC_PIPE
						GeometryName = "inner pipe OD"
					Case COIL
						GeometryName = "coil diameter"
				End Select
				If Len(GeometryName) > 0 Then
					ReadOK = False
					ErrMsg = "A negative or zero " & GeometryName & " was detected in your input file on line " & ToSTR(LineCounter) & "."
					ErrMsg = ErrMsg & " This entry will be discarded. Do you want " & AFTAppName & " to continue "
					ErrMsg = ErrMsg & " reading the file?"
					ErrorOccurred = MsgBox(ErrMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
					If ErrorOccurred = MsgBoxResult.No Then Exit Do
				End If
			End If

			' Field 6 is the optional wall thickness for every geometry except a cylinder, so it
			' is checked only when present.
			If ReadOK And ((CSingle(Temp_Renamed(6), False, False) <= 0) And (Temp_Renamed(6) <> UnusedItems)) And (CMB_Geometry.AFTListSelectedValue <> CYLINDER) Then
				GeometryName = "wall thickness"
				ReadOK = False
				ErrMsg = "A negative or zero " & GeometryName & " was detected in your input file on line " & ToSTR(LineCounter) & "."
				ErrMsg = ErrMsg & " This entry will be discarded. Do you want " & AFTAppName & " to continue "
				ErrMsg = ErrMsg & " reading the file?"
				ErrorOccurred = MsgBox(ErrMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
				If ErrorOccurred = MsgBoxResult.No Then Exit Do
			End If

			' The annulus must have a positive gap. For example, an outer ID of 4 with an inner OD
			' of 4 is rejected here, which keeps the -1 case in CalcHydraulicDiameterFeet from
			' reaching a stored record.
			If ReadOK And (CMB_Geometry.AFTListSelectedValue = CONCENTRIC_PIPE) And (CSingle(Temp_Renamed(5), False, False) >= CSingle(Temp_Renamed(4), False, False)) Then
				ReadOK = False
				ErrMsg = "An inner pipe OD not smaller than the outer pipe ID was detected in your input file on line " & ToSTR(LineCounter) & "."
				ErrMsg = ErrMsg & " This entry will be discarded. Do you want " & AFTAppName & " to continue "
				ErrMsg = ErrMsg & " reading the file?"
				ErrorOccurred = MsgBox(ErrMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
				If ErrorOccurred = MsgBoxResult.No Then Exit Do
			End If

			If (ReadOK) Then

				MaterialName = Temp_Renamed(1)
				NominalSize = Temp_Renamed(2)
				PipeType = Temp_Renamed(3)
				' The value -1 means no wall thickness, and the record builder below then writes
				' two empty fields.
				WallThickness = -1
				WallThicknessUnits = CMB_WallThicknessUnits.Text

				' For a cylinder or coil, field 4 is used as the diameter as read, in the selected
				' diameter units. The other shapes get a hydraulic diameter in feet from
				' CalcHydraulicDiameterFeet, which is then multiplied by Convert_From_Feet for the
				' selected diameter units.
				Select Case CMB_Geometry.AFTListSelectedValue
					Case CYLINDER
						HydraulicDiameterFeet = CSingle(Temp_Renamed(4), False, False)
					Case COIL
						HydraulicDiameterFeet = CSingle(Temp_Renamed(4), False, False)
						NonCylinder1 = CSingle(Temp_Renamed(5), False, False)
						NonCylinder1Units = CMB_DiameterUnits.Text
					Case RECTANGULAR_DUCT
						NonCylinder1 = CSingle(Temp_Renamed(4), False, False)
						NonCylinder2 = CSingle(Temp_Renamed(5), False, False)
						NonCylinder1Units = CMB_DiameterUnits.Text
						NonCylinder2Units = CMB_DiameterUnits.Text
						HydraulicDiameterFeet = Convert_From_Feet(CMB_DiameterUnits.Text) * CalcHydraulicDiameterFeet(NonCylinder1, NonCylinder1Units, NonCylinder2, NonCylinder2Units)
					Case NON_CYLINDRICAL_DUCT
						NonCylinder1 = CSingle(Temp_Renamed(4), False, False) 'flow area
						NonCylinder2 = CSingle(Temp_Renamed(5), False, False) 'wetted perimeter
						' Only the flow area takes the separate area units, while the perimeter
						' uses the diameter units. This matches the area-units combo being enabled
						' only for this geometry.
						NonCylinder1Units = CMB_NonCylinder1Units.Text
						NonCylinder2Units = CMB_DiameterUnits.Text
						HydraulicDiameterFeet = Convert_From_Feet(CMB_DiameterUnits.Text) * CalcHydraulicDiameterFeet(NonCylinder1, NonCylinder1Units, NonCylinder2, NonCylinder2Units)
					Case CONCENTRIC_PIPE
						NonCylinder1 = CSingle(Temp_Renamed(4), False, False)
						NonCylinder2 = CSingle(Temp_Renamed(5), False, False)
						NonCylinder1Units = CMB_DiameterUnits.Text
						NonCylinder2Units = CMB_DiameterUnits.Text
						HydraulicDiameterFeet = Convert_From_Feet(CMB_DiameterUnits.Text) * CalcHydraulicDiameterFeet(NonCylinder1, NonCylinder1Units, NonCylinder2, NonCylinder2Units)
				End Select

				' The wall thickness column is field 5 for a cylinder and field 6 otherwise, which
				' mirrors the column lists in CMB_Geometry_SelectedIndexChanged.
				Select Case CMB_Geometry.AFTListSelectedValue
					Case CYLINDER
						If Temp_Renamed(5) <> UnusedItems Then WallThickness = CSingle(Temp_Renamed(5), False, False)
					Case Else
						If Temp_Renamed(6) <> UnusedItems Then WallThickness = CSingle(Temp_Renamed(6), False, False)
				End Select

				DiameterUnits = CMB_DiameterUnits.Text

				'Remove beg/end spaces
				MaterialName = Clean_String(MaterialName)
				NominalSize = Clean_String(NominalSize)
				PipeType = Clean_String(PipeType)

				' FrictionData is empty only on the first stored row of each import. That row also
				' writes a record with the material name, empty size fields and the full friction
				' definition (description, friction model, roughness and units).
				If Len(FrictionData) = 0 Then

					'Put the material and its friction data set in the database
					MatData = MaterialName & New String(","c, 6)
					FrictionData = ToSTR(MSTFrictionDataField(0))
					FrictionData = FrictionData & "," & TXT_Description.Text
					FrictionData = FrictionData & ",1"
					FrictionData = FrictionData & "," & TXT_Description.Text
					FrictionData = FrictionData & "," & ToSTR(CMB_FrictionModel.AFTListSelectedValue)
					FrictionData = FrictionData & "," & CDecimalWrite(TXT_Roughness.Text)
					FrictionData = FrictionData & "," & CMB_RoughnessUnits.Text
					MatData = MatData & "," & FrictionData
					MatData = ToSTR(CMB_Geometry.AFTListSelectedValue) & "," & MatData

					PutMatInDB(MatData, 2)

					' After the full definition is stored, later rows carry only this short form
					' built from the same first field.
					FrictionData = ToSTR(MSTFrictionDataField(0))
					FrictionData = FrictionData & ","
					FrictionData = FrictionData & ",0"

				End If

				' Record layout: geometry code, name, nominal size, type, diameter, diameter
				' units, wall thickness, wall units, then, for non-cylinders, an empty field and
				' two dimension/unit pairs, then the friction fields.
				MatData = MaterialName
				MatData = MatData & "," & NominalSize
				MatData = MatData & "," & PipeType
				MatData = MatData & "," & CDecimalWrite(ToSTR(HydraulicDiameterFeet))
				MatData = MatData & "," & DiameterUnits

				If WallThickness > 0 Then
					MatData = MatData & "," & CDecimalWrite(ToSTR(WallThickness))
					MatData = MatData & "," & WallThicknessUnits
				Else
					MatData = MatData & ",,"
				End If

				' A cylinder has no extra dimensions, so its record has no trailing dimension
				' fields at all.
				Select Case CMB_Geometry.AFTListSelectedValue
					Case CYLINDER
					Case Else
						MatData = MatData & ","
						MatData = MatData & "," & CDecimalWrite(ToSTR(NonCylinder1))
						MatData = MatData & "," & NonCylinder1Units
						MatData = MatData & "," & CDecimalWrite(ToSTR(NonCylinder2))
						MatData = MatData & "," & NonCylinder2Units
				End Select

				MatData = MatData & "," & FrictionData
				MatData = ToSTR(CMB_Geometry.AFTListSelectedValue) & "," & MatData
				PutMatInDB(MatData, 2)

			End If

		Loop

		FileClose(FileNumber)

		Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

		ErrMsg = "Pipe material data file import complete."
		MsgBox(ErrMsg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
		Me.Close()

	End Sub

	''' <summary>
	''' Returns the hydraulic diameter in feet for the rectangular duct, non-cylindrical duct and
	''' concentric pipe geometries. Every other geometry, and a concentric pipe whose inner OD is
	''' not smaller than its outer ID, gets -1. Each dimension is first converted to feet, or to
	''' square feet for flow area, using its own units.
	''' </summary>
	Private Function CalcHydraulicDiameterFeet(ByRef NonCylinder1 As Single, ByRef NonCylinder1Units As String, ByRef NonCylinder2 As Single, ByRef NonCylinder2Units As String) As Single

		If EXE_Mode Then On Error Resume Next

		Dim RectangularHeightFeet As Single
		Dim RectangularWidthFeet As Single
		Dim FlowAreaFeet As Single
		Dim InnerPipeODFeet As Single
		Dim OuterPipeIDFeet As Single
		Dim WettedPerimeterFeet As Single

		CalcHydraulicDiameterFeet = -1

		If Len(NonCylinder1) > 0 And Len(NonCylinder2) > 0 Then
			Select Case CMB_Geometry.AFTListSelectedValue
				Case CONCENTRIC_PIPE
					OuterPipeIDFeet = Convert_To_Feet(NonCylinder1Units) * NonCylinder1
					InnerPipeODFeet = Convert_To_Feet(NonCylinder2Units) * NonCylinder2
					If InnerPipeODFeet >= OuterPipeIDFeet Then Exit Function
					' The annulus hydraulic diameter is the outer ID minus the inner OD. For
					' example, 4 ft and 2.5 ft give 1.5 ft.
					CalcHydraulicDiameterFeet = OuterPipeIDFeet - InnerPipeODFeet
				Case NON_CYLINDRICAL_DUCT
					FlowAreaFeet = Convert_To_Feet_Squared(NonCylinder1Units) * NonCylinder1
					WettedPerimeterFeet = Convert_To_Feet(NonCylinder2Units) * NonCylinder2
					' The code takes 4 times the area divided by the wetted perimeter. For
					' example, 0.5 square feet and 3 ft give 0.667 ft.
					CalcHydraulicDiameterFeet = (4 * FlowAreaFeet / WettedPerimeterFeet)
				Case RECTANGULAR_DUCT
					RectangularWidthFeet = Convert_To_Feet(NonCylinder1Units) * NonCylinder1
					RectangularHeightFeet = Convert_To_Feet(NonCylinder2Units) * NonCylinder2
					' For a rectangle, 4WH / 2(W+H) reduces to 2WH/(W+H). For example, widths of 2
					' ft and 4 ft give 2·2·4/6 ≈ 2.67 ft.
					CalcHydraulicDiameterFeet = 2 * RectangularWidthFeet * RectangularHeightFeet / (RectangularWidthFeet + RectangularHeightFeet)
			End Select
		End If

	End Function

	''' <summary>
	''' The column order shown here is the field order the import parses: fields 1 to 3 are text and
	''' fields 4 to 6 are numbers. The diameter units label names whichever dimension those units
	''' apply to.
	''' </summary>
	Private Sub CMB_Geometry_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Geometry.SelectedIndexChanged

		' The area units are disabled first and turned back on only for the non-cylindrical duct,
		' the only geometry with an area column.
		LBL_NonCylinder1.Enabled = False
		CMB_NonCylinder1Units.Enabled = False

		Dim Instructions As String
		Instructions = "Pipe material must be in the following order, with all elements in the same row:" & vbNewLine

		Select Case CMB_Geometry.AFTListSelectedValue
			Case CYLINDER
				Instructions = Instructions & vbNewLine & "1) Material Name"
				Instructions = Instructions & vbNewLine & "2) Nominal Size"
				Instructions = Instructions & vbNewLine & "3) Type, Class or Schedule"
				Instructions = Instructions & vbNewLine & "4) Inner Diameter"
				Instructions = Instructions & vbNewLine & "5) Wall Thickness (optional)"
				LBL_DiameterUnits.Text = "&Pipe Diameter Units:"
			Case RECTANGULAR_DUCT
				Instructions = Instructions & vbNewLine & "1) Material Name"
				Instructions = Instructions & vbNewLine & "2) Nominal Size"
				Instructions = Instructions & vbNewLine & "3) Type, Class or Schedule"
				Instructions = Instructions & vbNewLine & "4) Duct Width"
				Instructions = Instructions & vbNewLine & "5) Duct Height"
				Instructions = Instructions & vbNewLine & "6) Wall Thickness (optional)"
				LBL_DiameterUnits.Text = "Duct Width Units:"
			Case NON_CYLINDRICAL_DUCT
				Instructions = Instructions & vbNewLine & "1) Material Name"
				Instructions = Instructions & vbNewLine & "2) Nominal Size"
				Instructions = Instructions & vbNewLine & "3) Type, Class or Schedule"
				Instructions = Instructions & vbNewLine & "4) Flow Area"
				Instructions = Instructions & vbNewLine & "5) Wetted Perimeter"
				Instructions = Instructions & vbNewLine & "6) Wall Thickness (optional)"
				LBL_DiameterUnits.Text = "Wetted Perimeter Units:"
				LBL_NonCylinder1.Enabled = True
				CMB_NonCylinder1Units.Enabled = True
			Case CONCENTRIC_PIPE
				Instructions = Instructions & vbNewLine & "1) Material Name"
				Instructions = Instructions & vbNewLine & "2) Nominal Size"
				Instructions = Instructions & vbNewLine & "3) Type, Class or Schedule"
				Instructions = Instructions & vbNewLine & "4) Outer Pipe ID"
				Instructions = Instructions & vbNewLine & "5) Inner Pipe OD"
				Instructions = Instructions & vbNewLine & "6) Wall Thickness (optional)"
				LBL_DiameterUnits.Text = "&Pipe Diameter Units:"
			Case COIL
				Instructions = Instructions & vbNewLine & "1) Material Name"
				Instructions = Instructions & vbNewLine & "2) Nominal Size"
				Instructions = Instructions & vbNewLine & "3) Type, Class or Schedule"
				Instructions = Instructions & vbNewLine & "4) Inner Diameter"
				Instructions = Instructions & vbNewLine & "5) Coil Diameter"
				Instructions = Instructions & vbNewLine & "6) Wall Thickness (optional)"
				LBL_DiameterUnits.Text = "&Pipe Diameter Units:"
		End Select

		LBL_Instructions.Text = Instructions

	End Sub

	''' <summary>
	''' Focus goes to the Close button each time the form is activated.
	''' </summary>
	Private Sub ImportMaterialForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

		With BTN_Close
			If .Enabled = True And .Visible = True Then .Focus()
		End With

	End Sub

	Private Sub ImportMaterialForm_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed

	End Sub

	Private Sub ImportMaterialForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

		Dim KeyCode As Integer
		Dim Shift As Integer
		KeyCode = eventArgs.KeyCode
		Shift = eventArgs.KeyData \ &H10000

		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then

		End If

	End Sub

	Private Sub ImportMaterialForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' When EXE_Mode is set, a failing setup step is skipped and the rest of the form still
		' loads.
		If EXE_Mode Then On Error Resume Next

		SetFonts(Me)

		Cancelled = False

		CenterForm(Me)

		' Each separation type's value equals its position, and the import relies on that because
		' it reads SelectedIndex. The item with value 0, Comma, is selected, with the first entry
		' as a fallback if the lookup fails.
		With CMB_SeparationType
			.BindStart()
			.AFTListAdd("Comma", 0)
			.AFTListAdd("Space", 1)
			.AFTListAdd("Tab", 2)
			.BindEnd()
			.SelectedIndex = CMB_SeparationType.AFTListGetIndex(0)
			If .SelectedIndex < 0 Then .SelectedIndex = 0
		End With

		' The wall thickness and roughness combos reuse the diameter unit list. Only the flow area
		' gets area units.
		LoadPipeGeometries(CMB_Geometry)
		Load_Diameter_Units(CMB_DiameterUnits)
		Load_Diameter_Units(CMB_WallThicknessUnits)
		Load_Diameter_Units(CMB_RoughnessUnits)
		Load_Area_Units(CMB_NonCylinder1Units)
		Load_Roughness_Text(CMB_FrictionModel)

		' This description is written twice into the friction data set stored with the first
		' imported row.
		TXT_Description.Text = "Standard"

		Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

	End Sub

End Class
