' Supports the graph form's transient-output and pump-versus-speed tabs. The transient helpers
' fill the type combo with only the component kinds present in the model, then fill the object
' checklist for the chosen kind. They also back up and restore its check marks through a shared
' 1-based array and count. The pump helpers test whether the checked pumps qualify for a shared
' composite curve and whether efficiency data exists. CreateCompositePumpCurve steps pressure down
' from the highest shutoff value, finds each pump's flow at every step, and stores total flow,
' head and each pump's flow share in CompositePumpCurveData or CompositePumpCurveDataMod,
' appending a text trace when not in EXE mode.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports EPASWMM
Imports C1.Win.C1Chart
Imports Northwoods.Go
Imports System.Drawing.Imaging
Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form


#Region "TransientSheet"

    ''' <summary>
    ''' Counts plot points along a path: each pipe contributes its NumCompSections plus one, so
    ''' pipes with 0 and 3 sections give 1 + 4 = 5. PipeArray is read from index 1 to
    ''' NumPipesOnPath, each entry a tag converted through PipeIndexFromTag; zero pipes returns 0.
    ''' </summary>
    Private Function GetNumPointsInFlowPath(ByRef NumPipesOnPath As Integer, _
                                            ByRef PipeArray() As Integer) As Integer

        Dim j, NumPipesInPathWithCompSplits As Integer, PipeIndex As Integer

        GetNumPointsInFlowPath = 0

        NumPipesInPathWithCompSplits = 0
        For j = 1 To NumPipesOnPath
            PipeIndex = PipeIndexFromTag(PipeArray(j))
            NumPipesInPathWithCompSplits = NumPipesInPathWithCompSplits + PipeObj(PipeIndex).NumCompSections + 1
        Next j
        GetNumPointsInFlowPath = NumPipesInPathWithCompSplits
    End Function

    ''' <summary>
    ''' With Option Compare Text the match ignores case, so "point" also yields 1; any text other
    ''' than the two names leaves the default 0, the same result as "Difference".
    ''' </summary>
    Private Function GetNodeTypeIndex(ByRef NodeText As String) As Integer
        Dim TransientNodeType As Integer

        If NodeText = "Difference" Then
            TransientNodeType = 0
        ElseIf NodeText = "Point" Then
            TransientNodeType = 1
        End If

        GetNodeTypeIndex = TransientNodeType

    End Function

    ''' <summary>
    ''' Inverse of GetNodeTypeIndex for 0 and 1; any other value leaves the string unset, so Nothing
    ''' is returned.
    ''' </summary>
    Private Function GetNodeTypeText(ByRef NodeType As Integer) As String
        Dim TransientNodeType As String

        Select Case NodeType
            Case 0
                TransientNodeType = "Difference"
            Case 1
                TransientNodeType = "Point"
        End Select

        GetNodeTypeText = TransientNodeType

    End Function


    Private Sub Show_TransientGradelineOnPath(ByRef ErrorFlag As Boolean, Optional ByRef CalcNumPlotsOnly As Boolean = False)


    End Sub

    ''' <summary>
    ''' Fills cmb_XTSTypes with display names keyed by transient object type; the entries are added
    ''' between BindStart and BindEnd, and the selection is set only after BindEnd.
    ''' </summary>
    Private Sub LoadTransientTypes()

        With cmb_XTSTypes

            .BindStart()
            .AFTList.Clear()
            .AFTListAdd("Pipes", objtypesEnum.objtypePipeTransient)
            .AFTListAdd("Junctions (General)", objtypesEnum.objtypeJctTransient)
            'only show pumps if there is at least one pump in the system
            If NumberOfComponentTypes(JunctionTypeEnum.PUMP) > 0 Then
                .AFTListAdd("Pumps", objtypesEnum.objtypePumpTransient) '2007.05.22
            End If
            'valves include check valves; only add to box if they exist
            If NumberOfComponentTypes(JunctionTypeEnum.VALVE) + NumberOfComponentTypes(JunctionTypeEnum.CONTROL_VALVE) + NumberOfComponentTypes(JunctionTypeEnum.RELIEF_VALVE) + NumberOfComponentTypes(JunctionTypeEnum.THREE_WAY_VALVE) + NumberOfComponentTypes(JunctionTypeEnum.CHECK_VALVE) > 0 Then
                .AFTListAdd("Valves", objtypesEnum.objtypeValveTransient)
            End If
            If NumberOfComponentTypes(JunctionTypeEnum.HEAT_EXCH) > 0 Then
                .AFTListAdd("Heat Exchangers", objtypesEnum.objtypeHexTransient)
            End If
            'only show reservoirs if at least one exists
            If NumberOfComponentTypes(JunctionTypeEnum.TANK) > 0 Then
                .AFTListAdd("Reservoir", objtypesEnum.objtypeTankTransient)
            End If
            .BindEnd()
            ' Pipes and general junctions are always listed, so the pipe entry always exists to be
            ' selected (once the list is bound). Other kinds appear only when the model holds at
            ' least one of them.
            .SelectedIndex = cmb_XTSTypes.AFTListGetIndex(objtypesEnum.objtypePipeTransient)
        End With

    End Sub

    ''' <summary>
    ''' Reloads chklst_XTSObjects for the kind held as the value of the selected combo entry; a
    ''' negative value returns without touching the list.
    ''' </summary>
    Private Sub LoadTransientObjects()

        Dim TransientObjType As objtypesEnum

        TransientObjType = cmb_XTSTypes.Items.Item(cmb_XTSTypes.SelectedIndex).Value

        If TransientObjType < 0 Then
            Exit Sub
        End If

        '2007.05.22
        Select Case TransientObjType
            Case objtypesEnum.objtypePipeTransient
                LoadPipesIntoList(chklst_XTSObjects, False, True, False)
            Case objtypesEnum.objtypeJctTransient
                LoadJctsIntoList(chklst_XTSObjects, 0, False, 0, True, False, True, True)
            Case objtypesEnum.objtypePumpTransient
                LoadJctsIntoList(chklst_XTSObjects, JunctionTypeEnum.PUMP, False, 0, True, False, True, False)
            Case objtypesEnum.objtypeValveTransient
                ' All five valve kinds (those whose transient output is kept as valve output) go
                ' into the same list. Only this first call passes True in the seventh argument, as
                ' the single-kind cases do.
                LoadJctsIntoList(chklst_XTSObjects, JunctionTypeEnum.VALVE, False, 0, True, False, True, False)
                LoadJctsIntoList(chklst_XTSObjects, JunctionTypeEnum.CONTROL_VALVE, False, 0, True, False, False, False)
                LoadJctsIntoList(chklst_XTSObjects, JunctionTypeEnum.RELIEF_VALVE, False, 0, True, False, False, False)
                LoadJctsIntoList(chklst_XTSObjects, JunctionTypeEnum.THREE_WAY_VALVE, False, 0, True, False, False, False)
                LoadJctsIntoList(chklst_XTSObjects, JunctionTypeEnum.CHECK_VALVE, False, 0, True, False, False, False)
            Case objtypesEnum.objtypeHexTransient
                LoadJctsIntoList(chklst_XTSObjects, JunctionTypeEnum.HEAT_EXCH, False, 0, True, False, True, False)
            Case objtypesEnum.objtypeTankTransient
                LoadJctsIntoList(chklst_XTSObjects, JunctionTypeEnum.TANK, False, 0, True, False, True, False)

            ' An unknown kind is only logged and the list is left as it was.
            Case Else
                WriteLog()

        End Select

    End Sub

    ''' <summary>
    ''' Gives the plural label for a transient type. Labels differ from the combo entries
    ''' ("Junctions" against "Junctions (General)", "Reservoirs" against "Reservoir"), so they don't
    ''' match combo items by text. An unknown type is logged and returns Nothing.
    ''' </summary>
    Private Function GetObjectTypeText(ByRef ObjType As objtypesEnum) As String
        Dim ObjText As String

        'two different lists are used so that name for different components can be same for nodes (junctions) and links (pipes)
        Select Case ObjType

            Case objtypesEnum.objtypePipeTransient
                ObjText = "Pipes"
            Case objtypesEnum.objtypeJctTransient
                ObjText = "Junctions"
            Case objtypesEnum.objtypePumpTransient
                ObjText = "Pumps"
            Case objtypesEnum.objtypeValveTransient
                ObjText = "Valves"
            Case objtypesEnum.objtypeHexTransient
                ObjText = "Heat Exchangers"
            Case objtypesEnum.objtypeTankTransient
                ObjText = "Reservoirs"
            Case Else
                WriteLog()

        End Select

        GetObjectTypeText = ObjText

    End Function

    ''' <summary>
    ''' Copies each check mark into BackUpTransientListSelectionStatus, list index i going to
    ''' element i + 1, so element 0 stays unused. An empty list leaves the previous backup and count
    ''' untouched.
    ''' </summary>
    Private Sub MakeBackUpTransientListSelectionStatus()

        Dim i As Integer

        With Me.chklst_XTSObjects
            If .Items.Count = 0 Then

            Else
                NumBackUpTransientListSelectionStatus = .Items.Count
                ' ReDim without Preserve discards the earlier backup before the copy.
                ReDim BackUpTransientListSelectionStatus(NumBackUpTransientListSelectionStatus)
                For i = 0 To .Items.Count - 1
                    BackUpTransientListSelectionStatus(i + 1) = .GetItemChecked(i)
                Next i
            End If
        End With

    End Sub


    ''' <summary>
    ''' Resets the backup to MaxAllowedJcts entries, all False after the ReDim, so a later restore
    ''' unchecks up to that many items.
    ''' </summary>
    Private Sub ClearBackUpTransientListSelectionStatus()

        NumBackUpTransientListSelectionStatus = MaxAllowedJcts
        ReDim BackUpTransientListSelectionStatus(NumBackUpTransientListSelectionStatus)

    End Sub

    ''' <summary>
    ''' Reapplies the backup by position, not by object, so it only matches when the list holds the
    ''' same items in the same order. Items past the stored count keep their current state; a
    ''' 10-item list with a count of 6 restores items 0 to 5.
    ''' </summary>
    Public Sub SelectBackUpTransientListSelectionStatus()

        Dim i As Integer

        With Me.chklst_XTSObjects
            If .Items.Count = 0 Then

            Else
                For i = 0 To .Items.Count - 1
                    If i + 1 > NumBackUpTransientListSelectionStatus Then
                        Exit Sub
                    End If
                    .SetItemChecked(i, BackUpTransientListSelectionStatus(i + 1))
                Next i
            End If
        End With

    End Sub

