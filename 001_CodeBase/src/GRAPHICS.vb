' Builds the visual report, a copy of the workspace diagram whose pipes and junctions cannot be
' moved or selected, with text labels that show chosen parameters, a legend and a title. All
' report options live in the module-wide VisualOutput structure. DisplayVisualReport copies the
' diagram, LoadVRLabCtrls gives each object a label up to MaxVRImages, and LocateVRText fills each
' label through VRObjImgCtrl and MakePipeVRStr or MakeJctVRStr before LocateOtherVRText writes the
' legend. Several routines take an object as one signed index, negative for a pipe and positive
' for a junction, and CurrentVRImage (0 to 2, or -1 once cleared) picks which row of each
' per-image options array applies. The module also copies chart data to the clipboard, draws
' curves and raw data on charts, converts twips and pixels, and ColorMapInfo colours workspace
' pipes by value bands.
Option Compare Text
Option Explicit On

Imports C1.Win.C1List
Imports System.Windows.Forms.Application
Imports Northwoods.Go
Imports System.Drawing.Drawing2D
Imports EGIS.ShapeFileLib


Module GRAPHICS

    Friend CurrentDPI As Integer

    'used for pipe profile parameters
    Public Structure PipeProfileParameterInfo
        Public Description As String
        ''' <summary>
        ''' Output parameter IDs read at the pipe inlet and the outlet; LoadPipeProfileParameters
        ''' gives both the same ID when the parameter has a single value per pipe.
        ''' </summary>
        Public InletPipeOutputType As Integer
        Public OutletPipeOutputType As Integer
    End Structure

    'Structure for Graph Style parameters
    Public Structure GraphStyleType
        Public BackgroundColor As Color
        Public GraphLineThickness() As Integer  'This is a value between 1 and 5.
        Public GraphLineColor() As Color
        Public Palette As Integer

        ''' <summary>
        ''' Sizes both arrays to indices 0 to 50; a new structure holds Nothing in them, so this
        ''' must run before either array is read.
        ''' </summary>
        Public Sub Initialize()
            ReDim GraphLineThickness(50)    'lists 1-50
            ReDim GraphLineColor(50)
        End Sub
    End Structure

    ''' <summary>
    ''' Filled by LoadPipeProfileParameters; the slots are 0-based, so valid indices run from 0 to
    ''' NumPipeProfileParameters - 1.
    ''' </summary>
    Public NumPipeProfileParameters As Integer
    Public PipeProfileParameters() As PipeProfileParameterInfo

    ''' <summary>
    ''' New on a Structure only gives its default value, so its arrays stay Nothing until Initialize
    ''' is called.
    ''' </summary>
    Public GraphPreference As New GRAPHICS.GraphStyleType

    ''' <summary>
    ''' Every per-image array has a first dimension of 0 to 2, one row per report image (0 input, 1
    ''' steady output, 2 transient output, as VRModeEnum orders them), and the row used at run time
    ''' is CurrentVRImage.
    ''' </summary>
    Public Structure VisualPrefInfo 'Visual Report options
        ''' <summary>
        ''' These flags are Integer but are set from Boolean True, so an on flag holds -1; the code
        ''' tests them with = True, = -1 or as a plain truth value, and any nonzero value counts as
        ''' on in the last case.
        ''' </summary>
        Public ShowTitle As Integer
        Public ShowFilename As Integer
        Public ShowScenarioName As Integer
        Public ShowComment As Integer
        Public ShowTime As Integer
        Public Font As System.Drawing.Font
        Public TitleFont As System.Drawing.Font 'Title, Filename, Scenario, Comment, and Time
        Public LegendFont As System.Drawing.Font 'legend font for VR colormap
        ''' <summary>
        ''' Title and legend positions on the report; ResetVRSettings sets them to -1, and
        ''' DisplayVisualReport copies them onto the title label and the legend at the end of each
        ''' rebuild.
        ''' </summary>
        Public VRTitleX As Single
        Public VRTitleY As Single
        Public VRLegendX As Single
        Public VRLegendY As Single
        Public ShowUnits As Integer
        Public ShowOnFirstPipe As Integer
        Public UseClosedSymbols As Integer
        Public UseClosedStyle As Integer 'For dash style for closed pipe icons
        Public VRShowLinkedPipes As Integer
        ''' <summary>
        ''' Digit count that every label value passes to FormattedNumber; for parameter 89 it also
        ''' sets how many mantissa digits the scientific format shows.
        ''' </summary>
        Public Digits As Integer
        Public ShowBackgroundPicture As Integer
        ''' <summary>The report's background colour; Empty for none, when titles keep their own colour.</summary>
        Public VRBackColor As Color
        Public ShowGrid As Integer
        ''' <summary>
        ''' Bit flags read with GetBit: bit 1 turns on pipe colouring on the report copy, bit 2
        ''' makes VRObjImgCtrl colour pipe label text, and bit 3 adds the colour section to the
        ''' legend.
        ''' </summary>
        Public VRColorMapOptions As Integer
        ''' <summary>
        ''' Band count per image. Band j of image i sits at (i, j) in VRColorMapValue,
        ''' VRColorMapOper and VRColorMapColor, with j starting at 1, so column 0 is never read.
        ''' </summary>
        Public VRColorMaps() As Integer
        ''' <summary>
        ''' Parameter ID the colour map reads for each image; for image 2 its sign picks the
        ''' transient minimum (negative) or maximum, which the legend shows as Min or Max.
        ''' </summary>
        Public VRColorMapParam() As Integer
        Public VRColorMapUnits() As String
        ''' <summary>
        ''' A value of -1 makes GetColorMapColor compare the absolute value of the parameter.
        ''' </summary>
        Public VRColorMapAbs() As Integer
        Public VRColorMapValue(,) As Single
        ''' <summary>
        ''' Operator codes 0 to 4 mean &lt;, &lt;=, =, &gt;=, &gt;, in the same order as
        ''' ColorMapInfo.Operators.
        ''' </summary>
        Public VRColorMapOper(,) As Integer
        ''' <summary>
        ''' Colours are held as OLE colour integers and turned back into colours with
        ''' ColorTranslator.FromOle.
        ''' </summary>
        Public VRColorMapColor(,) As Integer 'for object label colors
        ''' <summary>
        ''' For image 1, a value of 1 makes CompareVRParamToOutput skip its check. A value of 0
        ''' makes label and legend code use the stored PipeUnits and JctUnits instead of the current
        ''' output units.
        ''' </summary>
        Public VRParamFilter() As Integer 'for figuring out what the VisualOutput icon columns mean
        ''' <summary>
        ''' Count of chosen parameters per image. The IDs sit in columns 1 to that count of
        ''' PipeParameters or JctParameters, and their units sit at the same position in PipeUnits
        ''' or JctUnits.
        ''' </summary>
        Public NumPipeParams() As Integer
        Public NumJctParams() As Integer
        ''' <summary>
        ''' Pipe parameter IDs per image; for image 2 a negative ID asks for the transient minimum
        ''' and a positive one for the maximum.
        ''' </summary>
        Public PipeParameters(,) As Integer
        Public PipeUnits(,) As String
        Public JctParameters(,) As Integer
        Public JctUnits(,) As String
        ''' <summary>
        ''' MaxVRImages caps how many objects get their own draggable label (ResetVRSettings sets
        ''' 9999). NumVRImages is how many LoadVRLabCtrls made, and CurrentVRImage is the active
        ''' image, -1 after ClearVR.
        ''' </summary>
        Public MaxVRImages As Integer
        Public NumVRImages As Integer
        Public CurrentVRImage As Integer
        Public AutoRefresh As Integer

        ''' <summary>
        ''' Allocates every array at its fixed size and resets the three fonts, so any values
        ''' already held are lost. Widths 167 and 66 match the highest parameter IDs
        ''' LocateOtherVRText accepts. The colour map arrays start with one band column, which
        ''' CopyMeFrom widens.
        ''' </summary>
        Public Sub Initialize()
            ReDim VRColorMaps(2)
            ReDim VRColorMapParam(2)
            ReDim VRColorMapUnits(2)
            ReDim VRColorMapAbs(2)
            ReDim VRColorMapValue(2, 1)
            ReDim VRColorMapOper(2, 1)
            ReDim VRColorMapColor(2, 1)
            ReDim VRParamFilter(2)
            ReDim NumPipeParams(2)
            ReDim NumJctParams(2)
            ReDim PipeParameters(2, 167)
            ReDim PipeUnits(2, 167)
            ReDim JctParameters(2, 66)
            ReDim JctUnits(2, 66)
            ' The fonts come from defaultfont, the 8.5 point Arial declared below in the module;
            ' TitleFont and LegendFont take its family at 14 and 12 points.
            Font = defaultfont
            TitleFont = New Font(defaultfont.FontFamily, 14)
            LegendFont = New Font(defaultfont.FontFamily, 12)
        End Sub

        ''' <summary>
        ''' Turns this structure into an independent copy of OtherVisualOpt. Initialize gives it
        ''' fresh arrays first, so the element loops below fill new arrays instead of sharing the
        ''' source's. The three Font objects are still shared references. The source's arrays must
        ''' already be allocated, since they are read directly.
        ''' </summary>
        Public Sub CopyMeFrom(ByVal OtherVisualOpt As VisualPrefInfo)
            Dim I, J, NewMaxCount As Integer
            'copy tags:
            Initialize()
            ShowTitle = OtherVisualOpt.ShowTitle
            ShowFilename = OtherVisualOpt.ShowFilename
            ShowScenarioName = OtherVisualOpt.ShowScenarioName
            ShowComment = OtherVisualOpt.ShowComment
            ShowTime = OtherVisualOpt.ShowTime
            Font = OtherVisualOpt.Font
            TitleFont = OtherVisualOpt.TitleFont
            LegendFont = OtherVisualOpt.LegendFont
            VRTitleX = OtherVisualOpt.VRTitleX
            VRTitleY = OtherVisualOpt.VRTitleY
            VRLegendX = OtherVisualOpt.VRLegendX
            VRLegendY = OtherVisualOpt.VRLegendY
            ShowUnits = OtherVisualOpt.ShowUnits
            ShowOnFirstPipe = OtherVisualOpt.ShowOnFirstPipe
            UseClosedSymbols = OtherVisualOpt.UseClosedSymbols
            UseClosedStyle = OtherVisualOpt.UseClosedStyle
            VRShowLinkedPipes = OtherVisualOpt.VRShowLinkedPipes
            Digits = OtherVisualOpt.Digits
            ShowBackgroundPicture = OtherVisualOpt.ShowBackgroundPicture 'used
            VRBackColor = OtherVisualOpt.VRBackColor
            ShowGrid = OtherVisualOpt.ShowGrid
            VRColorMapOptions = OtherVisualOpt.VRColorMapOptions
            ' The colour map arrays are sized to the largest band count of the three images, at
            ' least 1, so every image's bands fit. Example: counts 3, 0 and 5 give columns 0 to 5,
            ' and each image copies columns 1 to 5, including whatever the source holds past its
            ' own count.
            NewMaxCount = CInt(CommonNumbers.Maximum(OtherVisualOpt.VRColorMaps(0), OtherVisualOpt.VRColorMaps(1)))
            NewMaxCount = CInt(CommonNumbers.Maximum(NewMaxCount, OtherVisualOpt.VRColorMaps(2)))
            If NewMaxCount < 1 Then NewMaxCount = 1
            ReDim VRColorMapValue(2, NewMaxCount)
            ReDim VRColorMapOper(2, NewMaxCount)
            ReDim VRColorMapColor(2, NewMaxCount)
            For I = 0 To 2
                VRColorMaps(I) = OtherVisualOpt.VRColorMaps(I)
                VRColorMapParam(I) = OtherVisualOpt.VRColorMapParam(I)
                VRColorMapUnits(I) = OtherVisualOpt.VRColorMapUnits(I)
                VRColorMapAbs(I) = OtherVisualOpt.VRColorMapAbs(I)
                For J = 1 To NewMaxCount
                    VRColorMapValue(I, J) = OtherVisualOpt.VRColorMapValue(I, J)
                    VRColorMapOper(I, J) = OtherVisualOpt.VRColorMapOper(I, J)
                    VRColorMapColor(I, J) = OtherVisualOpt.VRColorMapColor(I, J)
                Next J
                VRParamFilter(I) = OtherVisualOpt.VRParamFilter(I)
                NumPipeParams(I) = OtherVisualOpt.NumPipeParams(I)
                NumJctParams(I) = OtherVisualOpt.NumJctParams(I)
                ' Copies the full fixed widths, 0 to 167 and 0 to 66, not just the used count, so
                ' unused slots come across as well.
                For J = 0 To 167
                    PipeParameters(I, J) = OtherVisualOpt.PipeParameters(I, J)
                    PipeUnits(I, J) = OtherVisualOpt.PipeUnits(I, J)
                Next J
                For J = 0 To 66
                    JctParameters(I, J) = OtherVisualOpt.JctParameters(I, J)
                    JctUnits(I, J) = OtherVisualOpt.JctUnits(I, J)
                Next J
            Next I
            MaxVRImages = OtherVisualOpt.MaxVRImages
            NumVRImages = OtherVisualOpt.NumVRImages
            CurrentVRImage = OtherVisualOpt.CurrentVRImage
            AutoRefresh = OtherVisualOpt.AutoRefresh
        End Sub

    End Structure

    '8.5pt Arial font to use for the default
    Private defaultfont As Font = New Font("Arial", 8.5)

    ''' <summary>
    ''' Shared by every report routine in this module; ResetVRSettings or CopyMeFrom must fill it
    ''' before the report code reads its arrays.
    ''' </summary>
    Public VisualOutput As VisualPrefInfo

    ' The input parameters of the pipe and junction output lists (their IDs in PipeOutputParams
    ' and JctOutputParams, see OUTPUT) whose units the visual report looks up.
    Friend Enum PipeInputID
        ''' <summary>
        ''' These values are the IDs that the Select Case blocks in ChkInUnits and GetPipeInUnits
        ''' test.
        ''' </summary>
        Length = 102
        IDdiameter = 103
        RoughnessHeight = 105
        AmbientTemperature = 107
    End Enum

    ''' <summary>
    ''' JctInputID.Elevation and JctOutputID.Elevation are both 36, so the two-value Case in
    ''' ChkInUnits matches a single ID.
    ''' </summary>
    Friend Enum JctInputID
        Elevation = 36
    End Enum

    Friend Enum JctOutputID
        Elevation = 36
    End Enum

    ''' <summary>
    ''' Member order gives 0, 1 and 2, the image numbers used as the first index of the
    ''' VisualPrefInfo arrays.
    ''' </summary>
    Public Enum VRModeEnum
        ModeInput
        ModeSteadyOutput
        ModeTransientOutput
    End Enum

    Public NumSetTitles(0) As String
    Friend NumSetTitlesVisible() As Boolean

    ''' <summary>
    ''' Walks every pipe and then every junction and returns to its default location any workspace
    ''' label whose absolute position has a negative X or Y, through UpdateLabel or UpdateJctLabel
    ''' with True. Example: a label at (-5, 40) is reset, while one at (0, 40) is kept.
    ''' </summary>
    Public Sub CheckOutOfBoundsWSLabels()
        Dim JI As Integer
        Dim IsOutOfBounds As Boolean
        Dim Lb As CPipe

        For JI = 1 To GlobalMod.MaxPipeIndex
            Lb = GlobalMod.PipeObj(JI)
            IsOutOfBounds = False
            If Lb.AbsoluteLabelX < 0 Or Lb.AbsoluteLabelY < 0 Then
                IsOutOfBounds = True
            End If
            If IsOutOfBounds Then
                Lb.WSLabelDefaultLocation = True
                Lb.UpdateLabel(True)
            End If
            Lb = Nothing
        Next

        For JI = 1 To GlobalMod.MaxJctIndex
            Dim Jb As CJctCommon = GlobalMod.JctObj(JI)
            IsOutOfBounds = False
            If Jb.AbsoluteLabelX < 0 Or Jb.AbsoluteLabelY < 0 Then
                IsOutOfBounds = True
            End If
            If IsOutOfBounds Then
                Jb.WSLabelDefaultLocation = True
                Jb.UpdateJctLabel(True)
            End If
            Jb = Nothing
        Next
    End Sub

    Public Sub CompareVRParamToOutput()

        'Compares the visual report parameters to the output parameters and removes any nonexistent ones.
        'This could happen if the model was upgraded when certain parameters are not output for the older version.

        Dim EI As Integer
        Dim TI As Integer
        Dim NewIndex As Integer
        Dim ParamFound As Boolean
        Dim OutType As Integer
        Dim DeleteParam As Boolean

        ' In EXE mode any error is skipped and the next line runs, so a bad index leaves the lists
        ' partly updated instead of stopping the routine.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        ' Only image 1 (steady output) is checked. A filter of 1 there means labels take the
        ' output's own units, so the stored units need no check.
        If VisualOutput.VRParamFilter(1) = 1 Then Exit Sub

        'Pipe Params
        DeleteParam = False
        For TI = 1 To VisualOutput.NumPipeParams(1)
            OutType = VisualOutput.PipeParameters(1, TI)
            NewIndex = 0
            ParamFound = False

            ' Scans the output display order for entries with this ID, and NewIndex keeps the
            ' first match. A match is accepted at once when the parameter has no units, or when
            ' that entry's units equal the stored ones, so a later entry with the same ID and
            ' matching units still wins.
            For EI = 1 To OutputData.NumPipeParamsUsed
                If OutputData.DisplayOrderPipe(EI).ParamID = OutType Then
                    If NewIndex = 0 Then NewIndex = EI
                    If Not PipeOutputParams(OutType).UsesUnits Then
                        'if parameter does not use units, then make sure output param order exists
                        ParamFound = True
                        Exit For
                    End If
                    If OutputData.DisplayOrderPipe(EI).OutputDisplayUnits = VisualOutput.PipeUnits(1, TI) Then
                        ParamFound = True
                        Exit For
                    End If
                End If
            Next EI

            ' There are three outcomes. If the ID is absent from the output, the slot is marked -1
            ' for removal. If the ID is present but no entry has the stored units, the first
            ' entry's units are adopted. Otherwise both are kept. Example: stored units A, output
            ' lists the ID with units B and then C, so the units become B.
            If Not ParamFound And NewIndex = 0 Then
                DeleteParam = True
                VisualOutput.PipeParameters(1, TI) = -1
            ElseIf Not ParamFound Then
                VisualOutput.PipeUnits(1, TI) = OutputData.DisplayOrderPipe(NewIndex).OutputDisplayUnits
            End If 'param or units not found but param was output
        Next TI

        ' Compacts the list in one pass, shifting each kept entry left by the number removed
        ' before it. Example: IDs 5, -1, 7, -1, 9 become 5, 7, 9 and the count drops from 5 to 3;
        ' slots past the new count keep old values that the count hides.
        If DeleteParam Then
            Dim RemoveCount As Integer = 0
            For TI = 1 To VisualOutput.NumPipeParams(1)
                If VisualOutput.PipeParameters(1, TI) < 0 Then
                    RemoveCount += 1
                ElseIf RemoveCount > 0 Then
                    VisualOutput.PipeParameters(1, TI - RemoveCount) = VisualOutput.PipeParameters(1, TI)
                    VisualOutput.PipeUnits(1, TI - RemoveCount) = VisualOutput.PipeUnits(1, TI)
                End If
            Next TI
            VisualOutput.NumPipeParams(1) -= RemoveCount
        End If

        'Junc Params
        DeleteParam = False
        ' Same check and compaction for the junction parameters of image 1, this time against the
        ' junction output display order.
        For TI = 1 To VisualOutput.NumJctParams(1)
            OutType = VisualOutput.JctParameters(1, TI)
            NewIndex = 0
            ParamFound = False

            For EI = 1 To OutputData.NumJctParamsUsed
                If OutputData.DisplayOrderJct(EI).ParamID = OutType Then
                    If NewIndex = 0 Then NewIndex = EI
                    If Not JctOutputParams(OutType).UsesUnits Then
                        'if parameter does not use units, then make sure output param order exists
                        ParamFound = True
                        Exit For
                    End If
                    If OutputData.DisplayOrderJct(EI).OutputDisplayUnits = VisualOutput.JctUnits(1, TI) Then
                        ParamFound = True
                        Exit For
                    End If
                End If
            Next EI

            If Not ParamFound And NewIndex = 0 Then
                DeleteParam = True
                VisualOutput.JctParameters(1, TI) = -1
            ElseIf Not ParamFound Then
                VisualOutput.JctUnits(1, TI) = OutputData.DisplayOrderJct(NewIndex).OutputDisplayUnits
            End If 'param or units not found but param was output
        Next TI

        If DeleteParam Then
            Dim RemoveCount As Integer = 0
            For TI = 1 To VisualOutput.NumJctParams(1)
                If VisualOutput.JctParameters(1, TI) < 0 Then
                    RemoveCount += 1
                ElseIf RemoveCount > 0 Then
                    VisualOutput.JctParameters(1, TI - RemoveCount) = VisualOutput.JctParameters(1, TI)
                    VisualOutput.JctUnits(1, TI - RemoveCount) = VisualOutput.JctUnits(1, TI)
                End If
            Next TI
            VisualOutput.NumJctParams(1) -= RemoveCount
        End If

    End Sub

    ''' <summary>
    ''' Fills the fixed table of 24 profile parameters. The With blocks are not in index order, but
    ''' each slot 0 to 23 is assigned exactly once, so the array index, not the order of the code,
    ''' sets the list order.
    ''' </summary>
    Public Sub LoadPipeProfileParameters()

        If GlobalMod.EXE_Mode Then On Error Resume Next

        ' ReDim to 23 gives 24 slots, matching the count; adding a parameter means raising both
        ' the count and the highest slot written.
        NumPipeProfileParameters = 24
        ReDim PipeProfileParameters(NumPipeProfileParameters - 1)

        With PipeProfileParameters(0)
            .Description = "Compressibility Factor"
            .InletPipeOutputType = 93
            .OutletPipeOutputType = 94
        End With
        With PipeProfileParameters(1)
            .Description = "Conductivity Thermal"
            .InletPipeOutputType = 62
            .OutletPipeOutputType = 63
        End With
        With PipeProfileParameters(2)
            .Description = "Convection Coefficient Inside Pipe"
            .InletPipeOutputType = 80
            .OutletPipeOutputType = 80
        End With
        With PipeProfileParameters(3)
            .Description = "Convection Coefficient Overall"
            .InletPipeOutputType = 81
            .OutletPipeOutputType = 81
        End With
        With PipeProfileParameters(4)
            .Description = "Density Stagnation"
            .InletPipeOutputType = 53
            .OutletPipeOutputType = 54
        End With
        With PipeProfileParameters(5)
            .Description = "Density Static"
            .InletPipeOutputType = 50
            .OutletPipeOutputType = 51
        End With
        With PipeProfileParameters(6)
            .Description = "Enthalpy Stagnation"
            .InletPipeOutputType = 42
            .OutletPipeOutputType = 43
        End With
        With PipeProfileParameters(7)
            .Description = "Enthalpy Static"
            .InletPipeOutputType = 39
            .OutletPipeOutputType = 40
        End With
        With PipeProfileParameters(8)
            .Description = "Friction Factor"
            .InletPipeOutputType = 86
            .OutletPipeOutputType = 86
        End With
        With PipeProfileParameters(9)
            .Description = "Mach Number"
            .InletPipeOutputType = 83
            .OutletPipeOutputType = 84
        End With
        With PipeProfileParameters(11)
            .Description = "Pressure Stagnation"
            .InletPipeOutputType = 11
            .OutletPipeOutputType = 12
        End With
        With PipeProfileParameters(12)
            .Description = "Pressure Static"
            .InletPipeOutputType = 8
            .OutletPipeOutputType = 9
        End With
        With PipeProfileParameters(13)
            .Description = "Reynolds Number"
            .InletPipeOutputType = 87
            .OutletPipeOutputType = 88
        End With
        With PipeProfileParameters(19)
            .Description = "Velocity Sonic"
            .InletPipeOutputType = 75
            .OutletPipeOutputType = 76
        End With
        With PipeProfileParameters(14)
            .Description = "Specific Heat Constant Pressure"
            .InletPipeOutputType = 65
            .OutletPipeOutputType = 66
        End With
        With PipeProfileParameters(15)
            .Description = "Temperature Stagnation"
            .InletPipeOutputType = 35
            .OutletPipeOutputType = 36
        End With
        With PipeProfileParameters(16)
            .Description = "Temperature Static"
            .InletPipeOutputType = 32
            .OutletPipeOutputType = 33
        End With
        With PipeProfileParameters(18)
            .Description = "Velocity"
            .InletPipeOutputType = 5
            .OutletPipeOutputType = 6
        End With
        With PipeProfileParameters(20)
            .Description = "Viscosity"
            .InletPipeOutputType = 59
            .OutletPipeOutputType = 60
        End With
        With PipeProfileParameters(21)
            .Description = "Volumetric Flow Rate"
            .InletPipeOutputType = 1
            .OutletPipeOutputType = 2
        End With
        With PipeProfileParameters(17)
            .Description = "Temperature Wall"
            .InletPipeOutputType = 71
            .OutletPipeOutputType = 72
        End With
        With PipeProfileParameters(23)
            .Description = "Temperature Outer Surface"
            .InletPipeOutputType = 165
            .OutletPipeOutputType = 166
        End With
        With PipeProfileParameters(10)
            .Description = "Mass Flow Rate"
            .InletPipeOutputType = 4
            .OutletPipeOutputType = 4
        End With
        With PipeProfileParameters(22)
            .Description = "Residence Time"
            .InletPipeOutputType = 128
            .OutletPipeOutputType = 128
        End With

    End Sub

    ''' <summary>
    ''' Opens the C1Chart designer as a dialog form. If that throws, it tries the designer's popup
    ''' menu, and only when both throw does the user get a message. The dialog result is not acted
    ''' on.
    ''' </summary>
    Public Sub CustomizeGraph(ByVal gra As C1.Win.C1Chart.C1Chart)
        'if the C1 designer exists, launch it:
        Try
            If gra.ShowProperties(C1.Win.C1Chart.DesignerDialogEnum.DialogForm) = Windows.Forms.DialogResult.OK Then
            End If
        Catch ex As Exception
            Try
                If gra.ShowProperties(C1.Win.C1Chart.DesignerDialogEnum.PopupMenu) = Windows.Forms.DialogResult.OK Then
                End If
            Catch ex2 As Exception
                MsgBox("There was a problem opening the Detailed Graph Formatting Form", , AFTAppName)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The overload without a chart hands graph formatting to FormGraph.setlabels.
    ''' </summary>
    Public Sub CustomizeGraph()

        FormGraph.setlabels()

    End Sub

    ''' <summary>
    ''' Copies every Group0 series, plus the first Group1 series when overlays exist, to the
    ''' clipboard as tab-separated text, one row per point index.
    ''' </summary>
    ''' <summary>True when the graph holds overlay series (its second chart group, where DrawCurveOnGraph puts overlays).</summary>
    Public Function GraphOverlayDataExists(ByVal LocalGraph As C1.Win.C1Chart.C1Chart) As Boolean
        Return LocalGraph.ChartGroups.Group1.ChartData.SeriesList.Count > 0
    End Function

    ''' <summary>
    ''' Builds a tab-separated table of every Group0 series, plus the first Group1 series when
    ''' overlays exist, and puts it on the clipboard as text. Data is first copied into 1-based
    ''' arrays, one row per series and one column per point, sized to the longest series, then
    ''' written one line per point index.
    ''' </summary>
    Public Sub CopyGraphData(ByRef LocalGraph As C1.Win.C1Chart.C1Chart, Optional ByRef ParentForm As System.Windows.Forms.Form = Nothing)
        Dim XVal() As Single
        Dim YVal() As Single
        Dim XOverlay() As Single
        Dim YOverlay() As Single
        Dim XOverlayData(,) As Single
        Dim YOverlayData(,) As Single
        Dim HasOverlays As Boolean
        Dim DataExists As Boolean
        Dim II, JI, KI, LI As Integer

        If GlobalMod.EXE_Mode Then On Error Resume Next

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        StringObj.Clear()

        With LocalGraph

            ' KI ends as the point count of the longest Group0 series. The overlay series is not
            ' counted, so overlay points past KI are dropped below.
            LI = .ChartGroups.Group0.ChartData.SeriesList.Count
            KI = 0
            For II = 0 To LI - 1
                If .ChartGroups.Group0.ChartData.SeriesList(II).Length > KI Then
                    KI = .ChartGroups.Group0.ChartData.SeriesList(II).Length
                End If
            Next

            ' LI + 1 rows leave room for one overlay series. Row 0 and column 0 stay unused
            ' because both copy loops start at 1.
            ReDim XOverlayData(LI + 1, KI)
            ReDim XOverlay(KI)
            ReDim YOverlayData(LI + 1, KI)
            ReDim YOverlay(KI)
            ReDim XVal(KI)
            ReDim YVal(KI)

            HasOverlays = GraphOverlayDataExists(LocalGraph)

            For JI = 1 To LI
                ' CopyDataOut returns 0-based arrays, so point II - 1 goes to column II. A series
                ' shorter than KI leaves zeros in its remaining columns, and those zeros are
                ' written out like values.
                XOverlay = .ChartGroups.Group0.ChartData.SeriesList(JI - 1).X.CopyDataOut
                YOverlay = .ChartGroups.Group0.ChartData.SeriesList(JI - 1).Y.CopyDataOut
                ' KI keeps the longest series length, and the overlay copy and the row loop
                ' below use that value.
                Dim SeriesPoints As Integer = .ChartGroups.Group0.ChartData.SeriesList(JI - 1).Length
                For II = 1 To SeriesPoints
                    XOverlayData(JI, II) = XOverlay(II - 1)
                    YOverlayData(JI, II) = YOverlay(II - 1)
                Next
            Next

            'If there are overlays, add them as well:
            If HasOverlays Then

                XVal = .ChartGroups.Group1.ChartData.SeriesList(0).X.CopyDataOut
                YVal = .ChartGroups.Group1.ChartData.SeriesList(0).Y.CopyDataOut
                ' LI grows by one, so the overlay becomes the last set in the output.
                LI += 1
                'Put overlay data on xy pairs
                For II = 1 To Math.Min(KI, XVal.Length)
                    XOverlayData(LI, II) = XVal(II - 1)
                    YOverlayData(LI, II) = YVal(II - 1)
                Next
            End If

        End With

        ' When COMMON.AllArrayValuesSame reports True for the X table, only the first set writes
        ' its X column and the later sets write just Y. Otherwise every set writes its own X, Y
        ' pair. Example with two sets and True: a row reads x, tab, y1, tab, y2.
        DataExists = COMMON.AllArrayValuesSame(XOverlayData, LI, KI)

        With StringObj

            Dim ProgBar As ProgressBarForm
            ProgBar = New ProgressBarForm()

            ' A progress form is shown only above 1000 rows; for smaller tables ProgBar is set to
            ' Nothing in the first cell and not used again.
            If KI > 1000 Then
                ProgBar.SetUpProgressBarForm("Copying Graph Data...", "", KI)
                If ParentForm IsNot Nothing Then
                    ProgBar.Show(ParentForm)
                Else
                    ProgBar.Show()
                End If
            End If

            For II = 1 To KI
                For JI = 1 To LI
                    If KI > 1000 Then
                        ProgBar.UpdateInfoLabelText("Copying Set " & JI & " of " & LI & ".")
                        ProgBar.UpdateProgressBar(II)
                    Else
                        ProgBar = Nothing
                    End If
                    If DataExists Then
                        If JI > 1 Then
                            .Add(vbTab & ToSTR(YOverlayData(JI, II)))
                        Else
                            .Add(ToSTR(XOverlayData(JI, II)) & vbTab & ToSTR(YOverlayData(JI, II)))
                        End If
                    Else
                        If JI > 1 Then
                            .Add(vbTab & ToSTR(XOverlayData(JI, II)) & vbTab & ToSTR(YOverlayData(JI, II)))
                        Else
                            .Add(ToSTR(XOverlayData(JI, II)) & vbTab & ToSTR(YOverlayData(JI, II)))
                        End If
                    End If
                Next
                ' No line break follows the last row, so the copied text ends with the last value.
                If II < KI Then .Add(vbCrLf)
            Next

            If KI > 1000 Then
                ProgBar.Close()
                ProgBar = Nothing
            End If

            ' From here on, errors are skipped whatever the mode, so a clipboard failure passes
            ' without a message.
            On Error Resume Next
            My.Computer.Clipboard.SetText(.Data)

        End With
        StringObj.Clear()

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the data out of an Exceedence Series in case it needs to be displayed in a new format (percentile).
    ''' </summary>
    ''' <param name="LocalGraph">Graph Chart</param>
    ''' <param name="Series">Specific Series to pull data from (in an Exceedence Series)</param>
    ''' <param name="Separator">Delimiter</param>
    ''' <param name="IncludeHeaders">Whether or not to show a header.</param>
    ''' <returns>Returns a string of the chart data</returns>
    ''' <remarks>Copies the data out of an Exceedence Series in case it needs to be displayed in a new format (percentile).</remarks>
    Public Function CopyGraphDataToStr(ByRef LocalGraph As DevExpress.XtraCharts.ChartControl, Series As DevExpress.XtraCharts.Series, Optional ByVal Separator As String = vbTab, Optional ByVal IncludeHeaders As Boolean = False) As String
        Dim XVal() As Double
        Dim YVal() As Double
        Dim XOverlay() As Double
        Dim YOverlay() As Double
        Dim XOverlayData(,) As Double
        Dim YOverlayData(,) As Double
        Dim DataExists As Boolean
        Dim StrNumSeries As New List(Of String)
        ' Both axis titles are read through a SwiftPlotDiagram cast, so the chart's diagram must
        ' be of that type.
        Dim XAxisTitle As String = CType(LocalGraph.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX.Title.Text
        Dim YAxisTitle As String = CType(LocalGraph.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisY.Title.Text
        Dim RemoveJunctions As Boolean

        If EXE_Mode Then On Error Resume Next

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Dim II, JI, KI, LI As Integer

        'Grab a clone of the current chartcontrol
        Dim LocalChart As DevExpress.XtraCharts.ChartControl = CType(LocalGraph.Clone(), DevExpress.XtraCharts.ChartControl)

        'Remove junctions out of headers
        For II = ((LocalChart.Series.Count) - 1) To 0 Step -1
            ' Works on a clone, so removing series leaves the chart on screen untouched. The loop
            ' runs backwards because RemoveAt shifts later indices. Hidden swift plot series are
            ' dropped unless they sit on a secondary Y axis, and those are kept.
            If LocalChart.Series(II).Visible = False Then
                If TypeOf (LocalChart.Series(II).View) Is DevExpress.XtraCharts.SwiftPlotSeriesView Then
                    If TypeOf CType(LocalChart.Series(II).View, DevExpress.XtraCharts.SwiftPlotSeriesView).AxisY Is DevExpress.XtraCharts.SwiftPlotDiagramSecondaryAxisY Then
                        Continue For
                    End If
                    LocalChart.Series.RemoveAt(II)
                End If
            End If
        Next
        With LocalChart
            'LI = Series Amount
            LI = .Series.Count
            KI = 0
            For II = 0 To LI - 1
                ' A series named Junctions adds nothing to the point count KI, and LI is reduced
                ' by one below; the copy loops then read series 0 to LI - 1.
                If .Series(II).Name = "Junctions" Then
                    RemoveJunctions = True
                ElseIf .Series(II).Points.Count > KI Then
                    KI = .Series(II).Points.Count
                End If
            Next
            If RemoveJunctions Then LI -= 1
            ' KI= Point Amount

            'Series ListSpecific
            If Series Is Nothing Then
                ' With no series given, every remaining series is copied with its legend text as a
                ' header. When one series is given, only that series is copied and the header list
                ' stays empty.
                ReDim XOverlayData(LI + 1, KI)
                ReDim XOverlay(KI)
                ReDim YOverlayData(LI + 1, KI)
                ReDim YOverlay(KI)
                ReDim XVal(KI)
                ReDim YVal(KI)

                For JI = 1 To LI 'Loop thru Series List

                    'Add Each Series Names to the list
                    StrNumSeries.Add(.Series(JI - 1).LegendText)
                    Dim SeriesPoints As Integer = .Series(JI - 1).Points.Count
                    For II = 1 To SeriesPoints 'Loop thru Points in current series
                        XOverlayData(JI, II) = CType(.Series(JI - 1).Points(II - 1), DevExpress.XtraCharts.SeriesPoint).NumericalArgument
                        YOverlayData(JI, II) = (CType(.Series(JI - 1).Points(II - 1), DevExpress.XtraCharts.SeriesPoint).Values(0))

                        ' Empty points become NaN, which the writing loop turns into an empty
                        ' cell. The Y value written on the line above is overwritten here in both
                        ' branches.
                        If CType(.Series(JI - 1).Points(II - 1), DevExpress.XtraCharts.SeriesPoint).IsEmpty Then
                            YOverlayData(JI, II) = Double.NaN
                        Else
                            YOverlayData(JI, II) = (CType(.Series(JI - 1).Points(II - 1), DevExpress.XtraCharts.SeriesPoint).Values(0))

                        End If
                    Next
                Next

            Else
                ' The arrays take LI of 1 and KI from the clone, and then KI is replaced by this
                ' series' point count for the copy and for the row loop.
                LI = 1 'Only one Series was submitted, Redim
                ReDim XOverlayData(LI, KI)
                ReDim XOverlay(KI)
                ReDim YOverlayData(LI, KI)
                ReDim YOverlay(KI)
                ReDim XVal(KI)
                ReDim YVal(KI)

                KI = Series.Points.Count
                For II = 1 To KI 'Loop thru Points in current series
                    XOverlayData(1, II) = Series.Points(II - 1).NumericalArgument
                    If Series.Points(II - 1).IsEmpty Then
                        YOverlayData(1, II) = Double.NaN
                    Else
                        YOverlayData(1, II) = Series.Points(II - 1).Values(0)
                    End If
                Next
            End If
        End With
        ' Same shared-X test as CopyGraphData: True gives one X column followed by one Y column
        ' per series.
        DataExists = COMMON.AllArrayValuesSame(XOverlayData, LI, KI)
        Dim Str As String = ""
        ' There are two header forms. Str has a row of series names, each over an X and Y pair,
        ' then a row of axis titles. ClipboardStr starts with one separator, then the names, then
        ' the X axis title once and the Y title per series. The second replaces the first when X
        ' is shared, and the axis-title rows use a tab whatever Separator is.
        Dim ClipboardStr As String = Separator

        'Adding Headers
        For Each SeriesTitle As String In StrNumSeries
            Str &= SeriesTitle & Separator & Separator
            ClipboardStr &= SeriesTitle & Separator
        Next
        Str &= vbNewLine
        ClipboardStr &= vbNewLine & XAxisTitle & vbTab
        For II = 0 To StrNumSeries.Count - 1
            Str &= XAxisTitle & vbTab & YAxisTitle & vbTab
            ClipboardStr &= YAxisTitle & vbTab
        Next
        Str &= vbNewLine
        ClipboardStr &= vbNewLine

        If DataExists Then Str = ClipboardStr
        Dim Output As System.Text.StringBuilder
        Output = New System.Text.StringBuilder()
        If IncludeHeaders Then Output.Append(Str)

        For II = 1 To KI
            For JI = 1 To LI
                Dim PointValue As String = ToSTR(YOverlayData(JI, II))
                ' An empty point, stored as NaN, prints as an empty cell instead of the text NaN.
                If ToUpperAFT(PointValue) = "NAN" Then PointValue = ""
                If DataExists Then
                    If JI > 1 Then
                        Output.Append(Separator & PointValue)
                    Else
                        Output.Append(ToSTR(XOverlayData(JI, II)) & Separator & PointValue)
                    End If
                Else
                    If JI > 1 Then
                        Output.Append(Separator & ToSTR(XOverlayData(JI, II)) & Separator & PointValue)
                    Else
                        Output.Append(ToSTR(XOverlayData(JI, II)) & Separator & PointValue)
                    End If
                End If
            Next
            If II < KI Then Output.Append(vbNewLine)
        Next

        CopyGraphDataToStr = Output.ToString()

        Output.Clear()

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Function

    ''' <summary>
    ''' Rebuilds the report only when it has no content, as after ClearVR, and shows the diagram
    ''' afterwards.
    ''' </summary>
    Public Sub RefreshVRGraphics()

        If FORMVisual.ContentExists = False Then

            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            ' Steady analysis builds with time step -1. Any other analysis first refreshes the
            ' time index and time label, then builds at step 0.
            Select Case FORMMDI.AnalysisType
                Case analysisTypeEnum.analysisTypeSteady
                    DisplayVisualReport(True, -1)

                Case Else
                    UpdateTimeIndex()
                    UpdateTimeLabelTooltip(5)
                    UpdateTimeFormatting()
                    UpdateTimeLabelSize(5)
                    DisplayVisualReport(True, 0)

            End Select

            FORMVisual.DiagramVR.Visible = True

            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Only the text colour is set: ObjType 1 (pipe) takes the workspace pipe label colour and any
    ''' other value the junction label colour. VRObjImgCtrl may then replace a pipe label's colour
    ''' with the colour-map colour.
    ''' </summary>
    Public Sub FormatObjLabel(ByRef ObjectLabel As GoText, ByRef ScaleRatio As Single, ByRef ObjType As Integer)
        If EXE_Mode Then On Error Resume Next

        If ObjType = 1 Then
            ObjectLabel.TextColor = WorkspacePref.PipeLabelColor
        Else
            ObjectLabel.TextColor = WorkspacePref.JctLabelColor
        End If

    End Sub

    ''' <summary>
    ''' Adds to the report each annotation the report owns that passes AnnotationMgr's test for the
    ''' current scenario path, putting its line in the document before the annotation itself. Does
    ''' nothing when there is no annotation manager.
    ''' </summary>
    Public Sub LoadVRAnnotations()
        Dim II As Integer
        If AnnotationMgr Is Nothing Then Exit Sub
        For II = 1 To AnnotationMgr.NumAnnotations
            If AnnotationMgr(II).OwnerForm = AnnotationOwnerEnum.ownerVisualReport _
                AndAlso AnnotationMgr(II)(2, ScenarioMgr.CurrentPathName) Then
                FORMVisual.DiagramVR.Document.Add(AnnotationMgr(II).GoAnnotation.Line)
                FORMVisual.DiagramVR.Document.Add(AnnotationMgr(II).GoAnnotation)
            End If
        Next
    End Sub


    Public Sub LoadVRLabCtrls()
        Dim I, VRIndex As Integer
        Dim TempLabel As AFTDiagramLabel

        If EXE_Mode Then On Error Resume Next

        VRIndex = 0
        ' The legend and the title go into the document before any object label.
        FORMVisual.DiagramVR.Document.Add(FORMVisual.PIC_Legend)
        FORMVisual.DiagramVR.Document.Add(FORMVisual.Lbl_Title)

        FORMVisual.LBL_ObjText.Clear()

        'create pipe labels
        For I = 1 To MaxPipeIndex
            ' Past the limit an object gets no label of its own: index 0 if DispVRObjText says it
            ' has text, -1 otherwise, and its report copy is hidden. VRObjImgCtrl skips only -1.
            ' Example: MaxVRImages 2 and three pipes give indices 0 and 1, then 0 or -1 for pipe
            ' 3.
            If VRIndex < VisualOutput.MaxVRImages Then
                PipeObj(I).VRIndex = VRIndex
                With FORMVisual
                    TempLabel = New AFTDiagramLabel(PipeObj(I).VRObject)
                    TempLabel.Multiline = True
                    TempLabel.ViewName = FORMVisual.DiagramVR.Name
                    TempLabel.Font = VisualOutput.Font
                    .LBL_ObjText.Add(TempLabel)
                    PipeObj(I).VRObject.DiagramVRLabel = TempLabel

                    'add to group so they will move together
                    PipeObj(I).VRObject.Add(PipeObj(I).VRObject.DiagramVRLabel)

                    ' A stored report label position above zero is used; otherwise the label
                    ' starts where the workspace label is.
                    If PipeObj(I).VRLabelX > 0 Then
                        TempLabel.Left = PipeObj(I).VRLabelX
                    Else
                        TempLabel.Left = PipeObj(I).GoPipe.AFTLabel.Left
                    End If
                    If PipeObj(I).VRLabelY > 0 Then
                        TempLabel.Top = PipeObj(I).VRLabelY
                    Else
                        TempLabel.Top = PipeObj(I).GoPipe.AFTLabel.Top
                    End If
                    .LBL_ObjText.Item(VRIndex).Tag = ToSTR(-I)
                    VRIndex += 1
                End With
            ElseIf DispVRObjText(-I) Then
                PipeObj(I).VRIndex = 0
                PipeObj(I).VRObject.Visible = False
            Else
                PipeObj(I).VRIndex = -1
                PipeObj(I).VRObject.Visible = False
            End If
        Next I

        'create junction labels
        For I = 1 To MaxJctIndex
            If VRIndex < VisualOutput.MaxVRImages Then
                JctObj(I).VRIndex = VRIndex
                With FORMVisual
                    TempLabel = New AFTDiagramLabel(JctObj(I).VRObject)
                    TempLabel.Multiline = True
                    TempLabel.Font = VisualOutput.Font
                    TempLabel.ViewName = FORMVisual.DiagramVR.Name
                    .LBL_ObjText.Add(TempLabel)
                    JctObj(I).VRObject.DiagramVRLabel = TempLabel

                    'add to group so they will move together
                    'NOTE: if junction doesn't have values, it isn't added to the group because it isn't ever visible
                    If JctObj(I).VRObject.Visible Then
                        JctObj(I).VRObject.Add(JctObj(I).VRObject.DiagramVRLabel)
                    Else
                        FORMVisual.DiagramVR.Document.Add(JctObj(I).VRObject.DiagramVRLabel)
                    End If

                    If JctObj(I).VRLabelX > 0 Then
                        TempLabel.Left = JctObj(I).VRLabelX
                    Else
                        TempLabel.Left = JctObj(I).GoJunction.RENVEVIALabel.Left
                    End If
                    If JctObj(I).VRLabelY > 0 Then
                        TempLabel.Top = JctObj(I).VRLabelY
                    Else
                        TempLabel.Top = JctObj(I).GoJunction.RENVEVIALabel.Top
                    End If
                    .LBL_ObjText.Item(VRIndex).Tag = ToSTR(I)
                    VRIndex += 1
                End With
            ElseIf DispVRObjText(I) Then
                JctObj(I).VRIndex = 0
                JctObj(I).VRObject.Visible = False
            Else
                JctObj(I).VRIndex = -1
                JctObj(I).VRObject.Visible = False
            End If
        Next I

        VisualOutput.NumVRImages = VRIndex

    End Sub

    ''' <summary>
    ''' Rebuilds the legend for the current image: a pipe units section, a junction units section,
    ''' then a colour section, each under a centred header. The units sections need ShowUnits on.
    ''' The colour section needs bands on this image and option bit 3, which is also what lets the
    ''' block run with units off.
    ''' </summary>
    Public Sub LocateOtherVRText()
        Dim VRImage As Integer, FirstPipeParam As COutputParam
        Dim Params As String, LineCount As Integer, DeltaY As Integer
        Dim ParamIndex As Integer, PipeUnit As String, InTog As Boolean, wRow As Integer, colRow As Integer
        Dim RowIndex As Integer, RepeatPass As Integer
        Dim HeaderMargin As New Padding(8, 12, 8, 4), TextMargin As New Padding(8, 0, 8, 0)

        If EXE_Mode Then On Error Resume Next

        Dim J As Integer, MaxY As Single, Zoom As Single = FORMVisual.Zoom

        LocateTitleText()

        VRImage = VisualOutput.CurrentVRImage

        With FORMVisual

            'add the units names
            If (VisualOutput.ShowUnits) Then
                ' NumUnitsInVR(2, ...) counts pipe parameters with units and NumUnitsInVR(1, ...)
                ' junction ones, so colRow governs the pipe section and wRow the junction section.
                colRow = NumUnitsInVR(2, VRImage)
                wRow = NumUnitsInVR(1, VRImage)
            Else
                colRow = 0
                wRow = 0
            End If

            .PIC_Legend.ClearText()

            Dim ShowUnitsLabel As Boolean
            ShowUnitsLabel = ((wRow + colRow) > 0)
            Dim ShowColorsLabel As Boolean
            ShowColorsLabel = (VisualOutput.VRColorMaps(VRImage) > 0)

            If ShowUnitsLabel Or _
                (ShowColorsLabel And GetBit(3, VisualOutput.VRColorMapOptions)) Then

                ' LineCount is set to -1 on the first pass, which makes every If LineCount test
                ' below true. The loop condition Not LineCount is then Not -1, which is 0, so the
                ' block runs exactly once.
                Do

                    If RepeatPass = 0 Then LineCount = -1
                    If (VisualOutput.ShowUnits = True) And (colRow > 0) Then

                        Params = ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe Units", "", "", "", ""))
                        .PIC_Legend.AddText(Params, VisualOutput.LegendFont, True, ContentAlignment.MiddleCenter, _
                            Color.Black, Color.Empty, HeaderMargin)
                        For RowIndex = 1 To VisualOutput.NumPipeParams(VRImage)

                            InTog = False
                            ParamIndex = VisualOutput.PipeParameters(VRImage, RowIndex)

                            '12/13/07: VRImage = 2 denotes transient output
                            If VRImage = 2 Then
                                ' Transient IDs carry a sign for maximum or minimum, so the table
                                ' lookup uses the absolute value. The accepted range is 1 to 39
                                ' for the transient table and 1 to 167 otherwise, and units are
                                ' looked up only inside it.
                                ParamIndex = Math.Abs(ParamIndex)
                                FirstPipeParam = PipeTransOutputParams(ParamIndex)
                                If ParamIndex > 0 And ParamIndex <= 39 Then InTog = True
                            Else
                                FirstPipeParam = PipeOutputParams(ParamIndex)
                                If ParamIndex > 0 And ParamIndex <= 167 Then InTog = True
                            End If

                            If InTog Then
                                If VRImage >= 1 Then 'steady or transient
                                    ' Units for the output images are the stored units for image 1
                                    ' when VRParamFilter(1) is 0, the transient output units for
                                    ' image 2, and the pipe output units otherwise. Any of these
                                    ' that UnitsExist rejects falls back to the preferred units of
                                    ' the parameter's unit type. Parameters without units get
                                    ' None.
                                    If FirstPipeParam.UsesUnits Then
                                        If (VRImage = 1) And (VisualOutput.VRParamFilter(1) = 0) Then
                                            PipeUnit = VisualOutput.PipeUnits(VRImage, RowIndex)
                                        ElseIf VRImage = 2 Then
                                            PipeUnit = GetOutputUnitsForType(objtypesEnum.objtypePipeTransient, ParamIndex)
                                        Else
                                            PipeUnit = GetOutputUnitsForType(objtypesEnum.objtypePipe, ParamIndex)
                                        End If
                                        If Not UnitsExist(PipeUnit) Then PipeUnit = ParameterData.PreferredUnits(FirstPipeParam.UnitType)
                                    Else
                                        PipeUnit = "None"
                                    End If
                                Else
                                    ' Image 0 takes its units from GetPipeInUnits with pipe index
                                    ' 0, the generic units rather than any one pipe's.
                                    PipeUnit = GetPipeInUnits(0, ParamIndex)
                                End If
                            End If

                            If UnitsExist(PipeUnit) Then
                                ' Images 0 and 1 show VRText and the units. Image 2 shows the
                                ' trimmed VRText, the MxTr or MnTr text chosen by the sign of the
                                ' stored ID, then = and the units.
                                If VRImage <= 1 Then '0: sizing input values; 1: pipe steady state
                                    Params = FirstPipeParam.VRText & " " & PipeUnit
                                Else
                                    If VisualOutput.PipeParameters(VRImage, RowIndex) > 0 Then
                                        Params = Trim(FirstPipeParam.VRText) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "MxTr", "", "", "", "") & "=" & PipeUnit
                                    Else
                                        Params = Trim(FirstPipeParam.VRText) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "MnTr", "", "", "", "") & "=" & PipeUnit
                                    End If
                                End If
                                If LineCount Then .PIC_Legend.AddText(Params, VisualOutput.LegendFont, False, ContentAlignment.MiddleLeft, _
                                    Color.Black, Color.Empty, TextMargin)
                            End If
                        Next RowIndex
                    End If

                    'add the junction units names
                    If (VisualOutput.ShowUnits = True) And (wRow > 0) Then

                        Params = ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junction Units", "", "", "", ""))
                        .PIC_Legend.AddText(Params, VisualOutput.LegendFont, True, ContentAlignment.MiddleCenter, _
                            Color.Black, Color.Empty, HeaderMargin)
                        For RowIndex = 1 To VisualOutput.NumJctParams(VRImage)

                            ParamIndex = VisualOutput.JctParameters(VRImage, RowIndex)

                            ' Junction IDs must lie in 1 to 66, the width of JctParameters. Image
                            ' 1 uses the same unit choice as pipes, and other images use
                            ' GetJctInUnits.
                            If ParamIndex > 0 And ParamIndex <= 66 Then

                                If VRImage = 1 Then 'steady state (otherwise not needed)

                                    If JctOutputParams(ParamIndex).UsesUnits Then
                                        If (VRImage = 1) And (VisualOutput.VRParamFilter(1) = 0) Then
                                            PipeUnit = VisualOutput.JctUnits(VRImage, RowIndex)
                                        Else
                                            PipeUnit = GetOutputUnitsForType(objtypesEnum.objtypeJct, ParamIndex)
                                        End If
                                        If Not UnitsExist(PipeUnit) Then PipeUnit = ParameterData.PreferredUnits(JctOutputParams(ParamIndex).UnitType)
                                    Else
                                        PipeUnit = "None"
                                    End If

                                Else

                                    PipeUnit = GetJctInUnits(ParamIndex)

                                End If

                            End If

                            If UnitsExist(PipeUnit) Then
                                Params = JctOutputParams(ParamIndex).VRText & " " & PipeUnit
                                If LineCount Then .PIC_Legend.AddText(Params, VisualOutput.LegendFont, False, ContentAlignment.MiddleLeft, _
                                    Color.Black, Color.Empty, TextMargin)
                            End If
                        Next RowIndex

                    End If

                    ' Colour section: a header, then the parameter's control name (for image 2
                    ' prefixed with Min or Max by the sign of VRColorMapParam), then its units in
                    ' brackets when they exist. Then comes one line per band, passing the band
                    ' colour where the other lines pass Color.Empty.
                    If VisualOutput.VRColorMaps(VRImage) > 0 And GetBit(3, VisualOutput.VRColorMapOptions) Then

                        Params = ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Colors", "", "", "", ""))
                        .PIC_Legend.AddText(Params, VisualOutput.LegendFont, True, ContentAlignment.MiddleCenter, _
                            Color.Black, Color.Empty, HeaderMargin)
                        If VRImage <= 1 Then
                            Params = PipeOutputParams(VisualOutput.VRColorMapParam(VRImage)).OutputCtrlName
                        Else
                            If VisualOutput.VRColorMapParam(VRImage) < 0 Then
                                Params = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Min", "", "", "", "") & " " & PipeTransOutputParams(Math.Abs(VisualOutput.VRColorMapParam(VRImage))).OutputCtrlName
                            Else
                                Params = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Max", "", "", "", "") & " " & PipeTransOutputParams(Math.Abs(VisualOutput.VRColorMapParam(VRImage))).OutputCtrlName
                            End If
                        End If
                        .PIC_Legend.AddText(Params, VisualOutput.LegendFont, False, ContentAlignment.MiddleCenter, _
                            Color.Black, Color.Empty, TextMargin)
                        If UnitsExist(VisualOutput.VRColorMapUnits(VRImage)) Then
                            Params = "(" & VisualOutput.VRColorMapUnits(VRImage) & ")"
                            .PIC_Legend.AddText(Params, VisualOutput.LegendFont, False, ContentAlignment.MiddleCenter, _
                                Color.Black, Color.Empty, TextMargin)
                        End If

                        For J = 1 To VisualOutput.VRColorMaps(VRImage)
                            ' Operator codes 0 to 4 become <, <=, =, >=, >. Example: code 3 with
                            ' value 25 gives the line >= 25.
                            If VisualOutput.VRColorMapOper(VRImage, J) = 0 Then Params = "<"
                            If VisualOutput.VRColorMapOper(VRImage, J) = 1 Then Params = "<="
                            If VisualOutput.VRColorMapOper(VRImage, J) = 2 Then Params = "="
                            If VisualOutput.VRColorMapOper(VRImage, J) = 3 Then Params = ">="
                            If VisualOutput.VRColorMapOper(VRImage, J) = 4 Then Params = ">"
                            Params = Params & " " & ToSTR(VisualOutput.VRColorMapValue(VRImage, J))

                            If LineCount Then
                                .PIC_Legend.AddText(Params, VisualOutput.LegendFont, False, ContentAlignment.MiddleLeft, _
                                    Color.Black, ColorTranslator.FromOle(VisualOutput.VRColorMapColor(VRImage, J)), TextMargin)
                            End If

                        Next J
                        MaxY += DeltaY

                    End If
                    If RepeatPass Then RepeatPass = 0
                Loop While Not LineCount

            End If

        End With

        FirstPipeParam = Nothing

    End Sub

    ''' <summary>
    ''' Fills every label for the current image and time step. It opens the output file for the
    ''' analysis type and hides the title and legend. It then runs VRObjImgCtrl for each pipe
    ''' (negative index) and then each junction, rebuilds the legend, shows the labels again and
    ''' closes the file.
    ''' </summary>
    Public Sub LocateVRText(Optional ByRef SetupOutput As Boolean = True, Optional ByRef TimeStep As Integer = -1)

        Dim I As Integer, J As Integer, VRScale As Single
        Dim SwitchBack As Integer

        If EXE_Mode Then On Error Resume Next

        Select Case FORMMDI.AnalysisType
            Case analysisTypeEnum.analysisTypeSteady
                Call TransOutFile.OpenFile(True, -1, False)
                ' Steady output has no time step, so -1 is forced; for an XTS transient a step of
                ' -1 means the report slider's current step.
                TimeStep = -1

            Case analysisTypeEnum.analysisTypeTransientXTS
                Call TransOutFile.OpenFile(False, -1, False)
                If TimeStep = -1 Then TimeStep = FORMVisual.CurrentStep

        End Select

        If OutputData.IsThereOutput = 0 Then SetModelStatus(False, False, True)

        Call ChangeVisualReportLabelVisibility(False)
        Call SetupVR()

        VRScale = FORMVisual.Zoom

        FormatObjLabel(FORMVisual.LBL_ObjText(0), VRScale, 1)

        ' Option bit 2 is passed on as UseColor, which makes VRObjImgCtrl colour each pipe label's
        ' text with the colour map.
        If GetBit(2, VisualOutput.VRColorMapOptions) = 1 Then
            SwitchBack = True
        Else
            SwitchBack = False
        End If

        For I = 1 To MaxPipeIndex
            VRObjImgCtrl(-I, VRScale, SwitchBack, TimeStep)
        Next I

        For J = 1 To MaxJctIndex
            VRObjImgCtrl(J, VRScale, SwitchBack, TimeStep)
        Next J

        Call LocateOtherVRText()

        Call ChangeVisualReportLabelVisibility(True)

        Call TransOutFile.CloseFile(False)

    End Sub

    ''' <summary>
    ''' Returns the input units an object holds for InType, reading the signed index as the rest of
    ''' the module does: negative for a pipe, positive for a junction. IDs not listed give None,
    ''' which MakeJctVRStr takes as a sign to leave the value off the label.
    ''' </summary>
    Public Function ChkInUnits(ByRef Object_Renamed As Integer, ByRef InType As Integer) As String

        Dim PipeIndex As Integer, JctIndex As Integer
        Dim TempStr As String

        If Object_Renamed < 0 Then
            PipeIndex = -Object_Renamed
            JctIndex = 0
        Else
            PipeIndex = 0
            JctIndex = Object_Renamed
        End If

        If PipeIndex > 0 Then

            Select Case InType
                Case PipeInputID.Length
                    TempStr = PipeObj(PipeIndex).LengthUnits
                Case PipeInputID.IDdiameter
                    TempStr = PipeObj(PipeIndex).IDUnits
                Case PipeInputID.RoughnessHeight
                    ' Roughness units come from the first non-cylinder dimension for a
                    ' non-cylindrical pipe, and from preferred units slot 1 otherwise.
                    If PipeObj(PipeIndex).Geometry = PipeGeomEnum.pipeGeomNonCylinder Then
                        TempStr = PipeObj(PipeIndex).NonCylinderDimension1Units
                    Else
                        TempStr = ParameterData.PreferredUnits(1)
                    End If
                Case PipeInputID.AmbientTemperature
                    TempStr = PipeObj(PipeIndex).AmbientTemperatureUnits
                Case Else
                    TempStr = "None"
            End Select

        ElseIf JctIndex > 0 Then

            Select Case InType
                Case JctInputID.Elevation, JctOutputID.Elevation
                    ' Tanks report elevation in their liquid elevation units.
                    If JctObj(JctIndex).JctType = JunctionTypeEnum.TANK Then
                        TempStr = JctObj(JctIndex).JTank.LiquidElevationUnits
                    Else
                        TempStr = JctObj(JctIndex).ElevationUnits
                    End If

                Case Else
                    TempStr = "None"
            End Select

        End If

        ChkInUnits = TempStr

    End Function

    ''' <summary>
    ''' Resets what depends on results: clears the report, disables the graph data and graph
    ''' formatting toolbar buttons, and clears the graph tabs.
    ''' </summary>
    Public Sub ClearOutputDependentWindows()

        If EXE_Mode Then On Error Resume Next

        Call ClearVR()
        FORMMenus.tb_View_SelectGraphData.Enabled = False
        FORMMenus.tb_Options_CustomizeGraph.Enabled = False
        FormGraphTabber.ClearGraphs(True)

    End Sub

    ''' <summary>
    ''' Returns -1, which reads as True, when the object shows any text on the report. That is when
    ''' bit 4 (parameter values), bit 1 (number) or bit 2 (name) of its ShowOnVR is set; otherwise
    ''' it returns 0. The bit meanings follow MakePipeVRStr and MakeJctVRStr, which read the same
    ''' bits.
    ''' </summary>
    Public Function DispVRObjText(ByRef ObjIndex As Integer) As Integer
        Dim PipeIndex As Integer, JctIndex As Integer, RetVal As Integer

        If EXE_Mode Then On Error Resume Next

        RetVal = 0

        If ObjIndex < 0 Then
            PipeIndex = -ObjIndex
            JctIndex = 0
        Else
            PipeIndex = 0
            JctIndex = ObjIndex
        End If

        If PipeIndex > 0 Then
            If GetBit(4, PipeObj(PipeIndex).ShowOnVR) = 1 Then
                RetVal = -1
            ElseIf GetBit(1, PipeObj(PipeIndex).ShowOnVR) = 1 Then
                RetVal = -1
            ElseIf GetBit(2, PipeObj(PipeIndex).ShowOnVR) = 1 Then
                RetVal = -1
            End If
        Else
            If GetBit(4, JctObj(JctIndex).ShowOnVR) = 1 Then
                RetVal = -1
            ElseIf GetBit(1, JctObj(JctIndex).ShowOnVR) = 1 Then
                RetVal = -1
            ElseIf GetBit(2, JctObj(JctIndex).ShowOnVR) = 1 Then
                RetVal = -1
            End If
        End If

        DispVRObjText = RetVal

    End Function

    ''' <summary>
    ''' Picks a report colour for one pipe from the current image's bands. The pipe's value is made
    ''' absolute when VRColorMapAbs is -1 and tested against bands 1 to VRColorMaps in order. The
    ''' first band that holds gives its colour. A cleared report, no bands, a value at or below the
    ''' special output flag, or no band holding all give the workspace pipe colour.
    ''' </summary>
    Public Function GetColorMapColor(ByRef PipeIndex As Integer, Optional ByRef TimeStep As Integer = -1) As Color

        Dim ColorCheck As Integer
        Dim TempValue As Single
        Dim VRImage As Integer
        Dim Values() As Double
        Dim Units As String
        Dim Cl As Integer, TempBool As Boolean

        VRImage = VisualOutput.CurrentVRImage

        If VRImage = -1 Then
            'Not showing the colormap or showing object text: do not color the pipe
            Return WorkspacePref.PipeColor
        Else
            If VisualOutput.VRColorMaps(VRImage) <= 0 Then Return WorkspacePref.PipeColor
        End If

        ' Values is indexed by pipe number, so it is sized to MaxPipeIndex though only PipeIndex
        ' is filled. The two calls differ only in their fifth argument, True for image 0 and False
        ' for image 1.
        ReDim Values(MaxPipeIndex)
        Units = VisualOutput.VRColorMapUnits(VRImage)

        If VRImage = 0 Then 'Sizing Input Parameters  12/13/07
            GetPipeOutputVars(Values, VisualOutput.VRColorMapParam(VRImage), Units, PipeIndex, True, True, TimeStep, False, 5)
        ElseIf VRImage = 1 Then 'SS
            GetPipeOutputVars(Values, VisualOutput.VRColorMapParam(VRImage), Units, PipeIndex, False, True, TimeStep, False, 5)
        End If

        If VisualOutput.VRColorMapAbs(VRImage) = -1 Then
            TempValue = Math.Abs(Values(PipeIndex))
        Else
            TempValue = CSng(Values(PipeIndex))
        End If

        If TempValue <= GetSpecialOutputFlags(0, True) Then Return WorkspacePref.PipeColor

        ' Example: band 1 is <= 10 blue and band 2 is > 10 red. A value of 12 fails band 1 and
        ' meets band 2, so the pipe is red; a value of 10 stops at band 1 and is blue.
        For Cl = 1 To VisualOutput.VRColorMaps(VRImage)

            TempBool = False
            ColorCheck = VisualOutput.VRColorMapOper(VRImage, Cl)
            If ColorCheck = 0 Then
                If TempValue < VisualOutput.VRColorMapValue(VRImage, Cl) Then
                    TempBool = True
                End If
            ElseIf ColorCheck = 1 Then
                If TempValue <= VisualOutput.VRColorMapValue(VRImage, Cl) Then
                    TempBool = True
                End If
            ElseIf ColorCheck = 2 Then
                If TempValue = VisualOutput.VRColorMapValue(VRImage, Cl) Then
                    TempBool = True
                End If
            ElseIf ColorCheck = 3 Then
                If TempValue >= VisualOutput.VRColorMapValue(VRImage, Cl) Then
                    TempBool = True
                End If
            ElseIf ColorCheck = 4 Then
                If TempValue > VisualOutput.VRColorMapValue(VRImage, Cl) Then
                    TempBool = True
                End If
            End If

            If TempBool Then
                Return ColorTranslator.FromOle(VisualOutput.VRColorMapColor(VRImage, Cl))
            End If

        Next
        'If none of these colors apply to the pipe then return the pipe color
        Return WorkspacePref.PipeColor

    End Function

    ''' <summary>
    ''' A junction parameter takes the units it has in the output display order when it is listed
    ''' there, and the preferred units of its unit type when it is not. A parameter without units
    ''' gives None.
    ''' </summary>
    Public Function GetJctInUnits(ByRef InType As Integer) As String
        Dim ParamOrder As Integer, RetStr As String

        If JctOutputParams(InType).UsesUnits Then
            ParamOrder = GetOutputParameterOrder(objtypesEnum.objtypeJct, InType)
            If ParamOrder > 0 Then
                RetStr = OutputData.DisplayOrderJct(ParamOrder).OutputDisplayUnits
            Else
                RetStr = ParameterData.PreferredUnits(JctOutputParams(InType).UnitType)
            End If
        Else
            RetStr = "None"
        End If

        GetJctInUnits = RetStr

    End Function

    ''' <summary>
    ''' Gets units for a pipe parameter in two stages. For a real pipe (PipeIndex above 0), the
    ''' pipe's own input units are taken for the IDs in PipeInputID. Those are then replaced by the
    ''' pipe output units, or failing that by a fixed preferred-units slot per ID, when ShowUnits is
    ''' -1 and they exist, or when PipeIndex is 0. Parameters without units give None.
    ''' </summary>
    Public Function GetPipeInUnits(ByRef PipeIndex As Integer, ByRef InType As Integer) As String
        Dim RetStr As String
        Dim FoundUnits As Boolean

        If PipeOutputParams(InType).UsesUnits Then 'This is a parameter that uses units

            If PipeIndex > 0 Then
                Select Case InType
                    Case PipeInputID.Length 'Length
                        RetStr = PipeObj(PipeIndex).LengthUnits
                    Case PipeInputID.IDdiameter 'ID (diameter)
                        RetStr = PipeObj(PipeIndex).IDUnits
                    Case PipeInputID.RoughnessHeight 'roughness height
                        If PipeObj(PipeIndex).Geometry = PipeGeomEnum.pipeGeomNonCylinder Then
                            RetStr = PipeObj(PipeIndex).NonCylinderDimension1Units
                        Else
                            RetStr = ParameterData.PreferredUnits(1)
                        End If
                    ' This program's pipe output has no transient X distance; the case is pointed at
                    ' the length, which the first Case already takes, so it never matches.
                    Case PipeInputID.Length
                        RetStr = ParameterData.PreferredUnits(0)
                    Case PipeInputID.AmbientTemperature 'tamb
                        RetStr = PipeObj(PipeIndex).AmbientTemperatureUnits

                    Case Else
                        RetStr = "None"

                End Select
            End If

            ' So with ShowUnits off a pipe keeps its own input units, while PipeIndex 0 always
            ' gets the generic output or preferred units.
            If (VisualOutput.ShowUnits = -1 And UnitsExist(RetStr)) Or PipeIndex = 0 Then

                FoundUnits = False
                RetStr = GetOutputUnitsForType(objtypesEnum.objtypePipe, InType)
                If UnitsExist(RetStr) Then FoundUnits = True
                If Not FoundUnits Then
                    Select Case InType
                        Case PipeInputID.Length 'Length
                            RetStr = ParameterData.PreferredUnits(0)
                        Case PipeInputID.IDdiameter 'ID (diameter)
                            RetStr = ParameterData.PreferredUnits(10)
                        Case PipeInputID.RoughnessHeight 'roughness height
                            RetStr = ParameterData.PreferredUnits(1)
                        ' No transient X distance here either (see above).
                        Case PipeInputID.Length
                            RetStr = ParameterData.PreferredUnits(0)
                        Case PipeInputID.AmbientTemperature 'tamb
                            RetStr = ParameterData.PreferredUnits(7)
                        Case Else
                            RetStr = "None"
                    End Select
                End If

            End If

        Else
            RetStr = "None"
        End If

        GetPipeInUnits = RetStr

    End Function

    ''' <summary>
    ''' Copies the chart to the clipboard as a bitmap image, except when DemoType is 1, where a
    ''' message is shown and nothing is copied.
    ''' </summary>
    Public Sub CopyGraph(ByVal LocalGraph As C1.Win.C1Chart.C1Chart)
        Dim StrX As String
        Dim SavedBitmap As Bitmap
        Const ClipboardError As String = "You cannot copy graphs to clipboard in Demo Option 1."

        If DemoType = 1 Then
            StrX = ClipboardError
            ShowMessage(StrX, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
            Exit Sub
        End If

        SavedBitmap = CType(LocalGraph.GetImage(Imaging.ImageFormat.Bmp), Bitmap)
        Clipboard.SetImage(SavedBitmap)

    End Sub

    ''' <summary>
    ''' Rebuilds the whole report. Copies the workspace pipes, junctions, annotations and
    ''' RENVEVIADiagramHexLink objects onto the report, recreates the labels, then fills them. The
    ''' workspace selection is saved first and restored at the end.
    ''' </summary>
    Public Sub DisplayVisualReport(Optional ByRef SetupOutput As Boolean = True, Optional ByRef TimeStep As Integer = -1)

        Dim SI As Integer, Str1 As String, PipeCount As Integer, JctCount As Integer
        Dim SelectionSet As GoObject()
        Dim VRPipe As AFTDiagramPipe, JctVR As RENVEVIADiagramJunction
        Dim JOpt As Boolean, VRAnnotation As AFTDiagramAnnotation, VRAnnotationLine As AFTDiagramAnnotationLine


        If EXE_Mode Then On Error Resume Next

        ' With automated sizing in use, the linked-pipes option (bit 1 of VRShowLinkedPipes) is
        ' matched with the colour-links toolbar button. Option on with the button up calls
        ' ShowLinkPipesInColor(1), and option off with the button down calls
        ' ShowLinkPipesInColor(0); otherwise nothing changes.
        If IsAutomatedSizingUsedAny() Then
            Dim ColorLinks As Boolean = FORMMenus.tb_Optimization_ColorLinks.Pressed
            If GetBit(1, VisualOutput.VRShowLinkedPipes) = 0 Then
                JOpt = False
            Else
                JOpt = True
            End If
            If JOpt Then
                If ColorLinks Then
                Else
                    ShowLinkPipesInColor(1)
                End If
            Else
                If ColorLinks Then ShowLinkPipesInColor(0)
            End If
        End If

        ' The saved selection array is put back at the end, after every object has been copied.
        SelectionSet = FORMWorkspace.DiagramWS.Selection.CopyArray
        FORMWorkspace.DiagramWS.Selection.Clear()
        FORMWorkspace.UpdateSelectionCount()

        ' Same output file setup as LocateVRText; analysisTypeTransientWH opens the transient file
        ' but keeps whatever TimeStep was passed in.
        Select Case FORMMDI.AnalysisType
            Case analysisTypeEnum.analysisTypeSteady
                Call TransOutFile.OpenFile(True, -1, False)
                TimeStep = -1

            Case analysisTypeEnum.analysisTypeTransientXTS
                Call TransOutFile.OpenFile(False, -1, False)
                If TimeStep = -1 Then TimeStep = FORMVisual.CurrentStep

            Case analysisTypeEnum.analysisTypeTransientWH
                Call TransOutFile.OpenFile(False, -1, False)

        End Select

        ' The time-step slider is shown only for XTS transients on image 1 with XTS enabled.
        If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS And VisualOutput.CurrentVRImage = 1 Then
            FORMVisual.PIC_TimeStep.Visible = True
            FORMVisual.SetupSlider(-1)
        Else
            FORMVisual.PIC_TimeStep.Visible = False
        End If

        ' Counts the pipes and junctions whose ShowOnVR is nonzero. The two counters are only ever
        ' summed, so the message fires when the total exceeds MaxVRImages, matching the cut-off in
        ' LoadVRLabCtrls.
        JctCount = 0
        For PipeCount = 1 To MaxPipeIndex
            If PipeObj(PipeCount).ShowOnVR Then JctCount += 1
        Next
        PipeCount = 0
        For SI = 1 To MaxJctIndex
            If JctObj(SI).ShowOnVR Then PipeCount += 1
        Next

        If PipeCount + JctCount > VisualOutput.MaxVRImages Then
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            Str1 = "Your model has more than " & ToSTR(VisualOutput.MaxVRImages) & " pipes and junctions. Memory limitations"
            Str1 = Str1 & " do not allow creating draggable text for this many objects. Therefore"
            Str1 = Str1 & " the first " & ToSTR(VisualOutput.MaxVRImages) & " pipes then junctions will be draggable"
            Str1 = Str1 & " and the rest will be fixed."
            MsgBox(Str1, MsgBoxStyle.Information, AFTAppName)
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        End If

        ' Clearing the document and its undo history removes the previous report's objects and
        ' labels before the copy starts.
        FORMVisual.DiagramVR.Document.Clear()
        FORMVisual.DiagramVR.Document.UndoManager.Clear()

        FORMVisual.DiagramVR.BackgroundImage = Nothing
        ' The background picture is the workspace's own image, scaled by the workspace background
        ' scaling; -1 is the stored True.
        If VisualOutput.ShowBackgroundPicture = -1 Then
            FORMVisual.DiagramVR.BackgroundImage = FORMWorkspace.DiagramWS.BackgroundImage
            FORMVisual.DiagramVR.AFTBackgroundImage.Image = FORMWorkspace.DiagramWS.AFTBackgroundImage.Image
            FORMVisual.DiagramVR.AFTBackgroundImage.Width = FORMVisual.DiagramVR.AFTBackgroundImage.Width * WorkspacePref.BackgroundPictureScaling
            FORMVisual.DiagramVR.AFTBackgroundImage.Height = FORMVisual.DiagramVR.AFTBackgroundImage.Height * WorkspacePref.BackgroundPictureScaling
        End If

        ' Grid settings are copied one by one from the workspace view so the report grid looks
        ' like it.
        FORMVisual.DiagramVR.RENVEVIAGridLineColor = FORMWorkspace.DiagramWS.RENVEVIAGridLineColor
        FORMVisual.DiagramVR.GridStyle = FORMWorkspace.DiagramWS.GridStyle
        FORMVisual.DiagramVR.GridCellSize = FORMWorkspace.DiagramWS.GridCellSize
        FORMVisual.DiagramVR.GridCellSizeHeight = FORMWorkspace.DiagramWS.GridCellSizeHeight
        FORMVisual.DiagramVR.GridCellSizeWidth = FORMWorkspace.DiagramWS.GridCellSizeWidth
        FORMVisual.DiagramVR.GridLineColor = FORMWorkspace.DiagramWS.GridLineColor
        FORMVisual.DiagramVR.GridLineDashPattern = FORMWorkspace.DiagramWS.GridLineDashPattern
        FORMVisual.DiagramVR.GridLineDashStyle = FORMWorkspace.DiagramWS.GridLineDashStyle
        FORMVisual.DiagramVR.GridLineWidth = FORMWorkspace.DiagramWS.GridLineWidth
        FORMVisual.DiagramVR.GridMajorLineColor = FORMWorkspace.DiagramWS.GridMajorLineColor
        FORMVisual.DiagramVR.GridMajorLineDashPattern = FORMWorkspace.DiagramWS.GridMajorLineDashPattern
        FORMVisual.DiagramVR.GridMajorLineDashStyle = FORMWorkspace.DiagramWS.GridMajorLineDashStyle
        FORMVisual.DiagramVR.GridMajorLineFrequency = FORMWorkspace.DiagramWS.GridMajorLineFrequency
        FORMVisual.DiagramVR.GridMajorLineWidth = FORMWorkspace.DiagramWS.GridMajorLineWidth


        ' ShowGrid 0 turns the grid off. Otherwise a workspace grid style of 0 becomes Line, so a
        ' report that asks for a grid gets one.
        If VisualOutput.ShowGrid = 0 Then
            FORMVisual.DiagramVR.GridStyle = Northwoods.Go.GoViewGridStyle.None
        Else
            If FORMWorkspace.DiagramWS.GridStyle = 0 Then
                FORMVisual.DiagramVR.GridStyle = GoViewGridStyle.Line
            Else
                FORMVisual.DiagramVR.GridStyle = FORMWorkspace.DiagramWS.GridStyle
            End If
        End If

        If VisualOutput.ShowGrid = 0 Then
            FORMVisual.DiagramVR.GridStyle = Northwoods.Go.GoViewGridStyle.None
        Else
            If FORMWorkspace.DiagramWS.GridStyle = 0 Then
                FORMVisual.DiagramVR.GridStyle = GoViewGridStyle.Line
            Else
                FORMVisual.DiagramVR.GridStyle = FORMWorkspace.DiagramWS.GridStyle
            End If
        End If

        FORMWorkspace.DiagramWS.Invalidate()
        FORMWorkspace.Refresh()

        'Draw junctions and links to represent the water system in VR
        For Each Obj_Renamed As Object In FORMWorkspace.DiagramWS.Document
            ' Each workspace object of the four handled types gets a report copy. The workspace
            ' object's VRObject points at that copy, and later code uses it to attach labels and
            ' read colours.
            If TypeOf Obj_Renamed Is AFTDiagramPipe Then
                VRPipe = CType(CType(Obj_Renamed, AFTDiagramPipe).Copy(), AFTDiagramPipe)
                Dim HJColor As Color = CType(Obj_Renamed, AFTDiagramPipe).AFTPipe.WkspLinkPipeColor

                ' The copy gets a new CPipe carrying only PipeIndex, so the copy's pipe data is
                ' separate from the workspace pipe's.
                VRPipe.AFTPipe = New CPipe
                VRPipe.AFTPipe.PipeIndex = CType(Obj_Renamed, AFTDiagramPipe).AFTPipe.PipeIndex
                VRPipe.RealLink.Movable = False
                VRPipe.RealLink.Selectable = False
                CType(Obj_Renamed, AFTDiagramPipe).AFTPipe.VRObject = VRPipe
                ' Without colour mapping (bit 1 off, or no bands on this image), the copy keeps
                ' its pen colour, and a nonempty linked-pipe colour replaces it. With mapping, a
                ' colour-map hit replaces it, while a miss, returned as the workspace pipe colour,
                ' keeps the pen colour.
                If GetBit(1, VisualOutput.VRColorMapOptions) = 0 Or VisualOutput.VRColorMaps(VisualOutput.CurrentVRImage) = 0 Then
                    If Not VRPipe.PenColor = WorkspacePref.PipeColor Then
                        VRPipe.ColorMapColor = VRPipe.PenColor
                    Else
                        VRPipe.ColorMapColor = WorkspacePref.PipeColor
                    End If
                    If Not HJColor.IsEmpty Then
                        VRPipe.ColorMapColor = HJColor
                    End If
                Else
                    Dim ColormapColor As Color
                    ColormapColor = GetColorMapColor(CType(Obj_Renamed, AFTDiagramPipe).AFTPipe.PipeIndex, TimeStep)
                    If ColormapColor = WorkspacePref.PipeColor Then
                        If Not VRPipe.PenColor = WorkspacePref.PipeColor Then
                            VRPipe.ColorMapColor = VRPipe.PenColor
                        Else
                            VRPipe.ColorMapColor = WorkspacePref.PipeColor
                        End If
                    Else
                        VRPipe.ColorMapColor = ColormapColor
                    End If
                End If
                Dim TempPipe As CPipe = CType(Obj_Renamed, AFTDiagramPipe).AFTPipe
                ' The closed look, thickness 2 with the closed-pipe dash style, is used only when
                ' ShowOnWorkspace is 5, closed symbols are on and ModelStatus is 1, 3 or 4. Every
                ' other case draws solid.
                If TempPipe.ShowOnWorkspace = 5 Then
                    If WorkspacePref.UseClosedSymbols = True And ((TempPipe.ModelStatus = 1) Or (TempPipe.ModelStatus = 3) Or (TempPipe.ModelStatus = 4)) Then
                        If TempPipe.ModelStatus = 1 Or TempPipe.ModelStatus = 3 Or TempPipe.ModelStatus = 4 Then
                            VRPipe.ColorMapLineThickness = 2
                            VRPipe.ColorMapDashStyle = WorkspacePref.ClosedPipeStyle
                        Else
                            VRPipe.ColorMapDashStyle = DashStyle.Solid
                        End If
                    Else
                        VRPipe.ColorMapDashStyle = DashStyle.Solid
                    End If
                Else
                    VRPipe.ColorMapDashStyle = DashStyle.Solid
                End If
                FORMVisual.DiagramVR.Document.Add(VRPipe)
                ' Bit 5 of ShowOnVR decides whether the pipe line is drawn. The copy stays in the
                ' document either way, since LoadVRLabCtrls adds the label to it.
                If GetBit(5, TempPipe.ShowOnVR) <> 1 Then
                    VRPipe.RealLink.Visible = False
                End If
            End If
            If TypeOf Obj_Renamed Is RENVEVIADiagramJunction Then
                ' Junction copies get a new CJctCommon holding only JctIndex and SpecialCondition,
                ' cannot be moved or selected, and are hidden unless bit 5 of ShowOnVR is set.
                JctVR = CType(CType(Obj_Renamed, RENVEVIADiagramJunction).Copy(), RENVEVIADiagramJunction)
                JctVR.RENVEVIAJunction = New CJctCommon
                JctVR.RENVEVIAJunction.JctIndex = CType(Obj_Renamed, RENVEVIADiagramJunction).RENVEVIAJunction.JctIndex
                JctVR.RENVEVIAJunction.SpecialCondition = CType(Obj_Renamed, RENVEVIADiagramJunction).RENVEVIAJunction.SpecialCondition
                JctVR.Movable = False
                JctVR.Selectable = False
                CType(Obj_Renamed, RENVEVIADiagramJunction).RENVEVIAJunction.VRObject = JctVR
                If GetBit(5, CType(Obj_Renamed, RENVEVIADiagramJunction).RENVEVIAJunction.ShowOnVR) = 1 Then
                Else
                    JctVR.Visible = False
                End If

                FORMVisual.DiagramVR.Document.Add(JctVR)
            End If
            If TypeOf Obj_Renamed Is AFTDiagramAnnotation Then

                ' Annotation copies share the workspace annotation's AFTAnnotation object; the
                ' line is copied on its own, and both copies stay selectable.
                VRAnnotation = CType(CType(Obj_Renamed, AFTDiagramAnnotation).Copy(), AFTDiagramAnnotation)
                VRAnnotation.AFTAnnotation = CType(Obj_Renamed, AFTDiagramAnnotation).AFTAnnotation
                VRAnnotationLine = CType(VRAnnotation.Line.Copy(), AFTDiagramAnnotationLine)
                VRAnnotation.Line = VRAnnotationLine
                VRAnnotation.Selectable = True
                VRAnnotation.Line.Selectable = True

                CType(Obj_Renamed, AFTDiagramAnnotation).AFTAnnotation.VRObject = VRAnnotation
                FORMVisual.DiagramVR.Document.Add(VRAnnotation)
                FORMVisual.DiagramVR.Document.Add(VRAnnotationLine)
            End If

            If TypeOf Obj_Renamed Is RENVEVIADiagramHexLink Then
                Dim VRHexLink As RENVEVIADiagramHexLink = CType(CType(Obj_Renamed, RENVEVIADiagramHexLink).Copy(), RENVEVIADiagramHexLink)

                VRHexLink.Movable = False
                VRHexLink.Selectable = False
                VRHexLink.Visible = True
                FORMVisual.DiagramVR.Document.Add(VRHexLink)
            End If

        Next


        ' Labels are rebuilt only after every copy exists, because LoadVRLabCtrls reaches each
        ' copy through VRObject to add its label.
        Call UnLoadVRLabCtrls()
        Call LoadVRLabCtrls()


        FORMVisual.ReadyToUpdate = True

        ' LocateVRText opens and closes the output file itself, so the file is closed once more
        ' after it returns.
        Call LoadVisualReportImages()
        LoadVRAnnotations()
        LocateVRText(SetupOutput, TimeStep)

        Call TransOutFile.CloseFile(False)
        FORMMenus.tb_Edit_Copy.Enabled = True

        FORMVisual.UpdateLabelLocations()

        FORMVisual.ContentExists = True
        ModelSavedFlag = False

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        ' Selecting all and then clearing resets every selection state before the saved objects
        ' are selected again one by one.
        FORMWorkspace.DiagramWS.RENVEVIASelectAll()
        FORMWorkspace.DiagramWS.Selection.Clear()
        For Each Obj_Renamed As Object In SelectionSet
            FORMWorkspace.DiagramWS.Selection.Add(Obj_Renamed)
        Next Obj_Renamed
        FORMWorkspace.UpdateSelectionCount()
        ' The title and legend are placed last, from the stored positions.
        FORMVisual.LBL_Title.Left = VisualOutput.VRTitleX
        FORMVisual.LBL_Title.Top = VisualOutput.VRTitleY
        FORMVisual.PIC_Legend.Left = VisualOutput.VRLegendX
        FORMVisual.PIC_Legend.Top = VisualOutput.VRLegendY

    End Sub

    ''' <summary>
    ''' Fills JctString from index 1 and sets NumberOfLines: the number (bit 1), the name on one or
    ''' two lines (bit 2), then one line per chosen parameter (bit 4). The array grows by 10 when a
    ''' line would pass its end, and being ByRef, the caller's array grows too. scText gets the
    ''' closed symbol when closed symbols are on, a line exists and SpecialCondition is 1 or 2.
    ''' </summary>
    Public Sub MakeJctVRStr(ByRef JctIndex As Integer, ByRef ScaleRatio As Single, ByRef JctString() As String, ByRef NumberOfLines As Integer, ByRef scText As String, ByRef TimeStep As Integer)

        Dim VRImage As Integer, JFrac As Integer
        Dim VRSymbolN As Single, VRSymbolN1 As Single, JctParamIndex As Integer
        Dim JctInputs() As String, JctParam() As Double, JctInputUnit As String
        Dim InputSuccess As Boolean

        Dim CheckLabel As String
        Dim MaxJctStrLen As Integer

        If EXE_Mode Then On Error Resume Next

        VRImage = VisualOutput.CurrentVRImage

        NumberOfLines = 0

        'compare the current string length with the label length
        MaxJctStrLen = UBound(JctString)

        CheckLabel = JctObj(JctIndex).JctLabelText

        If GetBit(1, JctObj(JctIndex).ShowOnVR) = 1 Then
            NumberOfLines = NumberOfLines + 1
            JctString(NumberOfLines) = "J" & JctObj(JctIndex).Number
        End If

        If GetBit(2, JctObj(JctIndex).ShowOnVR) = 1 Then
            NumberOfLines = NumberOfLines + 1
            JctString(NumberOfLines) = JctObj(JctIndex).FirstNameLine
            If Len(JctObj(JctIndex).SecondNameLine) > 0 Then
                NumberOfLines = NumberOfLines + 1
                JctString(NumberOfLines) = JctObj(JctIndex).SecondNameLine
            End If
        End If
        If VisualOutput.UseClosedSymbols = True And NumberOfLines > 0 Then
            If JctObj(JctIndex).SpecialCondition = 1 Or JctObj(JctIndex).SpecialCondition = 2 Then
                scText = Trim(WorkspacePref.ClosedJctSymbol)
            End If
        End If

        If GetBit(4, JctObj(JctIndex).ShowOnVR) = 1 Then
            ' With no output, values come from the junction's inputs. Text-only parameters add the
            ' input text, and others add the value in GetJctInUnits units, or nothing when
            ' ChkInUnits gives None.
            If OutputData.IsThereOutput = 0 Then
                For JFrac = 1 To VisualOutput.NumJctParams(VRImage)

                    JctParamIndex = VisualOutput.JctParameters(VRImage, JFrac)
                    NumberOfLines = NumberOfLines + 1
                    If NumberOfLines > MaxJctStrLen Then
                        MaxJctStrLen = MaxJctStrLen + 10
                        ReDim Preserve JctString(MaxJctStrLen)
                        MaxJctStrLen = UBound(JctString)
                    End If

                    JctString(NumberOfLines) = JctOutputParams(JctParamIndex).VRText

                    If JctOutputParams(JctParamIndex).TextOnlyOutput Then
                        ReDim JctInputs(MaxJctIndex)
                        GetJctInputVars(JctInputs, JctParamIndex, JctIndex, -1)
                        JctString(NumberOfLines) = JctString(NumberOfLines) & JctInputs(JctIndex)
                    Else
                        ReDim JctParam(MaxJctIndex)
                        JctInputUnit = GetJctInUnits(JctParamIndex)

                        If ChkInUnits(JctIndex, JctParamIndex) = "None" Then
                            JctString(NumberOfLines) = JctString(NumberOfLines)
                        Else
                            GetJctOutputVars(JctParam, JctParamIndex, JctInputUnit, JctIndex, True, TimeStep, False, 5)

                            ' A value above the special output flag is formatted to Digits. The
                            ' unit name follows only when ShowUnits is off, because with it on,
                            ' the legend lists the units. A value at or below the flag prints the
                            ' not-available text.
                            If JctOutputParams(JctParamIndex).UsesUnits And JctParam(JctIndex) > GetSpecialOutputFlags(0, True) And VisualOutput.ShowUnits Then
                                JctString(NumberOfLines) = JctString(NumberOfLines) & FormattedNumber(JctParam(JctIndex), JctParam(JctIndex), JctParam(JctIndex), VisualOutput.Digits)
                            ElseIf JctOutputParams(JctParamIndex).UsesUnits And JctParam(JctIndex) > GetSpecialOutputFlags(0, True) Then
                                JctString(NumberOfLines) = JctString(NumberOfLines) & FormattedNumber(JctParam(JctIndex), JctParam(JctIndex), JctParam(JctIndex), VisualOutput.Digits) & " " & JctInputUnit
                            ElseIf (Not JctOutputParams(JctParamIndex).UsesUnits) And JctParam(JctIndex) > GetSpecialOutputFlags(0, True) Then
                                JctString(NumberOfLines) = JctString(NumberOfLines) & FormattedNumber(JctParam(JctIndex), JctParam(JctIndex), JctParam(JctIndex), VisualOutput.Digits)
                            Else
                                JctString(NumberOfLines) = JctString(NumberOfLines) & ToLowerAFT(GetSpecialOutputTextNA())
                            End If

                        End If
                    End If
                Next JFrac

            Else ' transient output

                ' With output present, units are chosen as in LocateOtherVRText, so each label's
                ' value uses the units its legend line names.
                For JFrac = 1 To VisualOutput.NumJctParams(VRImage)

                    JctParamIndex = VisualOutput.JctParameters(VRImage, JFrac)

                    NumberOfLines = NumberOfLines + 1 ' as each JFrac is completed a new line is started
                    If NumberOfLines > MaxJctStrLen Then
                        MaxJctStrLen = MaxJctStrLen + 10
                        ReDim Preserve JctString(MaxJctStrLen)
                        MaxJctStrLen = UBound(JctString)
                    End If
                    JctString(NumberOfLines) = JctOutputParams(JctParamIndex).VRText
                    ' The transient output mode shows the largest value over the run: VRText MxTr=.
                    If VRImage = 2 And Not JctOutputParams(JctParamIndex).TextOnlyOutput Then JctString(NumberOfLines) = JctString(NumberOfLines).Replace("=", "").Trim() & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "MxTr", "", "", "", "") & "="

                    If JctOutputParams(JctParamIndex).TextOnlyOutput Then
                        ReDim JctInputs(MaxJctIndex)
                        GetJctInputVars(JctInputs, JctParamIndex, JctIndex, -1)
                        JctString(NumberOfLines) = JctString(NumberOfLines) & JctInputs(JctIndex)
                    Else
                        ReDim JctParam(MaxJctIndex)
                        With JctOutputParams(JctParamIndex)
                            If .UsesUnits Then
                                InputSuccess = True
                                If (VRImage = 1) And (VisualOutput.VRParamFilter(1) = 0) Then
                                    JctInputUnit = VisualOutput.JctUnits(VRImage, JFrac)
                                Else
                                    JctInputUnit = GetOutputUnitsForType(objtypesEnum.objtypeJct, JctParamIndex)
                                End If
                                If Not UnitsExist(JctInputUnit) Then JctInputUnit = ParameterData.PreferredUnits(.UnitType)
                            Else
                                InputSuccess = False
                                JctInputUnit = "None"
                            End If
                        End With

                        GetJctOutputVars(JctParam, JctParamIndex, JctInputUnit, JctIndex, True, TimeStep, False, 5)
                        ' For image 2 the value just read is replaced by the result of
                        ' TransientMaxMin.
                        If VRImage = 2 Then JctParam(JctIndex) = TransientMaxMin(False, JctIndex, JctParamIndex, JctInputUnit, True)


                        ' Formatting follows the same rules as the no-output branch. A value at or
                        ' below the flag prints No Solution when the junction's SolutionStatus is
                        ' nonzero, and the not-available text otherwise.
                        If InputSuccess And (JctParam(JctIndex) > GetSpecialOutputFlags(0, True)) And VisualOutput.ShowUnits Then
                            JctString(NumberOfLines) = JctString(NumberOfLines) & FormattedNumber(JctParam(JctIndex), JctParam(JctIndex), JctParam(JctIndex), VisualOutput.Digits)
                        ElseIf InputSuccess And (JctParam(JctIndex) > GetSpecialOutputFlags(0, True)) Then
                            JctString(NumberOfLines) = JctString(NumberOfLines) & FormattedNumber(JctParam(JctIndex), JctParam(JctIndex), JctParam(JctIndex), VisualOutput.Digits) & " " & JctInputUnit
                        ElseIf (Not InputSuccess) And (JctParam(JctIndex) > GetSpecialOutputFlags(0, True)) Then
                            JctString(NumberOfLines) = JctString(NumberOfLines) & FormattedNumber(JctParam(JctIndex), JctParam(JctIndex), JctParam(JctIndex), VisualOutput.Digits)
                        ElseIf JctObj(JctIndex).SolutionStatus <> 0 Then
                            JctString(NumberOfLines) = JctString(NumberOfLines) & ToLowerAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", ""))
                        Else
                            JctString(NumberOfLines) = JctString(NumberOfLines) & ToLowerAFT(GetSpecialOutputTextNA())
                        End If


                    End If

                Next JFrac

            End If
        End If

        If NumberOfLines = 0 Then
            VRSymbolN = 0
            VRSymbolN1 = 0
            Exit Sub
        End If

        With JctObj(JctIndex)
            ' A value below -999990 means no report position is stored; the workspace label
            ' offsets are then copied unless the label is at its default location.
            If .VRLabelX < -999990 Then
                If .WSLabelDefaultLocation = False Then .VRLabelY = .LabelY : .VRLabelX = .LabelX
                VRSymbolN = .AbsoluteLabelX_VR
                VRSymbolN1 = .AbsoluteLabelY_VR
                'don't let the labels go off the edge
                If VRSymbolN < 0 Then VRSymbolN = 0
                If VRSymbolN1 < 0 Then VRSymbolN1 = 0
            End If

        End With

    End Sub

    ''' <summary>
    ''' Pipe counterpart of MakeJctVRStr: fills PipeString from index 1 with the number (bit 1),
    ''' name (bit 2) and parameter lines (bit 4), growing the array by 10 as needed. scText gets the
    ''' closed symbol when SpecialCondition is 1.
    ''' </summary>
    Public Sub MakePipeVRStr(ByRef PipeIndex As Integer, ByRef ScaleRatio As Single, ByRef PipeString() As String, ByRef NumberOfLines As Integer, ByRef scText As String, ByRef TimeStep As Integer)
        Dim FirstPipeParam As COutputParam, ParamIndex As Integer, FracIndex As Integer, PipeInputStrings() As String, PipeInputUnit As String
        Dim VRImage As Integer
        Dim VRSymbolN As Single, VRSymbolN1 As Single, SingleVal As Single, TempSngVal As Single, NewPipeInputs() As Double
        Dim CenterY As Single, OffsetY As Single
        Dim AngleY As Single, InputSuccess As Boolean
        Dim MaxPipeStrLen As Integer
        Dim PipeTransParamIndex As GlobalMod.transFilePipeEnum

        If EXE_Mode Then On Error Resume Next

        VRImage = VisualOutput.CurrentVRImage

        NumberOfLines = 0

        'compare the current string length with the label length
        MaxPipeStrLen = UBound(PipeString)

        If GetBit(1, PipeObj(PipeIndex).ShowOnVR) = 1 Then
            NumberOfLines = NumberOfLines + 1
            PipeString(NumberOfLines) = "P" & PipeObj(PipeIndex).Number
        End If
        If GetBit(2, PipeObj(PipeIndex).ShowOnVR) = 1 Then
            NumberOfLines = NumberOfLines + 1
            PipeString(NumberOfLines) = PipeObj(PipeIndex).Name
        End If
        If VisualOutput.UseClosedSymbols = True And NumberOfLines > 0 Then
            If PipeObj(PipeIndex).SpecialCondition = 1 Then
                scText = Trim(WorkspacePref.ClosedJctSymbol)
            End If
        End If

        If GetBit(4, PipeObj(PipeIndex).ShowOnVR) = 1 Then
            ' With no output, values come through GetPipeOutputVars in the pipe's own units from
            ' GetPipeInUnits; the fifth argument is True for image 0 and False for image 1.
            If OutputData.IsThereOutput = 0 Then
                For FracIndex = 1 To VisualOutput.NumPipeParams(VRImage)
                    ParamIndex = VisualOutput.PipeParameters(VRImage, FracIndex)
                    NumberOfLines = NumberOfLines + 1
                    If NumberOfLines > MaxPipeStrLen Then
                        MaxPipeStrLen = MaxPipeStrLen + 10
                        ReDim Preserve PipeString(MaxPipeStrLen)
                        MaxPipeStrLen = UBound(PipeString)
                    End If
                    PipeString(NumberOfLines) = PipeOutputParams(ParamIndex).VRText

                    If PipeOutputParams(ParamIndex).TextOnlyOutput Then
                        ReDim PipeInputStrings(MaxPipeIndex)
                        GetPipeInputVars(PipeInputStrings, ParamIndex, PipeIndex, VRImage + 1, -1)
                        PipeString(NumberOfLines) = PipeString(NumberOfLines) & PipeInputStrings(PipeIndex)
                    Else
                        ReDim NewPipeInputs(MaxPipeIndex)
                        PipeInputUnit = GetPipeInUnits(PipeIndex, ParamIndex)
                        If Not UnitsExist(PipeInputUnit) Then 'should never get into here; comparemodels should take care of it
                            PipeString(NumberOfLines) = PipeString(NumberOfLines)
                        Else
                            If VRImage = 0 Then
                                GetPipeOutputVars(NewPipeInputs, ParamIndex, PipeInputUnit, PipeIndex, True, True, TimeStep, False, 5)
                            ElseIf VRImage = 1 Then
                                GetPipeOutputVars(NewPipeInputs, ParamIndex, PipeInputUnit, PipeIndex, False, True, TimeStep, False, 5)
                            End If
                            'Added check for UsesUnits parameter to fix anomalies with VR Lbl displays
                            If PipeOutputParams(ParamIndex).UsesUnits And NewPipeInputs(PipeIndex) > GetSpecialOutputFlags(0, True) And VisualOutput.ShowUnits Then
                                PipeString(NumberOfLines) = PipeString(NumberOfLines) & FormattedNumber(NewPipeInputs(PipeIndex), NewPipeInputs(PipeIndex), NewPipeInputs(PipeIndex), VisualOutput.Digits)
                            ElseIf PipeOutputParams(ParamIndex).UsesUnits And NewPipeInputs(PipeIndex) > GetSpecialOutputFlags(0, True) Then
                                PipeString(NumberOfLines) = PipeString(NumberOfLines) & FormattedNumber(NewPipeInputs(PipeIndex), NewPipeInputs(PipeIndex), NewPipeInputs(PipeIndex), VisualOutput.Digits) & " " & PipeInputUnit
                            ElseIf (Not PipeOutputParams(ParamIndex).UsesUnits) And NewPipeInputs(PipeIndex) > GetSpecialOutputFlags(0, True) Then
                                PipeString(NumberOfLines) = PipeString(NumberOfLines) & FormattedNumber(NewPipeInputs(PipeIndex), NewPipeInputs(PipeIndex), NewPipeInputs(PipeIndex), VisualOutput.Digits)
                            Else
                                PipeString(NumberOfLines) = PipeString(NumberOfLines) & ToLowerAFT(GetSpecialOutputTextNA())
                            End If
                        End If
                    End If
                Next FracIndex

            Else ' transient output

                For FracIndex = 1 To VisualOutput.NumPipeParams(VRImage)
                    ParamIndex = VisualOutput.PipeParameters(VRImage, FracIndex) 'abs needed if this is a transient parameter
                    ' Image 2 stores signed IDs, so the absolute value is what indexes the
                    ' transient tables.
                    PipeTransParamIndex = CType(Math.Abs(ParamIndex), GlobalMod.transFilePipeEnum)

                    NumberOfLines = NumberOfLines + 1
                    If NumberOfLines > MaxPipeStrLen Then
                        MaxPipeStrLen = MaxPipeStrLen + 10
                        ReDim Preserve PipeString(MaxPipeStrLen)
                        MaxPipeStrLen = UBound(PipeString)
                    End If

                    If VRImage <= 1 Then
                        FirstPipeParam = PipeOutputParams(ParamIndex)
                        PipeString(NumberOfLines) = FirstPipeParam.VRText
                    ElseIf VRImage = 2 Then
                        FirstPipeParam = PipeTransOutputParams(Math.Abs(ParamIndex))
                        ' A positive ID labels the transient maximum and a negative one the
                        ' minimum; the text reads VRText MxTr= or VRText MnTr=, with the pipe
                        ' table's VRText (the transient list's reads N/A).
                        If ParamIndex > 0 Then
                            PipeString(NumberOfLines) = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "MxTr", "", "", "", "")
                        Else
                            PipeString(NumberOfLines) = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "MnTr", "", "", "", "")
                        End If
                        PipeString(NumberOfLines) = PipeOutputParams(PipeTransParamIndex).VRText.Replace("=", "").Trim() & PipeString(NumberOfLines) & "="
                    End If

                    If FirstPipeParam.TextOnlyOutput Then
                        ReDim PipeInputStrings(MaxPipeIndex)
                        GetPipeInputVars(PipeInputStrings, ParamIndex, PipeIndex, VRImage + 1, -1)
                        PipeString(NumberOfLines) = PipeString(NumberOfLines) & PipeInputStrings(PipeIndex)

                    Else
                        ReDim NewPipeInputs(MaxPipeIndex)
                        With FirstPipeParam
                            If .UsesUnits Then
                                InputSuccess = True
                                ' The unit choice matches LocateOtherVRText, so each label's value
                                ' uses the units named in the legend.
                                If (VRImage = 1) And (VisualOutput.VRParamFilter(1) = 0) Then
                                    PipeInputUnit = VisualOutput.PipeUnits(VRImage, FracIndex)
                                ElseIf VRImage = 2 Then
                                    PipeInputUnit = GetOutputUnitsForType(objtypesEnum.objtypePipeTransient, PipeTransParamIndex)
                                Else
                                    PipeInputUnit = GetOutputUnitsForType(objtypesEnum.objtypePipe, ParamIndex)
                                End If
                                If Not UnitsExist(PipeInputUnit) Then PipeInputUnit = ParameterData.PreferredUnits(.UnitType)
                            Else
                                InputSuccess = False
                                PipeInputUnit = "None"
                            End If
                        End With
                        ' Image 0 reads with step -1 and image 1 at TimeStep. Image 2 takes
                        ' TransientMaxMin's maximum when the stored ID is positive and its minimum
                        ' when negative.
                        Select Case VRImage
                            Case 0
                                GetPipeOutputVars(NewPipeInputs, ParamIndex, PipeInputUnit, PipeIndex, True, True, -1, False, 5)
                            Case 1
                                GetPipeOutputVars(NewPipeInputs, ParamIndex, PipeInputUnit, PipeIndex, False, True, TimeStep, False, 5)
                            Case 2
                                NewPipeInputs(PipeIndex) = TransientMaxMin(True, PipeIndex, PipeTransParamIndex, PipeInputUnit, ParamIndex > 0)
                        End Select

                        If ParamIndex = 89 Then 'short-term recurrence interval
                            'handle as scientific notation
                            Dim FormatString As String = "0." & New String("0"c, VisualOutput.Digits - 1) & "E+00"
                            ' Example: Digits 3 gives the format 0.00E+00, so 0.0123 prints as
                            ' 1.23E-02.
                            PipeString(NumberOfLines) = PipeString(NumberOfLines) & Format(NewPipeInputs(PipeIndex), FormatString)

                        ElseIf InputSuccess And (NewPipeInputs(PipeIndex) > GetSpecialOutputFlags(0, True)) And VisualOutput.ShowUnits Then
                            PipeString(NumberOfLines) = PipeString(NumberOfLines) & FormattedNumber(NewPipeInputs(PipeIndex), NewPipeInputs(PipeIndex), NewPipeInputs(PipeIndex), VisualOutput.Digits)
                        ElseIf InputSuccess And (NewPipeInputs(PipeIndex) > GetSpecialOutputFlags(0, True)) Then
                            PipeString(NumberOfLines) = PipeString(NumberOfLines) & FormattedNumber(NewPipeInputs(PipeIndex), NewPipeInputs(PipeIndex), NewPipeInputs(PipeIndex), VisualOutput.Digits) & " " & PipeInputUnit
                        ElseIf (Not InputSuccess) And (NewPipeInputs(PipeIndex) > GetSpecialOutputFlags(0, True)) Then
                            PipeString(NumberOfLines) = PipeString(NumberOfLines) & FormattedNumber(NewPipeInputs(PipeIndex), NewPipeInputs(PipeIndex), NewPipeInputs(PipeIndex), VisualOutput.Digits)
                        Else
                            PipeString(NumberOfLines) = PipeString(NumberOfLines) & ToLowerAFT(GetSpecialOutputTextNA())
                        End If
                    End If
                Next FracIndex
            End If
        End If

        If NumberOfLines = 0 Then
            VRSymbolN = 0
            VRSymbolN1 = 0
            Exit Sub
        End If


        With PipeObj(PipeIndex)
            ' With no stored report position, one is derived from the pipe's direction. AngleY is
            ' the angle from horizontal of the line from the first workspace point to PointEnd: 0
            ' when level and pi / 4 when vertical. 3.1415927 / 12, which is 15 degrees, splits
            ' steep pipes from shallow ones.
            If .VRLabelX < -999990 Then
                TempSngVal *= ScaleRatio
                If .Ywksp(1) = .PointEnd.Y Then
                    AngleY = 0
                ElseIf .Xwksp(1) = .PointEnd.X Then
                    AngleY = Math.PI / 4
                Else
                    AngleY = System.Math.Atan(System.Math.Abs((.Ywksp(1) - .PointEnd.Y) / (.Xwksp(1) - .PointEnd.X)))
                End If
                VRSymbolN1 = CenterY - OffsetY
                ' Pipes with more than two vertices take the stored absolute label position
                ' directly.
                If .NumVerticies > 2 Then
                    SingleVal = .XCenter 'Center
                    CenterY = .YCenter
                    VRSymbolN = .AbsoluteLabelX
                    VRSymbolN1 = .AbsoluteLabelY
                Else
                    If (.Xwksp(1) < .PointEnd.X) And (.Ywksp(1) < .PointEnd.Y) Then
                        SingleVal = .AbsoluteLabelX * ScaleRatio
                        If AngleY > 3.1415927 / 12 Then
                            VRSymbolN = SingleVal
                        Else
                            VRSymbolN = SingleVal - (1 - 1.41 * System.Math.Sin(AngleY)) * TempSngVal / 2
                            VRSymbolN1 = VRSymbolN1 - 1.41 * System.Math.Sin(AngleY) * OffsetY
                        End If

                    ElseIf (.Xwksp(1) > .PointEnd.X) And (.Ywksp(1) > .PointEnd.Y) Then
                        SingleVal = .AbsoluteLabelX * ScaleRatio
                        VRSymbolN = SingleVal
                        If AngleY > 3.1415927 / 12 Then
                            VRSymbolN = SingleVal
                        Else
                            VRSymbolN = SingleVal - (1 - 1.41 * System.Math.Sin(AngleY)) * TempSngVal / 2
                            VRSymbolN1 = VRSymbolN1 - 1.41 * System.Math.Sin(AngleY) * OffsetY
                        End If

                    ElseIf (.Xwksp(1) < .PointEnd.X) And (.Ywksp(1) > .PointEnd.Y) Then
                        If AngleY > 3.1415927 / 12 Then
                            VRSymbolN = SingleVal - TempSngVal
                        Else
                            VRSymbolN = SingleVal - (1 - 1.41 * System.Math.Sin(AngleY)) * TempSngVal / 2
                            VRSymbolN1 = VRSymbolN1 - 1.41 * System.Math.Sin(AngleY) * OffsetY
                        End If

                    ElseIf (.Xwksp(1) < .PointEnd.X) And (.Ywksp(1) < .PointEnd.Y) Then
                        If AngleY > 3.1415927 / 12 Then
                            VRSymbolN = SingleVal - TempSngVal
                        Else
                            VRSymbolN = SingleVal - (1 - 1.41 * System.Math.Sin(AngleY)) * TempSngVal / 2
                            VRSymbolN1 = VRSymbolN1 - 1.41 * System.Math.Sin(AngleY) * OffsetY
                        End If

                    ElseIf (.Ywksp(1) = .PointEnd.Y) Then
                        'pipe is horizontal: start of pipe to end
                        SingleVal = .AbsoluteLabelX * ScaleRatio
                        VRSymbolN = SingleVal - TempSngVal / 2
                    Else
                        'pipe is vertical: start or end of pipe
                        SingleVal = .AbsoluteLabelX * ScaleRatio
                        VRSymbolN = SingleVal
                    End If

                End If

                ' Positions are kept at 0 or above, then stored as offsets from SingleVal and
                ' CenterY.
                If VRSymbolN < 0 Then VRSymbolN = 0
                If VRSymbolN1 < 0 Then VRSymbolN1 = 0

                .VRLabelX = VRSymbolN - SingleVal
                .VRLabelY = VRSymbolN1 - CenterY

            End If

        End With

        FirstPipeParam = Nothing

    End Sub

    ''' <summary>
    ''' Empties the report: its document, undo history, labels and annotation images. ContentExists
    ''' False lets RefreshVRGraphics rebuild. With CurrentVRImage at -1, GetColorMapColor returns
    ''' the plain pipe colour and NumUnitsInVR returns 0 until an image is chosen again.
    ''' </summary>
    Public Sub ClearVR()
        With FORMVisual
            .ContentExists = False
            .DiagramVR.Document.Clear()
            .DiagramVR.Document.UndoManager.Clear()
            .ReadyToUpdate = False
            UnLoadVRLabCtrls()
            VisualOutput.CurrentVRImage = -1
            If AnnotationMgr IsNot Nothing Then
                AnnotationMgr.ClearImages(AnnotationOwnerEnum.ownerVisualReport)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Returns LocalUDT to defaults: fresh arrays, title and legend positions at -1, title, file
    ''' name and scenario lines shown, two digits, and no bands or chosen parameters on any image.
    ''' The label limit is 9999.
    ''' </summary>
    Public Sub ResetVRSettings(ByRef LocalUDT As VisualPrefInfo)

        Dim I As Integer
        Dim ColorMapSizing(,) As Single, ColorMapColor(,) As Integer, ColorMapOper(,) As Integer

        If EXE_Mode Then On Error Resume Next

        LocalUDT.Initialize()

        LocalUDT.VRTitleX = -1.0F   'these are defaults to be placed in top left corner.
        LocalUDT.VRTitleY = -1.0F
        LocalUDT.VRLegendX = -1.0F
        LocalUDT.VRLegendY = -1.0F

        LocalUDT.ShowTitle = True
        LocalUDT.ShowFilename = True
        LocalUDT.ShowScenarioName = True
        LocalUDT.ShowTime = 0
        LocalUDT.ShowComment = 0
        LocalUDT.ShowUnits = 0
        LocalUDT.Digits = 2
        LocalUDT.UseClosedSymbols = WorkspacePref.UseClosedSymbols
        LocalUDT.UseClosedStyle = True
        LocalUDT.VRShowLinkedPipes = 0
        LocalUDT.ShowBackgroundPicture = 0
        LocalUDT.ShowGrid = 0
        LocalUDT.AutoRefresh = True

        ' Sets option bits with PutBit; elsewhere in the module, bit 1 of VRColorMapOptions turns
        ' on pipe colouring and bit 3 the legend's colour section.
        PutBit(1, 1, LocalUDT.VRColorMapOptions)
        PutBit(1, 3, LocalUDT.VRColorMapOptions)


        ReDim ColorMapSizing(2, 1)
        ReDim ColorMapColor(2, 1)
        ReDim ColorMapOper(2, 1)

        For I = 0 To 2
            LocalUDT.VRColorMaps(I) = 0
            LocalUDT.VRColorMapParam(I) = -1
            LocalUDT.VRColorMapUnits(I) = "None"
            LocalUDT.VRColorMapAbs(I) = 0
            LocalUDT.NumPipeParams(I) = 0
            LocalUDT.NumJctParams(I) = 0
        Next I

        ' Image 0 gets filter 1 and image 1 gets filter 0, so steady labels use the stored units
        ' and CompareVRParamToOutput checks them.
        LocalUDT.VRParamFilter(0) = 1

        LocalUDT.VRParamFilter(1) = 0

        LocalUDT.MaxVRImages = 9999

    End Sub

    Public Sub SetupVR()

        ' Only clears an error still pending from earlier code that ran under On Error Resume
        ' Next.
        If Err.Number Then Err.Clear()


    End Sub

    Public Function TextColor() As Color

        ' The report title is drawn in the junction label colour.
        Return WorkspacePref.JctLabelColor

    End Function

    Public Sub UnLoadVRLabCtrls()

        ' Any exception raised while clearing the label list is swallowed.
        Try
            FORMVisual.LBL_ObjText.Clear()
        Catch ex As Exception
        End Try

    End Sub

    Public Sub VRObjImgCtrl(ByVal ObjIndex As Integer, ByRef ScaleRatio As Single, ByRef UseColor As Integer, Optional ByRef TimeStep As Integer = -1)

        ' Twelve lines fit before MakePipeVRStr or MakeJctVRStr grows the array; index 0 is never
        ' written.
        Dim TextString(12) As String, LineCount As Integer
        Dim ObjIndexLocal As Integer, VRIndex As Integer, ObjType As Integer
        '1 is pipe, 2 is junc
        Dim PipeNumber As Integer, JctIndex As Integer, Ci As Integer
        Dim ScText As String

        If EXE_Mode Then On Error Resume Next

        If ObjIndex < 0 Then
            ObjType = 1
            PipeNumber = -ObjIndex
            JctIndex = 0
            VRIndex = PipeObj(PipeNumber).VRIndex
        Else
            ObjType = 2
            PipeNumber = 0
            JctIndex = ObjIndex
            VRIndex = JctObj(JctIndex).VRIndex
        End If

        If VRIndex < 0 Then Exit Sub
        FORMVisual.LBL_ObjText(VRIndex).Text = ""

        If ObjType = 1 Then
            MakePipeVRStr(PipeNumber, ScaleRatio, TextString, LineCount, ScText, TimeStep)
        Else
            MakeJctVRStr(JctIndex, ScaleRatio, TextString, LineCount, ScText, TimeStep)
        End If

        FORMVisual.LBL_ObjText(VRIndex).SCLabelText = ScText
        FORMVisual.LBL_ObjText(VRIndex).SCLabelColor = WorkspacePref.ClosedJctColor

        If LineCount > 0 Then
            FormatObjLabel(FORMVisual.LBL_ObjText(VRIndex), ScaleRatio, ObjType)
            ' With UseColor on, a pipe label's text takes the colour-map colour at time step -1,
            ' so a pipe with no band hit shows the workspace pipe colour.
            If (UseColor = True) And (PipeNumber > 0) Then FORMVisual.LBL_ObjText(VRIndex).TextColor = GetColorMapColor(PipeNumber, -1)
            ' Example: lines a, b and c give a, break, b, break, c, with no trailing break.
            For Ci = 1 To LineCount - 1
                FORMVisual.LBL_ObjText(VRIndex).Text = FORMVisual.LBL_ObjText(VRIndex).Text & TextString(Ci) & vbNewLine 'NOTE: linefeed
            Next Ci
            FORMVisual.LBL_ObjText(VRIndex).Text = FORMVisual.LBL_ObjText(VRIndex).Text & TextString(LineCount)
        End If

    End Sub

    ''' <summary>
    ''' Clears results and their windows. With ConfirmClear the user is asked first, and UserCancel
    ''' returns True if they back out. When there is no output, nothing was just loaded and the call
    ''' is not from start, only the report and, if flagged, the archive are cleared. Otherwise
    ''' status, output flags, archive, cost amounts, output controls and dependent windows are all
    ''' reset.
    ''' </summary>
    Public Sub ClearOutputWindows(ByRef CalledFromStart As Boolean, Optional ByRef ClearArchive As Boolean = True, Optional ByRef ConfirmClear As Boolean = False, Optional ByRef UserCancel As Boolean = False, Optional ByRef ResetStatusAndWksp As Boolean = False)
        Dim WkspIndex As Integer
        Dim JI As Integer

        If EXE_Mode Then On Error Resume Next

        If ConfirmClear Then
            UserCancel = UserCancelCheck(False)
            If UserCancel Then Exit Sub
        End If

        'EraseSolverArrays must be before ClearFormOutputCtrls
        EraseSolverArrays()

        FORMOutput.ClearWarningLevel()

        'make sure to remove -ive sign from link pipe
        Call ShowLinkPipesInColor(0)

        'If there is no output, only clear out object specific levels
        If Not OutputData.IsThereOutput And OutputData.JustLoaded = 0 And Not CalledFromStart Then
            Call ClearVR()
            If OutputData.NeedToCheckChildOutput And ClearArchive Then
                ScenarioMgr.ClearCurrentArchive(True)
                OutputData.NeedToCheckChildOutput = False
            End If
            FORMOutput.ShowLabelDirections(True)

        Else 'there is output

            If CalledFromStart <= False Then
                ClearModelStatus(True)
                If Not CalledFromStart Then GraphicsChange = True
                SetModelStatus(False, False, True)
            End If

            ' A model that was just loaded with no output only has JustLoaded reset, and nothing
            ' else is cleared.
            If OutputData.IsThereOutput = 0 And OutputData.JustLoaded = -1 Then
                OutputData.JustLoaded = 0
                Return
            End If

            OutputData.JustLoaded = 0
            OutputData.IsThereOutput = 0
            ' The archive is cleared with False when called from start and with True otherwise, in
            ' both cases only when ClearArchive is set.
            If CalledFromStart Then
                If ClearArchive Then ScenarioMgr.ClearCurrentArchive(False)
            Else
                If ClearArchive Then
                    ScenarioMgr.ClearCurrentArchive(True)
                End If
            End If
            OutputData.NeedToCheckChildOutput = False

            ' Cost amounts are reset for the objtypePipe and objtypeAddLoss types of each pipe and
            ' for each junction.
            For JI = 1 To MaxPipeIndex
                PipeObj(JI).ResetCostTypeAmounts(0, objtypesEnum.objtypePipe)
                PipeObj(JI).ResetCostTypeAmounts(0, objtypesEnum.objtypeAddLoss)
            Next JI
            For WkspIndex = 1 To MaxJctIndex
                JctObj(WkspIndex).ResetCostTypeAmounts(0)
            Next WkspIndex

            FORMOutput.ClearFormOutputCtrls(0)
            Call ClearOutputDependentWindows()

            If ResetStatusAndWksp = True Then
                Call SetModelStatus(CalledFromStart, False, True)
            End If

        End If

    End Sub

    Public Sub LoadVisualReportImages()

        With FORMVisual

            'it is possible, after user manually changes number of junctions on workspace and does not run the model,
            'that the form's list of labels is not the same length as the number of current junctions.
            'this is to ensure that the MaxImageControlIndex covers at least all the junctions, so there is always
            'enough output labels to display the correct # of junctions (below setting is forced)
            .MaxImageControlIndex = MaxJctIndex

        End With

    End Sub

    ''' <summary>
    ''' Shows or hides the title and the legend; True shows them. The title changes only when a
    ''' title, file name or scenario line is on. The legend changes only when it has units lines or
    ''' a colour section, so an empty title or legend keeps its current visibility. The legend is
    ''' marked not printable first, and becomes printable only when it is shown with content.
    ''' </summary>
    Public Sub ChangeVisualReportLabelVisibility(ByRef Action As Boolean)

        'Set the visibility of the labels depending on whether there is any text to display.

        Dim MaxParameters As Integer, MaxUnits As Integer
        Dim VRImage As Integer


        'Title, Filename, Scenario Name
        If VisualOutput.ShowTitle = True Or VisualOutput.ShowFilename = True Or VisualOutput.ShowScenarioName Then
            FORMVisual.LBL_Title.Visible = Action
        End If

        VRImage = VisualOutput.CurrentVRImage

        'Pipe-Based Units
        With FORMVisual.PIC_Legend
            'add the units names
            If (VisualOutput.ShowUnits) Then
                MaxParameters = NumUnitsInVR(2, VRImage)
                MaxUnits = NumUnitsInVR(1, VRImage)
            Else
                MaxParameters = 0
                MaxUnits = 0
            End If

            .Printable = False

            If ((MaxParameters + MaxUnits) > 0) Or _
            ((VisualOutput.VRColorMaps(VRImage) > 0) And GetBit(3, VisualOutput.VRColorMapOptions)) Then
                .Visible = Action
                .Printable = Action
            End If
        End With

    End Sub

    ''' <summary>
    ''' Samples a curve from its constants and adds it as a line series without symbols, to Group1
    ''' when IsOverlay and to Group0 otherwise. Types 1, -3 and -4 are polynomials, the sum of C(i)
    ''' times x to the i. Type -2 is a parabola with one extra term, and type -1 adds points with y
    ''' 0.
    ''' </summary>
    Public Sub DrawCurveOnGraph(ByRef LocalGraph As C1.Win.C1Chart.C1Chart, ByRef curvetype As Integer, ByRef NumConstants As Integer, _
           ByRef LocalConst() As Single, ByRef xMax As Single, ByRef XMin As Single, ByRef NumPoints As Integer, _
           Optional ByRef IsOverlay As Boolean = False, Optional ByRef EndOfCurve As Single = 0, _
           Optional ByVal SeriesName As String = "")
        Dim XValue As Single, YValue As Single, StepSize As Single
        Dim Ci As Single, Intercept As Integer
        Dim LocalSeries As New C1.Win.C1Chart.ChartDataSeries

        If EXE_Mode Then On Error Resume Next

        ' An empty range is repaired first: a positive xMax starts at 0, an xMax of -1 becomes 50,
        ' and anything else spans 50 units above XMin. Example: xMax 0 with XMin 10 gives 10 to
        ' 60.
        If xMax <= XMin Then
            If xMax > 0 Then
                XMin = 0
            ElseIf xMax = -1 Then
                xMax = 50
            Else
                xMax = XMin + 50
            End If
        End If

        'establish number of iterations and step size
        If NumPoints > 1000 Then NumPoints = 1000
        ' Points are capped at 1000. The loop runs NumPoints + 1 times and its last x passes xMax,
        ' so it is clamped to xMax when that is positive. Example: 0 to 10 with 11 points gives a
        ' step of 1 and x values 0, 1, ..., 10, 10.
        StepSize = (xMax - XMin) / (NumPoints - 1)
        XValue = XMin  'starting point

        For Ci = 0 To NumPoints Step 1

            If (XValue > xMax) And (xMax > 0) Then XValue = xMax
            ' A positive EndOfCurve also caps x, so all later samples repeat the point at
            ' EndOfCurve.
            If (XValue > EndOfCurve) And (EndOfCurve > 0) Then XValue = EndOfCurve
            YValue = 0
            Select Case curvetype

                Case 1, -3, -4
                    For Intercept = 0 To NumConstants - 1
                        YValue = YValue + LocalConst(Intercept) * XValue ^ Intercept
                    Next Intercept


                Case -1

                Case -2
                    'this is a simplification of C(1)*x^0+C(2)*x^1+C(3)*x^2+C(4)*x
                    'parabolic form:C(1)*x^2+C(2)*x+C(3)
                    Dim j As Integer = NumConstants
                    If j > 3 Then j = 3

                    For Intercept = 0 To j - 1
                        YValue = YValue + LocalConst(Intercept) * XValue ^ Intercept ' C(1)*x^0+C(2)*x^1+C(3)*x^2
                    Next Intercept

                    ' Example: LocalConst 1, 2, 3, 4 at x = 2 gives 1 + 4 + 12 + 8 = 25. With five
                    ' constants the last term is LocalConst(3) * x ^ LocalConst(4), skipped at x =
                    ' 0.
                    If NumConstants = 4 Then
                        YValue = YValue + LocalConst(3) * XValue     ' additional term (C(4)*x)
                    ElseIf NumConstants = 5 And XValue <> 0 Then
                        YValue = YValue + LocalConst(3) * XValue ^ LocalConst(4)     ' additional term (C(4)*x^C(5))
                    End If

            End Select
            Dim DPoint As New System.Drawing.PointF(XValue, YValue)
            LocalSeries.PointData.Add(DPoint)
            XValue = XValue + StepSize
        Next

        If Len(SeriesName) > 0 Then LocalSeries.Label = SeriesName
        LocalSeries.FitType = C1.Win.C1Chart.FitTypeEnum.Line
        LocalSeries.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None

        If IsOverlay = True Then
            LocalGraph.ChartGroups.Group1.ChartData.SeriesList.Add(LocalSeries)
        Else
            LocalGraph.ChartGroups.Group0.ChartData.SeriesList.Add(LocalSeries)
        End If

    End Sub

    ''' <summary>
    ''' Clears Group1, then adds the points as black dots with no line to Group0, listed in the
    ''' legend only when ShowInLegend is True.
    ''' </summary>
    Public Sub OverlayDataPointsOnGraph(ByRef LocalGraph As C1.Win.C1Chart.C1Chart, ByRef NumPoints As Integer, ByRef LocalXValues() As Single, ByRef LocalYValues() As Single, ByVal ShowInLegend As Boolean)
        Dim LocalSeries As C1.Win.C1Chart.ChartDataSeries

        If EXE_Mode Then On Error Resume Next

        With LocalGraph

            .ChartGroups.Group1.ChartData.SeriesList.Clear()

            LocalSeries = New C1.Win.C1Chart.ChartDataSeries
            LocalSeries.X.CopyDataIn(LocalXValues)
            LocalSeries.Y.CopyDataIn(LocalYValues)
            ' Element 0 of both arrays is replaced by the chart's hole value and not drawn, so
            ' callers' points start at index 1.
            LocalSeries.X(0) = LocalSeries.X.Hole
            LocalSeries.Y(0) = LocalSeries.Y.Hole

            'overlayed points are used to "help draw" pipe extensions and plot traces.

            LocalSeries.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.None
            LocalSeries.SymbolStyle.Color = Color.Black
            LocalSeries.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.Dot
            LocalSeries.LegendEntry = ShowInLegend
            .ChartGroups.Group0.ChartData.SeriesList.Add(LocalSeries)

        End With

    End Sub

    ''' <summary>
    ''' Picks a display format by size. Example: 25 gives a grouped integer, 3.7 one decimal, 0.25
    ''' two decimals, 0.05 scientific, and 0 or any negative value a plain 0.
    ''' </summary>
    Public Function GraphNumberFormat(ByRef GraphVal As Object) As String

        Select Case GraphVal
            Case Is >= 10
                GraphNumberFormat = "###,###,##0"
            Case Is >= 1
                GraphNumberFormat = "#0.0"
            Case Is >= 0.1
                GraphNumberFormat = "#0.00"
            Case Is > 0
                GraphNumberFormat = "0.00E-00"
            Case Else
                GraphNumberFormat = "0"
        End Select

    End Function

    ''' <summary>
    ''' Plots one Y column of a raw data set against its X values, scaled by XFactor and YFactor,
    ''' leaving out points whose Y is at or below the special output flag. A data set of Nothing
    ''' clears both chart groups, and no usable points reset the chart. Overlays go to Group1 as
    ''' diamonds, others to Group0 as dots.
    ''' </summary>
    Public Sub DrawXYDataOnGraph(ByRef LocalGraph As C1.Win.C1Chart.C1Chart, ByRef LocalRawData As CRawDataSet, Optional ByRef YColumn As Integer = 1, Optional ByRef IsOverlay As Boolean = False, Optional ByRef XFactor As Single = 1, Optional ByRef YFactor As Single = 1, Optional ByVal SeriesName As String = "")
        Dim Ci As Integer, PointCount As Integer
        Dim YValues() As Single, XValues() As Single
        Dim LocalSeries As New C1.Win.C1Chart.ChartDataSeries
        If EXE_Mode Then On Error Resume Next
        If LocalRawData Is Nothing Then
            LocalGraph.ChartGroups.Group0.ChartData.SeriesList.Clear()
            LocalGraph.ChartGroups.Group1.ChartData.SeriesList.Clear()
            Exit Sub
        End If

        PointCount = 0
        ReDim XValues(LocalRawData.NumDataPoints - 1)
        ReDim YValues(LocalRawData.NumDataPoints - 1)

        With LocalGraph
            For Ci = 1 To LocalRawData.NumDataPoints
                If LocalRawData.YValue(Ci, YColumn) > GetSpecialOutputFlags(0, True) Then
                    YValues(PointCount) = LocalRawData.YValue(Ci, YColumn) * YFactor
                    XValues(PointCount) = LocalRawData.XValue(Ci) * XFactor
                    PointCount = PointCount + 1
                End If
            Next Ci
        End With
        'Reset the graph to some default if nothing is available to plot
        If PointCount = 0 Then LocalGraph.Reset() : Exit Sub
        ' The arrays were sized for every point and are trimmed to the points kept. Example: 5
        ' points with 2 flagged leave 3.
        ReDim Preserve XValues(PointCount - 1)
        ReDim Preserve YValues(PointCount - 1)
        With LocalSeries
            .SymbolStyle.Color = Color.DarkBlue
            .SymbolStyle.OutlineColor = Color.DarkBlue
            .LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
            .X.CopyDataIn(XValues)
            .Y.CopyDataIn(YValues)
            .FitType = C1.Win.C1Chart.FitTypeEnum.Line
            If Len(SeriesName) > 0 Then .Label = SeriesName
            If IsOverlay Then
                .SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.Diamond
                LocalGraph.ChartGroups.Group1.ChartData.SeriesList.Add(LocalSeries)
            Else
                .SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.Dot
                LocalGraph.ChartGroups.Group0.ChartData.SeriesList.Add(LocalSeries)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Deletes the selected annotation only if the report owns it; a workspace annotation gets a
    ''' message instead. An index of 0 means nothing is selected.
    ''' </summary>
    Public Sub VRAnnotationDelete()
        Dim AnnotationIndex As Integer, TempStr As String

        If EXE_Mode Then On Error Resume Next


        AnnotationIndex = FORMVisual.getAnnotationIndex()

        If AnnotationIndex = 0 Then Exit Sub

        If AnnotationMgr(AnnotationIndex).OwnerForm = AnnotationOwnerEnum.ownerVisualReport Then
            Call AnnotationMgr.SwitchAndDeleteAnnotation(AnnotationIndex, False, True)
            Call AnnotationMgr.HideHandles(AnnotationOwnerEnum.ownerVisualReport)
            ModelSavedFlag = False
            FORMVisual.ClearAnnotationIndex()

        ElseIf AnnotationMgr(AnnotationIndex).OwnerForm = AnnotationOwnerEnum.ownerWorkspace Then
            TempStr = "This annotation cannot be deleted on the Visual Report because it is a Workspace annotation."
            TempStr = TempStr & " You can only delete this annotation on the Workspace."
            MsgBox(TempStr, MsgBoxStyle.Exclamation, AFTAppName)
        End If

    End Sub

    Public Function VRShowTime() As Boolean
        ' The time line appears only for XTS transients on image 1 with ShowTime on.
        If VisualOutput.ShowTime And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS And VisualOutput.CurrentVRImage = 1 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Builds the title from up to four lines, each turned on by its option: title, project path,
    ''' scenario path and time. They are joined with line breaks and no leading break, and the label
    ''' is hidden when none is on.
    ''' </summary>
    Public Sub LocateTitleText()
        Dim VRScale As Single
        Dim Str1 As String
        Dim lbllabel As GoAFTText
        Dim TimeStr As String
        lbllabel = FORMVisual.LBL_Title
        Str1 = ""

        VRScale = FORMVisual.Zoom
        If (VisualOutput.ShowTitle <> 0) Then
            Str1 = OutputData.Title
        End If

        If (VisualOutput.ShowFilename <> 0) Then
            If Len(Str1) > 0 Then
                Str1 = Str1 & vbNewLine
            End If
            Str1 = Str1 & ProjectPathName
        End If

        If (VisualOutput.ShowScenarioName <> 0) Then
            If Len(Str1) > 0 Then
                Str1 = Str1 & vbNewLine
            End If
            Str1 = Str1 & ScenarioMgr.CurrentPathName
        End If

        If VRShowTime() Then
            If Len(Str1) > 0 Then Str1 = Str1 & vbNewLine
            TimeStr = FORMOutput.CurrentTimeText(FORMVisual.CurrentStep, True)
            Str1 = Str1 & TimeStr

        End If

        lbllabel.Text = Str1
        lbllabel.Font = VisualOutput.TitleFont

        If VisualOutput.ShowTitle = True Or VisualOutput.ShowFilename = True Or VisualOutput.ShowScenarioName Or VRShowTime() Then
            lbllabel.TextColor = TextColor() 'so that the labels are visible when there is a background color
            lbllabel.Visible = True
        Else
            lbllabel.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Asks before results are cleared and returns True when the user cancels. The wording depends
    ''' on whether the current scenario has output (or IgnoreIsThereOutput is set) and on automated
    ''' sizing. With no output it asks only if a descendant scenario has output, and nothing is
    ''' asked when ConfirmClearOutput is off.
    ''' </summary>
    Public Function UserCancelCheck(Optional ByRef IgnoreIsThereOutput As Boolean = False) As Boolean
        Dim Str1 As String, WkspIndex As Integer
        Dim ReturnVal As Boolean
        ReturnVal = False
        Str1 = ""
        If (OutputData.IsThereOutput Or IgnoreIsThereOutput) And GeneralPref.ConfirmClearOutput Then
            If IsAutomatedSizingUsedAny() Then
                Str1 = "This action will clear all output and automated sizing results and delete the output file for the current scenario and its children. Do you want to continue the action?"
            Else
                Str1 = "This action will clear all results on the Output window and delete the output file for the current scenario and its children. Do you want to continue the action?"
            End If
        ElseIf GeneralPref.ConfirmClearOutput Then
            'in here if there's no output in current scenario
            With ScenarioMgr
                For WkspIndex = 1 To .NumScenarios
                    If .IsScenarioADescendantOf(.Scenario(WkspIndex).FullPath, .Scenario(.CurrentNumber).FullPath) _
                        AndAlso .Scenario(WkspIndex).IsThereOutputDataAvailable Then
                        Str1 = "One or more child scenarios has output results. This action will clear the results for ALL children. Do you want to continue the action?"
                        Exit For
                    End If
                Next
            End With
        End If

        If Str1.Length > 0 Then
            Dim FORMGeneralOptions As New GeneralOptionsForm
            FORMGeneralOptions.ShowHelp = False
            FORMGeneralOptions.ShowRemember = True
            FORMGeneralOptions.CHK_RememberSelection.Text = "Always Clear the Results Without Asking In the Future"
            FORMGeneralOptions.NumOptions = 0
            FORMGeneralOptions.LBL_GeneralOptions.Text = Str1
            FORMGeneralOptions.Text = "Confirmation"
            FORMGeneralOptions.ArrangeForm(False)
            FORMGeneralOptions.ShowDialog()

            If FORMGeneralOptions.DialogResult = Windows.Forms.DialogResult.OK Then
                ' Choosing OK with the remember box ticked turns the confirmation off for later
                ' calls.
                GeneralPref.ConfirmClearOutput = Not (IsCheckBoxChecked(FORMGeneralOptions.CHK_RememberSelection))
            Else
                ReturnVal = True
            End If
        End If
        Return ReturnVal

    End Function

    Public Function GetTwipsPerPixelX() As Double
        ' Fixed at 15 twips per pixel on both axes, whatever the display. Example: 300 twips
        ' convert to 20 pixels, and 20 pixels back to 300 twips.
        Return 15.0
    End Function

    Public Function GetTwipsPerPixelY() As Double
        Return 15.0
    End Function

    Public Function ConvertTwipsToPixelsX(ByVal X As Double) As Double
        ConvertTwipsToPixelsX = X / GetTwipsPerPixelX()
    End Function


    Public Function ConvertTwipsToPixelsY(ByVal Y As Double) As Double
        ConvertTwipsToPixelsY = Y / GetTwipsPerPixelY()
    End Function

    Public Function ConvertPixelsToTwipsX(ByVal X As Double) As Double
        ConvertPixelsToTwipsX = X * GetTwipsPerPixelX()
    End Function


    Public Function ConvertPixelsToTwipsY(ByVal Y As Double) As Double
        ConvertPixelsToTwipsY = Y * GetTwipsPerPixelY()
    End Function

    '   IN:     X:                              X coordinate value in picture box coordinate system
    '           ScaleLeft,ScaleWidth:           ScaleLeft and ScaleWidth values in user coordinate system.
    '           OriginalWidthInPixels:          Original size of picture box control in pixels
    '   OUT:    Returns X coordinate value in user coordinate system
    Public Function ConvertFromPixelsUserX(ByVal X As Double, ByVal ScaleLeft As Double, ByVal ScaleWidth As Double, ByVal OriginalWidthInPixels As Integer) As Double
        ' Example: X 50, ScaleLeft 10, ScaleWidth 200 and 100 pixels give 50 * 2 + 10 = 110.
        ConvertFromPixelsUserX = X * ScaleWidth / OriginalWidthInPixels + ScaleLeft
    End Function

    '   IN:     Y:                              Y coordinate value in picture box coordinate system
    '           ScaleTop,ScaleHeight:           ScaleTop and ScaleHeight values in user coordinate system.
    '           OriginalHeightInPixels:         Original size of picture box control in pixels
    '   OUT:    Returns Y coordinate value in user coordinate system
    Public Function ConvertFromPixelsUserY(ByVal Y As Double, ByVal ScaleTop As Double, ByVal ScaleHeight As Double, ByVal OriginalHeightInPixels As Integer) As Double
        ConvertFromPixelsUserY = Y * ScaleHeight / OriginalHeightInPixels + ScaleTop
    End Function

    '   IN:     X:                              X coordinate value in user coordinate system
    '           ScaleWidth:                     ScaleWidth value in user coordinate system.
    '           OriginalWidthInPixels:          Original size of picture box control in pixels
    '   OUT:    Returns X coordinate value in picture box coordinate system (converts width = scalewidth to picturebox.width)
    Public Function ConvertToPixelsUserWidth(ByVal X As Double, ByVal ScaleWidth As Double, ByVal OriginalWidthInPixels As Integer) As Double
        ' Divides by user units per pixel. Example: X 40, ScaleWidth 200 and 100 pixels give 40 /
        ' 2 = 20.
        ConvertToPixelsUserWidth = X / (ScaleWidth / OriginalWidthInPixels)
    End Function

    '   IN:     Y:                              Y coordinate value in user coordinate system
    '           ScaleHeight:                    ScaleHeight value in user coordinate system.
    '           OriginalHeightInPixels:         Original size of picture box control in pixels
    '   OUT:    Returns Y coordinate value in picture box coordinate system
    Public Function ConvertToPixelsUserHeight(ByVal Y As Double, ByVal ScaleHeight As Double, ByVal OriginalHeightInPixels As Integer) As Double
        ConvertToPixelsUserHeight = Y / (ScaleHeight / OriginalHeightInPixels)
    End Function

    ''' <summary>
    ''' A colour map of a workspace layer: the pipe output parameter it maps (Group, ParamID, Units)
    ''' and its bands, each a colour with an operator and a value. The first band a pipe's value
    ''' meets gives the pipe its colour, as in GetColorMapColor.
    ''' </summary>
    ''' <summary>
    ''' The number of parameters of image VRImage whose units the legend lists: pipe parameters for
    ''' ObjType 2, junction parameters for ObjType 1. A parameter without units ("" or "None") is
    ''' not counted.
    ''' </summary>
    Public Function NumUnitsInVR(ByVal ObjType As Integer, ByVal VRImage As Integer) As Integer
        Dim Count As Integer = 0
        Dim i As Integer
        ' A cleared report (VRImage -1), arrays not yet allocated, or an ObjType other than 1 or 2
        ' all give 0.
        If VRImage < 0 Or VisualOutput.NumPipeParams Is Nothing Then Return 0
        If ObjType = 2 Then
            For i = 1 To VisualOutput.NumPipeParams(VRImage)
                If Trim(VisualOutput.PipeUnits(VRImage, i)) <> "" And VisualOutput.PipeUnits(VRImage, i) <> "None" Then Count = Count + 1
            Next i
        ElseIf ObjType = 1 Then
            For i = 1 To VisualOutput.NumJctParams(VRImage)
                If Trim(VisualOutput.JctUnits(VRImage, i)) <> "" And VisualOutput.JctUnits(VRImage, i) <> "None" Then Count = Count + 1
            Next i
        End If
        Return Count
    End Function

    ''' <summary>
    ''' Bands are a dictionary keyed by colour, so no two bands share a colour; every add checks
    ''' ContainsKey and skips a duplicate colour.
    ''' </summary>
    Friend Class ColorMapInfo

        Friend Enum Operators
            LessThan = 0
            LessThanEqual = 1
            Equal = 2
            GreaterThanEqual = 3
            GreaterThan = 4
        End Enum

        Friend Enum ColorOptions
            Pipes = 0
            Labels = 1
            Both = 2
        End Enum

        Friend Enum UserEditType
            Color = 0
            Operand = 1
            Value = 2
            RemoveRow = 3
            AddRow = 4
            ReverseColors = 5
        End Enum

        Friend ParamID As Integer
        Friend Units As String = ""
        Friend Group As OutputParamGroupEnum = OutputParamGroupEnum.paramGroupPipe
        ''' <summary>
        ''' The band count GenerateColorMap builds; the edit methods set it to the dictionary's
        ''' count afterwards.
        ''' </summary>
        Friend NumberOfConditions As Integer
        Friend DisplayAbsValue As Boolean
        Friend ColorOption As ColorOptions = ColorOptions.Pipes
        Friend AddValueToWorkspace As Boolean
        Friend UserInputExists As Boolean
        Friend AutoChooseParameter As Boolean
        Friend IsAnimLayer As Boolean
        ''' <summary>
        ''' Set by RefreshMaxMinValues from the pipe values and not written by WriteToFile.
        ''' </summary>
        Friend Max As Single
        Friend Min As Single
        Friend ColorMap As New Dictionary(Of AFTHSLColor, Tuple(Of Operators, Single))

        Friend Sub New()
            ' The string constructor does not call this one, so a map read from a line has
            ' AutoChooseParameter False.
            AutoChooseParameter = True
        End Sub

        ''' <summary>
        ''' Reads the line WriteToFile wrote: the settings split on '|', then the bands, each
        ''' "R G B:operator:value", split on ';'.
        ''' </summary>
        Friend Sub New(ByVal DataString As String)
            ' Example: 5|0|U|2|True|0|False|True|False|0 0 255:1:10;255 0 0:4:10 gives parameter 5
            ' in units U, absolute values, a blue band <= 10 and a red band > 10. A line with
            ' fewer than ten fields leaves every default.
            Dim Fields() As String = DataString.Split("|"c)
            If Fields.Length < 10 Then Return
            ParamID = CInt(Fields(0))
            Group = CType(CInt(Fields(1)), OutputParamGroupEnum)
            Units = Fields(2)
            NumberOfConditions = CInt(Fields(3))
            DisplayAbsValue = CBool(Fields(4))
            ColorOption = CType(CInt(Fields(5)), ColorOptions)
            AddValueToWorkspace = CBool(Fields(6))
            UserInputExists = CBool(Fields(7))
            IsAnimLayer = CBool(Fields(8))
            For Each Band As String In Fields(9).Split(";"c)
                Dim Parts() As String = Band.Split(":"c)
                ' A band not of the form colour:operator:value is skipped, including the single
                ' empty piece an empty band field splits into.
                If Parts.Length = 3 Then
                    Dim rgb() As String = Parts(0).Split(" "c)
                    Dim c As New AFTHSLColor(Color.FromArgb(CInt(rgb(0)), CInt(rgb(1)), CInt(rgb(2))))
                    If Not ColorMap.ContainsKey(c) Then ColorMap.Add(c, New Tuple(Of Operators, Single)(CType(CInt(Parts(1)), Operators), CSng(Parts(2))))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Writes one line in the field order the string constructor reads; Booleans come out as
        ''' True or False, which CBool reads back.
        ''' </summary>
        Friend Sub WriteToFile(ByRef sb As System.Text.StringBuilder)
            Dim Bands As New List(Of String)
            For Each c As AFTHSLColor In ColorMap.Keys
                Dim rgb As Color = c
                Bands.Add(CStr(rgb.R) & " " & CStr(rgb.G) & " " & CStr(rgb.B) & ":" & CStr(CInt(ColorMap(c).Item1)) & ":" & CStr(ColorMap(c).Item2))
            Next
            sb.AppendLine(CStr(ParamID) & "|" & CStr(CInt(Group)) & "|" & Units & "|" & CStr(NumberOfConditions) & "|" & CStr(DisplayAbsValue) & "|" & _
                          CStr(CInt(ColorOption)) & "|" & CStr(AddValueToWorkspace) & "|" & CStr(UserInputExists) & "|" & CStr(IsAnimLayer) & "|" & _
                          String.Join(";", Bands.ToArray()))
        End Sub

        Friend Shared Function OperatorText(ByVal Oper As Operators) As String
            ' Any value outside the first four operators gives >.
            Select Case Oper
                Case Operators.LessThan
                    Return "<"
                Case Operators.LessThanEqual
                    Return "<="
                Case Operators.Equal
                    Return "="
                Case Operators.GreaterThanEqual
                    Return ">="
                Case Else
                    Return ">"
            End Select
        End Function

        ''' <summary>
        ''' The mapped value of each pipe (Values(PipeIndex)), absolute when DisplayAbsValue is set.
        ''' Only steady pipe parameters have values here; other groups give none.
        ''' </summary>
        Friend Function PipeValues() As Double()
            ' Returns Nothing for a group other than pipes, for no pipes, or when there is no
            ' output and the parameter is not an input type, so callers must test for Nothing.
            Dim Values() As Double = Nothing
            If Group <> OutputParamGroupEnum.paramGroupPipe Or MaxPipeIndex < 1 Then Return Nothing
            If Not OutputData.IsThereOutput And Not PipeOutputParams(ParamID).InputType Then Return Nothing
            ReDim Values(MaxPipeIndex)
            GetPipeOutputVars(Values, ParamID, Units)
            If DisplayAbsValue Then
                For i As Integer = 1 To MaxPipeIndex
                    Values(i) = Math.Abs(Values(i))
                Next
            End If
            Return Values
        End Function

        ''' <summary>
        ''' Example: values NA, 5, -2 and 8 give Max 8 and Min -2; First seeds both from the first
        ''' valid value, and with no value above the flag both stay 0.
        ''' </summary>
        Friend Sub RefreshMaxMinValues()
            Dim Values() As Double = PipeValues()
            Max = 0
            Min = 0
            If Values Is Nothing Then Return
            Dim First As Boolean = True
            For i As Integer = 1 To MaxPipeIndex
                If Values(i) > GetSpecialOutputFlags(0, True) Then
                    If First Or Values(i) > Max Then Max = CSng(Values(i))
                    If First Or Values(i) < Min Then Min = CSng(Values(i))
                    First = False
                End If
            Next
        End Sub

        ''' <summary>
        ''' Spreads NumberOfConditions bands evenly from Min to Max, blue for the lowest to red for
        ''' the highest, each "less than or equal" its upper value.
        ''' </summary>
        Friend Sub GenerateColorMap()
            ' Example: three bands from Min 0 to Max 30 get hues 160, 80 and 0 and upper values
            ' 10, 20 and 30, each <=. A single band gets hue 160 and the value Max.
            ' UserInputExists is cleared because the map is generated, not edited.
            RefreshMaxMinValues()
            ColorMap.Clear()
            UserInputExists = False
            If NumberOfConditions < 1 Then Return
            For i As Integer = 1 To NumberOfConditions
                Dim Hue As Double = 160.0
                If NumberOfConditions > 1 Then Hue = 160.0 * (NumberOfConditions - i) / (NumberOfConditions - 1)
                Dim c As New AFTHSLColor(Hue, 240.0, 120.0)
                ' The top band is Max itself (the sum in Single falls short of it by its rounding).
                Dim BandValue As Single = If(i = NumberOfConditions, Max, Min + (Max - Min) * i / NumberOfConditions)
                If Not ColorMap.ContainsKey(c) Then ColorMap.Add(c, New Tuple(Of Operators, Single)(Operators.LessThanEqual, BandValue))
            Next
        End Sub

        Friend Sub LoadColorMapIntoGrid(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
            Grid.Rows = ColorMap.Count + 1
            Dim r As Integer = 1
            For Each c As AFTHSLColor In ColorMap.Keys
                Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, r, 3) = CType(c, Color)
                Grid.TextMatrix(r, 1) = OperatorText(ColorMap(c).Item1)
                Grid.TextMatrix(r, 2) = CStr(ColorMap(c).Item2)
                r += 1
            Next
        End Sub

        ''' <summary>
        ''' Changes band Index (0-based, in band order): its colour, operator or value, or removes it.
        ''' </summary>
        Friend Sub UserEditColorMap(ByVal EditType As UserEditType, ByVal Index As Integer, ByVal NewValue As Object)
            Dim Keys As New List(Of AFTHSLColor)(ColorMap.Keys)
            If EditType = UserEditType.AddRow Then
                ' A new last band, "> Max", in the first hue step not yet used.
                Dim NewColor As New AFTHSLColor(0.0, 240.0, 120.0)
                Dim Hue As Double = 0.0
                ' Hue steps by 10 from 0 until an unused colour appears or 240 is reached; if that
                ' is taken too, no band is added, though the count and user flag are still
                ' updated.
                Do While ColorMap.ContainsKey(NewColor) And Hue < 240.0
                    Hue = Hue + 10.0
                    NewColor = New AFTHSLColor(Hue, 240.0, 120.0)
                Loop
                If Not ColorMap.ContainsKey(NewColor) Then ColorMap.Add(NewColor, New Tuple(Of Operators, Single)(Operators.GreaterThan, Max))
                NumberOfConditions = ColorMap.Count
                UserInputExists = True
                Return
            ElseIf EditType = UserEditType.ReverseColors Then
                ' The colours run the other way; each band keeps its operator and value.
                Dim Bands As New List(Of Tuple(Of Operators, Single))(ColorMap.Values)
                ' Example: colours A, B, C over values 10, 20, 30 become C, B, A over the same
                ' values.
                Dim ReversedMap As New Dictionary(Of AFTHSLColor, Tuple(Of Operators, Single))
                For i As Integer = 0 To Keys.Count - 1
                    ReversedMap.Add(Keys(Keys.Count - 1 - i), Bands(i))
                Next
                ColorMap = ReversedMap
                UserInputExists = True
                Return
            End If
            ' Other edits rebuild the map in the current key order, changing or skipping band
            ' Index, and an out-of-range Index changes nothing. If a new colour is already held by
            ' another band, the later of the two drops out and the count falls.
            If Index < 0 Or Index >= Keys.Count Then Return
            Dim NewMap As New Dictionary(Of AFTHSLColor, Tuple(Of Operators, Single))
            For i As Integer = 0 To Keys.Count - 1
                Dim Key As AFTHSLColor = Keys(i)
                Dim Band As Tuple(Of Operators, Single) = ColorMap(Key)
                If i = Index Then
                    Select Case EditType
                        Case UserEditType.RemoveRow
                            Continue For
                        Case UserEditType.Color
                            Key = CType(NewValue, AFTHSLColor)
                        Case UserEditType.Operand
                            Band = New Tuple(Of Operators, Single)(CType(NewValue, Operators), Band.Item2)
                        Case UserEditType.Value
                            Band = New Tuple(Of Operators, Single)(Band.Item1, CSng(NewValue))
                    End Select
                End If
                If Not NewMap.ContainsKey(Key) Then NewMap.Add(Key, Band)
            Next
            ColorMap = NewMap
            NumberOfConditions = ColorMap.Count
            ' Removing a row leaves UserInputExists as it was; every other edit sets it.
            If EditType <> UserEditType.RemoveRow Then UserInputExists = True
        End Sub

        ''' <summary>
        ''' Colours the workspace pipes (LayerColor), their labels (WSLabelColor) or both, as
        ''' ColorOption says, by their band; a pipe that meets no band (each pipe, with no bands) takes
        ''' its layer colour and the pipe label colour back. Refresh redraws the workspace afterwards.
        ''' </summary>
        Friend Sub ApplyMapOrAnimationToWorkspace(ByVal Refresh As Boolean)
            ' Each pipe is reset first: layer colour from its workspace layer row (Transparent
            ' without one), label colour from the preferences. A pipe that meets no band therefore
            ' keeps no colour from an earlier run.
            If PipeObj Is Nothing Then Return
            Dim Values() As Double = PipeValues()
            For i As Integer = 1 To MaxPipeIndex
                If PipeObj(i) Is Nothing OrElse PipeObj(i).GoPipe Is Nothing Then Continue For
                Dim Layer As Workspace_Layers_DS.LayerSettingPipesJunctionsCombinedRow = WorkspaceLayersDS.LayerSettingPipesJunctionsCombined.FindByObjectTypeObjectTag(objtypesEnum.objtypePipe, PipeObj(i).Number)
                PipeObj(i).GoPipe.LayerColor = If(Layer Is Nothing, Color.Transparent, ColorTranslator.FromOle(Layer.Color))
                PipeObj(i).WSLabelColor = WorkspacePref.PipeLabelColor
                PipeObj(i).GoPipe.AFTLabel.TextColor = PipeObj(i).WSLabelColor
                If Values Is Nothing Then Continue For
                ' Compared in Single, as Max, Min and the bands are held.
                Dim v As Single = CSng(Values(i))
                ' Values at or below the special flag keep the reset colours; otherwise the first
                ' band that holds wins. Example: bands <= 10 then <= 20 with a value of 8 give the
                ' first band's colour.
                If v <= GetSpecialOutputFlags(0, True) Then Continue For
                For Each c As AFTHSLColor In ColorMap.Keys
                    Dim Hit As Boolean
                    Dim BandValue As Single = ColorMap(c).Item2
                    Select Case ColorMap(c).Item1
                        Case Operators.LessThan
                            Hit = v < BandValue
                        Case Operators.LessThanEqual
                            Hit = v <= BandValue
                        Case Operators.Equal
                            Hit = v = BandValue
                        Case Operators.GreaterThanEqual
                            Hit = v >= BandValue
                        Case Else
                            Hit = v > BandValue
                    End Select
                    If Hit Then
                        ' Labels colours only the labels, Pipes only the pipes, and Both colours
                        ' both.
                        If ColorOption <> ColorOptions.Labels Then PipeObj(i).GoPipe.LayerColor = CType(c, Color)
                        If ColorOption <> ColorOptions.Pipes Then PipeObj(i).WSLabelColor = CType(c, Color) : PipeObj(i).GoPipe.AFTLabel.TextColor = PipeObj(i).WSLabelColor
                        Exit For
                    End If
                Next
            Next
            ' The redraw happens once, after every pipe is coloured, and only when asked for and a
            ' workspace form exists.
            If Refresh And Not FORMWorkspace Is Nothing Then FORMWorkspace.DiagramWS.Refresh()
        End Sub

    End Class

End Module
