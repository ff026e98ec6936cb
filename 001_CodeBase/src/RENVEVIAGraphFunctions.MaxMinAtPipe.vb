' Computes, for each selected pipe, the envelope of a one-dimensional axial parameter over all
' transient time steps. GetMaxMinAxPointValuesAtPipe takes the time step with the most axial
' points as a reference grid of positions. It keeps a sliding two-point window of positions and
' values for every time step, and moves each window forward as the reference position grows. At
' each reference position, every time step gives one value, taken exactly, interpolated or clamped
' at the ends. The largest and smallest of these form the max and min curves, one dictionary per
' pipe in PipeIndices order.
Imports System.Runtime.InteropServices
Imports EGIS.ShapeFileLib
Imports Northwoods.Go.Draw
Imports Northwoods.Go
Imports System.CodeDom
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.XtraCharts
Imports System.Reflection

Partial Module RENVEVIAGraphFunctions

    Private Sub GetMaxMinAxPointValuesAtPipe(LocalOutputParameter As GraphProfileEnum, PipeIndices As List(Of Integer), ByRef AxPointsMax As List(Of Dictionary(Of Single, Single)), _
                                             ByRef AxPointsMin As List(Of Dictionary(Of Single, Single)))
        'This function is to be used with profiles of 1D parameters such as friction factor and velocity
        AxPointsMax = New List(Of Dictionary(Of Single, Single))
        AxPointsMin = New List(Of Dictionary(Of Single, Single))
        For Each PipeIndex As Integer In PipeIndices
            Dim PipeNumber As Integer = PipeObj(PipeIndex).Number
            ' The pipe is located in the transient output by its number, not by its position in
            ' PipeObj.
            Dim PipeTransIndex As Integer = TransOutFile.GetObjIndexFromTag(GlobalDeclarations.TransObjTypeEnum.TransObjTypePipe, PipeNumber, 0)
            'Determine transient time where there are the most data points for that pipe
            Dim MaxNumAxPoints As Integer
            Dim MaxTimeStep As Integer
            Dim NumAxPoints As Integer
            Dim TempList As New List(Of Integer)
            MaxNumAxPoints = 0
            For TimeStepIndex As Integer = 0 To TransOutFile.GetNumberOfTimeSteps
                NumAxPoints = TransOutFile.GetNumAxPointsForPipe(PipeTransIndex, 0, TimeStepIndex)
                ' Using >= sends ties to the later time step. TempList keeps each step's point
                ' count, which later limits how far that step's window may advance.
                If NumAxPoints >= MaxNumAxPoints Then
                    MaxNumAxPoints = NumAxPoints
                    MaxTimeStep = TimeStepIndex
                End If
                TempList.Add(NumAxPoints)
            Next
            Dim AxPointsTemp As New Dictionary(Of Single, Single)
            Dim AxPointsTemp2 As New Dictionary(Of Single, Single)
            Dim AxDist As New List(Of List(Of Single))
            Dim AxDist2 As New List(Of List(Of Single))
            Dim SecondIteratorIndex As New List(Of Integer)
            ' Each time step starts with a window over its first two axial points. AxDist holds
            ' the parameter values; AxDist2 holds a left position fixed at 0 and, as the right
            ' position, the value read with parameter -1 at point 1. SecondIteratorIndex records
            ' which point is the window's right end.
            For TimeStepIndex As Integer = 0 To TransOutFile.GetNumberOfTimeSteps
                Dim TempList2 As New List(Of Single)
                TempList2.Add(TransOutFile.GetAxialPointParameter(LocalOutputParameter, PipeTransIndex, 0, 0, TimeStepIndex, "None", True))
                TempList2.Add(TransOutFile.GetAxialPointParameter(LocalOutputParameter, PipeTransIndex, 1, 0, TimeStepIndex, "None", True))
                AxDist.Add(TempList2)
                Dim TempList4 As New List(Of Single)
                TempList4.Add(0)
                TempList4.Add(TransOutFile.GetAxialPointParameter(-1, PipeTransIndex, 1, 0, TimeStepIndex, "None", True))
                AxDist2.Add(TempList4)
                SecondIteratorIndex.Add(1)
            Next
            ' Every time step is sampled at the positions of the densest step, so the envelope has
            ' as many points as that step.
            For SpaceStepIndex As Integer = 0 To MaxNumAxPoints - 1
                Dim SpaceStepValue As Single = TransOutFile.GetAxPointSingleValue(GlobalDeclarations.PipeInternalParameters.PIPE_INTERNAL_X, PipeTransIndex, SpaceStepIndex, 0, MaxTimeStep, "None", True)
                Dim CurrentTimeStepExists As Boolean
                Dim CurrentTimeStepValue As Single
                Dim CurMax As Single = Single.MinValue
                Dim CurMin As Single = Single.MaxValue
                For TimeStepIndex As Integer = 0 To TransOutFile.GetNumberOfTimeSteps
                    CurrentTimeStepExists = False
                    ' Windows only move forward and are never reset between reference positions,
                    ' so this relies on the positions growing with SpaceStepIndex.
                    Do
                        ' Positions at or before the left end take the left value, which clamps
                        ' the start of the pipe.
                        If SpaceStepValue <= AxDist2(TimeStepIndex)(0) Then
                            CurrentTimeStepValue = AxDist(TimeStepIndex)(0)
                            CurrentTimeStepExists = True
                        ElseIf SpaceStepValue = AxDist2(TimeStepIndex)(1) Then
                            CurrentTimeStepValue = AxDist(TimeStepIndex)(1)
                            CurrentTimeStepExists = True
                        ElseIf SpaceStepValue < AxDist2(TimeStepIndex)(1) Then
                            CurrentTimeStepValue = Interpolate_Y(SpaceStepValue, AxDist2(TimeStepIndex)(0), AxDist2(TimeStepIndex)(1), AxDist(TimeStepIndex)(0), AxDist(TimeStepIndex)(1))
                            CurrentTimeStepExists = True
                        Else
                            ' Once the window's right end is the step's last point, any position
                            ' beyond it takes that last value. For example, with 5 points the
                            ' right end index 4 meets 5 - 1 and the window stops advancing.
                            If SecondIteratorIndex(TimeStepIndex) >= TempList(TimeStepIndex) - 1 Then
                                CurrentTimeStepValue = AxDist(TimeStepIndex)(1)
                                CurrentTimeStepExists = True
                            Else
                                ' Otherwise the window slides one point: the left entry is dropped
                                ' so the old right end becomes the left, the next point is
                                ' appended, and the same position is tested again.
                                AxDist(TimeStepIndex).Remove(AxDist(TimeStepIndex)(0))
                                AxDist2(TimeStepIndex).Remove(AxDist2(TimeStepIndex)(0))
                                SecondIteratorIndex(TimeStepIndex) += 1
                                AxDist(TimeStepIndex).Add(TransOutFile.GetAxialPointParameter(LocalOutputParameter, PipeTransIndex, SecondIteratorIndex(TimeStepIndex), 0, TimeStepIndex, "None", True))
                                AxDist2(TimeStepIndex).Add(TransOutFile.GetAxialPointParameter(-1, PipeTransIndex, SecondIteratorIndex(TimeStepIndex), 0, TimeStepIndex, "None", True))
                                CurrentTimeStepExists = False
                            End If
                        End If
                    Loop While CurrentTimeStepExists = False
                    ' CurMax starts at Single.MinValue and CurMin at Single.MaxValue, so the first
                    ' time step's value always sets both.
                    If CurrentTimeStepValue > CurMax Then
                        CurMax = CurrentTimeStepValue
                    End If
                    If CurrentTimeStepValue < CurMin Then
                        CurMin = CurrentTimeStepValue
                    End If
                Next
                
                ' Positions repeated in the reference step keep their first max and min. Later
                ' duplicates are ignored, because Dictionary.Add would throw on a repeated key.
                If AxPointsTemp.ContainsKey(SpaceStepValue) = False Then
                    AxPointsTemp.Add(SpaceStepValue, CurMax)
                Else
                    'Do nothing
                End If
                If AxPointsTemp2.ContainsKey(SpaceStepValue) = False Then
                    AxPointsTemp2.Add(SpaceStepValue, CurMin)
                End If
            Next
            ' A pipe with no axial points still adds empty dictionaries, so the results stay
            ' aligned with PipeIndices.
            AxPointsMax.Add(AxPointsTemp)
            AxPointsMin.Add(AxPointsTemp2)
        Next
    End Sub
    Public Function GetMaxMinSummaryValue(ByRef Param As transFilePipeEnum, ByRef PipeTag As Integer, ByRef PipeSection As Long, ByRef MaxMin As MaxMinEnum, Optional ByRef Units As String = "None", Optional ByRef ReturnInBaseUnits As Boolean = False) As Single

    End Function
    Public Function BuildAllForceSeriesForScenario(Instruction As RENVEVIAGraphInstruction_Standard, ParamInfo As RENVEVIAGraphParameterInfo, ScenarioIndex As Integer, YAxisNum As Integer, AddScenarioText As Boolean) As List(Of RENVEVIASeries)

    End Function
End Module
