' Moves the color-map and result-parameter choices from the form's controls into
' GRAPHICS.VisualOutput, builds color-map conditions by hand or automatically, and writes visual
' options to a file. Conditions live in the parallel 1-based arrays ColorMapValue,
' ColorMapOperator and ColorMapColor, counted by NumMaps. AddConditionToArrays keeps these arrays
' sorted and returns the slot, and AddColorMapToGrid inserts the matching grid row at that slot.
' Automatic generation reads the Max, Min and MinForDigits fields set by FindVRColorMapMaxMin:
' DetermineDataValues derives the thresholds and DetermineAutoColors steps the hue. Saving
' snapshots VisualOutput, runs TransferVisOpt, TransferInOutTypeParameters and TransferColorMap,
' writes the file, then restores the snapshot.
Option Compare Text
Option Strict Off
Option Explicit On

#Region "Imports Statements"
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports Microsoft.VisualBasic.Interaction
#End Region

Partial Friend Class VisualOptionsForm
	Inherits System.Windows.Forms.Form

	Private Sub TransferColorMap()
		Dim I As Integer, J As Integer
		Dim K As Integer
		Dim Count As Integer
		
		' In EXE_Mode any runtime error here skips to the next statement instead of raising, so a
		' failed step leaves earlier values in place and the transfer continues.
		If EXE_Mode Then On Error Resume Next
		Dim DBFlag As Integer, iStatus As Integer
		' GetDBDefault fills DBFlag. If CHK_DB is enabled and checked, a DBFlag of 2 or a
		' ResetDBFlag of -1 first reloads options through the recall handler; then the database
		' object indexed by CHK_DB.Tag is marked DBYes. An enabled but unchecked box marks it
		' DBNo, and a disabled box changes nothing.
		OUTPUT.GetDBDefault(CDatabaseObject.dbFieldTypes.dbFieldVisualPref, DBFlag, iStatus)
		With CHK_DB
        If .Enabled Then
				If .CheckState = System.Windows.Forms.CheckState.Checked Then
					If DBFlag = 2 Or ResetDBFlag = -1 Then BTN_RecallOptions_Click(BTN_RecallOptions, New System.EventArgs())
                    DatabaseObj(CInteger(.Tag, False)).DBField(CDatabaseObject.dbFieldTypes.dbFieldVisualPref) = DBFlagEnum.DBYes
				Else
                    DatabaseObj(CInteger(.Tag, False)).DBField(CDatabaseObject.dbFieldTypes.dbFieldVisualPref) = DBFlagEnum.DBNo
				End If
			End If
		End With
		With GRAPHICS.VisualOutput
			
			Count = 0
			
			' Count becomes the largest map count already stored for modes 0, 1 and 2. The arrays
			' grow only when the form holds more maps than that, and never below index 1. ReDim
			' Preserve may change only the last dimension, so the mode dimension stays 2. Example:
			' stored counts 3, 0 and 5 with NumMaps 7 resize to (2, 7).
			Count = Maximum(.VRColorMaps(0), .VRColorMaps(1))
			Count = Maximum(Count, .VRColorMaps(2))
            If NumMaps > Count Then
                Count = NumMaps
                If Count < 1 Then Count = 1
                ReDim Preserve .VRColorMapValue(2, Count)
                ReDim Preserve .VRColorMapOper(2, Count)
                ReDim Preserve .VRColorMapColor(2, Count)
            End If
			
			.VRColorMaps(InOutType) = NumMaps 'store number of maps
            ' With no maps or no parameter picked, this mode's map is switched off: parameter 0,
            ' count 0, absolute off. Units and old value, operator and color slots are left as
            ' they were.
            If (NumMaps = 0) Or CMB_Parameter.SelectedIndex < 0 Then
                .VRColorMapParam(InOutType) = 0
                .VRColorMaps(InOutType) = 0
                .VRColorMapAbs(InOutType) = BoolEnum.FALSE
            Else
                .VRColorMapParam(InOutType) = CMB_Parameter.AFTListSelectedValue 'Store paramID
                .VRColorMapUnits(InOutType) = CMB_Units.AFTListSelectedNameText
                ' Falls back to "None" when the units list gives no text.
                If .VRColorMapUnits(InOutType) = "" Then .VRColorMapUnits(InOutType) = "None"
                If CHK_Absolute.CheckState = System.Windows.Forms.CheckState.Checked Then
                    .VRColorMapAbs(InOutType) = BoolEnum.TRUE
                Else
                    .VRColorMapAbs(InOutType) = BoolEnum.FALSE
                End If

                For I = 1 To NumMaps
                    .VRColorMapValue(InOutType, I) = ColorMapValue(I)
                    .VRColorMapOper(InOutType, I) = ColorMapOperator(I)
                    .VRColorMapColor(InOutType, I) = ColorMapColor(I)
                Next I
            End If

			'Transfer display options
			K = CHK_MapOptions_ColorPipes.CheckState
			' CheckState (0 unchecked, 1 checked, 2 indeterminate) is passed to PutBit for bits 1
			' to 4 of VRColorMapOptions.
			PutBit(K, 1, .VRColorMapOptions)
			K = CHK_MapOptions_ColorPipeLabels.CheckState
			PutBit(K, 2, .VRColorMapOptions)
			K = CHK_MapOptions_DisplayInLegend.CheckState
			PutBit(K, 3, .VRColorMapOptions)
			K = CHK_MapOptions_PrintBW.CheckState
			PutBit(K, 4, .VRColorMapOptions)
		End With
	End Sub
	
	Private Sub TransferInOutTypeParameters()
		Dim I As Integer, J As Integer
		Dim K As Integer
		Dim Count As Integer
		
		' The error handling and CHK_DB database-flag update repeat those of TransferColorMap, so
		' this routine records the checkbox even when called alone.
		If EXE_Mode Then On Error Resume Next
        Dim DBFlag As Integer, iStatus As Integer
        OUTPUT.GetDBDefault(CDatabaseObject.dbFieldTypes.dbFieldVisualPref, DBFlag, iStatus)
        With CHK_DB
            If .Enabled Then
                If .CheckState = System.Windows.Forms.CheckState.Checked Then
                    If DBFlag = 2 Or ResetDBFlag = -1 Then BTN_RecallOptions_Click(BTN_RecallOptions, New System.EventArgs())
                    DatabaseObj(CInteger(.Tag, False)).DBField(CDatabaseObject.dbFieldTypes.dbFieldVisualPref) = DBFlagEnum.DBYes
                Else
                    DatabaseObj(CInteger(.Tag, False)).DBField(CDatabaseObject.dbFieldTypes.dbFieldVisualPref) = DBFlagEnum.DBNo
                End If
            End If
        End With
        With GRAPHICS.VisualOutput

            ' The chosen filter decides below whether list values are display-order indexes
            ' (OutputFilter_Control) or values stored as they are.
            .VRParamFilter(InOutType) = GetOption(FRM_FilterParams, -1)
            Count = 0
            ' Only checked items are kept, packed into slots 1..Count in list order, so unchecked
            ' items leave no gaps.
            For J = 0 To LST_PipeResults.AFTList.Count - 1
                If LST_PipeResults.GetItemChecked(J) Then
                    Count = Count + 1
                    ' In steady output with the control filter, the list value indexes
                    ' DisplayOrderPipe, and that entry's ParamID and display units are stored.
                    If InOutType = GRAPHICS.VRModeEnum.ModeSteadyOutput And .VRParamFilter(InOutType) = OutputFilter_Control Then
                        I = LST_PipeResults.AFTList(J).Value
                        .PipeParameters(InOutType, Count) = COMPDATA.OutputData.DisplayOrderPipe(I).ParamID
                        .PipeUnits(InOutType, Count) = COMPDATA.OutputData.DisplayOrderPipe(I).OutputDisplayUnits
                    ElseIf InOutType = GRAPHICS.VRModeEnum.ModeTransientOutput And .VRParamFilter(InOutType) = OutputFilter_Control Then
                        I = LST_PipeResults.AFTList(J).Value
                        ' For transient output the sign of the list value is carried over. For
                        ' example, -4 looks up entry 4, stores the negated ParamID and keeps that
                        ' entry's units.
                        If I > 0 Then
                            .PipeParameters(InOutType, Count) = COMPDATA.OutputData.DisplayOrderPipeTrans(I).ParamID
                            .PipeUnits(InOutType, Count) = COMPDATA.OutputData.DisplayOrderPipeTrans(I).OutputDisplayUnits
                        Else
                            .PipeParameters(InOutType, Count) = -COMPDATA.OutputData.DisplayOrderPipeTrans(System.Math.Abs(I)).ParamID
                            .PipeUnits(InOutType, Count) = COMPDATA.OutputData.DisplayOrderPipeTrans(System.Math.Abs(I)).OutputDisplayUnits
                        End If
                    Else
                        ' Any other combination, such as input mode or another filter, stores the
                        ' list value itself with units "None".
                        .PipeParameters(InOutType, Count) = LST_PipeResults.AFTList(J).Value
                        .PipeUnits(InOutType, Count) = "None"
                    End If
                End If
            Next J
            .NumPipeParams(InOutType) = Count

            Count = 0
            For J = 0 To LST_JctResults.AFTList.Count - 1
                If LST_JctResults.GetItemChecked(J) Then
                    Count = Count + 1
                    ' Junctions use DisplayOrderJct for both output modes, with no transient table
                    ' and no sign handling.
                    If InOutType <> GRAPHICS.VRModeEnum.ModeInput And .VRParamFilter(InOutType) = OutputFilter_Control Then
                        I = LST_JctResults.AFTList(J).Value
                        .JctParameters(InOutType, Count) = COMPDATA.OutputData.DisplayOrderJct(I).ParamID
                        .JctUnits(InOutType, Count) = COMPDATA.OutputData.DisplayOrderJct(I).OutputDisplayUnits
                    Else
                        .JctParameters(InOutType, Count) = LST_JctResults.AFTList(J).Value
                        .JctUnits(InOutType, Count) = "None"
                    End If
                End If
            Next J
            .NumJctParams(InOutType) = Count
        End With
	End Sub

	''' <summary>
	''' Returns NumberofConditions ascending thresholds. They start at a rounded-down Min and step
	''' by (Max - Min) / NumberofConditions, so the last value is one step below Max. Example: Min
	''' 0, Max 100 and 5 conditions give step 20 and values 0, 20, 40, 60, 80. The form field Min is
	''' overwritten here. The count must be at least 1; the generate button requires 2.
	''' </summary>
	Private Function DetermineDataValues(ByVal NumberofConditions As Integer) As Single()
		Dim DataValues() As Single
		ReDim DataValues(NumberofConditions - 1)
		Dim i As Integer
		Dim InitialValue As Single = 0
		Dim concision As Integer = 0
		InitialValue = (Max - Min) / NumberofConditions
		' The step is passed through FormattedNumber with the digit count picked in CMB_Digits.
		InitialValue = FormattedNumber(InitialValue, InitialValue, InitialValue, CInt(CMB_Digits.AFTListSelectedNameText))
		' concision is the rounded decimal exponent of the smallest magnitude, or 0 when that
		' magnitude is 0. For example, MinForDigits 0.05 gives Log10 -1.3, so concision is -1.
		If MinForDigits > 0 Then concision = CInt(Math.Log10(MinForDigits))
		' Each branch scales Min, truncates it with Fix, and scales it back. Subtracting 1 first
		' from a negative value pushes truncation downward, so the start never exceeds the true
		' Min. Example with 2 digits and concision -1: the scale is 10^3, so 0.0537 goes to 53.7,
		' then 53, then 0.053, and -0.0537 goes to -54.7, then -54, then -0.054.
		Select Case concision
			Case Is < 0
				Min = CSng(Min * 10 ^ (-concision + CDbl(CMB_Digits.AFTListSelectedNameText)))
				If Min < 0 Then Min = Min - 1
				Min = Fix(Min)
				Min = CSng(Min * 10 ^ -(-concision + CDbl(CMB_Digits.AFTListSelectedNameText)))
			' With concision 4 and 2 digits, Min 12345 scales by 10^-2 to 123.45, truncates to 123
			' and returns 12300.
			Case Is > CInt(CMB_Digits.AFTListSelectedNameText)
				Min = CSng(Min *(10 ^ -(concision - CDbl(CMB_Digits.AFTListSelectedNameText))))
				If Min < 0 Then Min = Min - 1
				Min = Fix(Min)
				Min = CSng(Min * 10 ^(concision - CDbl(CMB_Digits.AFTListSelectedNameText)))
			' Cases are tested in order, so this branch sees only concision from 0 to digits - 1.
			' With concision 1 and 3 digits, 12.345 scales by 10^2 to 1234.5, truncates to 1234
			' and returns 12.34.
			Case Is < CInt(CMB_Digits.AFTListSelectedNameText)
				Min = CSng(Min *(10 ^(CDbl(CMB_Digits.AFTListSelectedNameText) - concision)))
				If Min < 0 Then Min = Min - 1
				Min = Fix(Min)
				Min = CSng(Min * 10 ^ -(CDbl(CMB_Digits.AFTListSelectedNameText) - concision))
            ' When concision equals the digit count, Min is only truncated to a whole number.
            Case CInt(CMB_Digits.AFTListSelectedNameText)
                If Min < 0 Then Min = Min - 1
                Min = Fix(Min)
		End Select
		DataValues(0) = Min
		For i = 1 To NumberofConditions - 1
			DataValues(i) = DataValues(i - 1) + InitialValue
		Next i
		DetermineDataValues = DataValues
	End Function
	
	''' <summary>
	''' Given Nothing, returns a new color with hue 0, saturation 240 and luminance 120. Otherwise
	''' it adds HueOffset to the hue of the passed object in place and returns it. Feeding the
	''' result back in yields hues 0, offset, 2 × offset and so on.
	''' </summary>
	Private Function DetermineAutoColors(ByVal HueOffset As Single, ByVal NextColor As AFTHSLColor) As AFTHSLColor
		Dim i As Integer, j As Integer
		Dim LastColorValue As Single = 0
		Dim ColorCount As Integer = 0
		Dim Counter As Integer = 0
		Dim DistanceFromUpperLimit() As Single
		Dim Distancefromlowerlimit() As Single
		Dim sColor As String
		Dim ColorRemain() As Integer
		Dim NumberofColorsHorizon As Integer
		Dim NumberofColorsAfterScale As Integer
		Dim InterpolationFactor As Single
		Dim CurrColorValue As Single
		
		If NextColor Is Nothing Then
			NextColor = New AFTHSLColor(0, 240, 120)
		Else
			NextColor.Hue = NextColor.Hue + HueOffset
		End If
		DetermineAutoColors = NextColor
		
	End Function
	
	''' <summary>
	''' Sets the form fields Max and Min (signed extremes) and MaxForDigits and MinForDigits
	''' (extremes of magnitude) for one pipe parameter, for DetermineDataValues to use. Only
	''' steady-output and input modes fill PipeResults; in any other mode it stays all zeros, so all
	''' four results are 0. The InOutType parameter shadows the form member of that name.
	''' </summary>
	Public Sub FindVRColorMapMaxMin(ByVal InOutType As GRAPHICS.VRModeEnum, ByRef LocalParam As Integer, ByRef LocalUnits As String)
		Dim MaxArrayIndex As Integer
		Dim PipeResults() As Double
		Dim InputFlag As Boolean
		Dim NetworkFlag As Boolean
		Dim OutputFlag As Boolean
		
		Dim AllPipeIndex As Integer
		Dim PhaseIndex As Integer
		
		ReDim PipeResults(MaxPipeIndex)
		MaxArrayIndex = -1
		If InOutType = GRAPHICS.VRModeEnum.ModeSteadyOutput Then
			GetPipeOutputVars(PipeResults, LocalParam, LocalUnits, OutputFilter_Control, False, True, MaxArrayIndex, False, 5)
		ElseIf InOutType = GRAPHICS.VRModeEnum.ModeInput Then 
			GetPipeOutputVars(PipeResults, LocalParam, LocalUnits, OutputFilter_Control, True, True, MaxArrayIndex, False, 5)
		End If

		Find_MaxMin_AbsoluteValues_In_Array(PipeResults, MaxPipeIndex, MaxForDigits, MinForDigits)
		Find_MaxMin_Values_In_Array(PipeResults, MaxPipeIndex, Max, Min)
        ' Any extreme below the GetSpecialOutputFlags(0, True) threshold becomes 0. Each minimum
        ' is then clamped so it never exceeds its maximum.
        If MaxForDigits < GetSpecialOutputFlags(0, True) Then MaxForDigits = 0
        If MinForDigits < GetSpecialOutputFlags(0, True) Then MinForDigits = 0
        If MinForDigits > MaxForDigits Then MinForDigits = MaxForDigits

        If Max < GetSpecialOutputFlags(0, True) Then Max = 0
        If Min < GetSpecialOutputFlags(0, True) Then Min = 0
        If Min > Max Then Min = Max

        ' This close runs on every call, since the local InputFlag keeps its default False.
        If Not InputFlag Then TransOutFile.CloseFile(False)
    End Sub

    Private Sub GRD_ColorMap_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ColorMap.AfterEdit
        If GRD_ColorMap.Rows >= 1 Then
            ButtonReverseColorSpread.Enabled = True
        Else 'This cannot handle necessarily while an option is opened
            ButtonReverseColorSpread.Enabled = False
        End If
    End Sub

	Private Sub GRD_ColorMap_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ColorMap.CellButtonClick
		Dim CS As New System.Windows.Forms.ColorDialog
		Dim ColorSelected As System.Windows.Forms.DialogResult
		Dim CurrentColor As System.Drawing.Color
		With GRD_ColorMap
			' Row 0 is the header. Grid row r matches array slot r, which the ColorMapColor
			' assignment after the loop relies on.
			If .Row = 0 Then Exit Sub
            ActiveMap = e.Row
            ' Only column 3 holds the color.
            If .Col = 3 Then
                ' The dialog opens on the cell's current color and reopens while ColorIsDuplicate
                ' rejects the pick. Cancel leaves both the cell and the arrays unchanged.
                Do
                    CS.Color = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, .Row, e.Col)
                    CS.FullOpen = True
                    ColorSelected = CS.ShowDialog()
                    If ColorSelected <> System.Windows.Forms.DialogResult.Cancel Then
                        ActiveColor = System.Drawing.ColorTranslator.ToOle(CS.Color)
                        ' Re-picking the row's own color ends the loop before the duplicate check.
                        ' That check compares against every stored color, this row's included, and
                        ' would reject it.
                        If CType(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, .Row, e.Col), System.Drawing.Color) = CS.Color Then Exit Do
                    Else
                        Exit Sub
                    End If
                Loop While ColorIsDuplicate()

                'If the user chooses the same color then do not need to reset the background color of the cell; backcolor property is already set as expected
                ColorMapColor(e.Row) = System.Drawing.ColorTranslator.ToOle(CS.Color)
                ' Storing the OLE value and converting it back keeps the cell color identical to
                ' ColorMapColor.
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, e.Row, 3) = System.Drawing.ColorTranslator.FromOle(ColorMapColor(e.Row))

            End If
        End With
    End Sub

    Private Sub ButtonGenerateColorMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonGenerateColorMap.Click
        Dim NumberofConditions As Integer = CInt(ComboBoxNumberofConditions.Text)

        ' At least 2 are needed because AutoColorMapRoutine divides the hue span by the count
        ' minus 1.
        If NumberofConditions < 2 Then
            MsgBox("You cannot have fewer than 2 conditions.")
            Exit Sub
        End If

        If NumberofConditions > 160 Then
            MsgBox("You cannot have more than 160 conditions.")
            Exit Sub
        End If
        AutoColorMapRoutine()

    End Sub

    ''' <summary>
    ''' Replaces the map with generated conditions: thresholds come from DetermineDataValues, and
    ''' each condition gets its own hue from DetermineAutoColors before going into the arrays and
    ''' grid.
    ''' </summary>
    Private Sub AutoColorMapRoutine()
        Dim LoopVariableLimit As Integer
        Dim NextColor As AFTHSLColor 'Hue ranges from 0-240 (may be changed), Luminance is set to 120 (may be changed)
        Dim HueShift As Single
        Dim InterpolationFactor As Single
        Dim LoopVariable As Integer
        Dim ValueArray() As Single
        Dim RowNumber As Integer
        Dim DlgResult As MsgBoxResult = MsgBoxResult.No
        LoopVariableLimit = 0

        ' Unchecking CHK_DB means the next transfer marks the preference field DBNo, if the box is
        ' enabled.
        CHK_DB.CheckState = 0

        ' Every generated condition uses operator 4, the code BTN_AddColor gives the greater-than
        ' option.
        LoopVariableLimit = 4

        ' An existing map is cleared only after a Yes. Rows go from last to row 1, keeping the
        ' header, and NumMaps 0 lets AddConditionToArrays shrink the arrays to the new count.
        If GRD_ColorMap.Rows > 1 Then
            DlgResult = MsgBox("Are you sure you want to reset the color map?", MsgBoxStyle.YesNo)
            If DlgResult = MsgBoxResult.No Then
                Exit Sub
            End If
            NumMaps = 0
            For LoopVariable = GRD_ColorMap.Rows - 1 To 1 Step -1
                GRD_ColorMap.RemoveItem(LoopVariable)
            Next
        End If

        'Clear Colormap/Grid
        InterpolationFactor = CInt(ComboBoxNumberofConditions.Text)  'This number is the number of conditions
        ' Hues run from 0 to 160. With 5 conditions HueShift is 40, giving hues 0, 40, 80, 120 and
        ' 160.
        HueShift = 160 / (InterpolationFactor - 1)
        ValueArray = Nothing
        ValueArray = DetermineDataValues(CInt(InterpolationFactor))

        'lOOPS THROUGH AND DISPLAY
        For LoopVariable = 0 To CInt(InterpolationFactor - 1)
            ' NextColor starts as Nothing, so the first call creates the base color and later
            ' calls shift it.
            NextColor = DetermineAutoColors(HueShift, NextColor)
            ActiveColor = System.Drawing.ColorTranslator.ToOle(NextColor)
            Dim LocalValue As Single = ValueArray(ValueArray.Length - 1 - LoopVariable)
            Dim InsertAt As Integer = AddConditionToArrays(LocalValue, LoopVariableLimit)
            AddColorMapToGrid(InsertAt, InsertAt)
        Next

    End Sub

    ''' <summary>
    ''' Returns True when no color is picked (ActiveColor negative) or ActiveColor is already in
    ''' slots 1..NumMaps. It shows the message itself, so callers only need to stop.
    ''' </summary>
    Private Function ColorIsDuplicate() As Boolean
        Dim Message As String
        If ActiveColor < 0 Then
            Message = "No color selected yet. Please click Set Color..."
            MsgBox(Message, vbExclamation, AFTAppName)
            ColorIsDuplicate = True
            Exit Function
        End If
        Dim Index As Integer
        For Index = 1 To NumMaps
            If ActiveColor = ColorMapColor(Index) Then
                Message = "The color selected has already been added.  Please select a different color."
                MsgBox(Message, vbExclamation, AFTAppName)
                ColorIsDuplicate = True
                Exit Function
            End If
        Next
        ColorIsDuplicate = False

    End Function

    ''' <summary>
    ''' A duplicate needs both value and operator to match, so 5 with &lt; and 5 with &gt;= can
    ''' coexist.
    ''' </summary>
    Private Function ValueIsDuplicate(ByVal NewValue As Single, ByVal NewOper As Integer) As Boolean
        Dim Message As String
        Dim Index As Integer
        For Index = 1 To NumMaps
            If NewValue = ColorMapValue(Index) AndAlso NewOper = ColorMapOperator(Index) Then
                Message = "The value entered has already been added.  Please enter a different value."
                MsgBox(Message, vbExclamation, AFTAppName)
                ValueIsDuplicate = True
                Exit Function
            End If
        Next
        ValueIsDuplicate = False
    End Function

    ''' <summary>
    ''' Add the condition to the color map arrays 
    ''' </summary>
    Private Function AddConditionToArrays(ByVal NewValue As Single, ByVal NewOper As Integer, Optional ByVal StoreCondition As Boolean = True) As Integer
        ' Grows the arrays by one, then walks from the old last slot down to 1, moving up each
        ' entry that sorts after the new one. Order is descending by value, then descending by
        ' operator code. Example: with 10 and 5 stored, adding 7 moves 5 to slot 3 and stops at
        ' 10, giving 10, 7, 5. A value above all others lands in slot 1.
        NumMaps = NumMaps + 1
        ReDim Preserve ColorMapValue(NumMaps)
        ReDim Preserve ColorMapOperator(NumMaps)
        ReDim Preserve ColorMapColor(NumMaps)

        Dim InsertsAt As Integer = 1 'For Insertion++++++++
        For Index As Integer = NumMaps - 1 To 1 Step -1
            If NewValue > ColorMapValue(Index) Then  'Cascade greater values to the end of list
                ColorMapValue(Index + 1) = ColorMapValue(Index)  'this method retains order and prevents duplicates
                ColorMapOperator(Index + 1) = ColorMapOperator(Index)
                ColorMapColor(Index + 1) = ColorMapColor(Index)
            ElseIf NewValue = ColorMapValue(Index) Then
                If NewOper > ColorMapOperator(Index) Then
                    ColorMapValue(Index + 1) = ColorMapValue(Index)  'this method retains order and prevents duplicates
                    ColorMapOperator(Index + 1) = ColorMapOperator(Index)
                    ColorMapColor(Index + 1) = ColorMapColor(Index)
                Else
                    InsertsAt = Index + 1
                    Exit For
                End If
            Else
                InsertsAt = Index + 1
                Exit For
            End If
        Next Index

        ' When StoreCondition is False, slot InsertsAt still holds the entry copied up from it, or
        ' a default in a new last slot, so the caller must fill it.
        If StoreCondition Then
            ColorMapValue(InsertsAt) = NewValue 'Add each new condition to array
            ColorMapOperator(InsertsAt) = NewOper
            ' The color comes from ActiveColor, which each caller sets beforehand.
            ColorMapColor(InsertsAt) = ActiveColor
        End If

        AddConditionToArrays = InsertsAt
    End Function

    Private Sub BTN_AddColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddColor.Click
		Dim Value As Single
		Dim Oper As Integer
		Dim i As Integer

        CHK_DB.CheckState = 0
        ' Operator codes run 0 to 4. If no option is checked, Oper stays 0.
        If OPT_Operation_LessThan.Checked Then Oper = 0
        If OPT_Operation_LessThanEqualTo.Checked Then Oper = 1
        If OPT_Operation_Equal.Checked Then Oper = 2
        If OPT_Operation_GreaterThanEqualTo.Checked Then Oper = 3
        If OPT_Operation_GreaterThan.Checked Then Oper = 4
        Value = CSingle(TXT_Value.Text, False, False)

        ' Or evaluates both checks, so two messages can appear. Nothing is added if either check
        ' fails.
        If ColorIsDuplicate() Or ValueIsDuplicate(Value, Oper) Then Exit Sub

        Dim InsertsAt As Integer
        InsertsAt = AddConditionToArrays(Value, Oper)
        AddColorMapToGrid(InsertsAt, InsertsAt)
    End Sub
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Restores the SaveVisualOutput snapshot, discarding any transfers made while the form was
        ' open.
        GRAPHICS.VisualOutput = SaveVisualOutput
        Close()
    End Sub

    Private Sub BTN_DefaultLocation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DefaultLocation.Click
        Dim Index As Integer
        Dim ThisPipe As Integer
        Dim ThisJct As Integer
        Dim Message As String
        Dim ButtonPressed As Integer
        Message = "All current text locations will be reset to " & AFTAppName & " default values."
        Message = Message & vbNewLine & "Do you want to continue?"
        ButtonPressed = MsgBox(Message, vbExclamation Or vbOKCancel, AFTAppName)
        If ButtonPressed = MsgBoxResult.Cancel Then Exit Sub
		
		CHK_DB.CheckState = 0
		' Only pipes and junctions in the show lists are reset, each getting -999999 in both label
		' coordinates.
		For Index = 0 To LST_ShowPipes.AFTList.Count - 1
            ThisPipe = LST_ShowPipes.AFTList(Index).Value
			PipeObj(ThisPipe).VRLabelX = -999999
			PipeObj(ThisPipe).VRLabelY = -999999
		Next Index
		
		For Index = 0 To LST_ShowJcts.AFTList.Count - 1
            ThisJct = LST_ShowJcts.AFTList(Index).Value
			JctObj(ThisJct).VRLabelX = -999999
			JctObj(ThisJct).VRLabelY = -999999
		Next Index
		
		'Prepare Structures for reset titles
		GRAPHICS.VisualOutput.VRTitleX = -1
		GRAPHICS.VisualOutput.VRTitleY = -1
		GRAPHICS.VisualOutput.VRLegendX = -1
		GRAPHICS.VisualOutput.VRLegendY = -1
		
		' Title and legend positions are set to -1, and then the show handler is called directly
		' with Nothing for both arguments.
		BTN_Show_Click(Nothing, Nothing)
	End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(557)

    End Sub

    Private Sub BTN_SameAsParent_Click(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_SameAsParent.Click
        ' Opens cmParams at the button's left edge, one button height down. The sender must be a
        ' Button for DirectCast to succeed.
        cmParams.Show(DirectCast(Sender, System.Windows.Forms.Control), 0, DirectCast(Sender, System.Windows.Forms.Button).Height)
    End Sub
	
	Private Sub BTN_SaveOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SaveOptions.Click
        Dim FileNum As Integer
        Dim ErrString As String
        Dim SaveVisOpt As VisualPrefInfo
        Dim MSD As System.Windows.Forms.SaveFileDialog = FORMMDI.CMDialogSave
        With MSD
            .OverwritePrompt = True
            .CheckPathExists = True
            .ShowHelp = True
            .Title = "Save Options As" 'Title
            .Filter = "Acme Arrow Visual (*.avs)|*.avs"
            .FilterIndex = 1
            .DefaultExt = "avs"
            .FileName = "*.avs"
        End With
        If MSD.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        'Note: Microsoft filedialog function will exit sub now if user presses Cancel 
        If Err.Number Then
            ErrString = "The following error occurred while saving to file:" & vbCrLf & vbCrLf
            ErrString = ErrString & Space(6) & CMDialogErrorCheck(Err.Number)
            MsgBox(ErrString, MsgBoxStyle.Exclamation, AFTAppName)
        Else
            Cursor.Current = Cursors.WaitCursor
            ' The snapshot is taken before the three transfers write form state into
            ' GRAPHICS.VisualOutput, which SaveVisualPref then writes out. Copying it back
            ' afterwards leaves the live settings as they were before saving.
            SaveVisOpt.CopyMeFrom(GRAPHICS.VisualOutput)
            'Transfer settings to VisualOutput()
            Call TransferVisOpt(True)
            'Transfer Input and Output Parameters from current grid to VisualOutput structure
            Call TransferInOutTypeParameters()
            'Transfer contents of ColorMap() to VisualOutput structure
            Call TransferColorMap()
            'Open File and Save settings
            FileNum = FreeFile
            ' The name comes from FORMMDI.CMDialogSave, the same dialog as MSD. Two header lines,
            ' the version line and the section header from DatabaseObj(1), precede the
            ' preferences.
            FileOpen(FileNum, FORMMDI.CMDialogSave.FileName, OpenMode.Output)
            PrintLine(FileNum, AFTAppNameVer & " Visual Preferences")
            PrintLine(FileNum, DatabaseObj(1).GetDBSectionHeader(CDatabaseObject.dbFieldTypes.dbFieldVisualPref, False))
            Call SaveVisualPref(FileNum)
            FileClose(FileNum)
            GRAPHICS.VisualOutput.CopyMeFrom(SaveVisOpt)
            Cursor.Current = Cursors.Default

        End If
	End Sub

	' The largest and smallest values of Array(1 To MaxIndex), the 1-based output arrays (signed, as
	' Find_MaxMin_AbsoluteValues_In_Array finds the magnitudes). With no element both are 0.
	Private Sub Find_MaxMin_Values_In_Array(ByVal Array() As Double, ByVal MaxIndex As Integer, ByRef MaxValue As Double, ByRef MinValue As Double)
		Dim i As Integer
		MaxValue = 0
		MinValue = 0
		If Array Is Nothing Then Exit Sub
		' MaxIndex is clamped to the array's upper bound, and element 0 is never read.
		If MaxIndex > UBound(Array) Then MaxIndex = UBound(Array)
		For i = 1 To MaxIndex
			' The first element seeds both extremes, so an all-negative array keeps its signs: -3
			' and -8 give Max -3 and Min -8.
			If i = 1 OrElse Array(i) > MaxValue Then MaxValue = Array(i)
			If i = 1 OrElse Array(i) < MinValue Then MinValue = Array(i)
		Next i
	End Sub

End Class
