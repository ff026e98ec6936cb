Option Strict Off
Option Explicit On
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports MapWinGIS
Imports MatrixBase64ascii_to_Float32_UDP
Imports System.Math

Partial Friend Class TransferEPA_Form
    Inherits System.Windows.Forms.Form

#Region "Corrections Features"
    ''' <summary>
    ''' Builds the common junction list in a fixed order: junctions, reservoirs, tanks, pumps,
    ''' valves, then check valves. Connecting pipes are inserted on both sides of each pump and
    ''' valve that has no stored coordinates. Pump and valve numbers are expected to be already
    ''' renumbered, with jctcorrections mapping each old number to its new one.
    ''' </summary>
    Friend Sub MakeAllJunctionList(ByRef import As EPA_Info, jctcorrections As Dictionary(Of String, Integer))
        'We need to add junctions to the link pipes for any pumps and valves here.
        'If the pump or valve is a link between two common junctions, the new node
        'location will be put midway between the two common junctions, unless interior vertices
        'exist, in which case it will be placed midway between the last vertex and the downstream junction.
        Dim buy As EPA_Pipe
        Dim bookend_other As EPA_Pipe
        Dim connpipe As EPA_Pipe
        Dim newcoord As PointF
        Dim bookendcoord As EPA_Coordinate
        Dim otherendcoord As EPA_Coordinate
        Dim endtype As EPA_JunctionTypes
        Dim bookendtype As EPA_JunctionTypes
        Dim jct() As EPA_Jct
        Dim Pump() As EPA_Pump
        Dim resvr() As EPA_Reservoir
        Dim tank() As EPA_Tank
        Dim valve() As EPA_Valve
        Dim iemitter() As EPA_Emitter
        Dim pipes() As EPA_Pipe
        Dim i As Integer
        Dim u As Integer ' emitter index no.
        Dim nextnum As Integer
        Dim pumpjctindex As Integer
        Dim pumpjctbookendindex As Integer
        Dim checkvertexnum As Integer
        Dim pipe_diam As Double
        Dim pipe_rough As Double
        Dim pipe_minorLoss As Double
        jct = CType(import.GetJcts, EPA_Jct())
        Pump = CType(import.GetPumps, EPA_Pump())
        resvr = CType(import.GetResvrs, EPA_Reservoir())
        tank = CType(import.GetTanks, EPA_Tank())
        valve = CType(import.GetValves, EPA_Valve())
        iemitter = CType(import.GetEmitters, EPA_Emitter())
        pipes = CType(import.GetPipes, EPA_Pipe())
        nextnum = import.EPA_GetAvailablePipeNum

        For i = 1 To jct.Length - 1
            otherendcoord = FindCoord(jct(i).Number, import)
            u = FindEmitterIndex(jct(i).Number, import)
            ' A zero emitter index is treated as no emitter. Otherwise the junction is typed
            ' Emitter and carries its index.
            If u = 0 Then
                import.AddCommonJct(jct(i).Name, jct(i).Number,
                                    otherendcoord.X, otherendcoord.Y, EPA_JunctionTypes.Jct, i, 0, False)

            Else
                import.AddCommonJct(jct(i).Name, jct(i).Number,
                                    otherendcoord.X, otherendcoord.Y, EPA_JunctionTypes.Emitter, i, u, False)
            End If
        Next i

        For i = 1 To resvr.Length - 1
            otherendcoord = FindCoord(resvr(i).Number, import)
            ' Reservoirs with no coordinate are left out of the common list; tanks below are
            ' handled the same way.
            If otherendcoord IsNot Nothing Then
                import.AddCommonJct("Reservoir", resvr(i).Number,
                                    otherendcoord.X, otherendcoord.Y, EPA_JunctionTypes.Reservoir, i, 0, False)
            End If
        Next i

        For i = 1 To tank.Length - 1
            otherendcoord = FindCoord(tank(i).Number, import)
            If otherendcoord IsNot Nothing Then
                import.AddCommonJct("Tank", tank(i).Number,
                                    otherendcoord.X, otherendcoord.Y, EPA_JunctionTypes.Tank, i, 0, False)
            End If
        Next i

        For i = 1 To Pump.Length - 1
            ' Pumps with stored coordinates are placed there directly. They get no connecting
            ' pipes; all pipe insertion happens only in the Else branch.
            If Pump(i).PumpCoordinatesSet Then
                import.AddCommonJct("Pump", Pump(i).Number, Pump(i).XCoord, Pump(i).YCoord,
                                    EPA_JunctionTypes.Pump, i, 0, False)
            Else
                pumpjctindex = FindJunctionIndexFromNumber(Pump(i).StartNode, jct, resvr, tank, endtype) ' GET TYPE TOO
                Select Case endtype
                    Case EPA_JunctionTypes.Jct
                        otherendcoord = FindCoord(jct(pumpjctindex).Number, import)
                        buy = FindUpPipe(jct(pumpjctindex).Number, CType(import.GetPipes, EPA_Pipe()))
                    Case EPA_JunctionTypes.Reservoir
                        otherendcoord = FindCoord(resvr(pumpjctindex).Number, import)
                        buy = FindUpPipe(resvr(pumpjctindex).Number, CType(import.GetPipes, EPA_Pipe()))
                    Case EPA_JunctionTypes.Tank
                        otherendcoord = FindCoord(tank(pumpjctindex).Number, import)
                        buy = FindUpPipe(tank(pumpjctindex).Number, CType(import.GetPipes, EPA_Pipe()))
                End Select

                pumpjctbookendindex = FindJunctionIndexFromNumber(Pump(i).EndNode, jct, resvr, tank,
                                                                  bookendtype)
                Select Case bookendtype
                    Case EPA_JunctionTypes.Jct
                        bookendcoord = FindCoord(jct(pumpjctbookendindex).Number, import)
                        bookend_other = FindDownPipe(jct(pumpjctbookendindex).Number,
                                                     CType(import.GetPipes, EPA_Pipe()))
                    Case EPA_JunctionTypes.Reservoir
                        bookendcoord = FindCoord(resvr(pumpjctbookendindex).Number, import)
                        bookend_other = FindDownPipe(resvr(pumpjctbookendindex).Number,
                                                     CType(import.GetPipes, EPA_Pipe()))
                    Case EPA_JunctionTypes.Tank
                        bookendcoord = FindCoord(tank(pumpjctbookendindex).Number, import)
                        bookend_other = FindDownPipe(tank(pumpjctbookendindex).Number,
                                                     CType(import.GetPipes, EPA_Pipe()))
                End Select

                ' Pumps renumbered by FixSpecialJunctionNumbers are still listed under their old
                ' number in the vertex table. The corrections map stores the old number as the key
                ' and the new number as the value, so the key is looked up from the value and
                ' turned back into an integer.
                If jctcorrections.ContainsValue(Pump(i).Number) Then
                    If HasAlphaCharacters(GetKeyFromValue(jctcorrections, Pump(i).Number)) Then
                        checkvertexnum = GetLastVertexForPump_or_ValveFromID(import, jctcorrections(Pump(i).Name))
                    Else
                        checkvertexnum =
                            GetLastVertexForPump_or_ValveFromID(import,
                                                                CInt(GetKeyFromValue(jctcorrections, Pump(i).Number)))
                    End If
                Else
                    checkvertexnum = GetLastVertexForPump_or_ValveFromID(import, Pump(i).Number)
                End If
                ' -1 means no vertex carries this ID, so the pump sits halfway between its end
                ' nodes. For example, ends at (0,0) and (10,4) give (5,2). Otherwise the pump sits
                ' halfway between the last vertex and the downstream node: (6,2) and (10,4) give
                ' (8,3).
                If checkvertexnum = -1 Then 'then the pump is a link and does not have any vertices
                    newcoord =
                        New PointF((bookendcoord.X + otherendcoord.X)/2, (bookendcoord.Y + otherendcoord.Y)/2)
                Else
                    'then the pump is in the list of vertices as a pump, NOT as a jct.
                    newcoord = New PointF((import.GetVertices(checkvertexnum).X + bookendcoord.X)/2,
                                          (import.GetVertices(checkvertexnum).Y + bookendcoord.Y)/2)
                End If
                import.AddCommonJct("Pump", Pump(i).Number, newcoord.X, newcoord.Y,
                                    EPA_JunctionTypes.Pump, i, 0, False) 'add the common junc based on the coord we just found

                ' The new pipes copy the properties of the pipe entering the start node. If there
                ' is none, they use the pipe leaving the end node. Fixed defaults apply only when
                ' neither exists.
                If buy IsNot Nothing Then
                    connpipe = buy
                Else
                    connpipe = bookend_other
                End If
                If connpipe IsNot Nothing Then
                    pipe_diam = connpipe.Diameter
                    pipe_rough = connpipe.Roughness
                    pipe_minorLoss = connpipe.MinorLoss
                Else
                    pipe_diam = 2.067
                    pipe_rough = 0.0018
                    pipe_minorLoss = 0
                End If

                'First Pipe
                Select Case endtype
                    Case EPA_JunctionTypes.Jct
                        ' A bookend junction already has a pipe leading into it. That pipe is
                        ' redirected to end at the pump instead of adding a new pipe, so buy must
                        ' have been found for this case.
                        If jct(pumpjctindex).Name = "Pump Bookend (upstream)" Then
                            buy.DownstreamNumber = Pump(i).Number
                            buy.isDownstreamFormerLink = True 'the connecting pipe, during the connectivity reset,
                            'will be allowed to follow this link and will not be arbitrarily defined as part of the
                            'main stream.
                        Else
                            import.AddPipe(nextnum, jct(pumpjctindex).Number, Pump(i).Number, 1,
                                           pipe_diam,
                                           pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                            'Update the vertex table to hold the number of the first pipe in the system leading to
                            'the pump or the valve.
                            import.UpdateVertices(Pump(i).Number, nextnum)
                            ' nextnum must advance after every AddPipe so that each new connecting
                            ' pipe gets its own number.
                            nextnum += 1
                        End If
                    Case EPA_JunctionTypes.Reservoir
                        import.AddPipe(nextnum, resvr(pumpjctindex).Number, Pump(i).Number, 1,
                                       pipe_diam, pipe_rough,
                                       pipe_minorLoss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                        'Update the vertex table to hold the number of the first pipe in the system leading to
                        'the pump or the valve.
                        import.UpdateVertices(Pump(i).Number, nextnum)
                        nextnum += 1
                    Case EPA_JunctionTypes.Tank
                        import.AddPipe(nextnum, tank(pumpjctindex).Number, Pump(i).Number, 1,
                                       pipe_diam, pipe_rough,
                                       pipe_minorLoss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                        'Update the vertex table to hold the number of the first pipe in the system leading to
                        'the pump or the valve.
                        import.UpdateVertices(Pump(i).Number, nextnum)
                        nextnum += 1
                End Select

                'End Pipe
                Select Case bookendtype
                    Case EPA_JunctionTypes.Jct
                        ' The downstream bookend works the same way: its existing outgoing pipe
                        ' now starts at the pump.
                        If jct(pumpjctbookendindex).Name = "Pump Bookend (downstream)" Then
                            bookend_other.UpstreamNumber = Pump(i).Number
                            bookend_other.isUpstreamFormerLink = True
                        Else
                            import.AddPipe(nextnum, Pump(i).Number, jct(pumpjctbookendindex).Number,
                                           1,
                                           pipe_diam,
                                           pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                            'Update the vertex table to hold the number of the first pipe in the system leading to
                            'the pump or the valve.
                            import.UpdateVertices(Pump(i).Number, nextnum)
                            nextnum += 1
                        End If
                    Case EPA_JunctionTypes.Reservoir
                        import.AddPipe(nextnum, Pump(i).Number, resvr(pumpjctbookendindex).Number,
                                       1,
                                       pipe_diam,
                                       pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                        'Update the vertex table to hold the number of the first pipe in the system leading to
                        'the pump or the valve.
                        import.UpdateVertices(Pump(i).Number, nextnum)
                        nextnum += 1
                    Case EPA_JunctionTypes.Tank
                        import.AddPipe(nextnum, Pump(i).Number, tank(pumpjctbookendindex).Number,
                                       1,
                                       pipe_diam,
                                       pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN,
                                       True, False, "", "", "", "")
                        'Update the vertex table to hold the number of the first pipe in the system leading to
                        'the pump or the valve.
                        import.UpdateVertices(Pump(i).Number, nextnum)
                        nextnum += 1
                End Select
            End If
        Next i

        For i = 1 To valve.Length - 1
            If valve(i).ValveCoordinatesSet Then
                import.AddCommonJct("Valve", valve(i).Number, valve(i).XCoord, valve(i).YCoord,
                                    EPA_JunctionTypes.Valve, i, 0, False)
            Else
                pumpjctindex = FindJunctionIndexFromNumber(valve(i).StartNode, jct, resvr, tank, endtype)
                Select Case endtype
                    Case EPA_JunctionTypes.Jct
                        otherendcoord = FindCoord(jct(pumpjctindex).Number, import)
                        buy = FindUpPipe(jct(pumpjctindex).Number, CType(import.GetPipes, EPA_Pipe()))
                    Case EPA_JunctionTypes.Reservoir
                        otherendcoord = FindCoord(resvr(pumpjctindex).Number, import)
                        buy = FindUpPipe(resvr(pumpjctindex).Number, CType(import.GetPipes, EPA_Pipe()))
                    Case EPA_JunctionTypes.Tank
                        otherendcoord = FindCoord(tank(pumpjctindex).Number, import)
                        buy = FindUpPipe(tank(pumpjctindex).Number, CType(import.GetPipes, EPA_Pipe()))
                End Select

                pumpjctbookendindex = FindJunctionIndexFromNumber(valve(i).EndNode, jct, resvr, tank,
                                                                  bookendtype)
                Select Case bookendtype
                    Case EPA_JunctionTypes.Jct
                        bookendcoord = FindCoord(jct(pumpjctbookendindex).Number, import)
                        bookend_other = FindDownPipe(jct(pumpjctbookendindex).Number,
                                                     CType(import.GetPipes, EPA_Pipe()))
                    Case EPA_JunctionTypes.Reservoir
                        bookendcoord = FindCoord(resvr(pumpjctbookendindex).Number, import)
                        bookend_other = FindDownPipe(resvr(pumpjctbookendindex).Number,
                                                     CType(import.GetPipes, EPA_Pipe()))
                    Case EPA_JunctionTypes.Tank
                        bookendcoord = FindCoord(tank(pumpjctbookendindex).Number, import)
                        bookend_other = FindDownPipe(tank(pumpjctbookendindex).Number,
                                                     CType(import.GetPipes, EPA_Pipe()))
                End Select

                If jctcorrections.ContainsValue(valve(i).Number) Then
                    If HasAlphaCharacters(GetKeyFromValue(jctcorrections, valve(i).Number)) Then
                        checkvertexnum = GetLastVertexForPump_or_ValveFromID(import, jctcorrections(valve(i).Name))
                    Else
                        checkvertexnum =
                            GetLastVertexForPump_or_ValveFromID(import,
                                                                CInt(GetKeyFromValue(jctcorrections, valve(i).Number)))
                    End If
                Else
                    checkvertexnum = GetLastVertexForPump_or_ValveFromID(import, valve(i).Number)
                End If
                If checkvertexnum = -1 Then 'then the valve is a link and does not have any vertices
                    newcoord =
                        New PointF((bookendcoord.X + otherendcoord.X)/2, (bookendcoord.Y + otherendcoord.Y)/2)
                Else
                    'then the valve is in the list of vertices as a valve, NOT as a jct.
                    newcoord = New PointF((import.GetVertices(checkvertexnum).X + bookendcoord.X)/2,
                                          (import.GetVertices(checkvertexnum).Y + bookendcoord.Y)/2)
                End If
                import.AddCommonJct("Valve", valve(i).Number, newcoord.X, newcoord.Y, EPA_JunctionTypes.Valve, i, 0,
                                    False) 'add the common junc based on the coord we just found
                If buy IsNot Nothing Then
                    connpipe = buy
                Else
                    connpipe = bookend_other
                End If
                If connpipe IsNot Nothing Then
                    pipe_diam = connpipe.Diameter
                    pipe_rough = connpipe.Roughness
                    pipe_minorLoss = connpipe.MinorLoss
                Else
                    pipe_diam = 2.067
                    pipe_rough = 0.0018
                    pipe_minorLoss = 0
                End If
                'First Pipe
                Select Case endtype
                    Case EPA_JunctionTypes.Jct
                        If jct(pumpjctindex).Name = "Valve Bookend (upstream)" Then
                            buy.DownstreamNumber = valve(i).Number
                            buy.isDownstreamFormerLink = True
                        Else
                            import.AddPipe(nextnum, jct(pumpjctindex).Number, valve(i).Number, 1,
                                           pipe_diam,
                                           pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                            'Update the vertex table to hold the number of the first pipe in the system leading to
                            'the pump or the valve.
                            import.UpdateVertices(valve(i).Number, nextnum)
                            nextnum += 1
                        End If
                    Case EPA_JunctionTypes.Reservoir
                        import.AddPipe(nextnum, resvr(pumpjctindex).Number, valve(i).Number, 1,
                                       pipe_diam,
                                       pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                        'Update the vertex table to hold the number of the first pipe in the system leading to
                        'the pump or the valve.
                        import.UpdateVertices(valve(i).Number, nextnum)
                        nextnum += 1
                    Case EPA_JunctionTypes.Tank
                        import.AddPipe(nextnum, tank(pumpjctindex).Number, valve(i).Number, 1,
                                       pipe_diam,
                                       pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                        'Update the vertex table to hold the number of the first pipe in the system leading to
                        'the pump or the valve.
                        import.UpdateVertices(valve(i).Number, nextnum)
                        nextnum += 1
                End Select

                'End Pipe
                Select Case bookendtype
                    Case EPA_JunctionTypes.Jct
                        If jct(pumpjctbookendindex).Name = "Valve Bookend (downstream)" Then
                            bookend_other.UpstreamNumber = valve(i).Number
                            bookend_other.isUpstreamFormerLink = True
                        Else
                            import.AddPipe(nextnum, valve(i).Number, jct(pumpjctbookendindex).Number,
                                           1,
                                           pipe_diam,
                                           pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                            'Update the vertex table to hold the number of the first pipe in the system leading to
                            'the pump or the valve.
                            import.UpdateVertices(valve(i).Number, nextnum)
                            nextnum += 1
                        End If
                    Case EPA_JunctionTypes.Reservoir
                        import.AddPipe(nextnum, valve(i).Number, resvr(pumpjctbookendindex).Number,
                                       1,
                                       pipe_diam,
                                       pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                        'Update the vertex table to hold the number of the first pipe in the system leading to
                        'the pump or the valve.
                        import.UpdateVertices(valve(i).Number, nextnum)
                        nextnum += 1
                    Case EPA_JunctionTypes.Tank
                        import.AddPipe(nextnum, valve(i).Number, tank(pumpjctbookendindex).Number,
                                       1,
                                       pipe_diam,
                                       pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                        'Update the vertex table to hold the number of the first pipe in the system leading to
                        'the pump or the valve.
                        import.UpdateVertices(valve(i).Number, nextnum)
                        nextnum += 1
                End Select
            End If
        Next i

        'The following adds valve shadows
        For i = 1 To pipes.Length - 1
            ' Each check-valve pipe also becomes a valve node. It keeps the pipe's number, and the
            ' True argument marks it as this kind of node. It is always placed at the midpoint of
            ' its two ends, with no vertex lookup.
            If pipes(i).Status = EPA_PipeStatus.CV Then
                pumpjctindex = FindJunctionIndexFromNumber(pipes(i).UpstreamNumber, jct, resvr, tank, endtype)
                Select Case endtype
                    Case EPA_JunctionTypes.Jct
                        otherendcoord = FindCoord(jct(pumpjctindex).Number, import)
                        buy = FindUpPipe(jct(pumpjctindex).Number, CType(import.GetPipes, EPA_Pipe()))
                    Case EPA_JunctionTypes.Reservoir
                        otherendcoord = FindCoord(resvr(pumpjctindex).Number, import)
                        buy = FindUpPipe(resvr(pumpjctindex).Number, CType(import.GetPipes, EPA_Pipe()))
                    Case EPA_JunctionTypes.Tank
                        otherendcoord = FindCoord(tank(pumpjctindex).Number, import)
                        buy = FindUpPipe(tank(pumpjctindex).Number, CType(import.GetPipes, EPA_Pipe()))
                End Select

                pumpjctbookendindex = FindJunctionIndexFromNumber(pipes(i).DownstreamNumber, jct, resvr, tank,
                                                                  bookendtype)
                Select Case bookendtype
                    Case EPA_JunctionTypes.Jct
                        bookendcoord = FindCoord(jct(pumpjctbookendindex).Number, import)
                        bookend_other = FindDownPipe(jct(pumpjctbookendindex).Number,
                                                     CType(import.GetPipes, EPA_Pipe()))
                    Case EPA_JunctionTypes.Reservoir
                        bookendcoord = FindCoord(resvr(pumpjctbookendindex).Number, import)
                        bookend_other = FindDownPipe(resvr(pumpjctbookendindex).Number,
                                                     CType(import.GetPipes, EPA_Pipe()))
                    Case EPA_JunctionTypes.Tank
                        bookendcoord = FindCoord(tank(pumpjctbookendindex).Number, import)
                        bookend_other = FindDownPipe(tank(pumpjctbookendindex).Number,
                                                     CType(import.GetPipes, EPA_Pipe()))
                End Select

                newcoord =
                    New PointF((bookendcoord.X + otherendcoord.X)/2, (bookendcoord.Y + otherendcoord.Y)/2)
                import.AddCommonJct("Valve", pipes(i).Number, newcoord.X, newcoord.Y, EPA_JunctionTypes.Valve, i, 0,
                                    True) 'add the common junc based on the coord we just found
                If buy IsNot Nothing Then
                    connpipe = buy
                Else
                    connpipe = bookend_other
                End If
                If connpipe IsNot Nothing Then
                    pipe_diam = connpipe.Diameter
                    pipe_rough = connpipe.Roughness
                    pipe_minorLoss = connpipe.MinorLoss
                Else
                    pipe_diam = 2.067
                    pipe_rough = 0.0018
                    pipe_minorLoss = 0
                End If
                'First Pipe
                Select Case endtype
                    Case EPA_JunctionTypes.Jct
                        If jct(pumpjctindex).Name = "Valve Bookend (upstream)" Then
                            buy.DownstreamNumber = pipes(i).Number
                            buy.isDownstreamFormerLink = True
                        Else
                            ' Unlike pumps and valves, check-valve connecting pipes do not update
                            ' the vertex table.
                            import.AddPipe(nextnum, jct(pumpjctindex).Number, pipes(i).Number, 1,
                                           pipe_diam,
                                           pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                            nextnum += 1
                        End If
                    Case EPA_JunctionTypes.Reservoir
                        import.AddPipe(nextnum, resvr(pumpjctindex).Number, pipes(i).Number, 1,
                                       pipe_diam,
                                       pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                        nextnum += 1
                    Case EPA_JunctionTypes.Tank
                        import.AddPipe(nextnum, tank(pumpjctindex).Number, pipes(i).Number, 1,
                                       pipe_diam,
                                       pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                        nextnum += 1
                End Select

                'End Pipe
                Select Case bookendtype
                    Case EPA_JunctionTypes.Jct
                        If jct(pumpjctbookendindex).Name = "Valve Bookend (downstream)" Then
                            bookend_other.UpstreamNumber = pipes(i).Number
                            bookend_other.isUpstreamFormerLink = True
                        Else
                            import.AddPipe(nextnum, pipes(i).Number, jct(pumpjctbookendindex).Number,
                                           1, pipe_diam,
                                           pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                            nextnum += 1
                        End If
                    Case EPA_JunctionTypes.Reservoir
                        import.AddPipe(nextnum, pipes(i).Number, resvr(pumpjctbookendindex).Number, 1,
                                       pipe_diam,
                                       pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                        nextnum += 1
                    Case EPA_JunctionTypes.Tank
                        import.AddPipe(nextnum, pipes(i).Number, tank(pumpjctbookendindex).Number, 1,
                                       pipe_diam,
                                       pipe_rough, pipe_minorLoss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                        nextnum += 1
                End Select
            End If
        Next i

        'First we should identify all junctions that are overlaid.
        import.CombineOverlaidJcts()
        'Then we should correct any pump or valve structures that are single point curves
        import.CorrectSinglePointCurves()
    End Sub


    ''' <summary>
    ''' Returns the index of the last vertex whose number matches ID, or -1 when none does. Index 0
    ''' is never examined.
    ''' </summary>
    Private Function GetLastVertexForPump_or_ValveFromID(ByRef import As EPA_Info, ID As Integer) As Integer
        Dim verts() As EPA_Vertex
        Dim index As Integer
        verts = CType(import.GetVertices, EPA_Vertex())
        index = -1
        For m = 1 To verts.Length - 1
            If verts(m).Number = ID Then index = m
        Next m
        Return index
    End Function

    ''' <summary>
    ''' Returns True at the first vertex matching ID. Index 0 is never examined.
    ''' </summary>
    Private Function VertExistsForPump_or_Valve(ByRef import As EPA_Info, ID As Integer) As Boolean
        Dim verts() As EPA_Vertex
        verts = CType(import.GetVertices, EPA_Vertex())
        For m = 1 To verts.Length - 1
            If verts(m).Number = ID Then Return True 'we found an entry that matches the iD assigned to the pump or valve
        Next m
        Return False
    End Function

    ''' <summary>
    ''' Linear search over the keys that returns the first key mapped to value. If no key matches,
    ''' the function ends without a Return and yields Nothing.
    ''' </summary>
    Public Function GetKeyFromValue(corrections As Dictionary(Of String, Integer), value As Integer) As String
        For Each k As String In corrections.Keys
            If corrections(k) = value Then
                Return k
            End If
        Next
    End Function

    ''' <summary>
    ''' Moves valve and then pump numbers above every junction, reservoir and tank number. For
    ''' example, a maximum of 42 makes the first renumbered valve 43 and the next item 44. Each
    ''' change is recorded as old number to new number.
    ''' </summary>
    Friend Sub FixSpecialJunctionNumbers(jcts() As EPA_Jct, resvrs() As EPA_Reservoir, tanks() As EPA_Tank,
                                         valves() As EPA_Valve,
                                         pumps() As EPA_Pump, ByRef corrections As Dictionary(Of String, Integer),
                                         ByRef import As EPA_Info)

        'We need to renumber valves and pumps so that they come after all other junction numbers.
        'These changes are stored in corrections with the old number as a string key
        'so that all junction numbers can be corrected once the entire network has been added.

        '1.  First Identify the maximum junction number, not including bookends.
        Dim maxnum As Integer
        Dim i As Integer

        maxnum = 0
        For i = 1 To jcts.Length - 1
            If jcts(i).Number > maxnum Then
                ' Bookend junctions are excluded from the maximum, so their numbers do not push
                ' pumps and valves higher.
                If jcts(i).Name <> "Pump Bookend (upstream)" And
                   jcts(i).Name <> "Pump Bookend (downstream)" And
                   jcts(i).Name <> "Valve Bookend (upstream)" And jcts(i).Name <> "Valve Bookend (downstream)" Then
                    maxnum = jcts(i).Number
                End If
            End If
        Next i

        For i = 1 To resvrs.Length - 1
            If resvrs(i).Number > maxnum Then maxnum = resvrs(i).Number
        Next i

        For i = 1 To tanks.Length - 1
            If tanks(i).Number > maxnum Then maxnum = tanks(i).Number
        Next i
        ' With no junctions, reservoirs or tanks, numbering starts at 1.
        maxnum += 1
        'Now maxnum = the max junction number +1 or 1
        'Next Set the bookend junctions.
        For i = 1 To valves.Length - 1
            If valves(i).Number < maxnum Then
                ' The integer key is stored as a string. A second item with the same old number
                ' makes Add throw.
                corrections.Add(valves(i).Number, maxnum)
                valves(i).Number = maxnum
                maxnum += 1
            Else
                maxnum = valves(i).Number + 1
            End If
        Next i

        For i = 1 To pumps.Length - 1
            If pumps(i).Number < maxnum Then
                corrections.Add(pumps(i).Number, maxnum)
                pumps(i).Number = maxnum
                maxnum += 1
            Else
                maxnum = pumps(i).Number + 1
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Each message is appended to Errortext on its own line.
    ''' </summary>
    Sub ShowMsg(txt As String)
        Errortext = Errortext & txt & vbNewLine
    End Sub

    ''' <summary>
    ''' Scales all coordinates so the closest connected nodes end up about 32 units apart, flips Y,
    ''' then shifts everything so the minimum corner is at 500,500.
    ''' </summary>
    Friend Sub CorrectNodeSpacing(import As EPA_Info)
        'Makes sure that the nodes are all spaced out at least an average minimum distance away from one another.
        '32 pixels might work well for the minimum distance.

        Dim i As Integer
        Dim pipes() As EPA_Pipe
        pipes = CType(import.GetPipes, EPA_Pipe())

        Dim startjct As EPA_CommonJct
        Dim endjct As EPA_CommonJct
        Dim xdiff As Double
        Dim ydiff As Double
        Dim minxdiff As Double = 32
        Dim minydiff As Double = 32
        ' Starting at the opposite extremes lets the first Max or Min take the real value.
        Dim maxx As Double = Double.MinValue
        Dim minx As Double = Double.MaxValue
        Dim maxy As Double = Double.MinValue
        Dim miny As Double = Double.MaxValue
        Dim initx As Double = 500
        Dim inity As Double = 500
        Dim reflecty As Boolean = True
        Dim releveledy As Double

        'Find the smallest nonzero X and Y separation between nodes in the system.  Use this number as the MinXDiff and MinyDiff
        For Each jct As EPA_CommonJct In import.GetCommonJcts
            If jct IsNot Nothing Then
                startjct = Nothing
                endjct = Nothing
                'Find the start and end common junctions of the pipe leaving this junction.
                For i = 0 To pipes.Length - 1
                    If pipes(i) IsNot Nothing Then
                        ' Only the first pipe leaving each junction is measured, so junctions that
                        ' start no pipe add nothing to the Y range.
                        If pipes(i).UpstreamNumber = jct.Number Then
                            startjct =
                                CType(FindCommonJunctionFromNumber(pipes(i).UpstreamNumber,
                                                                   CType(import.GetCommonJcts, EPA_CommonJct())), EPA_CommonJct)
                            endjct = CType(FindCommonJunctionFromNumber(pipes(i).DownstreamNumber,
                                                                        CType(import.GetCommonJcts, EPA_CommonJct())),
                                           EPA_CommonJct)
                            Exit For
                        End If
                    End If
                Next i

                If startjct IsNot Nothing Then
                    maxy = Max(maxy, startjct.Y)
                    miny = Min(miny, startjct.Y)
                End If
                If endjct IsNot Nothing Then
                    maxy = Max(maxy, endjct.Y)
                    miny = Min(miny, endjct.Y)
                End If
                'now we have the two common jucntions between which the pipe runs.
                If startjct IsNot Nothing And endjct IsNot Nothing Then
                    'There are two possible scenarios then.  First, the pipe might be (almost) vertical, in which case the willhave the X coordinatgs (almost)
                    ' the same but the Y coordinates could be far apart.
                    xdiff = Math.Abs(endjct.X - startjct.X)
                    ydiff = Math.Abs(endjct.Y - startjct.Y)
                    ' Only pairs closer than 32 on both axes can shrink the minimum, so farther
                    ' pairs are skipped before they reach the comparison below.
                    If xdiff < 32 And ydiff < 32 Then ' Throw out the comparisons that return huge values
                        ' Continue For here moves on to the next junction, because the inner pipe
                        ' loop has already ended. Near-zero gaps are skipped, since a gap of
                        ' 0.00005 would give a scaling factor of 32 / 0.00005 = 640,000.
                        If xdiff > 0 And xdiff < 0.0001 Then Continue For
                        If ydiff > 0 And ydiff < 0.0001 Then Continue For
                        ' The pipe counts toward the X minimum when its X gap dominates, otherwise
                        ' toward the Y minimum. For example, a gap of 5 by 2 lowers minxdiff to 5,
                        ' and 1 by 3 lowers minydiff to 3.
                        If xdiff > ydiff And xdiff > 0 Then minxdiff = Min(xdiff, minxdiff) Else If ydiff > 0 Then minydiff = Min(ydiff, minydiff)
                    End If
                End If
            End If
        Next

        'We will now have whichever values are lower for the minimum X and the minimum Y and we'll scale everything so that
        'The nodes are all at least as far away as the smallest difference scaled to the minimum distance.
        If minxdiff >= 32 And minydiff >= 32 Then
            import.ScalingFactor = 1
        ElseIf minxdiff > 0 And minxdiff < minydiff Then
            import.ScalingFactor = 32 / minxdiff
        ElseIf minydiff > 0 Then
            import.ScalingFactor = 32 / minydiff
        Else
            import.ScalingFactor = 1
        End If

        'NOW WE NEED TO REFLECT THE ENTIRE SYSTEM TOP TO BOTTOM OVER THE SAME GEOGRAPHIC SPACE IT OCCUPIED
        'BEforehand and scale it.   We should rebase it to he same point it was in originally too, (500,500)
        'First, determine the original range of X and Y coordinates for all junctions. 
        Dim j As Integer
        Dim verts() As EPA_Vertex
        verts = CType(import.GetVertices, EPA_Vertex())
        For j = 1 To verts.Length - 1
            ' Vertices widen the Y range too, so the flip covers every drawn point.
            maxy = Max(maxy, verts(j).Y)
            miny = Min(miny, verts(j).Y)
        Next j
        Dim cjs() As EPA_CommonJct
        cjs = CType(import.GetCommonJcts, EPA_CommonJct())

        'Reverse the Y coordinates of each common junction
        For j = 1 To cjs.Length - 1
            If reflecty = True Then
                ' This flips the drawing top to bottom. The highest Y becomes 500 and the others
                ' lie below it; with maxy 1200, a Y of 200 becomes 1500 before scaling.
                releveledy = maxy + inity - cjs(j).Y
                import.SetCommonCoords(j, cjs(j).X*import.ScalingFactor, releveledy*import.ScalingFactor)
            Else
                import.SetCommonCoords(j, cjs(j).X*import.ScalingFactor, cjs(j).Y*import.ScalingFactor)
            End If
        Next j

        'Do the same to the Vertices
        For j = 1 To verts.Length - 1
            If reflecty = True Then
                releveledy = maxy + inity - verts(j).Y
                import.SetVertex(j, verts(j).X*import.ScalingFactor, releveledy*import.ScalingFactor)
            Else
                import.SetVertex(j, verts(j).X*import.ScalingFactor, verts(j).Y*import.ScalingFactor)
            End If
        Next j

        minx = Double.MaxValue
        miny = Double.MaxValue
        Dim dx As Double = 0
        Dim dy As Double = 0

        'Find the  offset that each junction would have to change by to achieve the desired initial X,Y coord
        For j = 1 To cjs.Length - 1
            minx = Min(minx, cjs(j).X)
            miny = Min(miny, cjs(j).Y)
        Next j

        For j = 1 To verts.Length - 1
            minx = Min(minx, verts(j).X)
            miny = Min(miny, verts(j).Y)
        Next j

        'Calculate how far we've move the leftmost and uppermost junction coords already.
        dx = initx - minx
        dy = inity - miny

        For j = 1 To cjs.Length - 1
            import.SetCommonCoords(j, cjs(j).X + dx, cjs(j).Y + dy)
        Next j

        'Do the same to the Vertices
        For j = 1 To verts.Length - 1
            import.SetVertex(j, verts(j).X + dx, verts(j).Y + dy)
        Next j
    End Sub

    ''' <summary>
    ''' Returns the first pipe from index 1 onward whose downstream node is number, or Nothing.
    ''' Index 0 is never examined.
    ''' </summary>
    Friend Function FindUpPipe(number As Integer, pipes() As EPA_Pipe) As EPA_Pipe
        'Finds the first pipe whose downstream node is the given number
        Dim startjct As EPA_Pipe = Nothing
        Dim j As Integer

        For j = 1 To pipes.Length - 1
            If pipes(j).DownstreamNumber = number Then
                startjct = pipes(j)
                Exit For
            End If
        Next j
        Return startjct ' This will be nothing if not found.
    End Function
#End Region
End Class
