' Gathers a water network for export and writes it as an EPANET input file, and sets up and shows
' the main window's shared open and save dialogs. EPA_Info keeps one array per kind of item, plus
' a combined node list. Each array begins with an empty slot 0, which the loops either skip or
' test for Nothing. The Add methods fill the item arrays first, and AddCommonJct then ties each
' combined node record to an item already stored, by its index. The Adjust, Correct and Combine
' methods then fix node links, link placement and curves. PrintExportFile is the last step and
' writes every array as a section of the file, ending with [END].
Option Strict Off
Option Explicit On

Partial Friend Class TransferEPA_Form
    Inherits System.Windows.Forms.Form

#Region "EPA enumerations"
    ''' <summary>
    ''' Kind of node behind an EPA_CommonJct.
    ''' </summary>
    Friend Enum EPA_JunctionTypes
        Jct
        Reservoir
        Tank
        Pump
        Valve
        Emitter
    End Enum

    ''' <summary>
    ''' EPANET pipe status (the INITSTATUS column of [PIPES]).
    ''' </summary>
    Friend Enum EPA_PipeStatus
        OPEN
        CLOSED
        CV
    End Enum

    ''' <summary>
    ''' EPANET valve types (the type column of [VALVES]); CV stands for a pipe with a check valve.
    ''' </summary>
    Friend Enum EPA_ValveTypes
        PRV
        PSV
        PBV
        FCV
        TCV
        GPV
        CV
    End Enum

    ' Tank settings the export reads (CJctTank.TankType 0 is an open reservoir; LiquidSurfaceType 0
    ' gives the liquid surface as an elevation, 1 as a height above the tank bottom).
    Private Enum TankTypes
        RESERVOIR = 0
    End Enum

    Private Enum LiquidSurfaceTypes
        HEAD_ABOVE_ELEVATION_DATUM = 0
    End Enum
#End Region

#Region "File dialogs"
    ''' <summary>
    ''' Shows the main window's open dialog; the chosen file is then FORMMDI.CMDialogOpen.FileName.
    ''' </summary>
    Private Function DisplayOpenFileDialog(ByVal Title As String, ByVal Filter As String, ByVal DefaultExt As String, ByVal FileName As String,
                                           ByVal Owner As IWin32Window, Optional ByVal InitialDirectory As String = Nothing) As DialogResult
        ' The dialog object belongs to the main window and is reused, so any setting not assigned
        ' here keeps its value from the last call.
        With FORMMDI.CMDialogOpen
            .Title = Title
            .Filter = Filter
            ' FilterIndex goes back to 1 on every call, so the first filter in Filter is always
            ' selected when the dialog opens.
            .FilterIndex = 1
            .DefaultExt = DefaultExt
            .FileName = FileName
            ' The open dialog accepts only existing files, so a caller that gets OK can read
            ' FileName without first checking that the file exists.
            .CheckFileExists = True
            ' InitialDirectory is only replaced when one is given, so a Nothing argument leaves
            ' the folder from the dialog's earlier use.
            If InitialDirectory IsNot Nothing Then .InitialDirectory = InitialDirectory
            Return .ShowDialog(Owner)
        End With
    End Function

    ''' <summary>
    ''' Shows the main window's save dialog; the chosen file is then FORMMDI.CMDialogSave.FileName.
    ''' </summary>
    Private Function DisplaySaveFileDialog(ByVal Title As String, ByVal Filter As String, ByVal DefaultExt As String, ByVal FileName As String,
                                           ByVal Owner As IWin32Window, Optional ByVal InitialDirectory As String = Nothing, Optional ByVal OverwritePrompt As Boolean = True) As DialogResult
        ' This reuses the main window's save dialog in the same way as the open dialog above, so
        ' settings not assigned here carry over between calls.
        With FORMMDI.CMDialogSave
            .Title = Title
            .Filter = Filter
            .FilterIndex = 1
            .DefaultExt = DefaultExt
            .FileName = FileName
            ' OverwritePrompt defaults to True, so an existing file is only replaced after the
            ' user confirms, unless a caller passes False.
            .OverwritePrompt = OverwritePrompt
            If InitialDirectory IsNot Nothing Then .InitialDirectory = InitialDirectory
            Return .ShowDialog(Owner)
        End With
    End Function
#End Region

#Region "EPA_Info members"
    Partial Friend Class EPA_Info

        ''' <summary>
        ''' Every list starts with one empty slot at index 0, so the first item added is at index 1.
        ''' </summary>
        Friend Sub New()
            ' Each ReDim(0) gives a one-element array holding the empty slot. Loops run from 1 to
            ' Length - 1, so a new, empty object has nothing to visit.
            ReDim jcts(0)
            ReDim pipes(0)
            ReDim coord(0)
            ReDim pumps(0)
            ReDim reservoirs(0)
            ReDim tanks(0)
            ReDim valves(0)
            ReDim emitters(0)
            ReDim curves(0)
            ReDim vertices(0)
            ReDim labels(0)
            ReDim allJcts(0)
            ' The time and option records are created here, so SetTimeInfo, SetOptions and
            ' PrintExportFile never meet Nothing, even when the setters are never called.
            timeInfo = New EPA_TimeInfo
            options = New EPA_Options
            ScalingFactor = 1
        End Sub

        ''' <summary>
        ''' List is ByRef because ReDim Preserve builds a new array, and the caller's field has to
        ''' point at it. For example, an array of Length 1 (only slot 0) gets upper bound 1, and
        ''' Item goes at index 1.
        ''' </summary>
        Private Shared Sub Append(Of T)(ByRef List() As T, ByVal Item As T)
            ReDim Preserve List(List.Length)
            List(List.Length - 1) = Item
        End Sub

#Region "Adding"
        Friend Sub AddJct(ByVal NameIn As String, ByVal NumberIn As Integer, ByVal ElevIn As Double, ByVal BaseDemandIn As Double, ByVal DemandPatIn As Integer, ByVal NameInFileIn As String)
            Dim NewJct As New EPA_Jct
            NewJct.setJunction(NameIn, NumberIn, ElevIn, BaseDemandIn, DemandPatIn, NameInFileIn)
            ' Append replaces the array. A reference taken earlier through GetJcts keeps pointing
            ' at the old, shorter array.
            Append(jcts, NewJct)
        End Sub

        Friend Sub AddReservoir(ByVal NumberIn As Integer, ByVal HeadIn As Double, ByVal HeadPatIn As Integer)
            Dim NewReservoir As New EPA_Reservoir
            NewReservoir.setReservoir(NumberIn, HeadIn, HeadPatIn)
            Append(reservoirs, NewReservoir)
        End Sub

        Friend Sub AddTank(ByVal NumberIn As Integer, ByVal BottomIn As Double, ByVal InitIn As Double, ByVal MinWIn As Double, ByVal MaxWIn As Double, ByVal DiameterIn As Double, ByVal MinVolIn As Double, ByVal CurveIDIn As String)
            Dim NewTank As New EPA_Tank
            NewTank.setTank(NumberIn, BottomIn, InitIn, MinWIn, MaxWIn, DiameterIn, MinVolIn, CurveIDIn)
            Append(tanks, NewTank)
        End Sub

        Friend Sub AddPipe(ByVal NumberIn As Integer, ByVal upIn As Integer, ByVal downIn As Integer, ByVal LengthIn As Double, ByVal DiamIn As Double, ByVal RoughnessIn As Double, ByVal LossIn As Double, ByVal StatusIn As EPA_PipeStatus, ByVal isUpFormerLink As Boolean, ByVal isDownFormerLink As Boolean,
                           ByVal NameIn As String, ByVal NameInFileIn As String, ByVal UpstreamNameIn As String, ByVal DownstreamNameIn As String)
            Dim NewPipe As New EPA_Pipe
            NewPipe.setPipe(NumberIn, upIn, downIn, LengthIn, DiamIn, RoughnessIn, LossIn, StatusIn, isUpFormerLink, isDownFormerLink, NameIn, NameInFileIn, UpstreamNameIn, DownstreamNameIn)
            Append(pipes, NewPipe)
        End Sub

        Friend Sub AddPump(ByVal NumberIn As Integer, ByVal StartNodeIn As Integer, ByVal EndNodeIn As Integer, ByVal CurveIDIn As String, ByVal NameIn As String, ByVal StartNodeNameIn As String, ByVal EndNodeNameIn As String)
            Dim NewPump As New EPA_Pump
            NewPump.setPump(NumberIn, StartNodeIn, EndNodeIn, CurveIDIn, NameIn, StartNodeNameIn, EndNodeNameIn)
            Append(pumps, NewPump)
        End Sub

        Friend Sub AddValve(ByVal NumberIn As Integer, ByVal StartNodeIn As Integer, ByVal EndNodeIn As Integer, ByVal DiameterIn As Double, ByVal ValveSettingIn As Double, ByVal ValveTypeIn As EPA_ValveTypes, ByVal NameIn As String, ByVal StartNodeNameIn As String, ByVal EndNodeNameIn As String)
            Dim NewValve As New EPA_Valve
            NewValve.setValve(NumberIn, StartNodeIn, EndNodeIn, DiameterIn, ValveSettingIn, ValveTypeIn, NameIn, StartNodeNameIn, EndNodeNameIn)
            Append(valves, NewValve)
        End Sub

        Friend Sub AddEmitter(ByVal NumberIn As Integer, ByVal FlowIn As Double)
            Dim NewEmitter As New EPA_Emitter
            NewEmitter.setEmitter(NumberIn, FlowIn)
            Append(emitters, NewEmitter)
        End Sub

        Friend Sub AddCoord(ByVal NumberIn As Integer, ByVal XIn As Double, ByVal YIn As Double, ByVal NameIn As String)
            Dim NewCoord As New EPA_Coordinate
            NewCoord.setCoord(NumberIn, XIn, YIn, NameIn)
            Append(coord, NewCoord)
        End Sub

        ''' <summary>
        ''' A vertex of the link numbered NumberIn (pipe, pump or valve).
        ''' </summary>
        Friend Sub AddVertex(ByVal NumberIn As Integer, ByVal XIn As Double, ByVal YIn As Double)
            Dim NewVertex As New EPA_Vertex
            NewVertex.setVertex(NumberIn, XIn, YIn)
            Append(vertices, NewVertex)
        End Sub

        Friend Sub AddVertexToPipe(ByVal PipeIndex As Integer, ByVal Vertex As EPA_Vertex)
            ' PipeIndex is a slot in the pipe array, not a pipe number, so slot 0 and indexes past
            ' the end are out of range.
            pipes(PipeIndex).setVertex(Vertex)
        End Sub

        ''' <summary>
        ''' Notes the pipe on the junction whose name in the file is JctNameInFile: Direction -1 when
        ''' the pipe leaves the junction, 1 when it enters it. Other node kinds keep no pipe list.
        ''' </summary>
        Friend Sub SetPipeOnJct(ByVal JctNameInFile As String, ByVal PipeName As String, ByVal Direction As Integer)
            ' The search is linear and stops at the first junction whose file name matches. If no
            ' junction matches, the pipe is silently not recorded.
            For i As Integer = 1 To jcts.Length - 1
                If jcts(i).NameInFile = JctNameInFile Then
                    jcts(i).AddPipeToJct(PipeName, Direction)
                    Exit Sub
                End If
            Next
        End Sub

        ''' <summary>
        ''' Adds one point to the curve CurveIDIn, creating the curve on its first point.
        ''' </summary>
        Friend Sub AddCurvePair(ByVal CurveIDIn As String, ByVal TypeIn As String, ByVal XTypeIn As String, ByVal YTypeIn As String, ByVal XIn As Double, ByVal YIn As Double)
            Dim Curve As EPA_Curve = Nothing
            ' Curves are matched by CurveID alone, so a curve ID reused for a different curve adds
            ' its points to the first curve found.
            For i As Integer = 1 To curves.Length - 1
                If curves(i).CurveID = CurveIDIn Then
                    Curve = curves(i)
                    Exit For
                End If
            Next
            ' Type, XType and YType come only from the first point of a curve. The values passed
            ' with later points are ignored.
            If Curve Is Nothing Then
                Curve = New EPA_Curve
                Curve.CurveID = CurveIDIn
                Curve.Type = TypeIn
                Curve.XType = XTypeIn
                Curve.YType = YTypeIn
                Append(curves, Curve)
            End If
            ' addPair opens a new last slot and setPair fills it. Because Curve refers to the
            ' stored element, the point lands in the array kept in curves.
            Curve.addPair()
            Curve.setPair(Curve.XValues.Length - 1, XIn, YIn)
        End Sub

        ''' <summary>
        ''' A pump curve (flow against head) from the first configuration data set of a pump.
        ''' </summary>
        Friend Sub AddPumpCurveExport(ByVal DataSetIndex As Integer, ByVal CurveIDIn As String)
            ' An index of zero or less means the pump has no data set, so no curve is made.
            If DataSetIndex <= 0 Then Exit Sub
            AddCurveFromDataSet(ComponentData.RawDataManager.RawDataSet(DataSetIndex), CurveIDIn, "PUMP", "Flow", "Head")
        End Sub

        ''' <summary>
        ''' A tank volume curve (depth against volume).
        ''' </summary>
        Friend Sub AddVolCurveExport(ByVal rds As CRawDataSet, ByVal CurveIDIn As String)
            AddCurveFromDataSet(rds, CurveIDIn, "VOLUME", "Depth", "Volume")
        End Sub

        Private Sub AddCurveFromDataSet(ByVal rds As CRawDataSet, ByVal CurveIDIn As String, ByVal TypeIn As String, ByVal XTypeIn As String, ByVal YTypeIn As String)
            If rds Is Nothing Then Exit Sub
            ' Points are read from 1 to NumDataPoints and added in that order, so the curve keeps
            ' the data set's point order. A data set with no points adds nothing, and the curve is
            ' not created.
            For i As Integer = 1 To rds.NumDataPoints
                AddCurvePair(CurveIDIn, TypeIn, XTypeIn, YTypeIn, rds.XValue(i), rds.YValue(i))
            Next
        End Sub

        ''' <summary>
        ''' Adds a common node record and ties it to the item at Index of its own list. A valve made
        ''' from a check-valve pipe (FromPipe) is created here from pipe Index.
        ''' </summary>
        Friend Sub AddCommonJct(ByVal NameIn As String, ByVal NumberIn As Integer, ByVal XIn As Double, ByVal YIn As Double, ByVal TypeIn As EPA_JunctionTypes, ByVal Index As Integer, ByVal EmitterIndex As Integer, ByVal FromPipe As Boolean)
            ' Index must point at an item already added to the array matching TypeIn, so every
            ' item array has to be filled before this is called. A junction type not listed below
            ' gets a record with no item linked to it.
            Dim NewCommon As New EPA_CommonJct
            NewCommon.setCommonJ(NameIn, NumberIn, XIn, YIn, TypeIn)
            Select Case TypeIn
                Case EPA_JunctionTypes.Jct
                    NewCommon.setJct(jcts(Index))
                Case EPA_JunctionTypes.Emitter
                    NewCommon.setJct(jcts(Index))
                    ' An emitter node uses Index for its junction and EmitterIndex for its
                    ' emitter, because the two sit in separate arrays.
                    NewCommon.setEmitter(emitters(EmitterIndex))
                Case EPA_JunctionTypes.Reservoir
                    NewCommon.setReservoir(reservoirs(Index))
                Case EPA_JunctionTypes.Tank
                    NewCommon.setTank(tanks(Index))
                Case EPA_JunctionTypes.Pump
                    NewCommon.setPump(pumps(Index))
                Case EPA_JunctionTypes.Valve
                    If FromPipe Then
                        ' The check valve is built from the pipe's number, end nodes, names and
                        ' diameter, with setting 0. It is held only by this node record and is
                        ' never appended to valves, so [VALVES] does not list it.
                        Dim CheckValve As New EPA_Valve
                        With pipes(Index)
                            CheckValve.setValve(.Number, .UpstreamNumber, .DownstreamNumber, .Diameter, 0, EPA_ValveTypes.CV, .Name, .UpstreamName, .DownstreamName)
                        End With
                        CheckValve.XCoord = XIn
                        CheckValve.YCoord = YIn
                        ' The node's own X and Y become the valve's place, and the flag marks that
                        ' the valve already has its coordinates.
                        CheckValve.ValveCoordinatesSet = True
                        NewCommon.setValve(CheckValve)
                    Else
                        NewCommon.setValve(valves(Index))
                    End If
            End Select
            ' Records are appended in call order. CombineOverlaidJcts may later drop repeated
            ' records.
            Append(allJcts, NewCommon)
        End Sub
#End Region

#Region "Reading"
        Friend Function GetJcts() As EPA_Jct()
            ' The getters return the arrays themselves, slot 0 included, so changes made through
            ' them change the stored data, and loops over them should start at 1.
            Return jcts
        End Function
        Friend Function GetPipes() As EPA_Pipe()
            Return pipes
        End Function
        ''' <summary>
        ''' The length of the pipe list, counting the empty slot 0.
        ''' </summary>
        Friend Function GetNumPipes() As Integer
            ' For example, three added pipes give 4. Callers that want the count of pipes subtract
            ' one.
            Return pipes.Length
        End Function
        Friend Function GetCoords() As EPA_Coordinate()
            Return coord
        End Function
        Friend Function GetPumps() As EPA_Pump()
            Return pumps
        End Function
        Friend Function GetResvrs() As EPA_Reservoir()
            Return reservoirs
        End Function
        Friend Function GetTanks() As EPA_Tank()
            Return tanks
        End Function
        Friend Function GetValves() As EPA_Valve()
            Return valves
        End Function
        Friend Function GetEmitters() As EPA_Emitter()
            Return emitters
        End Function
        Friend Function GetCurves() As EPA_Curve()
            Return curves
        End Function
        Friend Function GetVertices() As EPA_Vertex()
            Return vertices
        End Function
        ''' <summary>
        ''' Index is a slot in the vertex array, so 0 returns the empty slot rather than a vertex.
        ''' </summary>
        Friend Function GetVertices(ByVal Index As Integer) As EPA_Vertex
            Return vertices(Index)
        End Function
        Friend Function GetCommonJcts() As EPA_CommonJct()
            Return allJcts
        End Function

        ''' <summary>
        ''' One more than the highest pipe number in use.
        ''' </summary>
        Friend Function EPA_GetAvailablePipeNum() As Integer
            ' MaxNum starts at 0, so a list with no pipes gives 1. Pipe numbers 3 and 7 give 8.
            ' The result is above every pipe number, but gaps below the highest number are not
            ' reused.
            Dim MaxNum As Integer = 0
            For i As Integer = 1 To pipes.Length - 1
                If pipes(i).Number > MaxNum Then MaxNum = pipes(i).Number
            Next
            Return MaxNum + 1
        End Function
