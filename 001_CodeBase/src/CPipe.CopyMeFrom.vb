Option Strict Off
Option Explicit On

Imports System.IO
Imports C1.Win.C1Ribbon
Imports System.Drawing.Drawing2D
Imports System.Math
Imports DevExpress.XtraBars
Imports DevExpress.LookAndFeel

Partial Friend Class CPipe

#Region "MemberVariables"

    'Identifying variables

    '-------Properties not exposed to user--------------------------------------------
    'Defined flag is used and everytime an object of the class is created, set
    'it false. After the database is read or objects are interactively 'loaded'
    'the object is determined to be defined or not.  If the object is fully
    'defined, it's defined flag is set to true

    'NOTE: Lengths must be stored in feet since they can't change with units

    '   DESIGN FACTOR
    ' there's currently one design factor which is supposed to be stored internally and used externally and converted to user units when there's a units change
    ' V3 had 3 design factors (losses, geometric, and heat transfer. The is one old file that shows a heat design factor.
    ' As part of 6.0, the intention is to restore the design factors, and use losses design factor.

    'Initial Flow

    'FLUID PROPERTIES-------------------------------------------------------

    'Fluid Selection-----

    'Compressible/Non= Oil/Water/LPG/NH3/etc

    'Units are stored

    'Units are stored

    '------- OIL,WATER and GRAVITY GAS---------------------------------------
    'Units are stored

    'Units are stored

    '-------NON-COMPRESSIBLE LIQUIDS -- VAPOR PRESSURE ---------------------
    'Units are stored

    'Fluid Index
    '       FROM DataBase if not changed by the user
    '       or the USER        (if changed)
    'Used as an index into either the
    '    CommlFlow class         or    IdealFlow class

    '-------NON-COMPRESSIBLE LIQUIDS -- FLUID BULK MODULUS -----------------
    'Units are stored

    'First and last are the first and last lines numbers draw in the DOS workspace
    '       for instance, first might be 4 and last might be 10.  In that case,
    'WorkspaceID doesn't represent pipe number, but will be a number between
    'first and last. That has to be converted in the program to change from location in
    'array to 'real' line number.

    '            All Pipe Costs


    ''TR on pipe

    ' Holds the name of scenario data was read in from

