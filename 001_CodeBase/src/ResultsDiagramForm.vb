''' <summary>
''' Builds a static results picture on the GoView1 diagram for either a pipe's heat transfer or a
''' compressor/fan, sizes the form around it, and offers printing and clipboard copying of that
''' picture. Each setup method works in a fixed order: it resolves a display unit per parameter,
''' fetches and formats the values through shared helpers, measures text to derive coordinates, then
''' adds non-selectable shapes and texts. The order in which objects are added also decides which
''' ones draw on top. Both setup methods record their kind in the form-level FormUsage and reserve
''' ButtonPanelHeight when they set the form height. Nothing here clears GoView1 before drawing, and
''' the print and copy handlers work from whatever the view's document holds at the time.
''' </summary>
Public Class ResultsDiagramForm

#Region " Variables "
    ''' <summary>
    ''' Records which of the two setup methods built the current diagram; each setup method stores
    ''' its value in FormUsage before it draws anything.
    ''' </summary>
    Private Enum formusageEnum
        formusagePipeHeatTransfer
        formusagePump
    End Enum
    ''' <summary>
    ''' Set by whichever setup method ran most recently on this form.
    ''' </summary>
    Dim FormUsage As formusageEnum
    ''' <summary>
    ''' Vertical pixels reserved below the diagram when each setup method sets Me.Height, added
    ''' together with a further fixed 60.
    ''' </summary>
    Private ButtonPanelHeight As Integer = 70
#End Region

    ''' <summary>
    ''' Lays out and draws the heat transfer diagram for the pipe at LocalPipeIndex. Every
    ''' coordinate comes from a few fixed pixel sizes plus measured text widths, so the steps must
    ''' stay in order: units, values, text measurement, diameters and corners, then shapes and
    ''' labels. NumRegions, the number of insulation layers to draw, comes back from
    ''' GetPipeHTResultStrings and controls which rings, labels and strokes appear; the layout code
    ''' handles 0 to 3 layers.
    ''' </summary>
    Public Sub SetupPipeHeatTransfer(ByVal LocalPipeIndex As Integer)
        Dim XMargin_Label_From_Arrow As Integer, XMargin_Label As Integer, TextMargin As Integer, RegionLabLen As Integer, XMargin_Diagram As Integer
        Dim InletIns1 As Northwoods.Go.GoEllipse, InletIns2 As Northwoods.Go.GoEllipse, InletIns3 As Northwoods.Go.GoEllipse
        Dim InletFluid As Northwoods.Go.GoEllipse, InletWall As Northwoods.Go.GoEllipse
        Dim OutletIns1 As Northwoods.Go.GoEllipse, OutletIns2 As Northwoods.Go.GoEllipse, OutletIns3 As Northwoods.Go.GoEllipse
        Dim OutletFluid As Northwoods.Go.GoEllipse, OutletWall As Northwoods.Go.GoEllipse
        Dim FlowArrow As Northwoods.Go.GoStroke
        Dim PipeCyl As Northwoods.Go.GoCylinder
        Dim FlowDirection As Integer, TempDirection As Integer
        Dim InletFluidDia, InletFluidLeft, InletFluidTop As Integer
        Dim InletIns1Dia, InletIns1Left, InletIns1Top As Integer
        Dim InletIns2Dia, InletIns2Left, InletIns2Top As Integer
        Dim InletIns3Dia, InletIns3Left, InletIns3Top As Integer
        Dim InletWallDia, InletWallLeft, InletWallTop As Integer
        Dim InletLeft, InletTop, InletCenterX, InletRight As Integer
        Dim OutletFluidDia, OutletFluidLeft, OutletFluidTop As Integer
        Dim OutletIns1Dia, OutletIns1Left, OutletIns1Top As Integer
        Dim OutletIns2Dia, OutletIns2Left, OutletIns2Top As Integer
        Dim OutletIns3Dia, OutletIns3Left, OutletIns3Top As Integer
        Dim OutletWallDia, OutletWallLeft, OutletWallTop As Integer
        Dim OutletLeft, OutletTop, OutletCenterX, OutletOuterLeft As Integer
        Dim OuterDia As Integer, PipeCylTop As Integer
        Dim MaxTextWidth As Integer
        Dim AbsValueLarge As Double, AbsValueSmall As Double
        Dim i As Integer, Num As Integer
        Dim NumRegions As Integer
        Dim NumPipeParams As Integer
        Dim PipeParams() As Integer
        Dim ParamDispUnitsLabel() As String, ValueByDiameterText() As String
        Dim ResultsDiagValues() As Double, ParamDisp() As Double
        Dim TextRegionsSTR() As Northwoods.Go.GoText, TextHTSTR() As Northwoods.Go.GoText, TextDiaSTR() As Northwoods.Go.GoText
        Dim PointRegionStrokes() As Northwoods.Go.GoStroke, PointHTStrokes() As Northwoods.Go.GoStroke
        Dim MeasureText As Northwoods.Go.GoText
        Dim InletLabel As Northwoods.Go.GoText, OutletLabel As Northwoods.Go.GoText
        Dim InletPText As Northwoods.Go.GoText, InletPoText As Northwoods.Go.GoText, InletTempText As Northwoods.Go.GoText
        Dim OutletPText As Northwoods.Go.GoText, OutletPoText As Northwoods.Go.GoText, OutletTempText As Northwoods.Go.GoText
        Dim VolFlowText As Northwoods.Go.GoText, MassFlowText As Northwoods.Go.GoText, AmbientText As Northwoods.Go.GoText
        Dim TempDistTitle As Northwoods.Go.GoText, DiagramTitle As Northwoods.Go.GoText

        ' Upper bound for the parameter arrays below; only slots 1 to NumPipeParams are filled and
        ' read.
        Const MaxPipeParams As Integer = 10

        ' Ring sizes in pixels: fluid core 60 wide, wall ring 10 thick, each insulation ring 20
        ' thick, giving outer diameters of 60, 80, 120, 160 and 200 as layers are added.
        Dim FluidDia As Integer = 60
        Dim WallThick As Integer = 10
        Dim InsulThick As Integer = 20
        ' Fixed vertical anchors: the cylinder's top at 80 and the outermost ring top of both
        ' cross-sections at 280, so the two cross-sections share one row below the cylinder.
        PipeCylTop = 80
        InletTop = 280
        OutletTop = InletTop
        XMargin_Diagram = 40
        Dim AmbientTempText As String
        Dim TempUnits As String
        ' Initial value only; LabelLen is replaced by the widest measured region label before any
        ' layout reads it.
        Dim LabelLen As Integer = 40
        ' RegionLabLen is the fixed width of the region-name column between the cross-sections.
        ' The XMargin values are the gaps between stroke ends, labels and columns. LabelOffset
        ' pushes the inner-wall label down and pads the inlet text column, and TextMargin
        ' separates the value texts from the pipe ends.
        RegionLabLen = 80
        XMargin_Label_From_Arrow = 3
        XMargin_Label = 8
        Dim LabelOffset As Integer = 10
        TextMargin = 15
        ' Slots 0 to 5 hold bulk fluid, inner wall, outer wall and insulation 1 to 3 in that
        ' order; ParamName feeds the inlet-side labels and ValueText the outlet-side labels.
        Dim ParamName(5) As String, ValueText(5) As String
        ' Fixed at 1 here, so the flow arrow below takes the ToArrow branch and points toward the
        ' outlet end.
        FlowDirection = 1

        FormUsage = formusageEnum.formusagePipeHeatTransfer

        Me.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Pipe Heat Transfer Results Diagram", "", "", "", "") 'set tile of results-summary form (displayed in upper left corner of window

        'zero is not used as first index
        ReDim PipeParams(0 To MaxPipeParams)
        ReDim ParamDispUnitsLabel(0 To MaxPipeParams)
        ReDim ResultsDiagValues(0 To MaxPipeParams)
        ReDim ValueByDiameterText(0 To MaxPipeParams)
        ReDim ParamDisp(0 To 4)
        ' Later code reads these slots by position: 1-2 static pressures, 3-4 stagnation
        ' pressures, 5-6 temperatures, 7 mass flow and 8 volume flow, so the mapping order must
        ' match.
        NumPipeParams = 8
        PipeParams(1) = 8 'inlet static pressure
        PipeParams(2) = 9 'outlet static pressure
        PipeParams(3) = 11 'inlet stagnation pressure
        PipeParams(4) = 12 'outlet stagnation pressure
        PipeParams(5) = 32 'inlet temperature
        PipeParams(6) = 33 'outlet temperature
        PipeParams(7) = 4  'mass flow
        PipeParams(8) = 3  'volume flow

        ' Resolves one units label per parameter. It uses the user's display unit when the
        ' parameter is in the pipe display order, otherwise the preferred unit for its unit type,
        ' or the literal "None" when the parameter has no units. The labels go to
        ' GetPipeHTResultStrings and are also appended to the value texts drawn below.
        For i = 1 To NumPipeParams
            If PipeOutputParams(PipeParams(i)).UsesUnits Then
                'Find the output units to display for this parameter
                Num = GetOutputParameterOrder(objtypesEnum.objtypePipe, PipeParams(i))
                ' A positive order number means the parameter is in the user's pipe display list;
                ' zero or less falls back to the default unit.
                If Num > 0 Then
                    'The output units were specified by the user
                    ParamDispUnitsLabel(i) = OutputData.DisplayOrderPipe(Num).OutputDisplayUnits    'get preferred display units
                Else 'use default units if units not set by user.
                    ParamDispUnitsLabel(i) = ParameterData.PreferredUnits(PipeOutputParams(PipeParams(i)).UnitType)   'use default units if none are selected by user
                End If
            Else
                ParamDispUnitsLabel(i) = "None" 'no units
            End If
        Next

        ' After this call the method reads NumRegions, ParamName, ValueText, AmbientTempText,
        ' TempUnits and ResultsDiagValues, and nothing else in the method sets them; the
        ' ResultsDiagValues slots follow the PipeParams order.
        Call GetPipeHTResultStrings(LocalPipeIndex, NumRegions, ParamName, ValueText, AmbientTempText, TempUnits, NumPipeParams, PipeParams, ParamDispUnitsLabel, ResultsDiagValues)

        ' Slot 0 of each string array is the bulk fluid label, outlet side in ValueText and inlet
        ' side in ParamName. Both are converted with the three-argument CSingle before comparing.
        ' Equal values give -1, and TempDirection only decides how the cylinder gradient colours
        ' are assigned.
        If CSingle(ValueText(0), False, False) > CSingle(ParamName(0), False, False) Then 'outlet temperature above inlet temperature
            TempDirection = 1
        Else
            TempDirection = -1
        End If
        ' ParamDisp runs 0 to 4, just enough for the four pressures in slots 1 to 4; slot 0 is
        ' left unused.
        For i = 1 To 4 'pressures share one number of significant digits
            ParamDisp(i) = ResultsDiagValues(i)
        Next i
        ' Yields the largest and smallest absolute pressure, which FormattedNumber then uses
        ' together with OutputData.Digits for each of the four pressure texts.
        Call Find_MaxMin_AbsoluteValues_In_Array(ParamDisp, 4, AbsValueLarge, AbsValueSmall)

        For i = 1 To 4
            ValueByDiameterText(i) = FormattedNumber(ResultsDiagValues(i), AbsValueLarge, AbsValueSmall, OutputData.Digits)
        Next i

        For i = 5 To 6 'temperatures share one number of significant digits
            ' Reuses ParamDisp slots 1 and 2 for the two temperatures; slots 3 and 4 still hold
            ' pressures, and the next call is given a count of 2.
            ParamDisp(i - 4) = ResultsDiagValues(i)
        Next i
        Call Find_MaxMin_AbsoluteValues_In_Array(ParamDisp, 2, AbsValueLarge, AbsValueSmall)

        For i = 5 To 6
            ValueByDiameterText(i) = FormattedNumber(ResultsDiagValues(i), AbsValueLarge, AbsValueSmall, OutputData.Digits)
        Next i

        ' Each flow is formatted against its own value as both largest and smallest, so its digits
        ' do not depend on any other value.
        ValueByDiameterText(7) = FormattedNumber(ResultsDiagValues(7), ResultsDiagValues(7), ResultsDiagValues(7), OutputData.Digits)
        ValueByDiameterText(8) = FormattedNumber(ResultsDiagValues(8), ResultsDiagValues(8), ResultsDiagValues(8), OutputData.Digits)

        'find the widest label
        MaxTextWidth = 0
        ' A scratch text object is used only for measuring widths. It sits in the document while
        ' measuring and is removed at the end of this block, and AutoResizes makes its Width
        ' follow each new Text.
        MeasureText = New Northwoods.Go.GoText
        GoView1.Document.Add(MeasureText)
        MeasureText.AutoResizes = True
        ' All six slots are measured whatever NumRegions is, so the label column is wide enough
        ' for any label that might be drawn.
        For i = 0 To 5
            MeasureText.Text = ParamName(i)
            If MeasureText.Width > MaxTextWidth Then
                MaxTextWidth = MeasureText.Width
            End If
            MeasureText.Text = ValueText(i)
            If MeasureText.Width > MaxTextWidth Then
                MaxTextWidth = MeasureText.Width
            End If
        Next
        ' LabelLen becomes the shared width of both label columns and feeds OutletLeft below, so
        ' the distance between the cross-sections grows with the longest label.
        LabelLen = MaxTextWidth

        MaxTextWidth = 0
        For i = 1 To NumPipeParams
            ' Measures each value line in the form "XXX = value units"; the widest one decides how
            ' much room the inlet-side texts need to the left of the pipe.
            MeasureText.Text = "XXX = " & ValueByDiameterText(i) & " " & ParamDispUnitsLabel(i)
            If MeasureText.Width > MaxTextWidth Then
                MaxTextWidth = MeasureText.Width
            End If
        Next
        ' Chooses InletLeft so that the inlet centre lands at the widest value line plus 2 *
        ' LabelOffset. The centre lies InletLeft plus NumRegions insulation rings, one wall ring
        ' and half the fluid to the right, which this line subtracts. Example: a widest width of
        ' 150 with two layers gives 150 + 20 - 40 - 10 - 30 = 90, and later InletCenterX = 90 + 40
        ' + 10 + 30 = 170. The inlet texts, right-aligned 15 left of the centre, then start at x 5
        ' or more.
        MaxTextWidth = MaxTextWidth + 2 * LabelOffset - NumRegions * InsulThick - WallThick - FluidDia / 2
        InletLeft = MaxTextWidth
        ' Removing the scratch text keeps it out of the diagram that is shown, printed and copied.
        GoView1.Document.Remove(MeasureText)

#Region " Diameter and Box Dimensions "

        ' Diameters grow outward by twice each ring thickness. A layer beyond NumRegions gets
        ' diameter 0, which the corner code below treats as absent, and OuterDia ends as the
        ' diameter of the outermost drawn ring.
        InletFluidDia = FluidDia
        OutletFluidDia = InletFluidDia
        InletWallDia = InletFluidDia + 2 * WallThick
        OutletWallDia = InletWallDia
        OuterDia = OutletWallDia
        If NumRegions >= 1 Then
            InletIns1Dia = InletWallDia + 2 * InsulThick
            OuterDia = InletIns1Dia
        Else
            InletIns1Dia = 0
        End If
        OutletIns1Dia = InletIns1Dia
        If NumRegions >= 2 Then
            InletIns2Dia = InletIns1Dia + 2 * InsulThick
            OuterDia = InletIns2Dia
        Else
            InletIns2Dia = 0
        End If
        OutletIns2Dia = InletIns2Dia
        If NumRegions >= 3 Then
            InletIns3Dia = InletIns2Dia + 2 * InsulThick
            OuterDia = InletIns3Dia
        Else
            InletIns3Dia = 0
        End If
        OutletIns3Dia = InletIns3Dia
        ' The space between the two cross-sections holds two 40 margins, two 8 margins, two label
        ' columns and the 80 region-name column. Trace with InletRight = InletLeft + OuterDia: the
        ' inlet labels end at InletRight + 40 + LabelLen, and the region names fill the next 8 +
        ' 80. The outlet labels start at OutletLeft - 40 - LabelLen = InletRight + 136 + LabelLen,
        ' which leaves an 8 pixel gap before them.
        OutletLeft = InletLeft + OuterDia + 2 * XMargin_Diagram + 2 * XMargin_Label + 2 * LabelLen + RegionLabLen

        ' Corners are computed from the outside in. The third insulation ring starts at the given
        ' corner, and each present ring steps the next one in by its thickness on both axes. An
        ' absent ring (diameter 0) passes its corner through unchanged, so with NumRegions 1 the
        ' first insulation ring starts exactly at InletLeft, InletTop.
        InletIns3Left = InletLeft
        InletIns3Top = InletTop
        OutletIns3Left = OutletLeft
        OutletIns3Top = OutletTop
        If InletIns3Dia > 0 Then
            InletIns2Left = InletIns3Left + InsulThick
            InletIns2Top = InletIns3Top + InsulThick
            OutletIns2Left = OutletIns3Left + InsulThick
            OutletIns2Top = OutletIns3Top + InsulThick
        Else
            InletIns2Left = InletIns3Left
            InletIns2Top = InletIns3Top
            OutletIns2Left = OutletIns3Left
            OutletIns2Top = OutletIns3Top
        End If
        If InletIns2Dia > 0 Then
            InletIns1Left = InletIns2Left + InsulThick
            InletIns1Top = InletIns2Top + InsulThick
            OutletIns1Left = OutletIns2Left + InsulThick
            OutletIns1Top = OutletIns2Top + InsulThick
        Else
            InletIns1Left = InletIns2Left
            InletIns1Top = InletIns2Top
            OutletIns1Left = OutletIns2Left
            OutletIns1Top = OutletIns2Top
        End If
        If InletIns1Dia > 0 Then
            InletWallLeft = InletIns1Left + InsulThick
            InletWallTop = InletIns1Top + InsulThick
            OutletWallLeft = OutletIns1Left + InsulThick
            OutletWallTop = OutletIns1Top + InsulThick
        Else
            InletWallLeft = InletIns1Left
            InletWallTop = InletIns1Top
            OutletWallLeft = OutletIns1Left
            OutletWallTop = OutletIns1Top
        End If
        ' The fluid core is inset by WallThick from the wall ring. Its centre X anchors the
        ' cylinder ends, the label strokes and the pressure and temperature texts.
        InletFluidLeft = InletWallLeft + WallThick
        InletFluidTop = InletWallTop + WallThick
        InletCenterX = InletFluidLeft + InletFluidDia / 2
        OutletFluidLeft = OutletWallLeft + WallThick
        OutletFluidTop = OutletWallTop + WallThick
        OutletCenterX = OutletFluidLeft + OutletFluidDia / 2
        ' InletRight is the right edge of the outermost drawn inlet ring, and OutletOuterLeft is
        ' the left edge of the matching outlet ring. Because absent rings inherit the outer
        ' corner, OutletOuterLeft equals OutletLeft in every branch.
        If InletIns3Dia > 0 Then
            InletRight = InletIns3Left + InletIns3Dia
            OutletOuterLeft = OutletIns3Left
        ElseIf InletIns2Dia > 0 Then
            InletRight = InletIns2Left + InletIns2Dia
            OutletOuterLeft = OutletIns2Left
        ElseIf InletIns1Dia > 0 Then
            InletRight = InletIns1Left + InletIns1Dia
            OutletOuterLeft = OutletIns1Left
        Else
            InletRight = InletWallLeft + InletWallDia
            OutletOuterLeft = OutletWallLeft
        End If
#End Region

#Region " Pipe cylinder and flow texts "

        ' The cylinder spans from the inlet centre to the outlet centre between y 80 and 180, well
        ' above the cross-section row at 280.
        PipeCyl = New Northwoods.Go.GoCylinder
        GoView1.Document.Add(PipeCyl)
        ' The gradient runs along the horizontal cylinder with light cyan in the middle. Red is
        ' BrushColor and dark blue the fore colour when the outlet bulk value is higher, and the
        ' two swap otherwise.
        If TempDirection = 1 Then
            PipeCyl.BrushColor = Color.Red
            PipeCyl.BrushMidColor = Color.LightCyan
            PipeCyl.BrushForeColor = Color.DarkBlue
        Else
            PipeCyl.BrushColor = Color.DarkBlue
            PipeCyl.BrushMidColor = Color.LightCyan
            PipeCyl.BrushForeColor = Color.Red
        End If
        PipeCyl.BrushStyle = Northwoods.Go.GoBrushStyle.LinearGradientMidHorizontal
        PipeCyl.PenWidth = 2
        PipeCyl.Left = InletCenterX
        PipeCyl.Width = OutletCenterX - InletCenterX
        PipeCyl.Top = PipeCylTop
        PipeCyl.Height = 100
        PipeCyl.Orientation = Orientation.Horizontal
        PipeCyl.MinorRadius = 15.5
        PipeCyl.Selectable = False

        FlowArrow = New Northwoods.Go.GoStroke
        GoView1.Document.Add(FlowArrow)
        ' The arrow is a 100 pixel stroke centred between the pipe ends at the cylinder's mid
        ' height; its Top and Height are read later to place the flow texts above and below it.
        FlowArrow.AddPoint((InletCenterX + OutletCenterX) / 2 - 50, PipeCylTop + PipeCyl.Height / 2)
        FlowArrow.AddPoint((InletCenterX + OutletCenterX) / 2 + 50, PipeCylTop + PipeCyl.Height / 2)
        If FlowDirection = 1 Then
            FlowArrow.ToArrow = True
            FlowArrow.ToArrowFilled = True
            FlowArrow.ToArrowLength = 20
            FlowArrow.ToArrowShaftLength = 15
            FlowArrow.ToArrowWidth = 15
        Else
            FlowArrow.FromArrow = True
            FlowArrow.FromArrowFilled = True
            FlowArrow.FromArrowLength = 20
            FlowArrow.FromArrowShaftLength = 15
            FlowArrow.FromArrowWidth = 15
        End If
        FlowArrow.Selectable = False

        InletPText = New Northwoods.Go.GoText
        GoView1.Document.Add(InletPText)
        InletPText.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "P", "", "", "", "") & " = " & ValueByDiameterText(1) & " " & ParamDispUnitsLabel(1)
        ' Inlet texts are right-aligned to 15 pixels left of the inlet centre. Their tops sit at
        ' -1.5, -0.5 and +0.5 text heights from the cylinder's mid line, so P, Po and T stack
        ' centred on it.
        InletPText.Left = InletCenterX - TextMargin - InletPText.Width
        InletPText.Top = PipeCylTop + PipeCyl.Height / 2 - 1.5 * InletPText.Height
        InletPText.Selectable = False

        InletPoText = New Northwoods.Go.GoText
        GoView1.Document.Add(InletPoText)
        InletPoText.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Po", "", "", "", "") & " = " & ValueByDiameterText(3) & " " & ParamDispUnitsLabel(3)
        InletPoText.Left = InletCenterX - TextMargin - InletPoText.Width
        InletPoText.Top = PipeCylTop + PipeCyl.Height / 2 - 0.5 * InletPoText.Height
        InletPoText.Selectable = False

        InletTempText = New Northwoods.Go.GoText
        GoView1.Document.Add(InletTempText)
        InletTempText.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "T", "", "", "", "") & " = " & ValueByDiameterText(5) & " " & ParamDispUnitsLabel(5)
        InletTempText.Left = InletCenterX - TextMargin - InletTempText.Width
        InletTempText.Top = PipeCylTop + PipeCyl.Height / 2 + 0.5 * InletTempText.Height
        InletTempText.Selectable = False

        OutletPText = New Northwoods.Go.GoText
        GoView1.Document.Add(OutletPText)
        OutletPText.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "P", "", "", "", "") & " = " & ValueByDiameterText(2) & " " & ParamDispUnitsLabel(2)
        ' Outlet texts start 15 pixels right of the outlet centre and copy the inlet tops, so each
        ' outlet line is level with its inlet counterpart.
        OutletPText.Left = OutletCenterX + TextMargin
        OutletPText.Top = InletPText.Top
        OutletPText.Selectable = False

        OutletPoText = New Northwoods.Go.GoText
        GoView1.Document.Add(OutletPoText)
        OutletPoText.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Po", "", "", "", "") & " = " & ValueByDiameterText(4) & " " & ParamDispUnitsLabel(4)
        OutletPoText.Left = OutletCenterX + TextMargin
        OutletPoText.Top = InletPoText.Top
        OutletPoText.Selectable = False

        OutletTempText = New Northwoods.Go.GoText
        GoView1.Document.Add(OutletTempText)
        OutletTempText.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "T", "", "", "", "") & " = " & ValueByDiameterText(6) & " " & ParamDispUnitsLabel(6)
        OutletTempText.Left = OutletCenterX + TextMargin
        OutletTempText.Top = InletTempText.Top
        OutletTempText.Selectable = False

        VolFlowText = New Northwoods.Go.GoText
        GoView1.Document.Add(VolFlowText)
        VolFlowText.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Volume Flow Average", "", "", "", "") & " = " & ValueByDiameterText(8) & " " & ParamDispUnitsLabel(8)
        ' Flow texts are centred on the midpoint between the pipe ends, with volume flow 12 pixels
        ' above the arrow and mass flow 12 below it.
        VolFlowText.Left = (InletCenterX + OutletCenterX) / 2 - VolFlowText.Width / 2
        VolFlowText.Top = FlowArrow.Top - VolFlowText.Height - 12
        VolFlowText.Selectable = False

        MassFlowText = New Northwoods.Go.GoText
        GoView1.Document.Add(MassFlowText)
        MassFlowText.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Mass Flow", "", "", "", "") & " = " & ValueByDiameterText(7) & " " & ParamDispUnitsLabel(7)
        MassFlowText.Left = (InletCenterX + OutletCenterX) / 2 - MassFlowText.Width / 2
        MassFlowText.Top = FlowArrow.Top + FlowArrow.Height + 12
        MassFlowText.Selectable = False

        AmbientText = New Northwoods.Go.GoText
        GoView1.Document.Add(AmbientText)
        ' The ambient temperature text and TempUnits come straight from GetPipeHTResultStrings,
        ' not through FormattedNumber.
        AmbientText.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Tamb", "", "", "", "") & " = " & AmbientTempText.ToString & " " & TempUnits
        AmbientText.Left = (InletCenterX + OutletCenterX) / 2 - AmbientText.Width / 2
        AmbientText.Top = PipeCylTop + PipeCyl.Height + TextMargin
        AmbientText.Selectable = False

        TempDistTitle = New Northwoods.Go.GoText
        GoView1.Document.Add(TempDistTitle)
        TempDistTitle.FontSize = 12
        TempDistTitle.Bold = True
        TempDistTitle.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Temperature Distribution", "", "", "", "") & " (" & TempUnits & ")"
        TempDistTitle.Left = (InletCenterX + OutletCenterX) / 2 - TempDistTitle.Width / 2
        ' Placed one TextMargin above InletTop, the shared top of the outermost rings, so it heads
        ' the cross-section row.
        TempDistTitle.Top = InletTop - TempDistTitle.Height - TextMargin
        TempDistTitle.Selectable = False

        'Title Box for diagram
        DiagramTitle = New Northwoods.Go.GoText
        GoView1.Document.Add(DiagramTitle)
        DiagramTitle.FontSize = 16
        DiagramTitle.Bold = True
        ' Centred on the pipe midpoint at a fixed top of 20, above the cylinder, which starts at
        ' 80.
        DiagramTitle.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & PipeObj(LocalPipeIndex).NumberAndName(True, 1, True) & " " _
                         & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Results", "", "", "", "")
        DiagramTitle.Left = (InletCenterX + OutletCenterX) / 2 - DiagramTitle.Width / 2
        DiagramTitle.Top = 20
        DiagramTitle.Selectable = False

#End Region

#Region " Create cross-section ellipses "

        'inlet cross-section
        InletIns3 = New Northwoods.Go.GoEllipse
        ' Each ring object is created even when its layer is absent, but it is added to the
        ' document only when NumRegions reaches it. Rings are added outermost first, and later
        ' objects in a GoDocument draw over earlier ones, so each inner ring covers the middle of
        ' the ring outside it and leaves a band of that ring's thickness visible.
        If NumRegions >= 3 Then
            GoView1.Document.Add(InletIns3)
            InletIns3.BrushColor = Color.PaleGoldenrod
            InletIns3.BrushForeColor = Color.LightCoral
            InletIns3.BrushStyle = Northwoods.Go.GoBrushStyle.HatchLargeConfetti
            InletIns3.Left = InletIns3Left
            InletIns3.Width = InletIns3Dia
            InletIns3.Top = InletIns3Top
            InletIns3.Height = InletIns3Dia
            InletIns3.Selectable = False
        End If
        InletIns2 = New Northwoods.Go.GoEllipse
        If NumRegions >= 2 Then
            GoView1.Document.Add(InletIns2)
            InletIns2.BrushColor = Color.DarkKhaki
            InletIns2.BrushForeColor = Color.White
            InletIns2.BrushStyle = Northwoods.Go.GoBrushStyle.HatchZigZag
            InletIns2.Left = InletIns2Left
            InletIns2.Width = InletIns2Dia
            InletIns2.Top = InletIns2Top
            InletIns2.Height = InletIns2Dia
            InletIns2.Selectable = False
        End If
        InletIns1 = New Northwoods.Go.GoEllipse
        If NumRegions >= 1 Then
            GoView1.Document.Add(InletIns1)
            InletIns1.BrushColor = Color.Tan
            InletIns1.BrushForeColor = Color.White
            InletIns1.BrushStyle = Northwoods.Go.GoBrushStyle.Solid
            InletIns1.Left = InletIns1Left
            InletIns1.Width = InletIns1Dia
            InletIns1.Top = InletIns1Top
            InletIns1.Height = InletIns1Dia
            InletIns1.Selectable = False
        End If

        InletWall = New Northwoods.Go.GoEllipse
        GoView1.Document.Add(InletWall)
        InletWall.BrushColor = Color.Black
        InletWall.BrushForeColor = Color.Gainsboro
        InletWall.BrushStyle = Northwoods.Go.GoBrushStyle.HatchDarkUpwardDiagonal
        InletWall.Left = InletWallLeft
        InletWall.Width = InletWallDia
        InletWall.Top = InletWallTop
        InletWall.Height = InletWallDia
        InletWall.Selectable = False

        InletFluid = New Northwoods.Go.GoEllipse
        GoView1.Document.Add(InletFluid)
        InletFluid.BrushColor = Color.Cyan
        InletFluid.BrushForeColor = Color.Gainsboro
        InletFluid.BrushStyle = Northwoods.Go.GoBrushStyle.HatchTrellis
        InletFluid.Left = InletFluidLeft
        InletFluid.Width = InletFluidDia
        InletFluid.Top = InletFluidTop
        InletFluid.Height = InletFluidDia
        InletFluid.Selectable = False

        'outlet cross-section
        OutletIns3 = New Northwoods.Go.GoEllipse
        ' Same ring order, styles and add rules as the inlet, anchored at the outlet corners
        ' instead.
        If NumRegions >= 3 Then
            GoView1.Document.Add(OutletIns3)
            OutletIns3.BrushColor = Color.PaleGoldenrod
            OutletIns3.BrushForeColor = Color.LightCoral
            OutletIns3.BrushStyle = Northwoods.Go.GoBrushStyle.HatchLargeConfetti
            OutletIns3.Left = OutletIns3Left
            OutletIns3.Width = OutletIns3Dia
            OutletIns3.Top = OutletIns3Top
            OutletIns3.Height = OutletIns3Dia
            OutletIns3.Selectable = False
        End If
        OutletIns2 = New Northwoods.Go.GoEllipse
        If NumRegions >= 2 Then
            GoView1.Document.Add(OutletIns2)
            OutletIns2.BrushColor = Color.DarkKhaki
            OutletIns2.BrushForeColor = Color.White
            OutletIns2.BrushStyle = Northwoods.Go.GoBrushStyle.HatchZigZag
            OutletIns2.Left = OutletIns2Left
            OutletIns2.Width = OutletIns2Dia
            OutletIns2.Top = OutletIns2Top
            OutletIns2.Height = OutletIns2Dia
            OutletIns2.Selectable = False
        End If
        OutletIns1 = New Northwoods.Go.GoEllipse
        If NumRegions >= 1 Then
            GoView1.Document.Add(OutletIns1)
            OutletIns1.BrushColor = Color.Tan
            OutletIns1.BrushForeColor = Color.White
            OutletIns1.BrushStyle = Northwoods.Go.GoBrushStyle.Solid
            OutletIns1.Left = OutletIns1Left
            OutletIns1.Width = OutletIns1Dia
            OutletIns1.Top = OutletIns1Top
            OutletIns1.Height = OutletIns1Dia
            OutletIns1.Selectable = False
        End If

        OutletWall = New Northwoods.Go.GoEllipse
        GoView1.Document.Add(OutletWall)
        OutletWall.BrushColor = Color.Black
        OutletWall.BrushForeColor = Color.Gainsboro
        OutletWall.BrushStyle = Northwoods.Go.GoBrushStyle.HatchDarkUpwardDiagonal
        OutletWall.Left = OutletWallLeft
        OutletWall.Width = OutletWallDia
        OutletWall.Top = OutletWallTop
        OutletWall.Height = OutletWallDia
        OutletWall.Selectable = False

        OutletFluid = New Northwoods.Go.GoEllipse
        GoView1.Document.Add(OutletFluid)
        OutletFluid.BrushColor = Color.Cyan
        OutletFluid.BrushForeColor = Color.Gainsboro
        OutletFluid.BrushStyle = Northwoods.Go.GoBrushStyle.HatchTrellis
        OutletFluid.Left = OutletFluidLeft
        OutletFluid.Width = OutletFluidDia
        OutletFluid.Top = OutletFluidTop
        OutletFluid.Height = OutletFluidDia
        OutletFluid.Selectable = False

#End Region

#Region " Create region strokes and text"
        ' Six slots each, one per possible region in the ParamName/ValueText order; slots 3 to 5
        ' are filled only when that insulation layer exists.
        ReDim TextRegionsSTR(0 To 5) 'inlet temperature labels
        ReDim PointRegionStrokes(0 To 5) 'strokes from inlet cross-section to labels
        ReDim TextHTSTR(0 To 5) 'outlet temperature labels
        ReDim PointHTStrokes(0 To 5) 'strokes from outlet cross-section to labels
        ReDim TextDiaSTR(0 To 5) 'region names between the cross-sections

        'Bulk fluid
        TextRegionsSTR(0) = New Northwoods.Go.GoText
        ' The bulk fluid label is a 15 pixel tall box centred on the fluid's centre line. Its
        ' stroke runs horizontally from just left of the inlet centre to 8 pixels short of the
        ' label, with a circle at the start marking the point.
        PointRegionStrokes(0) = New Northwoods.Go.GoStroke
        GoView1.Document.Add(TextRegionsSTR(0))
        GoView1.Document.Add(PointRegionStrokes(0))
        TextRegionsSTR(0).Alignment = Northwoods.Go.GoObject.MiddleRight
        ' With AutoResizes off, the box keeps the LabelLen width set below, so every inlet label
        ' shares one column and the Alignment spot decides where the text sits inside it.
        TextRegionsSTR(0).AutoResizes = False
        TextRegionsSTR(0).Text = ParamName(0)
        TextRegionsSTR(0).Left = InletRight + XMargin_Diagram
        TextRegionsSTR(0).Width = LabelLen
        TextRegionsSTR(0).Height = 15
        TextRegionsSTR(0).Top = InletFluidTop + FluidDia / 2 - TextRegionsSTR(0).Height / 2 'aligns to center line
        TextRegionsSTR(0).Selectable = False
        PointRegionStrokes(0).AddPoint(InletCenterX - XMargin_Label_From_Arrow, InletFluidTop + InletFluidDia / 2)
        PointRegionStrokes(0).AddPoint(TextRegionsSTR(0).Left - XMargin_Label, InletFluidTop + InletFluidDia / 2)
        PointRegionStrokes(0).FromArrow = True
        PointRegionStrokes(0).FromArrowStyle = Northwoods.Go.GoStrokeArrowheadStyle.Circle
        PointRegionStrokes(0).Selectable = False

        ' Region names sit in the column just right of the inlet labels, each level with its inlet
        ' label; the later names reuse this one's Left.
        TextDiaSTR(0) = New Northwoods.Go.GoText
        GoView1.Document.Add(TextDiaSTR(0))
        TextDiaSTR(0).Alignment = Northwoods.Go.GoObject.MiddleTop
        TextDiaSTR(0).AutoResizes = False
        TextDiaSTR(0).Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Bulk Fluid", "", "", "", "")
        TextDiaSTR(0).Left = TextRegionsSTR(0).Left + TextRegionsSTR(0).Width + XMargin_Label
        TextDiaSTR(0).Width = RegionLabLen
        TextDiaSTR(0).Top = TextRegionsSTR(0).Top
        TextDiaSTR(0).Selectable = False

        ' The outlet-side label shows the ValueText entry for the same region. Its stroke runs
        ' from just right of the outlet centre back to 8 pixels past the label's right end.
        TextHTSTR(0) = New Northwoods.Go.GoText
        PointHTStrokes(0) = New Northwoods.Go.GoStroke
        GoView1.Document.Add(TextHTSTR(0))
        GoView1.Document.Add(PointHTStrokes(0))
        TextHTSTR(0).Alignment = Northwoods.Go.GoObject.TopRight
        TextHTSTR(0).AutoResizes = False
        TextHTSTR(0).Text = ValueText(0)
        ' OutletOuterLeft - 40 - LabelLen puts the label's right end 40 pixels left of the outlet
        ' cross-section, mirroring the inlet side.
        TextHTSTR(0).Left = OutletOuterLeft - XMargin_Diagram - LabelLen
        TextHTSTR(0).Width = LabelLen
        TextHTSTR(0).Height = 15
        TextHTSTR(0).Top = TextRegionsSTR(0).Top
        TextHTSTR(0).Selectable = False
        PointHTStrokes(0).AddPoint(OutletCenterX + XMargin_Label_From_Arrow, OutletFluidTop + OutletFluidDia / 2)
        PointHTStrokes(0).AddPoint(TextHTSTR(0).Left + LabelLen + XMargin_Label, OutletFluidTop + OutletFluidDia / 2)
        PointHTStrokes(0).FromArrow = True
        PointHTStrokes(0).FromArrowStyle = Northwoods.Go.GoStrokeArrowheadStyle.Circle
        PointHTStrokes(0).Selectable = False

        'Inner wall
        TextRegionsSTR(1) = New Northwoods.Go.GoText
        PointRegionStrokes(1) = New Northwoods.Go.GoStroke
        GoView1.Document.Add(TextRegionsSTR(1))
        GoView1.Document.Add(PointRegionStrokes(1))
        TextRegionsSTR(1).Alignment = Northwoods.Go.GoObject.TopRight
        TextRegionsSTR(1).AutoResizes = False
        TextRegionsSTR(1).Text = ParamName(1)
        TextRegionsSTR(1).Left = InletRight + XMargin_Diagram
        TextRegionsSTR(1).Width = LabelLen
        TextRegionsSTR(1).Height = 15
        ' The inner wall label is centred on the fluid top but pushed down by LabelOffset, and its
        ' stroke bends down by the same 10 pixels. Without the push it would span fluid top -7.5
        ' to +7.5 and overlap by 5 pixels the outer-wall label, which sits WallThick higher at the
        ' wall top.
        TextRegionsSTR(1).Top = InletFluidTop - TextRegionsSTR(1).Height / 2 + LabelOffset
        TextRegionsSTR(1).Selectable = False
        PointRegionStrokes(1).AddPoint(InletCenterX - XMargin_Label_From_Arrow, InletFluidTop)
        PointRegionStrokes(1).AddPoint(TextRegionsSTR(1).Left - XMargin_Label, InletFluidTop + LabelOffset)
        PointRegionStrokes(1).FromArrow = True
        PointRegionStrokes(1).FromArrowStyle = Northwoods.Go.GoStrokeArrowheadStyle.Circle
        PointRegionStrokes(1).Selectable = False

        TextDiaSTR(1) = New Northwoods.Go.GoText
        GoView1.Document.Add(TextDiaSTR(1))
        TextDiaSTR(1).Alignment = Northwoods.Go.GoObject.MiddleTop
        TextDiaSTR(1).AutoResizes = False
        TextDiaSTR(1).Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Inner Wall", "", "", "", "")
        TextDiaSTR(1).Left = TextDiaSTR(0).Left
        TextDiaSTR(1).Width = RegionLabLen
        TextDiaSTR(1).Top = TextRegionsSTR(1).Top
        TextDiaSTR(1).Selectable = False

        TextHTSTR(1) = New Northwoods.Go.GoText
        PointHTStrokes(1) = New Northwoods.Go.GoStroke
        GoView1.Document.Add(TextHTSTR(1))
        GoView1.Document.Add(PointHTStrokes(1))
        TextHTSTR(1).Alignment = Northwoods.Go.GoObject.TopRight
        TextHTSTR(1).AutoResizes = False
        TextHTSTR(1).Text = ValueText(1)
        TextHTSTR(1).Left = OutletOuterLeft - XMargin_Diagram - LabelLen
        TextHTSTR(1).Width = LabelLen
        TextHTSTR(1).Height = 15
        TextHTSTR(1).Top = TextRegionsSTR(1).Top
        TextHTSTR(1).Selectable = False
        PointHTStrokes(1).AddPoint(OutletCenterX + XMargin_Label_From_Arrow, OutletFluidTop)
        PointHTStrokes(1).AddPoint(TextHTSTR(1).Left + LabelLen + XMargin_Label, OutletFluidTop + LabelOffset)
        PointHTStrokes(1).FromArrow = True
        PointHTStrokes(1).FromArrowStyle = Northwoods.Go.GoStrokeArrowheadStyle.Circle
        PointHTStrokes(1).Selectable = False

        'Outer wall
        TextRegionsSTR(2) = New Northwoods.Go.GoText
        PointRegionStrokes(2) = New Northwoods.Go.GoStroke
        GoView1.Document.Add(TextRegionsSTR(2))
        GoView1.Document.Add(PointRegionStrokes(2))
        TextRegionsSTR(2).Alignment = Northwoods.Go.GoObject.TopRight
        TextRegionsSTR(2).AutoResizes = False
        TextRegionsSTR(2).Text = ParamName(2)
        TextRegionsSTR(2).Left = InletRight + XMargin_Diagram
        TextRegionsSTR(2).Width = LabelLen
        TextRegionsSTR(2).Height = 15
        ' The outer wall label is centred on the wall ring's top edge, and its stroke stays
        ' horizontal at that height.
        TextRegionsSTR(2).Top = InletWallTop - TextRegionsSTR(2).Height / 2
        TextRegionsSTR(2).Selectable = False
        PointRegionStrokes(2).AddPoint(InletCenterX - XMargin_Label_From_Arrow, InletWallTop)
        PointRegionStrokes(2).AddPoint(TextRegionsSTR(2).Left - XMargin_Label, InletWallTop)
        PointRegionStrokes(2).FromArrow = True
        PointRegionStrokes(2).FromArrowStyle = Northwoods.Go.GoStrokeArrowheadStyle.Circle
        PointRegionStrokes(2).Selectable = False

        TextDiaSTR(2) = New Northwoods.Go.GoText
        GoView1.Document.Add(TextDiaSTR(2))
        TextDiaSTR(2).Alignment = Northwoods.Go.GoObject.MiddleTop
        TextDiaSTR(2).AutoResizes = False
        TextDiaSTR(2).Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Outer Wall", "", "", "", "")
        TextDiaSTR(2).Left = TextDiaSTR(0).Left
        TextDiaSTR(2).Width = RegionLabLen
        TextDiaSTR(2).Top = TextRegionsSTR(2).Top
        TextDiaSTR(2).Selectable = False

        TextHTSTR(2) = New Northwoods.Go.GoText
        PointHTStrokes(2) = New Northwoods.Go.GoStroke
        GoView1.Document.Add(TextHTSTR(2))
        GoView1.Document.Add(PointHTStrokes(2))
        TextHTSTR(2).Alignment = Northwoods.Go.GoObject.TopRight
        TextHTSTR(2).AutoResizes = False
        TextHTSTR(2).Text = ValueText(2)
        TextHTSTR(2).Left = OutletOuterLeft - XMargin_Diagram - LabelLen
        TextHTSTR(2).Width = LabelLen
        TextHTSTR(2).Height = 15
        TextHTSTR(2).Top = TextRegionsSTR(2).Top
        TextHTSTR(2).Selectable = False
        PointHTStrokes(2).AddPoint(OutletCenterX + XMargin_Label_From_Arrow, OutletWallTop)
        PointHTStrokes(2).AddPoint(TextHTSTR(2).Left + LabelLen + XMargin_Label, OutletWallTop)
        PointHTStrokes(2).FromArrow = True
        PointHTStrokes(2).FromArrowStyle = Northwoods.Go.GoStrokeArrowheadStyle.Circle
        PointHTStrokes(2).Selectable = False

        ' Insulation labels repeat the pattern at each ring's top edge, InsulThick apart, and
        ' exist only for the layers that are drawn.
        If NumRegions >= 1 Then
            TextRegionsSTR(3) = New Northwoods.Go.GoText
            PointRegionStrokes(3) = New Northwoods.Go.GoStroke
            GoView1.Document.Add(TextRegionsSTR(3))
            GoView1.Document.Add(PointRegionStrokes(3))
            TextRegionsSTR(3).Alignment = Northwoods.Go.GoObject.TopRight
            TextRegionsSTR(3).AutoResizes = False
            TextRegionsSTR(3).Text = ParamName(3)
            TextRegionsSTR(3).Left = InletRight + XMargin_Diagram
            TextRegionsSTR(3).Width = LabelLen
            TextRegionsSTR(3).Height = 15
            TextRegionsSTR(3).Top = InletIns1Top - TextRegionsSTR(3).Height / 2
            TextRegionsSTR(3).Selectable = False
            PointRegionStrokes(3).AddPoint(InletCenterX - XMargin_Label_From_Arrow, InletIns1Top)
            PointRegionStrokes(3).AddPoint(TextRegionsSTR(3).Left - XMargin_Label, InletIns1Top)
            PointRegionStrokes(3).FromArrow = True
            PointRegionStrokes(3).FromArrowStyle = Northwoods.Go.GoStrokeArrowheadStyle.Circle
            PointRegionStrokes(3).Selectable = False

            TextDiaSTR(3) = New Northwoods.Go.GoText
            GoView1.Document.Add(TextDiaSTR(3))
            TextDiaSTR(3).Alignment = Northwoods.Go.GoObject.MiddleTop
            TextDiaSTR(3).AutoResizes = False
            TextDiaSTR(3).Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Insulation #1", "", "", "", "")
            TextDiaSTR(3).Left = TextDiaSTR(0).Left
            TextDiaSTR(3).Width = RegionLabLen
            TextDiaSTR(3).Top = TextRegionsSTR(3).Top
            TextDiaSTR(3).Selectable = False

            TextHTSTR(3) = New Northwoods.Go.GoText
            PointHTStrokes(3) = New Northwoods.Go.GoStroke
            GoView1.Document.Add(TextHTSTR(3))
            GoView1.Document.Add(PointHTStrokes(3))
            TextHTSTR(3).Alignment = Northwoods.Go.GoObject.TopRight
            TextHTSTR(3).AutoResizes = False
            TextHTSTR(3).Text = ValueText(3)
            TextHTSTR(3).Left = OutletOuterLeft - XMargin_Diagram - LabelLen
            TextHTSTR(3).Width = LabelLen
            TextHTSTR(3).Height = 15
            TextHTSTR(3).Top = TextRegionsSTR(3).Top
            TextHTSTR(3).Selectable = False
            PointHTStrokes(3).AddPoint(OutletCenterX + XMargin_Label_From_Arrow, OutletIns1Top)
            PointHTStrokes(3).AddPoint(TextHTSTR(3).Left + LabelLen + XMargin_Label, OutletIns1Top)
            PointHTStrokes(3).FromArrow = True
            PointHTStrokes(3).FromArrowStyle = Northwoods.Go.GoStrokeArrowheadStyle.Circle
            PointHTStrokes(3).Selectable = False
        End If

        ' Second insulation layer: its label and strokes sit at that ring's top edge, InsulThick
        ' above the first ring's.
        If NumRegions >= 2 Then
            TextRegionsSTR(4) = New Northwoods.Go.GoText
            PointRegionStrokes(4) = New Northwoods.Go.GoStroke
            GoView1.Document.Add(TextRegionsSTR(4))
            GoView1.Document.Add(PointRegionStrokes(4))
            TextRegionsSTR(4).Alignment = Northwoods.Go.GoObject.TopRight
            TextRegionsSTR(4).AutoResizes = False
            TextRegionsSTR(4).Text = ParamName(4)
            TextRegionsSTR(4).Left = InletRight + XMargin_Diagram
            TextRegionsSTR(4).Width = LabelLen
            TextRegionsSTR(4).Height = 15
            TextRegionsSTR(4).Top = InletIns2Top - TextRegionsSTR(4).Height / 2
            TextRegionsSTR(4).Selectable = False
            PointRegionStrokes(4).AddPoint(InletCenterX - XMargin_Label_From_Arrow, InletIns2Top)
            PointRegionStrokes(4).AddPoint(TextRegionsSTR(4).Left - XMargin_Label, InletIns2Top)
            PointRegionStrokes(4).FromArrow = True
            PointRegionStrokes(4).FromArrowStyle = Northwoods.Go.GoStrokeArrowheadStyle.Circle
            PointRegionStrokes(4).Selectable = False

            TextDiaSTR(4) = New Northwoods.Go.GoText
            GoView1.Document.Add(TextDiaSTR(4))
            TextDiaSTR(4).Alignment = Northwoods.Go.GoObject.MiddleTop
            TextDiaSTR(4).AutoResizes = False
            TextDiaSTR(4).Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Insulation #2", "", "", "", "")
            TextDiaSTR(4).Left = TextDiaSTR(0).Left
            TextDiaSTR(4).Width = RegionLabLen
            TextDiaSTR(4).Top = TextRegionsSTR(4).Top
            TextDiaSTR(4).Selectable = False

            TextHTSTR(4) = New Northwoods.Go.GoText
            PointHTStrokes(4) = New Northwoods.Go.GoStroke
            GoView1.Document.Add(TextHTSTR(4))
            GoView1.Document.Add(PointHTStrokes(4))
            TextHTSTR(4).Alignment = Northwoods.Go.GoObject.TopRight
            TextHTSTR(4).AutoResizes = False
            TextHTSTR(4).Text = ValueText(4)
            TextHTSTR(4).Left = OutletOuterLeft - XMargin_Diagram - LabelLen
            TextHTSTR(4).Width = LabelLen
            TextHTSTR(4).Height = 15
            TextHTSTR(4).Top = TextRegionsSTR(4).Top
            TextHTSTR(4).Selectable = False
            PointHTStrokes(4).AddPoint(OutletCenterX + XMargin_Label_From_Arrow, OutletIns2Top)
            PointHTStrokes(4).AddPoint(TextHTSTR(4).Left + LabelLen + XMargin_Label, OutletIns2Top)
            PointHTStrokes(4).FromArrow = True
            PointHTStrokes(4).FromArrowStyle = Northwoods.Go.GoStrokeArrowheadStyle.Circle
            PointHTStrokes(4).Selectable = False
        End If

        ' Third insulation layer: its ring top is InletTop itself, the highest of the labelled
        ' edges.
        If NumRegions >= 3 Then
            TextRegionsSTR(5) = New Northwoods.Go.GoText
            PointRegionStrokes(5) = New Northwoods.Go.GoStroke
            GoView1.Document.Add(TextRegionsSTR(5))
            GoView1.Document.Add(PointRegionStrokes(5))
            TextRegionsSTR(5).Alignment = Northwoods.Go.GoObject.TopRight
            TextRegionsSTR(5).AutoResizes = False
            TextRegionsSTR(5).Text = ParamName(5)
            TextRegionsSTR(5).Left = InletRight + XMargin_Diagram
            TextRegionsSTR(5).Width = LabelLen
            TextRegionsSTR(5).Height = 15
            TextRegionsSTR(5).Top = InletIns3Top - TextRegionsSTR(5).Height / 2
            TextRegionsSTR(5).Selectable = False
            PointRegionStrokes(5).AddPoint(InletCenterX - XMargin_Label_From_Arrow, InletIns3Top)
            PointRegionStrokes(5).AddPoint(TextRegionsSTR(5).Left - XMargin_Label, InletIns3Top)
            PointRegionStrokes(5).FromArrow = True
            PointRegionStrokes(5).FromArrowStyle = Northwoods.Go.GoStrokeArrowheadStyle.Circle
            PointRegionStrokes(5).Selectable = False

            TextDiaSTR(5) = New Northwoods.Go.GoText
            GoView1.Document.Add(TextDiaSTR(5))
            TextDiaSTR(5).Alignment = Northwoods.Go.GoObject.MiddleTop
            TextDiaSTR(5).AutoResizes = False
            TextDiaSTR(5).Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Insulation #3", "", "", "", "")
            TextDiaSTR(5).Left = TextDiaSTR(0).Left
            TextDiaSTR(5).Width = RegionLabLen
            TextDiaSTR(5).Top = TextRegionsSTR(5).Top
            TextDiaSTR(5).Selectable = False

            TextHTSTR(5) = New Northwoods.Go.GoText
            PointHTStrokes(5) = New Northwoods.Go.GoStroke
            GoView1.Document.Add(TextHTSTR(5))
            GoView1.Document.Add(PointHTStrokes(5))
            TextHTSTR(5).Alignment = Northwoods.Go.GoObject.TopRight
            TextHTSTR(5).AutoResizes = False
            TextHTSTR(5).Text = ValueText(5)
            TextHTSTR(5).Left = OutletOuterLeft - XMargin_Diagram - LabelLen
            TextHTSTR(5).Width = LabelLen
            TextHTSTR(5).Height = 15
            TextHTSTR(5).Top = TextRegionsSTR(5).Top
            TextHTSTR(5).Selectable = False
            PointHTStrokes(5).AddPoint(OutletCenterX + XMargin_Label_From_Arrow, OutletIns3Top)
            PointHTStrokes(5).AddPoint(TextHTSTR(5).Left + LabelLen + XMargin_Label, OutletIns3Top)
            PointHTStrokes(5).FromArrow = True
            PointHTStrokes(5).FromArrowStyle = Northwoods.Go.GoStrokeArrowheadStyle.Circle
            PointHTStrokes(5).Selectable = False
        End If

#End Region

#Region " Inlet and outlet labels "

        InletLabel = New Northwoods.Go.GoText
        GoView1.Document.Add(InletLabel)

        OutletLabel = New Northwoods.Go.GoText
        GoView1.Document.Add(OutletLabel)

        'Determine height to place the labels below the cross-sections
        If NumRegions = 3 Then
            ' Uses the bottom of the outermost drawn ring plus 20. Each branch reads only an
            ' ellipse whose size and position were set, because the NumRegions tests match those
            ' used when drawing the rings.
            Num = InletIns3.Top + InletIns3.Height + 20
        ElseIf NumRegions = 2 Then
            Num = InletIns2.Top + InletIns2.Height + 20
        ElseIf NumRegions = 1 Then
            Num = InletIns1.Top + InletIns1.Height + 20
        Else
            Num = InletWall.Top + InletWall.Height + 20
        End If

        ' Both labels share the same Top and are each centred on their own cross-section centre.
        InletLabel.Alignment = Northwoods.Go.GoObject.MiddleTop
        InletLabel.AutoResizes = False
        InletLabel.Bold = True
        InletLabel.Text = ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet", "", "", "", "")) '"INLET"
        InletLabel.Left = InletCenterX - InletLabel.Width / 2
        InletLabel.Top = Num
        InletLabel.Selectable = False

        OutletLabel.Alignment = Northwoods.Go.GoObject.MiddleTop
        OutletLabel.AutoResizes = False
        OutletLabel.Bold = True
        OutletLabel.Text = ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet", "", "", "", "")) '"OUTLET"
        OutletLabel.Left = OutletCenterX - OutletLabel.Width / 2
        OutletLabel.Top = Num
        OutletLabel.Selectable = False

#End Region

        ' The form width is taken from the right end of the outlet Po text plus 50, and the height
        ' covers the bottom labels, the button panel and another 60.
        Me.Width = OutletPoText.Left + OutletPoText.Width + 50
        Me.Height = InletLabel.Top + InletLabel.Height + ButtonPanelHeight + 60
    End Sub

    ''' <summary>
    ''' Draws the compressor/fan diagram for junction LocalJctIndex. Values come through
    ''' GetPumpSumOutputVars, which is given file numbers, a row count and a time step. The branches
    ''' below choose those inputs from OutputData.MultiScenDisplay and the analysis type, and
    ''' LocalGridRow can select which returned entry is shown. The values are formatted into 18
    ''' label strings, and the symbol and texts are then placed around a fixed centre at (280, 180).
    ''' </summary>
    Public Sub SetupPumpData(ByVal LocalJctIndex As Integer, ByVal LocalGridRow As Integer)
        Dim TimeStepToSearch As Integer, CenterX As Integer, CenterY As Integer
        ' Declared As Object, so the GoDiagram properties set on these shapes are resolved late,
        ' at run time.
        Dim PumpFanCyl As Object, PumpFanCasing As Object, PumpFanBase As Object
        Dim ParamNo() As Integer
        Dim ParamDispUnitsLabel() As String, SummaryResultStrSTR() As String
        Dim ResultsDiagValues() As Double, MSOutputAverages() As Double
        Dim BottomY As Integer, MaxTextLen As Integer, j As Integer, TextY As Integer, NumRows As Integer
        Dim NumOfResultsSummaryRows As Integer, Num As Integer, CylHeight As Integer, CylLen As Integer
        Dim PumpRadius As Integer, LineSpacing As Integer, NumLinesInRow As Integer
        ' Slot 1 is the one used when a single junction row is read; MSOutputAverages starts with
        ' the same bound.
        Dim MSFileNo(1) As Integer
        ReDim MSOutputAverages(1)
        Dim MeasureText As Northwoods.Go.GoText
        Dim XMargin_Arrows As Integer, TimeStepFromOne As Integer
        Dim BEPText As Northwoods.Go.GoText, MassFlowText As Northwoods.Go.GoText, dHText As Northwoods.Go.GoText
        Dim dPText As Northwoods.Go.GoText, VolFlowText As Northwoods.Go.GoText, EffText As Northwoods.Go.GoText
        Dim PowerText As Northwoods.Go.GoText, PercentBEPText As Northwoods.Go.GoText
        Dim PUpstreamText As Northwoods.Go.GoText, PoUpstreamText As Northwoods.Go.GoText
        Dim PoDownstreamText As Northwoods.Go.GoText, PDownstreamText As Northwoods.Go.GoText
        Dim SpeedText As Northwoods.Go.GoText, DiagramTitle As Northwoods.Go.GoText
        Dim MSFilesOpen As Boolean, ViscousCorrections As Boolean
        Dim TimeText As Northwoods.Go.GoText, CEText As Northwoods.Go.GoText, CHText As Northwoods.Go.GoText, CQText As Northwoods.Go.GoText

        FormUsage = formusageEnum.formusagePump
        Me.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Compressor/Fan Results Diagram", "", "", "", "") 'set tile of results-summary form (displayed in upper left corner of window

        ' Controls whether the CH, CQ and CE lines are drawn and how high the downstream text
        ' column starts.
        ViscousCorrections = ViscousPumpCorrectionsExist(LocalJctIndex)
        MSFilesOpen = False
        ' -1 means no time step. Only the transient branch sets a non-negative value, which later
        ' also adds the time line under the title.
        TimeStepFromOne = -1

        ' In the simple case there is one row for this junction, the value is read from slot 1,
        ' and time step 1 is used. Otherwise the MS output files are opened,
        ' GetMSRowIndexForSummary supplies NumRows and MSFileNo, and LocalGridRow selects the
        ' entry read from the averages array.
        If (OutputData.MultiScenDisplay = 0) And (FORMMDI.AnalysisType <> analysisTypeEnum.analysisTypeTransientXTS) Then
            NumRows = 1
            MSFileNo(1) = LocalJctIndex
            NumLinesInRow = 1
            TimeStepToSearch = 1
        Else
            MSFilesOpen = True
            Call OpenMSOutputFiles()
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                ' The slider position times TransientControl.Frequency gives the step number
                ' passed to GetPumpSumOutputVars and to FORMOutput.CurrentTimeText.
                TimeStepFromOne = FORMOutput.SLD_TimeStep.Value * TransientControl.Frequency
            End If
            Call GetMSRowIndexForSummary(OutputForm.summarygridEnum.summarygridPump, NumRows, MSFileNo)
            ' Sized 0 to NumRows so MSOutputAverages(NumLinesInRow) can be read for any summary
            ' row.
            ReDim MSOutputAverages(0 To NumRows)
            NumLinesInRow = LocalGridRow
            TimeStepToSearch = -1
        End If
        ' With Selected Scenarios, the compressor of the summary's row LocalGridRow in that row's
        ' scenario (the summary keeps it with the row, MSOutputRowOrder).
        Dim RowOrder() As Integer = {0, 0}
        ' A MultiScenDisplay of 1 always passes through the Else branch above, so the MS files are
        ' open here. This block narrows the setup to a single row for this junction. ReDim without
        ' Preserve clears MSFileNo before slot 1 is set, and RowOrder(1) takes the order
        ' MSOutputRowOrder gives for LocalGridRow in the pump summary grid.
        If OutputData.MultiScenDisplay = 1 Then
            NumRows = 1
            ReDim MSFileNo(1)
            MSFileNo(1) = LocalJctIndex
            NumLinesInRow = 1
            RowOrder(1) = MSOutputRowOrder(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPump), LocalGridRow)
        End If
        ' Rows 1 to 18 of the summary; index 0 of each array is unused.
        NumOfResultsSummaryRows = 18
        ReDim ParamNo(0 To NumOfResultsSummaryRows)
        ReDim ParamDispUnitsLabel(0 To NumOfResultsSummaryRows)
        ReDim ResultsDiagValues(0 To NumOfResultsSummaryRows)
        ReDim SummaryResultStrSTR(0 To NumOfResultsSummaryRows)

        ' ParamNo maps each row to a pump summary parameter number, and later code reads rows by
        ' position. Row 1 is mass flow, 2 volume flow, 3 dP, 4 dH, 5 efficiency, 6 speed, 7 power,
        ' 8 BEP and 9 percent BEP. Rows 10 to 11 are NPSHA and NPSHR, 12 to 13 upstream and
        ' downstream P, 14 to 15 upstream and downstream Po, and 16 to 18 CH, CQ and CE.
        ParamNo(1) = 2
        ParamNo(2) = 1
        ParamNo(3) = 3
        ParamNo(4) = 4
        ParamNo(5) = 5
        ParamNo(6) = 6
        ParamNo(7) = 7
        ParamNo(8) = 8
        ParamNo(9) = 9
        ParamNo(10) = 10
        ParamNo(11) = 11
        ParamNo(12) = 42
        ParamNo(13) = 43
        ParamNo(14) = 44
        ParamNo(15) = 45
        ParamNo(16) = 12
        ParamNo(17) = 13
        ParamNo(18) = 14

        ' For each row the loop resolves its units, fetches its value, formats it or marks it as
        ' not available, and then prefixes its translated label.
        For j = 1 To NumOfResultsSummaryRows
            If PumpSumOutputParams(ParamNo(j)).UsesUnits Then
                'Find the output units to display for this parameter
                Num = GetOutputParameterOrder(objtypesEnum.objtypePumpSummary, ParamNo(j))
                If Num > 0 Then
                    ParamDispUnitsLabel(j) = OutputData.DisplayOrderPumpSum(Num).OutputDisplayUnits  'get preferred display units
                Else 'use the pipe units if units not set by user.
                    ' With no user unit for the pump parameter, flows and pressures borrow the
                    ' user's unit for the matching pipe parameter. These are pipe 4 mass flow, 3
                    ' volume flow, 8/9 static and 11/12 stagnation pressures, the same numbers
                    ' SetupPipeHeatTransfer uses. Other parameters match no case, so Num keeps its
                    ' zero-or-less value from above and falls through to the preferred unit.
                    Select Case ParamNo(j)
                        Case 2
                            Num = GetOutputParameterOrder(objtypesEnum.objtypePipe, 4)
                        Case 1
                            Num = GetOutputParameterOrder(objtypesEnum.objtypePipe, 3)
                        Case 42
                            Num = GetOutputParameterOrder(objtypesEnum.objtypePipe, 8)
                        Case 43
                            Num = GetOutputParameterOrder(objtypesEnum.objtypePipe, 9)
                        Case 44
                            Num = GetOutputParameterOrder(objtypesEnum.objtypePipe, 11)
                        Case 45
                            Num = GetOutputParameterOrder(objtypesEnum.objtypePipe, 12)
                    End Select
                    If Num > 0 Then
                        ParamDispUnitsLabel(j) = OutputData.DisplayOrderPipe(Num).OutputDisplayUnits
                    Else
                        ParamDispUnitsLabel(j) = ParameterData.PreferredUnits(PumpSumOutputParams(ParamNo(j)).UnitType)
                    End If
                End If
            Else
                ParamDispUnitsLabel(j) = "None" 'no units
            End If
            If OutputData.MultiScenDisplay = 1 Then
                ' In this mode the value goes through MSRowValues with RowOrder and {0, 1}. The
                ' lambda fetches a two-slot array V for the single row via GetPumpSumOutputVars,
                ' reading j and its units label at the time it runs. The returned array replaces
                ' MSOutputAverages, and slot NumLinesInRow, which is 1 here, is read.
                MSOutputAverages = MSRowValues(RowOrder, {0, 1}, Function()
                                                                     Dim V(1) As Double
                                                                     Call GetPumpSumOutputVars(NumRows, MSFileNo, V, ParamNo(j), ParamDispUnitsLabel(j), TimeStepToSearch, ViscousCorrections, True, TimeStepFromOne, MSFilesOpen)
                                                                     Return V
                                                                 End Function)
            Else
                ' Fills MSOutputAverages for the rows set up above; the loop then reads only slot
                ' NumLinesInRow.
                Call GetPumpSumOutputVars(NumRows, MSFileNo, MSOutputAverages, ParamNo(j), ParamDispUnitsLabel(j), TimeStepToSearch, ViscousCorrections, True, TimeStepFromOne, MSFilesOpen)
            End If
            ResultsDiagValues(j) = MSOutputAverages(NumLinesInRow)
            ' Values at or below GetSpecialOutputFlags(0, True) are treated as flag codes rather
            ' than results. Their text becomes the not-available string, and the unit is blanked
            ' so none follows it. A real value is formatted against itself, so its digits are its
            ' own.
            If ResultsDiagValues(j) > GetSpecialOutputFlags(0, True) Then
                SummaryResultStrSTR(j) = FormattedNumber(ResultsDiagValues(j), ResultsDiagValues(j), ResultsDiagValues(j), OutputData.Digits)
            Else
                SummaryResultStrSTR(j) = GetSpecialOutputTextNA() 'value not a number or error string
                ParamDispUnitsLabel(j) = "" 'no units without a value
            End If

            ' Builds "label = value units" for each parameter number. The P pair (42/43) and the
            ' Po pair (44/45) share labels because their position beside the symbol tells upstream
            ' from downstream. CH, CQ and CE get no unit text.
            Select Case ParamNo(j)
                Case 1
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Volume Flow", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 2
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Mass Flow", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 3
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "dP", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 4
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "dH", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 5
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Overall Efficiency", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 6
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Speed", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 7
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Overall Power", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 8
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "BEP", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 9
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Percent BEP", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 10
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "NPSHA", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 11
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "NPSHR", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 42
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "P", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 43
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "P", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 44
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Po", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 45
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "Po", "", "", "", "") & " = " & SummaryResultStrSTR(j) & " " & ParamDispUnitsLabel(j)
                Case 12
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "CH", "", "", "", "") & " = " & SummaryResultStrSTR(j)
                Case 13
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "CQ", "", "", "", "") & " = " & SummaryResultStrSTR(j)
                Case 14
                    SummaryResultStrSTR(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupRESULTS_DIAGRAM, "CE", "", "", "", "") & " = " & SummaryResultStrSTR(j)
            End Select

        Next

        ' Closes the files opened in the Else branch, and only after every row has been read.
        If MSFilesOpen Then
            Call CloseMSOutputFiles()
        End If

        ' Fixed geometry: centre (280, 180), casing radius 80, pipes 120 long (1.5 * 80) and 36
        ' tall.
        CenterX = 280
        CenterY = 180
        PumpRadius = 80
        CylLen = 1.5 * PumpRadius
        XMargin_Arrows = 8
        CylHeight = 36

