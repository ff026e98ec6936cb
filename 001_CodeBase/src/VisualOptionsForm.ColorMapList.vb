Imports ClassicGridSupport = C1.Win.C1FlexGrid.Classic

Partial Friend Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

    Public WithEvents LBL_InOutDescription_DisplayParameters As System.Windows.Forms.Label
    Public WithEvents TAB_Output As C1.Win.C1Command.C1DockingTab
    Public WithEvents ComboBoxNumberofConditions As AFTComboBox
    Public WithEvents LabelNumberofConditions As System.Windows.Forms.Label
    Public WithEvents ButtonGenerateColorMap As System.Windows.Forms.Button
    Public WithEvents LabelHeaderColorMapMax As System.Windows.Forms.Label
    Public WithEvents LabelColorMapMaxValue As System.Windows.Forms.Label
    Public WithEvents LabelColorMapMinValue As System.Windows.Forms.Label
    Public WithEvents LabelHeaderColorMapMin As System.Windows.Forms.Label
    Public WithEvents ButtonReverseColorSpread As System.Windows.Forms.Button

    Private Sub AddColorMapToGrid(ByVal MapIndex As Integer, ByVal RowNumber As Integer)
        ' With EXE_Mode set, a failing statement is skipped and the next one runs, so later steps
        ' work on whatever state the failed step left.
        If EXE_Mode Then On Error Resume Next


        Dim GridSelectionRow As Integer 'this is the row where the information will be put updated or inserted
        ' These are the tab-separated cells for columns 0 to 3. Column 0 stays empty, column 1
        ' gets the operator text, column 2 the value, and column 3 is left blank for its back
        ' colour. With Oper(2) = ">" and a value of 12.5 this gives Tab ">" Tab "12.5" Tab. The
        ' Single becomes text under the current culture, so the decimal separator may be a comma.
        Dim TempString As String = vbTab & Oper(ColorMapOperator(MapIndex)) & vbTab & ColorMapValue(MapIndex) & vbTab


        With GRD_ColorMap

            ' Row 0 is the heading row, so RowNumber 0 is never an insert target and means append
            ' at the end.
            If RowNumber = 0 Then
                .AddItem(TempString)
                ' AddItem without an index appends, so the new row is the last one.
                GridSelectionRow = .Rows - 1
            Else
                GridSelectionRow = RowNumber
                ' Inserting at GridSelectionRow pushes the row already there, and every row below
                ' it, down by one.
                .AddItem(TempString, GridSelectionRow)
            End If
            ' A positive entry is used as an OLE colour as it stands. Zero or a negative entry
            ' falls back to the colour at index 1, so ColorMapColor(1) must exist whenever such an
            ' entry is added.
            If (ColorMapColor(MapIndex) > 0) Then
                .Cell(ClassicGridSupport.CellPropertySettings.flexcpBackColor, GridSelectionRow, 3) = Drawing.ColorTranslator.FromOle(ColorMapColor(MapIndex))
            ElseIf (ColorMapColor(MapIndex) < 0) Then
                .Cell(ClassicGridSupport.CellPropertySettings.flexcpBackColor, GridSelectionRow, 3) = Drawing.ColorTranslator.FromOle(ColorMapColor(1))
            Else
                .Cell(ClassicGridSupport.CellPropertySettings.flexcpBackColor, GridSelectionRow, 3) = Drawing.ColorTranslator.FromOle(ColorMapColor(1))
            End If

            'Updates Reverse Color Spread and Remove Color Map buttons, if needed.
            If GRD_ColorMap.Rows > 2 And ButtonReverseColorSpread.Enabled = False Then
                ButtonReverseColorSpread.Enabled = True
            End If
            If GRD_ColorMap.Rows > 1 And ((BTN_RemoveColor_ClearAll.Enabled = False) Or (BTN_RemoveColor_RemoveSetting.Enabled = False)) Then
                BTN_RemoveColor_ClearAll.Enabled = True
                BTN_RemoveColor_RemoveSetting.Enabled = True
            End If
            ' Unlike the two checks above, this call also turns the buttons off when the row count
            ' has dropped.
            EnableOrDisableButtons()

            'Adjust width of columns
            .AutoSizeCols()
            ' These widths are set after AutoSizeCols because it would otherwise widen the hidden
            ' column 0 and the operator column again.
            .ColWidth(0) = 0
            .ColWidth(1) = 35
        End With
    End Sub
    ''' <summary>
    ''' Rows includes the heading row. Reversing needs at least two conditions (Rows &gt; 2) and
    ''' removing needs at least one (Rows &gt; 1). A button is written only when its state has to
    ''' change.
    ''' </summary>
    Private Sub EnableOrDisableButtons()
        'Updates Reverse Color Spread and Remove Color Map buttons, if needed.
        If GRD_ColorMap.Rows > 2 And ButtonReverseColorSpread.Enabled = False Then
            ButtonReverseColorSpread.Enabled = True
        ElseIf GRD_ColorMap.Rows <= 2 And ButtonReverseColorSpread.Enabled = True Then
            ButtonReverseColorSpread.Enabled = False
        End If
        If GRD_ColorMap.Rows > 1 And ((BTN_RemoveColor_ClearAll.Enabled = False) Or (BTN_RemoveColor_RemoveSetting.Enabled = False)) Then
            BTN_RemoveColor_ClearAll.Enabled = True
            BTN_RemoveColor_RemoveSetting.Enabled = True
        ElseIf GRD_ColorMap.Rows <= 1 And ((BTN_RemoveColor_ClearAll.Enabled = True) Or (BTN_RemoveColor_RemoveSetting.Enabled = True)) Then
            BTN_RemoveColor_ClearAll.Enabled = False
            BTN_RemoveColor_RemoveSetting.Enabled = False
        End If
    End Sub
    Private Sub Load_Digit_Box()
        Dim Count As Integer
        ' All eight entries carry the same item value 1, so that value does not tell the digit
        ' counts apart.
        For Count = 1 To 8
            CMB_Digits.AFTListAdd(ToSTR(Count), 1)
        Next Count
    End Sub
    Private Sub Load_TextOptions()
        If EXE_Mode Then On Error Resume Next


        ' The second argument is a fixed option id, not the position. Ids are out of order (4
        ' comes before 3) and 2 is never added. The optional Grid, Background Picture, time and
        ' linked-pipe entries shift the positions of the entries after them while their ids stay
        ' the same.
        With LST_TextOptions
            .AFTListAdd("Show Analysis Title", 0)
            .AFTListAdd("Show Input Filename", 1)
            .AFTListAdd("Show Scenario Name", 4)
            .AFTListAdd("Show Units in Legend", 3)
            If WorkspacePref.ShowGrid Then
                .AFTListAdd("Show Grid", 5)
            End If
            If FORMWorkspace.BackgroundPictureExists Then
                .AFTListAdd("Show Background Picture", 6)
            End If
            .AFTListAdd("Show Closed Symbols", 7)
            .AFTListAdd("Use Closed Object Style", 8)
            If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) And XTSEnabled Then
                .AFTListAdd("Show Time for Displayed Results", 9)
            End If
            If IsAutomatedSizingUsedAny() Then
                .AFTListAdd("Show Linked Pipes in Color", 10)
            End If
        End With

    End Sub
    Private Sub LoadColorMapList()
        Dim Dummy_String As String = ""
        Dim AppNumber = GetAppNumber(Dummy_String)

        CMB_Parameter.BindStart()

        ' InOutType picks the object kind: 1 is pipes, 2 is nodes, 0 is supply nodes. Any other
        ' value adds no parameters.
        Select Case InOutType

            Case Is = 1 'Pipe Options
                ' Only AppNumber 6, 16, 1, 11 and 9 get pipe parameters. Any other value leaves
                ' the pipe list empty.
                Select Case AppNumber

                    Case Is = 6, Is = 16
                        SetColorMapParamListItem(1)   'Flow rate
                        SetColorMapParamListItem(2)   'Velocity
                        SetColorMapParamListItem(4)   'Inlet pressure
                        SetColorMapParamListItem(5)   'Outlet pressure
                        SetColorMapParamListItem(6)   'Friction factor
                        SetColorMapParamListItem(8)   'Reynolds number
                        SetColorMapParamListItem(9)   'Unit Pressure drop
                        SetColorMapParamListItem(11)  'Pressure drop (due to wall friction)
                        SetColorMapParamListItem(12)  'Total Pressure Drop
                        SetColorMapParamListItem(14)  'Froude number
                        SetColorMapParamListItem(15)  'Erosion velocity based on Salama equation
                        SetColorMapParamListItem(17)  'Reynolds number accelerator
                        SetColorMapParamListItem(18)  'Erosion velocity based on DNV-RP-O501
                        SetColorMapParamListItem(19)  'Friction velocity
                        SetColorMapParamListItem(20)  'Non-equilibrium length for sediment transport
                        SetColorMapParamListItem(21)  'Rouse number
                        SetColorMapParamListItem(22)  'Shields number
                        SetColorMapParamListItem(23)  'Equivalent solid diameter
                        SetColorMapParamListItem(24)  'Transport Ratio
                        SetColorMapParamListItem(25)  'Pipe Slope
                        SetColorMapParamListItem(32)  'Temperature Drop
                        SetColorMapParamListItem(33)  'Delivery Temperature
                        SetColorMapParamListItem(35)  'Area
                        SetColorMapParamListItem(36)  'Volume
                        SetColorMapParamListItem(38)  'Wall Mass
                        SetColorMapParamListItem(39)  'Thickness for Pipe Volume
                        SetColorMapParamListItem(40)  'Core Volume
                        SetColorMapParamListItem(42)  'Air Mass
                        SetColorMapParamListItem(43)  'Total Pipe Mass
                        SetColorMapParamListItem(45)  'Frictional velocity
                        SetColorMapParamListItem(50)  'Heat transfer coefficient for natural convection
                        SetColorMapParamListItem(51)  'Heat transfer coefficient for forced convection
                        SetColorMapParamListItem(53)  'Nusselt number for natural convection
                        SetColorMapParamListItem(54)  'Nusselt number for forced convection
                        SetColorMapParamListItem(59)  'Reynolds number (Slurry)
                        SetColorMapParamListItem(60)  'Unit Pressure Drop for Entrained Solids
                        SetColorMapParamListItem(62)  'Total Pressure Drop for Slurry
                        SetColorMapParamListItem(63)  'Unit Pressure Drop for Fine Solids
                        SetColorMapParamListItem(65)  'Time to Compute Transient Response
                        SetColorMapParamListItem(66)  'Estimated Time for Pipe to Empty
                        SetColorMapParamListItem(69)  'Pipe Profile - Elevation
                        SetColorMapParamListItem(70)  'Pipe Profile - Potential Stations
                        SetColorMapParamListItem(71)  'Pipe Profile - Potential Stations - Proposed
                        SetColorMapParamListItem(72)  'Pipe Profile - Potential Stations - Removed
                        SetColorMapParamListItem(73)  'Pipe Profile - Potential Stations - Equalizing
                        SetColorMapParamListItem(75)  'Unheated Length
                        SetColorMapParamListItem(76)  'Heated Length
                        SetColorMapParamListItem(78)  'Pipe Profile - Grade Line before Pumping
                        SetColorMapParamListItem(79)  'Pipe Profile - Grade Line after Pumping
                        SetColorMapParamListItem(80)  'Pipe Profile - High Pressure Grade Line
                        SetColorMapParamListItem(81)  'Pipe Profile - Low Pressure Grade Line
                        SetColorMapParamListItem(83)  'Sonic Velocity
                        SetColorMapParamListItem(84)  'Fluid Depth
                        SetColorMapParamListItem(85)  'Mechanical Energy
                        SetColorMapParamListItem(86)  'Unit Friction Head Loss
                        SetColorMapParamListItem(87)  'Total Friction Head Loss
                        SetColorMapParamListItem(88)  'Minor Loss Coefficient
                        SetColorMapParamListItem(93)  'Effectiveness
                        SetColorMapParamListItem(94)  'Number of Transfer Units
                        SetColorMapParamListItem(96)  'Concentric Wire Diameter
                        SetColorMapParamListItem(97)  'Concentric Length or Spacing
                        SetColorMapParamListItem(102)  'Minimum Pressure
                        SetColorMapParamListItem(103)  'Maximum Pressure
                        SetColorMapParamListItem(104)  'Diameter
                        SetColorMapParamListItem(107)  'Total Pipe Volume
                        SetColorMapParamListItem(135) 'Pipe Profile - Input Stations
                        SetColorMapParamListItem(136) 'Pipe Profile - Input Pressure Grade Min
                        SetColorMapParamListItem(137) 'Pipe Profile - Input Pressure Grade Max
                        SetColorMapParamListItem(152) 'Nominal Pipe Diameter
                        SetColorMapParamListItem(153) 'Node Tank Diameter
                        SetColorMapParamListItem(165)  'Selected Pipe Grade Line
                        SetColorMapParamListItem(166)  'Selected High Pressure Grade Line
                        SetColorMapParamListItem(167)  'Selected Low Pressure Grade Line

                    Case Is = 1, Is = 11  'Gas Transmission and Distribution

                        ' Items are added in call order, not number order, and each carries its
                        ' output constant as its value, so an item's position and its constant
                        ' differ.
                        SetColorMapParamListItem(104) 'Specified diameter
                        SetColorMapParamListItem(23)  'Equivalent solid diameter
                        SetColorMapParamListItem(69)  'Pipe Profile - Elevation
                        SetColorMapParamListItem(70)  'Pipe Profile - Potential Stations
                        SetColorMapParamListItem(103) 'Maximum Pressure
                        SetColorMapParamListItem(102) 'Minimum Pressure
                        SetColorMapParamListItem(81)  'Pipe Profile - Low Pressure Grade Line

                        SetColorMapParamListItem(22)  'Shields number
                        SetColorMapParamListItem(8)   'Reynolds number
                        SetColorMapParamListItem(9)   'Unit Pressure drop
                        SetColorMapParamListItem(14)  'Froude number
                        SetColorMapParamListItem(15)  'Erosion velocity based on Salama equation
                        SetColorMapParamListItem(11)  'Pressure drop (due to wall friction)
                        SetColorMapParamListItem(12)  'Total Pressure Drop
                        SetColorMapParamListItem(89)  'Coefficient of Pressure Loss

                        SetColorMapParamListItem(38)  'Wall Mass
                        SetColorMapParamListItem(35)  'Area
                        SetColorMapParamListItem(36)  'Volume
                        SetColorMapParamListItem(7)   'Thermal Aspect Ratio (also XTS)
                        SetColorMapParamListItem(3)   'Mass Velocity
                        SetColorMapParamListItem(153)


                        SetColorMapParamListItem(165)  'Selected Pipe Grade Line
                        SetColorMapParamListItem(166)  'Selected High Pressure Grade Line
                        SetColorMapParamListItem(167)  'Selected Low Pressure Grade Line

                    Case Is = 9  'Liquid Transmission and Distribution

                        SetColorMapParamListItem(104) 'Specified diameter
                        SetColorMapParamListItem(23)  'Equivalent solid diameter
                        SetColorMapParamListItem(103) 'Maximum Pressure
                        SetColorMapParamListItem(102) 'Minimum Pressure

                        SetColorMapParamListItem(22)  'Shields number
                        SetColorMapParamListItem(8)   'Reynolds number
                        SetColorMapParamListItem(9)   'Unit Pressure drop
                        SetColorMapParamListItem(14)  'Froude number
                        SetColorMapParamListItem(15)  'Erosion velocity based on Salama equation
                        SetColorMapParamListItem(11)  'Pressure drop (due to wall friction)
                        SetColorMapParamListItem(12)  'Total Pressure Drop
                        SetColorMapParamListItem(89)  'Coefficient of Pressure Loss

                        SetColorMapParamListItem(7)   'Thermal Aspect Ratio
                        SetColorMapParamListItem(3)   'Mass Velocity

                End Select

            Case Is = 2 'Node Options
                ' Node entries are read from the same PipeOutputParams table as the pipe entries.
                SetColorMapParamListItem(1)   'Flow rate
                SetColorMapParamListItem(2)   'Velocity
                SetColorMapParamListItem(3)   'Mass velocity
                SetColorMapParamListItem(4)   'Inlet Pressure
                SetColorMapParamListItem(5)   'Outlet Pressure
                SetColorMapParamListItem(6)   'Friction Factor
                SetColorMapParamListItem(7)   'Thermal Aspect Ratio
                SetColorMapParamListItem(8)   'Reynolds number
                SetColorMapParamListItem(9)   'Unit Pressure drop
                SetColorMapParamListItem(10)
                SetColorMapParamListItem(11)  'Pressure drop (due to wall friction)
                SetColorMapParamListItem(12)  'Total Pressure Drop
                SetColorMapParamListItem(13)
                SetColorMapParamListItem(14)
                SetColorMapParamListItem(31)

            Case Is = 0 'supply node options
                SetColorMapParamListItem(102) 'Minimum Pressure
                SetColorMapParamListItem(103) 'Maximum Pressure
                SetColorMapParamListItem(104) 'Diameter
                SetColorMapParamListItem(153) 'Node Tank Diameter

        End Select

        CMB_Parameter.BindEnd()

        CMB_Parameter.SelectedIndex = -1
        CMB_Parameter.AFTListSetSelectedItem(0, True)

    End Sub
    Private Sub SetColorMapGridHeading()
        If EXE_Mode Then On Error Resume Next


        Dim GridColHeadString As String 'The Heading at the top of the Grid column
        With CMB_Parameter
            ' With no parameter chosen, the heading falls back to "Parameter". Units go on a
            ' second line only when the units box is enabled and has a choice, for example
            ' "Velocity" & vbCrLf & "(m/s)".
            If .SelectedIndex >= 0 Then
                GridColHeadString = Trim(.Text)
            Else
                GridColHeadString = "Parameter"
            End If
        End With
        With CMB_Units
            If .Enabled And .SelectedIndex >= 0 Then
                GridColHeadString = GridColHeadString & vbCrLf & "(" & Trim(.Text) & ")"
            End If
        End With

        With GRD_ColorMap
            ' A height of 30 leaves room for the two-line headings in columns 2 and 3.
            .RowHeight(0) = 30
            .Cell(ClassicGridSupport.CellPropertySettings.flexcpText, 0, 2) = GridColHeadString
            .Cell(ClassicGridSupport.CellPropertySettings.flexcpText, 0, 3) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Color", "", "", "", "")
            .AutoSizeCols()
            .ColWidth(0) = 0
            .ColWidth(1) = 35
            ' The colour column, being last, takes any spare width.
            .ExtendLastCol = True
        End With
    End Sub
    ''' <summary>
    ''' OutputConst is an index into PipeOutputParams and is also stored as the item value. It is
    ''' taken ByRef but never changed here, so literals can be passed.
    ''' </summary>
    Private Sub SetColorMapParamListItem(ByRef OutputConst As Integer)
        If EXE_Mode Then On Error Resume Next


        With CMB_Parameter
            .AFTListAdd(PipeOutputParams(OutputConst).OutputCtrlName, OutputConst)
        End With
    End Sub
    Private Sub SetupColorMapGrid()
        If EXE_Mode Then On Error Resume Next


        With GRD_ColorMap
            ' Clear followed by Rows = 1 drops every condition row and keeps only the heading. The
            ' four columns match the four tab-separated cells that AddColorMapToGrid writes.
            .Clear()
            .Rows = 1
            .Cols = 4
            .Row = 0

            ' The heading is written only after Rows and Cols are set, since it fills row 0,
            ' columns 2 and 3.
            SetColorMapGridHeading()

            .FixedAlignment(0) = ClassicGridSupport.AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(0) = ClassicGridSupport.AlignmentSettings.flexAlignCenterCenter
            .FixedAlignment(1) = ClassicGridSupport.AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(1) = ClassicGridSupport.AlignmentSettings.flexAlignCenterCenter
            .FixedAlignment(2) = ClassicGridSupport.AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(2) = ClassicGridSupport.AlignmentSettings.flexAlignCenterCenter
            .FixedAlignment(3) = ClassicGridSupport.AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(3) = ClassicGridSupport.AlignmentSettings.flexAlignCenterCenter

            .Col = 1
            .AutoSizeCols()
            .ColWidth(0) = 0
            .ColWidth(1) = 35
        End With
    End Sub
End Class