#End Region

#Region "Changing"
        Friend Sub SetCommonCoords(ByVal Index As Integer, ByVal XIn As Double, ByVal YIn As Double)
            ' Index is a slot in the combined node array, so it refers to the array as it stands,
            ' after any CombineOverlaidJcts call.
            allJcts(Index).setCoord(XIn, YIn)
        End Sub

        Friend Sub SetVertex(ByVal Index As Integer, ByVal XIn As Double, ByVal YIn As Double)
            vertices(Index).X = XIn
            vertices(Index).Y = YIn
        End Sub

        ''' <summary>
        ''' The vertices of the link numbered OldNumber (a pump or valve replaced by pipes) move to
        ''' the pipe numbered NewNumber.
        ''' </summary>
        Friend Sub UpdateVertices(ByVal OldNumber As Integer, ByVal NewNumber As Integer)
            ' Every vertex with OldNumber is renumbered. If NewNumber is already in use by another
            ' link, the two sets of vertices merge under that link.
            For i As Integer = 1 To vertices.Length - 1
                If vertices(i).Number = OldNumber Then vertices(i).Number = NewNumber
            Next
        End Sub

        Friend Sub SetTimeInfo(ByVal DurationIn As String, ByVal HydroStepIn As String, ByVal QualStepIn As String, ByVal PattStepIn As String, ByVal PattStartIn As String, ByVal ReportStepIn As String, ByVal ReportStartIn As String, ByVal ClockStartIn As String, ByVal StatisticIn As String)
            timeInfo.setTime(DurationIn, HydroStepIn, QualStepIn, PattStepIn, PattStartIn, ReportStepIn, ReportStartIn, ClockStartIn, StatisticIn)
        End Sub

        Friend Sub SetOptions(ByVal UnitsIn As String, ByVal HeadLossModelIn As String, ByVal SysSpecGravIn As Single, ByVal SysViscosityIn As Single, ByVal TrialsIn As Integer, ByVal AccuracyIn As Double, ByVal CheckFrequencyIn As Integer, ByVal MaxCheckIn As Integer, ByVal DampLimitIn As Integer, ByVal ActionIfUnbalancedIn As String, ByVal PatternIn As Integer, ByVal DemandMultIn As Single, ByVal EmitterExpIn As Single, ByVal QualityIn As String, ByVal DiffusivityIn As Single, ByVal ToleranceIn As Double)
            options.setOptions(UnitsIn, HeadLossModelIn, SysSpecGravIn, SysViscosityIn, TrialsIn, AccuracyIn, CheckFrequencyIn, MaxCheckIn, DampLimitIn, ActionIfUnbalancedIn, PatternIn, DemandMultIn, EmitterExpIn, QualityIn, DiffusivityIn, ToleranceIn)
        End Sub

        ''' <summary>
        ''' The exported pipe of model pipe PipeIndex now ends at the junction added last (a bookend).
        ''' </summary>
        Friend Sub CorrectDownstreamNode(ByVal PipeIndex As Integer)
            ' PipeObj(PipeIndex).Number is matched against the exported pipes by number. If no
            ' exported pipe has that number, nothing changes.
            Dim Pipe As EPA_Pipe = FindPipe(PipeObj(PipeIndex).Number)
            ' The junction added last is used as the new end, so this must be called right after
            ' AddJct adds the bookend junction and before any other junction is added.
            If Pipe IsNot Nothing Then Pipe.DownstreamNumber = jcts(jcts.Length - 1).Number
        End Sub

        ''' <summary>
        ''' The exported pipe of model pipe PipeIndex now starts at the junction added last (a bookend).
        ''' </summary>
        Friend Sub CorrectUpstreamNode(ByVal PipeIndex As Integer)
            Dim Pipe As EPA_Pipe = FindPipe(PipeObj(PipeIndex).Number)
            ' Like CorrectDownstreamNode, this depends on the bookend junction having just been
            ' added.
            If Pipe IsNot Nothing Then Pipe.UpstreamNumber = jcts(jcts.Length - 1).Number
        End Sub

        Private Function FindPipe(ByVal Number As Integer) As EPA_Pipe
            ' The first pipe with a matching number is returned; pipes with the same number after
            ' it are never found.
            For i As Integer = 1 To pipes.Length - 1
                If pipes(i).Number = Number Then Return pipes(i)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The elevation of a node: junction elevation, tank bottom or reservoir head.
        ''' </summary>
        Private Function NodeElevation(ByVal Number As Integer) As Double
            ' Junctions are checked first, then tanks, then reservoirs, and the first number that
            ' matches wins. A number found nowhere gives 0, so a pump or valve on an unknown node
            ' gets elevation 0.
            For i As Integer = 1 To jcts.Length - 1
                If jcts(i).Number = Number Then Return jcts(i).Elevation
            Next
            For i As Integer = 1 To tanks.Length - 1
                If tanks(i).Number = Number Then Return tanks(i).BottomElevation
            Next
            For i As Integer = 1 To reservoirs.Length - 1
                If reservoirs(i).Number = Number Then Return reservoirs(i).Head
            Next
            Return 0
        End Function

        ''' <summary>
        ''' The coordinate entered for the item numbered Number under the ID Name, if any.
        ''' </summary>
        Private Function NamedCoord(ByVal Name As String, ByVal Number As Integer) As EPA_Coordinate
            ' An empty or missing name returns Nothing right away, so items without an ID never
            ' match an unnamed coordinate.
            If Name Is Nothing OrElse Name = "" Then Return Nothing
            ' The loop starts at slot 0 and tests each slot for Nothing, so the empty first slot
            ' is passed over. Both the name and the number must match.
            For i As Integer = 0 To coord.Length - 1
                If coord(i) IsNot Nothing AndAlso coord(i).Name = Name AndAlso coord(i).Number = Number Then Return coord(i)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Pumps are links in EPANET. Each pump takes the elevation of its start node; a pump that
        ''' has a place of its own in [COORDINATES] (a pump written with its bookend junctions) keeps
        ''' that place. The others are placed between their end nodes when the junction list is made.
        ''' </summary>
        Friend Sub AdjustPumps()
            ' This must run after the junctions, tanks, reservoirs and coordinates have been
            ' added, or the elevation falls back to 0 and no coordinate is found.
            For i As Integer = 1 To pumps.Length - 1
                With pumps(i)
                    .Elevation = NodeElevation(.StartNode)
                    Dim OwnCoord As EPA_Coordinate = NamedCoord(.Name, .Number)
                    ' A pump with no coordinate of its own keeps whatever XCoord, YCoord and
                    ' PumpCoordinatesSet values it had before.
                    If OwnCoord IsNot Nothing Then
                        .XCoord = OwnCoord.X
                        .YCoord = OwnCoord.Y
                        .PumpCoordinatesSet = True
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' Valves are links in EPANET, placed like the pumps.
        ''' </summary>
        Friend Sub AdjustValves()
            For i As Integer = 1 To valves.Length - 1
                With valves(i)
                    ' Each valve takes its start node's elevation by the same lookup order as the
                    ' pumps, so a valve on an unknown node gets 0.
                    .Elevation = NodeElevation(.StartNode)
                    Dim OwnCoord As EPA_Coordinate = NamedCoord(.Name, .Number)
                    If OwnCoord IsNot Nothing Then
                        .XCoord = OwnCoord.X
                        .YCoord = OwnCoord.Y
                        .ValveCoordinatesSet = True
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' A node entered twice (same number at the same place) is kept once.
        ''' </summary>
        Friend Sub CombineOverlaidJcts()
            Dim Kept As New List(Of EPA_CommonJct)
            ' The empty slot 0 is copied over first, so the combined node array still starts with
            ' its empty slot after the rebuild.
            Kept.Add(allJcts(0))
            For i As Integer = 1 To allJcts.Length - 1
                Dim Overlaid As Boolean = False
                For j As Integer = 1 To Kept.Count - 1
                    ' A node counts as repeated only when its number and both coordinates equal
                    ' those of a node already kept; the coordinates are compared exactly. For
                    ' example, node 5 at (10, 20) twice is kept once, but node 5 at (10, 20.0001)
                    ' stays.
                    If Kept(j).Number = allJcts(i).Number AndAlso Kept(j).X = allJcts(i).X AndAlso Kept(j).Y = allJcts(i).Y Then
                        Overlaid = True
                        Exit For
                    End If
                Next
                ' The first record of each repeated node is kept and the order is preserved. Every
                ' record is compared with every kept record, so the time grows with the square of
                ' the node count.
                If Not Overlaid Then Kept.Add(allJcts(i))
            Next
            ' Indexes held before this call may now point at a different node, or past the end of
            ' the array.
            allJcts = Kept.ToArray
        End Sub

        ''' <summary>
        ''' EPANET widens a one-point pump curve (design flow q, head h) to three points: shutoff
        ''' head 1.33 h at zero flow, the design point, and zero head at 2 q.
        ''' </summary>
        Friend Sub CorrectSinglePointCurves()
            For i As Integer = 1 To curves.Length - 1
                With curves(i)
                    ' Length 2 means slot 0 plus a single point. A curve with no type is treated
                    ' as a pump curve, while VOLUME curves are left alone.
                    If .XValues.Length = 2 AndAlso (.Type Is Nothing OrElse .Type = "" OrElse .Type.ToUpper = "PUMP") Then
                        ' The design point is read before the slots are rewritten, because
                        ' setPair(1, ...) overwrites it.
                        Dim q As Double = .XValues(1)
                        Dim h As Double = .YValues(1)
                        ' After the two new slots, the design point moves from slot 1 to slot 2.
                        ' For example, q = 100 and h = 50 give (0, 66.5), (100, 50) and (200, 0).
                        .addPair()
                        .addPair()
                        .setPair(1, 0, 1.33 * h)
                        .setPair(2, q, h)
                        .setPair(3, 2 * q, 0)
                    End If
                End With
            Next
        End Sub
#End Region

#Region "Writing"
        ''' <summary>
        ''' Writes the network as an EPANET input file on the open file number FileNum.
        ''' </summary>
        Friend Sub PrintExportFile(ByVal FileNum As Integer)
            ' The file number must already be open for output; this method only writes lines and
            ' neither opens nor closes the file.
            Dim i, j As Integer

            PrintLine(FileNum, "[TITLE]")
            PrintLine(FileNum, AFTAppName & " export")
            PrintLine(FileNum, "")

            PrintLine(FileNum, "[JUNCTIONS]")
            PrintLine(FileNum, ";ID" & vbTab & "Elev" & vbTab & "Demand" & vbTab & "Pattern")
            For i = 1 To jcts.Length - 1
                With jcts(i)
                    ' The node number is the ID EPANET reads, and the model name follows the ';'
                    ' as a comment. A demand pattern of 0 or less leaves the column empty, so no
                    ' pattern is used.
                    PrintLine(FileNum, .Number & vbTab & ToSTR(.Elevation) & vbTab & ToSTR(.BaseDemand) & vbTab & If(.DemandPattern > 0, CStr(.DemandPattern), "") & vbTab & ";" & .Name)
                End With
            Next
            PrintLine(FileNum, "")

            PrintLine(FileNum, "[RESERVOIRS]")
            PrintLine(FileNum, ";ID" & vbTab & "Head" & vbTab & "Pattern")
            For i = 1 To reservoirs.Length - 1
                With reservoirs(i)
                    ' Like junctions, a head pattern of 0 or less leaves the pattern column blank.
                    PrintLine(FileNum, .Number & vbTab & ToSTR(.Head) & vbTab & If(.HeadPattern > 0, CStr(.HeadPattern), ""))
                End With
            Next
            PrintLine(FileNum, "")

            PrintLine(FileNum, "[TANKS]")
            PrintLine(FileNum, ";ID" & vbTab & "Elevation" & vbTab & "InitLevel" & vbTab & "MinLevel" & vbTab & "MaxLevel" & vbTab & "Diameter" & vbTab & "MinVol" & vbTab & "VolCurve")
            For i = 1 To tanks.Length - 1
                With tanks(i)
                    ' The last column is empty when the tank has no volume curve ID.
                    PrintLine(FileNum, .Number & vbTab & ToSTR(.BottomElevation) & vbTab & ToSTR(.InitWaterLvl) & vbTab & ToSTR(.MinWaterLvl) & vbTab & ToSTR(.MaxWaterLvl) & vbTab & ToSTR(.Diameter) & vbTab & ToSTR(.MinVolume) & vbTab & .CurveID)
                End With
            Next
            PrintLine(FileNum, "")

            PrintLine(FileNum, "[PIPES]")
            PrintLine(FileNum, ";ID" & vbTab & "Node1" & vbTab & "Node2" & vbTab & "Length" & vbTab & "Diameter" & vbTab & "Roughness" & vbTab & "MinorLoss" & vbTab & "Status")
            For i = 1 To pipes.Length - 1
                With pipes(i)
                    ' Status is written by its enum name, so OPEN, CLOSED or CV appears in the
                    ' file.
                    PrintLine(FileNum, .Number & vbTab & .UpstreamNumber & vbTab & .DownstreamNumber & vbTab & ToSTR(.Length) & vbTab & ToSTR(.Diameter) & vbTab & ToSTR(.Roughness) & vbTab & ToSTR(.MinorLoss) & vbTab & .Status.ToString)
                End With
            Next
            PrintLine(FileNum, "")

            PrintLine(FileNum, "[PUMPS]")
            PrintLine(FileNum, ";ID" & vbTab & "Node1" & vbTab & "Node2" & vbTab & "Parameters")
            For i = 1 To pumps.Length - 1
                With pumps(i)
                    ' Only a pump with a curve ID gets the HEAD keyword and curve ID. A pump
                    ' without one is written with no parameters.
                    PrintLine(FileNum, .Number & vbTab & .StartNode & vbTab & .EndNode & vbTab & If(.CurveID <> "", "HEAD " & .CurveID, ""))
                End With
            Next
            PrintLine(FileNum, "")

            PrintLine(FileNum, "[VALVES]")
            PrintLine(FileNum, ";ID" & vbTab & "Node1" & vbTab & "Node2" & vbTab & "Diameter" & vbTab & "Type" & vbTab & "Setting" & vbTab & "MinorLoss")
            For i = 1 To valves.Length - 1
                With valves(i)
                    ' The valve type is written by its enum name, and the minor loss column is
                    ' always written as 0.
                    PrintLine(FileNum, .Number & vbTab & .StartNode & vbTab & .EndNode & vbTab & ToSTR(.Diameter) & vbTab & .ValveType.ToString & vbTab & ToSTR(.ValveSetting) & vbTab & "0")
                End With
            Next
            PrintLine(FileNum, "")

            PrintLine(FileNum, "[EMITTERS]")
            PrintLine(FileNum, ";Junction" & vbTab & "Coefficient")
            For i = 1 To emitters.Length - 1
                PrintLine(FileNum, emitters(i).Number & vbTab & ToSTR(emitters(i).FlowCoefficient))
            Next
            PrintLine(FileNum, "")

            PrintLine(FileNum, "[CURVES]")
            PrintLine(FileNum, ";ID" & vbTab & "X-Value" & vbTab & "Y-Value")
            For i = 1 To curves.Length - 1
                With curves(i)
                    ' Each curve with a type gets a comment line naming its type and axes, so
                    ' EPANET can tell pump curves from volume curves. A curve with no type gets
                    ' none.
                    If .Type IsNot Nothing AndAlso .Type <> "" Then PrintLine(FileNum, ";" & .Type & ": " & .XType & " " & .YType)
                    ' Points are written from slot 1, one line per point, each starting with the
                    ' curve ID.
                    For j = 1 To .XValues.Length - 1
                        PrintLine(FileNum, .CurveID & vbTab & ToSTR(.XValues(j)) & vbTab & ToSTR(.YValues(j)))
                    Next
                End With
            Next
            PrintLine(FileNum, "")

            PrintLine(FileNum, "[TIMES]")
            With timeInfo
                ' The time values are written as they were stored by SetTimeInfo, with no
                ' formatting, so they must already be in a form EPANET accepts.
                PrintLine(FileNum, "Duration" & vbTab & .Duration)
                PrintLine(FileNum, "Hydraulic Timestep" & vbTab & .HydroStep)
                PrintLine(FileNum, "Quality Timestep" & vbTab & .QualStep)
                PrintLine(FileNum, "Pattern Timestep" & vbTab & .PattStep)
                PrintLine(FileNum, "Pattern Start" & vbTab & .PattStart)
                PrintLine(FileNum, "Report Timestep" & vbTab & .ReportStep)
                PrintLine(FileNum, "Report Start" & vbTab & .ReportStart)
                PrintLine(FileNum, "Start ClockTime" & vbTab & .ClockStart)
                PrintLine(FileNum, "Statistic" & vbTab & .Statistic)
            End With
            PrintLine(FileNum, "")

            PrintLine(FileNum, "[OPTIONS]")
            With options
                ' Text and whole-number options are written as stored, and the decimal options go
                ' through ToSTR like the other numbers in the file.
                PrintLine(FileNum, "Units" & vbTab & .Units)
                PrintLine(FileNum, "Headloss" & vbTab & .HeadLossModel)
                PrintLine(FileNum, "Specific Gravity" & vbTab & ToSTR(.SysSpecGrav))
                PrintLine(FileNum, "Viscosity" & vbTab & ToSTR(.SysViscosity))
                PrintLine(FileNum, "Trials" & vbTab & .Trials)
                PrintLine(FileNum, "Accuracy" & vbTab & ToSTR(.Accuracy))
                PrintLine(FileNum, "CHECKFREQ" & vbTab & .CheckFrequency)
                PrintLine(FileNum, "MAXCHECK" & vbTab & .MaxCheck)
                PrintLine(FileNum, "DAMPLIMIT" & vbTab & .DampLimit)
                PrintLine(FileNum, "Unbalanced" & vbTab & .ActionIfUnbalanced)
                PrintLine(FileNum, "Pattern" & vbTab & .Pattern)
                PrintLine(FileNum, "Demand Multiplier" & vbTab & ToSTR(.DemandMult))
                PrintLine(FileNum, "Emitter Exponent" & vbTab & ToSTR(.EmitterExp))
                PrintLine(FileNum, "Quality" & vbTab & .Quality)
                PrintLine(FileNum, "Diffusivity" & vbTab & ToSTR(.Diffusivity))
                PrintLine(FileNum, "Tolerance" & vbTab & ToSTR(.Tolerance))
            End With
            PrintLine(FileNum, "")

            PrintLine(FileNum, "[COORDINATES]")
            PrintLine(FileNum, ";Node" & vbTab & "X-Coord" & vbTab & "Y-Coord")
            ' The loop starts at slot 0 and skips Nothing, matching the way NamedCoord reads this
            ' array.
            For i = 0 To coord.Length - 1
                If coord(i) IsNot Nothing Then PrintLine(FileNum, coord(i).Number & vbTab & ToSTR(coord(i).X) & vbTab & ToSTR(coord(i).Y))
            Next
            PrintLine(FileNum, "")

            PrintLine(FileNum, "[VERTICES]")
            PrintLine(FileNum, ";Link" & vbTab & "X-Coord" & vbTab & "Y-Coord")
            For i = 1 To vertices.Length - 1
                ' Each vertex line carries the number of its link. UpdateVertices must already
                ' have run, so the vertices of replaced pumps and valves point at their pipes.
                PrintLine(FileNum, vertices(i).Number & vbTab & ToSTR(vertices(i).X) & vbTab & ToSTR(vertices(i).Y))
            Next
            PrintLine(FileNum, "")

            ' [END] closes the input file, and EPANET reads no section after it.
            PrintLine(FileNum, "[END]")
        End Sub
#End Region

    End Class
#End Region

End Class