#Region " Pump/fan symbol "

        ' The base triangle runs from (200, 276) to (360, 276) with its apex at the centre. It is
        ' added first so the casing covers its upper part, and its Bottom later sets where the
        ' summary column starts.
        PumpFanBase = New Northwoods.Go.GoTriangle
        GoView1.Document.Add(PumpFanBase)
        PumpFanBase.Selectable = False
        PumpFanBase.PenWidth = 4
        PumpFanBase.PenColor = Color.Black
        PumpFanBase.BrushColor = Color.Black
        PumpFanBase.BrushStyle = Northwoods.Go.GoBrushStyle.Solid
        PumpFanBase.A = New PointF(CenterX - PumpRadius, CenterY + 1.2 * PumpRadius)
        PumpFanBase.B = New PointF(CenterX + PumpRadius, CenterY + 1.2 * PumpRadius)
        PumpFanBase.C = New PointF(CenterX, CenterY)

        'outlet pipe
        PumpFanCyl = New Northwoods.Go.GoCylinder
        ' The outlet pipe runs from x 280 to 400 with its top at 100, the casing's top, so it
        ' leaves along the top of the casing. It is added before the casing, so the part inside
        ' the casing is hidden.
        GoView1.Document.Add(PumpFanCyl)
        PumpFanCyl.Selectable = False
        PumpFanCyl.PenWidth = 2
        PumpFanCyl.PenColor = Color.Black
        PumpFanCyl.BrushColor = Color.PaleTurquoise
        PumpFanCyl.BrushStyle = Northwoods.Go.GoBrushStyle.Solid
        PumpFanCyl.Left = CenterX
        PumpFanCyl.Width = CylLen
        PumpFanCyl.Top = CenterY - PumpRadius
        PumpFanCyl.Height = CylHeight
        PumpFanCyl.Orientation = Orientation.Horizontal
        PumpFanCyl.MinorRadius = 9

        PumpFanCasing = New Northwoods.Go.GoEllipse
        GoView1.Document.Add(PumpFanCasing)
        PumpFanCasing.Selectable = False
        PumpFanCasing.PenWidth = 4
        PumpFanCasing.PenColor = Color.Black
        PumpFanCasing.BrushColor = Color.Wheat
        PumpFanCasing.BrushStyle = Northwoods.Go.GoBrushStyle.Solid
        PumpFanCasing.Left = CenterX - PumpRadius
        PumpFanCasing.Width = 2 * PumpRadius
        PumpFanCasing.Top = CenterY - PumpRadius
        PumpFanCasing.Height = 2 * PumpRadius

        'inlet pipe
        PumpFanCyl = New Northwoods.Go.GoCylinder
        ' The inlet pipe runs from x 165 to 285, centred on y 180. It is added after the casing,
        ' so it is drawn across the casing's left side.
        GoView1.Document.Add(PumpFanCyl)
        PumpFanCyl.Selectable = False
        PumpFanCyl.PenWidth = 2
        PumpFanCyl.PenColor = Color.Black
        PumpFanCyl.BrushColor = Color.PaleTurquoise
        PumpFanCyl.BrushStyle = Northwoods.Go.GoBrushStyle.Solid
        PumpFanCyl.Left = CenterX - CylLen + 5
        PumpFanCyl.Width = CylLen
        PumpFanCyl.Top = CenterY - CylHeight / 2
        PumpFanCyl.Height = CylHeight
        PumpFanCyl.Orientation = Orientation.Horizontal
        PumpFanCyl.MinorRadius = 9

