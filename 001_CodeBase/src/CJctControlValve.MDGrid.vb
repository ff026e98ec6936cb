#Region " Option Statements "

Option Explicit On

#End Region

Partial Friend Class CJctControlValve


#Region "Global Variable Declarations "


    '***************  VARIABLES USED WITH MOMENTUM DIFFERENCE INPUTS WINDOW  ********************

#Region " PUBLIC Variables for the Momentum Difference Input Window "

    '                                 0 - Pressure reducing
    '                                 1 - Pressure Sustaining
    '                                 2 - Flow Control
    '                                 3 - Pressure Differential Control
    '                                         0 - Fully Open
    '                                         1 - Fully Closed
    '                                         0 - Fully Open
    '                                         1 - Fully Closed

    '                                  This variable is changed from LossData.K to LossType.K
    '                                  on 6/20/97 so as not to make Inline Valve different
    '                                  from In-Line Control Valve wrt LossType usage.

    'Variables added 9/7/95 to add Data Origin to numerous objects

#End Region

#End Region


#Region "Methods & Functions Associated with OPEN PCT VALUES (TRIM dialog box)"

    Public Function GetOpenPctFromCV(ByRef LocalCV As Single) As Single

        '******************************************************************************
        ' PURPOSE: Get the Pct Open for a given CV value
        '******************************************************************************

        If EXE_Mode Then On Error Resume Next

        With mvarOpenPctInfo
            'Do not check %open, just return large value as if fully open
            If .NumValidYDataPoints(1) < 2 Then
                GetOpenPctFromCV = CSng(GetSpecialOutputFlags(3, False))
                Exit Function
            End If

            'Check for 0 CV value
            If LocalCV < GetSpecialOutputFlags(0, True) Then
                GetOpenPctFromCV = CSng(GetSpecialOutputFlags(3, False))
                Exit Function
            End If

        End With

        Dim NumValidPoints As Integer
        Dim Cv() As Single
        Dim Pct() As Single

        With mvarOpenPctInfo

            'Dimension the dynamic arrays used
            NumValidPoints = 0
            ' The arrays are 1-based and element 0 is never written. Rows failing the cutoff are
            ' skipped, so Cv(k) and Pct(k) need not come from table row k.
            ReDim Cv(.NumDataPoints)
            ReDim Pct(.NumDataPoints)

            'To only have valid data points (where CV and Pct > cutoff value),
            'replace the CV and Pct for each point when valid
            Dim I As Integer
            For I = 1 To .NumDataPoints
                ' A row counts only when both its Cv and its percent open exceed the cutoff. A row
                ' at 0 percent therefore never enters the interpolation.
                If .YValue(I, 1) > GetSpecialOutputFlags(0, True) And .XValue(I) > GetSpecialOutputFlags(0, True) Then
                    'Data point is valid
                    NumValidPoints += 1 'Increment number of valid points
                    Cv(NumValidPoints) = CSng(.YValue(I, 1)) 'Set value for this point
                    Pct(NumValidPoints) = CSng(.XValue(I))
                End If
            Next I

        End With

        'Do not check %open, just return large value as if fully open
        If NumValidPoints < 2 Then
            GetOpenPctFromCV = CSng(GetSpecialOutputFlags(3, False))
            Exit Function
        End If

        Dim indexA As Integer
        Dim indexB As Integer, LargestSeriesIndex As Integer

        ' The tolerance tests run before the range tests. A value within tolerance of an end point
        ' therefore returns that point's percent exactly instead of being extrapolated.
        If NearRealNumbers(LocalCV, Cv(1), 0.99999) Then
            GetOpenPctFromCV = Pct(1) 'Do this for special case of CV of first
            'data point.
            Exit Function
        ElseIf NearRealNumbers(LocalCV, Cv(NumValidPoints), 0.99999) Then
            GetOpenPctFromCV = Pct(NumValidPoints) 'case of last data point.
            Exit Function
        End If

        'Find the greatest Series value that is less than the local Series value value
        'and check for nearly equal values before making a data pt comparison
        If LocalCV < Cv(1) Then
            ' Below the first point the first pair is extended. With the example table below,
            ' LocalCV 5 uses points 1 and 2.
            LargestSeriesIndex = 1
            indexB = 2  'if less than first data pt, then use first 2 data
            'points for extrapolation.
        ElseIf LocalCV > Cv(NumValidPoints) Then
            ' Above the last point the last pair is extended. With Cv 10, 20, 40, LocalCV 50 uses
            ' points 2 and 3.
            LargestSeriesIndex = NumValidPoints - 1
            indexB = NumValidPoints  'if greater than last data pt, then
            'used last 2 data points.
        Else ' Find point by looping
            LargestSeriesIndex = -1
            ' The loop stops at the first point whose Cv exceeds LocalCV. That brackets LocalCV
            ' correctly only if the valid Cv values rise in table order. If no point exceeds it,
            ' LargestSeriesIndex stays -1 and the check below returns the fully-open flag value.
            ' Example: with Cv 10, 20, 40 at 20, 50, 100 percent, LocalCV 25 selects points 2 and
            ' 3.
            For indexA = 2 To NumValidPoints
                If LocalCV < Cv(indexA) Then
                    LargestSeriesIndex = indexA - 1
                    indexB = indexA
                    Exit For
                End If
            Next
        End If

        If LargestSeriesIndex < 1 Then
            GetOpenPctFromCV = CSng(GetSpecialOutputFlags(3, False))
            Exit Function
        End If

        'Now to obtain the dependent variable value after it is determined what
        'interval the CV value lies within
        GetOpenPctFromCV = Interpolate_Y(LocalCV, Cv(LargestSeriesIndex), _
                                         Cv(indexB), Pct(LargestSeriesIndex), _
                                         Pct(indexB))

    End Function

    Public Function GetAreaFromCV(ByRef LocalCV As Single) As Single

        '******************************************************************************
        ' PURPOSE: Return the area associated with the given CV for valve trim
        '******************************************************************************

        If EXE_Mode Then On Error Resume Next

        With mvarOpenPctInfo
            'Do not check %open, just return large value as if fully open
            If .NumValidYDataPoints(1) < 2 Then
                GetAreaFromCV = CSng(GetSpecialOutputFlags(3, False))
                Exit Function
            End If

            'Check for 0 value
            If LocalCV < GetSpecialOutputFlags(0, True) Then
                GetAreaFromCV = CSng(GetSpecialOutputFlags(3, False))
                Exit Function
            End If

        End With

        Dim NumValidPoints As Integer
        Dim Area() As Single
        Dim Pct() As Single

        With mvarOpenPctInfo

            NumValidPoints = 0
            ' Area() is filled from Y column 1 and Pct() from Y column 2. AddOpenPct_Arrow stores
            ' Cv in column 1 and area in column 2, so despite the array names this looks up the
            ' area column against Cv.
            ReDim Area(.NumDataPoints)
            ReDim Pct(.NumDataPoints)

            Dim I As Integer
            For I = 1 To .NumDataPoints
                ' Only the Cv and area columns are tested here. A row's percent open is ignored,
                ' unlike in GetOpenPctFromCV.
                If .YValue(I, 1) > GetSpecialOutputFlags(0, True) And _
                   .YValue(I, 2) > GetSpecialOutputFlags(0, True) Then
                    NumValidPoints += 1
                    Area(NumValidPoints) = CSng(.YValue(I, 1))
                    Pct(NumValidPoints) = CSng(.YValue(I, 2))
                End If
            Next I

        End With

        'Do not check %open, just return large value as if fully open
        If NumValidPoints < 2 Then
            GetAreaFromCV = CSng(GetSpecialOutputFlags(3, False))
            Exit Function
        End If

        Dim indexA As Integer
        Dim indexB As Integer, LargestSeriesIndex As Integer

        ' As above, a value within tolerance of an end point returns that point's area before any
        ' range test.
        If NearRealNumbers(LocalCV, Area(1), 0.99999) Then
            GetAreaFromCV = Pct(1) 'Do this for special case of CV of first
            'data point.
            Exit Function
        ElseIf NearRealNumbers(LocalCV, Area(NumValidPoints), 0.99999) Then
            GetAreaFromCV = Pct(NumValidPoints) 'case of last data point.
            Exit Function
        End If

        'Find the greatest Series value that is less than the local Series value value
        'and check for nearly equal values before making a data pt comparison
        If LocalCV < Area(1) Then
            LargestSeriesIndex = 1
            indexB = 2  'if less than first data pt, then use first 2 data
            'points for extrapolation.
        ElseIf LocalCV > Area(NumValidPoints) Then
            LargestSeriesIndex = NumValidPoints - 1
            indexB = NumValidPoints  'if greater than last data pt, then
            'used last 2 data points.
        Else ' Find point by looping
            LargestSeriesIndex = -1
            ' The first Cv greater than LocalCV closes the interval, so the Cv column must rise in
            ' table order for the bracket to be right.
            For indexA = 2 To NumValidPoints
                If LocalCV < Area(indexA) Then
                    LargestSeriesIndex = indexA - 1
                    indexB = indexA
                    Exit For
                End If
            Next
        End If

        If LargestSeriesIndex < 1 Then
            GetAreaFromCV = CSng(GetSpecialOutputFlags(3, False))
            Exit Function
        End If

        'Now to obtain the dependent variable value after it is determined what
        'interval the CV value lies within
        GetAreaFromCV = Interpolate_Y(LocalCV, Area(LargestSeriesIndex), _
                                       Area(indexB), Pct(LargestSeriesIndex), _
                                       Pct(indexB))

    End Function
