Option Strict Off
Option Explicit On

Partial Friend Class WorkspaceForm

    ''' <summary>
    ''' The list of undefined objects that global edits, scenario changes and API calls refresh
    ''' (LoadListBoxes).
    ''' </summary>
    Friend UndefinedObjectsForm1 As New UndefinedObjectsForm

    ''' <summary>
    ''' Ends a pipe layout import that the user cancelled part way: the pipes and junctions placed
    ''' so far stay, and the model is brought up to date as the end of a finished import does (the
    ''' import flag lowered, model status and change effects worked out, the workspace active).
    ''' </summary>
    Friend Sub Import_Cancel()
        COMPDATA.IsImportInProgress = False
        SetModelStatus(False, False, True)
        ModelChangeEffect(-1, False, False)
        FORMMDI.SetActiveForm(Me)
        DiagramWS.Refresh()
    End Sub

    ''' <summary>
    ''' Places an EPANET model read by the EPANET import window on the workspace. Each node of the
    ''' common node list becomes a junction at its place, keeping its number and name: junctions
    ''' become branches (heat exchangers when so named), tanks and reservoirs tanks, pumps pumps,
    ''' flow and pressure control valves control valves and the other valves valves. Each pipe
    ''' joins the junctions of its end nodes through its vertices and takes its length, diameter,
    ''' roughness and minor loss in the file's units (feet and inches, or meters and mm; D-W roughness
    ''' in millifeet, stored as feet, or in mm). The import window (SourceForm) stays open; it closes
    ''' its file itself.
    ''' </summary>
    Friend Sub EPA_PlaceComponents(ByVal ImportInfo As TransferEPA_Form.EPA_Info, ByVal JunctionNumbers As Dictionary(Of String, Integer),
                                   ByVal PipeNumbers As Dictionary(Of String, Integer), ByVal SourceForm As Form)
        Dim Jcts() As TransferEPA_Form.EPA_CommonJct = ImportInfo.GetCommonJcts
        Dim Pipes() As TransferEPA_Form.EPA_Pipe = ImportInfo.GetPipes
        Dim Units As String = ImportInfo.options.Units
        Dim Imperial As Boolean = (Units = "CFS" Or Units = "GPM" Or Units = "MGD" Or Units = "IMGD" Or Units = "AFD")
        Dim JctIndexByNumber As New Dictionary(Of Integer, Integer)
        Dim i As Integer

        Cursor.Current = Cursors.WaitCursor
        COMPDATA.IsImportInProgress = True
        DiagramWS.Selection.Clear()

        For i = 1 To Jcts.Length - 1
            Dim EPAJct As TransferEPA_Form.EPA_CommonJct = Jcts(i)
            If EPAJct Is Nothing Then Continue For
            Dim JctType As Integer
            Select Case EPAJct.Type
                Case TransferEPA_Form.EPA_JunctionTypes.Tank, TransferEPA_Form.EPA_JunctionTypes.Reservoir
                    JctType = JunctionTypeEnum.TANK
                Case TransferEPA_Form.EPA_JunctionTypes.Pump
                    JctType = JunctionTypeEnum.PUMP
                Case TransferEPA_Form.EPA_JunctionTypes.Valve
                    Select Case EPAJct.valve.ValveType
                        Case TransferEPA_Form.EPA_ValveTypes.FCV, TransferEPA_Form.EPA_ValveTypes.PBV, TransferEPA_Form.EPA_ValveTypes.PRV, TransferEPA_Form.EPA_ValveTypes.PSV
                            JctType = JunctionTypeEnum.CONTROL_VALVE
                        Case Else
                            JctType = JunctionTypeEnum.VALVE
                    End Select
                Case Else
                    If EPAJct.Name IsNot Nothing AndAlso EPAJct.Name.Contains("Heat Exchanger") Then
                        JctType = JunctionTypeEnum.HEAT_EXCH
                    Else
                        JctType = JunctionTypeEnum.BRANCH
                    End If
            End Select

            MaxJctIndex += 1
            Dim JctIndex As Integer = MaxJctIndex
            Dim JctInitText As String = ""
            CreateJctObject(JctInitText, JctIndex, JctType, False, 0)
            With JctObj(JctIndex)
                .Number = If(JctIndexFromTag(EPAJct.Number) = 0 And EPAJct.Number > 0, EPAJct.Number, FindAvailJctNum(MaxJctIndex))
                .CenterX = CSng(EPAJct.X)
                .CenterY = CSng(EPAJct.Y)
                .Name = EPAJct.Name
                .ShowNameNum = 1
                If EPAJct.jct IsNot Nothing Then
                    .Elevation = CSng(EPAJct.jct.Elevation)
                    .ElevationUnits = If(Imperial, "feet", "meters")
                End If
            End With
            LoadAndSetupJctIcon(JctIndex, DiagramWS, True)
            JctIndexByNumber(EPAJct.Number) = JctIndex
        Next i

        For i = 1 To Pipes.Length - 1
            Dim EPAPipe As TransferEPA_Form.EPA_Pipe = Pipes(i)
            If EPAPipe Is Nothing Then Continue For
            If Not JctIndexByNumber.ContainsKey(EPAPipe.UpstreamNumber) Or Not JctIndexByNumber.ContainsKey(EPAPipe.DownstreamNumber) Then Continue For

            MaxPipeIndex = MaxPipeIndex + 1
            ReDim Preserve PipeObj(MaxPipeIndex)
            PipeObj(MaxPipeIndex) = New CPipe
            With PipeObj(MaxPipeIndex)
                .PipeIndex = MaxPipeIndex
                .GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
                .ScenarioName = ScenarioMgr.CurrentPathName
                .Number = FindAvailPipeNum(MaxPipeIndex)
                .Name = EPAPipe.Name
                .AddLengthSegment(EPAPipe.Length, 0)
                .LengthUnits = If(Imperial, "feet", "meters")
                .ID = EPAPipe.Diameter
                .IDUnits = If(Imperial, "inches", "mm")
                .Roughness = EPAPipe.Roughness
                If ImportInfo.options.HeadLossModel = "H-W" Then
                    .RoughnessType = 3
                ElseIf ImportInfo.options.HeadLossModel = "D-W" Then
                    .RoughnessType = 0
                    ' D-W roughness is given in millifeet or in mm.
                    If Imperial Then .Roughness = EPAPipe.Roughness / 1000
                    .RoughnessUnits = If(Imperial, "feet", "mm")
                End If
                .Losses = EPAPipe.MinorLoss
            End With

            GoCurrentPipe = PipeObj(MaxPipeIndex).GoPipe
            DiagramWS.Document.Add(GoCurrentPipe)
            DiagramWS.Document.LinksLayer.MoveBefore(Nothing, GoCurrentPipe)
            With JctObj(JctIndexByNumber(EPAPipe.UpstreamNumber))
                GoCurrentPipe.RealLink.AddPoint(New PointF(.CenterX, .CenterY))
            End With
            For Each Vertex As TransferEPA_Form.EPA_Vertex In EPAPipe.vertices
                If Vertex IsNot Nothing Then GoCurrentPipe.RealLink.AddPoint(New PointF(CSng(Vertex.X), CSng(Vertex.Y)))
            Next
            With JctObj(JctIndexByNumber(EPAPipe.DownstreamNumber))
                GoCurrentPipe.RealLink.AddPoint(New PointF(.CenterX, .CenterY))
            End With
            PipeChangeEffect(MaxPipeIndex, False)
        Next i

        COMPDATA.IsImportInProgress = False
        SetModelStatus(False, False, True)
        ModelChangeEffect(-1, False, False)
        Cursor.Current = Cursors.Default
        FORMMDI.SetActiveForm(Me)
    End Sub

End Class
