''' <summary>
''' Lets a user browse the points of the shapes held by an EGISWrapper, showing one point's raw
''' coordinates beside the same values divided by the grid-points-to-scale ratio, and hands that
''' scaling back to the wrapper. PrepareDisplayData must run first: it stores the wrapper and its
''' shapes, fills the shape list and shows the point named by the three index fields. Choosing a
''' shape fills the part list, choosing a part fills the point list, and choosing a point stores the
''' three indices and redraws the raw labels. The AllowComboBoxChanges flag gates every list
''' handler, so rebinding a list does no work while the flag is False. Commit passes both numbers
''' and the chosen units to the wrapper, then clears the controls and closes the parent form; Cancel
''' only clears and closes.
''' </summary>
Friend Class GISFileScalingUserControl
	Private _EGISWrapper As EGISWrapper
	''' <summary>
	''' These indices name the shape's position in _ShapeData, the part key and the point's position
	''' in that part; only the point handler changes them, and ClearComponents leaves them as they
	''' were.
	''' </summary>
	Private _ShapeIndex As Integer = 0
	Private _ShapePart As Integer = 0
	Private _PointNumber As Integer = 0
    Private _ShapeData As List(Of ShapeData)

    Private _ScaledShapeData As New List(Of ShapeData)
    Private _PartData As Dictionary(Of Integer, List(Of PointData))

    ''' <summary>
    ''' These stay NaN until DisplayCurrentDataPoint reads a point, and the scaled labels are
    ''' computed from them.
    ''' </summary>
    Private _CurrentX As Double = Double.NaN
	Private _CurrentY As Double = Double.NaN

    Private _ScaledShapeList As New List(Of ShapeData)
    Private AllowComboBoxChanges As Boolean = False


    Friend Sub ClearComponents()

		' Lowering the flag first means rebinding the lists below runs no selection handler work.
		AllowComboBoxChanges = False

        RENVEVIAComboBoxCurrentShape.BindStart()
        RENVEVIAComboBoxCurrentShape.BindEnd()
        RENVEVIAComboBoxCurrentPart.BindStart()
        RENVEVIAComboBoxCurrentPart.BindEnd()
        RENVEVIAComboBoxCurrentPoint.BindStart()
		RENVEVIAComboBoxCurrentPoint.BindEnd()

        RENVEVIAComboBoxSelectedUnits.BindStart()
        RENVEVIAComboBoxSelectedUnits.BindEnd()

        LabelCurrentShape.Text = ""
        LabelCurrentPart.Text = ""
        LabelCurrentPoint.Text = ""
        LabelX.Text = ""
        LabelY.Text = ""

        LabelCurrentShapeScaled.Text = ""
        LabelCurrentPartScaled.Text = ""
        LabelCurrentPointScaled.Text = ""
        LabelXScaled.Text = ""
        LabelYScaled.Text = ""

        TXTBoxUserGridPoints.Text = ""
        TXTBoxUserScale.Text = ""

        ' Any error while loading units is swallowed, so clearing always finishes.
        Try
            Load_Length_Units(RENVEVIAComboBoxSelectedUnits)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub GISScaleDefinitions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Friend Sub PrepareDisplayData(ByRef EGISWrapper As EGISWrapper)
		
        ClearComponents()

        AllowComboBoxChanges = False

        _EGISWrapper = EGISWrapper
        _ShapeData = EGISWrapper.GetShapes

        Dim ScaleData As List(Of List(Of PointData)) = New List(Of List(Of PointData))
        Dim PartData As List(Of PointData) = New List(Of PointData)
        Dim ShapeNames As New Dictionary(Of Integer, String)

        TXTBoxUserGridPoints.Text = EGISWrapper.UserGridPoints
        TXTBoxUserScale.Text = EGISWrapper.UserScalePoints

        RENVEVIAComboBoxCurrentShape.BindStart()

        For Each ShapeData In _ShapeData
            Dim ShapeName As String                 'convert label to string
            Dim ShapeLabel As String

            ShapeName = Nothing

            ' A label index of -1 names each shape by its shape index; otherwise the name is that
            ' field's value.
            If (_EGISWrapper.GetSelectedLabelIndex) = -1 Then
                ShapeName = ShapeData.GetShapeIndex
            Else
                ShapeName = ShapeData.GetFieldData.Item(_EGISWrapper.GetSelectedLabelIndex)
            End If
            ShapeLabel = ShapeName
            ' Dictionary.Add throws on a repeated shape index.
            ShapeNames.Add(ShapeData.GetShapeIndex, ShapeName)
            RENVEVIAComboBoxCurrentShape.AFTListAdd(ShapeLabel, ShapeData.GetShapeIndex)
        Next

        ' Raising the flag before BindEnd lets the selection below fill the part list, which in
        ' turn fills the point list.
        AllowComboBoxChanges = True
        RENVEVIAComboBoxCurrentShape.BindEnd()
        RENVEVIAComboBoxCurrentShape.SelectedValue = 0

        DisplayCurrentDataPoint()
        DisplayScaledPointData()

    End Sub

    Private Sub RENVEVIAComboBoxCurrentShape_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RENVEVIAComboBoxCurrentShape.SelectedIndexChanged
        If AllowComboBoxChanges = True Then
            RENVEVIAComboBoxCurrentPart.BindStart()
			
            ' The selected value, a shape index, is used here as a position in _ShapeData.
            For Each KVP In _ShapeData.Item(RENVEVIAComboBoxCurrentShape.SelectedValue).GetParts
                Dim PartPtr As Integer
                Dim PartData As List(Of PointData)

                PartPtr = KVP.Key
                PartData = KVP.Value

                RENVEVIAComboBoxCurrentPart.AFTListAdd(PartPtr, PartPtr)

            Next

			RENVEVIAComboBoxCurrentPart.BindEnd()
			RENVEVIAComboBoxCurrentPart.SelectedValue = 0
		End If
	End Sub

	Private Sub RENVEVIAComboBoxCurrentPart_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RENVEVIAComboBoxCurrentPart.SelectedIndexChanged

        Dim PartData As List(Of PointData)

        If AllowComboBoxChanges = True Then
            RENVEVIAComboBoxCurrentPoint.BindStart()
            ' This handler finds the shape by the list's SelectedIndex, its position in the combo
            ' box, and the part by its key.
            PartData = _ShapeData.Item(RENVEVIAComboBoxCurrentShape.SelectedIndex).GetParts.Item(RENVEVIAComboBoxCurrentPart.SelectedValue)
            For Each Point In PartData
                RENVEVIAComboBoxCurrentPoint.AFTListAdd(Point.GetpointNumber, Point.GetpointNumber)
            Next

            RENVEVIAComboBoxCurrentPoint.BindEnd()
            RENVEVIAComboBoxCurrentPoint.SelectedValue = 0
        End If

    End Sub

	Private Sub RENVEVIAComboBoxCurrentPoint_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RENVEVIAComboBoxCurrentPoint.SelectedIndexChanged
        If AllowComboBoxChanges = True Then
            ' Both display methods read these three fields.
            _ShapeIndex = RENVEVIAComboBoxCurrentShape.SelectedValue
            _ShapePart = RENVEVIAComboBoxCurrentPart.SelectedValue
            _PointNumber = RENVEVIAComboBoxCurrentPoint.SelectedValue

            DisplayCurrentDataPoint()
        End If
    End Sub

	Private Sub DisplayCurrentDataPoint()
		_PartData = _ShapeData.Item(_ShapeIndex).GetParts
		' The point number chosen in the list is used as a position in the part's point list.
		_CurrentX = _PartData.Item(_ShapePart).Item(_PointNumber).GetX 'X and Y are as stored in the GIS file IE wrong way around
		_CurrentY = _PartData.Item(_ShapePart).Item(_PointNumber).GetY 'X and Y are as stored in the GIS file IE wrong way around

		LabelCurrentShape.Text = _ShapeIndex.ToString
		LabelCurrentPart.Text = _ShapePart.ToString
		LabelCurrentPoint.Text = _PointNumber.ToString
		LabelX.Text = _CurrentX.ToString
		LabelY.Text = _CurrentY.ToString
        LabelCurrentShape.Refresh()
    End Sub

	Private Sub DisplayScaledPointData()
		LabelCurrentShapeScaled.Text = _ShapeIndex.ToString
		LabelCurrentPartScaled.Text = _ShapePart.ToString
		LabelCurrentPointScaled.Text = _PointNumber.ToString
		' With grid points 200 and scale 50 the divisor is 4, so X 1000 shows as 250; a scale of 0
		' makes the divisor infinite and the result 0, while grid points of 0 give Infinity.
		LabelXScaled.Text = _CurrentX / (CDbl(TXTBoxUserGridPoints.Text) / CDbl(TXTBoxUserScale.Text))
		LabelYScaled.Text = _CurrentY / (CDbl(TXTBoxUserGridPoints.Text) / CDbl(TXTBoxUserScale.Text))
	End Sub

	Private Sub TXTBoxUserGridPoints_Leave(sender As Object, e As EventArgs) Handles TXTBoxUserGridPoints.Leave
		Try
			If Not TXTBoxUserGridPoints.Text = "" Then
				Dim tempDouble As Double = 0 'just test that the entry is a number
				' CDbl throws on text that is not a number, which the Catch turns into a message;
				' the scaled labels refresh only once both boxes hold text.
				tempDouble = CDbl(TXTBoxUserGridPoints.Text)
				If Not TXTBoxUserScale.Text = "" Then
					DisplayScaledPointData()
				End If
			End If
		Catch ex As Exception
            ShowMessage("You must enter a valid number.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
        End Try
	End Sub

	Private Sub TXTBoxUserScale_Leave(sender As Object, e As EventArgs) Handles TXTBoxUserScale.Leave
		Try
			If Not TXTBoxUserScale.Text = "" Then
				Dim tempDouble As Double = 0 'just test that the entry is a number
				' Mirrors the grid points handler with the two boxes swapped.
				tempDouble = CDbl(TXTBoxUserScale.Text)
				If Not TXTBoxUserGridPoints.Text = "" Then
					DisplayScaledPointData()
				End If
			End If
		Catch ex As Exception
            ShowMessage("You must enter a valid number.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
        End Try
	End Sub

	Private Sub RENVEVIAComboBoxSelectedUnits_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RENVEVIAComboBoxSelectedUnits.SelectedIndexChanged
		If AllowComboBoxChanges = True Then
			' The flag keeps the units loaded during clearing from overwriting the wrapper's
			' units; once it is raised, each pick goes straight to the wrapper.
			_EGISWrapper.SelectedUnits = RENVEVIAComboBoxSelectedUnits.SelectedItem.ToString
		End If

	End Sub

	Private Sub Commit_Click(sender As Object, e As EventArgs) Handles Commit.Click

		Dim GridPoints As Double
		Dim UserScale As Double
		Try
			' Both values must parse before the wrapper is touched, so a bad entry leaves it
			' unchanged.
			GridPoints = CDbl(TXTBoxUserGridPoints.Text)
			UserScale = CDbl(TXTBoxUserScale.Text)
		Catch ex As Exception
			ShowMessage("You must enter a valid number.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
			Exit Sub
		End Try
		_EGISWrapper.ScalePipeLengths(GridPoints, UserScale)

		' The units are written again here even though picking in the list already set them.
		_EGISWrapper.SelectedUnits = RENVEVIAComboBoxSelectedUnits.SelectedItem.ToString

        ClearComponents()

        Me.ParentForm.Close()

	End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click

        ' Cancel does not undo units already written by the units list handler.
        ClearComponents()

        Me.ParentForm.Close()

    End Sub
End Class