#End Region

    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)

        If EXE_Mode Then On Error Resume Next

        Exit Sub

    End Sub

    Public Sub AddOpenPct_Arrow(ByVal Pct As Single, ByVal Cv As Single, ByVal Area As Single, ByVal XT As Single)

        '*******************************************************
        ' Purpose: Add XY Data Points to Open Pct Input RawDataSet 
        '*************************************************************************

        If EXE_Mode Then On Error Resume Next

        Dim localSeries As Integer

        With mvarOpenPctInfo
            'Add CV Column Data
            localSeries = .AddXYData(Pct, Cv, 1, -2, False)
            'Add Area Column Data
            localSeries = .AddXYData(Pct, Area, 2, localSeries, False)
            'Add Transient Column Data
            localSeries = .AddXYData(Pct, XT, 3, localSeries, False)
        End With

    End Sub

    Public Sub ClearAllOpenPctData(Optional ByRef TerminateObject As Boolean = False)

        '*******************************************************
        ' Purpose:  Clear CRawDataSet OpenPctInfo object 
        ' Revisions:
        '       11/04/97 Use mvarOpenPctInfo raw data set object
        '       20030527 - Add TerminateObject parameter; specify true to destroy raw dataset
        '*************************************************************************

        If TerminateObject Then
            ' This releases the set instead of emptying it. Code reading mvarOpenPctInfo
            ' afterwards must handle Nothing, as case 105 of FillJctTypeMDGrid does.
            mvarOpenPctInfo = Nothing
            Exit Sub
        End If

        With mvarOpenPctInfo
            'First, remove all information currently in the array
            .ClearAllXYData()
            ' Three Y groups match the three columns that AddOpenPct_Arrow writes.
            .ResetNumYGroups(3)
            'Clear the units as well
            .XUnits = "None"
            .YUnits(1) = "None"
            .YUnits(2) = "None"
            .YUnits(3) = "None"
        End With

    End Sub

