' Writes the header text for the pump's master-default grid, one parameter at a time, into a C1
' FlexGrid Classic control. The constants turn parameter names into the numbers the caller passes
' as ParamNum. The first group reuses values from eModeDia, and the second group uses the fixed
' numbers 201 to 221. LoadJctTypeMDHeader matches ParamNum against these numbers, moves right by
' one column for each header it writes, and returns the last column it used through the ByRef
' GridCol. The caller calls it once for each parameter, in display order, passing the same GridCol
' variable each time so that the columns follow on without gaps. Some parameters add extra columns
' only when a global mode is on: settling slurry, transient features, heat transfer, or
' SSLEnabled.
Imports C1.Win.C1FlexGrid

Partial Friend Class CJctPump

    ' Master-default parameter numbers of the pump data: those the pump's selection list offers
    ' (eModeDia), then the ones it does not offer.
    Private Const pumpSPECIAL_CONDITION As Integer = eModeDia.cpSpecCond
    Private Const pumpPUMP_TYPE As Integer = eModeDia.cpType
    Private Const pumpDESIGN_FLOW_RATE As Integer = eModeDia.cpQDesign
    Private Const pumpCIV As Integer = eModeDia.cpCompSet
    Private Const pumpC As Integer = eModeDia.cpCurvConst
    Private Const pumpEFF_CURVE As Integer = eModeDia.cpEffConst
    Private Const pumpADD_PRESS_TYPE As Integer = eModeDia.cpAddedHeadSource
    Private Const pumpRUNOUT_FLOW_RATE As Integer = eModeDia.cpRunout
    Private Const pumpSPEED As Integer = eModeDia.cpSpeed
    Private Const pumpCONTROL_VALUE As Integer = eModeDia.cpControlFlangePressure
    Private Const pumpCONTROL_ACTIVE As Integer = eModeDia.cpPressureControlType
    Private Const pumpCOMPRESSION_PROCESS As Integer = eModeDia.cpCompProcess
    Private Const pumpNOMINAL_EFF As Integer = eModeDia.cpNEffic
    Private Const pumpUSER_Cdy_Head As Integer = eModeDia.cpUserCH
    Private Const pumpUSER_Cdy_Flow As Integer = eModeDia.cpUserCQ
    Private Const pumpUSER_Cdy_Eff As Integer = eModeDia.cpUserCE
    Private Const pumpSHOW_FIRST_TRANSIENT As Integer = eModeDia.cpFirstTransientCompExists
    Private Const pumpSHOW_SECOND_TRANSIENT As Integer = eModeDia.cpSecondTransientCompExists
    Private Const pumpABSOLUTE_DATA As Integer = eModeDia.cpTransientIsAbsolute
    Private Const pumpREPEAT As Integer = eModeDia.cpTransRepeat
    Private Const pumpTransientStart As Integer = eModeDia.cpTransientStart
    Private Const pumpFIRST_EVENT_PTR As Integer = eModeDia.cpTransFirstEvent
    Private Const pumpSECOND_EVENT_PTR As Integer = eModeDia.cpTransSecondEvent
    Private Const pumpSIZING As Integer = eModeDia.cpSizingLevel
    Private Const pumpMinReqSpeed As Integer = eModeDia.cpMinimumSpeed
    Private Const pumpCommonPipeGroupName As Integer = eModeDia.cpPipingGroup
    Private Const pumpPOR_SOURCE As Integer = eModeDia.cpPORSettings
    Private Const pumpAORFlowUnits As Integer = eModeDia.cpAORSettings
    ''' <summary>
    ''' Parameters outside eModeDia get literal numbers from 201 upward, numbered in alphabetical
    ''' order of their names. A new parameter in this group needs a number that no other Case label
    ''' here uses.
    ''' </summary>
    Private Const pumpBACKWARD As Integer = 201
    Private Const pumpCHECK As Integer = 202
    Private Const pumpDERATEMETHOD As Integer = 203
    Private Const pumpEFF_ADJ_METHOD As Integer = 204
    Private Const pumpFourQuadrant As Integer = 205
    Private Const pumpHEAT As Integer = 206
    Private Const pumpImpellerRATIO As Integer = 207
    Private Const pumpMAX_DIAMETER As Integer = 208
    Private Const pumpNOMINAL_NPSH As Integer = 209
    Private Const pumpNPSH_REF_ELEV As Integer = 210
    Private Const pumpNUMBER As Integer = 211
    Private Const pumpPLIST As Integer = 212
    Private Const pumpREF_DENSITY As Integer = 213
    Private Const pumpROTATING_INERTIA As Integer = 214
    Private Const pumpSHAFT_SIZE As Integer = 215
    Private Const pumpSUBMERGED_INLET_PRESSURE As Integer = 216
    Private Const pumpSYNCHRONOUS_SPEED As Integer = 217
    Private Const pumpSeal As Integer = 218
    Private Const pumpSteadyStatePumpCrv As Integer = 219
    Private Const pumpTRANSIENTMODEL As Integer = 220
    Private Const pumpVisCorrection As Integer = 221

    ''' <summary>
    ''' Writes the headers for one parameter, starting at column GridCol + 1, and leaves GridCol on
    ''' the last column written. If ParamNum matches no Case, nothing is written and GridCol is
    ''' returned unchanged. That lets the caller pass parameters that have no columns in this grid.
    ''' The method never sets .Row, so the text goes into whichever row the caller made current. The
    ''' caller must select the header row before the first call.
    ''' </summary>
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
        ' When EXE_Mode is False, no handler is installed, and an error from the grid or a helper
        ' goes up to the caller. When it is True, a failing statement is skipped and the next one
        ' runs. GridCol can then still move past a column whose text or alignment was not applied,
        ' so later columns keep their positions.
        If EXE_Mode Then On Error Resume Next

        With LocalGrid
            ' Columns are claimed in the same pattern in every branch: increment GridCol, make it
            ' the current column, write the header, then apply alignment. Because GridCol is
            ' incremented before it is used, a caller starting from 0 gets its first header in
            ' column 1. Most headers use vbCrLf to split the text over two lines.
            Select Case ParamNum '== Lines 102 to 118 =========
            '== Lines 117 to 134  =========
                Case pumpPUMP_TYPE
                    ' Each column gets two alignments. The first is LeftBottom for text-like
                    ' values and RightBottom for numeric ones. The second is CenterTop on every
                    ' call in this method. Row 1 is passed to the helper here.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Comp./Fan" & vbCrLf & "Type"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' This case uses two columns, value then units, and a third Flow Type column only
                ' in settling slurry mode. Starting from GridCol = 4, settling mode fills columns
                ' 5, 6 and 7 and returns 7. Any other mode fills 5 and 6 and returns 6.
                Case pumpDESIGN_FLOW_RATE
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Design Flow" & vbCrLf & "Rate"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Design Flow" & vbCrLf & "Rate Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    ' The Flow Type column is checked against SlurryMode each time the method is
                    ' called. The caller's data rows must use the same test, or every later column
                    ' will be off by one.
                    If SlurryMode = slurrymodeEnum.slurrymodeSettling Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Flow" & vbCrLf & "Type"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                ' This case and eModeDia.cpConstraints use the eModeDia member directly and have
                ' no pump constant.
                Case eModeDia.cpCurConfig
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Current" & vbCrLf & "Configuration"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' The independent/dependent variable pair uses four columns: value, units, value,
                ' units. All four, including both units columns, use RightBottom alignment.
                Case pumpCIV
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Independent" & vbCrLf & "Variable"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Ind. Variable" & vbCrLf & "Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    .Text = "Dependent" & vbCrLf & "Variable"
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Dep. Variable" & vbCrLf & "Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' Reference density uses two columns: a right-aligned value, then left-aligned
                ' units.
                Case pumpREF_DENSITY
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reference" & vbCrLf & "Density"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reference" & vbCrLf & "Density Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' The compressor/fan curve uses five right-aligned columns, one for each constant,
                ' a to e. Starting from GridCol = 0, it fills columns 1 to 5 and returns 5.
                Case pumpC
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Comp./Fan Curve" & vbCrLf & "Constant a"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Comp./Fan Curve" & vbCrLf & "Constant b"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Comp./Fan Curve" & vbCrLf & "Constant c"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Comp./Fan Curve" & vbCrLf & "Constant d"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Comp./Fan Curve" & vbCrLf & "Constant e"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' The efficiency curve uses the same five-column layout, constants a to e, so the
                ' two curve groups stay the same width.
                Case pumpEFF_CURVE
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Efficiency Curve" & vbCrLf & "Constant a"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Efficiency Curve" & vbCrLf & "Constant b"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Efficiency Curve" & vbCrLf & "Constant c"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Efficiency Curve" & vbCrLf & "Constant d"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Efficiency Curve" & vbCrLf & "Constant e"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

            '== Lines 151 to 168  =========
                Case pumpADD_PRESS_TYPE
                    ' Added pressure type is a single text column, left-aligned.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Added Press." & vbCrLf & "Type"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

            '== Lines 169 to 186  =========
                Case pumpRUNOUT_FLOW_RATE
                    ' Runout flow rate uses a value column and then a units column, like design
                    ' flow. It never adds the slurry Flow Type column.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Runout Flow" & vbCrLf & "Rate"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Runout Flow" & vbCrLf & "Rate Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' Speed is a single column with a one-line header and no units column.
                Case pumpSPEED
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Speed"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' The control value uses up to four columns in this order: value, units, an
                ' optional Flow Type, then Control Type. Starting from GridCol = 10, settling
                ' slurry mode fills 11 to 14. Any other mode fills 11 to 13, and Control Type
                ' moves left to column 13.
                Case pumpCONTROL_VALUE
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Control" & vbCrLf & "Value"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Control" & vbCrLf & "Value Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    ' This settling-mode check comes between the units and Control Type columns.
                    ' Moving it would change where Control Type lands for each slurry mode.
                    If SlurryMode = slurrymodeEnum.slurrymodeSettling Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Flow" & vbCrLf & "Type"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Control" & vbCrLf & "Type"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' This flag column is the only one here with CenterBottom as its first alignment.
                Case pumpCONTROL_ACTIVE
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Control When" & vbCrLf & "Exceeded Only"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)
            '== Lines 196 to 207  =========
                '== Lines 196, 898 to 899 =========
                Case pumpHEAT
                    ' Heat added to fluid uses a value column and a units column.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Heat Added" & vbCrLf & "To Fluid"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Heat Added" & vbCrLf & "Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' Viscosity correction is one right-aligned column.
                Case pumpVisCorrection
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Viscosity" & vbCrLf & "Correction"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' Compression process is one column. It is right-aligned, even though its header
                ' names a choice rather than a number.
                Case pumpCOMPRESSION_PROCESS
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Compression" & vbCrLf & "Process"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' Shaft size uses a value column and a units column.
                Case pumpSHAFT_SIZE
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Shaft" & vbCrLf & "Size"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Shaft" & vbCrLf & "Size Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' The impeller diameter group uses three columns: maximum, minimum, and one units
                ' column shared by both.
                Case pumpMAX_DIAMETER
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Max Impeller" & vbCrLf & "Diameter"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Min Impeller" & vbCrLf & "Diameter"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Max/Min Impeller" & vbCrLf & "Diameter Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' Seal drag uses three columns: a left-aligned current selection, a right-aligned
                ' value, and left-aligned units.
                Case pumpSeal
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Current" & vbCrLf & "Seal Drag"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Seal" & vbCrLf & "Drag"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Seal Drag" & vbCrLf & "Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' The NPSH reference elevation uses a value column and a units column.
                Case pumpNPSH_REF_ELEV
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "NPSH Ref." & vbCrLf & "Elevation"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "NPSH Ref." & vbCrLf & "Elev. Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

            '== Lines 236 to 252  =========
                Case pumpNUMBER
                    ' Number of pumps is a single right-aligned column.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Number Of" & vbCrLf & "Pumps"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' Impeller ratio is a single right-aligned column.
                Case pumpImpellerRATIO
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Impeller" & vbCrLf & "Ratio"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' Sizing level is a single left-aligned column.
                Case pumpSIZING
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Sizing" & vbCrLf & "Level"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' Pump list is a single left-aligned column.
                Case pumpPLIST
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Pump" & vbCrLf & "List"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' Constraints is a single column with a one-line header.
                Case eModeDia.cpConstraints
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Constraints"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

            '== Lines 268 to 273  =========
                Case pumpSHOW_FIRST_TRANSIENT
                    ' Transient parameters add a column only when ShowTransientFeatures() returns
                    ' True at the time of the call. Otherwise GridCol is returned unchanged and
                    ' the next parameter takes the column. The data-loading code must use the same
                    ' test to stay aligned.
                    If ShowTransientFeatures() Then 'TRANWARMSTART
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First Transient" & vbCrLf & "Data Exists"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                ' The second transient flag follows the same rule as the first: no column unless
                ' transient features are shown.
                Case pumpSHOW_SECOND_TRANSIENT
                    If ShowTransientFeatures() Then 'TRANWARMSTART
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second Transient" & vbCrLf & "Data Exists"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If

            '== Lines 276 to 279  =========
                Case pumpFIRST_EVENT_PTR
                    ' The first event pointer column is also gated by ShowTransientFeatures().
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First" & vbCrLf & "Event"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                ' The second event pointer column is gated the same way as the first.
                Case pumpSECOND_EVENT_PTR
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second" & vbCrLf & "Event"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                ' The absolute transient data column appears only when transient features are
                ' shown.
                Case pumpABSOLUTE_DATA
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Absolute" & vbCrLf & "Transient Data"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                ' The special-condition parameter is the first constant defined, but its header
                ' goes wherever the caller's order places it. It is also gated on transient
                ' features.
                Case pumpSPECIAL_CONDITION 'TRANWARMSTART
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Special Condition"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                ' The repeat-transient column appears only when transient features are shown.
                Case pumpREPEAT
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Repeat" & vbCrLf & "Transient"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                ' The transient start column is the last of the transient group gated by
                ' ShowTransientFeatures().
                Case pumpTransientStart
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Start"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
            '== Lines 239 to 245  =========
                Case pumpNOMINAL_EFF
                    ' Nominal efficiency uses a value column and a units column.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Nominal" & vbCrLf & "Efficiency"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Nominal" & vbCrLf & "Eff. Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' Nominal NPSH uses a value column and a units column.
                Case pumpNOMINAL_NPSH
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Nominal" & vbCrLf & "NPSH"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Nominal" & vbCrLf & "NPSH Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' The check valve column is one right-aligned column.
                Case pumpCHECK
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Check" & vbCrLf & "Valve"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

            '===== Submerged Pump Press/Temp
                Case pumpSUBMERGED_INLET_PRESSURE
                    ' The submerged pump uses two columns for pressure. It adds two more for
                    ' temperature only when IsHeatTransferModeled() returns True. Starting from
                    ' GridCol = 20, it returns 24 with heat transfer and 22 without.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Submerged Pump" & vbCrLf & "Pressure"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Submerged Pump" & vbCrLf & "Pressure Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    ' The temperature value and units are added together or not at all, so the
                    ' column count grows by two or stays the same.
                    If IsHeatTransferModeled() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Submerged Pump" & vbCrLf & "Temperature"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Submerged Pump" & vbCrLf & "Temperature Units"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If

            '== Lines 250 to 251  =========
                Case pumpBACKWARD
                    ' Backwards rotation is one right-aligned column.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Backwards Rotation" & vbCrLf & "Allowed"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

            '== Lines 191,196 to 207 =========
                Case pumpTRANSIENTMODEL
                    ' Transient model is one right-aligned column. Unlike the earlier transient
                    ' parameters, it is not gated by ShowTransientFeatures().
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Transient" & vbCrLf & "Model"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
            '== Lines 219 to 225  =========
                Case pumpROTATING_INERTIA
                    ' Rotating inertia uses a value column and a units column.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Rotating" & vbCrLf & "Inertia"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Rotating" & vbCrLf & "Inertia Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

            '== Lines 232/235  =========
                Case pumpSYNCHRONOUS_SPEED
                    ' Synchronous speed is a single right-aligned column with no units column.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Synchronous" & vbCrLf & "Speed"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

            '25 four quad data source
            '26 num four quad
            '27 angle type
            '   4 quad
                Case pumpFourQuadrant
                    ' Four-quadrant data uses three columns in a fixed order: data source, number
                    ' of increments, then angle definition.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Four Quad" & vbCrLf & "Data Source"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Number Four Quad" & vbCrLf & "Increments"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Angle" & vbCrLf & "Definition"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
            '== Lines 282/288  =========
                Case pumpSteadyStatePumpCrv
                    ' The steady-state pump curve is one right-aligned column.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Steady State" & vbCrLf & "Pump Curve"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

            '== Lines 282/288  =========
                Case pumpDERATEMETHOD
                    ' With SSLEnabled, the de-rate method uses four columns: method, impeller
                    ' size, impeller size units and percent fines. Without it, only the method
                    ' column is written. Starting from GridCol = 30, it returns 34 when SSLEnabled
                    ' is True and 31 when it is False. The method column comes first in both
                    ' cases, so its position does not depend on the flag.
                    If SSLEnabled Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "De-Rate" & vbCrLf & "Method"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Impeller" & vbCrLf & "Size"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Impeller" & vbCrLf & "Size Units"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Percent" & vbCrLf & "Fines"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    Else
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "De-Rate" & vbCrLf & "Method"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                ' The user CH, CQ and CE columns, and efficiency de-rating, exist only when
                ' SSLEnabled is True. Otherwise they add no column and GridCol is returned
                ' unchanged.
                Case pumpUSER_Cdy_Head
                    If SSLEnabled Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "User CH"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                ' Like the head column, the user flow column is added only when SSLEnabled is
                ' True.
                Case pumpUSER_Cdy_Flow
                    If SSLEnabled Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "User CQ"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                ' Like the head column, the user efficiency column is added only when SSLEnabled
                ' is True.
                Case pumpUSER_Cdy_Eff
                    If SSLEnabled Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "User CE"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                ' Efficiency de-rating is the last column in this group that depends on
                ' SSLEnabled.
                Case pumpEFF_ADJ_METHOD
                    If SSLEnabled Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Efficiency" & vbCrLf & "De-Rating"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
            '== Line 298 NOT CURRENTLY USED =========

            'A1.0
            '== Line 291, 308 =========
                Case pumpMinReqSpeed    '291
                    ' Minimum speed is a single right-aligned column with no units column.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Mimimum" & vbCrLf & "Speed"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
            '== Line 309 =========
                Case pumpCommonPipeGroupName
                    ' The common piping group name is one column. It is right-aligned, even though
                    ' it holds a name.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Common Piping" & vbCrLf & "Group Name"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

            '== Lines 321 to 326, 333 =========
                Case pumpPOR_SOURCE 'Default="none"     '337
                    ' The POR settings use three columns: source, lower bound, then upper bound.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "POR" & vbCrLf & "Source"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "POR" & vbCrLf & "Lower"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "POR" & vbCrLf & "Upper"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

            '== Lines 344 to 349, 340,342 =========
                Case pumpAORFlowUnits '344
                    ' The AOR settings use five columns: the flow units first, then lower at 100%,
                    ' lower at minimum, upper at 100% and upper at minimum. Starting from GridCol
                    ' = 40, this case fills columns 41 to 45 and returns 45.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "AOR" & vbCrLf & "Flow Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "AOR Lower" & vbCrLf & "at 100%"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "AOR Lower" & vbCrLf & "at Min"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "AOR Upper" & vbCrLf & "at 100%"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "AOR Upper" & vbCrLf & "at Min"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
            End Select
        End With
    End Sub

End Class
