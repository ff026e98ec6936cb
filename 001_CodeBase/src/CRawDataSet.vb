Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

''' <summary>
''' Holds one table: an x array and NumYGroups y columns, 1-based with index 0 unused. It keeps user
''' values and solver-unit copies, plus the list of referencing objects held as parallel tag and
''' scenario arrays.
''' </summary>
Friend Class CRawDataSet
    Public RefKey As String
    Public RefObjType As Integer 'Mod Constants for list
    'Available to the user
    Private mvarNumYGroups As Integer
    Private mvarNumDataPoints As Integer
    Public XUnits As String
    Private mvarYUnits() As String
    Private mvarXValue() As Single 'User Units of Measure
    ''' <summary>
    ''' Stored as (column, point) so that the point count is the last dimension. ReDim Preserve can
    ''' only resize the last dimension, which is what lets rows be added or removed while keeping
    ''' the data. The public YValue property takes (point, column), in the opposite order.
    ''' </summary>
    Private mvarYValue(,) As Single
    Public TempObjIndex As Integer 'Index of the object stored in the temp dataobject
    ''' <summary>
    ''' Column titles and curve fit type (curvefittypeEnums) for showing the set as a table.
    ''' </summary>
    Public HeaderColumnNames As New List(Of String)
    Public CurveType As Integer
    Private mvarNumRefObjects As Integer
    ''' <summary>
    ''' Parallel to mvarRefObjTagScenarioNum; both hold NumRefObjects entries from index 1.
    ''' </summary>
    Private mvarRefObjTag() As Integer 'this is the ref obj grp index for which this data belongs
    Private mvarRefObjTagScenarioNum() As Integer 'this is the reason for this data belongs
    ''' <summary>
    ''' Valid only after SetupArraysInSolverUnits, and not kept in step with later edits to the user
    ''' values.
    ''' </summary>
    Private mvarXSolver() As Single 'Solver Units of Measure
    Private mvarYSolver(,) As Single
    Private mvarYSolverCv(,) As Single
    Public DeltaXSolver As Single 'useful variable when actually solving
    Public MaxXSolver As Single 'another useful variable when actually solving
    Public MinXSolver As Single 'another useful variable when actually solving
    Public ActualXValueUsed As Single
    Private mvarAConstant() As Single 'density, viscosity, area ratio etc...
    Private mvarBConstant() As Single
    Private mvarCConstant() As Single
    ''' <summary>
    ''' Column is 1-based. Later columns shift left, and the old values of the last column stay in
    ''' the array past the new count. A table with one column is left as is.
    ''' </summary>
    Public Sub RemoveYColumn(ByRef Column As Integer)
        Dim ThisYGroup As Integer
        Dim ThisXPoint As Integer

        ' When EXE_Mode is set, a runtime error skips to the next statement, so a bad index gives
        ' a partial result instead of an exception. The same applies in every routine that starts
        ' this way.
        If EXE_Mode Then On Error Resume Next

        If mvarNumYGroups = 1 Then Exit Sub
        For ThisYGroup = Column + 1 To mvarNumYGroups
            For ThisXPoint = 1 To mvarNumDataPoints
                mvarYValue(ThisYGroup - 1, ThisXPoint) = mvarYValue(ThisYGroup, ThisXPoint)
            Next
            mvarYUnits(ThisYGroup - 1) = mvarYUnits(ThisYGroup)
        Next
        mvarNumYGroups = mvarNumYGroups - 1
    End Sub
    ''' <summary>
    ''' Copies settings, rows and references from OtherRawDataSet. Solver arrays are not copied, so
    ''' SetupArraysInSolverUnits must run again before solver lookups.
    ''' </summary>
    Public Sub CopyMeFrom(ByRef OtherRawDataSet As CRawDataSet)
        Dim ThisXPoint As Integer
        Dim ThisYGroup As Integer
        Dim NewDataIndex As Integer
        Dim XVal As Single
        Dim YVal As Single
        Dim ThisRefObj As Integer
        Dim ThisRefObjTag As Integer
        Dim ThisRefObjScenNum As Integer

        If EXE_Mode Then On Error Resume Next

        With OtherRawDataSet
            RefKey = .RefKey
            RefObjType = .RefObjType
            TempObjIndex = .TempObjIndex
            ' NumYGroups is set before ClearAllXYData and ResetNumYGroups because ResetNumYGroups
            ' resizes units and y to this count.
            mvarNumYGroups = .NumYGroups
            ClearAllXYData()
            ResetNumYGroups(mvarNumYGroups)
            XUnits = .XUnits
            For ThisYGroup = 1 To mvarNumYGroups
                mvarYUnits(ThisYGroup) = .YUnits(ThisYGroup)
            Next ThisYGroup
            ' Rows are sized first so each AddXYData call writes its row by index without shifting
            ' or sorting; the source order is kept exactly.
            ReDimNumRows(.NumDataPoints)
            For ThisXPoint = 1 To .NumDataPoints
                XVal = .XValue(ThisXPoint)
                YVal = .YValue(ThisXPoint, 1)
                NewDataIndex = AddXYData(XVal, YVal, 1, ThisXPoint)
                For ThisYGroup = 2 To .NumYGroups
                    ' The locals swap roles here, but the call still receives x first and y
                    ' second.
                    YVal = .XValue(ThisXPoint)
                    XVal = .YValue(ThisXPoint, ThisYGroup)
                    NewDataIndex = AddXYData(YVal, XVal, ThisYGroup, ThisXPoint)
                Next ThisYGroup
            Next ThisXPoint
            ' References are cleared first so the first AddRefObj call adopts the copied
            ' RefObjType.
            Call ClearAllReferences(0)
            For ThisRefObj = 1 To .NumRefObjects
                ThisRefObjTag = .RefObject(ThisRefObj)
                ThisRefObjScenNum = .RefObjectScenarioNum(ThisRefObj)
                NewDataIndex = AddRefObj(ThisRefObjTag, ThisRefObjScenNum, .RefObjType)
            Next ThisRefObj
        End With

    End Sub

    ''' <summary>
    ''' Lookup in user units and assumes x ascending. Only rows whose y is above
    ''' GetSpecialOutputFlags(0, False) take part, so empty cells are bridged. A column out of range
    ''' or no rows returns GetSpecialOutputFlags(3, False). A single row returns its y for any x.
    ''' ActualXValueUsed is also set.
    ''' </summary>
    Public Function GetInterpolatedValue(ByRef IndependentValue As Double, Optional ByRef YDataColumn As Integer = 1, Optional ByRef AllowExtrapolation As Boolean = True, Optional ByRef ForceToNextHighest As Object = False, Optional ByRef StartIndex As Integer = 0) As Double
        'NOTES: Returns the interpolated value to the DP V2V value
        'This should be identical to the function with the same name
        'in FashMod, however it is using certain class variables
        Dim FirstPoint As Integer
        Dim SecondPoint As Integer
        Dim IPoint As Integer
        Dim MIndex As Integer
        Dim NewStartIndex As Integer
        Dim ExtrapolationTookPlace As Boolean
        Dim Result As Double

        If EXE_Mode Then On Error Resume Next

        If YDataColumn > mvarNumYGroups Then
            GetInterpolatedValue = GetSpecialOutputFlags(3, False)
            Exit Function
        End If
        If mvarNumDataPoints < 2 Then
            If mvarNumDataPoints = 1 Then
                GetInterpolatedValue = mvarYValue(YDataColumn, 1)
                Exit Function
            Else
                GetInterpolatedValue = GetSpecialOutputFlags(3, False)
                Exit Function
            End If
        End If

        FirstPoint = 0
        SecondPoint = 0
        ExtrapolationTookPlace = False

        'Check first point
        If StartIndex = 0 Then
            If NearRealNumbers(IndependentValue, mvarXValue(1), 0.99999) Then
                GetInterpolatedValue = mvarYValue(YDataColumn, 1)
                Exit Function
            End If
        ElseIf StartIndex > mvarNumDataPoints Then
            If NearRealNumbers(IndependentValue, mvarXValue(mvarNumDataPoints), 0.99999) Then
                GetInterpolatedValue = mvarYValue(YDataColumn, mvarNumDataPoints)
                Exit Function
            End If
        Else
            If NearRealNumbers(IndependentValue, mvarXValue(StartIndex), 0.99999) Then
                GetInterpolatedValue = mvarYValue(YDataColumn, StartIndex)
                Exit Function
            End If
        End If

        ' StartIndex is a hint. With more than 2 rows and a hint above 1, the search resumes there
        ' unless the row before is already at or above the target, in which case it starts over
        ' from row 1. Callers stepping through rising targets keep StartIndex between calls.
        If StartIndex > 1 And mvarNumDataPoints > 2 Then
            NewStartIndex = StartIndex
            If mvarXValue(NewStartIndex - 1) >= IndependentValue Then
                NewStartIndex = 1
            End If
        Else
            NewStartIndex = 1 'start at the first valid data pt
        End If
        ' SecondPoint is the first valid row at or above the target. With x 0,10,20 and a target
        ' of 12, that is row 3, and row 2 then becomes FirstPoint.
        For IPoint = NewStartIndex To mvarNumDataPoints
            If mvarXValue(IPoint) >= IndependentValue Then
                If mvarYValue(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                    SecondPoint = IPoint
                    Exit For
                End If
            End If
        Next IPoint

        ' ForceToNextHighest returns that row's y without interpolating.
        If ForceToNextHighest And SecondPoint > 0 Then
            FirstPoint = 0
        ElseIf SecondPoint > 0 Then
            For IPoint = SecondPoint - 1 To 1 Step -1
                If mvarYValue(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                    FirstPoint = IPoint
                    Exit For
                End If
            Next IPoint
            ' Target is below every valid row: the two lowest valid rows are used and swapped so
            ' FirstPoint is the lower. If only one valid row exists, the swap leaves SecondPoint
            ' at 0 and that row's y is returned.
            If FirstPoint = 0 Then
                'First cannot be zero unless Extrapolation is desired
                ExtrapolationTookPlace = True
                For IPoint = SecondPoint + 1 To mvarNumDataPoints
                    If mvarYValue(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                        FirstPoint = IPoint
                        Exit For
                    End If
                Next
                SwapIntegers(FirstPoint, SecondPoint)
            End If
        Else
            ' Target is above every valid row: the two highest valid rows are used, with
            ' SecondPoint the highest.
            ExtrapolationTookPlace = True
            For IPoint = mvarNumDataPoints To 1 Step -1
                If SecondPoint = 0 Then
                    If mvarYValue(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                        SecondPoint = IPoint
                        If ForceToNextHighest And SecondPoint > 0 Then
                            FirstPoint = 0
                            Exit For
                        End If
                    End If
                Else
                    If mvarYValue(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                        FirstPoint = IPoint
                        Exit For
                    End If
                End If
            Next IPoint
        End If

        If FirstPoint = 0 And SecondPoint = 0 Then
            Result = GetSpecialOutputFlags(3, False)
            ActualXValueUsed = GetSpecialOutputFlags(3, False)
        ElseIf FirstPoint = 0 Then
            Result = mvarYValue(YDataColumn, SecondPoint)
            ActualXValueUsed = mvarXValue(SecondPoint)
        ElseIf SecondPoint = 0 Then
            Result = mvarYValue(YDataColumn, FirstPoint)
            ActualXValueUsed = mvarXValue(FirstPoint)
        Else '2 points - either interpolate or exactly matches the 1st point
            ' An exact hit on a row followed by a row with the same x is a vertical step, so the
            ' two y values are averaged. This test does not apply to the last two rows.
            If SecondPoint < mvarNumDataPoints - 1 And mvarXValue(SecondPoint) = IndependentValue Then
                If mvarXValue(SecondPoint) = mvarXValue(SecondPoint + 1) Then
                    Result = (mvarYValue(YDataColumn, SecondPoint) + mvarYValue(YDataColumn, SecondPoint + 1)) / 2
                Else
                    Result = mvarYValue(YDataColumn, SecondPoint)
                End If
            ElseIf Not AllowExtrapolation And ExtrapolationTookPlace Then
                If IndependentValue <= mvarXValue(FirstPoint) Then
                    Result = mvarYValue(YDataColumn, FirstPoint)
                Else
                    Result = mvarYValue(YDataColumn, SecondPoint)
                End If
            Else
                Result = Interpolate_Y(IndependentValue, mvarXValue(FirstPoint), mvarXValue(SecondPoint), mvarYValue(YDataColumn, FirstPoint), mvarYValue(YDataColumn, SecondPoint))
            End If
            ' Whenever two rows were found, ActualXValueUsed is the requested x, even when the
            ' result was clamped.
            ActualXValueUsed = IndependentValue
        End If
        GetInterpolatedValue = Result
        ' The hint is written back only when the caller passed a non-zero StartIndex.
        If StartIndex > 0 And mvarNumDataPoints > 2 Then
            StartIndex = SecondPoint 'Return the first index that is higher than the new independent value
        End If
    End Function
    ''' <summary>
    ''' Same search on the solver arrays. TableInDescendingOrder flips the comparison for tables
    ''' whose x falls. DataWasExtrapolated is only ever set and never cleared, so callers reset it
    ''' before each call when they need a per-call answer.
    ''' </summary>
    Public Function GetInterpolatedValueSolverUnits(ByRef IndependentValue As Single, Optional ByRef YDataColumn As Integer = 1, Optional ByRef AllowExtrapolation As Boolean = True, Optional ByRef StartIndex As Integer = 0, Optional ByRef DataWasExtrapolated As Boolean = False, Optional ByRef ValveWithKData As Boolean = False, Optional TableInDescendingOrder As Boolean = False) As Single
        'NOTES: Returns the interpolated value to the DP V2V value
        'This should be identical to the function with the same name
        'in FashMod, however it is using certain class variables
        Dim FirstPoint As Integer
        Dim SecondPoint As Integer
        Dim IPoint As Integer
        Dim MIndex As Integer
        Dim NewStartIndex As Integer
        Dim ExtrapolationTookPlace As Boolean
        Dim Result As Single

        If EXE_Mode Then On Error Resume Next

        If YDataColumn > mvarNumYGroups Then
            GetInterpolatedValueSolverUnits = GetSpecialOutputFlags(3, False)
            Exit Function
        End If
        If mvarNumDataPoints < 2 Then
            If mvarNumDataPoints = 1 Then
                GetInterpolatedValueSolverUnits = mvarYSolver(YDataColumn, 1)
                Exit Function
            Else
                GetInterpolatedValueSolverUnits = GetSpecialOutputFlags(3, False)
                Exit Function
            End If
        End If

        FirstPoint = 0
        SecondPoint = 0
        ExtrapolationTookPlace = False

        'Check first point
        If StartIndex = 0 Then
            If NearRealNumbers(IndependentValue, mvarXSolver(1), 0.99999) Then
                GetInterpolatedValueSolverUnits = mvarYSolver(YDataColumn, 1)
                Exit Function
            End If
        ElseIf StartIndex > mvarNumDataPoints Then
            If NearRealNumbers(IndependentValue, mvarXSolver(mvarNumDataPoints), 0.99999) Then
                GetInterpolatedValueSolverUnits = mvarYSolver(YDataColumn, mvarNumDataPoints)
                Exit Function
            End If
        Else
            If NearRealNumbers(IndependentValue, mvarXSolver(StartIndex), 0.99999) Then
                GetInterpolatedValueSolverUnits = mvarYSolver(YDataColumn, StartIndex)
                Exit Function
            End If
        End If

        If StartIndex > 1 And mvarNumDataPoints > 2 Then
            NewStartIndex = StartIndex
            If mvarXSolver(NewStartIndex - 1) >= IndependentValue Then
                NewStartIndex = 1
            End If
        Else
            NewStartIndex = 1 'start at the first valid data pt
        End If

        If TableInDescendingOrder Then
            For IPoint = NewStartIndex To mvarNumDataPoints
                If mvarXSolver(IPoint) <= IndependentValue Then
                    If mvarYSolver(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                        SecondPoint = IPoint
                        Exit For
                    End If
                End If
            Next IPoint
        Else
            For IPoint = NewStartIndex To mvarNumDataPoints
                If mvarXSolver(IPoint) >= IndependentValue Then
                    If mvarYSolver(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                        SecondPoint = IPoint
                        Exit For
                    End If
                End If
            Next IPoint
        End If

        If SecondPoint > 0 Then
            For IPoint = SecondPoint - 1 To 1 Step -1
                If mvarYSolver(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                    FirstPoint = IPoint
                    Exit For
                End If
            Next IPoint
            If FirstPoint = 0 Then
                'First cannot be zero unless Extrapolation is desired
                ExtrapolationTookPlace = True

                For IPoint = SecondPoint + 1 To mvarNumDataPoints
                    If mvarYSolver(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                        FirstPoint = IPoint
                        Exit For
                    End If
                Next
                SwapIntegers(FirstPoint, SecondPoint)
            End If
        Else
            ExtrapolationTookPlace = True
            For IPoint = mvarNumDataPoints To 1 Step -1
                If SecondPoint = 0 Then
                    If mvarYSolver(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                        SecondPoint = IPoint
                    End If
                Else
                    If mvarYSolver(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                        FirstPoint = IPoint
                        Exit For
                    End If
                End If
            Next IPoint
        End If

        If FirstPoint = 0 And SecondPoint = 0 Then
            Result = GetSpecialOutputFlags(3, False)
        ElseIf FirstPoint = 0 Then
            Result = mvarYSolver(YDataColumn, SecondPoint)
        ElseIf SecondPoint = 0 Then
            Result = mvarYSolver(YDataColumn, FirstPoint)
        Else '2 points - either interpolate or exactly matches the 1st point
            If SecondPoint < mvarNumDataPoints - 1 And mvarXSolver(SecondPoint) = IndependentValue Then
                If mvarXSolver(SecondPoint) = mvarXSolver(SecondPoint + 1) Then
                    Result = (mvarYSolver(YDataColumn, SecondPoint) + mvarYSolver(YDataColumn, SecondPoint + 1)) / 2
                Else
                    Result = mvarYSolver(YDataColumn, SecondPoint)
                End If
            ElseIf Not AllowExtrapolation And ExtrapolationTookPlace Then
                If IndependentValue <= mvarXSolver(FirstPoint) Then
                    Result = mvarYSolver(YDataColumn, FirstPoint)
                    ' Clamping between two rows of equal y gives the same value extrapolation
                    ' would, so it is not reported as extrapolated.
                    If NearRealNumbers(mvarYSolver(YDataColumn, FirstPoint), mvarYSolver(YDataColumn, SecondPoint), 0.99999) Then ExtrapolationTookPlace = False
                Else
                    Result = mvarYSolver(YDataColumn, SecondPoint)
                    If NearRealNumbers(mvarYSolver(YDataColumn, FirstPoint), mvarYSolver(YDataColumn, SecondPoint), 0.99999) Then ExtrapolationTookPlace = False
                End If
            Else
                Result = Interpolate_Y(IndependentValue, mvarXSolver(FirstPoint), mvarXSolver(SecondPoint), mvarYSolver(YDataColumn, FirstPoint), mvarYSolver(YDataColumn, SecondPoint))
            End If
        End If
        GetInterpolatedValueSolverUnits = Result
        If ExtrapolationTookPlace Then
            DataWasExtrapolated = True
        End If
        If StartIndex > 0 And mvarNumDataPoints > 2 Then
            StartIndex = SecondPoint 'Return the first index that is higher than the new independent value
        End If
    End Function
    ''' <summary>
    ''' Returns True with the two bracketing valid rows in IPoint and JPoint, using the solver
    ''' arrays. It never extrapolates: a target outside the valid rows returns False and leaves
    ''' IPoint and JPoint unchanged.
    ''' </summary>
    Public Function GetDataPointsForInterpolation(ByRef IndependentValue As Single, ByRef IPoint As Integer, ByRef JPoint As Integer, Optional ByRef YDataColumn As Integer = 1, Optional ByRef ValveWithKData As Boolean = False, Optional TableInDescendingOrder As Boolean = False) As Boolean
        'NOTES: Returns the two valid data points that bracket the independent value
        Dim FirstPoint As Integer
        Dim SecondPoint As Integer
        Dim MIndex As Integer
        Dim NewStartIndex As Integer

        If EXE_Mode Then On Error Resume Next

        If YDataColumn > mvarNumYGroups Then
            GetDataPointsForInterpolation = False
            Exit Function
        End If
        If mvarNumDataPoints < 2 Then
            GetDataPointsForInterpolation = False
            Exit Function
        End If

        FirstPoint = 0
        SecondPoint = 0

        NewStartIndex = 1
        If TableInDescendingOrder Then
            For MIndex = NewStartIndex To mvarNumDataPoints
                If mvarXSolver(MIndex) <= IndependentValue Then
                    If mvarYSolver(YDataColumn, MIndex) > GetSpecialOutputFlags(0, False) Then
                        SecondPoint = MIndex
                        Exit For
                    End If
                End If
            Next MIndex
        Else
            For MIndex = NewStartIndex To mvarNumDataPoints
                If mvarXSolver(MIndex) >= IndependentValue Then
                    If mvarYSolver(YDataColumn, MIndex) > GetSpecialOutputFlags(0, False) Then
                        SecondPoint = MIndex
                        Exit For
                    End If
                End If
            Next MIndex
        End If

        If SecondPoint > 0 Then
            For MIndex = SecondPoint - 1 To 1 Step -1
                If mvarYSolver(YDataColumn, MIndex) > GetSpecialOutputFlags(0, False) Then
                    FirstPoint = MIndex
                    Exit For
                End If
            Next MIndex
        End If

        If FirstPoint = 0 And SecondPoint = 0 Then
            GetDataPointsForInterpolation = False
        ElseIf FirstPoint = 0 Then
            GetDataPointsForInterpolation = False
        ElseIf SecondPoint = 0 Then
            GetDataPointsForInterpolation = False
        Else
            GetDataPointsForInterpolation = True
            IPoint = FirstPoint
            JPoint = SecondPoint
        End If
    End Function

    ''' <summary>
    ''' Trapezoidal integral of column YDataColumn over x from StartingValue to EndingValue, in user
    ''' units. Example: x 0,10,20 with y 2,4,6 from 0 to 20 gives (2+4)/2×10 + (4+6)/2×10 = 80.
    ''' </summary>
    Public Function GetIntegratedValue(ByRef StartingValue As Single, ByRef EndingValue As Single, Optional ByRef YDataColumn As Integer = 1) As Single
        'NOTES: Returns the integrated value obtained by stepwise integrating (assuming
        'a trapezoidal area under the curve between points)
        Dim FirstPoint As Integer
        Dim SecondPoint As Integer
        Dim IPoint As Integer
        Dim FirstYValue As Single
        Dim IntegValue As Single

        If EXE_Mode Then On Error Resume Next

        If YDataColumn > mvarNumYGroups Then
            GetIntegratedValue = GetSpecialOutputFlags(3, False)
            Exit Function
        End If
        If mvarNumDataPoints < 2 Then
            If mvarNumDataPoints = 1 Then
                ' With a single row the area is a rectangle of that y over the span.
                GetIntegratedValue = mvarYValue(YDataColumn, 1) * (EndingValue - StartingValue)
                Exit Function
            Else
                GetIntegratedValue = GetSpecialOutputFlags(3, False)
                Exit Function
            End If
        End If

        FirstPoint = 0
        SecondPoint = 0
        IntegValue = 0.0#

        For IPoint = 1 To mvarNumDataPoints
            ' The strict > means a start equal to a row's x begins the first trapezoid at the next
            ' row, using the interpolated y at the start.
            If mvarXValue(IPoint) > StartingValue Then
                If mvarYValue(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                    SecondPoint = IPoint
                    Exit For
                End If
            End If
        Next IPoint

        ' Start is beyond every row: the average of the two highest valid y values is taken times
        ' the span.
        If SecondPoint = 0 Then
            'Data was outside the range indicated, extrapolate to the end using the last value in the table
            For IPoint = mvarNumDataPoints To 1 Step -1
                If SecondPoint = 0 Then
                    If mvarYValue(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                        SecondPoint = IPoint
                    End If
                Else
                    If mvarYValue(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                        FirstPoint = IPoint
                        Exit For
                    End If
                End If
            Next IPoint
            If FirstPoint = 0 Then
                'If we've only got one valid point in the whole table, use it
                GetIntegratedValue = mvarYValue(YDataColumn, SecondPoint) * (EndingValue - StartingValue)
                Exit Function
            Else
                GetIntegratedValue = (mvarYValue(YDataColumn, FirstPoint) + mvarYValue(YDataColumn, SecondPoint)) / 2 * (EndingValue - StartingValue)
                Exit Function
            End If
        Else
            FirstYValue = GetInterpolatedValue(StartingValue, YDataColumn, True)
            IntegValue = IntegValue + (FirstYValue + mvarYValue(YDataColumn, SecondPoint)) / 2 * (mvarXValue(SecondPoint) - StartingValue)
            FirstPoint = SecondPoint
            SecondPoint = 0

            For IPoint = FirstPoint + 1 To mvarNumDataPoints
                If mvarYValue(YDataColumn, IPoint) > GetSpecialOutputFlags(0, False) Then
                    SecondPoint = IPoint
                    If mvarXValue(IPoint) <= EndingValue Then
                        IntegValue = IntegValue + (mvarYValue(YDataColumn, FirstPoint) + mvarYValue(YDataColumn, SecondPoint)) / 2 * (mvarXValue(SecondPoint) - mvarXValue(FirstPoint))
                        If mvarXValue(IPoint) = EndingValue Then
                            Exit For
                        Else
                            FirstPoint = SecondPoint
                            SecondPoint = 0
                        End If
                    Else
                        FirstYValue = GetInterpolatedValue(EndingValue, YDataColumn, True)
                        IntegValue = IntegValue + (FirstYValue + mvarYValue(YDataColumn, FirstPoint)) / 2 * (EndingValue - mvarXValue(FirstPoint))
                        Exit For
                    End If
                End If
            Next IPoint

            ' End is beyond the last valid row: the tail from that row to EndingValue uses the
            ' extrapolated y at the end.
            If SecondPoint = 0 Then
                FirstYValue = GetInterpolatedValue(EndingValue, YDataColumn, True)
                IntegValue = IntegValue + (FirstYValue + mvarYValue(YDataColumn, FirstPoint)) / 2 * (EndingValue - mvarXValue(FirstPoint))
            End If
            GetIntegratedValue = IntegValue
        End If
    End Function

    Public ReadOnly Property NumDataPoints() As Integer
        Get
            NumDataPoints = mvarNumDataPoints
        End Get
    End Property

    Public ReadOnly Property NumYGroups() As Integer
        Get
            NumYGroups = mvarNumYGroups
        End Get
    End Property

    Public ReadOnly Property NumRefObjects() As Integer
        Get
            NumRefObjects = mvarNumRefObjects
        End Get
    End Property
    Default Public ReadOnly Property RefObject(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumRefObjects Then
                RefObject = mvarRefObjTag(Index)
            End If
        End Get
    End Property
    Public ReadOnly Property RefObjectScenarioNum(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumRefObjects Then
                RefObjectScenarioNum = mvarRefObjTagScenarioNum(Index)
            End If
        End Get
    End Property
    Public Property YUnits(Optional ByVal Column As Integer = 1) As String
        'NOTES: column index is base 1, not 0
        Get
            If EXE_Mode Then On Error Resume Next

            If Column > 0 And Column <= mvarNumYGroups Then
                YUnits = mvarYUnits(Column)
            End If
        End Get
        Set(ByVal Value As String)
            If EXE_Mode Then On Error Resume Next

            If Column > 0 And Column <= mvarNumYGroups Then
                mvarYUnits(Column) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Out-of-range arguments return 0.
    ''' </summary>
    Public ReadOnly Property YValue(ByVal Index As Integer, Optional ByVal Column As Integer = 1) As Single
        Get
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumDataPoints Then
                If Column > 0 And Column <= mvarNumYGroups Then
                    YValue = mvarYValue(Column, Index)
                End If
            End If
        End Get
    End Property
    Public ReadOnly Property YValueSolverUnits(ByVal Index As Integer, Optional ByVal Column As Integer = 1) As Single
        Get
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumDataPoints Then
                If Column > 0 And Column <= mvarNumYGroups Then
                    YValueSolverUnits = mvarYSolver(Column, Index)
                End If
            End If
        End Get
    End Property
    Public ReadOnly Property XValueSolverUnits(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumDataPoints Then
                XValueSolverUnits = mvarXSolver(Index)
            End If
        End Get
    End Property
    Public ReadOnly Property XValue(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumDataPoints Then
                XValue = mvarXValue(Index)
            End If
        End Get
    End Property
    Public Function NumRefObjsFromScenario(ByRef LocalScenarioIndex As Integer) As Integer
        Dim ThisRefObj As Integer

        If EXE_Mode Then On Error Resume Next

        NumRefObjsFromScenario = 0
        For ThisRefObj = 1 To mvarNumRefObjects
            If mvarRefObjTagScenarioNum(ThisRefObj) = LocalScenarioIndex Then
                NumRefObjsFromScenario = NumRefObjsFromScenario + 1
            End If
        Next ThisRefObj
    End Function
    Public Function NumValidYDataPoints(Optional ByRef YDataColumn As Integer = 1) As Integer
        Dim ThisPoint As Integer

        If EXE_Mode Then On Error Resume Next

        For ThisPoint = 1 To mvarNumDataPoints
            If mvarYValue(YDataColumn, ThisPoint) > GetSpecialOutputFlags(0, False) Then
                NumValidYDataPoints = NumValidYDataPoints + 1
            End If
        Next
    End Function
    ''' <summary>
    ''' A scenario of 0 removes every entry with this tag in all scenarios. Any other value removes
    ''' only the first entry matching both tag and scenario. The arrays keep their size; only the
    ''' count drops.
    ''' </summary>
    Public Sub RemoveRefObj(ByRef OldRefObjTag As Integer, ByRef OldRefObjTagScenNum As Integer)
        'NOTES: OldRefObjTag is the reduced component object tag list index value
        Dim ThisRefObj As Integer
        Dim LocalRefObjIndex As Integer

        If EXE_Mode Then On Error Resume Next

        Do
            LocalRefObjIndex = 0
            For ThisRefObj = 1 To mvarNumRefObjects
                If mvarRefObjTag(ThisRefObj) = OldRefObjTag Then
                    If mvarRefObjTagScenarioNum(ThisRefObj) = OldRefObjTagScenNum Or OldRefObjTagScenNum = 0 Then
                        LocalRefObjIndex = ThisRefObj
                        Exit For
                    End If
                End If
            Next ThisRefObj
            If LocalRefObjIndex = 0 Then Exit Sub
            For ThisRefObj = LocalRefObjIndex To mvarNumRefObjects - 1
                mvarRefObjTag(ThisRefObj) = mvarRefObjTag(ThisRefObj + 1)
                mvarRefObjTagScenarioNum(ThisRefObj) = mvarRefObjTagScenarioNum(ThisRefObj + 1)
            Next ThisRefObj
            mvarNumRefObjects = mvarNumRefObjects - 1
        Loop Until OldRefObjTagScenNum <> 0 Or LocalRefObjIndex = 0
    End Sub
    ''' <summary>
    ''' The first reference fixes RefObjType, and later references of another type are refused with
    ''' 0. An existing tag and scenario pair returns its index, so the list never holds that pair
    ''' twice.
    ''' </summary>
    Public Function AddRefObj(ByRef NewRefObjTag As Integer, ByRef NewRefObjTagScenNum As Integer, ByRef NewRefObjType As Integer) As Integer
        'NOTES: NewRefObjTag is the reduced component object tag list index value,
        ' except for the valve group, because the valves are not redundant
        Dim ProceedFlag As Boolean
        Dim ThisRefObj As Integer

        If EXE_Mode Then On Error Resume Next

        ProceedFlag = True
        If mvarNumRefObjects = 0 Then
            RefObjType = NewRefObjType
        Else
            If NewRefObjType <> RefObjType Then ProceedFlag = False
        End If
        If ProceedFlag Then
            For ThisRefObj = 1 To mvarNumRefObjects
                If mvarRefObjTag(ThisRefObj) = NewRefObjTag Then
                    If mvarRefObjTagScenarioNum(ThisRefObj) = NewRefObjTagScenNum Then
                        AddRefObj = ThisRefObj
                        Exit Function
                    End If
                End If
            Next ThisRefObj
        End If

        If ProceedFlag Then
            mvarNumRefObjects = mvarNumRefObjects + 1
            ReDim Preserve mvarRefObjTag(mvarNumRefObjects)
            ReDim Preserve mvarRefObjTagScenarioNum(mvarNumRefObjects)
            mvarRefObjTag(mvarNumRefObjects) = NewRefObjTag
            mvarRefObjTagScenarioNum(mvarNumRefObjects) = NewRefObjTagScenNum
            AddRefObj = mvarNumRefObjects
        Else
            AddRefObj = 0
        End If
    End Function
    ''' <summary>
    ''' Returns the row written, or 0 when there are no y columns.
    ''' </summary>
    Public Function AddXYData(ByRef XDataPoint As Single, ByRef YDataPoint As Single, Optional ByRef Column As Integer = 1, Optional ByRef AddTo As Integer = 0, Optional ByVal RowsAlreadyDimmed As Boolean = False) As Integer
        'NOTES: AddTo can take on the following values ... -1 means add to the end
        ' regardless of the X data, 0 means add the new point in the right order
        ' with respect to the independent variable, positive values indicate an index
        ' (there is no column option with this feature because new columns need
        ' to have the same number of points in them as other columns with valid data
        Dim Res As Boolean
        Dim ThisXPoint As Integer
        Dim ThisYGroup As Integer
        Dim InsertIndex As Integer

        If EXE_Mode Then On Error Resume Next

        If mvarNumYGroups = 0 Then
            AddXYData = 0 'where to get the data point
            Exit Function
        End If

        Select Case AddTo
            ' As coded, mode 0 places the new row after the last row.
            Case 0 'add one row before the first row that has data equal to or higher than the XDataPoint value
                Res = True
                InsertIndex = mvarNumDataPoints + 1 'setup in case we add it to the last position
            ' Writes into the current last row without adding one.
            Case -1
                Res = False
                InsertIndex = mvarNumDataPoints
            ' Goes after the last row with x <= the new x, keeping ascending order with equal x in
            ' arrival order. Example: x 1,3,5 and a new x of 4 gives row 3, so the table becomes
            ' 1,3,4,5.
            Case -2 '-2 puts it in same order as passed data
                Res = True
                InsertIndex = 1 'this will be the first index
                For ThisXPoint = mvarNumDataPoints To 1 Step -1 'from the end back to the start
                    If mvarXValue(ThisXPoint) <= XDataPoint Then
                        InsertIndex = ThisXPoint + 1 'put it in one index higher
                        Exit For
                    End If
                Next
            ' Overwrites a row whose x NearRealNumbers accepts at 0.99999; otherwise the row goes
            ' after the last row with a smaller x.
            Case -3 '-3 puts it in same order as passed data, and replaces it if it's within .99999*
                Res = True
                InsertIndex = 1 'this will be the first index
                For ThisXPoint = mvarNumDataPoints To 1 Step -1 'from the end back to the start
                    If NearRealNumbers(mvarXValue(ThisXPoint), XDataPoint, 0.99999) Then
                        'replace this point (we'll need to nix the duplicate one)
                        InsertIndex = ThisXPoint
                        Res = False
                        Exit For
                    ElseIf mvarXValue(ThisXPoint) < XDataPoint Then
                        InsertIndex = ThisXPoint + 1 'put it in one index higher
                        Exit For
                    End If
                Next
            ' Goes after the last row with x >= the new x, which keeps a descending table in
            ' order.
            Case -4 '-4 puts in the earliest position it can go in, preserving the original order
                Res = True
                InsertIndex = 1 'this will be the first index
                For ThisXPoint = mvarNumDataPoints To 1 Step -1 'from the end back to the start
                    If mvarXValue(ThisXPoint) >= XDataPoint Then
                        InsertIndex = ThisXPoint + 1 'put it in one index higher
                        Exit For
                    End If
                Next
            ' A positive value writes that row without shifting, so the row must already exist,
            ' for example after ReDimNumRows.
            Case Else
                Res = False
                InsertIndex = AddTo
        End Select
        If Res Then 'shift the upper end down
            mvarNumDataPoints = mvarNumDataPoints + 1
            ' RowsAlreadyDimmed skips the resize, so the arrays must already hold the new row
            ' count, as TransferDataFromGrid arranges.
            If Not RowsAlreadyDimmed Then
                ReDim Preserve mvarXValue(mvarNumDataPoints)
                ReDim Preserve mvarYValue(mvarNumYGroups, mvarNumDataPoints)
            End If
            For ThisXPoint = mvarNumDataPoints - 1 To InsertIndex Step -1
                mvarXValue(ThisXPoint + 1) = mvarXValue(ThisXPoint)
                For ThisYGroup = 1 To NumYGroups
                    mvarYValue(ThisYGroup, ThisXPoint + 1) = mvarYValue(ThisYGroup, ThisXPoint)
                Next ThisYGroup
            Next ThisXPoint
            ' The new row's other columns are marked empty, so only Column holds a valid value.
            For ThisYGroup = 1 To NumYGroups
                mvarYValue(ThisYGroup, InsertIndex) = GetSpecialOutputFlags(3, False)
            Next ThisYGroup
        End If
        mvarXValue(InsertIndex) = XDataPoint
        mvarYValue(Column, InsertIndex) = YDataPoint
        AddXYData = InsertIndex
    End Function
    ''' <summary>
    ''' Discards all y values and units and leaves room for one row, but NumDataPoints is unchanged;
    ''' follow with ReDimNumRows. A plain ReDim is used because Preserve cannot change the first
    ''' dimension.
    ''' </summary>
    Public Function ResetNumYGroups(ByRef NumYGroups As Integer)
        If EXE_Mode Then On Error Resume Next

        ReDim mvarYUnits(NumYGroups)
        ReDim mvarYValue(NumYGroups, 1)
        mvarNumYGroups = NumYGroups
    End Function
    ''' <summary>
    ''' Rebuilds the solver arrays from the user values. It must run after any change to the user
    ''' data and before any solver-unit lookup.
    ''' </summary>
    Public Sub SetupArraysInSolverUnits(Optional ByRef BaseAreaRatio As Single = -1, Optional ByRef SteadyK As Single = -1, Optional ByVal LocalPAmbient As Single = -1)
        '-------------------------------------------------------------
        'This routine converts the user provided units to solver units
        'in order to run the simulation
        '-------------------------------------------------------------
        Dim ThisUnitFamilyIndex As Integer
        Dim ThisSolverBaseUnit As String
        Dim ThisUserToSolverConversionFactor As Single
        Dim ThisXGroup As Integer
        Dim ThisYGroup As Integer
        Dim ThisDPIndex As Integer

        If EXE_Mode Then On Error Resume Next

        ReDim mvarXSolver(mvarNumDataPoints)
        ReDim mvarYSolver(mvarNumYGroups, mvarNumDataPoints)

        ' Missing or unrecognised units convert with a factor of 1.
        If UnitsExist(XUnits) Then
            ThisUnitFamilyIndex = GetUnitFamilyIndexFromUnitName(XUnits)
            If ThisUnitFamilyIndex >= 0 Then
                ThisSolverBaseUnit = UnitFamily(ThisUnitFamilyIndex).BaseUnit
                ThisUserToSolverConversionFactor = GetConversionFactor(ThisUnitFamilyIndex, XUnits, ThisSolverBaseUnit)
            Else
                ThisUserToSolverConversionFactor = 1
            End If
        Else
            ThisUnitFamilyIndex = -1
            ThisUserToSolverConversionFactor = 1
        End If
        For ThisDPIndex = 1 To mvarNumDataPoints
            Select Case ThisUnitFamilyIndex
            ' Unit families 6, 11 and 12 go through ConvertPressure with LocalPAmbient, and family
            ' 7 through ConvertTemperature, rather than a single factor.
            Case 6, 11, 12
                'special case
                mvarXSolver(ThisDPIndex) = ConvertPressure(mvarXValue(ThisDPIndex), XUnits, _
                        ThisSolverBaseUnit, LocalPAmbient)
            Case 7
                'special case
                mvarXSolver(ThisDPIndex) = _
                        ConvertTemperature(mvarXValue(ThisDPIndex), XUnits, ThisSolverBaseUnit)
            Case Else
                mvarXSolver(ThisDPIndex) = ThisUserToSolverConversionFactor * mvarXValue(ThisDPIndex)
            End Select
        Next ThisDPIndex
        For ThisYGroup = 1 To mvarNumYGroups
            If UnitsExist(mvarYUnits(ThisYGroup)) Then
                ThisUnitFamilyIndex = GetUnitFamilyIndexFromUnitName(mvarYUnits(ThisYGroup))
                If ThisUnitFamilyIndex = -1 Then
                    'this is a special case where density is merged with dynamic viscosity
                    ThisSolverBaseUnit = "None"
                    ThisUserToSolverConversionFactor = 1
                Else
                    ThisSolverBaseUnit = UnitFamily(ThisUnitFamilyIndex).BaseUnit
                    ThisUserToSolverConversionFactor = GetConversionFactor(ThisUnitFamilyIndex, mvarYUnits(ThisYGroup), ThisSolverBaseUnit)
                End If
            Else
                ThisUnitFamilyIndex = 0
                ThisSolverBaseUnit = "None"
                ThisUserToSolverConversionFactor = 1
            End If
            ' BaseAreaRatio divides the factor by its square, so a ratio of 2 gives a quarter of
            ' the factor. SteadyK then multiplies it. Both affect only the Case Else conversions.
            If BaseAreaRatio > 0 Then
                ThisUserToSolverConversionFactor = ThisUserToSolverConversionFactor / BaseAreaRatio ^ 2
            End If
            If SteadyK > 0 Then ThisUserToSolverConversionFactor = ThisUserToSolverConversionFactor * SteadyK
            For ThisDPIndex = 1 To mvarNumDataPoints
                ' Values not above GetSpecialOutputFlags(0, True) are copied unchanged so empty
                ' markers survive the conversion.
                If mvarYValue(ThisYGroup, ThisDPIndex) > GetSpecialOutputFlags(0, True) Then
                    Select Case ThisUnitFamilyIndex
                    Case 6, 11, 12
                        'special case
                        mvarYSolver(ThisYGroup, ThisDPIndex) = ConvertPressure(mvarYValue(ThisYGroup, ThisDPIndex), YUnits(ThisYGroup), ThisSolverBaseUnit, LocalPAmbient)
                    Case 7
                        'special case
                        mvarYSolver(ThisYGroup, ThisDPIndex) = ConvertTemperature(mvarYValue(ThisYGroup, ThisDPIndex), YUnits(ThisYGroup), ThisSolverBaseUnit)
                    Case Else
                        If BaseAreaRatio <= 0 Then
                            'there is no area involved - just convert the number
                            mvarYSolver(ThisYGroup, ThisDPIndex) = ThisUserToSolverConversionFactor * mvarYValue(ThisYGroup, ThisDPIndex)
                        Else
                            ' When an area ratio is given, negative y values are copied unscaled.
                            If mvarYValue(ThisYGroup, ThisDPIndex) < 0 Then
                                mvarYSolver(ThisYGroup, ThisDPIndex) = mvarYValue(ThisYGroup, ThisDPIndex)
                            Else
                                mvarYSolver(ThisYGroup, ThisDPIndex) = ThisUserToSolverConversionFactor * mvarYValue(ThisYGroup, ThisDPIndex)
                            End If
                        End If
                    End Select
                Else
                    mvarYSolver(ThisYGroup, ThisDPIndex) = mvarYValue(ThisYGroup, ThisDPIndex)
                End If
            Next ThisDPIndex
        Next ThisYGroup

        ' These come from the first and last rows, so they match the x range only when x is sorted
        ' ascending.
        DeltaXSolver = mvarXSolver(mvarNumDataPoints) - mvarXSolver(1)
        MaxXSolver = mvarXSolver(mvarNumDataPoints)
        MinXSolver = mvarXSolver(1)

    End Sub
    ''' <summary>
    ''' Field order is the optional key, the group count, the row count, the x units, one unit per y
    ''' column, then for each row x followed by every y. This mirrors BuildDataSetData.
    ''' </summary>
    Public Sub ParseDataSetData(ByRef WholeLine As String, ByRef IPos As Integer, Optional ByRef ReadRefKeyInfo As Boolean = True)
        '--------------------------------------------------------------------------------------
        'This is the opposite of the BuildDataSetData function
        'Comment1: This routine parses the general data from the data set
        'Comment2: The reference information which connects this tabular data
        'to the object is parsed elsewhere (parent object call the
        'ParseDataSetReferences function in this class module)
        '--------------------------------------------------------------------------------------
        Dim ErrFlag, ThisDPNumber, ThisDPIndex, ThisYGroup, UnusedInt As Integer
        Dim TSepType As Integer
        Dim TempRefKey As String
        Dim TempC1 As Single
        Dim TempC2 As Single
        Dim UnusedBool As Boolean

        If EXE_Mode Then On Error Resume Next
        'NOTES:  Use the Global Mod functions to read-in data
        'that is kept in storage as singles on a line separated by sepTypes
        'the ErrFlag determines whether or not the read process worked
        'this allows the program to catch a missing line.

        TSepType = 0

        '1)  Read in the reference key - but only once...
        If ReadRefKeyInfo Then
            GetStringData(WholeLine, IPos, TSepType, TempRefKey, ErrFlag, True)
            If ErrFlag <> 0 Then Exit Sub
            ' The first key read wins; RefKey changes only while it is still "None".
            If RefKey = "None" Then
                RefKey = TempRefKey
            End If
        Else
            RefKey = "None"
        End If
        '2)  Read in the information for Y values
        GetIntegerData(WholeLine, IPos, TSepType, mvarNumYGroups, ErrFlag)
        ' A negative group count is read as its absolute value.
        mvarNumYGroups = Math.Abs(mvarNumYGroups)
        If ErrFlag <> 0 Then Exit Sub
        GetIntegerData(WholeLine, IPos, TSepType, ThisDPNumber, ErrFlag)
        If ErrFlag <> 0 Then Exit Sub
        ' ResetNumYGroups discards old y values and units before the units are read.
        Call ResetNumYGroups(mvarNumYGroups)

        '3)  Read in the units of the Independent value
        GetStringData(WholeLine, IPos, TSepType, XUnits, ErrFlag, True)
        For ThisYGroup = 1 To mvarNumYGroups
            '4)  Read in the units used for each group of dependent values
            GetStringData(WholeLine, IPos, TSepType, mvarYUnits(ThisYGroup), ErrFlag, True)
        Next ThisYGroup
        ' Rows are sized to the stored count and then written by index, so the line's order is
        ' kept without sorting. A read error stops partway through, leaving the remaining rows at
        ' 0.
        Call ReDimNumRows(ThisDPNumber)

        '5) Loop and read in the Independent and Dependent values
        For ThisDPIndex = 1 To ThisDPNumber
            'Read in the Independent (x) value
            GetSingleData(WholeLine, IPos, TSepType, TempC1, ErrFlag)
            If ErrFlag <> 0 Then Exit Sub

            '   READ IN THE DEPENDENT PARAMETER
            GetSingleData(WholeLine, IPos, TSepType, TempC2, ErrFlag)
            If ErrFlag <> 0 Then Exit Sub

            UnusedInt = AddXYData(TempC1, TempC2, 1, ThisDPIndex)

            For ThisYGroup = 2 To mvarNumYGroups
                '   READ IN THE DEPENDENT PARAMETER
                GetSingleData(WholeLine, IPos, TSepType, TempC2, ErrFlag)
                If ErrFlag <> 0 Then Exit Sub

                UnusedInt = AddXYData(TempC1, TempC2, ThisYGroup, ThisDPIndex)

            Next ThisYGroup
        Next ThisDPIndex

    End Sub
    ''' <summary>
    ''' Field order is key, object type, scenario count, then for each scenario its number, its
    ''' reference count and the tags. Each tag goes through AddRefObj, so a repeated tag in the same
    ''' scenario is kept once.
    ''' </summary>
    Public Sub ParseDataSetReferences(ByRef WholeLine As String, ByRef IPos As Integer)
        '--------------------------------------------------------------------------------------
        'This is the opposite of the BuildDataSetReference function
        'Comment1: This routine parses the references for which objects to assign this
        'raw dataset to.
        '--------------------------------------------------------------------------------------
        Dim TempRefKey As String
        Dim TempObjType, NumRefScens, ScenIndex, NumRefObjs, RefObjId, LocalScenNum As Integer
        Dim ThisRefScen, ThisRefObj, UnusedInt, ErrFlag, TSepType As Integer

        If EXE_Mode Then On Error Resume Next

        TSepType = 0


        '1)  Read in the reference key - but only once...
        GetStringData(WholeLine, IPos, TSepType, TempRefKey, ErrFlag, True)
        If RefKey = "None" Then
            RefKey = TempRefKey
        End If
        GetIntegerData(WholeLine, IPos, TSepType, RefObjType, ErrFlag)

        '3)  Read in the number of scenarios containing references
        GetIntegerData(WholeLine, IPos, TSepType, NumRefScens, ErrFlag)

        For ThisRefScen = 1 To NumRefScens
            GetIntegerData(WholeLine, IPos, TSepType, LocalScenNum, ErrFlag)
            'read in the actual number of refs in this scenario
            GetIntegerData(WholeLine, IPos, TSepType, NumRefObjs, ErrFlag)
            'read in the reference object data
            For ThisRefObj = 1 To NumRefObjs
                GetIntegerData(WholeLine, IPos, TSepType, RefObjId, ErrFlag)
                UnusedInt = AddRefObj(RefObjId, LocalScenNum, RefObjType)
            Next ThisRefObj
        Next ThisRefScen

    End Sub
    ''' <summary>
    ''' Field order matches what ParseDataSetData reads. Numbers go through CDecimalWrite(ToSTR()),
    ''' while units are written as they stand.
    ''' </summary>
    Public Function BuildDataSetData(Optional ByRef AddRefKeyInfo As Boolean = True) As String
        '--------------------------------------------------------------------------------------
        'Comment1: This routine builds a string to indicate information about the
        'raw data set
        'Comment2: The string is analogous to a line of data in dat file format
        '--------------------------------------------------------------------------------------
        Dim ThisDPIndex, ThisYGroup As Integer
        Dim TempString As New System.Text.StringBuilder

        If EXE_Mode Then On Error Resume Next

        If AddRefKeyInfo Then
            TempString.Append(RefKey)
        Else
            TempString.Append("")
        End If
        '2)  Write out the information for Y values
        TempString.Append("," & CDecimalWrite(ToSTR(mvarNumYGroups)))
        TempString.Append("," & CDecimalWrite(ToSTR(mvarNumDataPoints)))
        '3)  Write out the units of the Independent value
        TempString.Append("," & XUnits)
        For ThisYGroup = 1 To mvarNumYGroups
            '4)  Write out the units used for each group of dependent values
            TempString.Append("," & mvarYUnits(ThisYGroup))
        Next ThisYGroup

        For ThisDPIndex = 1 To mvarNumDataPoints
            'Append the Independent (x) value
            TempString.Append("," & CDecimalWrite(ToSTR(mvarXValue(ThisDPIndex))))

            'Append the Dependent (y) data
            For ThisYGroup = 1 To mvarNumYGroups
                TempString.Append("," & CDecimalWrite(ToSTR(mvarYValue(ThisYGroup, ThisDPIndex))))
            Next ThisYGroup
        Next ThisDPIndex
        BuildDataSetData = TempString.ToString
    End Function
    ''' <summary>
    ''' Field order is key, type, number of scenarios, then for each scenario its number, its
    ''' reference count and its tags. ParseDataSetReferences reads the same order.
    ''' </summary>
    Public Function BuildDataSetReference(ByRef OnlyIncludeScenariosWritten As Boolean) As String
        '--------------------------------------------------------------------------------------
        'Comment1: This routine builds a string that indicates which objects link to
        'this raw data set
        'Comment2: The string is analogous to a line of data in dat file format
        '--------------------------------------------------------------------------------------
        Dim ThisSValue, ThisRefObj As Integer
        Dim TempScenRef() As Integer 'this is the reason for this data belongs
        Dim NumScenWithRefs, ScenNumToInclude As Integer
        Dim IncludeScen As Boolean

        If EXE_Mode Then On Error Resume Next

        ' References whose scenario number is outside 1 to NumScenarios are counted nowhere and
        ' never written.
        ReDim TempScenRef(ScenarioMgr.NumScenarios)
        For ThisSValue = 1 To ScenarioMgr.NumScenarios
            If OnlyIncludeScenariosWritten Then
                If ScenarioMgr.Scenario(ThisSValue).PrunedScenarioIndex > 0 Then
                    IncludeScen = True
                Else
                    IncludeScen = False
                End If
            Else
                IncludeScen = True
            End If
            If IncludeScen Then
                For ThisRefObj = 1 To mvarNumRefObjects
                    If mvarRefObjTagScenarioNum(ThisRefObj) = ThisSValue Then
                        TempScenRef(ThisSValue) = TempScenRef(ThisSValue) + 1
                    End If
                Next ThisRefObj
            End If
        Next ThisSValue

        'Now ... write it out
        BuildDataSetReference = ""
        NumScenWithRefs = 0
        For ThisSValue = 1 To ScenarioMgr.NumScenarios
            If TempScenRef(ThisSValue) > 0 Then
                NumScenWithRefs = NumScenWithRefs + 1
                ' With OnlyIncludeScenariosWritten, scenarios without a positive
                ' PrunedScenarioIndex were skipped above. The rest are written under the pruned
                ' number so the numbers match the scenarios actually written.
                If OnlyIncludeScenariosWritten Then
                    BuildDataSetReference = BuildDataSetReference & "," & _
                            CDecimalWrite(ToSTR(ScenarioMgr.Scenario(ThisSValue).PrunedScenarioIndex))
                Else
                    BuildDataSetReference = BuildDataSetReference & "," & _
                            CDecimalWrite(ToSTR(ThisSValue)) 'original scenario counter
                End If
                BuildDataSetReference = BuildDataSetReference & "," & _
                            CDecimalWrite(ToSTR(TempScenRef(ThisSValue))) 'num of references in this scenario

                For ThisRefObj = 1 To mvarNumRefObjects
                    If mvarRefObjTagScenarioNum(ThisRefObj) = ThisSValue Then
                        BuildDataSetReference = BuildDataSetReference & _
                                "," & CDecimalWrite(ToSTR(mvarRefObjTag(ThisRefObj)))
                    End If
                Next ThisRefObj
            End If
        Next ThisSValue

        ' The scenario count goes in front only now, because it is known only after the loop.
        BuildDataSetReference = RefKey & "," & RefObjType & "," & _
                    CDecimalWrite(ToSTR(NumScenWithRefs)) & BuildDataSetReference
    End Function
    ''' <summary>
    ''' Scenario numbers above ScenarioIndex drop by one so they follow the renumbered scenario
    ''' list.
    ''' </summary>
    Public Sub DeleteAndShiftScenarioReferences(ByRef ScenarioIndex As Integer)
        'deletes all (reduced) refobj keys associated with the old scenario index
        'then shift all higher scenario numbers down 1
        Dim ThisRefObj, TempRefObjTag As Integer

        If EXE_Mode Then On Error Resume Next
        ' Walking downward keeps entries already decremented at higher indexes. RemoveRefObj takes
        ' the first match, so it still removes this entry even if a shifted entry now has the same
        ' tag and scenario.
        For ThisRefObj = mvarNumRefObjects To 1 Step -1
            If mvarRefObjTagScenarioNum(ThisRefObj) = ScenarioIndex Then
                TempRefObjTag = mvarRefObjTag(ThisRefObj)
                Call RemoveRefObj(TempRefObjTag, ScenarioIndex)
            ElseIf mvarRefObjTagScenarioNum(ThisRefObj) > ScenarioIndex Then
                mvarRefObjTagScenarioNum(ThisRefObj) = mvarRefObjTagScenarioNum(ThisRefObj) - 1
            End If
        Next ThisRefObj
    End Sub

    Public Sub PrintRawDataReferences()
        'this routine is used for testing during development
        Dim ThisRefObj As Integer

        For ThisRefObj = 1 To mvarNumRefObjects
        Next ThisRefObj
    End Sub
    ''' <summary>
    ''' Uses exact floating-point comparison. The column count is not compared directly; only this
    ''' object's columns are checked.
    ''' </summary>
    Public Function HasDataChanged(ByRef TempRawDataObj As CRawDataSet) As Boolean
        '---------------------------------------------------------------
        'Purpose: Check a copy of the current data against what's in
        'the raw dataset and see if anything has changed
        '---------------------------------------------------------------
        Dim ThisXDP, ThisYCol As Integer

        If EXE_Mode Then On Error Resume Next

        If TempRawDataObj.NumDataPoints <> mvarNumDataPoints Then
            HasDataChanged = True
            Exit Function
        End If
        If TempRawDataObj.XUnits <> XUnits Then
            HasDataChanged = True
            Exit Function
        End If
        For ThisYCol = 1 To mvarNumYGroups
            If TempRawDataObj.YUnits(ThisYCol) <> mvarYUnits(ThisYCol) Then
                HasDataChanged = True
                Exit Function
            End If
        Next ThisYCol
        For ThisXDP = 1 To mvarNumDataPoints
            If mvarXValue(ThisXDP) <> TempRawDataObj.XValue(ThisXDP) Then
                HasDataChanged = True
                Exit Function
            End If
            For ThisYCol = 1 To mvarNumYGroups
                If mvarYValue(ThisYCol, ThisXDP) <> TempRawDataObj.YValue(ThisXDP, ThisYCol) Then
                    HasDataChanged = True
                    Exit Function
                End If
            Next ThisYCol
        Next ThisXDP
        HasDataChanged = False
    End Function
    ''' <summary>
    ''' NumYGroups is kept but the units are cleared, so ResetNumYGroups must follow before y data
    ''' are used.
    ''' </summary>
    Public Function ClearAllXYData()
        If EXE_Mode Then On Error Resume Next

        mvarXValue = Nothing
        mvarYValue = Nothing
        mvarYUnits = Nothing
        mvarNumDataPoints = 0
        mvarXSolver = Nothing
        mvarYSolver = Nothing
    End Function
    ''' <summary>
    ''' Starts with one y column and no rows, so AddXYData works right away.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        RefKey = "None" 'the string identifier for this raw data set (relates it to a PE func)
        RefObjType = 0
        TempObjIndex = 0 'unused scratch area to store a temporary object index
        mvarNumYGroups = 1 'indicates by how many groups the y values in the data set have
        mvarNumDataPoints = 0 'the number of x or y values
        mvarNumRefObjects = 0 'can relate to multiple objects
        Call ResetNumYGroups(mvarNumYGroups)
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    ''' <summary>
    ''' A nonzero scenario removes only that scenario's entries, walking downward so the shifting
    ''' inside RemoveRefObj does not skip any.
    ''' </summary>
    Public Sub ClearAllReferences(ByRef ScenarioNum As Integer)
        'if the scenario number is passed as 0,
        ' then remove all reference objects from all scenarios
        Dim ThisRefObj As Integer

        If EXE_Mode Then On Error Resume Next

        If ScenarioNum = 0 Then
            mvarNumRefObjects = 0
            mvarRefObjTag = Nothing
            mvarRefObjTagScenarioNum = Nothing
        Else
            For ThisRefObj = mvarNumRefObjects To 1 Step -1
                If mvarRefObjTagScenarioNum(ThisRefObj) = ScenarioNum Then
                    Call RemoveRefObj(mvarRefObjTag(ThisRefObj), mvarRefObjTagScenarioNum(ThisRefObj))
                End If
            Next ThisRefObj
        End If
    End Sub
    Public Sub MarkYDataEmpty(Optional ByRef Column As Integer = 1)
        Dim ThisXPoint As Integer

        If EXE_Mode Then On Error Resume Next

        For ThisXPoint = 1 To mvarNumDataPoints
            mvarYValue(Column, ThisXPoint) = GetSpecialOutputFlags(3, False)
        Next ThisXPoint
    End Sub
    ''' <summary>
    ''' Returns the x, in user units, of the largest y. Ties go to the later row because of the
    ''' &gt;=.
    ''' </summary>
    Public Function GetIndependentAtMaxValue(Optional ByRef YDataColumn As Integer = 1) As Single
        Dim ThisDataPoint As Integer
        Dim TempYMax, TempXTemp As Single

        If EXE_Mode Then On Error Resume Next

        If YDataColumn > mvarNumYGroups Then
            GetIndependentAtMaxValue = GetSpecialOutputFlags(3, False)
            Exit Function
        End If
        If mvarNumDataPoints < 2 Then
            If mvarNumDataPoints = 1 Then
                'Never say never ... if only one data point, use it
                GetIndependentAtMaxValue = mvarXValue(1)
                Exit Function
            Else
                GetIndependentAtMaxValue = GetSpecialOutputFlags(3, False)
                Exit Function
            End If
        End If

        'Make sure there is at least one valid data point
        If GetNumValidPoints(YDataColumn) = 0 Then
            GetIndependentAtMaxValue = GetSpecialOutputFlags(3, False)
            Exit Function
        End If

        TempYMax = GetSpecialOutputFlags(3, False)
        For ThisDataPoint = 1 To mvarNumDataPoints
            If mvarYValue(YDataColumn, ThisDataPoint) >= TempYMax Then
                TempYMax = mvarYValue(YDataColumn, ThisDataPoint)
                TempXTemp = mvarXValue(ThisDataPoint)
            End If
        Next

        GetIndependentAtMaxValue = TempXTemp

    End Function
    ''' <summary>
    ''' Scales the solver x values only. The next SetupArraysInSolverUnits rebuilds them from user
    ''' values and drops the scaling. Values not above the threshold keep their markers. Example: a
    ''' Ratio of 2 turns 3 into 6.
    ''' </summary>
    Public Sub RatioSolverXData(ByVal Ratio As Single)
        'It relays the current x data in the modify function to the pilot function, but
        'in solver units.
        Dim ThisDataPoint As Integer

        For ThisDataPoint = 1 To mvarNumDataPoints

            If mvarXSolver(ThisDataPoint) > GetSpecialOutputFlags(0, False) Then
                mvarXSolver(ThisDataPoint) = mvarXSolver(ThisDataPoint) * Ratio
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same as RatioSolverXData for one solver y column.
    ''' </summary>
    Public Sub RatioSolverYData(ByVal YDataColumn As Integer, ByVal Ratio As Single)
        Dim ThisDataPoint As Integer

        For ThisDataPoint = 1 To mvarNumDataPoints

            If mvarYSolver(YDataColumn, ThisDataPoint) > GetSpecialOutputFlags(0, False) Then
                mvarYSolver(YDataColumn, ThisDataPoint) = mvarYSolver(YDataColumn, ThisDataPoint) * Ratio
            End If
        Next
    End Sub
    ''' <summary>
    ''' YColumn 0 lists every column. With OnlyValidData a row is skipped unless one of the listed y
    ''' values is valid. Empty cells keep their separator so columns line up. Lines are joined with
    ''' CRLF and there is none at the end. Validity is judged on user values even when
    ''' UseSolverValues is set.
    ''' </summary>
    Public Function DataList(Optional ByRef YColumn As Integer = 1, Optional ByRef LeadingIndex As Boolean = False, Optional ByRef SepType As sepTypeEnum = sepTypeEnum.sepTypeTab, Optional ByRef OnlyValidData As Boolean = True, Optional ByRef UseSolverValues As Boolean = False, Optional ByRef AddLeadingSepChar As Boolean = False) As String
        Dim ThisXPoint, ThisYGroup, BeginYColumn, ThisPointOutputted, EndYColumn As Integer
        Dim ThisDataLine As String
        Dim WriteThisRow As Boolean

        'feed datalist to the waterhammer module
        Dim ThisDataList As String

        ' -------------------------------------------------
        ' this code adds all the data in a string
        ' -------------------------------------------------

        If YColumn = 0 Then
            BeginYColumn = 1
            EndYColumn = mvarNumYGroups
        Else
            BeginYColumn = YColumn
            EndYColumn = YColumn
        End If
        Dim Sep As String = GetSepTypeCharacter(SepType)

        ThisPointOutputted = 0
        For ThisXPoint = 1 To mvarNumDataPoints
            ThisDataLine = ""

            If OnlyValidData Then
                WriteThisRow = False
                For ThisYGroup = BeginYColumn To EndYColumn
                    If YValue(ThisXPoint, ThisYGroup) > GetSpecialOutputFlags(0, False) Then
                        WriteThisRow = True
                        Exit For
                    End If
                Next ThisYGroup
            Else
                WriteThisRow = True
            End If
            If WriteThisRow Then
                ThisPointOutputted = ThisPointOutputted + 1


                ' LeadingIndex numbers the output rows, so the numbering stays consecutive when
                ' rows are skipped.
                If LeadingIndex Then
                    ThisDataLine = ToSTR(ThisPointOutputted) & Sep
                ElseIf AddLeadingSepChar Then
                    ThisDataLine = Sep
                End If

                If UseSolverValues Then
                    ThisDataLine = ThisDataLine & ToSTR(XValueSolverUnits(ThisXPoint))
                Else
                    ThisDataLine = ThisDataLine & ToSTR(XValue(ThisXPoint))
                End If

                For ThisYGroup = BeginYColumn To EndYColumn
                    ThisDataLine = ThisDataLine & Sep
                    If YValue(ThisXPoint, ThisYGroup) > GetSpecialOutputFlags(0, False) Then
                        If UseSolverValues Then
                            ThisDataLine = ThisDataLine & _
                                    ToSTR(YValueSolverUnits(ThisXPoint, ThisYGroup))
                        Else
                            ThisDataLine = ThisDataLine & _
                                    ToSTR(YValue(ThisXPoint, ThisYGroup))
                        End If
                    End If
                Next ThisYGroup

                If ThisPointOutputted > 1 Then ThisDataList = ThisDataList & vbCrLf
                ThisDataList = ThisDataList & ThisDataLine

            End If
        Next ThisXPoint
        DataList = ThisDataList

    End Function
    Public Function GetMaxXValue()
        If mvarNumDataPoints > 0 Then GetMaxXValue = MaxMinSet(mvarNumDataPoints, mvarXValue, MaxMinEnum.MaxFlag, Nothing)
    End Function
    Public Function GetMinXValue()
        If mvarNumDataPoints > 0 Then GetMinXValue = MaxMinSet(mvarNumDataPoints, mvarXValue, MaxMinEnum.MinFlag, Nothing)
    End Function
    Public Function GetMinYValue(Optional ByRef YColumn As Integer = 1)
        Dim ThisPt As Integer
        Dim TempArray() As Single

        If mvarNumDataPoints > 0 And YColumn <= mvarNumYGroups Then
            ReDim TempArray(mvarNumDataPoints)
            For ThisPt = 1 To mvarNumDataPoints
                TempArray(ThisPt) = mvarYValue(YColumn, ThisPt)
            Next ThisPt
            GetMinYValue = MaxMinSet(mvarNumDataPoints, TempArray, MaxMinEnum.MinFlag, Nothing)
        End If
    End Function
    Public Function GetMaxYValue(Optional ByRef YColumn As Integer = 1)
        Dim ThisPt As Integer
        Dim TempArray() As Single

        If mvarNumDataPoints > 0 And YColumn <= mvarNumYGroups Then
            ReDim TempArray(mvarNumDataPoints)
            For ThisPt = 1 To mvarNumDataPoints
                TempArray(ThisPt) = mvarYValue(YColumn, ThisPt)
            Next ThisPt
            GetMaxYValue = MaxMinSet(mvarNumDataPoints, TempArray, MaxMinEnum.MaxFlag, Nothing)
        End If
    End Function
    ''' <summary>
    ''' Row 0 and column 0 are left alone. x goes to column 1 and y column k to column k+1. Grid
    ''' rows only grow, so leftover rows are cleared of text and data first.
    ''' </summary>
    Public Sub LoadDataIntoGrid(ByRef Grid1 As C1FlexGridClassic)
        Dim ThisXPoint, ThisYGroup As Integer

        With Grid1
            .Clear(ClearWhereSettings.flexClearScrollable, ClearWhatSettings.flexClearText)
            .Clear(ClearWhereSettings.flexClearScrollable, ClearWhatSettings.flexClearData)
            .Cols = mvarNumYGroups + 2
            If .Rows < mvarNumDataPoints + 1 Then .Rows = mvarNumDataPoints + 1
            For ThisXPoint = 1 To mvarNumDataPoints
                .set_TextMatrix(ThisXPoint, 1, ToSTR(mvarXValue(ThisXPoint)))
                For ThisYGroup = 1 To mvarNumYGroups
                    .set_TextMatrix(ThisXPoint, ThisYGroup + 1, ToSTR(mvarYValue(ThisYGroup, ThisXPoint)))
                Next ThisYGroup
            Next ThisXPoint
        End With
    End Sub
    ''' <summary>
    ''' Replaces all rows from Grid1. x comes from XCol, y column k from XCol+k, and units from
    ''' UnitRow when it is above 0. NumYGroups must already cover NumYCol. The arrays are sized to
    ''' the grid's row count so AddXYData can insert without resizing.
    ''' </summary>
    Public Sub TransferDataFromGrid(ByRef Grid1 As C1FlexGridClassic, Optional ByRef XCol As Integer = 1, Optional ByRef NumYCol As Integer = 1, Optional ByRef SortDirection As Integer = 1, Optional ByVal UnitRow As Integer = 0)
        Dim ThisRow, ThisCol, TempInt, UnusedInt As Integer

        mvarXValue = Nothing
        mvarYValue = Nothing
        mvarNumDataPoints = 0
        mvarXSolver = Nothing
        mvarYSolver = Nothing

        With Grid1
            ReDim Preserve mvarXValue(.Rows)
            ReDim Preserve mvarYValue(mvarNumYGroups, .Rows)
            If UnitRow > 0 Then
                XUnits = .get_TextMatrix(UnitRow, XCol)
                For ThisCol = XCol + 1 To XCol + NumYCol
                    YUnits(ThisCol - XCol) = .get_TextMatrix(UnitRow, ThisCol)
                Next
            End If

            ' Rows whose x is not numeric are skipped, and a row adds nothing until one of its y
            ' cells is numeric. That first y creates the row in sorted position, and the row's
            ' other y cells are written at the returned index.
            For ThisRow = UnitRow + 1 To .Rows - 1
                TempInt = 0
                If IsNumeric(.get_TextMatrix(ThisRow, XCol)) Then
                    For ThisCol = XCol + 1 To XCol + NumYCol
                        If IsNumeric(.get_TextMatrix(ThisRow, ThisCol)) Then
                            If TempInt = 0 Then 'the first valid data point
                                If SortDirection = 1 Then 'sort ascending
                                    TempInt = AddXYData(CSingle(.get_TextMatrix(ThisRow, XCol), False, False), _
                                            CSingle(.get_TextMatrix(ThisRow, ThisCol), False, False), ThisCol - XCol, -2, True)
                                ElseIf SortDirection = -1 Then 'sort descending
                                    TempInt = AddXYData(CSingle(.get_TextMatrix(ThisRow, XCol), False, False), _
                                            CSingle(.get_TextMatrix(ThisRow, ThisCol), False, False), ThisCol - XCol, -4, True)
                                Else 'leave as is
                                    TempInt = AddXYData(CSingle(.get_TextMatrix(ThisRow, XCol), False, False), _
                                            CSingle(.get_TextMatrix(ThisRow, ThisCol), False, False), ThisCol - XCol, 0, True)
                                End If
                            Else
                                UnusedInt = AddXYData(CSingle(.get_TextMatrix(ThisRow, XCol), False, False), _
                                        CSingle(.get_TextMatrix(ThisRow, ThisCol), False, False), ThisCol - XCol, TempInt, True)
                            End If
                        End If
                    Next ThisCol
                End If
            Next ThisRow


        End With
    End Sub

    ''' <summary>
    ''' Inverse lookup in solver units: returns the x at which column YDataColumn reaches
    ''' DependentValue. A row is usable when its x, not its y, is above GetSpecialOutputFlags(0,
    ''' False). SetupArraysInSolverUnits must have run first.
    ''' </summary>
    Public Function GetInterpolatedXValueFromY(ByRef DependentValue As Single, Optional ByRef YDataColumn As Integer = 1, Optional ByRef AllowExtrapolation As Boolean = True, Optional ByRef StartIndex As Integer = 0, Optional ByRef ValveWithKData As Boolean = False) As Single
        '---------------------------------------------------------
        'Comments: I am assuming that data order is not necessarily
        'ascending or descending.  To this end, I search for the first
        'point that is higher and then the first point that is
        'lower.  If the lower point is higher or the first point
        'is higher and the second point is lower, there is an error
        '--------------------------------------------------------
        Dim FirstPoint As Integer
        Dim SecondPoint As Integer
        Dim IPoint As Integer
        Dim MIndex As Integer
        Dim NewStartIndex As Integer
        Dim ExtrapolationTookPlace As Boolean
        Dim Result As Single
        Dim TempVariable As Single
        Dim TrueKHigh As Boolean
        Dim FirstYBegin As Single
        Dim SecondYBegin As Single

        If EXE_Mode Then On Error Resume Next


        If YDataColumn > mvarNumYGroups Then
            GetInterpolatedXValueFromY = GetSpecialOutputFlags(3, False)
            Exit Function
        End If
        If mvarNumDataPoints < 2 Then
            If mvarNumDataPoints = 1 Then
                GetInterpolatedXValueFromY = mvarXSolver(1)
                Exit Function
            Else
                GetInterpolatedXValueFromY = GetSpecialOutputFlags(3, False)
                Exit Function
            End If
        End If

        'Check first point
        If NearRealNumbers(DependentValue, mvarYSolver(YDataColumn, 1), 0.99999) Then
            GetInterpolatedXValueFromY = mvarXSolver(1)
            Exit Function
        End If

        FirstPoint = 0
        SecondPoint = 0
        ExtrapolationTookPlace = False

        'If the kvalve has Ktrue = .65 then the last data point in the mid pressure
        'group will have the highest k value while the row with the same Kh will
        'have the highest y value (ie. Kl is jammed up to Kh).
        FirstYBegin = GetSpecialOutputFlags(0, True)
        ' Both start at GetSpecialOutputFlags(0, True) and are filled in turn by the first two
        ' rows whose y is valid. Their order decides whether the column is searched as rising or
        ' falling; with fewer than two valid rows it is treated as rising.
        SecondYBegin = GetSpecialOutputFlags(0, True)
        NewStartIndex = 1
        For MIndex = NewStartIndex To mvarNumDataPoints
            If mvarYSolver(YDataColumn, MIndex) > GetSpecialOutputFlags(0, False) Then
                If FirstYBegin < GetSpecialOutputFlags(0, False) Then
                    FirstYBegin = mvarYSolver(YDataColumn, MIndex)
                ElseIf SecondYBegin < GetSpecialOutputFlags(0, False) Then
                    SecondYBegin = mvarYSolver(YDataColumn, MIndex)
                    Exit For
                End If
            End If
        Next MIndex

        TrueKHigh = True
        If FirstYBegin > GetSpecialOutputFlags(0, False) And _
            SecondYBegin > GetSpecialOutputFlags(0, False) Then
            If FirstYBegin > SecondYBegin Then TrueKHigh = False
        End If

        ' Example: y 10, 8, 5 is falling because 10 > 8. A target of 7 takes the first row with y
        ' <= 7, which is row 3, and pairs it with row 2.
        For MIndex = NewStartIndex To mvarNumDataPoints
            If TrueKHigh Then
                If mvarYSolver(YDataColumn, MIndex) >= DependentValue Then
                    If mvarXSolver(MIndex) > GetSpecialOutputFlags(0, False) Then
                        'Y value is higher than the passed value
                        SecondPoint = MIndex
                        Exit For
                    End If
                End If
            Else
                If mvarYSolver(YDataColumn, MIndex) <= DependentValue Then
                    If mvarXSolver(MIndex) > GetSpecialOutputFlags(0, False) Then
                        SecondPoint = MIndex
                        Exit For
                    End If
                End If
            End If
        Next MIndex

        If SecondPoint > 0 Then
            For MIndex = SecondPoint - 1 To 1 Step -1
                If mvarXSolver(MIndex) > GetSpecialOutputFlags(0, False) Then
                    FirstPoint = MIndex
                    Exit For
                End If
            Next MIndex
            ' Target is before every usable row: the next usable row above is taken and the two
            ' are swapped so FirstPoint is the lower index. If there is none, SecondPoint ends at
            ' 0 and the single row's x is returned.
            If FirstPoint = 0 Then
                'First cannot be zero unless Extrapolation is desired
                ExtrapolationTookPlace = True
                For IPoint = SecondPoint + 1 To mvarNumDataPoints
                    If mvarXSolver(IPoint) > GetSpecialOutputFlags(0, False) Then
                        FirstPoint = IPoint
                        Exit For
                    End If
                Next
                SwapIntegers(FirstPoint, SecondPoint)
            End If
        Else
            ExtrapolationTookPlace = True
            For IPoint = mvarNumDataPoints To 1 Step -1
                If SecondPoint = 0 Then
                    If mvarXSolver(IPoint) > GetSpecialOutputFlags(0, False) Then
                        SecondPoint = IPoint
                    End If
                Else
                    If mvarXSolver(IPoint) > GetSpecialOutputFlags(0, False) Then
                        FirstPoint = IPoint
                        Exit For
                    End If
                End If
            Next IPoint
        End If

        If FirstPoint = 0 And SecondPoint = 0 Then
            Result = GetSpecialOutputFlags(3, False)
        ElseIf FirstPoint = 0 Then
            Result = mvarXSolver(SecondPoint)
        ElseIf SecondPoint = 0 Then
            Result = mvarXSolver(FirstPoint)
        Else '2 points - either interpolate or exactly matches the 1st point
            If SecondPoint < mvarNumDataPoints - 1 And _
                    mvarYSolver(YDataColumn, SecondPoint) = DependentValue Then
                If mvarYSolver(YDataColumn, SecondPoint) = _
                        mvarYSolver(YDataColumn, SecondPoint + 1) Then
                    Result = (mvarXSolver(SecondPoint) + mvarXSolver(SecondPoint + 1)) / 2
                Else
                    Result = mvarXSolver(SecondPoint)
                End If
            ElseIf Not AllowExtrapolation And ExtrapolationTookPlace Then
                If TrueKHigh Then
                    If DependentValue <= mvarYSolver(YDataColumn, FirstPoint) Then
                        Result = mvarXSolver(FirstPoint)
                    Else
                        Result = mvarXSolver(SecondPoint)
                    End If
                Else
                    If DependentValue >= mvarYSolver(YDataColumn, FirstPoint) Then
                        Result = mvarXSolver(FirstPoint)
                    Else
                        Result = mvarXSolver(SecondPoint)
                    End If
                End If
            Else
                'these are solver units because the K value is dimensionless ... so try interpolating
                'between the Cv values instead of the K values...
                If Not ValveWithKData Then
                    ' Here Interpolate_Y receives the y values in the positions other routines use
                    ' for x, so the result is an x.
                    Result = Interpolate_Y(DependentValue, mvarYSolver(YDataColumn, FirstPoint), mvarYSolver(YDataColumn, SecondPoint), mvarXSolver(FirstPoint), mvarXSolver(SecondPoint))
                ElseIf DependentValue >= 0 And mvarYSolver(YDataColumn, FirstPoint) >= 0 _
                        And mvarYSolver(YDataColumn, SecondPoint) >= 0 Then
                    'do the interpolation as normal, it's below the kh but above 0
                    Result = Interpolate_Y(DependentValue, mvarYSolver(YDataColumn, FirstPoint), _
                            mvarYSolver(YDataColumn, SecondPoint), mvarXSolver(FirstPoint), mvarXSolver(SecondPoint))
                Else
                    'this is in the region that K is in the pressure jump.
                    'if the kvalve code is causing problems, make one big jump like this
                    If DependentValue < 0 Then
                        ' Outside the non-negative range, the lookup moves to mvarYSolverCv, which
                        ' only SetupArraysInCvUnits fills. The target is scaled from a known row
                        ' by the square root of the y ratio: Cv 4, y 9 and a target of 1 give 4 ×
                        ' 3 = 12. A negative target maps to 0.
                        TempVariable = 0
                    ElseIf mvarYSolver(YDataColumn, FirstPoint) > 0 Then
                        TempVariable = mvarYSolverCv(YDataColumn, FirstPoint) * (mvarYSolver( _
                                YDataColumn, FirstPoint) / DependentValue) ^ 0.5
                    ElseIf mvarYSolver(YDataColumn, SecondPoint) > 0 Then
                        TempVariable = mvarYSolverCv(YDataColumn, SecondPoint) * (mvarYSolver( _
                                YDataColumn, SecondPoint) / DependentValue) ^ 0.5
                    Else
                        Call WriteLog()
                    End If
                    'this will treat it like a cv that equality is obtained when the length is
                    'at the known high K pressure jump length
                    Result = Interpolate_Y(TempVariable, mvarYSolverCv(YDataColumn, FirstPoint), _
                            mvarYSolverCv(YDataColumn, _
                            SecondPoint), mvarXSolver(FirstPoint), mvarXSolver(SecondPoint))
                End If
            End If
        End If
        GetInterpolatedXValueFromY = Result
    End Function
    ''' <summary>
    ''' Returns True as soon as two neighbouring rows have different y values, empty markers
    ''' included. A column with one row or all-equal values returns False.
    ''' </summary>
    Public Function YDataVaries(Optional ByRef YDataColumn As Integer = 1) As Boolean
        'NOTES: This function returns true if you can draw a line that has
        'vertical portions on the x-y plot.  Indicated in that the same x
        'value may have two different y values
        Dim ThisPt As Integer

        If EXE_Mode Then On Error Resume Next

        YDataVaries = False
        If YDataColumn > mvarNumYGroups Then
            Exit Function
        End If
        For ThisPt = 2 To mvarNumDataPoints
            If mvarYValue(YDataColumn, ThisPt - 1) <> mvarYValue(YDataColumn, ThisPt) Then
                YDataVaries = True
                Exit Function
            End If
        Next ThisPt
    End Function
    ''' <summary>
    ''' Returns True when any row in the column is above GetSpecialOutputFlags(0, False).
    ''' </summary>
    Public Function YDataExists(Optional ByRef YDataColumn As Integer = 1) As Boolean
        'Returns true if the specified column has valid data
        Dim ThisPt As Integer

        If EXE_Mode Then On Error Resume Next

        YDataExists = False
        If YDataColumn > mvarNumYGroups Then Exit Function
        For ThisPt = 1 To mvarNumDataPoints
            If mvarYValue(YDataColumn, ThisPt) > GetSpecialOutputFlags(0, False) Then
                YDataExists = True
                Exit Function
            End If
        Next ThisPt
    End Function
    Public Sub SetXValue(ByRef Index As Integer, ByRef NewVal As Single)
        If EXE_Mode Then On Error Resume Next

        If Index > 0 And Index <= mvarNumDataPoints Then
            mvarXValue(Index) = NewVal
        End If
    End Sub
    Public Sub SetYValue(ByRef Index As Integer, ByRef NewVal As Single, Optional ByVal Column As Integer = 1)
        If EXE_Mode Then On Error Resume Next

        If Index > 0 And Index <= mvarNumDataPoints Then
            If Column > 0 And Column <= mvarNumYGroups Then
                mvarYValue(Column, Index) = NewVal
            End If
        End If
    End Sub
    Public Sub SetupArraysInCvUnits(ByRef PipeIndex As Integer)
        'NOTES: This routine is currently unused, if I get to debugging the
        'kvalve subroutine to work ok on all different types of data, I will
        'probably use this again....
        Dim ThisYGroup As Integer
        Dim ThisPt As Integer

        If EXE_Mode Then On Error Resume Next

        ReDim mvarYSolverCv(mvarNumYGroups, mvarNumDataPoints)
        For ThisYGroup = 1 To mvarNumYGroups
            For ThisPt = 1 To mvarNumDataPoints
                If mvarYValue(ThisYGroup, ThisPt) < 0 Then
                    mvarYSolverCv(ThisYGroup, ThisPt) = 0
                ElseIf mvarYValue(ThisYGroup, ThisPt) > 0 Then
                Else
                    mvarYSolverCv(ThisYGroup, ThisPt) = 10000000000.0#
                End If
            Next ThisPt
        Next ThisYGroup

    End Sub
    ''' <summary>
    ''' Always works on y column 1. A(i) is y at point i and B(i) is the slope to point i+1: x 0,2
    ''' with y 1,5 gives A=1, B=2. Vol(i) is the rise in y over segment i, and VolAbove(i) sums Vol
    ''' from i to the end: y 0,3,7 gives Vol 3,4,0 and VolAbove 7,4,0. The caller sizes all four
    ''' arrays to NumDataPoints.
    ''' </summary>
    Private Sub CalcVolumeData(ByRef A() As Single, ByRef B() As Single, ByRef Vol() As Single, ByRef VolAbove() As Single)
        'NOTES: This calculates the equation of the line that relates Y to X in the XY
        'dataset, where Yval = A + B*(XVal-Xmin).  This routine also sets the vol that
        'is contained in each section of the pipe, as well as the total vol from the
        'indicated point to the last point.
        Dim ThisYGroup As Integer
        Dim ThisXPoint As Integer


        If EXE_Mode Then On Error Resume Next

        ThisYGroup = 1
        If ThisYGroup > mvarNumYGroups Then Exit Sub
        For ThisXPoint = 2 To mvarNumDataPoints
            If mvarXSolver(ThisXPoint) <> mvarXSolver(ThisXPoint - 1) Then
                A(ThisXPoint - 1) = mvarYSolver(ThisYGroup, ThisXPoint - 1)
                B(ThisXPoint - 1) = (mvarYSolver(ThisYGroup, ThisXPoint) - _
                            mvarYSolver(ThisYGroup, ThisXPoint - 1)) / (mvarXSolver(ThisXPoint) - _
                            mvarXSolver(ThisXPoint - 1))
            Else
                A(ThisXPoint) = 0
                B(ThisXPoint) = 0
            End If
        Next ThisXPoint
        Vol(mvarNumDataPoints) = 0

        VolAbove(mvarNumDataPoints) = 0

        For ThisXPoint = mvarNumDataPoints - 1 To 1 Step -1
            Vol(ThisXPoint) = mvarYSolver(ThisYGroup, ThisXPoint + 1) - _
                            mvarYSolver(ThisYGroup, ThisXPoint)
            VolAbove(ThisXPoint) = Vol(ThisXPoint) + VolAbove(ThisXPoint + 1)
        Next ThisXPoint

    End Sub
    ''' <summary>
    ''' The default NewYSolver of -1e29 fails the -1e28 test, so y is kept unless a value is passed.
    ''' Index is not range-checked.
    ''' </summary>
    Public Sub AdjustXYSolver(ByRef Index As Integer, ByRef NewXSolver As Single, Optional ByRef NewYSolver As Single = -1.0E+29, Optional ByRef YColumn As Integer = 1)
        mvarXSolver(Index) = NewXSolver
        If NewYSolver > -1.0E+28 Then mvarYSolver(YColumn, Index) = NewYSolver

    End Sub
    ''' <summary>
    ''' Does nothing when EXE_Mode is set. Writes one line per row with tab-separated columns.
    ''' </summary>
    Public Sub dbgCopyArrayToClipboard(Optional ByRef YColumn As Integer = 0)
        Dim Column As Integer
        Dim Sensor As Integer
        Dim s As String

        If EXE_Mode Then Exit Sub

        For Column = 1 To NumDataPoints
            s = s & XValue(Column).ToString()
            For Sensor = 1 To mvarNumYGroups
                If YColumn = 0 Or YColumn = Sensor Then
                    s = s & vbTab & YValue(Column, Sensor).ToString()
                End If
            Next
            s = s & vbCrLf
        Next
        With My.Computer.Clipboard
            .Clear()
            .SetText(s)
        End With

    End Sub
    Public Sub dbgCopySolverArrayToClipboard(Optional ByRef YColumn As Integer = 0)
        Dim Column As Integer, Sensor As Integer
        Dim s As String

        If EXE_Mode Then Exit Sub

        For Column = 1 To NumDataPoints
            s = s & ToSTR(XValueSolverUnits(Column))
            For Sensor = 1 To mvarNumYGroups
                If YColumn = 0 Or YColumn = Sensor Then
                    s = s & vbTab
                    s = s & ToSTR(YValueSolverUnits(Column, Sensor))
                End If
            Next
            s = s & vbCrLf
        Next
        With My.Computer.Clipboard
            .Clear()
            .SetText(s)
        End With

    End Sub
    ''' <summary>
    ''' Example: a maximum x of 20 passes 22 to RoundNumber.
    ''' </summary>
    Public Function EndOfXDataRounded() As Integer
        'NOTES: This function returns a rounded number close to
        'maxx times 1.1.
        EndOfXDataRounded = RoundNumber(1.1 * GetMaxXValue, 1, 1)
    End Function
    ''' <summary>
    ''' Counts rows above GetSpecialOutputFlags(3, False), the marker that MarkYDataEmpty writes
    ''' into empty cells.
    ''' </summary>
    Private Function GetNumValidPoints(Optional ByRef YDataColumn As Integer = 1) As Integer
        'NOTES: This function returns the number of points that have
        'a valid value.
        Dim ThisPoint As Integer
        Dim MaxYThreshold As Single

        GetNumValidPoints = 0
        MaxYThreshold = GetSpecialOutputFlags(3, False)
        For ThisPoint = 1 To mvarNumDataPoints
            If mvarYValue(YDataColumn, ThisPoint) > MaxYThreshold Then
                GetNumValidPoints = GetNumValidPoints + 1
            End If
        Next ThisPoint
    End Function
    ''' <summary>
    ''' Treats the y column in the solver arrays as a cumulative volume along x. It returns the x
    ''' reached after adding VolumeChange at IndependentValue; a negative change walks back toward
    ''' the first point. Both ByRef arguments are rewritten when the start lies outside the table,
    ''' so the caller sees the adjusted values. SetupArraysInSolverUnits must have run first.
    ''' </summary>
    Public Function GetInterpolatedXValueFromVolume(ByRef IndependentValue As Single, ByRef VolumeChange As Single, Optional ByRef YDataColumn As Integer = 1, Optional ByRef AllowExtrapolation As Boolean = True, Optional ByRef StartIndex As Integer = 0) As Single
        'NOTES: This function returns the interpolated value to the DP V2V value,
        'assuming the pipe represented in the dataset is fully liquid filled
        Dim StartPt As Integer
        Dim EndPt As Integer
        Dim ThisXPoint As Integer
        Dim LocalArray(4) As Single 'temporary array
        Dim A() As Single 'Y = A + B*(X-XSolver(Index))
        Dim B() As Single 'If Y < A, no volume is to the left or a negative volume can
        Dim Vol() As Single 'exist. If Y is >= A, but less than the last Y then
        Dim VolAbove() As Single 'the volume to the last point is the quad eq +/-
        Dim RestartVolume As Single 'the volume from the starting point
        Dim v As Single
        Dim xt As Single
        Dim N As Integer
        Dim xb As Single
        Dim VolFound As Boolean 'investigate whether or not the volume specified
        'extends bedyond the last height in the table and if it does, then see we
        'can extrapolate along the pipe to get the "b" height value

        If EXE_Mode Then On Error Resume Next

        If VolumeChange = 0 Then
            GetInterpolatedXValueFromVolume = IndependentValue
            Exit Function
        End If

        If YDataColumn > mvarNumYGroups Then
            GetInterpolatedXValueFromVolume = GetSpecialOutputFlags(3, False)
            Exit Function
        End If
        If mvarNumDataPoints < 2 Then
            If mvarNumDataPoints = 1 Then
                GetInterpolatedXValueFromVolume = mvarXSolver(1)
                Exit Function
            Else
                GetInterpolatedXValueFromVolume = GetSpecialOutputFlags(3, False)
                Exit Function
            End If
        End If

        StartPt = 0
        EndPt = 0
        ReDim A(mvarNumDataPoints)
        ReDim B(mvarNumDataPoints)
        ReDim Vol(mvarNumDataPoints)
        ReDim VolAbove(mvarNumDataPoints)

        Call CalcVolumeData(A, B, Vol, VolAbove)
        'this if statement is needed because the liquid height could go beyond
        ' the length if this segment is when in actuality it exists in the next
        ' segment.
        If IndependentValue >= mvarXSolver(mvarNumDataPoints) Then
            EndPt = mvarNumDataPoints
            StartPt = EndPt - 1
            xb = Interpolate_Y(A(StartPt) + B(StartPt) * (IndependentValue - _
                        mvarXSolver(StartPt)) + VolumeChange, mvarYSolver(YDataColumn, _
                        StartPt), mvarYSolver(YDataColumn, EndPt), mvarXSolver(StartPt), _
                        mvarXSolver(EndPt))
            If xb > mvarXSolver(mvarNumDataPoints) Then
                GetInterpolatedXValueFromVolume = xb
                Exit Function
            Else
                VolumeChange = VolumeChange + A(StartPt) + B(StartPt) _
                            * (IndependentValue - mvarXSolver(StartPt)) - mvarYSolver(YDataColumn, EndPt)
                IndependentValue = mvarXSolver(EndPt) - 0.000001
            End If
        ElseIf IndependentValue <= mvarXSolver(1) Then
            StartPt = 1
            EndPt = StartPt + 1
            xb = Interpolate_Y(A(StartPt) + B(StartPt) * (IndependentValue - mvarXSolver(StartPt)) + VolumeChange, mvarYSolver(YDataColumn, StartPt), mvarYSolver(YDataColumn, EndPt), mvarXSolver(StartPt), mvarXSolver(EndPt))
            If xb < mvarXSolver(1) Then
                GetInterpolatedXValueFromVolume = xb
                Exit Function
            Else
                VolumeChange = VolumeChange + A(StartPt) + B(StartPt) _
                            * (IndependentValue - mvarXSolver(StartPt))
                IndependentValue = mvarXSolver(StartPt) + 0.000001
            End If
        End If
        ' EndPt is the first point strictly above the start and StartPt is the one before it.
        For ThisXPoint = 1 To mvarNumDataPoints
            If mvarXSolver(ThisXPoint) > IndependentValue Then
                EndPt = ThisXPoint
                Exit For
            End If
        Next ThisXPoint
        StartPt = EndPt - 1

        RestartVolume = 0
        xt = 0
        VolFound = False

        ' Example with x 0,10 and y 0,20: A(1)=0 and B(1)=2, so a start at 4 holds volume 8 and
        ' xt, the room left in the segment, is 12. A change of +6 stays in this segment, and the
        ' volume 14 is looked up between y 0 and 20.
        If VolumeChange > 0 Then
            'if this % gets too low near the end of the table make sure that
            'the program fixes it.
            xt = mvarYSolver(YDataColumn, EndPt) - (A(StartPt) + B(StartPt) _
                        * (IndependentValue - mvarXSolver(StartPt)))
            'now we know that this volume change will exceed the current segment
            If VolumeChange <= xt Then
                'this volume change will terminate in this segment
                GetInterpolatedXValueFromVolume = Interpolate_Y(A(StartPt) + B(StartPt) _
                        * (IndependentValue - mvarXSolver(StartPt)) + VolumeChange, _
                        mvarYSolver(YDataColumn, StartPt), mvarYSolver(YDataColumn, _
                        EndPt), mvarXSolver(StartPt), mvarXSolver(EndPt))
            Else
                ' Each pass moves one segment up. It adds the room of the segment just left to
                ' RestartVolume and takes the next segment's volume from Vol. At the last segment
                ' the remainder is extrapolated past the end of the table.
                Do
                    If VolumeChange <= RestartVolume + xt Then
                        'this volume change will terminate in this segment
                        GetInterpolatedXValueFromVolume = Interpolate_Y(mvarYSolver(YDataColumn, _
                                EndPt) + VolumeChange - xt - RestartVolume, mvarYSolver( _
                                YDataColumn, StartPt), mvarYSolver(YDataColumn, EndPt), _
                                mvarXSolver(StartPt), mvarXSolver(EndPt))
                        Exit Do
                    Else
                        If EndPt = mvarNumDataPoints Then
                            'the volume is greater than the defined fluid volume (iterpolation
                            ' would take it beyond the defined table).
                            GetInterpolatedXValueFromVolume = Interpolate_Y(mvarYSolver(YDataColumn, EndPt) + _
                                        VolumeChange - xt - RestartVolume, mvarYSolver(YDataColumn, StartPt), _
                                        mvarYSolver(YDataColumn, EndPt), mvarXSolver(StartPt), _
                                        mvarXSolver(EndPt))
                            Exit Function
                        End If
                        StartPt = EndPt
                        EndPt = EndPt + 1
                        RestartVolume = RestartVolume + xt
                        xt = Vol(StartPt)
                    End If
                Loop Until VolumeChange <= RestartVolume
            End If
        Else
            ' Here xt is the volume between the start and the lower end of the segment.
            xt = A(StartPt) + B(StartPt) * (IndependentValue - mvarXSolver(StartPt)) - _
                        mvarYSolver(YDataColumn, StartPt)
            If Math.Abs(VolumeChange) <= xt Then
                'this volume change will terminate in this segment
                GetInterpolatedXValueFromVolume = Interpolate_Y(A(StartPt) + B(StartPt) _
                        * (IndependentValue - mvarXSolver(StartPt)) + VolumeChange, mvarYSolver(YDataColumn, _
                        StartPt), mvarYSolver(YDataColumn, EndPt), mvarXSolver(StartPt), _
                        mvarXSolver(EndPt))
            Else
                ' Walks segments downward. At the first segment the remaining volume is taken as
                ' y(1) itself, and VolFound makes the next pass return the position that gives,
                ' even below the first x.
                Do
                    If Math.Abs(VolumeChange) <= RestartVolume + xt Then
                        'this volume change will terminate in this segment
                        GetInterpolatedXValueFromVolume = Interpolate_Y(mvarYSolver(YDataColumn, _
                                EndPt) + RestartVolume - Math.Abs(VolumeChange), mvarYSolver(YDataColumn, StartPt), _
                                mvarYSolver(YDataColumn, EndPt), mvarXSolver(StartPt), _
                                mvarXSolver(EndPt))
                        Exit Do
                    Else
                        'we must look at the segment below to see if it still contains
                        'the specified volume
                        If VolFound Then
                            GetInterpolatedXValueFromVolume = Interpolate_Y(mvarYSolver(YDataColumn, _
                                StartPt) + RestartVolume - Math.Abs(VolumeChange), mvarYSolver(YDataColumn, StartPt), _
                                mvarYSolver(YDataColumn, EndPt), mvarXSolver(StartPt), _
                                mvarXSolver(EndPt))
                            Exit Function
                        End If
                        If StartPt <> 1 Then
                            EndPt = StartPt
                            StartPt = StartPt - 1
                            RestartVolume = RestartVolume + xt
                            xt = Vol(StartPt)
                        Else
                            VolFound = True
                            RestartVolume = RestartVolume + xt
                            xt = mvarYSolver(YDataColumn, StartPt)
                        End If
                    End If
                Loop Until Math.Abs(VolumeChange) <= RestartVolume
            End If
        End If

    End Function
    ''' <summary>
    ''' Volume from IndependentValue up to the last point, in solver units. With x 0,10,20 and y
    ''' 0,20,50, a position of 5 gives VolAbove(2)=30 plus B(1)=2 times (10-5), which is 40. At or
    ''' beyond the last x the result is 0; at or before the first x it is the whole VolAbove(1).
    ''' </summary>
    Public Function GetVolumeAboveTotal(ByRef IndependentValue As Single, Optional ByRef YDataColumn As Integer = 1) As Single
        Dim StartPt As Integer
        Dim EndPt As Integer
        Dim ThisXPoint As Integer
        Dim A() As Single 'Y = A + B*(X-XSolver(Index))
        Dim B() As Single 'If Y < A, no volume is to the left or a negative volume can
        Dim Vol() As Single 'exist. If Y is >= A, but less than the last Y then
        Dim VolAbove() As Single 'the volume to the last point is the quad eq +/-

        If EXE_Mode Then On Error Resume Next

        If YDataColumn > mvarNumYGroups Then
            GetVolumeAboveTotal = _
                            GetSpecialOutputFlags(3, False)
            Exit Function
        End If

        StartPt = 0
        EndPt = 0
        ReDim A(mvarNumDataPoints)
        ReDim B(mvarNumDataPoints)
        ReDim Vol(mvarNumDataPoints)
        ReDim VolAbove(mvarNumDataPoints)

        Call CalcVolumeData(A, B, Vol, VolAbove)
        If IndependentValue >= mvarXSolver(mvarNumDataPoints) Then
            GetVolumeAboveTotal = 0
            Exit Function
        ElseIf IndependentValue <= mvarXSolver(1) Then
            GetVolumeAboveTotal = VolAbove(1)
            Exit Function
        End If
        For ThisXPoint = 1 To mvarNumDataPoints
            If mvarXSolver(ThisXPoint) > IndependentValue Then
                EndPt = ThisXPoint
                Exit For
            End If
        Next ThisXPoint
        'could be problems with the first y interval, but I think this should be ok
        If EndPt = 1 Then EndPt = 2
        StartPt = EndPt - 1
        GetVolumeAboveTotal = VolAbove(EndPt) + B(StartPt) * (mvarXSolver(EndPt) - _
                    IndependentValue)

    End Function
    ''' <summary>
    ''' Returns False when the row is beyond the count. Later rows shift up and the arrays shrink by
    ''' one.
    ''' </summary>
    Public Function RemoveRow(ByVal RowToRemove As Integer) As Boolean
        'This routine removes a row from the rawdataset object.  It
        'returns whether or not the removal was valid.
        Dim ThisXPoint As Integer
        Dim ThisYGroup As Integer

        If EXE_Mode Then On Error Resume Next

        RemoveRow = False
        If RowToRemove > mvarNumDataPoints Then Exit Function
        For ThisXPoint = RowToRemove + 1 To mvarNumDataPoints
            mvarXValue(ThisXPoint - 1) = mvarXValue(ThisXPoint)
            For ThisYGroup = 1 To NumYGroups
                mvarYValue(ThisYGroup, ThisXPoint - 1) = mvarYValue(ThisYGroup, ThisXPoint)
            Next ThisYGroup
        Next ThisXPoint
        mvarNumDataPoints = mvarNumDataPoints - 1
        ReDim Preserve mvarXValue(mvarNumDataPoints)
        ReDim Preserve mvarYValue(mvarNumYGroups, mvarNumDataPoints)
        RemoveRow = True
    End Function
    ''' <summary>
    ''' Without KeepExistingData every x and y resets to 0. NullDataPoints then marks every y empty.
    ''' Preserve works here because rows are the last dimension.
    ''' </summary>
    Public Sub ReDimNumRows(ByVal NewNumDataPoints As Integer, Optional ByVal KeepExistingData As Boolean = False, Optional ByVal NullDataPoints As Boolean = False)
        'This sets the rawdataset to the new number of data points.
        Dim ThisXPoint As Integer
        Dim ThisYGroup As Integer

        mvarNumDataPoints = NewNumDataPoints
        If KeepExistingData Then
            ReDim Preserve mvarXValue(mvarNumDataPoints)
            ReDim Preserve mvarYValue(mvarNumYGroups, mvarNumDataPoints)
        Else
            ReDim mvarXValue(mvarNumDataPoints)
            ReDim mvarYValue(mvarNumYGroups, mvarNumDataPoints)
        End If

        If NullDataPoints Then
            For ThisXPoint = 1 To mvarNumDataPoints
                For ThisYGroup = 1 To NumYGroups
                    mvarYValue(ThisYGroup, ThisXPoint) = GetSpecialOutputFlags(3, False)
                Next ThisYGroup
            Next ThisXPoint
        End If

    End Sub
    ''' <summary>
    ''' Appends a copy of the rows, shifted by the spacing of the first two x values, so at least
    ''' two rows are needed. With LastPointSameAsFirst the last row is taken as the start of the
    ''' next cycle: x 0,1,2,3 with y a,b,c,a becomes x 0 to 6 with y a,b,c,a,b,c,a. Without it, x
    ''' 0,1,2 with y a,b,c becomes x 0 to 5 with y a,b,c,a,b,c.
    ''' </summary>
    Public Sub DuplicateEvenlySpacedData(ByVal LastPointSameAsFirst As Boolean)
        Dim ThisXPoint As Integer
        Dim ThisYGroup As Integer
        Dim DataSpacing As Single
        Dim OldNumDataPoints As Integer
        Dim CopyInc As Integer
        Dim NewDataPt As Integer
        Dim NewXValue As Single

        CopyInc = 0
        DataSpacing = mvarXValue(2) - mvarXValue(1)
        If LastPointSameAsFirst Then CopyInc = 1
        OldNumDataPoints = mvarNumDataPoints
        NewDataPt = OldNumDataPoints - CopyInc
        Call ReDimNumRows(2 * OldNumDataPoints - CopyInc, True)
        NewXValue = mvarXValue(OldNumDataPoints - CopyInc)
        For ThisXPoint = 1 To OldNumDataPoints - CopyInc
            NewDataPt = NewDataPt + 1
            NewXValue = NewXValue + DataSpacing
            For ThisYGroup = 1 To mvarNumYGroups
                Call AddXYData(NewXValue, mvarYValue(ThisYGroup, ThisXPoint), ThisYGroup, _
                            NewDataPt, True)
            Next ThisYGroup
        Next ThisXPoint
        If LastPointSameAsFirst Then
            NewDataPt = NewDataPt + 1
            NewXValue = NewXValue + DataSpacing
            For ThisYGroup = 1 To mvarNumYGroups
                Call AddXYData(NewXValue, mvarYValue(ThisYGroup, 1), ThisYGroup, _
                            NewDataPt, True)
            Next ThisYGroup
        End If
    End Sub
    ''' <summary>
    ''' Works only on a single y column. A run of equal consecutive y values is reduced to its first
    ''' and last rows, and the table's first and last rows are always kept. Example: x 0,1,2,3,4
    ''' with y 5,5,5,7,7 becomes x 0,2,3,4 with y 5,5,7,7.
    ''' </summary>
    Public Sub CleanRepeatedDataPoints()
        'NOTE: The purpose of this subroutine is to delete replicated
        'data points in the data table.
        Dim TempXPoints() As Single
        Dim TempYPoints() As Single
        Dim ThisXPoint As Integer
        Dim TempXVal As Single
        Dim TempYVal As Single
        Dim NumNewDataPts As Integer
        Dim YAlreadyMatches As Boolean

        If mvarNumYGroups > 1 Then
            Exit Sub
        End If

        ReDim TempXPoints(mvarNumDataPoints)
        ReDim TempYPoints(mvarNumDataPoints)

        NumNewDataPts = 1
        TempXVal = mvarXValue(1)
        TempYVal = mvarYValue(1, 1)
        TempXPoints(NumNewDataPts) = TempXVal
        TempYPoints(NumNewDataPts) = TempYVal
        YAlreadyMatches = False
        For ThisXPoint = 2 To mvarNumDataPoints - 1
            If mvarYValue(1, ThisXPoint) <> TempYVal Then
                If YAlreadyMatches Then
                    'copy previous point
                    NumNewDataPts = NumNewDataPts + 1
                    TempXPoints(NumNewDataPts) = TempXVal
                    TempYPoints(NumNewDataPts) = TempYVal
                End If
                NumNewDataPts = NumNewDataPts + 1
                TempXVal = mvarXValue(ThisXPoint)
                TempYVal = mvarYValue(1, ThisXPoint)
                TempXPoints(NumNewDataPts) = TempXVal
                TempYPoints(NumNewDataPts) = TempYVal
                YAlreadyMatches = False
            Else
                'temp value matches last y value in table
                TempXVal = mvarXValue(ThisXPoint)
                YAlreadyMatches = True
            End If
        Next
        NumNewDataPts = NumNewDataPts + 1
        TempXVal = mvarXValue(mvarNumDataPoints)
        TempYVal = mvarYValue(1, mvarNumDataPoints)
        TempXPoints(NumNewDataPts) = TempXVal
        TempYPoints(NumNewDataPts) = TempYVal
        ' The arrays are shrunk only when rows were dropped, after the kept rows are written back
        ' in order.
        If NumNewDataPts <> mvarNumDataPoints Then
            'we would lose a point by reentering "as is" so
            'enter it back in.
            For ThisXPoint = 1 To NumNewDataPts
                mvarXValue(ThisXPoint) = TempXPoints(ThisXPoint)
                mvarYValue(1, ThisXPoint) = TempYPoints(ThisXPoint)
            Next
            ReDimNumRows(NumNewDataPts, True)
        End If

    End Sub
    ''' <summary>
    ''' Column 0 copies every column, and a column out of range copies nothing. Empty cells keep
    ''' their tab so columns line up. Any failure, including clipboard access, is caught and
    ''' ignored.
    ''' </summary>
    Public Sub CopyDataToClipboard(Optional ByRef YDataColumn As Integer = 0)
        Dim ThisRow As Integer
        Dim ThisYGroup As Integer
        Dim BeginYGroup As Integer
        Dim EndYGroup As Integer
        Dim TempYValue As Single
        Dim TempData As New System.Text.StringBuilder
        Dim NoDataBeyondThisValue As Single
        Try
            If YDataColumn = 0 Then               'print the data from all columns
                BeginYGroup = 1
                EndYGroup = mvarNumYGroups
            ElseIf YDataColumn > 0 And YDataColumn <= mvarNumYGroups Then
                BeginYGroup = YDataColumn
                EndYGroup = YDataColumn
            Else
                Exit Sub
            End If

            'figure out what data is empty
            NoDataBeyondThisValue = GetSpecialOutputFlags(3, False)

            For ThisRow = 1 To mvarNumDataPoints
                If ThisRow > 1 Then
                    TempData = TempData.Append(vbCrLf & XValue(ThisRow).ToString)
                Else
                    TempData = TempData.Append(XValue(ThisRow).ToString)
                End If
                For ThisYGroup = BeginYGroup To EndYGroup
                    TempYValue = mvarYValue(ThisYGroup, ThisRow)
                    If TempYValue > NoDataBeyondThisValue Then
                        TempData = TempData.Append(vbTab & TempYValue.ToString)
                    Else
                        TempData = TempData.Append(vbTab)
                    End If
                Next ThisYGroup
            Next ThisRow
            Clipboard.Clear()
            Clipboard.SetText(TempData.ToString)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' x is in user units. ReturnBaseZero shifts every index down one, so row 1 lands at 0. A
    ''' column out of range or any failure reports 0 points.
    ''' </summary>
    Public Sub GetDataIntoArrays(ByRef YDataColumn As Integer, ByRef TotalDataPoints As Integer, ByRef XArray() As Single, ByRef YArray() As Single, Optional ByVal ReturnBaseZero As Boolean = False)
        'NOTES: This subroutine returns data in YDataColumn to
        'the passed arrays.
        Dim ThisRow As Integer
        Dim IndexFudgeFactor As Integer

        'this extra index handles a property with no data
        IndexFudgeFactor = 0

        'Default settings return base 1 arrays -
        ' if desired, set ReturnBaseZero = true in the calling routine
        If ReturnBaseZero Then IndexFudgeFactor = -1

        Try
            If YDataColumn < 1 Or YDataColumn > mvarNumYGroups Then
                TotalDataPoints = 0
                Exit Sub
            End If

            TotalDataPoints = mvarNumDataPoints
            ReDim XArray(TotalDataPoints + IndexFudgeFactor)
            ReDim YArray(TotalDataPoints + IndexFudgeFactor)
            For ThisRow = 1 To mvarNumDataPoints
                XArray(ThisRow + IndexFudgeFactor) = XValue(ThisRow)
                YArray(ThisRow + IndexFudgeFactor) = mvarYValue(YDataColumn, ThisRow)
            Next ThisRow
        Catch ex As Exception
            TotalDataPoints = 0
        End Try


    End Sub
    ''' <summary>
    ''' The array is sized to StopIndex, so entries before StartIndex stay 0. TotalDataPoints
    ''' reports the full row count, not the number copied. Example: StartIndex 3 and StopIndex 5
    ''' with base 1 give YArray(0 to 5) with 3 to 5 filled.
    ''' </summary>
    Public Sub GetYDataIntoArray(ByVal YDataColumn As Integer, ByRef YArray() As Single, Optional ByVal StartIndex As Integer = 1, Optional ByVal StopIndex As Integer = 0, Optional ByRef TotalDataPoints As Integer = -1, Optional ByVal ReturnBaseZero As Boolean = False)
        'NOTES: This subroutine returns data in YDataColumn to
        'the passed array.
        Dim ThisRow As Integer
        Dim IndexFudgeFactor As Integer

        'this extra index handles a property with no data
        IndexFudgeFactor = 0

        'Default settings return base 1 arrays -
        ' if desired, set ReturnBaseZero = true in the calling routine
        If ReturnBaseZero Then IndexFudgeFactor = -1


        If StartIndex < 1 Then StartIndex = 1
        If StopIndex < 1 Or StopIndex < StartIndex Then StopIndex = mvarNumDataPoints


        Try
            If YDataColumn < 1 Or YDataColumn > mvarNumYGroups Then
                TotalDataPoints = 0
                Exit Sub
            End If


            TotalDataPoints = mvarNumDataPoints

            ReDim YArray(StopIndex + IndexFudgeFactor)
            For ThisRow = StartIndex To StopIndex
                YArray(ThisRow + IndexFudgeFactor) = mvarYValue(YDataColumn, ThisRow)
            Next ThisRow
        Catch ex As Exception
            TotalDataPoints = 0
        End Try


    End Sub
End Class