#End Region

#Region " Titles "

        'Title Box for diagram
        DiagramTitle = New Northwoods.Go.GoText
        GoView1.Document.Add(DiagramTitle)
        DiagramTitle.FontSize = 16
        DiagramTitle.Bold = True
        DiagramTitle.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Compressor/Fan", "", "", "", "") & " " & JctObj(LocalJctIndex).NumberAndName(True, 1, True) & " " _
                         & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Results", "", "", "", "")
        ' Centred on the symbol's centre X at a fixed top of 20.
        DiagramTitle.Left = CenterX - DiagramTitle.Width / 2
        DiagramTitle.Top = 20
        DiagramTitle.Selectable = False

        ' Only the transient branch makes TimeStepFromOne non-negative, so the time line appears
        ' directly under the title only for transient results.
        If TimeStepFromOne >= 0 Then
            TimeText = New Northwoods.Go.GoText
            GoView1.Document.Add(TimeText)
            TimeText.FontSize = 10
            TimeText.Bold = False
            TimeText.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ": " & FORMOutput.CurrentTimeText(TimeStepFromOne, True)
            TimeText.Left = CenterX - TimeText.Width / 2
            TimeText.Top = DiagramTitle.Top + DiagramTitle.Height + 0
            TimeText.Selectable = False
        End If