#Region "Non-Transient Functions related to the Momentum Difference Input Window (and Repeat Solution dialog box)"

    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        '******************************************************************************
        ' PURPOSE: Reset the Momentum Difference Input data to the original
        '          "defaults as they were when the Momentum Difference Input window was opened.
        '          The interface is not affected, and the data identical to when the
        '          Momentum Difference Input window was opened is restored to the variables.
        ' HISTORY: 
        '   20030512 - Add ClearTempOnly option to only erase mvarMDStore and
        '                       not use it to update mvarMDParameters.
        '******************************************************************************

        If EXE_Mode Then On Error Resume Next

        ' Drops the snapshot without restoring it.
        If ClearTempOnly Then mvarMDStore = Nothing : Exit Sub

        ' Current parameters are cleared first, so the result is exactly the snapshot and not a
        ' merge with later edits. mvarMDStore must already have been filled by
        ' MakeTempJctTypeMDSettings.
        ClearAllJctTypeMDParams()

        Dim I As Integer

        With mvarMDStore
            For I = 1 To .NumElements
                SetJctTypeMDParam(mvarMDStore.Element(I), True)
            Next I
        End With

    End Sub

#End Region

#Region " Pre-Transient Methods and Functions for the Momentum Difference Inputs Window "

    Public Sub MakeTempJctTypeMDSettings()
        '******************************************************************************
        'PURPOSE:  Make a temporary record of the current Momentum Difference Input
        '          data so that it can be reset
        '******************************************************************************

        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        mvarMDStore = Nothing
        ' A fresh array replaces any earlier snapshot, so only the most recent one can be
        ' restored.
        mvarMDStore = New CDynArray

        For I = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(I), -1)
        Next I

    End Sub

