' Manages the grid and diagram for transferring an imported pipe layout. It keeps the property
' list and the editable type column in step with the selected grid row, turns imported objects
' into committed pipes or preview shapes, and fills in missing bend geometry. PlacePipe builds a
' real CPipe from an imported object's size, length, material, bend and EPA data, or, when not
' committing, passes the object to AddPreviewPipe. Preview pipes and junctions are stored in
' TempObjects under the object's unique index. Their selection handlers check and scroll to grid
' row index + 1, so grid rows must stay in that order. The bend helpers relate the chord between
' end points to the bend angle and radius, and round R/D before it is stored.
Option Strict Off
Option Explicit On
Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class TransferPipeLayout_Form
	Inherits System.Windows.Forms.Form

	Private Sub grdPCFObjects_RowColChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPCFObjects.RowColChange
		lstProperties.Items.Clear()
		' Row 0 is the header row, so only data rows refill the property list and reset column 3's
		' editor.
		If grdPCFObjects.Row > 0 Then
			Dim pObj As PCFObject = DirectCast(grdPCFObjects.RowData(grdPCFObjects.Row), PCFObject)
			If pObj Is Nothing Then Exit Sub
			If grdPCFObjects.RowHidden(grdPCFObjects.Row) = False Then
				' The object's text is split on CRLF so that each property line becomes its own
				' list entry; the Advanced checkbox chooses the longer form.
				Dim values() As String = pObj.ToString(chkAdvanced.Checked).Split(New String() {vbCrLf}, StringSplitOptions.None)
				For Each Value As String In values
					lstProperties.Items.Add(Value)
				Next
			End If
			Dim JunctionList As String = "None|Area Change|Assigned Pressure|Bend|Branch|Check Valve|Control Valve|Dead End|General Component|Heat Exchanger|Orifice|Pump|Relief Valve|Spray|Tank|Tee|Valve|Venturi"
			If CurrentAppNumber = "9" Then JunctionList = "None|Area Change|Assigned Pressure|Bend|Branch|Check Valve|Control Valve|Dead End|General Component|Orifice|Pump|Relief Valve|Spray|Tank|Tee|Turbine|Valve|Venturi|Weir"
			' Column 3 holds the type the row is converted to; any other column leaves it
			' read-only.
			If grdPCFObjects.Col = 3 Then
				Dim IsBend As Boolean = False
				Dim IsOverridden As Boolean = False
				' Untyped objects, and imported BEND records when bends are imported as pipes,
				' keep their type locked.
				If pObj.PCFObjectType = PCFObjectTypeEnum.None Then
					IsBend = True
				ElseIf pObj.PCFOriginalType = "BEND" And chk_ImportBendsAsPipes.Checked Then
					IsBend = True
				End If
				If pObj.PCFObjectTypeOverride <> -1 Then
					IsOverridden = True
				End If
				If IsBend Then
					grdPCFObjects.ColumnCollection(3).AllowEditing = False
				ElseIf grdPCFObjects.Cell(CellPropertySettings.flexcpText, grdPCFObjects.Row, 2) = "Element" Or grdPCFObjects.Cell(CellPropertySettings.flexcpText, grdPCFObjects.Row, 2).ToString.ToUpper.Contains("PIPE") Then
					grdPCFObjects.ColumnCollection(3).AllowEditing = True
					grdPCFObjects.ColComboList(3) = "None|Pipe"
				Else
					grdPCFObjects.ColumnCollection(3).AllowEditing = True
					grdPCFObjects.ColComboList(3) = JunctionList
				End If
			Else
				grdPCFObjects.ColumnCollection(3).AllowEditing = False
			End If
		End If
	End Sub

	Public Sub grdPCFObjectsFilterObjectsWithPoints(ByVal PointsOnly As Boolean)
		Dim V As Boolean
		' Column 4 empty means the object has no points. With PointsOnly those rows are hidden;
		' otherwise every row is shown.
		For R As Integer = 1 To grdPCFObjects.Rows - 1
			If grdPCFObjects.Cell(CellPropertySettings.flexcpText, R, 4).ToString.Trim = "" Then
				If PointsOnly Then
					V = False
				Else
					V = True
				End If
			Else
				V = True
			End If
			grdPCFObjects.RowHidden(R) = Not V
		Next
	End Sub

	''' <summary>
	''' Maps an exact R/D value to a two-character code used as the middle of a bend loss string.
	''' Because the Single is matched exactly, 1.49 returns "NA", and PlacePipe then skips that
	''' bend.
	''' </summary>
	Private Function GetBendLossStringR_D(ByVal LocalR_D As Single) As String

		Select Case LocalR_D
			Case 1
				GetBendLossStringR_D = "02"
			Case 1.5
				GetBendLossStringR_D = "03"
			Case 2
				GetBendLossStringR_D = "04"
			Case 3
				GetBendLossStringR_D = "05"
			Case 4
				GetBendLossStringR_D = "06"
			Case 6
				GetBendLossStringR_D = "07"
			Case 8
				GetBendLossStringR_D = "08"
			Case 10
				GetBendLossStringR_D = "09"
			Case 12
				GetBendLossStringR_D = "10"
			Case 14
				GetBendLossStringR_D = "11"
			Case 16
				GetBendLossStringR_D = "12"
			Case 20
				GetBendLossStringR_D = "13"
			Case Else
				'need default value for none avail
				GetBendLossStringR_D = "NA"
		End Select
	End Function

	Private Function GetBendLossStringAngle(ByVal LocalAngle As Single) As String

		' The bend IDs as PIPEMOD.NewAddLossRefNumber numbers them: 001 is 90 degrees, 002 to 006
		' are 15 to 75 and 007 to 011 are 105 to 165 degrees; the second Case 90 is never reached.
		Select Case LocalAngle
			Case 90
				GetBendLossStringAngle = "001"
			Case 15
				GetBendLossStringAngle = "002"
			Case 30
				GetBendLossStringAngle = "003"
			Case 45
				GetBendLossStringAngle = "004"
			Case 60
				GetBendLossStringAngle = "005"
			Case 75
				GetBendLossStringAngle = "006"
			Case 90
				GetBendLossStringAngle = "007"
			Case 105
				GetBendLossStringAngle = "007"
			Case 120
				GetBendLossStringAngle = "008"
			Case 135
				GetBendLossStringAngle = "009"
			Case 150
				GetBendLossStringAngle = "010"
			Case 165
				GetBendLossStringAngle = "011"
			Case Else
				'need default value for none avail
				GetBendLossStringAngle = "NA"
		End Select
	End Function

	''' <summary>
	''' With Commit, a real pipe is created in the diagram; without it, only a preview shape is
	''' added. pipenumber comes from FindAvailPipeNum, while the array slot is the new MaxPipeIndex.
	''' </summary>
	Friend Sub PlacePipe(ByVal pobj As PCFObject, ByVal SetNotes As Boolean, ByVal Commit As Boolean)
		Dim pipenumber As Integer
		If Commit Then
			' A link needs a start and an end point, so objects with fewer than two points create
			' nothing.
			If pobj.PCFPoints.Count < 2 Then Exit Sub
			MaxPipeIndex = MaxPipeIndex + 1
			pipeindex = MaxPipeIndex
			pipenumber = FindAvailPipeNum(MaxPipeIndex)
			' Grows the pipe array by one slot and keeps existing pipes; the new pipe's GoPipe
			' then points back to its owning CPipe.
			ReDim Preserve PipeObj(MaxPipeIndex)
			PipeObj(pipeindex) = New CPipe
			PipeObj(pipeindex).PipeIndex = MaxPipeIndex
			PipeObj(pipeindex).GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
			FORMWorkspace.DiagramWS.AllowSelect = False
			PipeObj(pipeindex).ScenarioName = ScenarioMgr.CurrentPathName
			If pobj.PropDiameterUnits <> "" Then
				PipeObj(pipeindex).ID = pobj.PropDiameter
				PipeObj(pipeindex).IDUnits = pobj.PropDiameterUnits
				' Recomputes pipe data that depends on material, size and ID after the imported
				' diameter is set.
				PipeObj(pipeindex).UpdatePipeOnMSTAndIDChange()
			End If
			If pobj.PropLengthUnits <> "" Then
				PipeObj(pipeindex).LengthUnits = pobj.PropLengthUnits
				PipeObj(pipeindex).AddLengthSegment(pobj.PropLength, 0)
				PipeObj(pipeindex).BeginElevation = 0
			End If

			If SetNotes Then
				PipeObj(pipeindex).Notes = RemoveNotesCRLF(pobj.ToString(True), "", True)
			End If
			If pobj.PropPipeBendLosses.Count > 0 Then
				'Set values for fitting loss strings
				Dim TempString As String
				' Each bend adds a loss entry in the form "1" + R/D code + angle code + ":1". For
				' example, R/D 1.5 at 45 degrees gives "1" + "03" + "004" + ":1" = "103004:1".
				' Bends with an unmatched R/D or angle are skipped.
				For Each tempBend As Tuple(Of Single, Single) In pobj.PropPipeBendLosses
					TempString = "1"
					TempString = TempString & GetBendLossStringR_D(tempBend.Item1)
					If TempString = "1NA" Then
						Continue For
					End If
					'now need the angle
					Dim TempString2 As String = GetBendLossStringAngle(tempBend.Item2)
					If TempString2 <> "NA" Then
						TempString = TempString & TempString2
					Else
						Continue For
					End If

					'now add on the K values
					TempString = TempString & ":1"

					PipeObj(pipeindex).AddLossObj.ParseLossString(TempString, True)
					' The pipe's loss string is rebuilt after each parse, so it holds every bend
					' added so far.
					PipeObj(pipeindex).PipeLossString = PipeObj(pipeindex).mvarAddLossObj.BuildLossString()

				Next
				PipeObj(pipeindex).UpdatePipeOnMSTAndIDChange()
			End If

			If pobj.PipeRENVEVIAMaterial <> "" Then
				' "(User Specified)" clears the material selection and keeps any diameter already
				' set from the object.
				If pobj.PipeRENVEVIAMaterial = "(User Specified)" Then
					PipeObj(pipeindex).Material = "None"
					PipeObj(pipeindex).Size = ""
					PipeObj(pipeindex).MaterialType = ""
				Else
					PipeObj(pipeindex).Material = pobj.PipeRENVEVIAMaterial
					PipeObj(pipeindex).Size = pobj.PipeRENVEVIASize
					PipeObj(pipeindex).MaterialType = pobj.PipeRENVEVIAType

					Dim GeoNum As Integer
					Dim SizeNum As Integer
					Dim TypeNum As Integer
					' Resolves the material, size and type names to indexes into PipeMaterialList.
					' The library ID and wall thickness are then converted to feet and on into the
					' preferred unit.
					GetPipeMST(pobj.PipeRENVEVIAMaterial, pobj.PipeRENVEVIASize, pobj.PipeRENVEVIAType, GeoNum, SizeNum, TypeNum)
					With PipeMaterialList(GeoNum).PipeSize(SizeNum).PipeType(TypeNum)
						PipeObj(pipeindex).ID = .ID * Convert_To_Feet(.IDUnits) * Convert_From_Feet(ParameterData.PreferredUnits(10))
						PipeObj(pipeindex).IDUnits = ParameterData.PreferredUnits(10)
						PipeObj(pipeindex).Geometry = PipeMaterialList(GeoNum).Geometry
						PipeObj(pipeindex).WallThickness = .WallThickness * Convert_To_Feet(.WallThicknessUnits) * Convert_From_Feet(ParameterData.PreferredUnits(10))
						PipeObj(pipeindex).WallThicknessUnits = ParameterData.PreferredUnits(10)
						'roughness info here
						PipeObj(pipeindex).RoughnessDB = PipeMaterialList(GeoNum).PipeSize(SizeNum).PipeType(TypeNum).FrictionDataSetDefault
						' The material's first friction value is converted from feet into the same
						' preferred unit as the ID.
						PipeObj(pipeindex).Roughness = PipeMaterialList(GeoNum).FrictionValue(1) * Convert_From_Feet(ParameterData.PreferredUnits(10))
						PipeObj(pipeindex).RoughnessUnits = ParameterData.PreferredUnits(10)
					End With
				End If
			End If

			Select Case FormUsage
				' PCF, CNF and GIS imports get a number; CNF names the pipe after its from and to
				' nodes, and the others use "Pipe".
				Case FormUsageEnum.FormUsageENumPCF, FormUsageEnum.FormUsageENumCNF, FormUsageEnum.FormUsageENumGIS
					PipeObj(pipeindex).Number = pipenumber
					If FormUsage = FormUsageEnum.FormUsageENumCNF Then
						PipeObj(pipeindex).Name = pobj.PCFFromNode & "-" & pobj.PCFToNode
					Else
						PipeObj(pipeindex).Name = "Pipe"
					End If
				Case FormUsageEnum.FormUsageENumEPA
					' Pipes with EPA status CV get none of the EPA properties below, but their
					' link is still drawn.
					If pobj.EPAPipe.Status <> TransferEPA_Form.EPA_PipeStatus.CV Then
						Dim EPAUnitsType As EPA_UnitType = EPA_GetUnitType(EPA.EPAInfo.options.Units)
						Dim TempString As String = ""
						PipeObj(pipeindex).ScenarioName = ScenarioMgr.CurrentPathName
						PipeObj(pipeindex).Number = pipenumber
						PipeObj(pipeindex).Name = pobj.EPAPipe.Name
						With PipeObj(pipeindex)
							.AddLengthSegment(pobj.EPAPipe.Length, 0)
							If EPAUnitsType = EPA_UnitType.Imperial Then
								.LengthUnits = "feet"
							Else
								.LengthUnits = "meters"
							End If
							.ID = pobj.EPAPipe.Diameter
							If EPAUnitsType = EPA_UnitType.Imperial Then
								.IDUnits = "inches"
							Else
								.IDUnits = "mm"
							End If
							.Roughness = pobj.EPAPipe.Roughness
							' H-W sets roughness type 3 and D-W sets type 0; any other head loss
							' model leaves the roughness type unchanged.
							If EPA.EPAInfo.options.HeadLossModel = "H-W" Then
								.RoughnessType = 3
							ElseIf EPA.EPAInfo.options.HeadLossModel = "D-W" Then
								.RoughnessType = 0
								If EPAUnitsType = EPA_UnitType.Imperial Then
									' Imperial D-W roughness is given in millifeet.
									.Roughness = pobj.EPAPipe.Roughness / 1000
									.RoughnessUnits = "feet"
								Else
									.RoughnessUnits = "mm"
								End If
							End If

							.Losses = pobj.EPAPipe.MinorLoss

							' A positive minor loss is also written as a loss string of the form
							' "800:1:<K>:-1", with K formatted through CDecimalWrite.
							If CSingle(pobj.EPAPipe.MinorLoss.ToString, False, False) > 0 Then
								TempString = ToSTR(800)
								TempString = TempString & ":1"
								TempString = TempString & ":" & CDecimalWrite(ToSTR(CSingle(pobj.EPAPipe.MinorLoss.ToString, False, False)))
								TempString = TempString & ":-1"
								.PipeLossString = TempString
							End If

						End With
					End If
			End Select

			FORMWorkspace.GoCurrentPipe = PipeObj(MaxPipeIndex).GoPipe

			FORMWorkspace.DiagramWS.Document.Add(FORMWorkspace.GoCurrentPipe)
			' Moves the new pipe to the front of the links layer so that it is drawn before the
			' layer's other links.
			FORMWorkspace.DiagramWS.Document.LinksLayer.MoveBefore(Nothing, FORMWorkspace.GoCurrentPipe)

			Dim Sp As New PointF
			Dim p As New PointF

			' The first point is always added, while later points flagged DoNotUseAsSegment are
			' left out of the link geometry.
			Sp = pobj.PCFPoints(0).pointCartesian
			FORMWorkspace.GoCurrentPipe.RealLink.AddPoint(Sp)
			Dim ctr As Integer
			For ctr = 1 To pobj.PCFPoints.Count - 1
				If pobj.PCFPoints(ctr).DoNotUseAsSegment = True Then
					Continue For
				End If
				p = pobj.PCFPoints(ctr).pointCartesian
				FORMWorkspace.GoCurrentPipe.RealLink.AddPoint(p)

			Next

			PipeChangeEffect(pipeindex, False)
			' The new pipe is recorded in TempSelectedPipes after PipeChangeEffect has run on it.
			TempSelectedPipes.Add(PipeObj(pipeindex))

		Else
			AddPreviewPipe(pobj)
		End If
	End Sub

	Friend Sub AddPreviewPipe(ByVal pobj As PCFObject)

		Dim TempPipeObj As New TempPipe(Me.FormUsage)

		TempPipeObj.PCFObj = pobj
		Dim tmpPoints() As PointF = pobj.PCFGet2dPointsPoints
		TempPipeObj.SetPoints(tmpPoints)
		' Successive previews alternate between blue and dark orange, so neighbouring pipes are
		' easy to tell apart.
		Select Case pipemod Mod 2
			Case 0
				TempPipeObj.DefaultColor = Color.Blue
			Case 1
				TempPipeObj.DefaultColor = Color.DarkOrange
		End Select

		pipemod = pipemod + 1
		TempGrp.PipeObjects.Add(TempPipeObj)
		' Registering the preview under the object's unique index lets SelectTempObject find it
		' from a grid row.
		TempObjects.Add(pobj.PCFUniqueIndex, TempPipeObj)

		AddHandler TempPipeObj.SelectionGot, AddressOf SelectionGot
		AddHandler TempPipeObj.SelectionLost, AddressOf SelectionLost
	End Sub

	''' <summary>
	''' Grid row = unique index + 1 because row 0 is the header. Selecting a preview shape checks
	''' its row and scrolls to it; SelectionLost does the same but unchecks.
	''' </summary>
	Friend Sub SelectionGot(ByVal Gobj As Northwoods.Go.GoObject, ByVal Pobj As PCFObject)
		grdPCFObjects.SetCellCheck(Pobj.PCFUniqueIndex + 1, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
		grdPCFObjects.TopRow = Pobj.PCFUniqueIndex + 1
		grdPCFObjects.Row = Pobj.PCFUniqueIndex + 1
		grdPCFObjects.Invalidate()
	End Sub

	Friend Sub SelectionLost(ByVal Gobj As Northwoods.Go.GoObject, ByVal Pobj As PCFObject)
		grdPCFObjects.SetCellCheck(Pobj.PCFUniqueIndex + 1, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
		grdPCFObjects.TopRow = Pobj.PCFUniqueIndex + 1
		grdPCFObjects.Row = Pobj.PCFUniqueIndex + 1
		grdPCFObjects.Invalidate()
	End Sub

	Friend Sub AddPreviewJunction(ByVal Junctiontype As JunctionTypeEnum, ByVal pobj As PCFObject)
		Dim TempJctObj As New TempJct(Me.FormUsage)
		TempJctObj.OriginalJunctionType = Junctiontype
		TempJctObj.PCFObj = pobj

		' Junction previews are drawn as 32 by 32 icons centred on the object's centre point;
		' TypeNONE draws no image.
		TempJctObj.Size = New SizeF(32, 32)
		TempJctObj.Center = pobj.PCFPointCenter.pointCartesian
		If Junctiontype = JunctionTypeEnum.TypeNONE Then
			TempJctObj.Image = Nothing
		Else
			TempJctObj.Image = CType(GetJunctionIcon(Junctiontype, ToolboxData(Junctiontype).UserDefaultIcon, ToolboxData(Junctiontype).UserDefaultRotation, Color.LightGreen, False), System.Drawing.Image)
		End If
		TempGrp.JctObjects.Add(TempJctObj)
		TempObjects.Add(pobj.PCFUniqueIndex, TempJctObj)

		AddHandler TempJctObj.SelectionGot, AddressOf SelectionGot
		AddHandler TempJctObj.SelectionLost, AddressOf SelectionLost

	End Sub

	Public Sub SelectTempObject(ByVal index As Integer)
		' Indexes without a preview, or previews already selected, are ignored, so repeated calls
		' add nothing to the selection.
		If TempObjects.ContainsKey(index) = False Then Exit Sub
		If FORMWorkspace.DiagramWS.Selection.Contains(TempObjects(index)) Then Exit Sub
		FORMWorkspace.DiagramWS.Selection.Add(TempObjects(index))
	End Sub

	''' <summary>
	''' Sets the elbow's angle and R/D from the imported bend and derives whichever value is missing
	''' from the end points. R/D below 0.5 stops before R/D is set, so only a given angle is kept.
	''' </summary>
	Private Sub PCFSetBendProperties(ByRef Jct As CJctCommon, ByVal PCFObj As PCFObject)
		If Jct.JElbow Is Nothing Then Exit Sub
		If PCFObj.PropBendAngle > 0 Then
			Jct.JElbow.Angle = PCFObj.PropBendAngle
		End If

		Dim TempR_D As Single = 0
		If PCFObj.PropBendRadius > 0 Then
			TempR_D = PCFObj.PropBendRadius / PCFObj.PropDiameter
			If TempR_D < 0.5 Then
				'not handled
				Exit Sub
			End If
			'need to round here, in case we are doing a redraw; (this is the case of not commiting)
			PCFRoundR_D(TempR_D)
			Jct.JElbow.R_D = TempR_D
			If PCFObj.PropBendAngle = 0 Then
				' Only when no angle was given is it worked out from the radius and the chord.
				Jct.JElbow.Angle = PCFCalcBendAngle(PCFObj)
			End If
		Else
			If PCFObj.PropBendAngle > 0 Then
				'we'll take a shot at calculating the Radius
				Dim TempBendRadius As Single = PCFCalcBendRadius(PCFObj)
				If TempBendRadius > 0 Then
					'just do the radius
					TempR_D = TempBendRadius / PCFObj.PropDiameter
					If TempR_D >= 0.5 Then
						PCFRoundR_D(TempR_D)
						Jct.JElbow.R_D = TempR_D
					End If
				End If
			Else
				'nothing to do if we can't figure out radius and have no defined angle
				Exit Sub
			End If
		End If
	End Sub

	''' <summary>
	''' Writes the missing angle or radius back into the object for display. A computed angle makes
	''' the radius check false, and when both are zero nothing changes.
	''' </summary>
	Private Sub PCFSetTempBendProperties(ByRef pobj As PCFObject)

		'for UI checking
		If pobj.PropBendAngle = 0 And pobj.PropBendRadius > 0 Then
			pobj.PropBendAngle = PCFCalcBendAngle(pobj)

		End If

		If pobj.PropBendRadius = 0 And pobj.PropBendAngle > 0 Then
			pobj.PropBendRadius = PCFCalcBendRadius(pobj)

		End If
	End Sub

	Private Function PCFCalcBendRadius(ByVal PCFObj As PCFObject) As Single
		'calculate bend radius given angle and pcf end points
		Dim TempX1 As Single = PCFObj.PCFPointStart.X
		Dim TempX2 As Single = PCFObj.PCFPointEnd.X
		Dim TempY1 As Single = PCFObj.PCFPointStart.Y
		Dim TempY2 As Single = PCFObj.PCFPointEnd.Y
		Dim TempZ1 As Single = PCFObj.PCFPointStart.Z
		Dim TempZ2 As Single = PCFObj.PCFPointEnd.Z
		Dim TempAngle As Single
		TempAngle = PCFObj.PropBendAngle * (3.1415927 / 180)
		PCFCalcBendRadius = 0
		' Radius = chord / (2 sin(angle/2)). Both callers only reach this with an angle above
		' zero.
		PCFCalcBendRadius = Math.Sqrt((TempX2 - TempX1) ^ 2 + (TempY2 - TempY1) ^ 2 + (TempZ2 - TempZ1) ^ 2) / (2 * Math.Sin(TempAngle / 2))

	End Function

	Private Function PCFCalcBendAngle(ByVal PCFObj As PCFObject) As Single
		'calculate bend angle given radius and pcf end points
		Dim TempX1 As Single = PCFObj.PCFPointStart.X
		Dim TempX2 As Single = PCFObj.PCFPointEnd.X
		Dim TempY1 As Single = PCFObj.PCFPointStart.Y
		Dim TempY2 As Single = PCFObj.PCFPointEnd.Y
		Dim TempZ1 As Single = PCFObj.PCFPointStart.Z
		Dim TempZ2 As Single = PCFObj.PCFPointEnd.Z
		Dim TempAngle As Single
		'the formula below calculates half the angle
		Dim TempTest As Single = Math.Sqrt((TempX2 - TempX1) ^ 2 + (TempY2 - TempY1) ^ 2 + (TempZ2 - TempZ1) ^ 2) / 2
		' Half the chord over the radius is the sine of half the angle; for example, chord 2 and
		' radius 1.414 give asin(0.707) = 45, doubled to 90. If half the chord is larger than the
		' radius, Math.Asin returns NaN.
		TempAngle = Math.Asin(TempTest / PCFObj.PropBendRadius)
		PCFCalcBendAngle = Math.Round(2 * (TempAngle * (180 / 3.1415927)), 0)

	End Function

	''' <summary>
	''' Above 1, rounds to one decimal (1.47 becomes 1.5). From 0.5 up to just below 1, rounds to
	''' two decimals (0.734 becomes 0.73). Exactly 1 and values below 0.5 are left unchanged.
	''' </summary>
	Private Sub PCFRoundR_D(ByRef CalcR_D As Single)
		If CalcR_D > 1 Then
			CalcR_D = Math.Round(CalcR_D, 1)
		ElseIf CalcR_D < 1 AndAlso CalcR_D >= 0.5 Then
			CalcR_D = Math.Round(CalcR_D, 2)
		Else
			'Unhandled, return without modifying
		End If
	End Sub

	Private Function GetPipeCreatedFromImportedBend(ByVal BendObj As PCFObject) As PCFObject
		' Returns the first Pipe object that has any point matching the bend's centre, where
		' CompareToClose returns 0, or Nothing when none does.
		For Each PCFObj As PCFObject In PCFObjs
			If PCFObj.PCFObjectType = PCFObjectTypeEnum.Pipe Then
				For i As Integer = 0 To PCFObj.PCFPoints.Count - 1
					If BendObj.PCFPointCenter.CompareToClose(PCFObj.PCFPoints(i)) = 0 Then
						Return PCFObj
					End If
				Next
			End If
		Next
		Return Nothing
	End Function
End Class