#End Region

#Region " Inlet and outlet values "

        ' Measures one line of default text to get the line pitch for every text column below.
        MeasureText = New Northwoods.Go.GoText
        GoView1.Document.Add(MeasureText)
        MeasureText.Text = "XXX"
        LineSpacing = MeasureText.Height + 2 'The "2" is to ensure spacing between the lines
        ' The two upstream lines span CenterY - LineSpacing to CenterY + LineSpacing, centring
        ' them on the inlet pipe's axis. Their right ends are at x 152 (CenterX - CylLen - 8),
        ' left of the inlet pipe's start at 165.
        TextY = CenterY - 1 * LineSpacing
        GoView1.Document.Remove(MeasureText)

        PUpstreamText = New Northwoods.Go.GoText
        GoView1.Document.Add(PUpstreamText)
        PUpstreamText.Text = SummaryResultStrSTR(12)
        PUpstreamText.Left = CenterX - CylLen - PUpstreamText.Width - XMargin_Arrows
        PUpstreamText.Top = TextY
        PUpstreamText.Selectable = False
        TextY = TextY + LineSpacing

        PoUpstreamText = New Northwoods.Go.GoText
        GoView1.Document.Add(PoUpstreamText)
        PoUpstreamText.Text = SummaryResultStrSTR(14)
        PoUpstreamText.Left = CenterX - CylLen - PoUpstreamText.Width - XMargin_Arrows
        PoUpstreamText.Top = TextY
        PoUpstreamText.Selectable = False
        TextY = TextY + LineSpacing

        ' MaxTextLen tracks the widest downstream text, which sets the form width at the end.
        MaxTextLen = 0
        ' The outlet pipe's axis is at CenterY - PumpRadius + CylHeight / 2 = 118. Starting 2.5
        ' line pitches above it centres five lines (P, Po, CH, CQ, CE) on that axis, and starting
        ' 1 pitch above centres the two lines drawn without viscous corrections.
        If ViscousCorrections Then
            TextY = CenterY - PumpRadius - 2.5 * LineSpacing + CylHeight / 2
        Else
            TextY = CenterY - PumpRadius - 1 * LineSpacing + CylHeight / 2
        End If

        PDownstreamText = New Northwoods.Go.GoText
        GoView1.Document.Add(PDownstreamText)
        PDownstreamText.Text = SummaryResultStrSTR(13)
        ' Downstream texts start 8 pixels right of the outlet pipe's end at x 400.
        PDownstreamText.Left = CenterX + CylLen + XMargin_Arrows
        PDownstreamText.Top = TextY
        PDownstreamText.Selectable = False
        TextY = TextY + LineSpacing
        If PDownstreamText.Width > MaxTextLen Then MaxTextLen = PDownstreamText.Width

        PoDownstreamText = New Northwoods.Go.GoText
        GoView1.Document.Add(PoDownstreamText)
        PoDownstreamText.Text = SummaryResultStrSTR(15)
        PoDownstreamText.Left = CenterX + CylLen + XMargin_Arrows
        PoDownstreamText.Top = TextY
        PoDownstreamText.Selectable = False
        TextY = TextY + LineSpacing
        If PoDownstreamText.Width > MaxTextLen Then MaxTextLen = PoDownstreamText.Width

        ' These three rows were formatted in every case but are drawn only when ViscousCorrections
        ' is true.
        If ViscousCorrections Then
            CHText = New Northwoods.Go.GoText
            GoView1.Document.Add(CHText)
            CHText.Text = SummaryResultStrSTR(16)
            CHText.Left = CenterX + CylLen + XMargin_Arrows
            CHText.Top = TextY
            CHText.Selectable = False
            TextY = TextY + LineSpacing
            If CHText.Width > MaxTextLen Then MaxTextLen = CHText.Width

            CQText = New Northwoods.Go.GoText
            GoView1.Document.Add(CQText)
            CQText.Text = SummaryResultStrSTR(17)
            CQText.Left = CenterX + CylLen + XMargin_Arrows
            CQText.Top = TextY
            CQText.Selectable = False
            TextY = TextY + LineSpacing
            If CQText.Width > MaxTextLen Then MaxTextLen = CQText.Width

            CEText = New Northwoods.Go.GoText
            GoView1.Document.Add(CEText)
            CEText.Text = SummaryResultStrSTR(18)
            CEText.Left = CenterX + CylLen + XMargin_Arrows
            CEText.Top = TextY
            CEText.Selectable = False
            TextY = TextY + LineSpacing
            If CEText.Width > MaxTextLen Then MaxTextLen = CEText.Width
        End If

