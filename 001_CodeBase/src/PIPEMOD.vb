Option Compare Text

Module PIPEMod

    ''' <summary>
    ''' The entry of the global edit grid's pipe combo list (gePipeGridComboListEnum) whose text
    ''' GetGEPipeGridComboListText gives, or -1 for a text that is no entry.
    ''' </summary>
    Public Function GetGEPipeGridComboListEnum(ByVal ComboText As String) As Integer
        Dim i As Integer

        GetGEPipeGridComboListEnum = -1
        For i = 0 To gePipeGridComboListEnum.gePipeMax
            If ComboText = CommonStrings.GetGEPipeGridComboListText(i) Then
                GetGEPipeGridComboListEnum = i
                Exit Function
            End If
        Next i
    End Function

    ''' <summary>
    ''' The Y at X on the straight line through (X1, Y1) and (X2, Y2); the mean of Y1 and Y2
    ''' when X1 and X2 are the same.
    ''' </summary>
    Public Function Interpolate_Y_Variant(ByVal X As Double, ByVal X1 As Double, ByVal X2 As Double, ByVal Y1 As Double, ByVal Y2 As Double) As Double
        If X2 = X1 Then Return (Y1 + Y2) / 2
        Return Y1 + (Y2 - Y1) * (X - X1) / (X2 - X1)
    End Function

    ''' <summary>
    ''' Where the line through (X1, Y1) and (X2, Y2) crosses the line through (X3, Y3) and
    ''' (X4, Y4): XSoln and YSoln. Parallel lines leave the point (X2, Y2), the end of the first.
    ''' </summary>
    Public Sub InterpolateTwoLineIntersection(ByVal X1 As Single, ByVal X2 As Single, ByVal X3 As Single, ByVal X4 As Single, ByVal Y1 As Single, ByVal Y2 As Single, ByVal Y3 As Single, ByVal Y4 As Single, ByRef XSoln As Single, ByRef YSoln As Single)
        Dim Denominator As Double
        Dim T As Double

        Denominator = CDbl(X1 - X2) * (Y3 - Y4) - CDbl(Y1 - Y2) * (X3 - X4)
        If Denominator = 0 Then
            XSoln = X2
            YSoln = Y2
            Exit Sub
        End If
        T = (CDbl(X1 - X3) * (Y3 - Y4) - CDbl(Y1 - Y3) * (X3 - X4)) / Denominator
        XSoln = CSng(X1 + T * (X2 - X1))
        YSoln = CSng(Y1 + T * (Y2 - Y1))
    End Sub

    ''' <summary>
    ''' The width (feet) of the duct of material MatName, size MatSize and type MatType in the
    ''' pipe material data (its first non-cylindrical dimension); 0 when there is no such entry.
    ''' </summary>
    Public Function GetMaterialDuctWidth_Feet(ByVal MatName As String, ByVal MatSize As String, ByVal MatType As String) As Single
        Dim NameIndex, SizeIndex, TypeIndex As Integer
        GetPipeMST(MatName, MatSize, MatType, NameIndex, SizeIndex, TypeIndex)
        If TypeIndex <= 0 Then Return 0
        With COMPDATA.PipeMaterialList(NameIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
            If Not UnitsExist(.NonCylinder1Units) Then Return 0
            Return .NonCylinder1 * UNITS.Convert_To_Feet(.NonCylinder1Units)
        End With
    End Function

    ''' <summary>
    ''' The height (feet) of the duct, from its second non-cylindrical dimension, as
    ''' GetMaterialDuctWidth_Feet.
    ''' </summary>
    Public Function GetMaterialDuctHeight_Feet(ByVal MatName As String, ByVal MatSize As String, ByVal MatType As String) As Single
        Dim NameIndex, SizeIndex, TypeIndex As Integer
        GetPipeMST(MatName, MatSize, MatType, NameIndex, SizeIndex, TypeIndex)
        If TypeIndex <= 0 Then Return 0
        With COMPDATA.PipeMaterialList(NameIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
            If Not UnitsExist(.NonCylinder2Units) Then Return 0
            Return .NonCylinder2 * UNITS.Convert_To_Feet(.NonCylinder2Units)
        End With
    End Function

    ' Pipe geometries (CPipe.Geometry), as GlobalMod.PipeGeomEnum; a pipe given by flow area and
    ' hydraulic diameter is non-cylindrical.
    Public Enum geometryEnum
        Cylinder = PipeGeomEnum.pipeGeomCylindrical
        Annulus = PipeGeomEnum.pipeGeomAnnulus
        FlowArea = PipeGeomEnum.pipeGeomNonCylinder
        Hydraulic = PipeGeomEnum.pipeGeomNonCylinder
        Duct = PipeGeomEnum.pipeGeomRectangular
        rectangle = PipeGeomEnum.pipeGeomRectangular
        coil = PipeGeomEnum.pipeGeomHelical
        pipegeometryNONCYLINDER = PipeGeomEnum.pipeGeomNonCylinder
    End Enum

    ' Viscosity models offered for settling slurries (numbers after those of
    ' CViscosityModel.GetViscText, which has none of them), and the constant viscosity.
    Private Enum viscositymodelEnum
        viscModelConstant = 0
        viscModelStokesLaw = 8
        viscModelKozeny = 9
        viscModelThomas = 10
        viscModelTurian = 11
        viscModelVand = 12
    End Enum
	'Collection of routines that take information from Pipe objects

	Public Sub ConvertOldAFTMaterial(ByRef Material As String, ByRef MaterialSize As String, ByRef MaterialType As String)
		'This routine attempts to convert from the old AFT material names to the
		' new ones. To do this, we have to make some assumptions about what
		' would happen in cases where the new material does not have the same
		' sizes or types as the old material.
		Select Case Material
			' Option Compare Text makes these Case matches ignore letter case. Material changes
			' only when the new name with this size and type exists; otherwise it keeps the old
			' name.
			Case "Steel"
				' Sizes containing "mm" go to the customary table, and all others to the ANSI
				' table.
				If InStr(MaterialSize, "mm", CompareMethod.Text) > 0 Then
					If IsPipeMSTInDatabase("Steel - AFT Customary", MaterialSize, MaterialType) Then
						Material = "Steel - AFT Customary"
					End If
				Else
					If IsPipeMSTInDatabase("Steel - ANSI", MaterialSize, MaterialType) Then
						Material = "Steel - ANSI"
					End If
				End If
			Case "Copper Pipe"
				If IsPipeMSTInDatabase("Copper Pipe - ASTM", MaterialSize, MaterialType) Then
					Material = "Copper Pipe - ASTM"
				End If
			Case "Copper Tubing"
				If IsPipeMSTInDatabase("Copper Tubing - ASTM", MaterialSize, MaterialType) Then
					Material = "Copper Tubing - ASTM"
				End If
			Case "Ductile Iron"
				If IsPipeMSTInDatabase("Ductile Iron - ANSI", MaterialSize, MaterialType) Then
					Material = "Ductile Iron - ANSI"
				End If
			Case "HDPE"
				If IsPipeMSTInDatabase("HDPE - AFT Customary", MaterialSize, MaterialType) Then
					Material = "HDPE - AFT Customary"
				End If
			Case "PVC"
				If IsPipeMSTInDatabase("PVC - ASTM", MaterialSize, MaterialType) Then
					Material = "PVC - ASTM"
				End If
			Case "PVDF"
				If IsPipeMSTInDatabase("PVDF - AFT Customary", MaterialSize, MaterialType) Then
					Material = "PVDF - AFT Customary"
				End If
			Case "Stainless Steel"
				' The "S" is appended before the lookup and stays even when the lookup fails,
				' because MaterialType is passed by reference; "40" becomes "40S".
				If ToUpperAFT(Right(MaterialType, 1)) <> "S" Then MaterialType = MaterialType + "S"
				If IsPipeMSTInDatabase("Stainless Steel - ANSI", MaterialSize, MaterialType) Then
					Material = "Stainless Steel - ANSI"
				End If
			Case "Stainless Tubing"
				If IsPipeMSTInDatabase("Stainless Tubing - AFT Customary", MaterialSize, MaterialType) Then
					Material = "Stainless Tubing - AFT Customary"
				End If
			Case "Steel Ducts"
				If IsPipeMSTInDatabase("Rectangular Duct - AFT Customary", MaterialSize, MaterialType) Then
					Material = "Rectangular Duct - AFT Customary"
				End If
		End Select
	End Sub
	Public Function IsPipeMSTInDatabase(ByRef Material As String, ByRef Size As String, ByRef MaterialType As String) As Boolean
		'Returns True if MST is a valid material name in the database
		Dim NameIndex, SizeIndex, TypeIndex As Integer
		GetPipeMST(Material, Size, MaterialType, NameIndex, SizeIndex, TypeIndex)
		' TypeIndex is nonzero only when name, size and type all resolved.
		If TypeIndex > 0 Then
			IsPipeMSTInDatabase = True
		Else
			IsPipeMSTInDatabase = False
		End If
	End Function

	''' <summary>
	''' Piecewise linear in LocalAngle and continuous at every break: -0.12 at -10, 0.24 at 20, 0.33
	''' from 30 to 40, and 0 at 90. Example: 10 gives 0.24 + 0.012 × (−10) = 0.12.
	''' </summary>
	Public Function GetSlurryDeltaD(ByRef LocalAngle As Single) As Single
		'This routine calculates the change in D in the transition
		'NOTE: if you modify here, must modify the EPANET2 version
		If LocalAngle = 0.0! Then
			GetSlurryDeltaD = 0.0!
		ElseIf LocalAngle < -10.0! Then
			GetSlurryDeltaD = -0.12 + 0.02 * (LocalAngle + 10.0!)
		ElseIf LocalAngle <= 20.0! Then
			GetSlurryDeltaD = 0.24 + 0.012 * (LocalAngle - 20.0!)
		ElseIf LocalAngle <= 30.0! Then
			GetSlurryDeltaD = 0.33 + 0.009000000000000003 * (LocalAngle - 30.0!)
		ElseIf LocalAngle <= 40.0! Then
			GetSlurryDeltaD = 0.33
		Else
			' Above 40 the value falls linearly, passes zero at 90 and turns negative beyond it;
			' 65 gives 0.165.
			GetSlurryDeltaD = 0# + (-0.0066) * (LocalAngle - 90.0!)
		End If
	End Function

	Public Function GetSlurryFlowMultiplier(ByRef JctIndex As Integer, ByRef PipeIndex As Integer, ByRef SlurryFlowType As Integer, ByRef FlowType As Integer) As Single
		'Menu choice isn't used anymore.  Leaving function in place with default 1 for flow multiplier
		GetSlurryFlowMultiplier = 1.0!
	End Function
	Public Function NumPipesWithCostSelected() As Integer
		'This function counts the number of pipes with costs selected
		Dim i As Integer
		Dim count As Integer
		' With cost calculation off, every pipe counts as unselected.
		If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcDoNotCalc Then
			NumPipesWithCostSelected = 0
		Else
			count = 0
			For i = 1 To MaxPipeIndex
				With PipeObj(i)
					' Only flags of 2 or more count; flag 1 does not.
					If .OptimizeFlag >= 2 Then count = count + 1
				End With
			Next i
			NumPipesWithCostSelected = count
		End If
	End Function

	Public Sub FillPipeCostInfo(ByRef LocalList As AFTListBox, ByRef LocalPipeObj As CPipe)
		'This function fills in the cost information for the costs dialog
		If EXE_Mode Then On Error Resume Next

		LocalList.BindStart()

		' With automated sizing and a non-monetary objective, the list holds only this notice.
		' BindEnd runs before the early exit so BindStart and BindEnd stay paired.
		If IsAutomatedSizingUsedAny() Then
			If OptimizationData.ObjectiveCategory <> optobjCategoryEnum.optobjCatMonetary Then
				LocalList.AFTListAdd("***** Engineering Parameters Calculated Internally *****", -1)
				LocalList.BindEnd()
				LocalList.SelectedIndex = -1
				Exit Sub
			End If
		End If

		Dim DBIndex As Integer
		Dim i As Integer
		Dim PipeCostMultUnits As String
		Dim CostFormat As String
		Dim Found As Boolean
		With LocalPipeObj

			LocalList.AFTListAdd("=== COST DATABASES USED ===", -1)
			Found = True
			' Flag 1, and flags 3 and up, take their databases from the size range set, so the
			' pipe's own list is not shown.
			If IsAutomatedSizingUsedAny() Then
				If .OptimizeFlag > 0 Then
					If .OptimizeFlag = 1 Or .OptimizeFlag >= 3 Then
						Found = False
						LocalList.AFTListAdd("Databases defined by Pipe Size Range Set", -1)
					End If
				End If
			End If

			If Found = True Then
				If .IsAllCostDBsSelected Then
					LocalList.AFTListAdd("All connected cost databases", -1)
				Else
					For i = 1 To .NumCostDBsUsed
						DBIndex = GetDBIndex(.CostDBDesc(i))
						If DBIndex > 0 Then
							' Field 12 is checked on each listed database. A missing database and
							' a disconnected field get different suffixes.
							If DatabaseObj(DBIndex).IsDBFieldConnected(12) Then
								LocalList.AFTListAdd("#" & ToSTR(i) & " - " & .CostDBDesc(i), -1)
							Else
								LocalList.AFTListAdd("#" & ToSTR(i) & " - " & .CostDBDesc(i) & " (field disconnected)", -1)
							End If
						Else
							LocalList.AFTListAdd("#" & ToSTR(i) & " - " & .CostDBDesc(i) & " (disconnected)", -1)
						End If
					Next i
				End If
			End If
			If .CostMultUnits = "Percent" Then
				' Percent uses "###.#" with a " %" suffix. Other units use "0.###", so 1.25 prints
				' as "1.25" and 0.5 as "0.5".
				CostFormat = "###.#"
				PipeCostMultUnits = " %"
			Else
				CostFormat = "0.###"
				PipeCostMultUnits = ""
			End If

			LocalList.AFTListAdd("", -1)
			LocalList.AFTListAdd("=== COST MULTIPLIERS APPLIED ===", -1)
			LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, False) & vbTab & _
				.GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial).ToString(CostFormat) & PipeCostMultUnits, -1)
			LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation, False) & vbTab & _
				.GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation).ToString(CostFormat) & PipeCostMultUnits, -1)
			LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance, False) & vbTab & _
				.GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance).ToString(CostFormat) & PipeCostMultUnits, -1)
			' GetCostMult(0) is the fittings and losses multiplier, outside the three named cost
			' types.
			LocalList.AFTListAdd("Fittings/Losses" & vbTab & .GetCostMult(0).ToString(CostFormat) & PipeCostMultUnits, -1)

			LocalList.AFTListAdd("", -1)
			LocalList.AFTListAdd("=== SERVICE DURATION ===", -1)
			' -9999 marks an unset start or end and prints as "None".
			If .ServiceStart <> -9999.0! Then
				LocalList.AFTListAdd("Start" & vbTab & ToSTR(.ServiceStart) & " " & .ServiceUnits, -1)
			Else
				LocalList.AFTListAdd("Start" & vbTab & "None", -1)
			End If
			If .ServiceEnd <> -9999.0! Then
				LocalList.AFTListAdd("End" & vbTab & ToSTR(.ServiceEnd) & " " & .ServiceUnits, -1)
			Else
				LocalList.AFTListAdd("End" & vbTab & "None", -1)
			End If
		End With

		LocalList.BindEnd()

	End Sub

	Public Function PipesAreDefined() As Boolean
		'This function returns True when all pipes are defined
		'	properly; False otherwise
		Dim i As Integer

		' A model with no pipes counts as not defined.
		If MaxPipeIndex = 0 Then
			PipesAreDefined = False
		Else
			PipesAreDefined = True
			For i = 1 To MaxPipeIndex
				If Not PipeObj(i).Defined Then
					PipesAreDefined = False
					Exit For
				End If
			Next i
		End If
	End Function

	Public Function EventParameterType(ByRef Parameter As Integer) As Integer
		'Modifies the parameter number for EventParameter to account for
		' impedance calcs; returns 0 if parameter not found
		Select Case Parameter
			' 0 is returned both for these two parameters and for any unlisted one, so callers
			' cannot tell them apart by the result.
			Case 0, 23 'Diameter, MaterialType (m/s)
				EventParameterType = 0
			Case 1, 2, 3, 4, 5, 6, 22 'Str/Bend/Elbow Loss
				EventParameterType = -1
			Case 7, 19, 24, 25, 26, 27, 28, 29 'Quantity, Yplength, flow control elements
				EventParameterType = 1
			Case 11, 12, 13, 14 'Inlet/Outlet pressure/elevation
				EventParameterType = 2
			Case 8, 9, 10 'Pump App, Pump Idle, Pump Head
				EventParameterType = 3
			Case 15, 16, 17, 18 'Surge Tank
				EventParameterType = -2
		End Select
	End Function

	Private Sub ConvertAddLossData()

	End Sub

	Public Sub LoadPipeMaterialsIntoList(ByRef Combo1 As AFTComboBox, Optional ByRef ShowUnspecified As Boolean = False, Optional ByRef ShowOnlyCylindrical As Boolean = False)
		'If ShowUnspecified is true, a choice for (User Specified) is added to the list.
		'If ShowOnlyCylindrical is true, any non-cylindrical choice will not be added to the list.
		If EXE_Mode Then On Error Resume Next

		With Combo1
			.BindStart()
			If ShowUnspecified Then
				.AFTListAdd("(User Specified)", -1)
			End If
			Dim i As Integer
			For i = 1 To NumberOfPipeMaterials
				If PipeMaterialList(i).Geometry = 0 Or Not ShowOnlyCylindrical Then
					.AFTListAdd(PipeMaterialList(i).Name, i)
				End If
			Next
			.BindEnd()

		End With

	End Sub
	''' <summary>
	''' An index outside 0 to 2 returns Nothing.
	''' </summary>
	Public Function GetInsulationPropertyText(ByRef propIndex As Integer, Optional ByRef ShortForm As Boolean = False) As String
		Select Case ShortForm
			Case False
				Select Case propIndex
					Case 0
						Return "Density"
					Case 1
						Return "Thermal Conductivity"
					Case 2
						Return "Specific Heat"
				End Select
			Case True
				Select Case propIndex
					Case 0
						Return "Rho"
					Case 1
						Return "k"
					Case 2
						Return "Cp"
				End Select
		End Select
	End Function
	Public Function AddnlLossExist(ByRef PipeIndex) As Integer
		'Function returns true if item defined by PipeIndex has additional pipe losses defined
		If PipeObj(PipeIndex).PipeLossString = vbNullString Then
			AddnlLossExist = 0
		Else
			AddnlLossExist = -1
		End If
	End Function
	Public Function BuildMSTString(ByRef MatName As String, ByRef MatSize As String, ByRef MatType As String) As String
		'Returns a string from the material name, size, and type that defines
		' the database index; if the chain ends prior to the lowest level of the
		' chain, then the MST string returned is partial and doesn't represent
		' the data in the database, but does give a close approximation to the
		' defined material;
		Dim MatString As String
		If EXE_Mode Then On Error Resume Next

		Dim NameIndex, SizeIndex, TypeIndex As Integer
		NameIndex = GetMatNameIndex(MatName)
		If NameIndex = 0 Then
			BuildMSTString = "None"
			Exit Function
		End If
		' Name 3, size 7 and type 2 give "M3S7T2". An unknown size gives "M3"; an unknown name
		' gives "None".
		MatString = "M" & ToSTR(NameIndex)


		With PipeMaterialList(NameIndex)
			SizeIndex = .GetSizeIndex(MatSize)

			If SizeIndex > 0 Then
				MatString = MatString & "S" & ToSTR(SizeIndex)

				With .PipeSize(SizeIndex)
					TypeIndex = .GetTypeIndex(MatType)
					If TypeIndex > 0 Then
						MatString = MatString & "T" & ToSTR(TypeIndex)
					End If
				End With
			End If
		End With
		BuildMSTString = MatString
	End Function

	''' <summary>
	''' opt_value 1 and 4 pass AreaRatio as given; 2 and 3 pass its inverse, so 0.5 becomes 2. Angle
	''' 0 or 180 uses the abrupt formulas and any other angle the conical ones. Any other opt_value,
	''' or a ratio of 0 or less with option 2 or 3, returns 0.
	''' </summary>
	Public Function Calc_PipeAreaChange_K(ByVal opt_value As Integer, ByVal Angle As Integer, ByVal AreaRatio As Single) As Single
		Dim dblAng As Single
		Dim sglReturnVal As Single

		dblAng = Angle

		If Angle = 0 Or Angle = 180 Then
			Select Case opt_value
				Case 1
					sglReturnVal = K_Contraction_Abrupt(AreaRatio)

				Case 2
					If AreaRatio > 0 Then sglReturnVal = K_Expansion_Abrupt(1 / AreaRatio)

				Case 3
					If AreaRatio > 0 Then sglReturnVal = K_Contraction_Abrupt(1 / AreaRatio)

				Case 4
					sglReturnVal = K_Expansion_Abrupt(AreaRatio)

			End Select
		Else
			Select Case opt_value
				Case 1
					sglReturnVal = K_Contraction_Conical(AreaRatio, dblAng)
				Case 2
					If AreaRatio > 0 Then sglReturnVal = K_Expansion_Conical(1 / AreaRatio, dblAng)
				Case 3
					If AreaRatio > 0 Then sglReturnVal = K_Contraction_Conical(1 / AreaRatio, dblAng)
				Case 4
					sglReturnVal = K_Expansion_Conical(AreaRatio, dblAng)
			End Select
		End If

		Calc_PipeAreaChange_K = sglReturnVal
	End Function

	Public Sub FindMaxMinDia()
		'This function scans the pipes to determine the maximum
		' and minimum diameter of the defined pipes
		Dim i As Integer
		Dim Fac As Single
		' Sentinels so the first sized pipe sets both values. If no pipe has ID units they remain,
		' with the maximum below the minimum.
		WorkspacePref.MaxDiameter = -9999999.0#
		WorkspacePref.MinDiameter = 9999999.0#


		For i = 1 To MaxPipeIndex

			If UnitsExist(PipeObj(i).IDUnits) Then
				' Converted to feet so pipes in different units compare on one scale.
				Fac = Convert_To_Feet(PipeObj(i).IDUnits)
				Fac = PipeObj(i).ID * Fac
				If Fac > WorkspacePref.MaxDiameter Then WorkspacePref.MaxDiameter = Fac
				If Fac < WorkspacePref.MinDiameter Then WorkspacePref.MinDiameter = Fac
			End If
		Next i
	End Sub

	Public Sub FindClosestPipeStation(ByRef PipeIndex As Integer, ByRef UserLengthFt As Single, _
		  ByRef PipeStation As Integer, ByRef StationLengthFt As Single)
		'vb6.0 optimized to not use these
	End Sub
	''' <summary>
	''' A positive CurrentIndex steps forward and a negative one steps backward; its magnitude is
	''' the array index of the current pipe. The result is an array index chosen by pipe Number, not
	''' by array order, and it wraps at either end.
	''' </summary>
	Public Function FindNextPipe(ByVal CurrentIndex As Integer) As Integer
		'This function searches for the next pipe going incrementing or decrementing
		' from the passed pipe index
		Dim j As Integer 'loop counter
		Dim DrivingNumber As Integer 'Number for next in edit chain
		Dim n As Integer 'Index for next closest match
		If CurrentIndex > 0 Then    'Positive index means increment - find next highest
			' 99999 serves as "nothing found yet", so pipe numbers are assumed to be below it.
			DrivingNumber = 99999 'Dummy value
			' Example: with Numbers 3, 7 and 9, stepping forward from 3 gives 7, and from 9 wraps
			' to 3.
			For j = 1 To MaxPipeIndex
				' DrivingNumber shrinks to the smallest Number above the current one. An exact
				' Number+1 returns at once.
				If PipeObj(j).Number > PipeObj(CurrentIndex).Number And PipeObj(j).Number <= DrivingNumber Then
					If PipeObj(j).Number = PipeObj(CurrentIndex).Number + 1 Then    'Join these values for NEXT
						FindNextPipe = j
						Exit Function
					Else 'This is not NEXT. Record value and keep looking
						DrivingNumber = PipeObj(j).Number
						n = j
					End If
				End If
			Next j

			'Did not find value higher than present. Check for wraparound
			If DrivingNumber < 99999 Then   'found wraparound to some value
				' A DrivingNumber below 99999 means a higher Number exists, and n points to the
				' smallest of them.
				FindNextPipe = n
			Else    'No values higher. Find the next low value
				' Wraps to the lowest Number, and pipe number 1 returns at once. With a single
				' pipe, the current pipe itself comes back.
				For j = 1 To MaxPipeIndex
					If PipeObj(j).Number < DrivingNumber Then
						If PipeObj(j).Number = 1 Then   'This is the lowest available number
							FindNextPipe = j
							Exit Function
						Else    'Not the lowest number, but record it and keep looking
							DrivingNumber = PipeObj(j).Number
							n = j
						End If
					End If
				Next j
				FindNextPipe = n
			End If
		Else    'Negative index means decrement - find next lowest
			' In this direction 0 means nothing found, so pipe numbers are assumed positive.
			DrivingNumber = 0
			For j = 1 To MaxPipeIndex
				If PipeObj(j).Number < PipeObj(-CurrentIndex).Number And _
					  PipeObj(j).Number > DrivingNumber Then
					If PipeObj(j).Number = PipeObj(-CurrentIndex).Number - 1 Then
						FindNextPipe = j
						Exit Function
					Else
						DrivingNumber = PipeObj(j).Number
						n = j
					End If
				End If
			Next j

			'Did not find a value lower than present value
			If DrivingNumber > 0 Then
				FindNextPipe = n
			Else    'No values lower. Find the next high value
				' Wraps to the highest Number, which can be the current pipe. With Numbers 3, 7
				' and 9, stepping back from 3 gives 9.
				For j = 1 To MaxPipeIndex
					If PipeObj(j).Number > DrivingNumber Then
						DrivingNumber = PipeObj(j).Number
						n = j
					End If
				Next j
				FindNextPipe = n
			End If
		End If
	End Function

	Public Function GetAngleInStr(ByVal InString As String) As Integer
		'Returns angle of transition in InString
		Dim i As Integer
		i = InStr(InString, "Angle=")
		If i = 0 Then
			' 180 also sends Calc_PipeAreaChange_K to the abrupt formulas.
			GetAngleInStr = 180     'For error reporting
		Else
			' Keeps everything after the six characters of "Angle="; "Angle=45 AR=0.5" leaves "45
			' AR=0.5".
			InString = Trim(Right(InString, Len(InString) - i - 5))
			i = InStr(InString, " ")
			If i = 0 Then i = InStr(InString, vbTab)
			' The value ends at the first space, or else the first tab. With neither, Left takes
			' no characters, so the angle must be followed by one of them.
			InString = Trim(Left(InString, i))
			GetAngleInStr = CInteger(InString, False)
		End If
	End Function
	Public Function GetARInStr(ByVal InString As String) As Single
		'Returns AR of transition in InString
		Dim i As Integer
		i = InStr(InString, "AR=")
		InString = Trim(Right(InString, Len(InString) - i - 2))
		i = InStr(InString, " ")
		If i = 0 Then i = InStr(InString, vbTab)
		' As with the angle, the value must be followed by a space or tab to be read.
		InString = Trim(Left(InString, i))
		GetARInStr = CSingle(InString, False, False)
	End Function

	''' <summary>
	''' Order of precedence: a per-pipe thickness, then the fixed workspace thickness, then a
	''' thickness scaled from the pipe's diameter in feet. The result is at least 1, except that a
	''' per-pipe value of 0 is returned unchanged.
	''' </summary>
	Public Function GetPipeThickness(ByVal pipeindex As CPipe) As Integer
		'Choose a thickness for the pipeline by determining where the
		' diameter of the given point fits into the range of diameters
		' of the system and thus getting a pipeline thickness--makes
		' a nice taper of the displayed pipes
		If EXE_Mode Then On Error Resume Next
		If pipeindex.PipeThickness >= 0 Then
			'Get per-pipe thickness if specified (used for systems with variable thickness assignment
			GetPipeThickness = pipeindex.PipeThickness
			Exit Function
		End If

		Dim RelativeRange As Single 'Pipe's Diameter less Minimum Diameter
		Dim TypicalRange As Single  'Incremental re Line Thickness
		Dim FinalThickness As Integer   'Calculated Line Thickness

		Dim LeftPoint As Single ' Real value of lower extremity
		If WorkspacePref.VaryThickness = 0 Or pipeindex.IDUnits = "None" Then
			FinalThickness = WorkspacePref.PipeLineThickness
			If FinalThickness < 1 Then FinalThickness = 1
			GetPipeThickness = FinalThickness
			Exit Function
		End If

		'This code uses a stretched line between a maximum and minimum
		' diameter and thickness in the system
		If WorkspacePref.VaryThickness = 1 Then
			' Diameter span covered by one thickness step. Diameters 0.5 to 2.5 ft with a
			' thickness of 4 give 0.5 ft per step, so a 1.2 ft pipe gets Int(0.7 / 0.5) + 1 = 2.
			' The range is whatever FindMaxMinDia last stored. With no sized pipes its sentinels
			' make this step negative, and the fixed thickness is used.
			TypicalRange = (WorkspacePref.MaxDiameter - WorkspacePref.MinDiameter) / WorkspacePref.PipeLineThickness
			LeftPoint = WorkspacePref.MinDiameter

		Else    'This code uses a piecewise line with user defined points
			' Row 1 of DiaThickValues holds the two diameters and row 2 the two thicknesses. The
			' step is the diameter span over the thickness span.
			TypicalRange = (WorkspacePref.DiaThickValues(1, 2) - WorkspacePref.DiaThickValues(1, 1)) / _
				  (WorkspacePref.DiaThickValues(2, 2) - WorkspacePref.DiaThickValues(2, 1))
			LeftPoint = WorkspacePref.DiaThickValues(1, 1)
		End If

		' Also catches equal diameters, which would otherwise divide by zero below.
		If TypicalRange <= 0 Then
			FinalThickness = WorkspacePref.PipeLineThickness
			If FinalThickness < 1 Then FinalThickness = 1
			GetPipeThickness = FinalThickness
			Exit Function
		End If

		RelativeRange = pipeindex.IDFeet(diaChangeEnum.diaInput)
		FinalThickness = Int((RelativeRange - LeftPoint) / TypicalRange) + 1

		If WorkspacePref.VaryThickness = 1 Then
			If FinalThickness <= 0 Then FinalThickness = 1
			If FinalThickness > WorkspacePref.PipeLineThickness Then FinalThickness = WorkspacePref.PipeLineThickness
		Else
			' Clamped between the two user thicknesses.
			If FinalThickness < WorkspacePref.DiaThickValues(2, 1) Then FinalThickness = CInt(WorkspacePref.DiaThickValues(2, 1))
			If FinalThickness > WorkspacePref.DiaThickValues(2, 2) Then FinalThickness = CInt(WorkspacePref.DiaThickValues(2, 2))
		End If

		If FinalThickness < 1 Then FinalThickness = 1
		GetPipeThickness = FinalThickness

	End Function
	Public Function GetQuantity(ByRef List1 As AFTListBox, ByVal Index As Integer) As Integer
		'Returns the quantity from formatted list box string, where the string
		' is terminated with a tab followed by the quantity (e.g, Pipe Index List)
		Dim PipeString As String    'Temporary substring
		Dim L As Integer    'Length of string
		Dim StrIndnt As Integer     'Index of indent in string
		' A negative index or blank text returns 0.
		If Index < 0 Then Exit Function
		PipeString = Trim(List1.AFTList.Item(Index).Name)    'Extract string
		L = Len(PipeString) 'Get length
		If L = 0 Then Exit Function
		' Scans back from the end for the last tab, and stopping at 1 means none was found.
		' "12<tab>Pipe A<tab>3" reads 3.
		Do While Not (Mid(PipeString, L, 1) = vbTab Or L = 1)   'Search for first tab from end
			L = L - 1 'Move back a character (shortens string)
		Loop
		If L <= 1 Then  'No quantity
			GetQuantity = 0 'OK, this is an error, but...
		Else    'Found a quantity
			StrIndnt = L    'Mark position for quantity
			PipeString = Trim(Right(PipeString, Len(PipeString) - StrIndnt))
			GetQuantity = CInteger(PipeString, False)  'Read the quantity
		End If
	End Function
	Public Function GetRoughText(ByRef Index As Integer) As String
		'Returns a string representing roughness index
		Select Case Index
			Case 0
				GetRoughText = "Absolute Roughness"
			Case 1
				GetRoughText = "Relative Roughness"
			Case 2
				GetRoughText = "Hydraulically Smooth"
			Case 3
				GetRoughText = "Hazen-Williams Factor"
			Case 4
				GetRoughText = "Explicit Friction Factor"
			Case 5
				GetRoughText = "MIT Equation - Crude Oil"
			Case 6
				GetRoughText = "Miller Turbulent"
			Case 7
				GetRoughText = "Frictionless"
			Case 8
				GetRoughText = "Weymouth"
			Case 9
				GetRoughText = "Panhandle"
		End Select
	End Function
	Public Sub GetStockCoeffBH(ByRef PulpType As Integer, ByRef k As Single)
		'Returns Bingham and Hershel coeffs for PulpType;
		Select Case PulpType
			Case 0
				k = 0.9
			Case 1
				k = 1.0!
			Case 2
				k = 0.9
			Case 3
				k = 0.9
			Case 4
				k = 1.42
			Case 5
				k = 0.9
			Case 6
				k = 1.0!
			Case 7
				k = 1.0!
		End Select
	End Sub

	Public Sub GetStockCoeffDuffy(ByRef PulpType As Integer, ByRef alpha As Single, _
		  ByRef BETA As Single, ByRef GAMMA As Single, ByRef k As Single, _
		  ByRef sigma As Single, ByRef KPrime As Single)
		'Returns Duffy coeffs for PulpType;
		Select Case PulpType
			Case 0
				k = 970.0!
				alpha = 0.31
				BETA = 1.81
				GAMMA = -1.34
				KPrime = 0.24
				sigma = 1.5
			Case 1
				k = 970.0!
				alpha = 0.31
				BETA = 1.81
				GAMMA = -1.34
				KPrime = 0.18
				sigma = 1.45
			Case 2
				k = 1291.0!
				alpha = 0.36
				BETA = 1.89
				GAMMA = -1.33
				KPrime = 0.3
				sigma = 1.2
			Case 3
				k = 1291.0!
				alpha = 0.36
				BETA = 1.89
				GAMMA = -1.33
				KPrime = 0.3
				sigma = 1.2
			Case 4
				k = 369.0!
				alpha = 0.43
				BETA = 2.31
				GAMMA = -1.2
				KPrime = 0.18
				sigma = 1.8
			Case 5
				k = 1291.0!
				alpha = 0.36
				BETA = 1.89
				GAMMA = -1.33
				KPrime = 0.3
				sigma = 1.2
			Case 6
				k = 236.0!
				alpha = 0.27
				BETA = 1.78
				GAMMA = -1.08
				KPrime = 0.21
				sigma = 1.3
			Case 7
				k = 1036.0!
				alpha = 0.31
				BETA = 1.81
				GAMMA = -1.34
				KPrime = 0.15
				sigma = 1.8
			Case 8
				k = 1874.0!
				alpha = 0.31
				BETA = 1.81
				GAMMA = -1.34
				KPrime = 0.23
				sigma = 1.8
			Case 9
				k = 1334.0!
				alpha = 0.31
				BETA = 1.81
				GAMMA = -1.34
				KPrime = 0.23
				sigma = 1.65
			Case 10
				k = 1246.0!
				alpha = 0.31
				BETA = 1.81
				GAMMA = -1.34
				KPrime = 0.26
				sigma = 1.9
			Case 11
				k = 1301.0!
				alpha = 0.31
				BETA = 1.81
				GAMMA = -1.34
				KPrime = 0.3
				sigma = 1.85
			Case 12
				k = 1301.0!
				alpha = 0.31
				BETA = 1.81
				GAMMA = -1.34
				KPrime = 0.27
				sigma = 1.5
			Case 13
				k = 113.0!
				alpha = 0.36
				BETA = 1.91
				GAMMA = -0.82
				KPrime = 1.22
				sigma = 1.4
			Case 14
				k = 143.0!
				alpha = 0.18
				BETA = 2.34
				GAMMA = -1.09
				KPrime = 1.22
				sigma = 1.4
			Case 15
				k = 196.0!
				alpha = 0.23
				BETA = 2.21
				GAMMA = -1.29
				KPrime = 1.22
				sigma = 1.4
			Case 16
				k = 87.0!
				alpha = 0.32
				BETA = 2.19
				GAMMA = -1.16
				KPrime = 1.22
				sigma = 1.4
			Case 17
				k = 82.0!
				alpha = 0.27
				BETA = 2.37
				GAMMA = -0.85
				KPrime = 1.22
				sigma = 1.4
			Case 18
				k = 235.0!
				alpha = 0.36
				BETA = 2.14
				GAMMA = -1.04
				KPrime = 0.26
				sigma = 1.6
			Case 19
				k = 646.0!
				alpha = 0.36
				BETA = 1.89
				GAMMA = -1.33
				KPrime = 0.3
				sigma = 1.2
			Case 20
				k = 1438.0!
				alpha = 0.36
				BETA = 1.89
				GAMMA = -1.33
				KPrime = 0.3
				sigma = 1.2
		End Select
	End Sub

	Public Sub GetTrueSize(ByRef PipeIndex As Integer, ByRef TrueDiameter As Single, ByRef TrueDiameterUnits As String)
		'Returns actual pipe diameters for pipe with number PipeIndex;
		Dim NameIndex As Integer    'Index of material name
		Dim SizeIndex As Integer    'Index of material size
		Dim TypeIndex As Integer    'Index of material type
		TrueDiameter = -1.0!    'Error code

		With PipeObj(PipeIndex)
			GetPipeMST(.Material, .Size, .MaterialType, NameIndex, SizeIndex, TypeIndex)
		End With

		' NameIndex 0 covers every lookup failure. TrueDiameter then stays -1 and
		' TrueDiameterUnits is left as passed.
		If NameIndex = 0 Then Exit Sub
		With PipeMaterialList(NameIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
			TrueDiameter = .ID
			TrueDiameterUnits = .IDUnits
		End With

	End Sub
	Public Sub LoadPipesIntoList(ByRef LST_Pipes As AFTListBox, ByRef SelectWorkspace As Boolean, _
		  Optional ByRef ItemDataTag As Boolean = False, Optional ByRef AllTransientDataRequired As Boolean = False)
		'Loads the pipes into the list, sorted by pipe number
		If EXE_Mode Then On Error Resume Next

		Dim tmpnumArray() As Integer

		If MaxPipeIndex > 0 Then

			ReDim tmpnumArray(MaxPipeIndex)

			For i As Integer = 1 To MaxPipeIndex

				tmpnumArray(i) = PipeObj(i).Number

			Next

		End If

		' Pipe numbers are sorted and each is mapped back to its array index, so the list follows
		' number order rather than storage order.
		CommonSort.Sort_Integer_Array(tmpnumArray, MaxPipeIndex)

		Dim Index As Integer

		With LST_Pipes
			.Visible = False
			.BindStart()
			For i As Integer = 1 To MaxPipeIndex

				Index = PipeIndexFromTag(tmpnumArray(i))

				If AllTransientDataRequired = False Or PipeObj(Index).TransientOutputType = 0 Then
					If ItemDataTag Then
						' With ItemDataTag the item value is the pipe number; otherwise it is the
						' array index.
						.AFTListAdd(ToSTR(tmpnumArray(i)) & vbTab & PipeObj(Index).Name, tmpnumArray(i))
					Else
						.AFTListAdd(ToSTR(tmpnumArray(i)) & vbTab & PipeObj(Index).Name, Index)
					End If
					If NumberSelectedPipes > 0 And SelectWorkspace Then
						If IsPipeSelected(Index) = -1 Then .SelectedIndex = .AFTList.Count - 1
					End If

				End If
			Next i
			.BindEnd()
			.Visible = True
			If MaxPipeIndex > 0 Then .SelectedIndex = 0
		End With
	End Sub

	Public Sub LoadPipesIntoList(ByRef LST_Pipes As AFTCheckedListBox, ByRef SelectWorkspace As Boolean, _
	  Optional ByRef ItemDataTag As Boolean = False, Optional ByRef AllTransientDataRequired As Boolean = False)
		'Loads the pipes into the checked list, sorted by pipe number
		If EXE_Mode Then On Error Resume Next

		Dim tmpnumArray() As Integer

		If MaxPipeIndex > 0 Then

			ReDim tmpnumArray(MaxPipeIndex)

			For i As Integer = 1 To MaxPipeIndex

				tmpnumArray(i) = PipeObj(i).Number

			Next

		End If

		CommonSort.Sort_Integer_Array(tmpnumArray, MaxPipeIndex)

		Dim Index As Integer
		Dim TagIndex As Integer

		With LST_Pipes
			.Visible = False
			.BindStart()
			For i As Integer = 1 To MaxPipeIndex

				Index = PipeIndexFromTag(tmpnumArray(i))

				If AllTransientDataRequired = False Or PipeObj(Index).TransientOutputType = 0 Then
					If ItemDataTag Then
						.AFTListAdd(ToSTR(tmpnumArray(i)) & vbTab & PipeObj(Index).Name, tmpnumArray(i))
					Else
						.AFTListAdd(ToSTR(tmpnumArray(i)) & vbTab & PipeObj(Index).Name, Index)
					End If
				End If
			Next i

			.BindEnd()

			If .Items.Count > 0 Then

				If SelectWorkspace Then
					For i As Integer = 1 To .AFTList.Count
						If NumberSelectedPipes > 0 Then
							Index = .AFTList(i - 1).Value
							' Values are pipe numbers in this mode, so they are mapped back to
							' array indices. IsPipeSelected compares against SelectPipeArray,
							' which holds array indices.
							If ItemDataTag Then
								TagIndex = PipeIndexFromTag(Index)
								If IsPipeSelected(TagIndex) = -1 Then .SetItemChecked(.AFTListGetIndex(Index), True)
							Else
								If IsPipeSelected(Index) = -1 Then .SetItemChecked(.AFTListGetIndex(Index), True)
							End If
						End If
					Next i
				End If

			End If
			.Visible = True

		End With

		LST_Pipes.SelectedIndex = -1

	End Sub

	Public Sub LoadPipesIntoListDisabled(ByRef LST_Pipes As AFTCheckedListBox, _
	ByRef SelectWorkspace As Boolean, _
	 Optional ByRef ItemDataTag As Boolean = False, _
	   Optional ByRef AllTransientDataRequired As Boolean = False)
		'Loads pipes into a list. If Transient data
		' is required but the pipe is not a valid transient line, it
		' is slated to be removed from the workset and thus disabled
		' (grayed out)
		'Modified 2/2/01 to check for pipes incorrectly defined that
		' should still be listed if the transient data is not required
		If EXE_Mode Then On Error Resume Next

		Dim tmpnumArray() As Integer

		If MaxPipeIndex > 0 Then

			ReDim tmpnumArray(MaxPipeIndex)

			For i As Integer = 1 To MaxPipeIndex

				tmpnumArray(i) = PipeObj(i).Number

			Next

		End If

		CommonSort.Sort_Integer_Array(tmpnumArray, MaxPipeIndex)

		Dim Index As Integer
		Dim TagIndex As Integer

		With LST_Pipes
			.Visible = False
			.BindStart()
			For i As Integer = 1 To MaxPipeIndex

				Index = PipeIndexFromTag(tmpnumArray(i))

				' Pipes that fail the transient requirement are still listed, marked "(Incomplete
				' Data)".
				If AllTransientDataRequired = False Or PipeObj(Index).TransientOutputType = 0 Then
					If ItemDataTag Then
						.AFTListAdd(ToSTR(tmpnumArray(i)) & vbTab & PipeObj(Index).Name, tmpnumArray(i))
					Else
						.AFTListAdd(ToSTR(tmpnumArray(i)) & vbTab & PipeObj(Index).Name, Index)
					End If
				Else
					If ItemDataTag Then
						.AFTListAdd(ToSTR(tmpnumArray(i)) & vbTab & PipeObj(Index).Name & " (Incomplete Data)", tmpnumArray(i))
					Else
						.AFTListAdd(ToSTR(tmpnumArray(i)) & vbTab & PipeObj(Index).Name & " (Incomplete Data)", Index)
					End If
				End If
			Next i

			.BindEnd()

			If SelectWorkspace Then
				For i As Integer = 1 To .AFTList.Count
					If NumberSelectedPipes > 0 Then
						Index = .AFTList(i - 1).Value
						If ItemDataTag Then
							TagIndex = PipeIndexFromTag(Index)
							If IsPipeSelected(TagIndex) = -1 Then .SetItemChecked(.AFTListGetIndex(Index), True)
						Else
							If IsPipeSelected(Index) = -1 Then .SetItemChecked(.AFTListGetIndex(Index), True)
						End If
					End If
				Next i
			End If
			.Visible = True
		End With
		LST_Pipes.SelectedIndex = -1
	End Sub

	''' <summary>
	''' Unlike the list loaders, ItemDataTag defaults to True here, so item values are pipe numbers
	''' unless told otherwise.
	''' </summary>
	Public Sub LoadPipesIntoCombo(ByRef LST_Pipes As AFTComboBox, Optional ByRef ItemDataTag As Boolean = True)
		'This function takes a pipe number, name, and object index, then puts it into the
		' list box--left justified for listings accuracy with subsequent items
		If EXE_Mode Then On Error Resume Next
		Dim i As Integer    'Loop counter

		Dim tmpnumArray() As Integer

		If MaxPipeIndex > 0 Then

			ReDim tmpnumArray(MaxPipeIndex)

			For i = 1 To MaxPipeIndex

				tmpnumArray(i) = PipeObj(i).Number

			Next

		End If

		CommonSort.Sort_Integer_Array(tmpnumArray, MaxPipeIndex)

		Dim Index As Integer

		With LST_Pipes
			.BindStart()
			For i = 1 To MaxPipeIndex

				Index = PipeIndexFromTag(tmpnumArray(i))

				If ItemDataTag Then
					.AFTListAdd(PipeObj(Index).NumberAndName(False, 3, False), tmpnumArray(i))
				Else
					.AFTListAdd(PipeObj(Index).NumberAndName(False, 3, False), Index)
				End If

			Next i

			.BindEnd()
			If MaxPipeIndex > 0 Then
				.SelectedIndex = 0
			Else
				.SelectedIndex = -1
			End If

		End With
	End Sub

	Public Function IsPipeSelected(ByRef PipeIndex As Integer) As Integer
		'See if the pipe number PipeIndex is in the selected workspace; if it is, return -1; else
		' return 0;
		Dim i As Integer    'Loop counter
		For i = 1 To NumberSelectedPipes
			If PipeIndex = SelectPipeArray(i) Then
				IsPipeSelected = -1
				Exit Function
			End If
		Next i
		IsPipeSelected = 0     'Not selected if reach this point
	End Function
	Public Sub Load_Roughness_Text(ByRef CMB_RoughnessType As AFTComboBox)
		'Loads the combo box with the text describing roughness specification method
		With CMB_RoughnessType
			.BindStart()
			' Only these seven types are offered; 3, 5 and 6 are left out. The Hazen-Williams text
			' is set below only for equivalent-length loss methods.
			.AFTListAdd(GetRoughText(0), 0)
			.AFTListAdd(GetRoughText(1), 1)
			.AFTListAdd(GetRoughText(2), 2)
			.AFTListAdd(GetRoughText(4), 4)
			.AFTListAdd(GetRoughText(7), 7)
			.AFTListAdd(GetRoughText(8), 8)
			.AFTListAdd(GetRoughText(9), 9)
			.BindEnd()
		End With
		Select Case SystemData.AltLossFactorMethod
			Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
				CMB_RoughnessType.Text = GetRoughText(3)
		End Select
		' Resolves the Text set above to a list position.
		Change_ComboBox_ListIndex(CMB_RoughnessType, CMB_RoughnessType.Text, False, False, False)
	End Sub

	Public Sub Load_ViscModel_Text(ByRef LocalCombo As AFTComboBox, Optional ByRef OnlyNewtonian As Boolean = False)
		'Load the Viscosity model combo box with the text describing viscosity model
		With LocalCombo

			.BindStart()
			' Model 0 is always the first item and is selected at the end.
			.AFTListAdd(SystemData.ViscosityData.GetViscText(0), 0)
			' A settling slurry offers only Stokes law besides model 0.
			If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
				.AFTListAdd(SystemData.ViscosityData.GetViscText(viscositymodelEnum.viscModelStokesLaw), _
					  viscositymodelEnum.viscModelStokesLaw)
			ElseIf Not OnlyNewtonian Then
				' A ComplexityLevel of 100 or more hides the Kozeny, Thomas and constant models.
				If ComplexityLevel < 100 Then
					.AFTListAdd(SystemData.ViscosityData.GetViscText(viscositymodelEnum.viscModelKozeny), _
						  viscositymodelEnum.viscModelKozeny)
					.AFTListAdd(SystemData.ViscosityData.GetViscText(viscositymodelEnum.viscModelThomas), _
						  viscositymodelEnum.viscModelThomas)
				End If
				.AFTListAdd(SystemData.ViscosityData.GetViscText(viscositymodelEnum.viscModelTurian), _
					  viscositymodelEnum.viscModelTurian)
				.AFTListAdd(SystemData.ViscosityData.GetViscText(viscositymodelEnum.viscModelVand), _
					  viscositymodelEnum.viscModelVand)
				If IsSettlingSlurryMode() Then
					.AFTListAdd(SystemData.ViscosityData.GetViscText(viscositymodelEnum.viscModelStokesLaw), _
						    viscositymodelEnum.viscModelStokesLaw)
				End If
				If ComplexityLevel < 100 Then
					.AFTListAdd(SystemData.ViscosityData.GetViscText(viscositymodelEnum.viscModelConstant), _
						  viscositymodelEnum.viscModelConstant)
				End If
			End If
			.BindEnd()
			.SelectedItem = .AFTList(0)
		End With
	End Sub

	Public Sub LoadBHStockTextIntoCombo(ByRef Combo As AFTComboBox)
		'Load the stock values for the Bingham Herschel rheological model
		Dim i As Integer
		With Combo
			.BindStart()
			' Items 0 to 7 line up with the PulpType cases of GetStockCoeffBH, so the selected
			' position is the pulp type. Item values are -1.
			For i = 0 To 7
				.AFTListAdd(SystemData.ViscosityData.StockTextBH(i), -1)
			Next i
			.BindEnd()
			.SelectedIndex = 0
		End With
	End Sub

	Public Sub LoadDuffyStockText(ByRef Combo As AFTComboBox)
		'Load the stock values for the Duffy et al rheological model
		Dim i As Integer
		With Combo
			.BindStart()
			' Items 0 to 20 line up with the PulpType cases of GetStockCoeffDuffy, so the selected
			' position is the pulp type.
			For i = 0 To 20
				.AFTListAdd(SystemData.ViscosityData.StockTextDuffy(i), -1)
			Next i
			.BindEnd()
			.SelectedIndex = 0
		End With
	End Sub

	Public Function NumPipeLossStrs() As Integer
		'This function returns the number of pipes that have a positive index
		' for PipeLossString; this is essentially the number of pipes with
		' additional fitting losses
		Dim count As Integer    'Temporary counter
		Dim i As Integer    'Index counter
		count = 0
		For i = 1 To MaxPipeIndex
			' Counts pipes whose AddLossObj holds any loss, whatever PipeLossString holds.
			If PipeObj(i).AddLossObj.NumAddLosses > 0 Then count = count + 1
		Next i
		NumPipeLossStrs = count
	End Function
	''' <summary>
	''' Fills PrintString from index 1 up, and ArraySize always ends as the last used index. Element
	''' 0 is never written.
	''' </summary>
	Public Sub MakePipeLossPrintString(ByRef PipeIndex As Integer, ByRef PrintString() As String, ByRef ArraySize As Integer)

		'This subroutine builds the pipe additional loss string for
		'  printing in the report
		If EXE_Mode Then On Error Resume Next

		Dim i As Integer
		Dim Line1, Line2, Line3 As String
		Dim K_As_String As String
		Dim DiameterFeet As Single
		Dim K1, Ki, Kd As Single
		Dim LossQuantity As Integer
		Dim LossAddLoss As Single
		Dim addLossTotal As Single
		Dim EquivLengthY As Single
		Dim equivLossType As String
		Dim LossCat As CAddLoss.addlossCatEnum

		addLossTotal = 0

		With PipeObj(PipeIndex)
			If Not UnitsExist(.IDUnits) Then    'There must be a defined diameter to add losses
				' Without ID units the whole report is this single line.
				ArraySize = 1
				ReDim Preserve PrintString(ArraySize)
				PrintString(ArraySize) = "Pipe " & ToSTR(.Number) & " - Unspecified"
				Exit Sub
			End If

			DiameterFeet = .ID * Convert_To_Feet(.IDUnits)
		End With

		Line2 = ", K= "
		Line3 = ", Quantity= "

		' 15 leaves room for the header lines. The array is cut to the real count once they are
		' written.
		ArraySize = 15 'base text for pipe loss print string
		ReDim Preserve PrintString(ArraySize)

		Dim linestart As Integer = 0
		linestart += 1
		PrintString(linestart) = "Pipe " & ToSTR(PipeObj(PipeIndex).Number) & " Detailed Input Data"
		linestart += 1
		PrintString(linestart) = Space(5) & "Name: " & Trim(PipeObj(PipeIndex).Name)
		linestart += 1
		PrintString(linestart) = Space(5) & "Geometry: " & GeometryText(PipeObj(PipeIndex).Geometry)
		linestart += 1
		If Not EmptyString(PipeObj(PipeIndex).Material) Then
			PrintString(linestart) = Space(5) & "Material: " & PipeObj(PipeIndex).Material _
			  & " " & PipeObj(PipeIndex).Size & " " & PipeObj(PipeIndex).MaterialType
		Else
			PrintString(linestart) = Space(5) & "Material: Unspecified"
		End If
		linestart += 1
		If PipeObj(PipeIndex).Geometry = 0 Or PipeObj(PipeIndex).Geometry = 3 Then
			PrintString(linestart) = Space(5) & "Inner Diameter= "
			If UnitsExist(PipeObj(PipeIndex).IDUnits) Then PrintString(linestart) = PrintString(linestart) & ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
		Else
			PrintString(linestart) = Space(5) & "Hydraulic Diameter= "
			If UnitsExist(PipeObj(PipeIndex).IDUnits) Then PrintString(linestart) = PrintString(linestart) & ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
		End If
		If PipeObj(PipeIndex).Geometry = 3 Then
			linestart += 1
			PrintString(linestart) = Space(5) & "Coil Diameter= "
			If UnitsExist(PipeObj(PipeIndex).NonCylinderDimension1Units) Then PrintString(linestart) = PrintString(linestart) & ToSTR(PipeObj(PipeIndex).NonCylinderDimension1) & " " & PipeObj(PipeIndex).NonCylinderDimension1Units
		ElseIf PipeObj(PipeIndex).Geometry = 1 Then
			linestart += 1
			PrintString(linestart) = Space(5) & "Outer Diameter= "
			If UnitsExist(PipeObj(PipeIndex).NonCylinderDimension1Units) Then PrintString(linestart) = PrintString(linestart) & ToSTR(PipeObj(PipeIndex).NonCylinderDimension1) & " " & PipeObj(PipeIndex).NonCylinderDimension1Units
			linestart += 1
			PrintString(linestart) = Space(5) & "Inner Diameter= "
			If UnitsExist(PipeObj(PipeIndex).NonCylinderDimension2Units) Then PrintString(linestart) = PrintString(linestart) & ToSTR(PipeObj(PipeIndex).NonCylinderDimension2) & " " & PipeObj(PipeIndex).NonCylinderDimension2Units
		ElseIf PipeObj(PipeIndex).Geometry = 2 Then
			linestart += 1
			PrintString(linestart) = Space(5) & "Flow Area= "
			If UnitsExist(PipeObj(PipeIndex).NonCylinderDimension1Units) Then PrintString(linestart) = PrintString(linestart) & ToSTR(PipeObj(PipeIndex).NonCylinderDimension1) & " " & PipeObj(PipeIndex).NonCylinderDimension1Units
			linestart += 1
			PrintString(linestart) = Space(5) & "Wetted Perimeter= "
			If UnitsExist(PipeObj(PipeIndex).NonCylinderDimension2Units) Then PrintString(linestart) = PrintString(linestart) & ToSTR(PipeObj(PipeIndex).NonCylinderDimension2) & " " & PipeObj(PipeIndex).NonCylinderDimension2Units
		End If
		linestart += 1
		PrintString(linestart) = Space(5) & "Length= "
		If UnitsExist(PipeObj(PipeIndex).LengthUnits) Then PrintString(linestart) = PrintString(linestart) & ToSTR(PipeObj(PipeIndex).LengthTotal) & " " & PipeObj(PipeIndex).LengthUnits
		linestart += 1
		PrintString(linestart) = Space(5) & GetRoughText(PipeObj(PipeIndex).RoughnessType)
		' Types 0 and 10 print a value with units, types 1, 3 and 4 print a bare value, and any
		' other type prints the label only.
		Select Case PipeObj(PipeIndex).RoughnessType
			Case 0, 10
				If UnitsExist(PipeObj(PipeIndex).RoughnessUnits) Then PrintString(linestart) = PrintString(linestart) & "= " & ToSTR(PipeObj(PipeIndex).Roughness) & " " & PipeObj(PipeIndex).RoughnessUnits
			Case 1, 3, 4
				PrintString(linestart) = PrintString(linestart) & "= " & ToSTR(PipeObj(PipeIndex).Roughness)
		End Select

		linestart += 1
		PrintString(linestart) = Space(5) & "Fittings & Losses= "
		' Remembered so the total can be appended after every loss below has been summed.
		Dim TotLossLineNumber As Integer = linestart
		linestart += 1
		' Blank separator line; the loss lines follow it.
		PrintString(linestart) = vbNullString

		ArraySize = linestart
		ReDim Preserve PrintString(ArraySize)

		'NOTE: Total loss expressions listed by index, not sorted

		' begin listing losses by order of types
		Dim VariableTDefined As Boolean = False

		' Categories print in enum order from elbow up to 7. Within a category, entries keep their
		' index order.
		For LossCat = CAddLoss.addlossCatEnum.addlossCatElbow To 7
			' LossQuantity doubles as the "header already written" flag for the category.
			LossQuantity = 0 'initialize per class header

			Dim AddLossObj As CPipeAddLoss = PipeObj(PipeIndex).AddLossObj
			For j As Integer = 1 To AddLossObj.NumAddLosses
				If AddLossObj(j) = LossCat Then
					If LossQuantity = 0 Then
						ArraySize += 1
						ReDim Preserve PrintString(ArraySize)
						PrintString(ArraySize) = Space(5) & COMPDATA.AddLossMgr.GetAddLossCatText(LossCat, 0) & ":"
					End If
					'Calculate losses for this entry. Don't consider losses for a calculated entry.
					If COMPDATA.AddLossMgr.AddLossItem(AddLossObj.LossIndex(j)).IsDynamicK Then
						K_As_String = "Variable"
						VariableTDefined = True
					Else
						LossAddLoss = COMPDATA.AddLossMgr.AddLossItem(AddLossObj.LossIndex(j)).CalcLossForItem(PipeIndex, 0, 0)
						K_As_String = LossAddLoss.ToString("###0.00")
						' Each K counts once per unit of quantity; K 0.30 with quantity 4 adds
						' 1.2.
						addLossTotal = addLossTotal + LossAddLoss * AddLossObj.Quantity(j)
					End If
					Dim print3K As Boolean = False
					Select Case LossCat
						Case CAddLoss.addlossCatEnum.addlossCatElbow
							' Darby 3-K elbows and valves also print K1, Ki and Kd. Other entries
							' print only K and quantity.
							If COMPDATA.AddLossMgr.AddLossItem(AddLossObj.LossIndex(j)).Source = CAddLoss.addlossSourceEnum.addlossSourceDarby3K Then
								With COMPDATA.AddLossMgr.AddLossItem(AddLossObj.LossIndex(j))
									JUNCTION.Darby3KLossTypeValues_Elbows(.AddLossGeometryValue, K1, Ki, Kd)
									print3K = True
								End With
							End If
						Case CAddLoss.addlossCatEnum.addlossCatValve, CAddLoss.addlossCatEnum.addlossCatChkValve
							If COMPDATA.AddLossMgr.AddLossItem(AddLossObj.LossIndex(j)).Source = CAddLoss.addlossSourceEnum.addlossSourceDarby3K Then
								With COMPDATA.AddLossMgr.AddLossItem(AddLossObj.LossIndex(j))
									JUNCTION.Darby3KLossTypeValues_Valves(.AddLossGeometryValue, K1, Ki, Kd)
									print3K = True
								End With
							End If
					End Select
					If print3K Then
						Dim dataValues(10) As String
						dataValues(0) = COMPDATA.AddLossMgr.AddLossItem(AddLossObj.LossIndex(j)).GetDisplayName(2, False)
						dataValues(1) = Line2
						dataValues(2) = K_As_String
						dataValues(3) = ", K1= "
						dataValues(4) = ToSTR(K1)
						dataValues(5) = ", Ki= "
						dataValues(6) = ToSTR(Ki)
						dataValues(7) = ", Kd= "
						dataValues(8) = ToSTR(Kd)
						dataValues(9) = Line3
						dataValues(10) = ToSTR(AddLossObj.Quantity(j))
						Line1 = String.Concat(dataValues)
					Else
						Dim dataValues(4) As String
						dataValues(0) = COMPDATA.AddLossMgr.AddLossItem(AddLossObj.LossIndex(j)).GetDisplayName(2, False)
						dataValues(1) = Line2
						dataValues(2) = K_As_String
						dataValues(3) = Line3
						dataValues(4) = ToSTR(AddLossObj.Quantity(j))
						Line1 = String.Concat(dataValues)
					End If
					LossQuantity = LossQuantity + AddLossObj.Quantity(j)
					ArraySize += 1
					ReDim Preserve PrintString(ArraySize)
					PrintString(ArraySize) = Space(10) & Line1
				End If
			Next
		Next

		'Print Special DS losses for heater/expander/reducer
		LossQuantity = 0
		Dim SpDsAddLossObj As CPipeAddLoss = PipeObj(PipeIndex).AddLossObj
		For j As Integer = 1 To SpDsAddLossObj.NumAddLosses
			' Category-0 entries other than LossID 800 are listed here. LossID 800 entries get
			' their own block below.
			If SpDsAddLossObj(j) = 0 And SpDsAddLossObj.LossID(j) <> 800 Then
				If LossQuantity = 0 Then
					ArraySize += 1
					ReDim Preserve PrintString(ArraySize)
					PrintString(ArraySize) = Space(5) & COMPDATA.AddLossMgr.GetAddLossCatText(CAddLoss.addlossCatEnum.addlossCatSpecial, SpDsAddLossObj.LossID(j)) & ":"
				End If
				LossAddLoss = SpDsAddLossObj.CalcSpecialAddLoss(j)
				K_As_String = LossAddLoss.ToString("###0.00")
				addLossTotal = addLossTotal + LossAddLoss * SpDsAddLossObj.Quantity(j)
				Line1 = COMPDATA.AddLossMgr.GetSpecialTypeTextFrom(SpDsAddLossObj.LossID(j))
				Dim dataValues(4) As String
				dataValues(0) = Line1
				dataValues(1) = Line2
				dataValues(2) = K_As_String
				dataValues(3) = Line3
				dataValues(4) = ToSTR(SpDsAddLossObj.Quantity(j))
				Line1 = String.Concat(dataValues)
				LossQuantity = LossQuantity + SpDsAddLossObj.Quantity(j)
				ArraySize += 1
				ReDim Preserve PrintString(ArraySize)
				PrintString(ArraySize) = Space(10) & Line1
			End If
		Next

		'Print Special DS losses for valves
		LossQuantity = 0
		Dim varvDsAddLossObj As CPipeAddLoss = PipeObj(PipeIndex).AddLossObj
		For j As Integer = 1 To varvDsAddLossObj.NumAddLosses
			If varvDsAddLossObj(j) = 0 And varvDsAddLossObj.LossID(j) = 800 Then
				If LossQuantity = 0 Then
					ArraySize += 1
					ReDim Preserve PrintString(ArraySize)
					PrintString(ArraySize) = Space(5) & COMPDATA.AddLossMgr.GetAddLossCatText(CAddLoss.addlossCatEnum.addlossCatSpecial, varvDsAddLossObj.LossID(j)) & ":"
				End If
				LossAddLoss = varvDsAddLossObj.CalcSpecialAddLoss(j)
				K_As_String = LossAddLoss.ToString("###0.00")
				' Each 800 entry adds its K once and prints no quantity.
				addLossTotal += LossAddLoss
				Line1 = "K= " & K_As_String
				ArraySize += 1
				ReDim Preserve PrintString(ArraySize)
				PrintString(ArraySize) = Space(10) & Line1
			End If
		Next

		'Print Total K or Define if Variable K
		If VariableTDefined Then
			PrintString(TotLossLineNumber) += "Variable"
		Else
			PrintString(TotLossLineNumber) += ToSTR(addLossTotal)
		End If

		'Add Equivalent Length Info
		If SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_English Or _
			SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_Metric Then

			Dim units As String
			If SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_English Then
				' Factor from feet to the report unit, which is 1 for feet.
				EquivLengthY = 1
				units = "feet"
			Else ' metric
				EquivLengthY = Convert_From_Feet("meters")
				units = "meters"
			End If

			' The array is cut back to just after the total line. In equivalent-length mode, the
			' blank line and the K listing above are replaced by the equivalent-length lines.
			linestart = TotLossLineNumber + 1
			ArraySize = linestart
			ReDim Preserve PrintString(ArraySize)

			With PipeObj(PipeIndex)
				If .NumberOfEquivLengthTypes = 0 Then
					PrintString(linestart) = Space(5) & "Equivalent Length= 0 " & units
				Else
					PrintString(linestart) = Space(5) & "Equivalent Length= " & .PipeTotalEquivLengthFeet * EquivLengthY & " " & units
					' Slots 1 to 7 are counts for three elbow types, one tee type and three valve
					' types. Slot 0 holds an added length, not a count.
					For i = 1 To 7
						If .PipeEquivLengthTableQuantities(i) > 0 Then
							ArraySize += 1
							ReDim Preserve PrintString(ArraySize)
							Select Case i
								Case 1
									equivLossType = JUNCTION.EquivLengthLossTypeText_Elbows(0)
								Case 2
									equivLossType = JUNCTION.EquivLengthLossTypeText_Elbows(1)
								Case 3
									equivLossType = JUNCTION.EquivLengthLossTypeText_Elbows(2)
								Case 4
									equivLossType = JUNCTION.EquivLengthLossTypeText_Tees(0)
								Case 5
									equivLossType = JUNCTION.EquivLengthLossTypeText_Valves(0)
								Case 6
									equivLossType = JUNCTION.EquivLengthLossTypeText_Valves(1)
								Case 7
									equivLossType = JUNCTION.EquivLengthLossTypeText_Valves(2)
							End Select
							PrintString(ArraySize) = Space(10) & equivLossType & ", Quantity = " & .PipeEquivLengthTableQuantities(i).ToString()
						End If
					Next
					If .PipeEquivLengthTableQuantities(0) > 0 Then
						'Handle Added Length Defined in Loss Form
						ArraySize += 1
						ReDim Preserve PrintString(ArraySize)
						PrintString(ArraySize) = Space(10) & "Additional Length Added= " & .PipeEquivLengthTableQuantities(0).ToString() & " " & units
					End If
				End If
			End With

		End If
	End Sub
	Public Sub RemoveZeroPipeLineLength()
		'This function removes all pipes with zero length from the model. Must
		' check for pipes with zero length and delete those.
		Dim Delta As Single
		Dim count As Integer    'Number of pipes deleted
		Dim DeleteArray(1) As Integer   'Array of pipe indices to be deleted
		Dim i, j As Integer
		count = 0
		For i = 1 To MaxPipeIndex
			With PipeObj(i)
				' Exactly zero distance between the workspace start point and the end point. A
				' tiny nonzero length is kept.
				Delta = Math.Sqrt((.Xwksp(1) - .PointEnd.X) ^ 2 + (.Ywksp(1) - .PointEnd.Y) ^ 2)
				If Delta = 0 Then   'This one is zero length. Delete it
					count = count + 1
					ReDim Preserve DeleteArray(count)
					DeleteArray(count) = i
				End If
			End With
		Next i

		If count > 0 Then
			' Deletion goes through the selection. The pipe selection is replaced by the
			' zero-length pipes and the junction and annotation selections are cleared, so
			' WorkspaceDelete removes only these. The earlier selection is not restored.
			ReDim SelectPipeArray(count)
			NumberSelectedPipes = count

			For j = 1 To count
				SelectPipeArray(j) = DeleteArray(j)
			Next j

			NumberSelectedJunctions = 0
			NumberSelectedAnnotations = 0

			WorkspaceDelete(True)
			NumberSelectedPipes = 0
		End If

	End Sub
	Public Sub SwitchAddLossTab(ByRef SourceList As AFTListBox, ByVal LossForm As AddLossPipeForm)
		Dim Index As Integer
		Dim Category As Integer

		If SourceList.SelectedIndex < 0 Then
			Category = -1
		Else
			Index = SourceList.AFTListSelectedValue
			' List values encode the row. Below -9000 is a special DS entry, other negatives are
			' category headers holding minus the category, 0 is no category, and positives are
			' AddLossItem indices.
			If Index < -9000 Then
				Category = CAddLoss.addlossCatEnum.addlossCatSpecial
			ElseIf Index < 0 Then
				Category = -Index
			ElseIf Index = 0 Then
				Category = -1
			Else
				Category = COMPDATA.AddLossMgr.AddLossItem(Index).Category
			End If
		End If

		Dim NewTabIndex As Integer
		Select Case Category
			Case -1
				' No selection or an unknown category shows tab 0.
				NewTabIndex = 0
			Case CAddLoss.addlossCatEnum.addlossCatSpecial
				NewTabIndex = 5
			Case CAddLoss.addlossCatEnum.addlossCatElbow
				NewTabIndex = 1
			Case CAddLoss.addlossCatEnum.addlossCatValve
				NewTabIndex = 2
			Case CAddLoss.addlossCatEnum.addlossCatChkValve
				NewTabIndex = 3
			Case CAddLoss.addlossCatEnum.addlossCatOrifice
				NewTabIndex = 4
			Case CAddLoss.addlossCatEnum.addlossCatEntExit
				NewTabIndex = 6
			Case CAddLoss.addlossCatEnum.addlossCatOther
				NewTabIndex = 7
			Case CAddLoss.addlossCatEnum.addlossCatFlange
				NewTabIndex = 8
		End Select
		LossForm.TAB_Losses.SelectedIndex = NewTabIndex
	End Sub
	Public Sub SetAllPipesWaveSpeed(ByRef AnalysisType As analysisTypeEnum)
		'This function makes sure that the pipe has a wavespeed units set
		' and that it sets the values of the wave speed upon conversion from
		' mat'l db to model
		If AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
			Dim i As Integer
			For i = 1 To MaxPipeIndex
				With PipeObj(i)
					If Not UnitsExist(.WavespeedUnits) Then .WavespeedUnits = COMPDATA.ParameterData.PreferredUnits(3)
					' Units are defaulted before UpdateWavespeed runs, and Defined is recomputed
					' afterward so it sees the new wave speed.
					.UpdateWavespeed()
					.Defined = .IsPipeDefined(True)
				End With
			Next i
		End If
	End Sub
	''' <summary>
	''' Any failed lookup leaves all three indices at 0, so callers may test NameIndex alone.
	''' </summary>
	Public Sub GetPipeMST(ByVal MatName As String, ByVal MatSize As String, ByVal MatType As String, _
		  ByRef NameIndex As Integer, ByRef SizeIndex As Integer, ByRef TypeIndex As Integer)
		'Returns array indices of the material matname based on the assumption that
		' there is only one per M chain; that indicates an error if any variables return
		' with zero values (though these are all relevant outputs). This routine allows
		' the user to reference the material by MatName-MatSize-MatType because the
		' data structure only allows one value per variable.
		NameIndex = 0
		SizeIndex = 0
		TypeIndex = 0
		' These are ByVal copies, so callers' strings keep their spaces.
		MatName = Trim(MatName)
		MatSize = Trim(MatSize)
		MatType = Trim(MatType)
		NameIndex = GetMatNameIndex(MatName)
		If NameIndex = 0 Then Exit Sub

		With PipeMaterialList(NameIndex)
			SizeIndex = .GetSizeIndex(MatSize)
			If SizeIndex = 0 Then
				NameIndex = 0
				Exit Sub
			End If

			With .PipeSize(SizeIndex)
				TypeIndex = .GetTypeIndex(MatType)
				If TypeIndex = 0 Then
					NameIndex = 0
					SizeIndex = 0
				End If
			End With
		End With

	End Sub
	Public Function GeometryText(ByRef Index As Integer) As String
		Select Case Index
			Case 0
				GeometryText = "Cylindrical Pipe"
			Case 1
				GeometryText = "Cylindrical Annulus"
			Case 2
				GeometryText = "Noncylindrical Pipe"
			Case 3
				GeometryText = "Helical Tube"
			Case 4
				GeometryText = "Rectangular Duct"
			Case Else
				' An unknown geometry is logged and shown as cylindrical.
				WriteLog()
				GeometryText = "Cylindrical Pipe"
		End Select
	End Function

	Public Sub LoadPipeGeometries(ByRef Combo1 As AFTComboBox)
		'Add the list of pipe geometry choices to combo box
		Dim i As Integer    'Loop counter
		With Combo1
			.BindStart()
			' Values 0 to 4 are the codes GeometryText accepts.
			For i = 0 To 4
				.AFTListAdd(GeometryText(i), i)
			Next i
			.BindEnd()
			.SelectedItem = .AFTList(0)
		End With
	End Sub
	Public Function MSTFrictionDataField(Optional ByRef Geometry As Integer = 0) As Integer
		'Returns the FieldNum of the friction data field for the geometry
		Select Case Geometry
			Case 0
				MSTFrictionDataField = 10
			' Every non-cylindrical geometry shares field 14.
			Case Else
				MSTFrictionDataField = 14
		End Select
	End Function
	''' <summary>
	''' An index outside 0 to 4 returns Nothing.
	''' </summary>
	Public Function GetPipeMaterialPropertyText(ByRef propIndex As Integer, Optional ByRef ShortForm As Boolean = False) As String
		Select Case ShortForm
			Case False
				Select Case propIndex
					Case 0
						Return "Density"
					Case 1
						Return "Thermal Conductivity"
					Case 2
						Return "Specific Heat"
					Case 3
						Return "Modulus of Elasticity"
					Case 4
						Return "Poisson Ratio"
				End Select

			Case True

				Select Case propIndex
					Case 0
						Return "Rho"
					Case 1
						Return "k"
					Case 2
						Return "Cp"
					Case 3
						Return "E"
					Case 4
						Return "Nu"
				End Select
		End Select
	End Function
	Public Function GetInsulationComboString() As String
		'Build a properly formatted string for assigning to an AFTComboBox;
		'must have the # | # structure
		Dim NumInsItems As Integer
		Dim i As Integer
		Dim ItemString() As String
		ReDim ItemString(NumCustomInsulations)
		Dim Separator As String = "|"
		Dim LocalMSTString As String = ""
		Dim FirstItem As Boolean = True
		NumInsItems = NumCustomInsulations
		Dim InsulationObj As CInsulation
		For i = 1 To NumInsItems     'Assumes some offset in first val
			InsulationObj = COMPDATA.CustomInsulationObj(i)
			ItemString(i) = InsulationObj.Name
		Next i

		' Names are sorted, then joined with "|", as in "Foam|Glass". With no custom insulations
		' the result is empty.
		CommonSort.Sort_String_Array(ItemString, NumInsItems)
		For i = 1 To NumInsItems
			If Not FirstItem Then LocalMSTString += Separator
			LocalMSTString += ItemString(i)
			FirstItem = False
		Next

		GetInsulationComboString = LocalMSTString

	End Function

	Public Function GetResistanceText(ByRef resistType As Integer) As String
		Select Case resistType
			Case 0 'radial
				Return "Radial"
			Case 1 'linear
				Return "Linear"
		End Select
	End Function
	Public Function GetRestraintText(ByRef Type1 As Integer, Optional ByRef ShortForm As Boolean = False) As String
	End Function
	Public Sub GetAllMaterialTypes(ByRef LocalMaterialList As CPipeMaterial, ByRef TypeArray() As String, ByRef LocalNumberOfTypes As Integer, Optional ByRef CombineSTD As Boolean = False)
		'This routine returns all the pipe types that exist within all of the database.
		'If CombineSTD is true, it will combine all the "STD" values into one.
		Dim i, j As Integer
		Dim FoundFlag As Boolean
		Dim BaseString As String

		LocalNumberOfTypes = 0
		ReDim TypeArray(1)
		Dim MaterialObj As CPipeMaterial = LocalMaterialList
		Dim PipeSizeObj As CPipeSize
		Dim PipeTypeObj As CPipeType

		For i = 1 To MaterialObj.NumSizes
			PipeSizeObj = MaterialObj.PipeSize(i)
			For j = 1 To PipeSizeObj.NumTypes
				FoundFlag = False
				PipeTypeObj = PipeSizeObj.PipeType(j)
				BaseString = PipeTypeObj.Name
				If CombineSTD Then
					' STD is checked first and XXS before XS, because "XXS" also contains "XS". A
					' name containing both STD and XS becomes STD.
					If InStr(1, BaseString, "STD", CompareMethod.Binary) > 0 Then
						BaseString = "STD"
					ElseIf InStr(1, BaseString, "XXS", CompareMethod.Binary) > 0 Then
						BaseString = "XXS"
					ElseIf InStr(1, BaseString, "XS", CompareMethod.Binary) > 0 Then
						BaseString = "XS"
					End If
				End If

				Dim i2 As Integer
				' Linear search so each name is kept once.
				For i2 = 1 To LocalNumberOfTypes
					If BaseString = TypeArray(i2) Then
						FoundFlag = True
						Exit For
					End If
				Next i2

				If FoundFlag = False Then
					LocalNumberOfTypes = LocalNumberOfTypes + 1
					ReDim Preserve TypeArray(LocalNumberOfTypes)
					TypeArray(LocalNumberOfTypes) = BaseString
				End If
			Next j
		Next i
		' TypeArray is one-based and sorted over its LocalNumberOfTypes entries.
		CommonSort.Sort_String_Array(TypeArray, LocalNumberOfTypes)
	End Sub
	Public Function MSTMatch(ByRef BaseMST As String, ByRef ProposedMST As String) As Boolean
		'This function checks to see if one of the "XXS","XS","STD" terms match
		Dim STD As String
		Dim XS As String
		Dim XXS As String

		STD = "STD"
		XS = "XS"
		XXS = "XXS"
		' "=" follows Option Compare Text and ignores case, while the InStr calls use Binary and
		' are case-sensitive.
		If BaseMST = ProposedMST Then
			MSTMatch = True
		ElseIf BaseMST = STD And InStr(1, ProposedMST, STD, CompareMethod.Binary) = 1 Then
			MSTMatch = True
		ElseIf BaseMST = XXS And InStr(1, ProposedMST, XXS, CompareMethod.Binary) = 1 Then
			MSTMatch = True
		ElseIf BaseMST = XS And InStr(1, ProposedMST, XS, CompareMethod.Binary) = 1 And InStr(1, ProposedMST, XXS, CompareMethod.Binary) = 0 Then
			MSTMatch = True
		Else
			MSTMatch = False
		End If
	End Function
	Public Function MSTTrimSTD(ByRef ProposedMST As String) As String
		Dim STD As String
		Dim XS As String
		Dim XXS As String

		STD = "STD"
		XS = "XS"
		XXS = "XXS"

		' "STD 40" gives "STD", "XXS-80" gives "XXS", and any other name is returned unchanged.
		If InStr(1, ProposedMST, STD, CompareMethod.Binary) = 1 Then
			MSTTrimSTD = STD
		ElseIf InStr(1, ProposedMST, XXS, CompareMethod.Binary) = 1 Then
			MSTTrimSTD = XXS
		ElseIf InStr(1, ProposedMST, XS, CompareMethod.Binary) = 1 And InStr(1, ProposedMST, XXS, CompareMethod.Binary) = 0 Then
			MSTTrimSTD = XS
		Else
			MSTTrimSTD = ProposedMST
		End If
	End Function
	''' <summary>
	''' Maps a four-digit code to six digits by inserting zeros; 2105 becomes "2" &amp; "0" &amp;
	''' "1" &amp; "0" &amp; "05" = 201005. Codes whose first two digits are 80 or more keep a
	''' shorter form. A few code ranges also add an angle step.
	''' </summary>
	Public Function NewAddLossRefNumber(ByRef RefNumberF4 As Integer, Optional ByRef Angle As Integer = 90) As Integer
		'Returns (if passed F4 Kref value) the new 6-character Kref number compatible with F5
		'Definitions for Angle value...
		'1000 - Extended (2 digit like series entries)
		'1200 series entries -
		'15 - 120 degrees in 15 degree increments

		Dim tempString As String
		Dim KrefIntro As Integer
		Dim tempVal As Integer = RefNumberF4

		tempString = ToSTR(RefNumberF4)
		' A single-digit input gives KrefIntro 0 and takes the general branch.
		If Len(tempString) >= 2 Then
			KrefIntro = CInteger(Left$(tempString, 2), False)
		Else
			KrefIntro = 0
		End If

		' Codes whose first two digits read 1 to 9 are returned unchanged.
		If KrefIntro > 0 And KrefIntro < 10 Then
		ElseIf KrefIntro >= 80 Then
			tempString = ToSTR(RefNumberF4)
			tempString = Left$(tempString, 1) & "0" & RightX(tempString, 1)
			tempVal = CInteger(tempString, False)
		Else
			tempString = ToSTR(RefNumberF4)
			' Example: 1203 gives "1" & "0" & "2" & "0" & "03" = 102003.
			tempString = Left$(tempString, 1) & "0" & Mid(tempString, 2, 1) & "0" & Right$(tempString, 2)
			tempVal = CInteger(tempString, False)

			If RefNumberF4 = 1001 Then
				'this covers 1 anomolous number
				If Angle = 45 Then tempVal += 3 'refnumber is  1001003
			ElseIf RefNumberF4 = 1101 Then
				'this covers 5 anomolous numbers
				If Angle = 15 Then
					' For 1101 the base is 101001. 15 degrees gives 101002, and each further 15
					' degrees adds one more, up to 101006 at 75. Any other angle, including the
					' default 90, keeps the base.
					tempVal += 2 - 1
				ElseIf Angle = 30 Then
					tempVal += 3 - 1
				ElseIf Angle = 45 Then
					tempVal += 4 - 1
				ElseIf Angle = 60 Then
					tempVal += 5 - 1
				ElseIf Angle = 75 Then
					tempVal += 6 - 1
				End If
			ElseIf RefNumberF4 >= 1201 And RefNumberF4 <= 1212 Then
				'Only 3 anomolous numbers in this range
				tempString = ToSTR(RefNumberF4)
				' The indent number is the last two digits plus one. 1205 gives 6 and the base
				' 106001; 1212 gives 13 and the base 113001. The "0" pad keeps both results six
				' digits long.
				Dim IndentPosF5 As Integer = CInteger(Mid$(tempString, 3, 2), False) + 1
				'base digit-entry factor on quantity of indents
				If IndentPosF5 < 10 Then tempString = Left$(tempString, 1) & "0" & ToSTR(IndentPosF5) & "001" Else tempString = Left$(tempString, 1) & ToSTR(IndentPosF5) & "001"

				tempVal = CInteger(tempString, False)
				' Angles from 15 to 165 in steps of 15 add 1 to 10. 90 is not listed and adds
				' nothing. Example: 1205 at 30 degrees gives 106003.
				If Angle = 15 Then
					tempVal += 2 - 1
				ElseIf Angle = 30 Then
					tempVal += 3 - 1
				ElseIf Angle = 45 Then
					tempVal += 4 - 1
				ElseIf Angle = 60 Then
					tempVal += 5 - 1
				ElseIf Angle = 75 Then
					tempVal += 6 - 1
				ElseIf Angle = 105 Then
					tempVal += 7 - 1
				ElseIf Angle = 120 Then
					tempVal += 8 - 1
				ElseIf Angle = 135 Then
					tempVal += 9 - 1
				ElseIf Angle = 150 Then
					tempVal += 10 - 1
				ElseIf Angle = 165 Then
					tempVal += 11 - 1
				End If
			End If
		End If
		NewAddLossRefNumber = tempVal
	End Function
	Public Function ConvertF4AddLossString(ByVal LossStringF4 As String) As String
		'Converts from arbitrary F4 loss number to correctly
		'padded F5 loss number.
		If EXE_Mode Then On Error Resume Next

		Dim LocalString As String = ""
		Dim i, ErrCode, SepType As Integer
		Dim LossString, ConvKref As String
		Dim Angle, CheckSingleDigit, IntroLength As Integer
		Dim KrefFromF4AsInt As Integer

		If EmptyString(LossStringF4) Then
			ConvertF4AddLossString = ""
			Exit Function
		End If

		i = 1
		SepType = 1
		' Each pass converts one token read by GetStringData. The loop ends at the end of the text
		' or on the first read error, and converted tokens are joined with spaces.
		Do Until i >= Len(LossStringF4) Or ErrCode <> 0
			GetStringData(LossStringF4, i, SepType, LossString, ErrCode, True)
			If ErrCode <> 0 Then Exit Do
			IntroLength = 4 'set default position
			' A token starting with 8 is treated as code 800 whatever follows. Its check value is
			' forced to 80 so it takes the 80-and-up branch.
			If CInt(Left$(LossString, 1)) = 8 Then
				CheckSingleDigit = 80
				KrefFromF4AsInt = 800
			Else
				CheckSingleDigit = CInteger(Left$(LossString, 2), False)
				KrefFromF4AsInt = CInteger(Left$(LossString, IntroLength), False)
			End If
			Select Case CheckSingleDigit
				Case 1, 2, 3, 4
					' Two-digit prefixes 01 to 04 only gain a leading zero.
					ConvKref = "0" & LossString
				Case Else
					'Check for angle here
					If Len(LossString) >= IntroLength + 3 Then
						' The angle is the three characters right after the four-char code.
						' Shorter tokens pass 0, which matches none of the angle steps in
						' NewAddLossRefNumber.
						Angle = CInteger(Mid$(LossString, IntroLength + 1, 3), False)
					Else
						Angle = 0
					End If

					KrefFromF4AsInt = NewAddLossRefNumber(KrefFromF4AsInt, Angle)

					If CheckSingleDigit >= 10 And CheckSingleDigit <= 12 Then
						If Len(LossString) > IntroLength + 3 Then
							' ToString("000000") pads to six digits, so 1003 becomes "001003".
							ConvKref = KrefFromF4AsInt.ToString("000000") & "000" & RightX(LossString, IntroLength + 3) 'juggle indent value
						Else
							ConvKref = KrefFromF4AsInt.ToString("000000") & "000"
						End If
					ElseIf CheckSingleDigit >= 80 Then
						ConvKref = ToSTR(KrefFromF4AsInt) & RightX(LossString, 1) 'get direction enumeration
					Else
						ConvKref = KrefFromF4AsInt.ToString("000000") & RightX(LossString, IntroLength)
					End If


			End Select

			LocalString = LocalString & " " & ConvKref
		Loop

		Return Trim$(LocalString)
	End Function

	Public Function CalcC1(ByVal RestraintType As Integer, ByRef mu As Single, _
		ByRef e As Single, ByRef d As Single) As Single

		'Sub for calculating C1 for surge calculations
		'Inputs:
		'RestraintType - enumerated restraint
		'   mu - poisson ration
		'  e - pipe thickness
		' d - pipe diameter
		'Output: C1.
	End Function
	Public Function CalcWaveSpeed(ByRef Ep As Single, ByRef e As Single, ByRef d As Single, _
	 ByRef C1 As Single, ByRef rho As Single, ByRef k As Single) As Single

		'Function for calcluating wavespeed
		'Input:
		'           Ep - fluid bulk modulus
		'       e - pipe thickness
		'       d - pipe diameter
		'           C1 - pipe restraint parameter
		'           rho - fluid specific gravity
		'           k - fluid bulk modulus
		'OUtput:
		'   wave speed in FPS

	End Function
	Public Sub CheckPipesSupportPartiallyFull()

		'stub for never implemented pipe method of partially full liquid _before pipe junctions are
		'created.  Have to up SolutionParameters.NumNonTrivialMethods or something to that effect global to make
		'this technique work.  There may be a better place to put this in existence checking rather than here.

	End Sub
	''' <summary>
	''' Turns a list of six-digit loss codes into "Kref:CriticalVel" tokens, joined by single
	''' spaces. ":LossCoeff:Roughness" is appended when the output code is below 100000.
	''' </summary>
	Public Function ConvertF5AddLossString(ByVal LossStringF5 As String) As String

		If EXE_Mode Then On Error Resume Next

		Dim LocalString As String = ""
		Dim i, ErrCode, KrefF5, IntroLength, SepType As Integer
		Dim LossString As String
		Dim intConvKref, KrefF4 As Integer

		Dim LossCoeff As Single
		Dim Roughness As Single
		Dim CriticalVel As Integer

		If EmptyString(LossStringF5) Then
			ConvertF5AddLossString = ""
			Exit Function
		End If

		i = 1
		SepType = 1
		' Stops at the end of the text or at the first token GetStringData cannot read. Tokens
		' read before that are still returned.
		Do Until i >= Len(LossStringF5) Or ErrCode <> 0
			GetStringData(LossStringF5, i, SepType, LossString, ErrCode, True)
			If ErrCode <> 0 Then Exit Do
			IntroLength = 6 'set default
			' The first three characters decide how the rest of the token is laid out; the first
			' six are the code itself.
			KrefF4 = CInteger(Left$(LossString, 3), False) 'extract value for Kref to ensure 5-digit length
			KrefF5 = CInteger(Left$(LossString, IntroLength), False)
			LossCoeff = 0.0 : Roughness = 0.0

			Select Case KrefF4
				Case 1 To 4  '1xx then 0x:  1 char  Series is 2 digits long
					' Short layout: a three-char code, a three-char loss coefficient, a three-char
					' roughness in hundredths, then a two-char critical velocity. Example: "001"
					' "250" "150" "05" gives LossCoeff 250, Roughness 1.5 and CriticalVel 5.
					IntroLength = 3
					LossCoeff = CSingle(Mid$(LossString, IntroLength + 1, 3), False, False)
					Roughness = CSingle(Mid$(LossString, IntroLength + 4, 3), False, False) / 100.0!
					CriticalVel = CInteger(Mid$(LossString, IntroLength + 7, 2), False)
				Case 100 To 199 '2xx then 0x:  1 char  Series is 1 digit long
					LossCoeff = CSingle(Mid$(LossString, IntroLength + 1, 3), False, False)
					CriticalVel = CInteger(Mid$(LossString, IntroLength + 4, 2), False)
				Case 200 To 299 '20x then 0: 1 char
					CriticalVel = CInteger(Mid$(LossString, IntroLength + 1, 2), False)
				Case 300 To 399 '30x then 0: 1 char
					CriticalVel = CInteger(Mid$(LossString, IntroLength + 1, 2), False)
				Case 400 To 699
					CriticalVel = CInteger(Mid$(LossString, IntroLength + 1, 2), False)
				' Cases are tried in order, so any prefix of 800 or more lands here, while 700 to
				' 799 falls through to the log entry.
				Case Is >= 800  '8 then 0.00: 4 chars
					IntroLength = 3
					' 99999 routes this token to the 800 entry of the mapping below. Roughness -1
					' marks it.
					KrefF5 = 99999 'this is for differentiating readouts by losses - either head or K
					CriticalVel = 1
					LossCoeff = CSingle(RightX(LossString, IntroLength), False, False)
					Roughness = -1
				Case Else
					WriteLog()
			End Select

			' Ranges collapse runs of consecutive codes onto one base code; for example 200004
			' through 200012 all print as 200003.
			Select Case KrefF5
				Case Is < 5000
					' A six-char prefix below 5000, such as a short-layout token, prints the
					' three-char code instead.
					intConvKref = KrefF4 ' this variable is for head loss numbers for printing
				Case 99999
					intConvKref = 800
				Case 200004 To 200012
					intConvKref = 200003
				Case 202002 To 202003
					intConvKref = 202001
				Case 205005 To 205013
					intConvKref = 205004
				Case 205015 To 205019
					intConvKref = 205014
				Case 300004 To 300009
					intConvKref = 300003
				Case 302002 To 302003
					intConvKref = 302001
				Case 302005 To 302006
					intConvKref = 302004
				Case Else
					intConvKref = KrefF5
			End Select

			'Reporting losses in Loss form
			If Len(LocalString) > 0 Then
				LocalString = LocalString & " "
			End If

			LocalString = LocalString & ToSTR(intConvKref) & ":" & ToSTR(CriticalVel)

			Select Case intConvKref
				' Codes of 100000 or more print only the code and critical velocity.
				Case Is < 100000
					'concatenate for force command
					LocalString = LocalString & ":" & CDecimalWrite(ToSTR(LossCoeff)) & _
						":" & CDecimalWrite(ToSTR(Roughness))
			End Select
		Loop

		ConvertF5AddLossString = LocalString
	End Function
	Public Sub GetTrueDimNonCyl(ByRef PipeIndex As Integer, ByRef TrueCylinder1 As Single, ByRef TrueCylinder1Units As String, ByRef TrueCylinder2 As Single, ByRef TrueCylinder2Units As String, ByRef TrueDiameter As Single, ByRef TrueDiameterUnits As String)
		'Returns actual pipe diameters for pipe with number PipeIndex;
		' This routine only returns values for non-cylindrical pipe materials;
		Dim NameIndex As Integer    'Index of material name
		Dim SizeIndex As Integer    'Index of material size
		Dim TypeIndex As Integer    'Index of material type
		TrueCylinder1 = -1.0!
		TrueCylinder2 = -1.0!
		TrueDiameter = -1.0!    'Error code

		With PipeObj(PipeIndex)
			GetPipeMST(.Material, .Size, .MaterialType, NameIndex, SizeIndex, TypeIndex)
		End With

		If NameIndex = 0 Or SizeIndex = 0 Or TypeIndex = 0 Then Exit Sub
		' Cylindrical materials also return the -1 markers.
		If PipeMaterialList(NameIndex).Geometry = 0 Then Exit Sub

		With PipeMaterialList(NameIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
			TrueCylinder1 = .NonCylinder1
			TrueCylinder1Units = .NonCylinder1Units
			TrueCylinder2 = .NonCylinder2
			TrueCylinder2Units = .NonCylinder2Units

			TrueDiameter = .ID
			TrueDiameterUnits = .IDUnits
		End With

	End Sub
	Public Function InsulationDatabaseExists(ByRef DBName As String) As Boolean
		'Table valid for MEL table and separate insulation type tables
		'for any type of pipe geometry
		Dim InsulNumber As Integer
		InsulationDatabaseExists = False
		If EmptyString(DBName) Then Exit Function

		InsulNumber = CUSTOM.GetCustomInsulationIndex(DBName)
		If InsulNumber <= 0 Then Exit Function

		InsulationDatabaseExists = True
	End Function
	Public Function GetInsulationTypeText(ByRef insulationType As Integer) As String
		Select Case insulationType
			Case 0
				Return "(None)"
			Case 1
				Return "External"
			Case 2
				Return "Internal"
		End Select
	End Function
	Public Function GetInsulationSourceString() As String
		'Build a properly formatted string for assigning to an AFTComboBox;
		'must have the # | # structure
		Dim NumInsItems As Integer
		Dim i As Integer
		Dim ItemString() As String
		ReDim ItemString(NumCustomInsulations)
		Dim Separator As String = "|"
		Dim LocalMSTString As String = ""
		Dim FirstItem As Boolean = True
		NumInsItems = NumCustomInsulations
		Dim InsulationObj As CInsulation
		For i = 1 To NumInsItems     'Assumes some offset in first val
			InsulationObj = COMPDATA.CustomInsulationObj(i)
			ItemString(i) = InsulationObj.Name
		Next i

		' Same layout as GetInsulationComboString: sorted names joined with "|", empty when there
		' are none.
		CommonSort.Sort_String_Array(ItemString, NumInsItems)
		For i = 1 To NumInsItems
			If Not FirstItem Then LocalMSTString += Separator
			LocalMSTString += ItemString(i)
			FirstItem = False
		Next

		GetInsulationSourceString = LocalMSTString

	End Function

	''' <summary>
	''' Scales a slurry friction curve measured at BaseDiameter to ScaledDiameter. Column 2 of each
	''' base row holds a point-type flag (0, 1 or -1). Inner points (1) shift in velocity by 2.5
	''' times the shear term times ln(ScaledDiameter/BaseDiameter). All other points scale velocity
	''' by the diameter ratio, and every gradient scales by BaseDiameter/ScaledDiameter. Example:
	''' going from 0.5 ft to 1 ft turns a non-inner point at 10 ft/s into 20 ft/s, and 2 ft/100 ft
	''' into 1 ft/100 ft.
	''' </summary>
	Public Sub NSLCalcScaledCurve(ByVal BaseDiameter As Single, ByVal BaseDataSet As CRawDataSet, ByRef ScaledDiameter As Single, ByRef ScaledDataSet As CRawDataSet, ByVal RhoSlurry As Single)
		'Calculates curve of slurry H vs V given curve for diameter and scaled diameter
		'Total error not to exceed 3 %  by interpolation
		Dim LastPointFlag, PipeIsGrowing As Boolean
		Dim XInterp(4), YInterp(4) As Single
		Dim CurIndex, PointIndex As Integer
		Dim localXindex As Integer
		Dim row As Integer
		Dim YValueFt100Ft, YValueNDim, YValuePSIPerFoot As Single
		Dim tempX, tempXVal, tempYVal As Single
		Dim XSolverUnits As Integer
		Dim columnCount As Integer
		Dim YSolverUnits As Integer
		Dim XArray(), YArray() As Single
		Dim innerPointsIndex() As Integer
		Dim SFirstPointFlag As Boolean
		Dim TransitionXSoln As Single
		Dim MinNonDimBasesp As Single
		Dim BasespNStar As Single

		If EXE_Mode Then On Error Resume Next
		' An empty base curve returns at once and leaves ScaledDataSet as the caller passed it.
		If BaseDataSet.NumDataPoints = 0 Then Exit Sub

		' The caller's ScaledDataSet reference is replaced by a new object, so nothing held in the
		' old one is carried over.
		ScaledDataSet = New CRawDataSet

		With ScaledDataSet

			' Group 1 is the gradient in ft/100 ft. Group 2 carries the point-type flag of each
			' row, which is why its units are None.
			.ResetNumYGroups(2)

			.XUnits = "feet/sec"
			.YUnits(1) = "ft/100 ft"
			.YUnits(2) = "None"


			' These arrays are one-based to match the row numbers of BaseDataSet, and element 0 is
			' unused.
			ReDim XArray(BaseDataSet.NumDataPoints)
			ReDim YArray(BaseDataSet.NumDataPoints)

			ReDim innerPointsIndex(BaseDataSet.NumDataPoints)

			' Starts above any real velocity so the first inner point always sets it. With no
			' inner point it stays at 1.0E+30, and no flag-0 point is relabelled below.
			MinNonDimBasesp = 1.0E+30
			' LastPointFlag stays True only while every row is flag 0. PipeIsGrowing stays True
			' only while every row is flag 1. The row loop below clears both.
			LastPointFlag = True
			PipeIsGrowing = True

			' Convert XSolverUnits to Feet per second;  YSOlverUnits to feet/100 feet

			'PreferredUnitsX(23) = "meters^3/sec", "feet^3/sec", "feet/sec"
			'PreferredUnitsY(25) = "m/m", "ft/100 ft", "H1/H2", "(dP/dx)*(4 rho 1/d1)^2", "psi/ft", "Pa per m", "none"()
			Select Case UNITS.GetUnitFamilyIndexFromUnitName(BaseDataSet.XUnits)
				' An X family not listed here leaves XSolverUnits at 0, so its values go through
				' the volumetric branch.
				Case 5
					XSolverUnits = 1 'cfs to fps
				Case 3
					XSolverUnits = 2
				Case 4
					XSolverUnits = 0 'gpm to fps
				Case 39
					XSolverUnits = 4 'inverse speed
			End Select

			' An unlisted Y family matches no branch below, and the three Y values keep what the
			' previous row set (zero on the first row).
			Select Case UNITS.GetUnitFamilyIndexFromUnitName(BaseDataSet.YUnits(1))
				Case 30
					YSolverUnits = 4
				Case 13
					YSolverUnits = 6
				Case 12, 6
					YSolverUnits = 7
			End Select

			For row = 1 To BaseDataSet.NumDataPoints
				With BaseDataSet
					Select Case YSolverUnits
						' Each case fills the same three values: the ft/ft gradient, the psi/ft
						' gradient, and the nondimensional value, which is the pressure gradient
						' times diameter over 4.
						Case 4
							YValueFt100Ft = .YValue(row, 1) * UNITS.Convert_To_FtPerFt(.YUnits(1))
							YValuePSIPerFoot = YValueFt100Ft * RhoSlurry * 0.0069444438888889
							YValueNDim = YValuePSIPerFoot * BaseDiameter / 4.0!
						Case 6
							YValuePSIPerFoot = .YValue(row, 1) * UNITS.Convert_To_PsiaPerFt(.YUnits(1))
							YValueNDim = YValuePSIPerFoot * BaseDiameter / 4.0!
							YValueFt100Ft = YValuePSIPerFoot / (RhoSlurry * 0.0069444438888889)
						Case 7
							YValueNDim = .YValue(row, 1) * UNITS.GetConversionFactor(12, .YUnits(1), "psia")
							YValuePSIPerFoot = YValueNDim * 4.0! / BaseDiameter
							YValueFt100Ft = YValuePSIPerFoot / (RhoSlurry * 0.0069444438888889)
					End Select

					' The ft/ft value times 100 gives the ft/100 ft stored in group 1; for example
					' 0.02 ft/ft becomes 2.
					tempYVal = YValueFt100Ft * 100.0!
					' convert to feet per second
					Select Case XSolverUnits
						Case 1 'cfs
							tempXVal = .XValue(row) * UNITS.Convert_To_lbm_s(.XUnits)
							' Flow divided by density and by the flow area built from BaseDiameter
							' gives the velocity. BaseDiameter must be in feet for the result to
							' come out in ft/s.
							tempXVal = tempXVal / (RhoSlurry * (0.785398175 * BaseDiameter ^ 2))
						Case 2 'fps
							tempXVal = .XValue(row) * UNITS.Convert_to_FPS(.XUnits)
						Case 0 'gpm
							tempXVal = .XValue(row) * UNITS.Convert_To_CFS(.XUnits)
							tempXVal = tempXVal / (0.785398175 * BaseDiameter ^ 2)
						Case 4 'in/s
							tempXVal = .XValue(row) * UNITS.Convert_To_inverseseconds(.XUnits)
							' Inverts the shear-rate relation 8V/D, so V = rate × D / 8.
							tempXVal = tempXVal * BaseDiameter / (2 * 4)  'non-dimensional
					End Select
				End With

				' Square root of the nondimensional wall term over slurry density. It is used only
				' as the velocity shift for inner points.
				tempX = (YValueNDim / RhoSlurry / 0.0002158399718807119) ^ 0.5

				' The stored flag is a Single and is rounded to an integer before use.
				innerPointsIndex(row) = NearInteger(BaseDataSet.YValue(row, 2), True)

				' innerPointsIndex(Row) corresponds to our break character
				'       0 = obstructed
				'       1 = inner points
				'       -1 = outer points

				Select Case innerPointsIndex(row)
					Case 0
						XArray(row) = tempXVal * ScaledDiameter / BaseDiameter
						PipeIsGrowing = False
					Case 1
						' The log of the diameter ratio is positive when the pipe grows and
						' negative when it shrinks, so inner points move right or left. Example:
						' tempX 0.3 going from 0.5 ft to 1 ft adds 2.5 × 0.3 × ln 2 ≈ 0.52.
						XArray(row) = tempXVal + 2.5 * tempX * Math.Log(ScaledDiameter / BaseDiameter)
						MinNonDimBasesp = Minimum(XArray(row), MinNonDimBasesp)
						LastPointFlag = False
					Case -1
						XArray(row) = tempXVal * ScaledDiameter / BaseDiameter
						LastPointFlag = False
						PipeIsGrowing = False
				End Select
				' Applies to every point type; doubling the diameter halves the gradient.
				YArray(row) = tempYVal * BaseDiameter / ScaledDiameter

			Next row

			' make sure XArrays are legit monotonic increasing
			For row = 1 To BaseDataSet.NumDataPoints
				Select Case innerPointsIndex(row)
					Case 0
						If XArray(row) > MinNonDimBasesp Then
							' Flag-0 points that land right of the slowest inner point become 2.
							' The output loop below writes only flags 0 and 1, so these rows are
							' dropped and X stays increasing.
							innerPointsIndex(row) = 2
						End If
				End Select
			Next

			'find minimum BasespNstar
			SFirstPointFlag = False
			CurIndex = 0

			For PointIndex = 1 To BaseDataSet.NumDataPoints
				Select Case innerPointsIndex(PointIndex)
					Case 0
						' The first call returns the X index that the second call reuses, so the
						' flag lands on the same row as the gradient.
						localXindex = .AddXYData(XArray(PointIndex), YArray(PointIndex), 1, 0, False)
						localXindex = .AddXYData(XArray(PointIndex), CSng(innerPointsIndex(PointIndex)), 2, localXindex, False)
						CurIndex = PointIndex
					Case 1
						' The transition point is built once, at the first inner point, and only
						' when the curve has at least one non-inner point.
						If SFirstPointFlag = False And PipeIsGrowing = False Then
							SFirstPointFlag = True   'transition region point found!
							' With no flag-0 point before, or only row 1, the line is taken
							' through rows 1 and 2.
							Select Case CurIndex
								Case 1
									CurIndex = 2
								Case 0
									CurIndex = 2

									localXindex = .AddXYData(XArray(1), YArray(1), 1, 0, False)
									localXindex = .AddXYData(XArray(1), 0.0!, 2, localXindex, False)
							End Select

							XInterp(1) = XArray(CurIndex - 1)
							XInterp(2) = XArray(CurIndex)
							XInterp(3) = XArray(PointIndex)
							' Reads the row after the current inner point, so that inner point
							' must not be the last row when a transition is built.
							XInterp(4) = XArray(PointIndex + 1)

							YInterp(1) = YArray(CurIndex - 1)
							YInterp(2) = YArray(CurIndex)
							YInterp(3) = YArray(PointIndex)
							YInterp(4) = YArray(PointIndex + 1)

							' Intersects the line through the last two flag-0 rows with the line
							' through this inner row and the next one. The crossing becomes the
							' transition point.
							Call InterpolateTwoLineIntersection( _
									XInterp(1), XInterp(2), XInterp(3), XInterp(4), _
									YInterp(1), YInterp(2), YInterp(3), YInterp(4), _
									TransitionXSoln, BasespNStar)

							localXindex = .AddXYData(TransitionXSoln, BasespNStar, 1, 0, False)
							' The transition row is flagged -1, so the trimming loops below leave
							' it alone.
							localXindex = .AddXYData(TransitionXSoln, -1.0!, 2, localXindex, False)
						End If
						localXindex = .AddXYData(XArray(PointIndex), YArray(PointIndex), 1, 0, False)
						localXindex = .AddXYData(XArray(PointIndex), CSng(innerPointsIndex(PointIndex)), 2, localXindex, False)
				End Select

			Next PointIndex

			' Runs only when some inner or outer point exists. Flag-0 rows right of the transition
			' are removed, except row 1.
			If LastPointFlag = False Then     'Delete bogus end data
				' Runs from the last row back, so a removal shifts only rows already checked.
				For PointIndex = .NumDataPoints To 1 Step -1
					columnCount = .YValue(PointIndex, 2)
					Select Case columnCount
						Case 0
							If .XValue(PointIndex) > TransitionXSoln And PointIndex > 1 Then
								.RemoveRow(PointIndex)
							End If
					End Select
				Next PointIndex
			End If

			'Delete bogus points from laminar regime
			If ScaledDiameter < BaseDiameter And PipeIsGrowing = False Then
				' When shrinking a curve that had non-inner points, inner rows left of the
				' transition are removed, except the last row.
				For PointIndex = .NumDataPoints To 1 Step -1
					columnCount = .YValue(PointIndex, 2)
					Select Case columnCount
						Case 1
							If .XValue(PointIndex) < TransitionXSoln And PointIndex < .NumDataPoints Then
								.RemoveRow(PointIndex)
							End If
					End Select
				Next PointIndex
			End If

			.SetupArraysInSolverUnits(-1, -1, -1)
		End With

	End Sub

End Module