#End Region

    Public Sub TransferMDSettings()
        '*****************************************************
        ' Purpose: Go through each of the arrays and transfer
        '       all the element information
        '*****************************************************

        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        ' Values come from the shared control valve type object and overwrite this junction's own
        ' list.
        With AllJctTypeObj.JControlValve
            'JctControlValve Momentum Difference Parameters
            mvarNumMDParameters = .NumMDParams
            ' ReDim without Preserve discards the old list. Index 0 stays unused, and parameters
            ' run from 1 to the count.
            ReDim mvarMDParameters(mvarNumMDParameters)
            For I = 1 To mvarNumMDParameters
                mvarMDParameters(I) = .MDParam(I)
            Next I
        End With

    End Sub

    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
        '***********************************************************
        'Purpose:  Changes the Momentum Difference GRID Values for the
        '          Contrl Valve and for the Inline Valve Input Windows
        '*************************************************************************

        If EXE_Mode Then On Error Resume Next

        ' Each case appends tab-prefixed cells. Keep the cell count of a case the same on every
        ' branch so the grid columns stay aligned.
        Select Case ParamNum
            Case 102
                'Changed 2/22/99
                'Filling the Grid for - ValveType
                'Should have one of the following values:
                '                                 0 - Pressure reducing
                '                                 1 - Pressure Sustaining
                '                                 2 - Flow Control
                '                                 3 - Pressure Differential Control
                If ValveType = 0 Then
                    ClipString &= vbTab & "PRV"
                ElseIf ValveType = 1 Then
                    ClipString &= vbTab & "PSV"
                ElseIf ValveType = 2 Then
                    ClipString &= vbTab & "FCV"
                ElseIf ValveType = 3 Then
                    ClipString &= vbTab & "PDCV"
                End If

            ' Three cells are written on every path: value, units and pressure basis.
            Case 103
                'NEW on 5/27/98
                'Filling the Grid for - Stagnation
                If UnitsExist(ControlUnits) Then
                    ClipString &= vbTab & ToSTR(ControlValue)
                    ClipString &= vbTab & Trim(ControlUnits)
                    ' The stagnation or static choice applies only to pressure reducing and
                    ' sustaining valves.
                    If ValveType = 0 Or ValveType = 1 Then
                        If Stagnation = 0 Then
                            ClipString &= vbTab & "Stagnation"
                        Else
                            ClipString &= vbTab & "Static"
                        End If
                    Else
                        ClipString &= vbTab & "N/A"
                    End If
                Else
                    ' Three empty cells hold the places when no units are set.
                    ClipString &= vbTab & vbTab & vbTab
                End If

            Case 132
                'Filling the Grid for - AlwaysControl
                Select Case ValveType
                    Case 3
                        ClipString &= vbTab & "N/A"
                    Case Else
                        If AlwaysControl = True Then
                            ClipString &= vbTab & "Yes"
                        Else
                            ClipString &= vbTab & "No"
                        End If
                End Select

            Case 104
                'Filling the Grid for - FailureActionInlet and FailureActionOutlet
                Select Case ValveType
                    Case 3
                        ClipString &= vbTab & "N/A" & vbTab & "N/A"
                    Case 2
                        If FailureActionInlet = 0 Then
                            ClipString &= vbTab & "Fully Open" & vbTab & "N/A"
                        Else
                            ClipString &= vbTab & "Close" & vbTab & "N/A"
                        End If
                    ' Pressure reducing and sustaining valves report both inlet and outlet failure
                    ' actions. Flow control reports only the inlet, and other ValveType values
                    ' append nothing.
                    Case 0, 1
                        If FailureActionInlet = 0 Then
                            ClipString &= vbTab & "Fully Open"
                        Else
                            ClipString &= vbTab & "Close"
                        End If
                        If FailureActionOutlet = 0 Then
                            ClipString &= vbTab & "Fully Open"
                        Else
                            ClipString &= vbTab & "Close"
                        End If
                End Select

            ' Three cells are written: loss kind, full-open value and Xt. LossType 0 is Cv, 7 is
            ' Kv and 1 is K. Any other value appends nothing.
            Case 105
                'Filling the Grid for - LossData.K or LossData.Kv or LossData.Cv and LossData.Xt
                If ValveType = 3 Then
                    ClipString &= vbTab & "N/A" & vbTab & "N/A" & vbTab & "N/A"
                ElseIf LossType = -1 Then
                    ClipString &= vbTab & "None" & vbTab & "N/A" & vbTab & "N/A"
                ElseIf LossType = 0 Then
                    If CvKvFromTable = 0 Then
                        ClipString &= vbTab & "Cv" & vbTab & ToSTR(FullOpenLoss)
                        ClipString &= vbTab & ToSTR(FullOpenXt)
                    Else
                        If Not mvarOpenPctInfo Is Nothing Then
                            ' From a table, the full-open figure is column 1 interpolated at 100
                            ' percent open.
                            ClipString &= vbTab & "CV Table" & vbTab & ToSTR(mvarOpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0))
                            ClipString &= vbTab & ToSTR(FullOpenXt)
                        Else
                            ClipString &= vbTab & "CV Table" & vbTab & "N/A"
                            ClipString &= vbTab & ToSTR(FullOpenXt)
                        End If
                    End If
                ElseIf LossType = 7 Then
                    If CvKvFromTable = 0 Then
                        ClipString &= vbTab & "Kv" & vbTab & ToSTR(FullOpenLoss)
                        ClipString &= vbTab & ToSTR(FullOpenXt)
                    Else
                        If Not mvarOpenPctInfo Is Nothing Then
                            ClipString &= vbTab & "KV Table" & vbTab & ToSTR(mvarOpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0))
                            ClipString &= vbTab & ToSTR(FullOpenXt)
                        Else
                            ClipString &= vbTab & "KV Table" & vbTab & "N/A"
                            ClipString &= vbTab & ToSTR(FullOpenXt)
                        End If
                    End If
                ElseIf LossType = 1 Then
                    ClipString &= vbTab & "K" & vbTab & ToSTR(FullOpenLoss)
                    ClipString &= vbTab & "N/A"
                End If


            Case 107
                'Filling the Grid for - Does a CV Table Exist in the Jct?
                If ValveType = 3 Then
                    ClipString &= vbTab & "N/A"
                Else
                    If Not mvarOpenPctInfo Is Nothing AndAlso mvarOpenPctInfo.NumDataPoints > 0 Then
                        ClipString &= vbTab & "Yes"
                    Else
                        ClipString &= vbTab & "No"
                    End If
                End If


            ' Appends nothing; its column is covered by the three cells of case 105.
            Case 136 'LossData.Kv
                'LossData.Kv is set above when LossData.K is Set....This line is just to get the
                'correct spacing on the GRID.


            Case 121
                'Filling the Grid for - LossData.ID
                If LossType = 0 And UnitsExist(IDUnits) Then
                    ClipString &= vbTab & ToSTR(ID)
                    ClipString &= vbTab & Trim(IDUnits)
                ElseIf LossType = 7 And UnitsExist(IDUnits) Then
                    ClipString &= vbTab & ToSTR(ID)
                    ClipString &= vbTab & Trim(IDUnits)
                Else
                    ClipString &= vbTab
                    ClipString &= vbTab
                End If


            Case 122
                'Filling the Grid for - ID Varies with Time?
                If XTSEnabled Then
                    If mvarTransientData(0).YDataVaries(1) Then
                        ClipString &= vbTab & "Yes"
                    Else
                        ClipString &= vbTab & "No"
                    End If
                End If


            Case 123
                'Filling the Grid for - CV Varies with Time?
                If XTSEnabled Then
                    If mvarTransientData(1).YDataVaries(1) Then
                        ClipString &= vbTab & "Yes"
                    Else
                        ClipString &= vbTab & "No"
                    End If
                End If


            Case 124
                'Filling the Grid for - Pct Open Varies with Time?
                If mvarTransientData(2).YDataVaries(1) Then
                    ClipString &= vbTab & "Yes"
                Else
                    ClipString &= vbTab & "No"
                End If


            Case 125
                'Filling the Grid for - CV Varies with Time?
                If mvarTransientData(1).YDataVaries(1) Then
                    ClipString &= vbTab & "Yes"
                Else
                    ClipString &= vbTab & "No"
                End If


            Case 126
                'Filling the Grid for - Closed Based Upon Transient Specification?
                If XTSEnabled Then
                    ' A PctDependentValues of 0 is shown as "Yes".
                    If PctDependentValues = 0 Then
                        ClipString &= vbTab & "Yes"
                    Else
                        ClipString &= vbTab & "No"
                    End If
                End If


            Case 133
                'Filling the Grid for - Closed Based Upon Transient Specification?
                If PctDependentValues = 0 Then
                    ClipString &= vbTab & "Yes"
                Else
                    ClipString &= vbTab & "No"
                End If


            Case 127
                'Filling the Grid for - TransSpecialCondition
                '                     - RepeatTransient
                '               AbsoluteTime OR EventParameter(0)
                '                     - EventParameter(1)
                If ShowTransientFeatures() Then
                    Select Case TransientSpecialCondition
                        Case 0
                            ClipString &= vbTab & "None"
                        Case 1
                            ClipString &= vbTab & "Ignore Transient"
                    End Select
                End If

            Case 128
                'Filling the Grid for - Repeat Transeint?
                If ShowTransientFeatures() Then
                    If mvarRepeatTransient(0) Then
                        ClipString &= vbTab & "Yes"
                    Else
                        ClipString &= vbTab & "No"
                    End If
                End If


            Case 129
                'Filling the Grid for - Absolute Time OR Open Pct Table Does Not Exist
                If ShowTransientFeatures() Then
                    If AbsoluteTime = 0 Then
                        ClipString &= vbTab & "Start Time"
                    Else
                        ClipString &= vbTab & "Event"
                    End If
                End If


            Case 130
                'Filling the Grid for - EventParameter(0) Exists OR Open Pct Table Exists
                If ShowTransientFeatures() Then
                    ' A negative event parameter is shown as not existing; zero or above counts as
                    ' existing.
                    If mvarEventParameter(0) >= 0 Then
                        ClipString &= vbTab & "Exists"
                    Else
                        ClipString &= vbTab & "Does Not Exist"
                    End If
                End If


            Case 131
                'Filling the Grid for - EventParameter(1) Size Variable Does Not Exitst
                If ShowTransientFeatures() Then
                    If mvarEventParameter(1) >= 0 Then
                        ClipString &= vbTab & "Exists"
                    Else
                        ClipString &= vbTab & "Does Not Exist"
                    End If
                End If

            Case 108
                'Filling the Grid for - Size or Cost Valve
                If mvarOptimizeFlag = 5 Then
                    ClipString &= vbTab & "Sized"
                ElseIf mvarOptimizeFlag = 3 Then
                    ClipString &= vbTab & "Cost in Sizing"
                ElseIf mvarOptimizeFlag = 2 Then
                    ClipString &= vbTab & "Cost Report Only"
                Else
                    ClipString &= vbTab & "None"
                End If

            Case 109
                ' The CV list name applies only when the valve is sized, flag 5.
                If mvarOptimizeFlag = 5 Then
                    ClipString &= vbTab & CVListName
                Else
                    'Filling the grid for - CV List Name
                    ClipString &= vbTab & "N/A"
                End If

            Case 110
                'Filling the Grid for - Number of Constraints
                If mvarNumConstraints = 0 Then
                    ClipString &= vbTab & "None"
                Else
                    Dim ConstraintListString As String = ""
                    Dim I As Integer
                    ' Names are 1-based and joined with ", " into a single cell.
                    For I = 1 To mvarNumConstraints
                        If I > 1 Then ConstraintListString &= ", "
                        ConstraintListString &= mvarConstraintName(I)
                    Next I
                    ClipString &= vbTab & ConstraintListString
                End If

        End Select

    End Sub

End Class