#End Region

#Region " Summary values below the symbol "

        ' The summary column starts 12 pixels under the base triangle and moves down one
        ' LineSpacing per line, with each line centred on CenterX.
        TextY = PumpFanBase.Bottom + 12

        VolFlowText = New Northwoods.Go.GoText
        GoView1.Document.Add(VolFlowText)
        ' Row 2 is volume flow and row 1 is mass flow, following the ParamNo mapping.
        VolFlowText.Text = SummaryResultStrSTR(2)
        VolFlowText.Left = CenterX - VolFlowText.Width / 2
        VolFlowText.Top = TextY
        VolFlowText.Selectable = False
        TextY = TextY + LineSpacing

        MassFlowText = New Northwoods.Go.GoText
        GoView1.Document.Add(MassFlowText)
        MassFlowText.Text = SummaryResultStrSTR(1)
        MassFlowText.Left = CenterX - MassFlowText.Width / 2
        MassFlowText.Top = TextY
        MassFlowText.Selectable = False
        TextY = TextY + LineSpacing

        dHText = New Northwoods.Go.GoText
        GoView1.Document.Add(dHText)
        dHText.Text = SummaryResultStrSTR(4)
        dHText.Left = CenterX - dHText.Width / 2
        dHText.Top = TextY
        dHText.Selectable = False
        TextY = TextY + LineSpacing

        dPText = New Northwoods.Go.GoText
        GoView1.Document.Add(dPText)
        dPText.Text = SummaryResultStrSTR(3)
        dPText.Left = CenterX - dPText.Width / 2
        dPText.Top = TextY
        dPText.Selectable = False
        TextY = TextY + LineSpacing

        PowerText = New Northwoods.Go.GoText
        GoView1.Document.Add(PowerText)
        PowerText.Text = SummaryResultStrSTR(7)
        PowerText.Left = CenterX - PowerText.Width / 2
        PowerText.Top = TextY
        PowerText.Selectable = False
        TextY = TextY + LineSpacing
        BottomY = PowerText.Top + PowerText.Height

        SpeedText = New Northwoods.Go.GoText
        GoView1.Document.Add(SpeedText)
        SpeedText.Text = SummaryResultStrSTR(6)
        SpeedText.Left = CenterX - SpeedText.Width / 2
        SpeedText.Top = TextY
        SpeedText.Selectable = False
        TextY = TextY + LineSpacing

        EffText = New Northwoods.Go.GoText
        GoView1.Document.Add(EffText)
        EffText.Text = SummaryResultStrSTR(5)
        EffText.Left = CenterX - EffText.Width / 2
        EffText.Top = TextY
        EffText.Selectable = False
        TextY = TextY + LineSpacing

        BEPText = New Northwoods.Go.GoText
        GoView1.Document.Add(BEPText)
        BEPText.Text = SummaryResultStrSTR(8)
        BEPText.Left = CenterX - BEPText.Width / 2
        BEPText.Top = TextY
        BEPText.Selectable = False
        TextY = TextY + LineSpacing

        PercentBEPText = New Northwoods.Go.GoText
        GoView1.Document.Add(PercentBEPText)
        PercentBEPText.Text = SummaryResultStrSTR(9)
        PercentBEPText.Left = CenterX - PercentBEPText.Width / 2
        PercentBEPText.Top = TextY
        PercentBEPText.Selectable = False
        TextY = TextY + LineSpacing
        ' The bottom of the lowest summary text sets the form height below.
        BottomY = PercentBEPText.Top + PercentBEPText.Height

