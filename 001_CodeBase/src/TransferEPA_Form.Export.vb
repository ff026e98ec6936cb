' Writes the current model out as an EPANET input file. A Browse click picks the path and enables
' Export. The Export click warns about intermediate pipe elevations, opens the file and calls
' Export, which fills an EPA_Info. Export adds, in order: pipes, junctions with pumps and valves,
' reservoirs, tanks, coordinates, emitters, then the time and option settings, and prints the
' whole file. Each pump and valve is turned into an EPANET link between two added "bookend"
' junctions. The helpers AddUpstreamBookend and AddDownstreamBookend share one ByRef node counter,
' so a node number is never issued twice.
Partial Friend Class TransferEPA_Form
    Inherits System.Windows.Forms.Form

#Region "TransferEPA_Form"

    Private Sub BTN_BrowseExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_BrowseExport.Click

        ' The chosen path is read back from FORMMDI.CMDialogSave after the dialog closes, not from
        ' the return value.
        Dim Title As String = "Select a Location For the EPANET Export File"
        Dim Filter As String = "EPANET input files (*.inp)|*.inp"
        Dim DefaultExt As String = ".inp"
        Dim DefaultFileName As String = "*.inp"

        Dim result As DialogResult
        result = DisplaySaveFileDialog(Title, Filter, DefaultExt, DefaultFileName, Me, Nothing, True)

        If result = System.Windows.Forms.DialogResult.OK Then
            ' Export stays disabled until a path has been accepted here, so the Export handler
            ' always has a non-empty path to open.
            TXT_Path.Text = FORMMDI.CMDialogSave.FileName
            BTN_Export.Enabled = True

        End If
    End Sub

    Private Sub BTN_Export_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Export.Click
        Dim file As Integer, path As String
        path = TXT_Path.Text
        ' FreeFile reserves a free file number; the same number is passed into Export, which both
        ' writes the file and, on failure, appends the error text to it.
        file = FreeFile()

        'Check if pipes contain intermediate node elevations. If so, warn export
        Dim doesNodesExist = False
        ' A pipe with more than one length segment carries intermediate elevations that EPANET
        ' links cannot hold. The scan stops at the first one found. Null slots in PipeObj are
        ' skipped.
        For Each _pipe As CPipe In PipeObj
            If _pipe Is Nothing Then
            ElseIf _pipe.NumLengthSegments > 1 Then
                doesNodesExist = True
                Exit For
            End If
        Next

        'If the pipes do indeed contain intermediate node elevations, create a warning
        If doesNodesExist Then
            Dim answer = MessageBox.Show("One or more pipes in this model uses intermediate elevations, which will be lost during export. Continue?", "Export Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If answer = System.Windows.Forms.DialogResult.No Then
                ' Declining the warning leaves the form open with nothing written, because the
                ' file has not been opened yet.
                Exit Sub
            End If
        End If

        'Check if path already exists
        Try
            ' Output mode creates or truncates the file. A bad path is caught here before any
            ' button is disabled, so the user can browse again.
            FileOpen(file, path, OpenMode.Output)
        Catch ex As Exception
            ShowMessage(ex, Me, "Export Error  - File path does not exist.")
            Exit Sub
        End Try

        'Disable all buttons
        BTN_BrowseExport.Enabled = False
        ' The buttons are never re-enabled, because the form always closes once Export returns.
        BTN_BrowseImport.Enabled = False
        Btn_Import.Enabled = False
        BTN_Export.Enabled = False
        btn_Cancel.Enabled = False

        Export(file)

        ' Export catches its own exceptions and returns normally, so the file is always closed and
        ' the form always closed after this point.
        FileClose(file)
        Me.Close()

    End Sub
    ''' <summary>
    ''' Builds the entire EPANET network in one EPA_Info object. Any exception thrown inside the
    ''' Try, including the unconnected-pipe checks, skips the rest of the build and PrintExportFile.
    ''' In that case the file receives only the error line.
    ''' </summary>
    Private Sub Export(ByVal file As Integer)
        'Description: Called when the user presses the Export button on the TransferEPA_Form form
        Dim EPA As EPA_Info
        Dim JUNCTION As CJctCommon
        Dim PIPE As CPipe
        Dim i As Integer, NumCurves As Integer = 0
        Dim upBkendNum As Integer
        Dim downBkendNum As Integer
        Dim Xmax As Double
        Dim Ymax As Double
        Dim answer As Integer
        Dim pumpDataFileName As String
        Dim Name As String

        ' Errortext is global; it is cleared so the closing summary reflects only this export.
        Errortext = ""
        EPA = New EPA_Info

        'Find the next available junction number
        Dim TempCount As Integer = -1
        ' firstJctNum comes from FindAvailJctNum. It is used only as the base of upBkendNum below.
        Dim firstJctNum As Integer = FindAvailJctNum(TempCount)

        'Bookend junctions are numbered after the available junction and pipe numbers
        TempCount = -1
        upBkendNum = firstJctNum + FindAvailPipeNum(TempCount)

        'Pipes, pumps and valves added by the export start at the next available pipe number
        TempCount = -1
        ' downBkendNum numbers the new links (pumps, valves and check-valve pipes). It is bumped
        ' each time a link is created with a fresh number instead of the junction's own number.
        downBkendNum = FindAvailPipeNum(TempCount)

        'Find max X and Y
        Xmax = GetMaxX()
        ' Xmax and Ymax are used to shift every coordinate so the workspace is centred on the
        ' origin.
        Ymax = GetMaxY()

        'Determine if data contains friction factor or HW coefficients
        ' count number of pipes with each roughness type
        Dim numFrictionModels As New Dictionary(Of GlobalDeclarations.frictionModels, Integer)()
        ' The counts start at zero for both models, so the index lookups below never miss a key.
        ' Pipes with any other RoughnessType are not counted.
        Try
            numFrictionModels.Add(GlobalDeclarations.frictionModels.frictionAbsolute, 0)
            numFrictionModels.Add(GlobalDeclarations.frictionModels.frictionHW, 0)

            For i = 1 To PipeObj.Length - 1
                If PipeObj(i) Is Nothing Then Continue For
                Select Case PipeObj(i).RoughnessType
                    Case GlobalDeclarations.frictionModels.frictionAbsolute
                        numFrictionModels(GlobalDeclarations.frictionModels.frictionAbsolute) += 1
                    Case GlobalDeclarations.frictionModels.frictionHW
                        numFrictionModels(GlobalDeclarations.frictionModels.frictionHW) += 1
                End Select
            Next

            'If there are pipes with different friction factors, provide user a warning
            If (numFrictionModels(GlobalDeclarations.frictionModels.frictionAbsolute) <> 0) And (numFrictionModels(GlobalDeclarations.frictionModels.frictionHW) <> 0) Then
                Dim sb As New Text.StringBuilder
                sb.Append("Warning - ")
                sb.Append(numFrictionModels(GlobalDeclarations.frictionModels.frictionAbsolute))
                sb.Append(" pipes with Absolute roughness and ")
                sb.Append(numFrictionModels(GlobalDeclarations.frictionModels.frictionHW))
                sb.AppendLine(" pipes with Hazen-Williams roughness. Continuing export...")
                ShowMessage(sb, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
            End If

            'If there are more pipes with Hazen-Williams roughness, export as H-W, otherwise export as D-W
            Dim frictionModel As String
            ' The majority model wins, and a tie goes to D-W, including a model with no pipes. For
            ' example, 3 absolute and 5 HW pipes export as "H-W"; 4 and 4 export as "D-W".
            If numFrictionModels(GlobalDeclarations.frictionModels.frictionAbsolute) > numFrictionModels(GlobalDeclarations.frictionModels.frictionHW) Then
                frictionModel = "D-W"
            ElseIf (numFrictionModels(GlobalDeclarations.frictionModels.frictionHW) > numFrictionModels(GlobalDeclarations.frictionModels.frictionAbsolute)) Then
                frictionModel = "H-W"
            Else
                frictionModel = "D-W"
            End If


            For i = 1 To PipeObj.Length - 1
                PIPE = PipeObj(i)
                If Not PIPE Is Nothing Then

                    If PIPE.DownstreamJctIndex = 0 Then
                        ' A zero junction index means the pipe end is unconnected. Throwing here
                        ' aborts the whole export through the Catch at the end of Export.
                        Throw New Exception("Export Error  - Pipe " & PIPE.Number & " is not connected to a downstream junction.")
                    End If

                    If PIPE.UpstreamJctIndex = 0 Then
                        Throw New Exception("Export Error  - Pipe " & PIPE.Number & " is not connected to an upstream junction.")
                    End If

                    Dim length As Double
                    If PIPE.isJctConnector Then
                        ' Junction-connector pipes are written with a length of 1.
                        length = 1
                    Else
                        ' The length is converted to feet and rounded to 4 places.
                        length = Math.Round(PIPE.LengthTotal * Convert_To_Feet(PIPE.LengthUnits), 4)
                    End If

                    ' The inside diameter is converted to feet and then multiplied by 12 to give
                    ' inches. For example, an ID that converts to 0.5 ft is written as 6.
                    Dim diameter As Double = Math.Round(PIPE.ID * Convert_To_Feet(PIPE.IDUnits) * 12, 4)
                    Dim roughness As Double = EPARoughness(PIPE)
                    Dim loss As Double = PIPE.Losses

                    'Don't export the pipe if it is being exported as a bookend
                    If JctObj(PIPE.DownstreamJctIndex).Name <> "Bookend(downstream)" And JctObj(PIPE.UpstreamJctIndex).Name <> "Bookend(upstream)" Then
                        EPA.AddPipe(PIPE.Number, JctObj(PIPE.UpstreamJctIndex).Number, JctObj(PIPE.DownstreamJctIndex).Number, length, diameter, roughness, loss, EPA_PipeStatus.OPEN, False, False, "", "", "", "")

                        If PIPE.NumVerticies > 2 Then
                            ' Vertex 1 and the last vertex sit on the end junctions, so only the
                            ' interior vertices are written. They get the same centring and Y flip
                            ' as the junction coordinates.
                            For j = 2 To PIPE.NumVerticies - 1
                                EPA.AddVertex(PIPE.Number, PIPE.Xwksp(j) - Xmax / 2, -PIPE.Ywksp(j) + Ymax / 2)
                            Next j
                        End If
                    End If
                End If
            Next

            'Add junctions, reservoirs, and valves

            'QA - Check
            For i = 1 To JctObj.Length - 1
                JUNCTION = JctObj(i)
                If JUNCTION Is Nothing Then Continue For
                ' Only these JctType codes take this branch; every other type falls to the Else
                ' and becomes a plain junction. Codes in these ranges that match no case below
                ' (for example 2 or 12) get no node from this loop.
                If ((JUNCTION.JctType >= 2) And (JUNCTION.JctType <= 4)) Or ((JUNCTION.JctType >= 8) And (JUNCTION.JctType <= 10)) Or ((JUNCTION.JctType >= 12) And (JUNCTION.JctType <= 14)) Or ((JUNCTION.JctType >= 17) And (JUNCTION.JctType <= 19)) Or (JUNCTION.JctType >= 21) Then

                    'QA - Check - Xsite nodes exported as a normal junction
                    If (JUNCTION.JctType = 13) Or (JUNCTION.JctType = 14) Or (JUNCTION.JctType = 18) Or (JUNCTION.JctType = 19) Or (JUNCTION.JctType = 25) Or (JUNCTION.JctType = 27) Or (JUNCTION.JctType = 28) Then
                        ShowMsg("Export Error  - " & JUNCTION.Name & " is not supported by EPANET, will be exported as a standard junction." & vbCrLf)
                        ' The unsupported node keeps its number but is written with zero elevation
                        ' and zero demand.
                        EPA.AddJct(JUNCTION.Name, JUNCTION.Number, 0, 0, 0, "")
                    End If

                    'QA - Check - Moving bookends horizontally due to small pipes causing EPANET to increase diameter
                    Dim isVertical As Boolean
                    Dim isHorizontal As Boolean

                    If (JUNCTION.JctType = 8) Or (JUNCTION.JctType = 9) Or (JUNCTION.JctType = 10) Or (JUNCTION.JctType = 17) Or (JUNCTION.JctType = 21) Then
                        ' The comparison is exact floating-point equality with the last vertex of
                        ' the upstream pipe. An equal Y sets isVertical, an equal X sets
                        ' isHorizontal, and anything else clears both. With no upstream pipe
                        ' (index 0), the AndAlso short-circuits and both flags end up False.
                        If JUNCTION.GetUpstreamPipeIndex > 0 AndAlso JUNCTION.CenterY - PipeObj(JUNCTION.GetUpstreamPipeIndex).Ywksp(PipeObj(JUNCTION.GetUpstreamPipeIndex).NumVerticies - 1) = 0 Then
                            isVertical = True
                            isHorizontal = False
                        ElseIf JUNCTION.GetUpstreamPipeIndex > 0 AndAlso JUNCTION.CenterX - PipeObj(JUNCTION.GetUpstreamPipeIndex).Xwksp(PipeObj(JUNCTION.GetUpstreamPipeIndex).NumVerticies - 1) = 0 Then
                            isVertical = False
                            isHorizontal = True
                        Else
                            isVertical = False
                            isHorizontal = False
                        End If
                    End If

                    'Add a reservoir or junction
                    If JUNCTION.JctType = 3 Then
                        ' Type 3 passes JFlowKnown.Flow and type 4 passes JPresKnown.Pressure as
                        ' the reservoir value; both pass 0 as the last argument.
                        EPA.AddReservoir(JUNCTION.Number, JUNCTION.JFlowKnown.Flow, 0)
                    ElseIf JUNCTION.JctType = 4 Then
                        EPA.AddReservoir(JUNCTION.Number, JUNCTION.JPresKnown.Pressure, 0)
                    End If

                    'Add a pump or junction to export
                    If JUNCTION.JctType = 17 Then
                        'Export pump and its upstream/downstream bookends
                        AddUpstreamBookend(JUNCTION, isHorizontal, upBkendNum, EPA, Xmax, Ymax)

                        ' Only pumps given by a curve with a current configuration get a curve. The
                        ' curve ID comes from NumCurves, which tank volume curves share, so all
                        ' curves get distinct IDs "1", "2", ....
                        If JUNCTION.JPump.PumpType = PumpTypeEnum.PumpTypeCurve Then
                            ' A CurrentConfig of 0 means no pump configuration is selected. That
                            ' pump is written with an empty curve ID after a warning.
                            If JUNCTION.JPump.CurrentConfig <> 0 Then
                                answer = JUNCTION.JPump.CurrentConfig
                                pumpDataFileName = JUNCTION.JPump.PumpConfig(answer).RawDataFileName
                                NumCurves = NumCurves + 1
                                ' The curve's data comes from the raw data set named by the
                                ' configuration's RawDataFileName. Its ID is the running NumCurves
                                ' as text.
                                EPA.AddPumpCurveExport(ComponentData.RawDataManager.GetDataSetIndex(pumpDataFileName), CStr(NumCurves))

                                If JctObj(PipeObj(JUNCTION.GetDownstreamPipeIndex).DownstreamJctIndex).Name = "Bookend(downstream)" Then
                                    ' If the downstream pipe already ends at a bookend, the pump
                                    ' keeps its own number and links the existing end nodes.
                                    EPA.AddPump(JUNCTION.Number, JctObj(PipeObj(JUNCTION.GetUpstreamPipeIndex).UpstreamJctIndex).Number, JctObj(PipeObj(JUNCTION.GetDownstreamPipeIndex).DownstreamJctIndex).Number, CStr(NumCurves), "", "", "")
                                Else
                                    ' Otherwise a new link number is used, from the bookend just
                                    ' added to the one the downstream helper will add. For
                                    ' example, with upBkendNum at 50, the upstream bookend is 50
                                    ' and the counter becomes 51. The pump links 50 to 51, and
                                    ' AddDownstreamBookend then creates node 51 and moves the
                                    ' counter to 52.
                                    EPA.AddPump(downBkendNum, upBkendNum - 1, upBkendNum, CStr(NumCurves), "", "", "")
                                    downBkendNum = downBkendNum + 1
                                End If
                            Else
                                Name = "Caution: No pump curve given for pump " & JUNCTION.Number & "... Continuing export."
                                ShowMessage(Name, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
                                EPA.AddPump(downBkendNum, upBkendNum - 1, upBkendNum, "", "", "", "")
                                downBkendNum = downBkendNum + 1
                            End If
                        Else
                            ShowMsg("Export Error  - Fixed pump models are not supported by EPANET")
                            ' Fixed-type pumps still get both bookends around a plain junction,
                            ' because AddDownstreamBookend runs after this If.
                            EPA.AddJct(JUNCTION.Name, JUNCTION.Number, 0, 0, 0, "")
                        End If
                        AddDownstreamBookend(JUNCTION, isHorizontal, upBkendNum, EPA, Xmax, Ymax)
                    ElseIf JUNCTION.JctType = 8 Then
                        'Export manual valve and its upstream/downstream bookends
                        AddUpstreamBookend(JUNCTION, isHorizontal, upBkendNum, EPA, Xmax, Ymax)

                        ' The manual valve becomes a TCV sized from its upstream pipe, rounded to
                        ' 4 places. Its user loss value is the TCV setting.
                        Dim diameter = Math.Round(PipeObj(JUNCTION.GetUpstreamPipeIndex).ID * Convert_To_Feet(PipeObj(JUNCTION.GetUpstreamPipeIndex).IDUnits) * 12, 4)
                        Dim loss = JUNCTION.JValve.LossValueUser

                        If JctObj(PipeObj(JUNCTION.GetDownstreamPipeIndex).DownstreamJctIndex).Name = "Bookend(downstream)" Then
                            EPA.AddValve(JUNCTION.Number, JctObj(PipeObj(JUNCTION.GetUpstreamPipeIndex).UpstreamJctIndex).Number, JctObj(PipeObj(JUNCTION.GetDownstreamPipeIndex).DownstreamJctIndex).Number, diameter, loss, EPA_ValveTypes.TCV, "", "", "")
                        Else
                            ' This uses the same numbering as the pump case: a new link from
                            ' upBkendNum - 1 to upBkendNum, with downBkendNum consumed.
                            EPA.AddValve(downBkendNum, upBkendNum - 1, upBkendNum, diameter, loss, EPA_ValveTypes.TCV, "", "", "")
                            downBkendNum = downBkendNum + 1
                        End If
                        AddDownstreamBookend(JUNCTION, isHorizontal, upBkendNum, EPA, Xmax, Ymax)
                    ElseIf JUNCTION.JctType = 9 Then
                        'Export control valve and its upstream/downstream bookends
                        Dim valveType As EPA_ValveTypes
                        ' ValveType 0, 1 and 2 map to PRV, PSV and FCV.
                        Select Case JUNCTION.JControlValve.ValveType
                            Case 0
                                valveType = EPA_ValveTypes.PRV
                            Case 1
                                valveType = EPA_ValveTypes.PSV
                            Case 2
                                valveType = EPA_ValveTypes.FCV
                            Case 3
                                ShowMsg("Export Error  - Constant Pressure Drop Valve is not supported by EPANET")
                                EPA.AddJct(JUNCTION.Name, JUNCTION.Number, 0, 0, 0, "")
                                ' Continue For skips the bookends and the valve, so a constant
                                ' pressure drop valve leaves only a plain junction.
                                Continue For
                        End Select

                        AddUpstreamBookend(JUNCTION, isHorizontal, upBkendNum, EPA, Xmax, Ymax)

                        ' Control, check and relief valves round the diameter to 2 places, unlike
                        ' the 4 places used for pipes and manual valves.
                        Dim diameter = Math.Round(PipeObj(JUNCTION.GetUpstreamPipeIndex).ID * Convert_To_Feet(PipeObj(JUNCTION.GetUpstreamPipeIndex).IDUnits) * 12, 2)
                        Dim loss = JUNCTION.JControlValve.ControlValue

                        If JctObj(PipeObj(JUNCTION.GetDownstreamPipeIndex).DownstreamJctIndex).Name = "Bookend(downstream)" Then
                            EPA.AddValve(JUNCTION.Number, JctObj(PipeObj(JUNCTION.GetUpstreamPipeIndex).UpstreamJctIndex).Number, JctObj(PipeObj(JUNCTION.GetDownstreamPipeIndex).DownstreamJctIndex).Number, diameter, loss, valveType, "", "", "")
                        Else
                            EPA.AddValve(downBkendNum, upBkendNum - 1, upBkendNum, diameter, loss, valveType, "", "", "")
                            downBkendNum = downBkendNum + 1
                        End If
                        AddDownstreamBookend(JUNCTION, isHorizontal, upBkendNum, EPA, Xmax, Ymax)
                    ElseIf JUNCTION.JctType = 10 Then
                        'Export check valve and its upstream/downstream bookends
                        AddUpstreamBookend(JUNCTION, isHorizontal, upBkendNum, EPA, Xmax, Ymax)

                        Dim diameter As Double = Math.Round(PipeObj(JUNCTION.GetUpstreamPipeIndex).ID * Convert_To_Feet(PipeObj(JUNCTION.GetUpstreamPipeIndex).IDUnits) * 12, 2)
                        ' The check valve takes its roughness from the upstream pipe, using the
                        ' same unit rule as ordinary pipes.
                        Dim roughness As Double = EPARoughness(PipeObj(JUNCTION.GetUpstreamPipeIndex))
                        Dim loss As Double = JUNCTION.JCheckValve.LossValueUser

                        If JctObj(PipeObj(JUNCTION.GetDownstreamPipeIndex).DownstreamJctIndex).Name = "Bookend(downstream)" Then
                            ' A check valve is written as a 1-unit pipe with CV status, not as a
                            ' valve. It is always numbered from downBkendNum, so the counter
                            ' advances in both branches.
                            EPA.AddPipe(downBkendNum, JctObj(PipeObj(JUNCTION.GetUpstreamPipeIndex).UpstreamJctIndex).Number, JctObj(PipeObj(JUNCTION.GetDownstreamPipeIndex).DownstreamJctIndex).Number, 1, diameter, roughness, loss, EPA_PipeStatus.CV, False, False, "", "", "", "")
                        Else
                            EPA.AddPipe(downBkendNum, upBkendNum - 1, upBkendNum, 1, diameter, roughness, loss, EPA_PipeStatus.CV, False, False, "", "", "", "")
                        End If
                        downBkendNum = downBkendNum + 1
                        AddDownstreamBookend(JUNCTION, isHorizontal, upBkendNum, EPA, Xmax, Ymax)
                    ElseIf JUNCTION.JctType = 21 Then
                        'Export pressure relief valve and its upstream/downstream bookends
                        AddUpstreamBookend(JUNCTION, isHorizontal, upBkendNum, EPA, Xmax, Ymax)

                        Dim diameter = Math.Round(PipeObj(JUNCTION.GetUpstreamPipeIndex).ID * Convert_To_Feet(PipeObj(JUNCTION.GetUpstreamPipeIndex).IDUnits) * 12, 2)
                        ' The relief valve's crack pressure becomes the PRV setting.
                        Dim loss = JUNCTION.JReliefValve.CrackPressure

                        If JctObj(PipeObj(JUNCTION.GetDownstreamPipeIndex).DownstreamJctIndex).Name = "Bookend(downstream)" Then
                            EPA.AddValve(JUNCTION.Number, JctObj(PipeObj(JUNCTION.GetUpstreamPipeIndex).UpstreamJctIndex).Number, JctObj(PipeObj(JUNCTION.GetDownstreamPipeIndex).DownstreamJctIndex).Number, diameter, loss, EPA_ValveTypes.PRV, "", "", "")
                        Else
                            EPA.AddValve(downBkendNum, upBkendNum - 1, upBkendNum, diameter, loss, EPA_ValveTypes.PRV, "", "", "")
                            downBkendNum = downBkendNum + 1
                        End If
                        AddDownstreamBookend(JUNCTION, isHorizontal, upBkendNum, EPA, Xmax, Ymax)
                    End If
                    Continue For
                    'Add all other junction types
                Else
                    If Not JUNCTION Is Nothing Then
                        If JUNCTION.JBranch Is Nothing Then
                            ' The elevation is converted to feet and rounded to 2 places. Demand
                            ' is the branch's BoundaryFlow only when a JBranch object exists;
                            ' otherwise it is 0.
                            EPA.AddJct(JUNCTION.Name, JUNCTION.Number, Math.Round(JUNCTION.Elevation * Convert_To_Feet(JUNCTION.ElevationUnits), 2), 0, 0, "")
                        Else
                            EPA.AddJct(JUNCTION.Name, JUNCTION.Number, Math.Round(JUNCTION.Elevation * Convert_To_Feet(JUNCTION.ElevationUnits), 2), JUNCTION.JBranch.BoundaryFlow, 0, "")
                        End If
                    End If
                End If
            Next

            'Add reservoirs
            For i = 1 To JctObj.Length - 1
                JUNCTION = JctObj(i)
                If JUNCTION Is Nothing Then Continue For
                If Not JUNCTION.JTank Is Nothing Then
                    If JUNCTION.JTank.TankType = TankTypes.RESERVOIR Then
                        ' The tank's surface pressure is converted to feet of water, the head
                        ' EPANET expects for a reservoir, and rounded to 2 places.
                        Dim head = Math.Round(ConvertPressure(JUNCTION.JTank.SurfacePressure, JUNCTION.JTank.SurfacePressureUnits, "ft. H2O std.", -1), 2)
                        EPA.AddReservoir(JUNCTION.Number, head, 0)
                    End If
                End If
            Next

            'Add tanks
            For i = 1 To JctObj.Length - 1
                JUNCTION = JctObj(i)
                If JUNCTION Is Nothing Then Continue For
                If Not JUNCTION.JTank Is Nothing Then
                    If Not JUNCTION.JTank.TankType = TankTypes.RESERVOIR Then
                        ' When UseTankVolumeData is 1, the tank gets a volume curve. It shares the
                        ' NumCurves counter with pump curves, so curve IDs stay distinct across
                        ' both kinds.
                        If JUNCTION.JTank.UseTankVolumeData = 1 Then
                            'Using tank data for a curve
                            Dim rds As CRawDataSet = JUNCTION.JTank.TankVolumeData

                            NumCurves = NumCurves + 1
                            EPA.AddVolCurveExport(rds, CStr(NumCurves))

                            ' minLevel is the tank's bottom elevation in feet.
                            Dim minLevel = Math.Round(JUNCTION.JTank.TankElevationBottom * Convert_To_Feet(JUNCTION.JTank.TankElevationBottomUnits), 2)
                            Dim initLevel As Double
                            ' With a head above the datum, the bottom elevation is subtracted to
                            ' give a level measured from the tank bottom. For example, a liquid
                            ' elevation of 120 ft over a bottom of 100 ft gives 20.
                            If JUNCTION.JTank.LiquidSurfaceType = LiquidSurfaceTypes.HEAD_ABOVE_ELEVATION_DATUM Then
                                initLevel = Math.Round(JUNCTION.JTank.LiquidElevation * Convert_To_Feet(JUNCTION.JTank.LiquidElevationUnits) - JUNCTION.JTank.TankElevationBottom * Convert_To_Feet(JUNCTION.JTank.TankElevationBottomUnits), 2)
                            Else
                                initLevel = Math.Round(JUNCTION.JTank.LiquidElevation * Convert_To_Feet(JUNCTION.JTank.LiquidElevationUnits), 2)
                            End If
                            Dim maxLevel = Math.Round(JUNCTION.JTank.TankHeight * Convert_To_Feet(JUNCTION.JTank.TankHeightUnits), 2)
                            ' This is the diameter of a circle with the tank's area, sqrt(4A/π).
                            ' For example, 78.54 sq ft gives 10.0 ft.
                            Dim ave_diameter As Double = Sqrt(4 * JUNCTION.JTank.TankArea * Convert_To_Feet_Squared(JUNCTION.JTank.TankAreaUnits) / 3.1415927)
                            Dim diameter As Double = Math.Round(ave_diameter, 2)

                            EPA.AddTank(JUNCTION.Number, minLevel, initLevel, 0, maxLevel, diameter, 0, CStr(NumCurves))
                        Else
                            'Using tank area data
                            Dim minLevel = Math.Round(JUNCTION.JTank.TankElevationBottom * Convert_To_Feet(JUNCTION.JTank.TankElevationBottomUnits), 2)
                            Dim initLevel As Double
                            If JUNCTION.JTank.LiquidSurfaceType = LiquidSurfaceTypes.HEAD_ABOVE_ELEVATION_DATUM Then
                                initLevel = Math.Round(JUNCTION.JTank.LiquidElevation * Convert_To_Feet(JUNCTION.JTank.LiquidElevationUnits) - JUNCTION.JTank.TankElevationBottom * Convert_To_Feet(JUNCTION.JTank.TankElevationBottomUnits), 2)
                            Else
                                initLevel = Math.Round(JUNCTION.JTank.LiquidElevation * Convert_To_Feet(JUNCTION.JTank.LiquidElevationUnits), 2)
                            End If
                            Dim maxLevel = Math.Round(JUNCTION.JTank.TankHeight * Convert_To_Feet(JUNCTION.JTank.TankHeightUnits), 2)

                            Dim ave_diameter As Double = Sqrt(4 * JUNCTION.JTank.TankArea * Convert_To_Feet_Squared(JUNCTION.JTank.TankAreaUnits) / 3.1415927)
                            Dim diameter As Double = Math.Round(ave_diameter, 2)


                            ' This branch matches the one above except that no curve is created,
                            ' so the curve ID is empty.
                            EPA.AddTank(JUNCTION.Number, minLevel, initLevel, 0, maxLevel, diameter, 0, "")
                        End If
                    End If
                End If
            Next

            'Add junction coordinates
            For i = 1 To JctObj.Length - 1
                JUNCTION = JctObj(i)
                If Not JUNCTION Is Nothing Then
                    ' Screen Y grows downward, so Y is negated after centring. For example, with
                    ' Xmax 1000 and Ymax 800, a centre of (100, 200) is written as (-400, 200).
                    ' Bookend nodes got their coordinates when they were added.
                    EPA.AddCoord(JUNCTION.Number, JUNCTION.CenterX - Xmax / 2, -JUNCTION.CenterY + Ymax / 2, "")
                End If
            Next

            'Add demands to junctions and emitters
            For i = 1 To JctObj.Length - 1
                JUNCTION = JctObj(i)
                If JUNCTION Is Nothing Then Continue For
                Dim DemandVal As Double

                ' Only type 16 (spray) nodes produce output in this loop; type 12 is skipped
                ' outright.
                If JUNCTION.JctType = 12 Then
                    Continue For
                ElseIf JUNCTION.JctType = 16 Then
                    ' For LossType 0 and LossType 1, the spray's LossValue is written unchanged as
                    ' the emitter coefficient, whatever its pressure units.
                    If JUNCTION.JSpray.LossType = 0 Then ' CdA
                        DemandVal = JUNCTION.JSpray.LossValue
                        EPA.AddEmitter(JUNCTION.Number, DemandVal)

                    ElseIf JUNCTION.JSpray.LossType = 1 Then ' sprinkler K
                        If JUNCTION.JSpray.PressureUnits = "psid" Then
                            DemandVal = JUNCTION.JSpray.LossValue
                        Else
                            DemandVal = JUNCTION.JSpray.LossValue
                        End If

                        EPA.AddEmitter(JUNCTION.Number, DemandVal)
                    Else
                        ShowMsg("Export Error  - Variable pressure emitters are not supported by EPANET")

                        'make junction a normal node to stay on system
                        EPA.AddJct(JUNCTION.Name, JUNCTION.Number, 0, 0, 0, "")
                    End If
                End If
            Next

            ' TempCount is reused as the first time setting, written as the text "0".
            TempCount = 0

            'Add times, options, and curves
            EPA.SetTimeInfo(TempCount.ToString(), "1:00", "0:05", "1:00", "0:00", "1:00", "0:00", "12 am", "None")
            ' The flow units are written as GPM, and the headloss formula chosen from the
            ' roughness counts is passed in here.
            EPA.SetOptions("GPM", frictionModel, 1, 1, 40, 0.001, 2, 10, 0, "Continue 10", 1, 1, 0.5, "None mg/L", 1, 0.01)

            'Print everything to a file
            EPA.PrintExportFile(file)

            'Alert the user
            If String.IsNullOrEmpty(Errortext) Then
                Name = "The export was successful."
                ShowMessage(Name, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
            Else
                Name = "There were errors during the export: " & Environment.NewLine & Environment.NewLine & Errortext
                ShowMessage(Name, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
            End If
        Catch ex As Exception
            ShowMessage(ex, Me, "")
            ' This appends the error line to the file that BTN_Export_Click opened and will close.
            Print(file, vbCrLf & "EPANET Export encountered an error.")
        End Try

    End Sub

    ''' <summary>
    ''' Absolute roughness is a length and is written in millifeet, the unit EPANET reads for D-W
    ''' in US units. A Hazen-Williams coefficient has no unit and is passed unchanged.
    ''' </summary>
    Private Function EPARoughness(ByVal Pipe As CPipe) As Double
        ' For example, an absolute roughness that converts to 0.00015 ft is written as 0.15,
        ' rounded to 4 places.
        If Pipe.RoughnessType = frictionModels.frictionAbsolute Then
            Return Math.Round(Pipe.Roughness * Convert_To_Feet(Pipe.RoughnessUnits) * 1000, 4)
        End If
        Return Pipe.Roughness
    End Function
#End Region
#Region "Protected Subroutines And Functions"
    ''' <summary>
    ''' Whether the bookend goes above or to the left of the junction depends on isVertical.
    ''' nextBookendNumber is ByRef, so the caller's counter moves past every node this helper adds.
    ''' </summary>
    Friend Sub AddUpstreamBookend(ByVal JUNCTION As CJctCommon, ByVal isVertical As Boolean, ByRef nextBookendNumber As Integer, ByVal export As EPA_Info, ByVal Xmax As Double, ByVal Ymax As Double)
        'Description: Adds a upstream bookend before a junction. Used for adding the upstream bookend to a pump, valve or control value
        'Arguments: export:     EPA_Info object to add bookend to
        '           JUNCTION:   CJctCommon object that bookend will be added in front of
        '           nextBookendNumber:  number for the next bookend junction, incremented when a bookend is added

        'If JUNCTION does not have an upstream pipe OR the upstream pipe is not a bookend, add a bookend junction
        If JUNCTION.GetUpstreamPipeIndex = 0 OrElse JctObj(PipeObj(JUNCTION.GetUpstreamPipeIndex).UpstreamJctIndex).Name <> "Bookend(upstream)" Then
            ' The bookend takes the elevation of the junction it guards.
            export.AddJct("Bookend(upstream)", nextBookendNumber, Math.Round(JUNCTION.Elevation * Convert_To_Feet(JUNCTION.ElevationUnits), 2), 0, 0, "")
            nextBookendNumber = nextBookendNumber + 1

            'add the coordinates
            If isVertical Then
                ' The bookend is placed 32 units above the junction's centre on screen; without
                ' the flag it is placed 32 units to the left. The same centring and Y flip as
                ' other coordinates then applies.
                export.AddCoord(nextBookendNumber - 1, JUNCTION.CenterX - Xmax / 2, -1 * (JUNCTION.CenterY - 32) + Ymax / 2, "")
            Else
                export.AddCoord(nextBookendNumber - 1, JUNCTION.CenterX - 32 - Xmax / 2, -1 * JUNCTION.CenterY + Ymax / 2, "")
            End If

            'QA - Check - Update the downstream node for the upstream pipe
            If JUNCTION.GetUpstreamPipeIndex > 0 Then export.CorrectDownstreamNode(JUNCTION.GetUpstreamPipeIndex)
        End If
    End Sub
    ''' <summary>
    ''' This mirrors AddUpstreamBookend on the downstream side: the bookend goes 32 units below or
    ''' to the right, and the downstream pipe's start node is corrected.
    ''' </summary>
    Friend Sub AddDownstreamBookend(ByVal JUNCTION As CJctCommon, ByVal isVertical As Boolean, ByRef nextBookendNumber As Integer, ByVal export As EPA_Info, ByVal Xmax As Double, ByVal Ymax As Double)
        'Description: Adds a downstream bookend after a junction. Used for adding the downstream bookend to a pump, valve or control value
        '   Arguments: export:     EPA_Info object to add bookend to
        '           JUNCTION:   CJctCommon object that bookend will be added after
        '           nextBookendNumber:  number for the next bookend junction, incremented when a bookend is added

        'If JUNCTION does not have an downstream pipe OR the downstream pipe is not a bookend, add a bookend junction
        If JUNCTION.GetDownstreamPipeIndex = 0 OrElse JctObj(PipeObj(JUNCTION.GetDownstreamPipeIndex).DownstreamJctIndex).Name <> "Bookend(downstream)" Then
            export.AddJct("Bookend(downstream)", nextBookendNumber, Math.Round(JUNCTION.Elevation * Convert_To_Feet(JUNCTION.ElevationUnits), 2), 0, 0, "")
            nextBookendNumber = nextBookendNumber + 1

            'Add the coordinates
            If isVertical Then
                ' Adding 32 to CenterY before the flip places the bookend below the junction in
                ' EPANET's upward-Y space. For example, a centre Y of 200 with Ymax 800 gives 168.
                export.AddCoord(nextBookendNumber - 1, JUNCTION.CenterX - Xmax / 2, -1 * (JUNCTION.CenterY + 32) + Ymax / 2, "")
            Else
                export.AddCoord(nextBookendNumber - 1, JUNCTION.CenterX + 32 - Xmax / 2, -1 * JUNCTION.CenterY + Ymax / 2, "")
            End If

            'QA - Check - Update the upstream node for the downstream pipe
            If JUNCTION.GetDownstreamPipeIndex > 0 Then export.CorrectUpstreamNode(JUNCTION.GetDownstreamPipeIndex)
        End If
    End Sub

#End Region
End Class
