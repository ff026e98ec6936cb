' Holds the record types for a water network read from an EPA input file while it is translated
' into this form's model, plus lookup helpers over those records and the form's button handlers.
' EPA_Info keeps the arrays of junctions, pipes, pumps, tanks and other parts, and EPA_CommonJct
' ties one node number and its coordinates to the typed record for that node. Most arrays leave
' slot 0 empty and start real entries at 1, so most Find helpers loop from 1 and treat 0 or
' Nothing as "not found". Records get their values through their set methods after they are
' created, and none of these methods check their input.
Imports EGIS.ShapeFileLib
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports System.IO
Imports System.Math

Partial Friend Class TransferEPA_Form
    Inherits System.Windows.Forms.Form
#Region "Detailed Classes for EPA"
    ''' <summary>
    ''' One entry per network node of any kind. Type tells which of the typed reference fields below
    ''' describes the node, and Number is the key that FindCommonJunctionFromNumber searches on.
    ''' </summary>
    Friend Class EPA_CommonJct 'common junctions class for EPA translation file
        Friend Name As String
        Friend Number As Integer
        Friend Type As EPA_JunctionTypes
        Friend X As Double
        Friend Y As Double
        ''' <summary>
        ''' Each typed reference stays Nothing until its matching set method is called, so read the
        ''' one that agrees with Type.
        ''' </summary>
        Friend jct As EPA_Jct 'pointer to EPA_Jct
        Friend pump As EPA_Pump
        Friend reservoir As EPA_Reservoir
        Friend tank As EPA_Tank
        Friend valve As EPA_Valve
        Friend emitter As EPA_Emitter
        Friend curve As EPA_Curve
        Friend AssignedFlowDirectionReversed As Boolean
        ''' <summary>
        ''' Sets the identity and position fields together. The typed references are not touched and
        ''' must be set with the separate set methods.
        ''' </summary>
        Public Sub setCommonJ(ByVal NameIn As String, ByVal NumberIn As Integer, ByVal XIn As Double, ByVal YIn As Double, ByVal TypeIn As EPA_JunctionTypes)
            Name = NameIn
            Number = NumberIn
            X = XIn
            Y = YIn
            Type = TypeIn
        End Sub
        Public Sub setCoord(ByVal XIn As Double, ByVal YIn As Double)
            X = XIn
            Y = YIn
        End Sub
        Public Sub setJct(ByVal jctIn As EPA_Jct)
            jct = jctIn
        End Sub
        Public Sub setPump(ByVal pumpIn As EPA_Pump)
            pump = pumpIn
        End Sub
        Public Sub setReservoir(ByVal reservoirIn As EPA_Reservoir)
            reservoir = reservoirIn
        End Sub
        Public Sub setTank(ByVal tankIn As EPA_Tank)
            tank = tankIn
        End Sub
        Public Sub setValve(ByVal valveIn As EPA_Valve)
            valve = valveIn
        End Sub
        Public Sub setEmitter(ByVal emitterIn As EPA_Emitter)
            emitter = emitterIn
        End Sub
        Public Sub setCurve(ByVal curveIn As EPA_Curve)
            curve = curveIn
        End Sub
        ''' <summary>
        ''' Notes that the pipe at this node was turned end for end to follow the assigned flow.
        ''' </summary>
        Public Sub setDirectionReversed(ByVal Reversed As Boolean)
            AssignedFlowDirectionReversed = Reversed
        End Sub

    End Class
    ''' <summary>
    ''' Plain demand junction. It also keeps a 1-based list of the pipes attached to it.
    ''' </summary>
    Friend Class EPA_Jct 'junction class for EPA translation file
        Friend Name As String
        Friend NameInFile As String
        Friend Number As Integer
        Friend Elevation As Double
        Friend BaseDemand As Double
        Friend DemandPattern As Integer
        ''' <summary>
        ''' Counts the attached pipes and is also the highest filled index in PipeNames and
        ''' PipeDirection.
        ''' </summary>
        Friend NumPipes As Integer = 0
        Private PipeNames As String()
        Private PipeDirection As Integer()
        Public Sub setJunction(ByVal NameIn As String, ByVal NumberIn As Integer, ByVal ElevIn As Double, ByVal BaseDIn As Double, ByVal DemandPatIn As Integer, ByVal NameInFileIn As String)
            Name = NameIn
            NameInFile = NameInFileIn
            Number = NumberIn
            Elevation = ElevIn
            BaseDemand = BaseDIn
            DemandPattern = DemandPatIn
        End Sub
        ''' <summary>
        ''' Grows both arrays by one and writes to the new last slot. After three calls NumPipes is
        ''' 3, the arrays have length 4 and entries sit at 1 to 3.
        ''' </summary>
        Friend Sub AddPipeToJct(ByVal PipeName As String, ByVal PipeDir As Integer)
            'PipeDirection(0) is not used. It is 1 if "Pipe" is an upstream component of this Junction and -1 if downstream.
            NumPipes += 1
            ' ReDim Preserve keeps the earlier entries. The first call creates the arrays at
            ' length 2, which leaves slot 0 empty.
            ReDim Preserve PipeNames(NumPipes), PipeDirection(NumPipes)
            PipeNames(NumPipes) = PipeName
            PipeDirection(NumPipes) = PipeDir
        End Sub
        ''' <summary>
        ''' Valid indexes run from 1 to NumPipes. Index 0, negative values and anything past
        ''' NumPipes give an empty string, so a caller cannot tell a miss from a pipe with an empty
        ''' name.
        ''' </summary>
        Friend Function GetPipeName(ByVal Index As Integer) As String
            If Index > 0 And Index <= NumPipes Then
                Return PipeNames(Index)
            Else
                Return ""
            End If
        End Function
    End Class
    ''' <summary>
    ''' Link between two nodes, stored by node number and by name. Up and down follow the direction
    ''' assigned to the pipe.
    ''' </summary>
    Friend Class EPA_Pipe 'pipe class for EPA translation file
        Friend Number As Integer
        Friend Name As String
        Friend NameInFile As String
        Friend UpstreamNumber As Integer
        Friend UpstreamName As String
        Friend DownstreamNumber As Integer
        Friend DownstreamName As String
        Friend Length As Double
        Friend Diameter As Double
        Friend Roughness As Double
        Friend MinorLoss As Double
        Friend Status As EPA_PipeStatus
        ''' <summary>
        ''' Starts at length 1, so slot 0 stays Nothing. Each setVertex call adds one slot at the
        ''' end, which puts the first real vertex at index 1.
        ''' </summary>
        Friend vertices(0) As EPA_Vertex
        ''' <summary>
        ''' Flags passed through setPipe for each end. This file never reads them.
        ''' </summary>
        Friend isUpstreamFormerLink As Boolean
        Friend isDownstreamFormerLink As Boolean
        ''' <summary>
        ''' Only the first seven arguments are required. Names default to empty strings and Status
        ''' defaults to OPEN.
        ''' </summary>
        Public Sub setPipe(ByVal NumberIn As Integer, ByVal upIn As Integer, ByVal downIn As Integer, ByVal LengthIn As Double, ByVal DiamIn As Double, ByVal RoughnessIn As Double, ByVal LossIn As Double, Optional ByVal StatusIn As EPA_PipeStatus = EPA_PipeStatus.OPEN, Optional ByVal isUpFormerLink As Boolean = False, Optional ByVal isDownFormerLink As Boolean = False, _
                           Optional ByVal NameIn As String = "", Optional ByVal NameInFileIn As String = "", Optional ByVal UpstreamNameIn As String = "", Optional ByVal DownstreamNameIn As String = "")
            Number = NumberIn
            Name = NameIn
            NameInFile = NameInFileIn
            UpstreamNumber = upIn
            UpstreamName = UpstreamNameIn
            DownstreamNumber = downIn
            DownstreamName = DownstreamNameIn
            Length = LengthIn
            Diameter = DiamIn
            Roughness = RoughnessIn
            MinorLoss = LossIn
            Status = StatusIn
            isUpstreamFormerLink = isUpFormerLink
            isDownstreamFormerLink = isDownFormerLink
        End Sub 'set info
        ''' <summary>
        ''' Grows the array by one and stores the given vertex in the new last slot, so vertices
        ''' keep the order in which they were added. Example: length 1 becomes 2, and the vertex
        ''' lands at index 1.
        ''' </summary>
        Public Sub setVertex(vertex As EPA_Vertex)
            ReDim Preserve vertices(vertices.Length)
            vertices(vertices.Length - 1) = New EPA_Vertex
            vertices(vertices.Length - 1) = vertex
        End Sub
    End Class
    ''' <summary>
    ''' Position of a node, found by node Number through FindCoord.
    ''' </summary>
    Friend Class EPA_Coordinate 'coordinate class for EPA translation file
        Friend Number As Integer
        Friend Name As String
        Friend X As Double
        Friend Y As Double
        Public Sub setCoord(ByVal NumberIn As Integer, ByVal xIn As Double, ByVal yIn As Double, ByVal NameIn As String)
            Number = NumberIn
            Name = NameIn
            X = xIn
            Y = yIn
        End Sub
    End Class
    ''' <summary>
    ''' Pump link between two nodes. CurveID starts empty and is filled by setPump.
    ''' </summary>
    Friend Class EPA_Pump 'pump class for EPA translation file
        Friend Number As Integer
        Friend Name As String
        Friend StartNode As Integer
        Friend StartNodeName As String
        Friend EndNode As Integer
        Friend EndNodeName As String
        Friend CurveID As String = ""
        ''' <summary>
        ''' Starts False. Nothing in this file sets it, so other code must raise it when it assigns
        ''' XCoord and YCoord.
        ''' </summary>
        Friend PumpCoordinatesSet As Boolean = False
        Friend XCoord As Double
        Friend YCoord As Double
        Friend Elevation As Double
        Public Sub setPump(ByVal NumberIn As Integer, ByVal StartNodeIn As Integer, ByVal EndNodeIn As Integer, ByVal CurveIDIn As String, ByVal NameIn As String, ByVal StartNodeNameIn As String, ByVal EndNodeNameIn As String)
            Number = NumberIn
            Name = NameIn
            StartNode = StartNodeIn
            StartNodeName = StartNodeNameIn
            EndNode = EndNodeIn
            EndNodeName = EndNodeNameIn
            CurveID = CurveIDIn
        End Sub
    End Class
    ''' <summary>
    ''' Valve link between two nodes. The type defaults to FCV when setValve is called without one.
    ''' </summary>
    Friend Class EPA_Valve 'valve class for EPA translation file
        Friend Number As Integer
        Friend Name As String
        Friend StartNode As Integer
        Friend StartNodeName As String
        Friend EndNode As Integer
        Friend EndNodeName As String
        Friend Diameter As Double
        Friend ValveType As EPA_ValveTypes
        Friend ValveSetting As Double
        ''' <summary>
        ''' Starts False. Nothing in this file sets it, so other code must raise it when it assigns
        ''' XCoord and YCoord.
        ''' </summary>
        Friend ValveCoordinatesSet As Boolean = False
        Friend XCoord As Double
        Friend YCoord As Double
        Friend Elevation As Double
        Public Sub setValve(ByVal NumberIn As Integer, ByVal StartNodeIn As Integer, ByVal EndNodeIn As Integer, _
                            ByVal DiameterIn As Double, ByVal ValveSettingIn As Double, Optional ByVal ValveTypeIn As EPA_ValveTypes = EPA_ValveTypes.FCV, Optional ByVal NameIn As String = "", Optional ByVal StartNodeNameIn As String = "", Optional ByVal EndNodeNameIn As String = "")
            Number = NumberIn
            Name = NameIn
            StartNode = StartNodeIn
            StartNodeName = StartNodeNameIn
            EndNode = EndNodeIn
            EndNodeName = EndNodeNameIn
            Diameter = DiameterIn
            ValveSetting = ValveSettingIn
            ValveType = ValveTypeIn
        End Sub
    End Class
    ''' <summary>
    ''' Fixed-head source node. setReservoir leaves Name untouched, so Name stays empty unless it is
    ''' assigned directly.
    ''' </summary>
    Friend Class EPA_Reservoir 'reservoir class for EPA translation file
        Friend Number As Integer
        Friend Name As String = ""
        Friend Head As Double
        Friend HeadPattern As Integer
        Public Sub setReservoir(ByVal NumberIn As Integer, ByVal HeadIn As Double, ByVal HeadPatIn As Integer)
            Number = NumberIn
            Head = HeadIn
            HeadPattern = HeadPatIn
        End Sub
    End Class
    ''' <summary>
    ''' Storage node. Name is not set by setTank, and CurveID is replaced by whatever setTank
    ''' receives.
    ''' </summary>
    Friend Class EPA_Tank 'tank class for EPA translation file
        Friend Number As Integer
        Friend Name As String = ""
        Friend BottomElevation As Double
        Friend InitWaterLvl As Double
        Friend MinWaterLvl As Double
        Friend MaxWaterLvl As Double
        Friend Diameter As Double
        Friend MinVolume As Double
        Friend CurveID As String = ""
        Public Sub setTank(ByVal NumberIn As Integer, ByVal BottomIn As Double, ByVal InitIn As Double, ByVal MinWIn As Double, ByVal MaxWIn As Double, ByVal DiameterIn As Double, ByVal MinVolIn As Double, ByVal CurveIDIn As String)
            Number = NumberIn
            BottomElevation = BottomIn
            InitWaterLvl = InitIn
            MinWaterLvl = MinWIn
            MaxWaterLvl = MaxWIn
            Diameter = DiameterIn
            MinVolume = MinVolIn
            CurveID = CurveIDIn
        End Sub
    End Class
    ''' <summary>
    ''' Emitter record tied to a node by Number. FindEmitterIndex searches on that Number.
    ''' </summary>
    Friend Class EPA_Emitter 'emitter class for EPA translation file
        Friend Number As Integer
        Friend FlowCoefficient As Double
        Public Sub setEmitter(ByVal NumberIn As Integer, ByVal FlowIn As Double)
            Number = NumberIn
            FlowCoefficient = FlowIn
        End Sub
    End Class
    ''' <summary>
    ''' Timing settings are kept as the raw strings read from the file. Statistic falls back to
    ''' "None" when not given.
    ''' </summary>
    Friend Class EPA_TimeInfo 'time info class for EPA translation file
        Friend Duration As String
        Friend HydroStep As String
        Friend QualStep As String
        Friend PattStep As String
        Friend PattStart As String
        Friend ReportStep As String
        Friend ReportStart As String
        Friend ClockStart As String
        Friend Statistic As String
        Public Sub setTime(ByVal DurationIn As String, ByVal HydroStepIn As String, ByVal QualStepIn As String, ByVal PattStepIn As String, ByVal PattStartIn As String, ByVal ReportStepIn As String, ByVal ReportStartIn As String, ByVal ClockStartIn As String, Optional ByVal StatisticIn As String = "None")
            Duration = DurationIn
            HydroStep = HydroStepIn
            QualStep = QualStepIn
            PattStep = PattStepIn
            PattStart = PattStartIn
            ReportStep = ReportStepIn
            ReportStart = ReportStartIn
            ClockStart = ClockStartIn
            Statistic = StatisticIn
        End Sub
    End Class
    ''' <summary>
    ''' Run-wide hydraulic and quality settings, stored without conversion.
    ''' </summary>
    Friend Class EPA_Options 'options class for EPA translation file
        Friend Units As String
        Friend HeadLossModel As String
        Friend SysSpecGrav As Single
        Friend SysViscosity As Single
        Friend Trials As Integer
        Friend Accuracy As Double
        Friend CheckFrequency As Integer
        Friend MaxCheck As Integer
        Friend DampLimit As Integer
        Friend ActionIfUnbalanced As String
        Friend Pattern As Integer
        Friend DemandMult As Single
        Friend EmitterExp As Single
        Friend Quality As String
        Friend Diffusivity As Single
        Friend Tolerance As Double
        Public Sub setOptions(ByVal UnitsIn As String, ByVal HeadLossModelIn As String, ByVal SysSpecGravIn As Single, ByVal SysViscosityIn As Single, ByVal TrialsIn As Integer, ByVal AccuracyIn As Double, ByVal CheckFrequencyIn As Integer, ByVal MaxCheckIn As Integer, ByVal DampLimitIn As Integer, ByVal ActionIfUnbalancedIn As String, ByVal PatternIn As Integer, ByVal DemandMultIn As Single, ByVal EmitterExpIn As Single, ByVal QualityIn As String, ByVal DiffusivityIn As Single, ByVal ToleranceIn As Double)
            Units = UnitsIn
            HeadLossModel = HeadLossModelIn
            SysSpecGrav = SysSpecGravIn
            SysViscosity = SysViscosityIn
            Trials = TrialsIn
            Accuracy = AccuracyIn
            CheckFrequency = CheckFrequencyIn
            MaxCheck = MaxCheckIn
            DampLimit = DampLimitIn
            ActionIfUnbalanced = ActionIfUnbalancedIn
            Pattern = PatternIn
            DemandMult = DemandMultIn
            EmitterExp = EmitterExpIn
            Quality = QualityIn
            Diffusivity = DiffusivityIn
            Tolerance = ToleranceIn
        End Sub
    End Class
    ''' <summary>
    ''' X and Y values kept in two parallel arrays that share one index. Both start at length 1 with
    ''' slot 0 unused.
    ''' </summary>
    Friend Class EPA_Curve 'curve info class for EPA translation file
        Friend CurveID As String
        Friend Type As String
        Friend XType As String
        Friend YType As String
        Friend XValues(0) As Double
        Friend YValues(0) As Double
        ''' <summary>
        ''' Call this before setPair. It grows both arrays by one, so after n calls the valid pair
        ''' indexes are 1 to n.
        ''' </summary>
        Public Sub addPair()
            ReDim Preserve XValues(XValues.Length), YValues(YValues.Length)
        End Sub
        ''' <summary>
        ''' Writes one pair at index i. An i beyond the slots added by addPair throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Public Sub setPair(ByVal i As Integer, ByVal x As Double, ByVal y As Double)
            XValues(i) = x
            YValues(i) = y
        End Sub
    End Class
    Friend Class EPA_Vertex
        ''' <summary>
        ''' One record type serves two uses, so the meaning of Number depends on which list holds
        ''' the vertex.
        ''' </summary>
        Friend Number As Integer 'indicates the pipe number for pipe vertices and the node number for junction vertices
        Friend X As Double
        Friend Y As Double
        Public Sub setVertex(ByVal NumberIn As Integer, ByVal XIn As Double, ByVal YIn As Double)
            Number = NumberIn
            X = XIn
            Y = YIn
        End Sub 'set info
    End Class
    ''' <summary>
    ''' Free text placed at a map position.
    ''' </summary>
    Friend Class EPA_Label 'tag class for EPA translation file
        Friend X As Double
        Friend Y As Double
        Friend Text As String
        Public Sub setLabel(ByVal XIn As Double, ByVal YIn As Double, ByVal TextIn As String)
            X = XIn
            Y = YIn
            Text = TextIn
        End Sub 'set info
    End Class
    Partial Friend Class EPA_Info 'header dll used in liaison between openfiledialog and this form
        ''' <summary>
        ''' These arrays are private and are read through accessor methods such as GetEmitters,
        ''' GetCoords and GetCurves, which the helpers below call.
        ''' </summary>
        Dim jcts As EPA_Jct()
        Dim pipes As EPA_Pipe()
        Dim coord As EPA_Coordinate()
        Dim pumps As EPA_Pump()
        Dim reservoirs As EPA_Reservoir()
        Dim tanks As EPA_Tank()
        Dim valves As EPA_Valve()
        Dim emitters As EPA_Emitter()
        Dim curves As EPA_Curve()
        Dim vertices As EPA_Vertex()
        Dim labels As EPA_Label()
        ''' <summary>
        ''' Combined node list across all node kinds, searched by FindCommonJunctionFromNumber.
        ''' </summary>
        Friend allJcts As EPA_CommonJct()
        Friend timeInfo As EPA_TimeInfo
        Friend options As EPA_Options
        Friend ScalingFactor As Single
        ''' <summary>
        ''' Cancel flag that the import code can raise.
        ''' </summary>
        Friend Property cancel As Boolean
    End Class
#End Region
    ''' <summary>
    ''' Linear scan from index 1 that returns the first pipe whose upstream node matches number. If
    ''' no pipe matches, the function falls through and returns Nothing.
    ''' </summary>
    Friend Function FindDownPipe(ByVal number As Integer, ByVal pipes As EPA_Pipe()) As EPA_Pipe
        Dim i As Integer
        For i = 1 To pipes.Length - 1
            If pipes(i).UpstreamNumber = number Then
                FindDownPipe = pipes(i)
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns the first node with this number as Object, so callers must cast it to EPA_CommonJct.
    ''' If none matches, the result is Nothing.
    ''' </summary>
    Friend Function FindCommonJunctionFromNumber(ByVal number As Integer, ByVal allJcts As EPA_CommonJct()) As Object
        Dim i As Integer
        For i = 1 To allJcts.Length - 1
            If allJcts(i).Number = number Then
                FindCommonJunctionFromNumber = allJcts(i)
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns an array index, not a pipe. Because slot 0 is skipped, the default result of 0 means
    ''' no pipe had this number.
    ''' </summary>
    Friend Function FindPipeIndexFromNumber(ByVal number As Integer, ByVal pipes As EPA_Pipe()) As Integer
        Dim i As Integer
        For i = 1 To pipes.Length - 1
            If pipes(i).Number = number Then
                FindPipeIndexFromNumber = i
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Searches junctions first, then reservoirs, then tanks, and the first match wins. The index
    ''' returned refers to the array named by type. Example: if 7 is not in jcts but
    ''' resvrs(3).Number is 7, the result is 3 and type becomes Reservoir. On no match the result is
    ''' 0 and type keeps its incoming value.
    ''' </summary>
    Friend Function FindJunctionIndexFromNumber(ByVal number As Integer, ByVal jcts As EPA_Jct(), ByVal resvrs As EPA_Reservoir(), ByVal tanks As EPA_Tank(), ByRef type As EPA_JunctionTypes) As Integer
        Dim i As Integer
        For i = 1 To jcts.Length - 1
            If jcts(i).Number = number Then
                type = EPA_JunctionTypes.Jct
                FindJunctionIndexFromNumber = i
                Exit Function
            End If
        Next
        For i = 1 To resvrs.Length - 1
            If resvrs(i).Number = number Then
                type = EPA_JunctionTypes.Reservoir
                FindJunctionIndexFromNumber = i
                Exit Function
            End If
        Next
        For i = 1 To tanks.Length - 1
            If tanks(i).Number = number Then
                type = EPA_JunctionTypes.Tank
                FindJunctionIndexFromNumber = i
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns the 1-based index of the emitter on this node, or 0 when the node has none.
    ''' </summary>
    Friend Function FindEmitterIndex(ByVal number As Integer, import As EPA_Info) As Integer
        Dim emitters As EPA_Emitter() = import.GetEmitters
        Dim i As Integer
        For i = 1 To emitters.Length - 1
            If emitters(i).Number = number Then
                FindEmitterIndex = i
                Exit Function
            End If
        Next
        FindEmitterIndex = 0
    End Function
    ''' <summary>
    ''' Unlike the other lookups, this one scans from slot 0 and skips empty entries. It returns
    ''' Nothing when no coordinate has this node number.
    ''' </summary>
    Friend Function FindCoord(ByVal JunctionNum As Integer, ByVal import As EPA_Info) As EPA_Coordinate
        Dim i As Integer
        Dim coord As EPA_Coordinate() = import.GetCoords
        For i = 0 To coord.Length - 1
            If Not coord(i) Is Nothing Then
                If coord(i).Number = JunctionNum Then
                    FindCoord = coord(i)
                    Exit Function
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' First curve with an exactly equal ID, searched from index 1. It returns Nothing when no
    ''' curve matches.
    ''' </summary>
    Friend Function FindCurve_DEAD(ByVal CurveIDToFind As String, ByVal import As EPA_Info) As EPA_Curve
        Dim i As Integer
        Dim curves As EPA_Curve() = import.GetCurves
        For i = 1 To curves.Length - 1
            If curves(i).CurveID = CurveIDToFind Then
                Return curves(i)
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns the value of the first pair whose key matches exactly, or 0 when no key matches.
    ''' </summary>
    Public Function FindValueFromKey_DEAD(ByVal list As KeyValuePair(Of String, Integer)(), ByVal key As String) As Object
        For Each kvp In list
            If kvp.Key = key Then
                Return kvp.Value
            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Needs at least one entry at index 1 of JctObj, because that entry seeds the maximum. The
    ''' loop then checks it again, which is harmless.
    ''' </summary>
    Public Function GetMaxX() As Double 'max junction location
        'finds the maximum x-value for all the junctions
        Dim maxX = GlobalDeclarations.JctObj(1).CenterX
        For i = 1 To (GlobalDeclarations.JctObj.Length - 1)
            If GlobalDeclarations.JctObj(i).CenterX > maxX Then
                maxX = GlobalDeclarations.JctObj(i).CenterX
            End If
        Next
        Return maxX

    End Function
    ''' <summary>
    ''' Same scan as GetMaxX, over CenterY.
    ''' </summary>
    Public Function GetMaxY() As Double 'max junction location
        'finds the maximum y-value for all the junctions
        Dim maxY = GlobalDeclarations.JctObj(1).CenterY
        For i = 1 To (GlobalDeclarations.JctObj.Length - 1)
            If GlobalDeclarations.JctObj(i).CenterY > maxY Then
                maxY = GlobalDeclarations.JctObj(i).CenterY
            End If
        Next
        Return maxY
    End Function
    ''' <summary>
    ''' Anything IsNumeric rejects counts as having letters. So "12a" gives True, "12.5" gives
    ''' False, and text with only symbols also gives True.
    ''' </summary>
    Friend Function HasAlphaCharacters(ByVal StringToCheck As String)
        If IsNumeric(StringToCheck) Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Returns Cancel to the caller of ShowDialog before closing, so the caller can stop the
    ''' import.
    ''' </summary>
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        ' Opens the help topic for EPA import.
        Call HelpSource.AFTHelp(HelpSource.HelpEnum.EPA_Import).OpenHelpFile
    End Sub
    ''' <summary>
    ''' Opens the troubleshooting web page in the system's default browser.
    ''' </summary>
    Private Sub btn_TroubleShooting_Click(sender As Object, e As EventArgs) Handles btn_TroubleShooting.Click
        Process.Start("https://www.vendor.example/learning-center/EPANET")
    End Sub
End Class