#End Region

        ' The width comes from the downstream column's left edge plus its widest text plus 50, and
        ' the height adds the button panel and 60 below the lowest text.
        Me.Width = PDownstreamText.Left + MaxTextLen + 50
        Me.Height = BottomY + ButtonPanelHeight + 60

    End Sub

    Private Sub BTN_Close_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Close.Click
        Me.Close()
    End Sub

    Private Sub BTN_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Print.Click

        ' Printing uses GoView1.Document.Copy placed in a separate AFTDiagram, so the margin and
        ' scaling set here apply to that diagram and not to GoView1.
        Try
            'make sure only the output form with mdi open
            FORMMDI.SetActiveForm(FORMWorkspace)

            Dim TempDiag As New AFTDiagram
            TempDiag.Document = GoView1.Document.Copy 'copy the diagram
            TempDiag.Margin = New Padding(10)
            'use the same page config as first page in output form
            TempDiag.RENVEVIAPageConfiguration = PrintPageConfigs(1).Clone
            ' Export is turned off and scaling set to 120. RescaleToFit then sets DocScale, which
            ' is copied into PrintScale so the printout uses the fitted scale.
            TempDiag.RENVEVIAPageConfiguration.ExportAs = ExportEnum.none
            TempDiag.RENVEVIAPageConfiguration.Scaling = 120
            TempDiag.RescaleToFit()
            TempDiag.PrintScale = TempDiag.DocScale
            TempDiag.Print()

            ' Returns the MDI focus to the output form. If an exception occurs, the catch only
            ' shows a message, so this step does not run.
            FORMMDI.SetActiveForm(FORMOutput)

        Catch ex As Exception
            MsgBox("There was an error printing the Results Diagram.", MsgBoxStyle.Exclamation, AFTAppName)
        End Try

    End Sub

    Private Sub BTN_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Copy.Click

        Try
            ' Clears the clipboard and then puts the view's bitmap on it; a failure in either step
            ' leads to the error message.
            Clipboard.Clear()
            Clipboard.SetImage(GoView1.GetBitmap)
            MsgBox("Image copied to clipboard.", vbOKOnly, AFTAppName)
        Catch ex As Exception
            MsgBox("There was an error copying the image to clipboard.", MsgBoxStyle.Exclamation, AFTAppName)
        End Try

    End Sub

    Private Sub ResultsDiagramForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set fonts
        Call SetFonts(Me)

        'set form styles
        Call SetFormStyles(Me, 0)
    End Sub

    Private Sub AftTrackBar2_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub AftTrackBar2_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs)

    End Sub

    Private Sub AftTrackBar2_ValueChanged(sender As Object, e As System.EventArgs)
    End Sub

End Class