#End Region

#Region "Pump vs Speed"


    ''' <summary>
    ''' Setting the flag while DirtyActive is also True clears the selected node in the main
    ''' window's graph list; any other set only stores the value.
    ''' </summary>
    Private Property DirtySet() As Boolean
        Get
            DirtySet = mvarDirtySet
        End Get
        Set(ByVal Value As Boolean)

            mvarDirtySet = Value

            'only show save name if Dirty flag set
            If mvarDirtySet And DirtyActive Then
                FORMMDI.GraphList.lst_Current.SelectedNode = Nothing
            End If
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Checks if all single speed centrifugal pump inside a pump station are identical to within a tolerance. This 
    ''' is used to determine whether a composite pump with no speed dimension should be created for a pump station
    ''' that has at least two pumps with variable speed curves.
    ''' </summary>
    ''' <returns>True if the pumps at a station are identical, false otherwise</returns>
    ''' <remarks>This check is not done if EnableMisaVoFeatures is set to true.</remarks>
    Private Function CheckPumpCurvesIdentical() As Boolean

        ' Returning Nothing from a Boolean function gives False.
        If EnableMisaVoFeatures Then Return Nothing

        'use this to determine if pump curves are identical,
        'otherwise, need to have two speed dimensions

        Dim NumPumpsInCurve, n, i, PipeNum As Integer
        Dim JunctionPumpIndex() As Integer
        Dim AvgFlow As Double, CountFlow As Double

        '2007.08.29
        NumPumpsInCurve = chklst_PvSMultiplePumps.CheckedItems.Count

        ' Zero checked pumps fail. One checked pump passes when it qualifies, since there is
        ' nothing to compare it with. A pump qualifies only when PumpType is 0 and CurrentConfig
        ' is not 0.
        Select Case NumPumpsInCurve
            Case 0
                CheckPumpCurvesIdentical = False
                Exit Function
            Case 1
                CheckPumpCurvesIdentical = True

                ReDim JunctionPumpIndex(NumPumpsInCurve)
                n = 0
                With chklst_PvSMultiplePumps
                    For Each CurrentSelection As AFTListItem In .CheckedItems
                        n = n + 1
                        JunctionPumpIndex(n) = JctIndexFromTag(CurrentSelection.Value)
                        With JctObj(JunctionPumpIndex(n)).JPump
                            If .PumpType <> 0 Or .CurrentConfig = 0 Then
                                CheckPumpCurvesIdentical = False
                                Exit Function
                            End If
                        End With
                    Next CurrentSelection
                End With

            Case Else
                ReDim JunctionPumpIndex(NumPumpsInCurve)
                n = 0
                With chklst_PvSMultiplePumps
                    ' Pumps are gathered in list order into a 1-based index array; the first one
                    ' that doesn't qualify ends the check with False.
                    For i = 0 To .Items.Count - 1
                        If .GetItemChecked(i) Then
                            n = n + 1
                            JunctionPumpIndex(n) = JctIndexFromTag(chklst_PvSMultiplePumps.Items(i).Value)
                            If JctObj(JunctionPumpIndex(n)).JPump.PumpType <> 0 Or JctObj(JunctionPumpIndex(n)).JPump.CurrentConfig = 0 Then
                                CheckPumpCurvesIdentical = False
                                Exit Function
                            End If
                        End If
                    Next i
                End With

                ' The comparison flow is the mean output flow of each pump's first connected pipe,
                ' with the sign of the stored pipe index dropped; flows of 100, 120 and 140 give
                ' 120.
                CountFlow = 0
                For i = 1 To NumPumpsInCurve
                    PipeNum = Abs(JctObj(JunctionPumpIndex(i)).PipeIndex(1))
                    CountFlow = CountFlow + PipeObj(PipeNum).OutputFlowPipe
                Next i
                AvgFlow = CountFlow / NumPumpsInCurve

                CheckPumpCurvesIdentical = True
                ' Each pump is compared only with the one before it, so a single differing
                ' neighbour pair gives False and stops the loop.
                For i = 2 To NumPumpsInCurve
                    If Not PumpConfigurationHeadDataAreSame(JunctionPumpIndex(i), JunctionPumpIndex(i - 1), AvgFlow, 12) Then
                        CheckPumpCurvesIdentical = False
                        Exit For
                    End If
                Next i
        End Select

    End Function

    ''' <summary>
    ''' Builds the composite curve of pumps sharing a common pressure rise. PumpJctIndex, Speed and
    ''' the two factor arrays are 1-based per pump. Fewer than two pumps are logged and rejected. A
    ''' point count under 5 is raised to 5, which the ByRef argument passes back to the caller.
    ''' </summary>
    Private Sub CreateCompositePumpCurve(ByRef PumpJctIndex() As Integer, _
                                         ByRef NumPumpsInCurve As Integer, _
                                         ByRef Speed() As Single, _
                                         ByRef FactorDPFromPSID() As Single, _
                                         ByRef FactorFlowToMDot() As Single, _
                                         ByRef ErrFlag As Boolean, _
                                         Optional ByRef LocalNumPointsInCompositePumpCurve As Integer = 200, _
                                         Optional ByVal ShowCorrectedCurves As Boolean = False, _
                                         Optional ByRef HToP() As Single = Nothing)

        Dim GraphTitle As String
        Dim PumpStationIdx(NumPumpsInCurve) As Integer
        Dim ExplanationStringOnly As Boolean = False
        Dim ExplanationString As String, dPSpacing, dPStep As Single
        Dim PumpNum, JctIndex, i, NumDPSteps As Integer
        Dim LocalQMatrix(,) As Single, LocalQModMatrix(,) As Single
        Dim QTot(), QTotMod() As Single
        Dim j As Integer
        Dim ShutoffDelP() As Single

        ' Outside EXE mode every stage appends its numbers to CurveExplanationString as a text
        ' trace; in EXE mode no trace is built.
        If Not EXE_Mode Then ExplanationStringOnly = True

        ' Both data sets are renewed before the pump-count check, so even an early exit leaves
        ' fresh empty sets. Group 1 holds the combined curve and group n + 1 holds pump n's flow
        ' share.
        CompositePumpCurveData = New CRawDataSet
        CompositePumpCurveData.ResetNumYGroups(NumPumpsInCurve + 1)

        If (ShowCorrectedCurves) Then
            CompositePumpCurveDataMod = New CRawDataSet
            CompositePumpCurveDataMod.ResetNumYGroups(NumPumpsInCurve + 1)
        End If

        GraphTitle = ""

        If NumPumpsInCurve <= 1 Then
            WriteLog()
            Exit Sub
        End If

        If LocalNumPointsInCompositePumpCurve < 5 Then LocalNumPointsInCompositePumpCurve = 5
        NumDPSteps = LocalNumPointsInCompositePumpCurve
        ReDim QTot(NumDPSteps), QTotMod(NumDPSteps), LocalQMatrix(NumPumpsInCurve, NumDPSteps), LocalQModMatrix(NumPumpsInCurve, NumDPSteps), ShutoffDelP(NumPumpsInCurve)

        If ExplanationStringOnly Then
            CurveExplanationString = CurveExplanationString & vbCrLf
            If Not ShowCorrectedCurves Then ExplanationString = "*** Creating Composite Pump Curve ***" Else _
            ExplanationString = "*** Creating Corrected Composite Pump Curve ***"
            CurveExplanationString = CurveExplanationString & vbCrLf & ExplanationString
            CurveExplanationString = CurveExplanationString & vbCrLf
        End If

        ' Station indices are looked up only when both flags are set; the corrected flow search
        ' and the trace read PumpStationInfo through them.
        If EnableMisaVoFeatures And ShowCorrectedCurves Then
            For j = 1 To NumPumpsInCurve
                PumpStationIdx(j) = GetPumpStationIndex(PumpJctIndex(j))
            Next
        End If

        If ExplanationStringOnly Then
            ExplanationString = "Shutoff Pressure/Head"
            CurveExplanationString = CurveExplanationString & vbCrLf & ExplanationString
        End If

        ' dPStep ends as the highest shutoff pressure among the pumps, or 0 if none is positive,
        ' and becomes the top of the pressure sweep; shutoffs of 80 and 100 psid give 100.
        dPStep = 0
        For PumpNum = 1 To NumPumpsInCurve
            JctIndex = PumpJctIndex(PumpNum)
            ' Shutoff pressure is the pump's pressure rise at zero flow, with Speed passed
            ' multiplied by 100.
            ShutoffDelP(PumpNum) = CompressorDP(JctIndex, ZERO_DOUBLE_SINGLE, _
                                                True, Speed(PumpNum) * 100, False, False, -1)
            If ExplanationStringOnly Then
                ExplanationString = vbTab & JctObj(PumpJctIndex(PumpNum)).NumberAndName(True, 1, True) & "  " & _
                                    FormattedNumber(ShutoffDelP(PumpNum), ShutoffDelP(PumpNum), ShutoffDelP(PumpNum), -1) & " psid (" & _
                                    FormattedNumber(ShutoffDelP(PumpNum) * FactorDPFromPSID(PumpNum), ShutoffDelP(PumpNum) * FactorDPFromPSID(PumpNum), ShutoffDelP(PumpNum) * FactorDPFromPSID(PumpNum), -1) & ")"
                CurveExplanationString = CurveExplanationString & vbCrLf & ExplanationString
            End If
            dPStep = Maximum(dPStep, ShutoffDelP(PumpNum))
        Next PumpNum

        Dim IntermediateFlowFound As Integer
        ' Starts at 1 so the count of pumps without flow is taken at the first step. Once a step
        ' has every pump delivering, it stays 0 for the rest of the sweep.
        IntermediateFlowFound = 1

        If ExplanationStringOnly Then
            CurveExplanationString = CurveExplanationString & vbCrLf
            If Not ShowCorrectedCurves Then ExplanationString = "dP(psid), [mdot, split], CompFlow (graph units), CompHead (graph units)" _
            Else ExplanationString = "dP(psid), [mdot, split, dPmod], CompFlow (graph units), CompHead (graph units)"
            CurveExplanationString = CurveExplanationString & vbCrLf & ExplanationString
        End If

        ' The sweep runs from the top pressure down to zero in NumDPSteps equal steps, NumDPSteps
        ' + 1 points in all. With 200 steps and a top of 100 psid, i = 200 gives 100, i = 100
        ' gives 50 and i = 0 gives 0. Going downward means row i + 1 is already filled when row i
        ' is solved.
        For i = NumDPSteps To 0 Step -1

            dPSpacing = i / NumDPSteps * dPStep

            If ExplanationStringOnly Then
                ExplanationString = dPSpacing.ToString
            End If

            For PumpNum = 1 To NumPumpsInCurve
                JctIndex = PumpJctIndex(PumpNum)
                ' A pump whose shutoff matches this pressure has zero flow. One whose shutoff lies
                ' below it can't deliver and is marked -1, which the later steps treat as no flow.
                If NearRealNumbers(ShutoffDelP(PumpNum), dPSpacing, 0.99999) Then
                    LocalQMatrix(PumpNum, i) = ZERO_DOUBLE_SINGLE
                ElseIf dPSpacing >= ShutoffDelP(PumpNum) Then
                    LocalQMatrix(PumpNum, i) = -ONECONSTANT_SINGLE
                ElseIf i = NumDPSteps Then 'only compute at shutoff dP when i = NumDPSteps
                    LocalQMatrix(PumpNum, i) = FindPumpFlowForGivenDP(JctIndex, Speed(PumpNum), dPSpacing, ErrFlag, ZERO_DOUBLE_SINGLE, False, Nothing)
                Else
                    If ShowCorrectedCurves Then
                        ' PumpStationIdx is filled only when EnableMisaVoFeatures is also set, so
                        ' corrected curves rely on that flag.
                        LocalQMatrix(PumpNum, i) = FindPumpFlowForGivenDP(JctIndex, Speed(PumpNum), dPSpacing, ErrFlag, LocalQMatrix(PumpNum, i + 1), ShowCorrectedCurves, PumpStationInfo(PumpStationIdx(PumpNum)).PumpStationPipingdP)
                    Else
                        ' Below the first step, the flow search also receives this pump's result
                        ' from the step above.
                        LocalQMatrix(PumpNum, i) = FindPumpFlowForGivenDP(JctIndex, Speed(PumpNum), dPSpacing, ErrFlag, LocalQMatrix(PumpNum, i + 1), False, Nothing)
                    End If
                End If
                ' Despite its name, QTot accumulates each pump's pressure converted to graph units
                ' and is averaged below. With factors 2 and 3 at 10 psid it becomes (20 + 30) / 2
                ' = 25, the composite head.
                QTot(i) = QTot(i) + (dPSpacing * FactorDPFromPSID(PumpNum))
                ' Only positive flows, converted to graph units, count toward QTotMod, so -1
                ' markers and zero flows add nothing.
                If LocalQMatrix(PumpNum, i) > ZERO_DOUBLE_SINGLE Then QTotMod(i) = QTotMod(i) + (LocalQMatrix(PumpNum, i) / FactorFlowToMDot(PumpNum)) 'Total Flow of all pumps at this speed
            Next PumpNum

            QTot(i) = QTot(i) / NumPumpsInCurve
            ' Counts the pumps marked -1 at this step; the equal split below divides by the pumps
            ' left over.
            If IntermediateFlowFound > 0 Then
                IntermediateFlowFound = 0
                For PumpNum = 1 To NumPumpsInCurve
                    If LocalQMatrix(PumpNum, i) < ZERO_DOUBLE_SINGLE Then IntermediateFlowFound = IntermediateFlowFound + 1
                Next PumpNum
            End If

            ' Sets each pump's share of the total. A -1 pump stays -1. When no pump delivers yet,
            ' the rest split evenly, so 3 pumps with 2 marked -1 give 1 / (3 - 2) = 1. A single
            ' delivering pump takes 1. Otherwise the share is converted flow over the total, so 30
            ' and 10 give 0.75 and 0.25.
            For PumpNum = 1 To NumPumpsInCurve
                If LocalQMatrix(PumpNum, i) < ZERO_DOUBLE_SINGLE Then
                    LocalQModMatrix(PumpNum, i) = -ONECONSTANT_SINGLE
                ElseIf QTotMod(i) = ZERO_DOUBLE_SINGLE Then
                    LocalQModMatrix(PumpNum, i) = (1# / (NumPumpsInCurve - IntermediateFlowFound))
                Else
                    If NumPumpsInCurve - IntermediateFlowFound = 1 Then
                        LocalQModMatrix(PumpNum, i) = ONECONSTANT_SINGLE
                    Else
                        LocalQModMatrix(PumpNum, i) = LocalQMatrix(PumpNum, i) / FactorFlowToMDot(PumpNum) / QTotMod(i)
                    End If
                End If
                ' Each trace row holds the pressure, then the flow and share per pump, plus the
                ' station piping pressure at that flow for corrected curves, then total flow and
                ' head.
                If ExplanationStringOnly Then
                    ExplanationString = ExplanationString & ",    " & LocalQMatrix(PumpNum, i).ToString & ", " & LocalQModMatrix(PumpNum, i).ToString
                    If ShowCorrectedCurves Then
                        ExplanationString = ExplanationString & ", " & PumpStationInfo(PumpStationIdx(PumpNum)).PumpStationPipingdP.GetInterpolatedValue(LocalQMatrix(PumpNum, i), 1, True, False, 0).ToString
                    End If
                End If
            Next PumpNum

            If ExplanationStringOnly Then
                ExplanationString = ExplanationString & ",    " & QTotMod(i).ToString & ", " & QTot(i).ToString
                CurveExplanationString = CurveExplanationString & vbCrLf & ExplanationString
            End If

        Next i

        'add to global data
        If ShowCorrectedCurves Then
            ' Points are added from highest pressure to zero, which is from lowest to highest
            ' total flow. Group 1 plots head against total flow, and each later group plots one
            ' pump's share against the same total flow.
            CompositePumpCurveDataMod.ClearAllXYData()
            For i = NumDPSteps To 0 Step -1
                CompositePumpCurveDataMod.AddXYData(QTotMod(i), QTot(i), 1, 0, False)
                For PumpNum = 1 To NumPumpsInCurve
                    CompositePumpCurveDataMod.AddXYData(QTotMod(i), LocalQModMatrix(PumpNum, i), PumpNum + 1, -1, False)
                Next PumpNum
            Next i
        Else
            CompositePumpCurveData.ClearAllXYData()
            For i = NumDPSteps To 0 Step -1
                CompositePumpCurveData.AddXYData(QTotMod(i), QTot(i), 1, 0, False)
                For PumpNum = 1 To NumPumpsInCurve
                    CompositePumpCurveData.AddXYData(QTotMod(i), LocalQModMatrix(PumpNum, i), PumpNum + 1, -1, False)
                Next PumpNum
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Decides whether efficiency can be shown for the current curve type. Index 0 checks the
    ''' selected single pump, 1 and 2 check the checked pumps, and any other index returns the
    ''' default False.
    ''' </summary>
    Private Function EfficiencyCurveExists() As Boolean

        '2008.08.04; with the extended features enabled, if any pump efficiency curve exists, set flag to true, then just use the
        'efficiency data of the first pump found with efficiency curve in the pump station.

        Dim NodeIndex, NumPumpsInCurve, JunctionPumpIndex() As Integer
        Dim cLstObj As AFTListItem

        Select Case cmb_PvSCurveType.SelectedIndex

            Case 0

                With lst_PvSSinglePumps
                    'single pump speed head
                    If .SelectedIndex < 0 Then
                        EfficiencyCurveExists = False
                        Exit Function
                    End If

                    ReDim JunctionPumpIndex(1)
                    JunctionPumpIndex(1) = JctIndexFromTag(.Items.Item(.SelectedIndex).Value)
                End With

                With JctObj(JunctionPumpIndex(1)).JPump
                    ' A pump that doesn't qualify (PumpType not 0 or no current configuration)
                    ' gives False.
                    If .PumpType <> 0 Or .CurrentConfig = 0 Then
                        EfficiencyCurveExists = False
                        Exit Function
                    End If
                    EfficiencyCurveExists = .PumpConfig(.CurrentConfig).EfficiencyDataExists
                End With

            Case 1, 2

                With chklst_PvSMultiplePumps
                    'multi pump speed head
                    NumPumpsInCurve = .CheckedItems.Count

                    ' With the extended features, the first qualifying checked pump that has
                    ' efficiency data makes the result True; pumps that don't qualify are skipped.
                    If EnableMisaVoFeatures Then
                        EfficiencyCurveExists = False
                        For Each cLstObj In chklst_PvSMultiplePumps.CheckedItems
                            NodeIndex = JctIndexFromTag(cLstObj.Value)
                            With JctObj(NodeIndex).JPump
                                If .PumpType <> 0 Or .CurrentConfig = 0 Then Continue For
                                EfficiencyCurveExists = .PumpConfig(.CurrentConfig).EfficiencyDataExists
                                If EfficiencyCurveExists Then Exit For
                            End With
                        Next
                    Else
                        ' Otherwise the checked pumps must all share identical efficiency curves,
                        ' as judged by CheckEfficiencyCurvesIdentical.
                        If NumPumpsInCurve = 0 Then
                            EfficiencyCurveExists = False
                        ElseIf Not CheckEfficiencyCurvesIdentical() Then
                            EfficiencyCurveExists = False
                        Else
                            EfficiencyCurveExists = True
                        End If
                    End If

                End With
        End Select

    End Function

End Class
