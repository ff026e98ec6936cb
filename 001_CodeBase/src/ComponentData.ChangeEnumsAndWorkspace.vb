' Declares the numeric codes used by change objects (which parameter to change, how to change it,
' and what error resulted), structures holding add-loss names and schematic workspace display
' preferences, and a class that tracks which output parameter IDs are selected for graphing under
' each graph option. WorkspaceInfo holds dynamic arrays that stay Nothing until Initialize runs;
' CopyMeFrom calls Initialize itself before copying. GraphParamSelection builds one integer list
' per graph option in its constructor. CopyData, LoadAppDefaults, LoadXTSDefaults and
' ReadTransferUserDefaults fill those lists, and SaveUserDefaults writes them out as one "Name=
' id,id" line per option. Option Strict Off lets Selected be indexed with plain Integer loop
' counters in place of GraphOptionsEnum keys.
Option Strict Off
Option Explicit On

Imports Arrow.AqtsllaObjects.ArrowModel
Imports DevExpress.Spreadsheet

Partial Module ComponentData

    Enum ChangeParamsEnum As Integer
        'Special Change Object enumeration List for the .net code version of the XTS model 
        'These enumerations are only used by the change objects to call a specific data changes speicific to .net

        'Pipe
        prmPipeDesignFctAddLoss = 1 'Add Loss Parameter as an array integer 1 to 7
        prmPipeDesignFctHT = 2 'Heat Transfer Parameter as an array integer 1 to 9
        prmPipeDesignFct = 3
        prmPipeSpecialCond = 4
        prmPipeOptLevel = 5
        prmPipeScaleFactor = 6
        prmPipeName = 7
        prmPipeInitialGuessFlowrate = 8
        prmPipeLength = 10
        prmPipeNominalSizeSet = 11
        prmPipeNominalSizeInc = 12
        prmPipeNominalTypeSet = 13
        prmPipeID = 15
        prmPipeDuctHeight = 16
        prmPipeDuctWidth = 17
        prmPipeFlowArea = 18
        prmPipeWetPerim = 19
        prmPipeSpecifiedLoss = 20
        prmPipeRoughnessValue = 30
        '--Transient Pipe Parameters --------------------------- 
        'Pipe Construction
        'Wavespeed
        'Heat Transfer
        ' JUNCTIONS
        prmJctCommElevIn = 1
        ''' <summary>
        ''' The junction codes start again at 1 and reuse values already given to pipe codes (1
        ''' through 7). A ChangeParamsEnum value therefore only has meaning once the caller knows
        ''' whether the target is a pipe or a junction. Enum.ToString on such a value can return
        ''' either name.
        ''' </summary>
        prmJctCommElevOut = 2
        prmJctCommDesignFct = 3
        prmJctCommSpecialCond = 4
        prmJctCommOptLevel = 5
        prmJctCommName = 7
        ''' <summary>
        ''' Junction-specific codes are grouped in blocks of one hundred per junction kind, with the
        ''' first code of each block usually being the loss value. For example, the weir parameters
        ''' occupy 2800 to 2809.
        ''' </summary>
        prmJctAChangeLossValue = 500
        prmJctBranchImposedFlow = 100
        prmJctBranchImposedTemp = 101
        prmJctCheckVlvLossValue = 1000
        prmJctCtrlValveSetting = 900
        prmJctCtrlValveFullOpenLoss = 901
        prmJctElbowLossValue = 600
        prmJctFlowKnownFlowSet = 300
        prmJctFlowKnownFlowTemp = 301
        prmJctGasAccInitialGas = 2200
        prmJctGasAccPolyConst = 2201
        prmJctGenCompLossValue = 2000
        prmJctHEXLossValue = 1500
        prmJctHEXHeatRate = 1501
        prmJctHEXControlTemp = 1502
        prmJctHEXSecFlow = 1503
        prmJctHEXSecTemp = 1504
        prmJctHEXSecSpecHeat = 1505
        prmJctLiquidAccInitialVolume = 2300
        prmJctLiquidAccElasticity = 2301
        prmJctOrificeLossValue = 1200
        prmJctOrificeBackPres = 1201
        prmJctOrificeBackTemp = 1202
        prmJctOrificeAreaOrDiameter = 1203
        prmJctPresKnownPressureSet = 400
        prmJctPresKnownTemp = 401
        prmJctPumpSpeed = 1700
        prmJctPumpFlow = 1701
        prmJctPumpControlPoint = 1702
        prmJctReliefVlvLossValue = 2100
        prmJctReliefVlvBackPres = 2102
        prmJctScreenLossValue = 1400
        prmJctSprayLossValue = 1600
        prmJctSprayFlowArea = 1601
        prmJctSprayNumHoles = 1602
        prmJctSprayExitPres = 1603
        prmJctSprayExitTemp = 1604
        prmJctSurgeTankSurfacePres = 2400
        prmJctSurgeTankContArea = 2401
        prmJctTankSurfPres = 200
        prmJctTankTemp = 201
        prmJctTankLiqSurfElev = 202
        prmJctTankLiqSurfType = 203
        prmJctTankBottomElev = 204
        prmJctTankArea = 205
        prmJctThreeWayValveOpenPercentage = 2700
        prmJctVlvLossValue = 800
        prmJctVlvRestrictArea = 801
        prmJctVlvOpenPercentage = 802
        prmJctVlvBackPres = 803
        prmJctVlvBackTemp = 804
        prmJctVenturiLossValue = 1300
        prmJctWeirType = 2800
        prmJctWeirSurfacePres = 2801
        prmJctWeirNotchWidth = 2802
        prmJctWeirChannelWidth = 2803
        prmJctWeirUpstreamBottomElev = 2804
        prmJctWeirUpstreamWeirHeight = 2805
        prmJctWeirUpstreamArea = 2806
        prmJctWeirDownstreamBottomElev = 2807
        prmJctWeirDownstreamWeirHeight = 2808
        prmJctWeirDownstreamArea = 2809

    End Enum


    ''' <summary>
    ''' The operations are grouped by tens according to the kind of value they act on: 1 to 3 act on
    ''' real values, 11 to 12 on integers and 21 to 23 on strings.
    ''' </summary>
    Enum ChangeCodeEnum As Integer
        chngSetEqualTo = 1
        chngAddValue = 2
        chngAddValuePct = 3
        chngSetIntegerTo = 11
        chngAddIntegerValue = 12
        chngSetStringTo = 21
        chngAddString = 22
        chngDeleteString = 23
    End Enum

    ''' <summary>
    ''' Zero means the change succeeded; every other value identifies a single cause of failure.
    ''' </summary>
    Enum ChangeObjErrorEnum
        chngerrNone = 0
        chngerrObjNotFound = 1
        chngerrInvalidParamID = 2
        chngerrParamConflict = 3
        chngerrParamValueInvalid = 4
        chngerrChangeTypeInvalid = 5
        chngerrExcelDataInvalid = 6
        chngerrParamNoUnits = 7
        chngerrObjTypeInvalid = 8
        chngerrScenarioNotFound = 9
        chngerrScenarioNotUnique = 10
        chngerrJctTypeInvalid = 11
    End Enum

    Structure AddLossType
        Dim LossName() As String

        Friend Sub Initialize()
            ' ReDim with an upper bound of 7 gives eight slots, indices 0 through 7, and discards
            ' any names already stored.
            ReDim LossName(7)
        End Sub

    End Structure

    ''' <summary>
    ''' The grid, drawing, label, color, font and symbol settings form a value type, but
    ''' DiaThickValues, ColorArray, ColorRGB and WkspFont are reference objects. A plain assignment
    ''' of one WorkspaceInfo to another therefore leaves both copies sharing those arrays.
    ''' CopyMeFrom gives the target arrays of its own.
    ''' </summary>
    Structure WorkspaceInfo ' PHYSICAL LAYERS TAB ON THE PREFERENCES FORM
        Dim GridSizeIndex As Integer
        Dim ShowGrid As Boolean
        Dim GridLineStyle As Integer
        Dim SnapToGrid As Integer
        Dim PipeDrawMode As PipeDrawModeEnum
        Dim PipeLineThickness As Integer '*AQTS*
        Dim ReverseCTRL As Integer ' *AQTS* reversectrl
        Dim VaryThickness As Integer ' *AQTS*
        Dim DiaThickValues(,) As Single
        Dim DiaThickUnits As String
        Dim ClosedPipeStyle As Drawing2D.DashStyle ' *AQTS*
        Dim ArrowsOnPipes As Integer ' *AQTS*
        Dim AutoAdjust As Boolean ' *AQTS*
        Dim JctIconStyle As JctIconStyleEnum ' *AQTS*
        Dim JunctionIconSize As Integer '*AQTS*
        Dim JctLabelLoc As Integer ' *AQTS*
        Dim ShowClosedJctBorder As Integer ' *AQTS*
        Dim AutoIncPipeLabel As Integer
        Dim AutoIncJctLabel As Integer
        Dim ShowNameNum As Integer ' *AQTS*
        Dim UseShiftForLabelDrags As Integer '*AQTS* only used in the VB preferences for the interface
        ' COLORS TAB ON THE PREFERENCES FORM
        Dim PipeLabelColor As Color
        Dim JctLabelColor As Color
        Dim WorkspaceBaseColor As Color
        Dim WorkspaceChildColor As Color
        Dim WorkspaceGrandChildColor As Color
        Dim WorkspaceGen3Color As Color
        Dim WorkspaceGen4Color As Color
        Dim WorkspaceOptimizedColor As Color
        Dim UndefinedColor As Color
        Dim PipeColor As Color
        Dim SelectColor As Color
        Dim ClosedJctColor As Color
        Dim GridColor As Color
        ' FONT TAB ON THE PREFERENCES FORM
        Dim WkspFont As Font
        Dim InflowSymbol As Char ' currently not a selectable variable per a user request
        Dim OutflowSymbol As Char ' currently not a selectable variable per a user request
        Dim ClosedPipeSymbol As Char
        Dim ClosedJctSymbol As Char
        Dim PipeFittingSymbol As Char
        Dim TransientSpecialConditionSymbol As Char
        Dim TransientExistsSymbol As Char
        Dim InfinitePipeSpecialConditionSymbol As Char ' currently not a selectable variable per a user request
        Dim GSCVariable As Char
        Dim GSCGoal As Char
        ' OTHER SCHEMATIC WINDOW BEHAVIORS THAT ARE DEFINED BY THE PREFERENCES FORM
        Dim ReverseSelectBehavior As Integer
        'AQTS - Prompt for data on component add
        Dim Popup As Boolean
        Dim BackgroundPictureScaling As Single
        Dim UseFlowSymbols As Integer
        Dim UseClosedSymbols As Integer
        Dim ForceUpdateConnections As Integer

        'Diameter color coding preferences
        Dim MaxDiameter As Single
        Dim MinDiameter As Single
        Dim ColorArray() As Integer
        Dim ColorKey As Integer
        Dim ColorOffSet As Integer
        Dim ColorRGB() As Double

        ' THIS ALLOWS THE STRUCTURE WITH DYNAMIC ARRAYS TO BE RESIZED AND INITIALIZED BEFORE BEING USED
        Friend Sub Initialize()
            ' DiaThickValues becomes 3 by 3 (indices 0 to 2), ColorArray gets 101 entries (0 to
            ' 100) and ColorRGB gets 4 entries (0 to 3). Every call replaces the arrays with
            ' zero-filled ones and creates a new default font.
            ReDim DiaThickValues(2, 2)
            ReDim ColorArray(100)
            ReDim ColorRGB(3)
            WkspFont = New Font("Microsoft Sans Serif", 8.25)
        End Sub

        ' THIS ALLOWS A WORKSPACE INFO CLASS TO BE COPIED TO A NEWLY CREATED WORKSPACE INFO CLASS
        Friend Sub CopyMeFrom(ByRef OtherWorkspacePref As WorkspaceInfo)
            ' Initialize runs first so the target arrays exist and are separate from the source
            ' arrays before any element is written. Without it, the indexed writes below would
            ' fail on a structure that was never initialized.
            Initialize()
            GridSizeIndex = OtherWorkspacePref.GridSizeIndex
            ShowGrid = OtherWorkspacePref.ShowGrid
            GridLineStyle = OtherWorkspacePref.GridLineStyle
            SnapToGrid = OtherWorkspacePref.SnapToGrid
            PipeDrawMode = OtherWorkspacePref.PipeDrawMode
            PipeLineThickness = OtherWorkspacePref.PipeLineThickness '*AQTS*
            ReverseCTRL = OtherWorkspacePref.ReverseCTRL '*AQTS*
            VaryThickness = OtherWorkspacePref.VaryThickness '*AQTS*
            ' Only the four cells at indices 1 and 2 are copied. Row 0 and column 0 of the target
            ' stay at zero after Initialize.
            DiaThickValues(1, 1) = OtherWorkspacePref.DiaThickValues(1, 1)
            DiaThickValues(1, 2) = OtherWorkspacePref.DiaThickValues(1, 2)
            DiaThickValues(2, 1) = OtherWorkspacePref.DiaThickValues(2, 1)
            DiaThickValues(2, 2) = OtherWorkspacePref.DiaThickValues(2, 2)
            DiaThickUnits = OtherWorkspacePref.DiaThickUnits
            ClosedPipeStyle = OtherWorkspacePref.ClosedPipeStyle '*AQTS*
            ArrowsOnPipes = OtherWorkspacePref.ArrowsOnPipes '*AQTS*
            AutoAdjust = OtherWorkspacePref.AutoAdjust '*AQTS*
            JctIconStyle = OtherWorkspacePref.JctIconStyle '*AQTS*
            JunctionIconSize = OtherWorkspacePref.JunctionIconSize '*AQTS*
            JctLabelLoc = OtherWorkspacePref.JctLabelLoc '*AQTS*
            ShowClosedJctBorder = OtherWorkspacePref.ShowClosedJctBorder '*AQTS*
            AutoIncPipeLabel = OtherWorkspacePref.AutoIncPipeLabel
            AutoIncJctLabel = OtherWorkspacePref.AutoIncJctLabel
            ShowNameNum = OtherWorkspacePref.ShowNameNum '*AQTS*
            UseShiftForLabelDrags = OtherWorkspacePref.UseShiftForLabelDrags '*AQTS*
            PipeLabelColor = OtherWorkspacePref.PipeLabelColor
            JctLabelColor = OtherWorkspacePref.JctLabelColor
            WorkspaceBaseColor = OtherWorkspacePref.WorkspaceBaseColor
            WorkspaceChildColor = OtherWorkspacePref.WorkspaceChildColor
            WorkspaceGrandChildColor = OtherWorkspacePref.WorkspaceGrandChildColor
            WorkspaceGen3Color = OtherWorkspacePref.WorkspaceGen3Color
            WorkspaceGen4Color = OtherWorkspacePref.WorkspaceGen4Color
            WorkspaceOptimizedColor = OtherWorkspacePref.WorkspaceOptimizedColor
            UndefinedColor = OtherWorkspacePref.UndefinedColor
            PipeColor = OtherWorkspacePref.PipeColor
            SelectColor = OtherWorkspacePref.SelectColor
            ClosedJctColor = OtherWorkspacePref.ClosedJctColor
            GridColor = OtherWorkspacePref.GridColor
            ' This copies the reference, so the source and target share the same Font object
            ' rather than each holding a separate one.
            WkspFont = OtherWorkspacePref.WkspFont
            InflowSymbol = OtherWorkspacePref.InflowSymbol
            OutflowSymbol = OtherWorkspacePref.OutflowSymbol
            ClosedPipeSymbol = OtherWorkspacePref.ClosedPipeSymbol
            ClosedJctSymbol = OtherWorkspacePref.ClosedJctSymbol
            PipeFittingSymbol = OtherWorkspacePref.PipeFittingSymbol
            TransientSpecialConditionSymbol = OtherWorkspacePref.TransientSpecialConditionSymbol
            TransientExistsSymbol = OtherWorkspacePref.TransientExistsSymbol
            InfinitePipeSpecialConditionSymbol = OtherWorkspacePref.InfinitePipeSpecialConditionSymbol
            GSCVariable = OtherWorkspacePref.GSCVariable
            GSCGoal = OtherWorkspacePref.GSCGoal
            ReverseSelectBehavior = OtherWorkspacePref.ReverseSelectBehavior
            Popup = OtherWorkspacePref.Popup
            BackgroundPictureScaling = OtherWorkspacePref.BackgroundPictureScaling
            UseFlowSymbols = OtherWorkspacePref.UseFlowSymbols
            UseClosedSymbols = OtherWorkspacePref.UseClosedSymbols
            ForceUpdateConnections = OtherWorkspacePref.ForceUpdateConnections

            MaxDiameter = OtherWorkspacePref.MaxDiameter
            MinDiameter = OtherWorkspacePref.MinDiameter

            ' The loop covers the full 0 to 100 range set by Initialize. The source must also have
            ' been initialized, or reading its ColorArray fails.
            For i As Integer = 0 To 100
                ColorArray(i) = OtherWorkspacePref.ColorArray(i)
            Next i

            ColorKey = OtherWorkspacePref.ColorKey
            ColorOffSet = OtherWorkspacePref.ColorOffSet

            ' Index 0 is skipped, so ColorRGB(0) in the target stays 0 whatever the source holds.
            For i As Integer = 1 To 3
                ColorRGB(i) = OtherWorkspacePref.ColorRGB(i)
            Next i


        End Sub

    End Structure

    ' DATA STRUCTURE THAT DEFINES THE MODEL OBJECT TYPES THAT CAN BE CHANGED
    Structure CustomComponentList
        Dim Name As String
        Dim Icon As Integer
        Dim SourceDBIndex As Integer
    End Structure

    ''' <summary>
    ''' Selected maps each graph option to the list of output parameter IDs chosen for it. The loops
    ''' in this class run from 0 to TransientCommonJct and index Selected and ParamStrs with the
    ''' loop counter. That requires the eleven keys to be the consecutive values from 0, in the same
    ''' order as ParamStrs.
    ''' </summary>
    Friend Class GraphParamSelection
        Public Selected As New Dictionary(Of GraphOptionsEnum, List(Of Integer))
        ''' <summary>
        ''' These are the key names written to and read from the defaults file. Position i names the
        ''' option whose enum value is i, so "Tank" goes with TransientTank.
        ''' </summary>
        Private ParamStrs As String() = {"ProfileSteadyPipe", "ProfileTransientPipe", "TransientPipe", "CheckValve", "CompressorFan", "ControlValve", "HeatExch", "ReliefValve", "Tank", "Valve", "Common"}

        ''' <summary>
        ''' The containers must exist before CopyData runs, because CopyData indexes Selected by
        ''' key. A temporary instance starts as a copy of GraphParameters, so it can be edited
        ''' without touching the lists of GraphParameters.
        ''' </summary>
        Public Sub New(Optional ByVal Temporary As Boolean = False)
            AddComponentContainers()
            If Temporary Then CopyData(GraphParameters)
        End Sub
        ''' <summary>
        ''' The source lists are read by position in FromObj.Selected.Values. This matches the enum
        ''' keys only because AddComponentContainers inserts them in enum order. Clearing first
        ''' means the result exactly matches the source instead of being appended to it.
        ''' </summary>
        Public Sub CopyData(ByVal FromObj As GraphParamSelection)
            ClearAllSelections()
            'only add a copy not all the references
            For OptionType = 0 To GraphOptionsEnum.TransientCommonJct
                For Each ParaID As Integer In FromObj.Selected.Values(OptionType)
                    Selected(OptionType).Add(ParaID)
                Next
            Next
        End Sub
        ''' <summary>
        ''' Only the contents are removed. The eleven keys and their list objects remain, so later
        ''' Selected(key) lookups still succeed.
        ''' </summary>
        Public Sub ClearAllSelections()
            For Each SelectList As List(Of Integer) In Selected.Values
                SelectList.Clear()
            Next
        End Sub
        ''' <summary>
        ''' Only the eight transient junction options are filled; the three pipe options are left
        ''' unchanged. The IDs are appended without clearing, so calling this on lists that already
        ''' hold them repeats those IDs. LoadAppDefaults clears before calling it.
        ''' </summary>
        Public Sub LoadXTSDefaults()
            For Each option_type As Integer In {GraphOptionsEnum.TransientCheckValve,
                                                GraphOptionsEnum.TransientCompressorFan,
                                                GraphOptionsEnum.TransientControlValve,
                                                GraphOptionsEnum.TransientHex,
                                                GraphOptionsEnum.TransientReliefValve,
                                                GraphOptionsEnum.TransientTank,
                                                GraphOptionsEnum.TransientValve,
                                                GraphOptionsEnum.TransientCommonJct}
                ' The second argument is passed as True; each returned OutputParameter contributes
                ' only its ID to the selection.
                Dim XTSParams = GetXTSParams(option_type, True)
                Dim currentList = New List(Of Integer)
                For Each para As OutputParameter In XTSParams
                    currentList.Add(para.ID)
                Next
                Selected(option_type).AddRange(currentList)
            Next
        End Sub
        Public Sub SaveUserDefaults(ByVal StreamWriter As System.IO.StreamWriter)
            ' In EXE_Mode a write error is skipped and the remaining lines are still attempted. In
            ' other modes the error is raised to the caller.
            If EXE_Mode Then
                On Error Resume Next
            End If
            For i As Integer = 0 To GraphOptionsEnum.TransientCommonJct
                ' For example, if Tank holds IDs 200, 201 and 205, this writes "Tank=
                ' 200,201,205". An empty list writes "Tank= " with nothing after the space.
                StreamWriter.WriteLine(ParamStrs(i) & "= " & String.Join(",", Selected(i).ToArray()))
            Next

        End Sub
        ''' <summary>
        ''' The selections are replaced with those stored in the INI_FileName section. If that
        ''' section is missing, the application defaults are loaded instead. The file is opened for
        ''' shared input under a free file number and closed on both paths.
        ''' </summary>
        Public Sub ReadTransferUserDefaults()
            Dim strLine As String
            ClearAllSelections()
            Dim dbug As String = "Opening " & INI_FileName
            Dim input As Integer
            Dim logoption As Integer
            Dim Paramtext As String

            'transfer
            input = FreeFile()
            FileSystem.FileOpen(input, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            Dim DBTransfer As DatabaseObject = DatabaseObj(1)
            Dim HeadingRead As Integer

            ' The section header text is supplied by the first database object, so the heading
            ' searched for depends on that object and is not fixed in this class.
            Dim Heading As String = DBTransfer.GetDBSectionHeader(24, False)
            ModelFileRead_Mod.LoadHeadingData(input, Heading, HeadingRead, False, False)
            ' A heading count of zero means the section was not found. The method falls back to
            ' LoadAppDefaults(False), which also loads the transient defaults, and closes the file
            ' before returning.
            If HeadingRead = 0 Then
                LoadAppDefaults(False)
                FileSystem.FileClose(input)
                Return
            End If

            ' read the old parameter choices from the file to put them back
            For i As Integer = 0 To GraphOptionsEnum.TransientCommonJct

                ModelFileRead_Mod.GetInputLine(ParamStrs(i), logoption, Paramtext, dbug)
                ' A positive logoption means the key was found. A found key with empty text, or a
                ' key that was not found, leaves that option's list empty because everything was
                ' cleared above.
                If logoption > 0 Then
                    If Paramtext.Length = 0 Then Continue For
                    Dim parameters = New List(Of Integer)
                    For Each sID As String In Paramtext.Split(",")
                        ' For example, the text "5,6,7" adds 5, 6 and 7. Convert.ToInt32 accepts
                        ' surrounding spaces but throws on any piece that is not a valid whole
                        ' number, including an empty piece from ",,".
                        parameters.Add(Convert.ToInt32(sID))
                    Next
                    Selected(i).AddRange(parameters)
                End If
            Next i

            FileSystem.FileClose(input)

        End Sub
        ''' <summary>
        ''' This runs once, from the constructor. Calling Dictionary.Add a second time on the same
        ''' instance would throw, because the keys already exist.
        ''' </summary>
        Private Sub AddComponentContainers()

            Selected.Add(GraphOptionsEnum.ProfileSteadyPipe, New List(Of Integer))
            Selected.Add(GraphOptionsEnum.ProfileTransientPipe, New List(Of Integer))
            Selected.Add(GraphOptionsEnum.TransientPipe, New List(Of Integer))
            Selected.Add(GraphOptionsEnum.TransientCheckValve, New List(Of Integer))
            Selected.Add(GraphOptionsEnum.TransientCompressorFan, New List(Of Integer))
            Selected.Add(GraphOptionsEnum.TransientControlValve, New List(Of Integer))
            Selected.Add(GraphOptionsEnum.TransientHex, New List(Of Integer))
            Selected.Add(GraphOptionsEnum.TransientReliefValve, New List(Of Integer))
            Selected.Add(GraphOptionsEnum.TransientTank, New List(Of Integer))
            Selected.Add(GraphOptionsEnum.TransientValve, New List(Of Integer))
            Selected.Add(GraphOptionsEnum.TransientCommonJct, New List(Of Integer))

        End Sub
        ''' <summary>
        ''' Selections are cleared and the three pipe options receive fixed ID lists. Then, unless
        ''' SkipXTSCall is True, the eight transient junction options are filled from the XTS
        ''' parameter lists. With SkipXTSCall set, the junction lists are left empty.
        ''' </summary>
        Public Sub LoadAppDefaults(Optional ByVal SkipXTSCall As Boolean = False)
            ClearAllSelections()


            Selected(GraphOptionsEnum.ProfileSteadyPipe).AddRange(New Integer() {5, 6, 7, 9, 10, 11, 12, 15, 16, 18})

            Selected(GraphOptionsEnum.ProfileTransientPipe).AddRange(New Integer() {5, 6, 7, 9, 10, 11, 12, 15, 16, 18})

            ' The order of IDs in this list is kept as written, so it is the order in which they
            ' are saved by SaveUserDefaults.
            Selected(GraphOptionsEnum.TransientPipe).AddRange(New Integer() {50, 51, 42, 43, 39, 40, 83, 84, 4, 8, 9, 11, 12, 35, 36, 32, 33, 5, 6})
            If Not SkipXTSCall Then LoadXTSDefaults()
        End Sub
    End Class

    ''' <summary>
    ''' Zero is the enum's default, so a field of this type that is never assigned reads as
    ''' atkfUndefined.
    ''' </summary>
    Friend Enum ATKFMethodEnum
        atkfUndefined = 0
        atkfOriginal = 1
        atkfImproved = 2
    End Enum

End Module