#End Region

    Public Sub CopyMeFrom(ByRef OtherPipe As CPipe, ByRef CopyLevel As Integer)
        'Copies output constraints as well
        If EXE_Mode = True Then On Error Resume Next

        Dim a As Single 'hold B
        Dim SA As Single 'hold length for scalingFactor change
        Dim LSN As Integer, Cn As Integer, CName As String
        Dim SelfLoadFlag As Boolean

        'Note: it is the responsibility of the calling procedure to update the length
        '      change of ths pipe due to input data changes on other objects.  Here
        '      we only copy the data necessary to 'fully define' this pipe.

        SelfLoadFlag = LoadFlag 'save off loadflag
        ' LoadFlag is held True while fields are copied. It is cleared before the recalculations
        ' at the end and then restored to the caller's value, so a copy made during a load leaves
        ' the flag as it found it.
        LoadFlag = True

        a = Me.B
        SA = Me.LengthTotalFeet

        With OtherPipe


            ' Higher CopyLevel copies less. Below 2 the junction connections are copied, below 3
            ' the number, and below 5 the vertices, statuses and workspace display settings.
            If CopyLevel < 3 Then
                Number = .Number
            End If


            Name = .Name
            ' Segments are cleared first so the other pipe's segments replace the old ones instead
            ' of being appended. Units and begin elevation are set before the segments are
            ' re-added.
            ClearAllLengthSegments()
            mvarLengthUnits = .LengthUnits
            mvarElevationUnits = .ElevationUnits
            mvarBeginElevation = .BeginElevation
            For LSN = 1 To .NumLengthSegments
                AddLengthSegment(.LengthSegmentLength(LSN), .LengthSegmentEndElev(LSN))
            Next LSN

            If CopyLevel < 5 Then
                mGoPipe.RealLink.ClearPoints()
                VertexType = .VertexType
                ' ReDim without Preserve discards the old coordinates. Index 0 is allocated but
                ' the loop starts at 1. The diagram link gets points and the actual coordinates are copied.
                ReDim mvarXactual(.NumVerticies)
                ReDim mvarYactual(.NumVerticies)
                ReDim mvarZactual(.NumVerticies)
                For LSN = 1 To .NumVerticies
                    mGoPipe.RealLink.AddPoint(New System.Drawing.PointF(.Xwksp(LSN), .Ywksp(LSN)))
                    ' A point drawn after the source's coordinates were sized has none.
                    If LSN <= UBound(.mvarXactual) Then
                        mvarXactual(LSN) = .mvarXactual(LSN)
                        mvarYactual(LSN) = .mvarYactual(LSN)
                        mvarZactual(LSN) = .mvarZactual(LSN)
                    End If
                Next LSN
            End If 'CopyLevel < 5
            ActualXYZUnits = .ActualXYZUnits
            Defined = .Defined
            Locked = .Locked




            If CopyLevel < 2 Then
                UpstreamJctLabel = .UpstreamJctLabel
                DownstreamJctLabel = .DownstreamJctLabel
                UpstreamJctIndex = .UpstreamJctIndex
                DownstreamJctIndex = .DownstreamJctIndex

            End If

            Geometry = .Geometry
            ID = .ID
            IDUnits = .IDUnits
            ' ResetIDData runs after ID and IDUnits are copied. IDChange runs only after all
            ' dimensions are in place.
            If .IsPipeDiscreteOrDependent = True Then
                ResetIDData()
            End If
            NonCylinderDimension1 = .NonCylinderDimension1
            NonCylinderDimension1Units = .NonCylinderDimension1Units
            NonCylinderDimension2 = .NonCylinderDimension2
            NonCylinderDimension2Units = .NonCylinderDimension2Units
            IDChange()

            RoughnessDB = .RoughnessDB
            RoughnessType = .RoughnessType
            Roughness = .Roughness
            RoughnessUnits = .RoughnessUnits

            Material = .Material
            Size = .Size
            MaterialType = .MaterialType

            Losses = .Losses
            PipeLossString = .PipeLossString
            NumberOfEquivLengthTypes = .NumberOfEquivLengthTypes
            PipeTotalEquivLengthFeet = .PipeTotalEquivLengthFeet
            ' This copies exactly eight entries, 0 to 7, so both arrays need at least eight
            ' elements.
            For Cn = 0 To 7
                PipeEquivLengthTableQuantities(Cn) = .PipeEquivLengthTableQuantities(Cn)
            Next Cn

            Me.DesignFactor(diaChangeEnum.diaInput) = .DesignFactor(diaChangeEnum.diaInput)


            DesignFactorLosses = .DesignFactorLosses
            DesignFactorHeatTransfer = .DesignFactorHeatTransfer

            NumParallelPipes = .NumParallelPipes

            'Need physical properties and initial flow as well
            InitialFlowType = .InitialFlowType
            InitialFlow = .InitialFlow
            InitialFlowUnits = .InitialFlowUnits

            FluidType = .FluidType
            FluidName = .FluidName

            FluidPressure = .FluidPressure
            FluidPressureUnits = .FluidPressureUnits
            FluidTemperature = .FluidTemperature
            FluidTemperatureUnits = .FluidTemperatureUnits

            FluidDensity = .FluidDensity
            FluidDensityUnits = .FluidDensityUnits
            FluidViscosity = .FluidViscosity
            FluidViscosityUnits = .FluidViscosityUnits
            FluidBulkModulus = .FluidBulkModulus
            FluidBulkModulusUnits = .FluidBulkModulusUnits
            FluidVaporPressure = .FluidVaporPressure
            FluidVaporPressureUnits = .FluidVaporPressureUnits
            FluidIndex = .FluidIndex
            PartialFullPct = .PartialFullPct
            WallThickness = .WallThickness
            WallThicknessUnits = .WallThicknessUnits
            ModulusElasticity = .ModulusElasticity
            ModulusElasticityUnits = .ModulusElasticityUnits
            PoissonRatio = .PoissonRatio

            'Need some transient stuff
            B = .B
            NSections = .NSections
            WavespeedSource = .WavespeedSource
            Wavespeed = .Wavespeed
            WavespeedUnits = .WavespeedUnits

            RestraintType = .RestraintType
            RestraintValue = .RestraintValue
            SpecialCondition = .SpecialCondition

            ShowNameNum = .ShowNameNum

            If CopyLevel < 5 Then
                ModelStatus = .ModelStatus
                SolutionStatus = .SolutionStatus

                PipeClosedBy = .PipeClosedBy
                WorkspaceID = .WorkspaceID
                LabelX = .LabelX
                LabelY = .LabelY
                VRLabelX = .VRLabelX
                VRLabelY = .VRLabelY
                ShowOnWorkspace = .ShowOnWorkspace
                ShowInModelData = .ShowInModelData
                ShowInOutput = .ShowInOutput
                ShowOnVR = .ShowOnVR
            End If 'CopyLevel < 5

            PipeColor = .PipeColor
            PipeStyle = .PipeStyle
            PipeThickness = .PipeThickness

            'Going to set units to None and then 'fix' them by setting the unit type then attempting to set the unit
            U_Units = "None"
            HeatFluxWithConvectionUnits = "None"


            HeatTransferModel = .HeatTransferModel
            U = .U
            U_Units = .U_Units
            Internal_hc = .Internal_hc
            AmbientTemperature = .AmbientTemperature
            AmbientTemperatureUnits = .AmbientTemperatureUnits
            HTAreaRatio = .HTAreaRatio
            HeatFluxWithConvection = .HeatFluxWithConvection
            HeatFluxWithConvectionUnits = .HeatFluxWithConvectionUnits
            Notes = .Notes

            If CopyLevel < 5 Then
                WSLabelDefaultLocation = .WSLabelDefaultLocation
                WSLabelFontname = .WSLabelFontname
                WSLabelFontSize = .WSLabelFontSize
                WSLabelFontBold = .WSLabelFontBold
                WSLabelFontItalic = .WSLabelFontItalic
                WSLabelColor = .WSLabelColor
            End If

            mvarOptimizeFlag = .OptimizeFlag
            PipeSizeRangeName = .PipeSizeRangeName
            LinkData = .LinkData
            Me.ClearConstraints()
            For Cn = 1 To .NumConstraints
                CName = .ConstraintName(Cn)
                Me.AddConstraint(CName)
            Next Cn

            Me.StaticBoundaryAngle = .StaticBoundaryAngle
            Me.StaticBoundaryAngleDownstream = .StaticBoundaryAngleDownstream
            Me.MomentumMixingLossUpstream = .MomentumMixingLossUpstream
            Me.ConductivityUnits = .ConductivityUnits

            Me.ThicknessUnits = .ThicknessUnits

            Me.ResistanceGeometry = .ResistanceGeometry

            'Heat Transfer Resistances
            For Cn = 1 To 6
                ' This writes the resistance type on the source pipe as well as on this one, so
                ' the source is changed by the copy. Both resistance and order arrays must hold
                ' indices 1 to 6.
                .HTResistance(Cn).ResistanceType = Cn
                mvarHTResistance(Cn).ResistanceType = Cn
                mvarHTResistance(Cn).CopyMeFrom(.HTResistance(Cn))
                mvarHTResistanceOrder(Cn) = .HTResistanceOrder(Cn)
            Next Cn

            ' This is called again after LoadFlag is cleared at the end.
            UpdateConvCoefficients(0)
            Me.ScalingFactor(diaChangeEnum.diaInput) = .ScalingFactor(diaChangeEnum.diaInput)

            ClearAllDesignAlerts()
            For Cn = 1 To .NumDesignAlerts
                AddDesignAlert(.DesignAlertSetID(Cn), .DesignAlertVersion(Cn))
            Next

            ClearAllCostDBs()
            For Cn = 1 To .NumCostDBsUsed
                AddCostDB(.CostDBDesc(Cn))
            Next Cn


            mvarCostMultUnits = .CostMultUnits
            ' The loop runs over this pipe's own cost multiplier list and copies values by type.
            ' The count and the types are not copied, and types this pipe lacks are not added.
            For Cn = 1 To mvarNumCostMults
                SetCostMult(mvarCostMultType(Cn), .GetCostMult(mvarCostMultType(Cn)))
            Next Cn

            Me.ServiceUnits = .ServiceUnits
            Me.ServiceStart = .ServiceStart
            Me.ServiceEnd = .ServiceEnd
            Me.ZeroCostIfOptIsInitial = .ZeroCostIfOptIsInitial

            Me.TransientOutputType = .TransientOutputType
            Me.NumTransientOutputSections = .NumTransientOutputSections
            ' The bound is this pipe's NumTransientOutputSectionsUser, which is not copied from
            ' the other pipe.
            For Cn = 1 To NumTransientOutputSectionsUser
                Me.TransientOutputSectionsUser(Cn) = .TransientOutputSectionsUser(Cn)
            Next Cn

            Me.NumThermalPipeSections = .NumThermalPipeSections

            ' The current solved flow is copied along with the inputs.
            Me.OutputFlowPipe = .OutputFlowPipe 'Copy the current values for Qupstream and Qdownstream
            Me.PipeHeatFlux = .PipeHeatFlux


            'TR on pipe
            Me.ReferencePressureType = .ReferencePressureType
            Me.ReferencePressure = .ReferencePressure
            Me.ReferencePressureUnits = .ReferencePressureUnits
            Me.ReferencePressureLocation = .ReferencePressureLocation

            Me.IncludeInSectioning = .IncludeInSectioning
            Me.PipeInWhichLeg = .PipeInWhichLeg
            'selected
            Me.Selected = .Selected

        End With 'OtherPipe

        ' The scenario name is taken from the current scenario path, not from the other pipe.
        ScenarioName = ScenarioMgr.CurrentPathName

        LoadFlag = False

        ' Derived values are recomputed from the inputs copied above, with LoadFlag off.
        CalcPipeArea(diaChangeEnum.diaInput, False)
        UpdateHTWallThickness(diaChangeEnum.diaInput)
        UpdateConvCoefficients(0)

        LoadFlag = SelfLoadFlag
    End Sub


    ' store output values in temp location, so we don't have to recalculate
    ' data, but we don't want the recent output stuff to overshadow the
    ' normal pipe output data.
    ' should only be used in PlotPrep module to plot output stuff
    Public Sub SaveRecentOutputToTempVars()

        mvarRecentOutputFlowPipe = OutputFlowPipe
        mvarRecentPipePressureInlet = mvarPipePressureInlet
        mvarRecentPipePressureOutlet = mvarPipePressureOutlet
        mvarRecentPipeTempInlet = mvarPipeTempInlet
        mvarRecentPipeTempOutlet = mvarPipeTempOutlet

    End Sub

    ' load the outputs from the temp vars
    Public Sub LoadRecentOutputFromTempVars()

        OutputFlowPipe = mvarRecentOutputFlowPipe
        mvarPipePressureInlet = mvarRecentPipePressureInlet
        mvarPipePressureOutlet = mvarRecentPipePressureOutlet
        mvarPipeTempInlet = mvarRecentPipeTempInlet
        mvarPipeTempOutlet = mvarRecentPipeTempOutlet

    End Sub


    ''' <summary>
    ''' This is a linear search for the first entry with a matching type. A type not in the list is
    ''' ignored, and no entry is added.
    ''' </summary>
    Public Sub SetCostMult(ByRef CostMultType As optobjCostTypeEnum, ByRef CostMultValue As Single)

        Dim CM As Integer

        For CM = 1 To mvarNumCostMults
            If mvarCostMultType(CM) = CostMultType Then
                mvarCostMultValue(CM) = CostMultValue
                Exit For
            End If
        Next CM

    End Sub
    Public Sub SetEndElevationsToJcts()

        ' In EXE mode a failing step is skipped and the remaining elevations are still processed.
        If EXE_Mode = True Then On Error Resume Next 'If an Error occurs, the program will resume execution at the point immediately following the statement

        Dim JN As Integer, LSN As Integer
        Dim ThisJct As CJctCommon
        Dim tempElev As Single


        JN = JctIndexFromTag(UpstreamJctLabel)

        If JN > 0 Then 'there is a defined JCT
            ThisJct = JctObj(JN)
            If Not EmptyString(ThisJct.ElevationUnits) Then
                ' The junction stores this pipe's end elevation in feet, keyed by pipe number. It
                ' is converted into the junction's units. When the junction has empty units, the
                ' begin elevation is left as it was.
                mvarBeginElevation = ThisJct.PipeElevationFeet(mvarNumber) * Convert_From_Feet(ThisJct.ElevationUnits)
            End If
            ' The junction's units are taken even when empty. The branch below at 537 then treats
            ' them as no units.
            mvarElevationUnits = ThisJct.ElevationUnits

            ThisJct = Nothing
        Else 'There is not an upstream JCT
            'Initialize elevation to zero.  But check for default elevation in parameter data

            If UnitsExist(ParameterData.DefaultElevationUnits) Then
                mvarBeginElevation = ParameterData.DefaultElevation
                mvarElevationUnits = ParameterData.DefaultElevationUnits
            Else
                mvarBeginElevation = 0
                mvarElevationUnits = "None"
            End If

        End If

        JN = JctIndexFromTag(DownstreamJctLabel)

        ' The end elevation is set only when a downstream junction is found and at least one
        ' length segment exists to hold it.
        If JN > 0 And mvarNumLengthSegments > 0 Then '=0 means there is not a defined JCT
            ThisJct = JctObj(JN)

            'Update the start elevation
            If UnitsExist(mvarElevationUnits) = False Or mvarElevationUnits = ThisJct.ElevationUnits Then
                'No Begin units exist or units are the same, set to downstream JCT
                mvarElevationUnits = ThisJct.ElevationUnits
                If Not EmptyString(ThisJct.ElevationUnits) Then
                    tempElev = ThisJct.PipeElevationFeet(mvarNumber) * Convert_From_Feet(ThisJct.ElevationUnits)
                End If
            ElseIf UnitsExist(ThisJct.ElevationUnits) = False Then
                'Downstream jct has no elevation units, no way to convert since no elevation data exists ... don't set end elevation
                tempElev = mvarLengthSegmentEndElev(mvarNumLengthSegments)
            Else
                'Both jct and this pipe have units and a value for the elevation

                If Not EmptyString(ThisJct.ElevationUnits) Then
                    tempElev = ThisJct.PipeElevationFeet(mvarNumber) * Convert_From_Feet(ThisJct.ElevationUnits)
                End If
                If Not EmptyString(ThisJct.ElevationUnits) And Not EmptyString(mvarElevationUnits) Then
                    ' The junction value is turned back to feet and then into the pipe's units.
                    ' For example, if the junction factor were 0.3048, 100 ft would give 30.48
                    ' from the line above, and 30.48 / 0.3048 * 1 would give 100 in feet.
                    tempElev = tempElev * Convert_To_Feet(ThisJct.ElevationUnits) * Convert_From_Feet(mvarElevationUnits)
                End If
            End If
            ' This line runs whatever branch was taken above. Where the first branch finds no
            ' junction units, tempElev keeps its default of 0, and 0 becomes the end elevation of
            ' the last length segment.
            mvarLengthSegmentEndElev(mvarNumLengthSegments) = tempElev

            ThisJct = Nothing
        End If

        ' This runs after both end elevations are set so the pipe elevations follow the new ends.
        SetPipeElevs()

    End Sub

End Class
