''' <summary>
''' One cost item: a user-defined cost, or a designated kbase cost when IsKBaseCost is set. It is
''' priced by CalcCostItemValue or CalcKBaseCost and written out by BuildCostItemData.
''' </summary>
Friend Class CCostItem

    Public Enum kbaseQaulifierEnum
        kbaseQualifierLength
        kbaseQualifierRangeSet
    End Enum

    ''' <summary>
    ''' How a junction cost uses its size table (TableUsage), as tableUsageEnum numbers it.
    ''' </summary>
    Public Enum tblusageEnum
        tblusageNone = tableUsageEnum.tableUsageNone
        tblusageJctMultiplierTable = tableUsageEnum.tableUsageMultiplier
        tblusageJctCostTable = tableUsageEnum.tableUsageCost
    End Enum

    Public Index As Integer     'Index of CostItem within the Cost Group

    Public GroupIndex As Integer    'Index of Parent Group for this Item
    Public DataVersion As Integer   'For earlier file versions allow compatible data
    Public FormatType As Integer    'For Chart format diagnostic output
    Public RefersToType As Integer  'Type of Object referred to - pipe, Jct...
    Public RefersToName As String   'Name of the refered to object
    Public JctType As Integer       'JctType of referenced jct

    Public CostFileName As String   'Name of File from which data was taken
    Public CostDBDesc As String     'Description of File from which data was taken
    Public CostDBIndex As Integer   'index into COMPDATA.DatabaseNames for the database
    Public Name As String         'Description name of Cost Item
    Public CostID As Integer
    Public CostType As GlobalMod.optobjCostTypeEnum
    Public CostPer As Optimization.costperEnum
    Public UsedByJct As Boolean
    Public UsedByPipe As Boolean
    Public IndependentUnits As String
    Public DependentUnits As String
    Public Dependent2Units As String
    Public CostValue As Single
    Public MaterialName As String
    Public MaterialSize As String
    Public MaterialType As String
    Public TableUsage As Integer 'true = used in lookup table, false used as a constant
    Public StartTime As Single      'Time span over which item is used
    Public StopTime As Single
    Public IsKBaseCost As Boolean 'If true this is a Kbase cost that has been designated for use
    'Kbase costs are designated by an index in each object
    Public ObjTag As Integer


    'With kbase cost data the kbase line information is needed for reference by the cost data echo files
    'This information was not carried in the cost data itself because the same info applies to multiple cost data sets
    Public NumQualifiers As Integer
    ''' <summary>
    ''' Parallel 1-based arrays. Slot 0 is never used, and entries 1 to NumQualifiers are valid.
    ''' </summary>
    Private mvarQualifierID() As kbaseQaulifierEnum
    Private mvarQualifierValue() As Single
    Private mvarQualifierString() As String
    'Kbase costs have optional range set and length qualifiers to assure the compability of the cost
    'data with the object in question.  This information can be used to develop the chart to properly develop
    'the chart.  The cost data itself consists of an array of costs designated by each size used.
    Private mvarKBaseCost As CRawDataSet 'This is a data set of of kbase for each size of the range set

    'If mVersion = 1 no qualifiers are present, just costs for each size
    'If mVersion >= 2 qualifiers are present after which costs are present
    '   There are no qualifiers if it is a length qualified cost dataset
    '   Otherwise a range set qualifier is identified.
    Private mvarVersion As Integer

    Public SizeScaleTable As String 'Name of scale table to be used in conjunction with the cost
    Public TimeScaleTable As String 'name of transient cost table to be used in conjunction with the cost
    Public ScaleXValueUsed As Double 'x value used in last scale table calculation
    Public KBaseObjIndex As Integer
    ''' <summary>
    ''' Replaces the value and string of a qualifier with the same ID, otherwise appends one. This
    ''' keeps one entry per ID. Returns the 1-based index.
    ''' </summary>
    Public Function AddQualifier(ByVal QualID As kbaseQaulifierEnum, ByRef QualVal As Single, ByRef QualString As String) As Integer

        Dim i, QualIndex As Integer

        QualIndex = 0
        For i = 1 To NumQualifiers
            If mvarQualifierID(i) = QualID Then
                QualIndex = i
                Exit For
            End If
        Next i


        If QualIndex = 0 Then
            NumQualifiers = NumQualifiers + 1
            ReDim Preserve mvarQualifierID(NumQualifiers)
            ReDim Preserve mvarQualifierValue(NumQualifiers)
            ReDim Preserve mvarQualifierString(NumQualifiers)
            QualIndex = NumQualifiers
        End If

        mvarQualifierID(QualIndex) = QualID
        mvarQualifierValue(QualIndex) = QualVal
        mvarQualifierString(QualIndex) = QualString

        AddQualifier = QualIndex

    End Function

    ''' <summary>
    ''' Field positions depend on RefersToType. RefersToType 8 adds DataVersion and FormatType first
    ''' and StartTime and StopTime last. Types other than 2 and 8 carry material name, size and
    ''' type. Non-kbase records begin with a comma.
    ''' </summary>
    Public Function BuildCostItemData() As String

        Dim BuildStr As String
        Dim i As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        BuildStr = ""
        'Note - There is no loading on CostItemName because the names is only used for output
        'Bases cost data is given a name upon loading from the given base name.  For example
        'Deltap,DeltaP2,DeltaP3 would be the names, each with an appropriate cost data table
        'Locally defined costs have names for output only

        'When adding, changing, or deleting fields adjust the buildoptimization.dciew accordingly

        ' Build sysopt data to pass
        If Not IsKBaseCost Then
            If RefersToType = 8 Then
                BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(DataVersion))
                BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(FormatType))
            ElseIf RefersToType <> 2 Then
                'Pipe materials are stored with pipe objects only
                BuildStr = BuildStr & "," & MaterialName
                BuildStr = BuildStr & "," & MaterialSize
                BuildStr = BuildStr & "," & MaterialType
            End If
            BuildStr = BuildStr & "," & RemoveFluidComma(Name, "", True)
            BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(CostID)) 'This is the user defined cost ID
            BuildStr = BuildStr & "," & IndependentUnits
            BuildStr = BuildStr & "," & DependentUnits
            BuildStr = BuildStr & "," & Dependent2Units
            BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(TableUsage))
            BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(CostValue))
            BuildStr = BuildStr & "," & RemoveFluidComma(SizeScaleTable, "", True)
            BuildStr = BuildStr & "," & RemoveFluidComma(TimeScaleTable, "", True)
            If RefersToType = 8 Then
                BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(StartTime))
                BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(StopTime))
            End If
        Else 'This is a kbase cost
            ' The kbase record starts with this field instead of a comma.
            BuildStr = "0" 'Black CostID for KbaseCosts
            BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(RefersToType))
            BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(mvarVersion))
            ' JctType is written only for RefersToType 1, so every later field shifts by one for
            ' junctions.
            If RefersToType = 1 Then
                BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(JctType))
            End If
            BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(ObjTag))
            BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(CostID))
            BuildStr = BuildStr & "," & Trim(RefersToName)
            BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(NumQualifiers))
            ' After the count, each qualifier is written as an ID, value and string triple.
            For i = 1 To NumQualifiers
                BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(CInt(mvarQualifierID(i))))
                BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(mvarQualifierValue(i)))
                BuildStr = BuildStr & "," & Trim(mvarQualifierString(i))
            Next i
            ' A CostValue of -9999 or less marks a table cost, written as the whole kbase dataset.
            ' Any other value is written as one constant.
            If CostValue > -9999 Then
                BuildStr = BuildStr & "," & CDecimalWrite(ToSTR(CostValue))
            Else
                BuildStr = BuildStr & "," & mvarKBaseCost.BuildDataSetData(True)
            End If
        End If

        BuildCostItemData = BuildStr

    End Function

    ''' <summary>
    ''' Returns the item's cost over the service life, never negative. ServiceStartTime and
    ''' ServiceEndTime are in ServiceTimeUnits, and -9999 marks either one undefined.
    ''' ForceToNextHighest is passed only to the size table lookup.
    ''' </summary>
    Public Function CalcCostItemValue(ByRef IndependentValue As Single, ByRef SizeScaleValue As Single, ByRef ServiceStartTime As Single, ByRef ServiceEndTime As Single, ByRef ServiceTimeUnits As String, Optional ByRef ForceToNextHighest As Boolean = False, Optional ByRef TimeStep As Integer = -1) As Double
        'This sub calculates or retrieves the cost of the cost item
        'The value may be a user entered constant or may be determined from a collection of cost data tables
        'plus whatever size scale multipliers and service time are involved

        If EXE_Mode Then
            ' When EXE_Mode is set, a runtime error skips to the next statement. A failing lookup
            ' then leaves its variable at its previous or default value and the calculation
            ' carries on.
            On Error Resume Next
        End If

        Dim CostVal As Double
        Dim tmpSize As Single
        Dim tmpCost, StartTime2, StopTime2, TotalServiceHours As Single
        Dim ScaleTableIndex As Integer
        Dim ScaleTableUnitFactor As Single
        Dim i As Integer
        Dim DatabaseMult As Single
        Dim CostMultID As globalmultEnum
        Dim SysLifeHours As Single
        Dim SysLifeRemainder As Single
        Dim i2 As Integer
        Dim ObjMatlMult As Single
        Dim ObjMatlMultIndex As globalmultEnum
        Dim PipeMatlMult As Single
        Dim JctMatlMult As Single
        Dim AddLossMatlMult As Single
        Dim UserCostMult As Single
        Dim tmpStepStart, tmpStepsize, StartTimes, StopTimes, EndTimes As Single
        Dim StartTimes2, StopTimes2 As Single
        Dim RatePerPeriodHours As Single
        Dim ScaleMult, TimeScaleMult, ScaleTableTimeFactor As Single
        Dim PresentworthFactor As Single
        Dim StepFraction As Single
        Dim TotalPresentWorthFactor As Single
        Dim ServiceTimeScaleStep As Integer
        Dim YearInterestRate As Single
        Dim TimePeriodsPassed, TimeStepYears As Integer

        'Calculate the cost ignoring any scale tables
        Select Case CostPer
            Case costperEnum.costperItem
                CostVal = CostValue
            Case costperEnum.costperTime
                CostVal = IndependentValue * CostValue / UNITS.Convert_To_hrs(DependentUnits)
            Case costperEnum.costperLength, costperEnum.costperDiameter
                CostVal = IndependentValue * CostValue / UNITS.Convert_To_Feet(DependentUnits)
            Case costperEnum.costperWeight
                CostVal = IndependentValue * CostValue / UNITS.Convert_To_lbm(DependentUnits)

            Case costperEnum.costperPower
                ' With a size scale table the power dependence comes from that table, so
                ' IndependentValue is not applied.
                If SizeScaleTable = "None" Then
                    'Dependent units and size dependence puts power in btu/s
                    CostVal = IndependentValue * CostValue / UNITS.Convert_To_Btu_p_s(DependentUnits)
                Else
                    CostVal = CostValue
                End If
            Case costperEnum.costperEnergy
                ' Energy costs are further weighted by the share of time the item applies.
                ' TimeStep -1 means a non-transient run.
                CostVal = IndependentValue * CostValue / UNITS.Convert_To_kW_hr(DependentUnits) * GetTimeRatio(TimeStep)
            Case costperEnum.costperTimeperItem
                CostVal = IndependentValue * CostValue / UNITS.Convert_To_hrs(DependentUnits)
            Case costperEnum.costperTimeperLength
                CostVal = IndependentValue * CostValue / UNITS.Convert_To_hrs(DependentUnits) / UNITS.Convert_To_Feet(Dependent2Units)
            Case costperEnum.costperTimeperMass
                CostVal = IndependentValue * CostValue / UNITS.Convert_To_hrs(DependentUnits) / UNITS.Convert_To_lbm(Dependent2Units)
        End Select

        '*****************Calculate the size scale factor, if any
        If SizeScaleTable = "None" Then
            ScaleMult = 1
        Else
            ScaleTableIndex = CostScaleDatabase.GetScaleTableIndex(CostFileName, SizeScaleTable)
            ' A table name not found in this cost file gives index 0 and leaves the cost unscaled.
            If ScaleTableIndex = 0 Then
                ScaleMult = 1
            Else
                Select Case CostScaleDatabase.GetScaleTableType(ScaleTableIndex)
                    Case scaletableEnum.scaletableSize
                        ScaleTableUnitFactor = UNITS.Convert_To_Feet(CostScaleDatabase.ScaleTableData(ScaleTableIndex).XUnits)
                    Case scaletableEnum.scaletableTime
                        ScaleTableUnitFactor = UNITS.Convert_To_hrs(CostScaleDatabase.ScaleTableData(ScaleTableIndex).XUnits)
                    Case scaletableEnum.scaletablePower
                        ScaleTableUnitFactor = UNITS.Convert_To_Btu_p_s(CostScaleDatabase.ScaleTableData(ScaleTableIndex).XUnits)
                    Case scaletableEnum.scaletableCv
                        ScaleTableUnitFactor = 1
                End Select
                ' SizeScaleValue is taken in feet, hours or Btu/s according to table type, then
                ' expressed in the table's X units. Cv tables use it unconverted.
                tmpSize = SizeScaleValue / ScaleTableUnitFactor
                With CostScaleDatabase.ScaleTableData(ScaleTableIndex)
                    ScaleMult = .GetInterpolatedValue(tmpSize, 1, True, ForceToNextHighest, 0)
                    ' ScaleXValueUsed keeps the table's ActualXValueUsed from this lookup, not
                    ' tmpSize.
                    ScaleXValueUsed = CostScaleDatabase.ScaleTableData(ScaleTableIndex).ActualXValueUsed
                    'Make sure that the scale multiplier is not 0 or less than 0
                    If ScaleMult < GetSpecialOutputFlags(0, True) Then
                        ScaleMult = 1
                    End If
                End With
            End If
        End If

        Select Case CostPer
            Case costperEnum.costperTime, costperEnum.costperEnergy, costperEnum.costperTimeperItem, costperEnum.costperTimeperLength, costperEnum.costperTimeperMass
                '***********Calculate the presentworth multiplier
                If EmptyString(TimeScaleTable) Then
                    ScaleTableIndex = 0
                Else
                    ScaleTableIndex = CostScaleDatabase.GetScaleTableIndex(CostFileName, TimeScaleTable)
                    If ScaleTableIndex > 0 Then
                        'Make sure the table is time based
                        If CostScaleDatabase.GetScaleTableType(ScaleTableIndex) <> scaletableEnum.scaletableTime Then
                            ScaleTableIndex = 0
                        End If
                    End If
                End If
                SysLifeHours = CostSettings.SystemLife * UNITS.Convert_To_hrs(CostSettings.SystemLifeUnits)

                ' Net rate per period as a growth factor. Example: 8% interest and 3% inflation
                ' give P = 1.05; equal rates give exactly 1.
                PresentworthFactor = 1 + (CostSettings.InterestRate - CostSettings.InflationRate) / 100

                ' When interest equals inflation there is no discounting, so one period spans the
                ' whole life and any loop below takes a single step.
                If PresentworthFactor = 1 Then
                    'If inflation and interest rates are the same no sense in finding the multiplier
                    RatePerPeriodHours = SysLifeHours
                Else
                    'Convert rateperdisplay parameter to hours
                    RatePerPeriodHours = UNITS.Convert_To_hrs(CostSettings.RatePerPeriod)
                End If

                'Now we need to consider the start time and end time for the cost
                'Start time - If negative assume cost item expended at beginning of service under PresentWorth values
                'If postive after so many hours for the cost item
                'Stop time - if greater than system life assume to the end of the system life
                'less than systemlife, at presentworth value at the time
                If ServiceStartTime = -9999 Then
                    ' -9999 marks an undefined start: the cost runs from time zero with no partial
                    ' first period.
                    StartTimes = 0
                    TotalPresentWorthFactor = 0
                    ServiceTimeScaleStep = 0
                    YearInterestRate = 0
                Else
                    StartTimes = ServiceStartTime * UNITS.Convert_To_hrs(ServiceTimeUnits)
                    'Start with all time associated with the first year
                    TotalPresentWorthFactor = 0
                    ' Start time measured in rate periods. Example: a start of 1.25 periods gives
                    ' step 1 and residual 0.25, which becomes 0.75, the fraction of the current
                    ' period still to run.
                    YearInterestRate = StartTimes / RatePerPeriodHours
                    ServiceTimeScaleStep = Int(YearInterestRate)
                    YearInterestRate = YearInterestRate - ServiceTimeScaleStep 'Residual time available in prior period
                    If YearInterestRate < 0 Then
                        YearInterestRate = 0
                    Else
                        'The user almost always enters an ending time associated with the maximum duration of the chart
                        'If the starttime is an even multiple of this duration, avoid a roundoff problem by resetting it to 1
                        If NearRealNumbers(YearInterestRate, 0, 0.99999) Then
                            YearInterestRate = 0
                        Else
                            YearInterestRate = 1 - YearInterestRate
                        End If
                    End If
                End If

                If ServiceEndTime = -9999 Then 'Looking at -1 value to indicate not defined here
                    ' An undefined end, or one beyond the system life, is clipped to the system
                    ' life.
                    EndTimes = SysLifeHours
                Else
                    StopTime2 = ServiceEndTime * UNITS.Convert_To_hrs(ServiceTimeUnits)
                    If StopTime2 < SysLifeHours Then
                        EndTimes = StopTime2
                    Else
                        EndTimes = SysLifeHours
                    End If
                End If

                If ScaleTableIndex = 0 And PresentworthFactor = 1 Then 'The cost multiplier is a constant
                    If YearInterestRate > 0 Then
                        ' With P = 1 the period is the whole life, so YearInterestRate is the
                        ' share of life after the start, less the share after the end. Example:
                        ' start at 25% of life and end at 80% gives 0.75 - 0.2 = 0.55.
                        TotalPresentWorthFactor = YearInterestRate - (SysLifeHours - EndTimes) / SysLifeHours
                    Else
                        ' Covers an undefined start and a start on a period boundary. In this
                        ' branch the end time then has no effect.
                        TotalPresentWorthFactor = 1
                    End If
                Else
                    If ScaleTableIndex = 0 Then
                        ScaleTableTimeFactor = RatePerPeriodHours 'Used to reset the step size if infaltion and interest rates are the same
                    Else 'A scale table is being used
                        'This scale factor relationship compares the time-based scale table with the CostPer independent units
                        ScaleTableTimeFactor = UNITS.Convert_To_hrs(CostScaleDatabase.ScaleTableData(ScaleTableIndex).XUnits)
                    End If

                    'Step one time period at a time computing the presentworth change for the year and multiply it by the scale factor
                    'If negative start time <0, all costs are paid in the first time period so set to  timestep = 0 here 
                    Do
                        ' Each pass advances one rate period. When the start falls mid-period, the
                        ' first pass covers only YearInterestRate of a period.
                        ServiceTimeScaleStep = ServiceTimeScaleStep + 1
                        If YearInterestRate = 0 Then
                            'This is an even start time multiple
                            StopTimes = StartTimes + RatePerPeriodHours
                        Else
                            StopTimes = StartTimes + RatePerPeriodHours * YearInterestRate
                        End If

                        StepFraction = 1
                        If StopTimes > EndTimes Then
                            StepFraction = (EndTimes - StartTimes) / RatePerPeriodHours
                            ' The step count is moved back so the exponent below is completed
                            ' periods plus the fraction of this last period actually used.
                            ServiceTimeScaleStep = ServiceTimeScaleStep - 1
                            StopTimes = EndTimes
                        End If

                        If ScaleTableIndex = 0 Then
                            TimeScaleMult = 1
                        Else
                            'The scale table goes to zero failing a discontinuity with 0 to the right
                            'Values outside the specified range should assume the nearest end point value
                            StartTimes2 = StartTimes / ScaleTableTimeFactor
                            StopTimes2 = StopTimes / ScaleTableTimeFactor
                            TimeScaleMult = CostScaleDatabase.ScaleTableData(ScaleTableIndex).GetIntegratedValue(StartTimes2, StopTimes2, 1)
                            'Make sure that the scale multiplier is not 0 or less than 0
                            If TimeScaleMult < GetSpecialOutputFlags(0, True) Then
                                TimeScaleMult = 1
                            ElseIf StepFraction < 1 Then
                                ' GetIntegratedValue gives the integral over a partial span.
                                ' Dividing by the span fraction turns it into a per-period
                                ' average, because the sum below multiplies by that fraction
                                ' again.
                                TimeScaleMult = TimeScaleMult / StepFraction
                            ElseIf YearInterestRate > 0 Then
                                TimeScaleMult = TimeScaleMult / YearInterestRate
                            End If
                        End If

                        If YearInterestRate > 0 Then
                            ' For a partial first period the weight is the fraction of the period
                            ' left, and the exponent places the discount at the end of that
                            ' partial period.
                            TotalPresentWorthFactor = TotalPresentWorthFactor + YearInterestRate * TimeScaleMult / PresentworthFactor ^ (ServiceTimeScaleStep + (1 - YearInterestRate))
                        ElseIf StepFraction = 1 Then
                            'Force the integration to the next highest integer divided by 2 to give the average amount of time the cost is incurred, 1 if one time period
                            TotalPresentWorthFactor = TotalPresentWorthFactor + TimeScaleMult * ((1 + PresentworthFactor) / (2 * PresentworthFactor ^ ServiceTimeScaleStep))
                        Else
                            TotalPresentWorthFactor = TotalPresentWorthFactor + StepFraction * TimeScaleMult / PresentworthFactor ^ (ServiceTimeScaleStep + StepFraction)
                        End If
                        StartTimes = StopTimes 'Starttimes are the total value here, it will increase with each loop
                        ' Only the first pass can start mid-period; every later pass starts on a
                        ' period boundary.
                        YearInterestRate = 0  'IMPORTANT Sets up the start cycle for time steps which start after the first step
                    Loop Until StartTimes >= EndTimes
                    ' The sum is in whole-period units. Scaling by period hours over life hours
                    ' turns it into a life-average factor. Without a time table
                    ' ScaleTableTimeFactor equals RatePerPeriodHours.
                    TotalPresentWorthFactor = TotalPresentWorthFactor * ScaleTableTimeFactor / SysLifeHours
                End If
            Case Else
                ' Costs not charged per unit time are paid once, so only the start time discounts
                ' them. Scale tables play no part here.
                If ServiceStartTime = -9999 Then 'Looking at -1 value to indicate not defined here
                    TotalPresentWorthFactor = 1
                Else
                    ' The only aspects considered in this calculations are the start time and the interest rate
                    ' The scale tables are not considered since they assume time integrals have been adjusted to rate
                    SysLifeHours = CostSettings.SystemLife * UNITS.Convert_To_hrs(CostSettings.SystemLifeUnits)
                    PresentworthFactor = 1 + (CostSettings.InterestRate - CostSettings.InflationRate) / 100
                    StartTimes = ServiceStartTime * UNITS.Convert_To_hrs(ServiceTimeUnits)
                    If StartTimes > SysLifeHours Then
                        TotalPresentWorthFactor = 0
                    ElseIf PresentworthFactor = 1 Then
                        TotalPresentWorthFactor = 1
                    Else
                        RatePerPeriodHours = UNITS.Convert_To_hrs(CostSettings.RatePerPeriod)
                        StartTimes2 = StartTimes / RatePerPeriodHours
                        ' Example: P = 1.05 and a start two periods in give 1/1.1025, about 0.907.
                        ' A start after the system life gives 0, and an undefined start gives 1.
                        TotalPresentWorthFactor = 1 / PresentworthFactor ^ StartTimes2
                    End If
                End If
        End Select

        '*************Now find out if we need another factor for a global multiplier function for a database
        'Find out if we need to include a database multiplier
        i = CostScaleDatabase.GetGlobalMultiplierIndex(CostFileName)
        If i = 0 Then
            ObjMatlMult = 1
        Else
            Select Case RefersToType
                Case 2
                    ObjMatlMultIndex = globalmultEnum.globalmultPipeMaterial
                Case 1
                    ObjMatlMultIndex = globalmultEnum.globalmultJctMaterial
                Case 5
                    ObjMatlMultIndex = globalmultEnum.globalmultAddLossMaterial
            End Select
            Select Case CostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial
                    ' The +1 and +2 offsets assume the installation and maintenance multipliers
                    ' follow each object's material member in globalmultEnum. A RefersToType other
                    ' than 2, 1 or 5 is not set by this block.
                    CostMultID = ObjMatlMultIndex
                Case optobjCostTypeEnum.optobjCostTypeInstallation
                    CostMultID = ObjMatlMultIndex + 1
                Case optobjCostTypeEnum.optobjCostTypeMaintenance
                    CostMultID = ObjMatlMultIndex + 2
            End Select
            ObjMatlMult = CostScaleDatabase.GetGlobalMultiplierValue(CostMultID, i)
        End If

        'Here we find the database cost multipliers defined through the base case scenario dialog box
        If CostDBIndex > 0 And CostDBIndex <= NumDatabases Then
            'Determine which object to extract multiplier from
            Select Case RefersToType
                Case 2
                    ObjMatlMultIndex = globalmultEnum.globalmultPipeMaterial
                Case 1
                    ObjMatlMultIndex = globalmultEnum.globalmultJctMaterial
                Case 5
                    ObjMatlMultIndex = globalmultEnum.globalmultAddLossMaterial
            End Select
            Select Case CostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial
                    CostMultID = ObjMatlMultIndex
                Case optobjCostTypeEnum.optobjCostTypeInstallation
                    CostMultID = ObjMatlMultIndex + 1
                Case optobjCostTypeEnum.optobjCostTypeMaintenance
                    CostMultID = ObjMatlMultIndex + 2
            End Select
            'Extract the user defined multiplier
            UserCostMult = DatabaseObj(CostDBIndex).UserCostMultiplier(CostMultID)
        Else
            UserCostMult = 1
        End If

        'For now avoid ever having a negative cost or cost multiplier factor with any object
        CostVal = CostVal * ScaleMult * TotalPresentWorthFactor * ObjMatlMult * UserCostMult
        ' A cost in another monetary unit of its database (IndependentUnits) is taken in U.S. Dollars.
        If UnitsExist(IndependentUnits) Then CostVal = CostVal * Convert_To_USDollars(IndependentUnits)
        If CostVal > 0 Then
            CalcCostItemValue = CostVal
        Else
            CalcCostItemValue = 0
        End If

    End Function

    ''' <summary>
    ''' Kbase cost for one object: CostValue when TableUsage is 0, otherwise interpolated at
    ''' SizeValue. Object types other than pipe and junction price at 0. The same file and user
    ''' multipliers as CalcCostItemValue apply, but no scale or present-worth factor.
    ''' </summary>
    Public Function CalcKBaseCost(ByRef ObjIndex As Integer, ByRef ObjType As objtypesEnum, ByRef SizeValue As Single) As Single
        'This function returns the cost for used by the object defined m_KBaseCost using kbase data
        'The object is passed, including relevant size information
        'The objects material references are used to apply the cost

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim PipeCost As Double
        Dim ObjMatlMult As Single
        Dim ObjMatlMultIndex As GlobalMod.globalmultEnum
        Dim CostMultID As GlobalMod.globalmultEnum
        Dim PipeMatlMult As Single
        Dim DataBaseMult As Single
        Dim UserCostMult As Single
        Dim PipeMult As Single
        Dim JctMult As Single
        Dim i As Integer


        'Determine cost per length and multiply by object length
        Select Case ObjType
            Case objtypesEnum.objtypePipe
                'The section below applies the current kbase cost for each section
                If TableUsage = 0 Then
                    PipeCost = CostValue
                Else
                    PipeCost = mvarKBaseCost.GetInterpolatedValue(SizeValue, 1, True, False, 0)
                End If
            Case objtypesEnum.objtypeJct
                If TableUsage = 0 Then
                    PipeCost = CostValue
                Else
                    PipeCost = mvarKBaseCost.GetInterpolatedValue(SizeValue, 1, True, False, 0)
                End If
        End Select

        'Now find out if we need a multiplier for the database
        i = CostScaleDatabase.GetGlobalMultiplierIndex(CostFileName)
        If i = 0 Then
            ObjMatlMult = 1
        Else
            Select Case RefersToType
                Case 2
                    ObjMatlMultIndex = globalmultEnum.globalmultPipeMaterial
                Case 1
                    ObjMatlMultIndex = globalmultEnum.globalmultJctMaterial
                Case 5
                    ObjMatlMultIndex = globalmultEnum.globalmultAddLossMaterial
            End Select
            Select Case CostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial
                    CostMultID = ObjMatlMultIndex
                Case optobjCostTypeEnum.optobjCostTypeInstallation
                    CostMultID = ObjMatlMultIndex + 1
                Case optobjCostTypeEnum.optobjCostTypeMaintenance
                    CostMultID = ObjMatlMultIndex + 2
            End Select
            ObjMatlMult = CostScaleDatabase.GetGlobalMultiplierValue(CostMultID, i)
        End If

        'Here we find the database cost multipliers defined through the base case dialog box
        If CostDBIndex > 0 And CostDBIndex <= NumDatabases Then
            'Determine which object to extract multiplier from
            Select Case RefersToType
                Case 2
                    ObjMatlMultIndex = globalmultEnum.globalmultPipeMaterial
                Case 1
                    ObjMatlMultIndex = globalmultEnum.globalmultJctMaterial
                Case 5
                    ObjMatlMultIndex = globalmultEnum.globalmultAddLossMaterial
            End Select
            Select Case CostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial
                    CostMultID = ObjMatlMultIndex
                Case optobjCostTypeEnum.optobjCostTypeInstallation
                    CostMultID = ObjMatlMultIndex + 1
                Case optobjCostTypeEnum.optobjCostTypeMaintenance
                    CostMultID = ObjMatlMultIndex + 2
            End Select
            'Extract the user defined multiplier
            UserCostMult = DatabaseObj(CostDBIndex).UserCostMultiplier(CostMultID)
        Else
            UserCostMult = 1
        End If

        PipeCost = PipeCost * ObjMatlMult * UserCostMult


        'For now avoid ever having a negative cost or cost multiplier factor with any object
        If PipeCost > 0 Then
            CalcKBaseCost = PipeCost
        Else
            CalcKBaseCost = 0
        End If

    End Function

    ''' <summary>
    ''' ErrString gets one comma-separated message per failing qualifier and is empty when all pass.
    ''' ObjIndex indexes PipeObj.
    ''' </summary>
    Public Sub CheckQualifiers(ByRef ObjIndex As Integer, ByRef ErrString As String)
        'This routine is passed the kbase cost cost item matches and the object.  The routine checks that the qualifiers
        'passed to the object still match.  The qualifers are accessed through the cost item.  The two qualifiers
        'allowed are length and sizerange set.

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ObjValue As Single
        Dim i, iSize, iPoint, QualifierIndex, DiameterMatch As Integer

        ErrString = ""

        For i = 1 To NumQualifiers 'Check all qualifiers
            Select Case mvarQualifierID(i)
                Case kbaseQaulifierEnum.kbaseQualifierLength
                    ' The pipe length in feet is converted into the units stored in the qualifier
                    ' string.
                    ObjValue = PipeObj(ObjIndex).LengthTotalFeet * UNITS.Convert_From_Feet(mvarQualifierString(i))
                    ' Example: a qualifier of 100 accepts lengths from 99.9 to 100.1 in the
                    ' qualifier's units.
                    If ObjValue < 0.999 * mvarQualifierValue(i) Or ObjValue > 1.001 * mvarQualifierValue(i) Then 'changes set to 0.1 % value
                        If Len(ErrString) > 0 Then
                            ErrString = ErrString & ", "
                        End If
                        ErrString = ErrString & "Pipe length has changed from Kbase Cost Data - " & GetObjectiveCostTypeName(CostType, False)
                    End If
                Case kbaseQaulifierEnum.kbaseQualifierRangeSet
                    'Since the range name may be length dependent, comparing the range name with that of the object is less
                    'than satisfactory.  Instead, for now, we check that each size in the object size range is to be found
                    'in the kbase cost data set.  Since the kbase data is only entered at the user-defined discrete values
                    'this is sufficient for now
                    iSize = GetPipeSizeRangeNumber(PipeObj(ObjIndex).PipeSizeRangeName)
                    ' A range name that is not found gives 0, and the range set check is skipped.
                    If iSize > 0 Then
                        For QualifierIndex = 1 To PipeSizeRange(iSize).NumDiscreteSizes
                            ObjValue = PipeSizeRange(iSize).DiscreteSizeList(QualifierIndex).TrueDiameter
                            DiameterMatch = 0
                            For iPoint = 1 To mvarKBaseCost.NumDataPoints
                                ' Each diameter must equal a data point X exactly, with no
                                ' tolerance.
                                If ObjValue = mvarKBaseCost.XValue(iPoint) Then
                                    DiameterMatch = iPoint
                                    Exit For
                                End If
                            Next iPoint
                            If DiameterMatch = 0 Then
                                If Len(ErrString) > 0 Then
                                    ErrString = ErrString & ", "
                                End If
                                ErrString = ErrString & "Pipe size range set used changed from Kbase Cost Data - " & GetObjectiveCostTypeName(CostType, False)
                                ' Only the first missing size is reported for each qualifier.
                                Exit For
                            End If
                        Next QualifierIndex
                    End If
            End Select
        Next i

    End Sub

    ''' <summary>
    ''' The arrays keep two slots. The next AddQualifier reuses slot 1 because NumQualifiers is 0.
    ''' </summary>
    Public Sub ClearAllQualifiers()
        NumQualifiers = 0
        ReDim mvarQualifierID(1)
        ReDim mvarQualifierValue(1)
        ReDim mvarQualifierString(1)
    End Sub

    ''' <summary>
    ''' PartLocation 1 returns the material index, 2 the size index, and any other value the type
    ''' index. Pipe costs read material, size and type from comma fields 1 to 3 of RefersToName;
    ''' other costs use the Material fields.
    ''' </summary>
    Public Function GetMSTPartIndex(ByRef PartLocation As Integer, Optional ByRef LocalSizeIndex As Integer = 0) As Integer

        'This routine returns the material/size/type index for the referenced material part
        'The part location indicates whether the material, size or type index is sought
        If EXE_Mode Then
            On Error Resume Next
        End If


        Dim i As Integer
        Dim myMat As String
        Dim myMaterial As CPipeMaterial
        Dim mySize As CPipeSize

        If RefersToType = 2 Then 'pipe cost
            myMat = GetFieldFromReference(1, RefersToName, sepTypeEnum.SepTypeComma)
        Else
            myMat = MaterialName
        End If
        i = GetMatNameIndex(myMat)

        If PartLocation = 1 Then
            GetMSTPartIndex = i
            Exit Function
        Else
            myMaterial = PipeMaterialList(i)
            'Get the size index
            If RefersToType = 2 Then 'pipe cost
                myMat = GetFieldFromReference(2, RefersToName, sepTypeEnum.SepTypeComma)
            Else
                myMat = MaterialSize
            End If
            i = myMaterial.GetSizeIndex(myMat)
        End If

        If PartLocation = 2 Then
            GetMSTPartIndex = i
            Exit Function
        ElseIf i = 0 Then
            ' LocalSizeIndex stands in for an unmatched size only when the type index is sought.
            i = LocalSizeIndex
        End If

        If i > 0 Then
            mySize = myMaterial.PipeSize(i)
            'Get the type index
            If RefersToType = 2 Then 'pipe cost
                myMat = GetFieldFromReference(3, RefersToName, sepTypeEnum.SepTypeComma)
            Else
                myMat = MaterialType
            End If
            i = mySize.GetTypeIndex(myMat)
            GetMSTPartIndex = i
        Else
            myMaterial = Nothing
            ' Returns 0 when no size index is available.
            GetMSTPartIndex = 0
        End If

    End Function

    ''' <summary>
    ''' The ratio is 1 except for energy items (RefersToType 8, GroupIndex above 0) whose group has
    ''' a nonzero GroupEndHrs.
    ''' </summary>
    Private Function GetTimeRatio(ByRef TimeStep As Integer) As Single
        'Finds the ratio total hours/period hours describing the fraction of time a cost is applied over total time interval
        'The transient settings and current time step determine the amount of time this corresponds to

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim StartSecond As Single
        Dim StopSecond As Single
        Dim TotalHours As Single
        Dim PeriodHours As Single
        Dim TimeStepHours As Single
        Dim SystemLifeHours As Single
        Dim TotalTime As Single
        Dim PeriodStart As Single
        Dim StopTime2 As Single
        Dim TimeRatio As Single

        'TimeRatio = 1 when there is costperiod costing desired otherwise the cost is on a time basis per hour, day, etc
        TimeRatio = 1
        If GroupIndex > 0 And RefersToType = 8 Then 'These are energy costs
            If EnergyCostDatabase(GroupIndex).GroupEndHrs <> 0 Then
                'Item contains pertype values such as 1 hour (cost for each 1 hr of time period in this case
                ' we need to break down the costing time by period and compare it to the pertype
                StartSecond = StartTime * UNITS.Convert_To_hrs(Dependent2Units)
                StopSecond = StopTime * UNITS.Convert_To_hrs(Dependent2Units)
                TotalHours = StopSecond - StartSecond
                'Get pertype
                With EnergyCostDatabase(GroupIndex)
                    PeriodHours = .GroupEndHrs - .GroupStartHrs
                End With
                SystemLifeHours = CostSettings.SystemLife * UNITS.Convert_To_hrs(CostSettings.SystemLifeUnits)
                'Get the hours
                If PeriodHours > 0 And TimeStep < 0 Then
                    'not a transient run
                    If StartSecond > SystemLifeHours Then
                        TimeRatio = 0
                    Else
                        If SystemLifeHours / PeriodHours > 10 Then 'more than 10 periods of the cost time, it is insensitive
                            'to the exact time periods.  Use costing averaging approach.
                            TimeRatio = TotalHours / PeriodHours
                        Else
                            ' With 10 periods or fewer in the life, hours are summed period by
                            ' period, and the last period is clipped at the life end. Example:
                            ' 48-hour life, 24-hour periods, 8 hours from hour 20: 8 + 4 = 12, and
                            ' 12/48 = 0.25.
                            TimeRatio = 0
                            TotalTime = StartSecond 'For this option use the cost accounting start time, not the system accounting start time
                            Do Until TotalTime >= SystemLifeHours
                                If TotalTime + TotalHours > SystemLifeHours Then
                                    TimeRatio = TimeRatio + SystemLifeHours - TotalTime
                                Else
                                    TimeRatio = TimeRatio + TotalHours
                                End If
                                TotalTime = TotalTime + PeriodHours
                            Loop
                            TimeRatio = TimeRatio / SystemLifeHours
                        End If
                    End If
                ElseIf PeriodHours > 0 And XTSEnabled Then
                    'This is a transient run
                    'The timestep returned here allows us to determine which hours are applicable to this timestep
                    'and hence which costs should be allocated.
                    TimeStepHours = TransientControl.TimeStepSeconds / 3600
                    'Construct an hours equivalent to the end of the transient timestep
                    StopTime2 = TimeStepHours * (TimeStep + 1) + TransientControl.StartTimeSeconds / 3600
                    If StartSecond > TransientControl.StopTimeSeconds / 3600 Then
                        TimeRatio = 0
                    ElseIf TimeStepHours / PeriodHours > 10 Then
                        'this is same logic as used for non-time controlled chart above
                        TimeRatio = TotalHours / PeriodHours
                    Else
                        TimeRatio = 0
                        PeriodStart = TimeStepHours * TimeStep + TransientControl.StartTimeSeconds / 3600
                        'Reset so that the first test is on an integer number of cost periods
                        StartSecond = Int(PeriodStart / PeriodHours) * PeriodHours + StartSecond
                        If StartSecond > PeriodStart Then
                            PeriodStart = StartSecond
                        End If
                        Do Until PeriodStart >= StopTime2
                            If PeriodStart < StartSecond Or PeriodStart >= StartSecond + TotalHours Then
                                PeriodStart = StartSecond
                            ElseIf StartSecond <= PeriodStart And StartSecond + TotalHours >= StopTime2 Then
                                TimeRatio = StopTime2
                                PeriodStart = StartSecond
                            ElseIf StartSecond + TotalHours < StopTime2 Then
                                TimeRatio = TimeRatio + TotalHours - (PeriodStart - StartSecond)
                                PeriodStart = StartSecond
                            ElseIf StartSecond + TotalHours >= StopTime2 Then
                                TimeRatio = TimeRatio + StopTime2 - StartSecond
                            End If
                            PeriodStart = PeriodStart + PeriodHours
                            StartSecond = PeriodStart
                        Loop
                        TimeRatio = TimeRatio / StopTime2
                    End If
                End If
            End If
        End If

        GetTimeRatio = TimeRatio

    End Function

    Public Property KBaseCost() As CRawDataSet
        'Set the new dataset
        Get
            KBaseCost = mvarKBaseCost
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarKBaseCost = Value
        End Set
    End Property

    Private Sub Class_Initialize_Renamed()
        CostFileName = "None"
        CostDBDesc = "None"
        ' "None" is the value CalcCostItemValue tests to mean no size scale table.
        SizeScaleTable = "None"
        TimeScaleTable = "None"
        MaterialName = "None"
        MaterialSize = "None"
        MaterialType = "None"
        DependentUnits = "None"
        Dependent2Units = "None"
        IsKBaseCost = False
        NumQualifiers = 0
        ' The dataset exists from construction, so the kbase routines can read it before any
        ' assignment.
        mvarKBaseCost = New CRawDataSet
        mvarVersion = 1
    End Sub
    Public Sub New()
        Class_Initialize_Renamed()
    End Sub
End Class
