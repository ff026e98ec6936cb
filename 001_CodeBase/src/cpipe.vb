' Holds the data of one pipe between two junctions: input properties, solver working values and
' per-section transient results, most kept in private fields behind properties. The pipe's drawn
' position is not stored here. The point, label and lock properties read and write the Northwoods
' Go objects reached through mGoPipe, so that diagram pipe must exist before they are used. The
' geometry methods take elevations in feet from the junctions in JctObj at UpstreamJctIndex and
' DownstreamJctIndex and from the per-segment Feet arrays. SetPipeOrientation classifies the pipe
' and, for a single segment, calls GetPipeAngleValues to fill the angle fields.
Imports System.Data.OleDb
Imports System.Math
Imports System.IO
Imports Microsoft.Win32
Imports Northwoods.Go

Partial Friend Class CPipe
	
	' ************   WARNING!!!  *************************************************
	' File CPipe.cls is automatically generated from four template files:
	' cpipe_zin.cls, cpipeout.cls, constpipe.cls, and addpipeout.cls.
	' Any changes will be written over when the executable file is generated.
	' If changes are needed, make them in the template files only.

    Public Property VRObject As AFTDiagramPipe
    Public PipeIndex As Integer
    ''' <summary>
    ''' Passed as the key to each junction's PipeElevationFeet when the geometry methods look up
    ''' this pipe's end elevations.
    ''' </summary>
    Private mvarNumber As Integer 'local copy
    Private mvarName As String 'local copy
    Private mvarLengthUnits As String
    Private mvarElevationUnits As String
    Private mvarBeginElevation As Single
    ''' <summary>
    ''' Upper bound for the 1-based segment number accepted by GetPipeAngleValues. When it is 1,
    ''' both ends of the only segment take their elevations from the two junctions.
    ''' </summary>
    Private mvarNumLengthSegments As Integer
    ''' <summary>
    ''' These user-unit segment arrays are not read by the orientation and angle code here, which
    ''' uses the Feet copies declared further down.
    ''' </summary>
    Private mvarLengthSegmentLength() As Single
    Private mvarLengthSegmentEndElev() As Single
    Public VertexType As Integer
    Friend HPTMaxStatPress As Double
    Friend HPTMaxStatPressAtEnd As Double
    Friend HPTMinStatPress As Double
    Friend HPTMinStatPressAtEnd As Double
    Private mvarXactual() As Single
    Private mvarYactual() As Single
    Private mvarZactual() As Single
    Public ActualXYZUnits As String
    Public Defined As Boolean
	Public UpstreamJctLabel As Integer
	Public DownstreamJctLabel As Integer
	Private mvarID As Single
	Private mvarIDUnits As String
    Private mvarNonCylinderDimension1 As Single
    Private mvarNonCylinderDimension1Units As String
    Private mvarNonCylinderDimension2 As Single
    Private mvarNonCylinderDimension2Units As String
    Private mvarRoughnessDB As String
    Private mvarRoughnessType As Integer
    Private mvarRoughness As Single
    Private mvarRoughnessUnits As String
	Private mvarViscosityData As CViscosityModel
    Private mvarGeometry As Integer
    Public Material As String
    Public Size As String
    Public MaterialType As String
    Private mvarLosses As Single
    Private mvarPipeLossString As String
    Public PipeTotalEquivLengthFeet As Single
    Public NumberOfEquivLengthTypes As Integer
    Private mvarDesignFactor As Single
	Public DesignFactorLosses As Single
	Public DesignFactorLossesTransient As Single
	Public DesignFactorHeatTransfer As Single
    Private mvarNumParallelPipes As Integer
	Private mvarPartialFullPct As Single
    Public InitialFlow As Double
    Public InitialFlowUnits As String
    Public InitialFlowType As Integer
    Public FluidType As Integer
    Public FluidName As String
    Public FluidPressure As Single
    Public FluidPressureUnits As String
    Public FluidTemperature As Single
    Public FluidTemperatureUnits As String
    Public FluidDensity As Single
    Public FluidDensityUnits As String
    Public FluidViscosity As Single
    Public FluidViscosityUnits As String
    Public FluidVaporPressure As Single
    Public FluidVaporPressureUnits As String
    Public FluidIndex As Integer
    Public FluidBulkModulus As Single
    Public FluidBulkModulusUnits As String
	Private mvarWallThickness As Single
	Private mvarWallThicknessUnits As String
	Private mvarModulusElasticity As Single
	Private mvarModulusElasticityUnits As String
	Private mvarPoissonRatio As Single
	Private mvarWavespeed As Single
	Private mvarWavespeedUnits As String
	Public B As Single
	Private mvarNSections As Integer
	Private mvarRestraintType As Integer
	Private mvarRestraintValue As Single
	Public WavespeedSource As Integer
    Private mvarSpecialCondition As Integer
    Private mvarModelStatus As Integer
    Public PipeClosedBy As String
    Public WorkspaceID As Integer
    Public VRIndex As Integer
	Public VRLabelX As Single
	Public VRLabelY As Single
    Public ShowNameNum As Integer
    Public ShowOnWorkspace As Integer
    Public ShowInModelData As Integer
    Public ShowInOutput As Integer
    Public ShowOnVR As Integer
    Public PipeStyle As Integer
    Private mvarPipeThickness As Integer
    Private mvarHeatTransferModel As Integer
    Private mvarU As Single
    Private mvarU_Units As String
    Public Internal_hc As Integer
    Private mvarAmbientTemperature As Single
    Private mvarAmbientTemperatureUnits As String
	Public HTAreaRatio As Single
	Private mvarHeatFluxWithConvection As Single
	Private mvarHeatFluxWithConvectionUnits As String
	Public NumDesignAlerts As Integer
	Private mvarDesignAlertSetID() As Integer
    Private mvarDesignAlertVersion() As Integer
    Public Notes As String
    Private _WSLabelDefaultLocation As Boolean
    Private _WSLabelColor As Color
    Private _WSLabelFont As Font
    Private _WSLabelFontItalic As Integer
    Private _WSLabelFontBold As Integer
    Private _WSLabelFontSize As Single
    Private _WSLabelFontname As String
    Private mvarOptimizeFlag As Integer
    Private mvarPipeSizeRangeName As String
    Private mvarLinkData As Integer
    Private mvarNumConstraints As Integer
    Private mvarConstraintName() As String
    Public StaticBoundaryAngle As Single
    Public StaticBoundaryAngleDownstream As Single
    Public MomentumMixingLossUpstream As Integer
    Public ConductivityUnits As String
    Private mvarThicknessUnits As String
	Public ResistanceGeometry As Integer
	Public PipeCostDBDesc As String
	Public AddLossCostDBDesc As String
    Public FlangeCostDBDesc As String
    Private mvarScalingFactor As Single
    Private mvarNumCostDBsUsed As Integer
    Private mvarCostDBDesc() As String
    Private mvarNumCostMults As Integer
    Private mvarCostMultUnits As String
    Private mvarCostMultType() As optobjCostTypeEnum
    Private mvarCostMultValue() As Single
    Public NumService As Integer
    Public ServiceUnits As String
    Public ServiceStart As Single
    Public ServiceEnd As Single
    Public ZeroCostIfOptIsInitial As Integer
    Public NumThermalPipeSections As Integer
    Public TransientOutputType As Integer
    Public NumTransientOutputSections As Integer
    Public NumTransientOutputSectionsUser As Integer
    Public WavespeedSolver As Single
    Public BSolver As Single
    Public SectioningChange As Boolean
    Public ReferencePressureType As Integer
    Public ReferencePressure As Single
    Public ReferencePressureUnits As String
    Public ReferencePressureLocation As Integer
	Public IncludeInSectioning As Boolean
	Public WSLabelIndex As Integer
    Public Selected As Boolean
    ''' <summary>
    ''' Index into JctObj for the upstream end. A value of 0 means no junction is attached, and both
    ''' geometry methods then exit without touching their outputs.
    ''' </summary>
    Public UpstreamJctIndex As Integer
    Public DownstreamJctIndex As Integer
    Public SolutionStatus As Integer
    Public OutputFlowPipe As Double
    Public OutputFlowAccPipe As Double
	Public OutputSolidMassFlowAcc As Double
	Public OutputSolidVolFlowAcc As Double
	Public WallTemperature As Single
    Public WallTempUnits As String
    Private Volume As Single
	Private mvarPipeHeatFlux As Single
    Private mvarPipeHeatRate As Single
    Private mvarPipeHeatFluxWithConvection As Single
	Public OverallHeatTransferCoefficientSolver As Single
    Public PipeInWhichLeg As Integer
    Public LegPositionIndex As Integer
    Public OutputRPipe As Double
    Public ScenarioName As String
    Public OutputGridRow As Integer
    Public OutputTransGridStartRow As Integer
    Public mvarAddLossObj As CPipeAddLoss
    Public SourcePipeNumber As Integer
    Public WkspLinkPipeColor As System.Drawing.Color
    Public SpecialConditionSolver As Integer
	Public OutputFlowPipeSteady As Double
	Private InternalInsulationExists As Boolean
	Public IsGSCGoal As Boolean
	Public IsGSCVariable As Boolean
    Private mvarVariableResistance As Boolean
    Public HeatRateSolver As Double
    Private IsPipeUsingSlurry As Boolean
    Private mvarRecentOutputFlowPipe As Double
    Private mvarRecentPipePressureInlet As Double
    Private mvarRecentPipePressureOutlet As Double
    Private mvarRecentPipeTempInlet As Double
    Private mvarRecentPipeTempOutlet As Double
    Public KbaseComponentType As Integer
    Public IsKBasePipe As Boolean   'used for Kbase conversion only (not used in Arrow)
    Private mvarPipeWallHT As CPipeWallHT
	Public SolverSize As String
	Public SolverMaterialType As String
    Private mvarSolverIDFeet As Single
    Private mvarSolverIDFeetReduced As Single
    Private mvarSolverAreaSqFt As Single
    Private mvarSolverAreaSqFtReduced As Single
    Private mvarSolverDuctWidthFeet As Single
    Private mvarSolverDuctHeightFeet As Single
    Private mvarSolverDuctWidthFeetReduced As Single
    Private mvarSolverDuctHeightFeetReduced As Single
	Public DesignFactorSolver As Single
	Public epsSolver As Single
	Public ScalingFactorSolver As Single
    Public SolverCost As Double
    Public SolverLbs_Mass As Single
    Public DesignVariableNum As Integer
    Public DesignVariableNum2 As Integer
    Public RangeSetOffsetGA As Integer
    Public RangeSetOffsetGA2 As Integer
    Public RectWidthOptimized As Boolean
    Public RectHeightOptimized As Boolean
    Public ContinuousDiaFt As Single
    Public ContinuousWidthFt As Single
    Public ContinuousHeightFt As Single
    Public DiaNumDiscreteFromCont As Integer
    Public WidthNumDiscreteFromCont As Integer
    Public HeightNumDiscreteFromCont As Integer
    ''' <summary>
    ''' Two-dimensional table accessed through ContinousConstraintStatus, which limits the first
    ''' index to 1..mvarNumConstraints and the second to 1..mvarMaxNumConstParams.
    ''' </summary>
    Private mvarContinousConstraintStatus(,) As Integer
	Private mvarMaxNumConstParams As Integer
    Public GSCDesignVariableDirty As Boolean
    Private mvarStoredDesignFactor As Single
    Private mvarStoredRoughness As Single
    Private mvarStoredScalingFactor As Single
    Private mvarStoredInsulationThickness As Single
    Private OriginalMaterial As String
    Private OriginalSize As String
    Private OriginalType As String
    Private OriginalID As Single
	Public UniquePipeIndex As Integer
	Public UPipeScale1 As Single
	Public UPipeScale2 As Single
	Public UPipeIndex1 As Integer
    Public UPipeIndex2 As Integer
    Private mvarNumCostTypeAmounts As Integer
    Private mvarCostType() As Integer
    Private mvarCostTypeAmount() As Double
    Private mvarCostTypeDBDesc() As String
    Private mvarNumAddLossCostTypeAmounts As Integer
    Private mvarAddLossCostType() As Integer
    Private mvarAddLossCostTypeAmount() As Double
    Private mvarAddLossCostTypeDBDesc() As String
	Private mvarIDFeet As Double
	Private mvarDuctWidthFeet As Double
	Private mvarDuctHeightFeet As Double
	Private mvarLengthTotalFeet As Single
	Private mvarArea As Single
	Private mvarBeginElevationFeet As Single
    ''' <summary>
    ''' Segment lengths in feet, indexed from 1. Each is the denominator of that segment's sine and
    ''' cosine, and the length a rise is compared against to decide whether the segment is vertical.
    ''' </summary>
    Private mvarLengthSegmentLengthFeet() As Single
    ''' <summary>
    ''' Elevation in feet at the downstream end of each segment, indexed from 1, so entry n-1 is the
    ''' upstream elevation of segment n. The last segment's downstream elevation is taken from the
    ''' downstream junction instead of this array.
    ''' </summary>
    Private mvarLengthSegmentEndElevFeet() As Single
	Private mvarLbs_Mass As Single
    Public FluidGroup As Integer
    Private mvarbulkMod As Single
    Private mvarHToP As Single
    Private mvarvpInlet As Single
    Private mvarvpOutlet As Single
	Private mvarrho As Single
    Public NSLResistanceData As CRawDataSet
    Private mvarmu As Single
    Private mvarLengthTotalMeters As Single
    Private mvarPipePressureInlet As Double
    Private mvarPipePressureOutlet As Double
    Private mvarPipeTempInlet As Double
    Private mvarPipeTempOutlet As Double
    Private mvarPipeEnthInlet As Double
    Private mvarPipeEnthOutlet As Double
    Private mvarPipeAInlet As Double
    Private mvarPipeAOutlet As Double
    Private mvarPipeGammaInlet As Double
    Private mvarPipeGammaOutlet As Double
    Private mvarPipeMachInlet As Double
    Private mvarPipeMachOutlet As Double
    Private mvarPipeRgInlet As Double
    Private mvarPipeRgOutlet As Double
    Private mvarPipeZInlet As Double
    Private mvarPipeZOutlet As Double
    Private mvarPipeRhoInlet As Double
    Private mvarPipeRhoOutlet As Double
    Private mvarPipePressureInletStatic As Double
    Private mvarPipePressureOutletStatic As Double
    Private mvarOutputConc() As Double
    Private mvarOutputConcSave() As Double
    Private mvarNumConcentrations As Integer
    Private mvarIsothermalTemperatureDegR As Single
    Private mvareps As Single
    Private mvarCoil_D_Ratio As Single
    Public SinePipe As Single
    Private mvarAmbientConvectionCoef As Single
    Private mvarInternalConvectionCoefUser As Single
    Private mvarAmbientTemperatureDegR As Single
    Private mvarHTSections As Integer
    Private mvarSolverRoughnessDB As String
    Private mvarSolverRoughnessType As Integer
    Private mvarSolverRoughness As Single
    Private mvarSolverRoughnessUnits As String
    Public ChokeStatus As ChokeParams
    Public PipeDP_Hydro As Double
    Public NumCompSections As Long  'for HT
    Public NumCompSectionsMin As Integer
    Private mvarPipeTempInletStatic As Double
    Private mvarPipeTempOutletStatic As Double
    ''' <summary>
    ''' Set by SetPipeOrientation. The angle is in degrees within -90..90, and the sine is positive
    ''' when the downstream end is higher than the upstream end.
    ''' </summary>
    Public PipeOrientation As pipeorientationEnum
    Public PipeSineValue As Single
    Public PipeCosineValue As Single
    Public PipeAngle As Single
    Private mvarNumMDParameters As Integer
    Private mvarMDParameters() As Integer
    Private mvarMDStore As CDynArray
    Public NumPopUpLines As Integer
    Private ListItemData() As Integer
    Private LoadFlag As Boolean
    Private mvarErrorString As String
    Private mvarErrorArray() As String
    Private mvarNumErrorArray As Integer
    Public ThisIsATempObj As Boolean
    Public SPID As String
    Public SPRepIndex As Integer
    Public SPRepID As String
    Public SPDrawingID As String
    Public SPReplacedByPipeNumber As Integer
    Public SPFlowDir As Integer
    Public SPZeroLength As Boolean
    Private mvarSP_X() As Single
    Private mvarSP_Y() As Single
    Public LumpSourcePipeTag As Integer
    Public LumpSourceJctTag As Integer
    Public SupportsPartiallyFull As Boolean
    Public PreviousFfactor As Single
    Public PreviousKCorrection As Single
    Public PreviousFlow As Single
	Private mvarNumPropDefs As Integer
	Private mvarPropDefString() As String
	Private mvarPropDefStatus() As Integer
    Private mvarMOCGridMultiplier As Double
    Private mvarPSecStagNew() As Double
    Private mvarPSecStagOld() As Double
    Private mvarPSecStagMax() As Double
    Private mvarPSecStagMin() As Double
    Private mvarPSecStagMaxTime() As Single
    Private mvarPSecStagMinTime() As Single
    Private mvarVelSecNew() As Double
    Private mvarVelSecOld() As Double
    Private mvarVelSecMax() As Double
    Private mvarVelSecMin() As Double
    Private mvarVelSecMaxTime() As Double
    Private mvarVelSecMinTime() As Double
    Private mvarSonicVelSecNew() As Double
    Private mvarSonicVelSecOld() As Double
    Private mvarSonicVelSecMax() As Double
    Private mvarSonicVelSecMin() As Double
    Private mvarSonicVelSecMaxTime() As Double
    Private mvarSonicVelSecMinTime() As Double
    Private mvarMSecNew() As Double
    Private mvarMSecOld() As Double
    Private mvarMSecMax() As Double
    Private mvarMSecMin() As Double
    Private mvarMSecMaxTime() As Double
    Private mvarMSecMinTime() As Double
    Private mvarTSecNew() As Double
    Private mvarTSecOld() As Double
    Private mvarTSecMax() As Double
    Private mvarTSecMin() As Double
    Private mvarTSecMaxTime() As Double
    Private mvarTSecMinTime() As Double
    Private mvarTSecStagNew() As Double
    Private mvarTSecStagOld() As Double
    Private mvarTSecStagMax() As Double
    Private mvarTSecStagMin() As Double
    Private mvarTSecStagMaxTime() As Double
    Private mvarTSecStagMinTime() As Double
    Private mvarRhoSecNew() As Double
    Private mvarRhoSecOld() As Double
    Private mvarGammaSecNew() As Double
    Private mvarGammaSecOld() As Double
    Private mvarHSecNew() As Double
    Private mvarHSecOld() As Double
    Private mvarHSecMax() As Double
    Private mvarHSecMin() As Double
    Private mvarHSecMaxTime() As Double
    Private mvarHSecMinTime() As Double
    Private mvarHSecStagNew() As Double
    Private mvarHSecStagOld() As Double
    Private mvarHSecStagMax() As Double
    Private mvarHSecStagMin() As Double
    Private mvarHSecStagMaxTime() As Double
    Private mvarHSecStagMinTime() As Double

    Public ReadOnly Property GoPipe() As AFTDiagramPipe
        Get
            Return mGoPipe
        End Get
    End Property
    ''' <summary>
    ''' Default indexed property, so pipe(i) reads the X of diagram point i. The index is 1-based
    ''' and is shifted to the 0-based point index of the GoStroke behind mGoPipe.RealLink.
    ''' </summary>
    Default Public Property mvarX(ByVal index As Integer) As Single
        Get
            ' Any exception makes the read return 0, for example an index past the last point or a
            ' RealLink that is not a GoStroke.
            Try
                Return CType(mGoPipe.RealLink, GoStroke).GetPoint(index - 1).X
            Catch ex As System.Exception
                mvarX = 0
            End Try
        End Get
        Set(ByVal value As Single)
            Try
                ' Negative coordinates are clamped to 0 before the point is moved.
                If value < 0 Then value = 0
                ' The point's current Y is read back through mvarY so that only X changes. Errors
                ' raised while setting are swallowed.
                CType(mGoPipe.RealLink, GoStroke).SetPoint(index - 1, New PointF(value, Me.mvarY(index)))
            Catch ex As Exception
            End Try
        End Set
    End Property
    Public Property mvarY(ByVal index As Integer) As Single
        Get
            ' Follows the same 1-based mapping and 0-on-failure rule as mvarX.
            Try
                Return CType(mGoPipe.RealLink, GoStroke).GetPoint(index - 1).Y
            Catch ex As System.Exception
                mvarY = 0
            End Try
        End Get
        Set(ByVal value As Single)
            Try
                If value < 0 Then value = 0
                ' Keeps X by reading mvarX, which yields 0 if its own read fails, so in that case
                ' the point is placed at X = 0.
                CType(mGoPipe.RealLink, GoStroke).SetPoint(index - 1, New PointF(Me.mvarX(index), value))
            Catch ex As Exception
            End Try
        End Set
    End Property
    Public Property mvarZ(ByVal index As Integer) As Single
        Get
            ' Always reads as 0, and the setter discards whatever is assigned.
            mvarZ = 0
        End Get
        Set(ByVal value As Single)
        End Set
    End Property
    ''' <summary>
    ''' The read reflects only the group's Movable flag, on the assumption that the setter keeps all
    ''' the flags in step.
    ''' </summary>
    Public Property Locked() As Boolean
        Get
            Locked = Not mGoPipe.Movable
        End Get
        Set(ByVal Value As Boolean)
            ' Locking clears Movable and Resizable on the group and on its link, and clears
            ' Movable on the label, so the pipe cannot be dragged or reshaped and its label cannot
            ' be moved. Unlocking sets them back.
            mGoPipe.Movable = Not Value
            mGoPipe.Resizable = Not Value
            mGoPipe.RealLink.Movable = Not Value
            mGoPipe.RealLink.Resizable = Not Value
            mGoPipe.AFTLabel.Movable = Not Value
        End Set
    End Property
    Public Property ModelStatus() As Integer
        Get
            ModelStatus = mvarModelStatus
        End Get
        Set(ByVal Value As Integer)
            mvarModelStatus = Value
        End Set
    End Property
    Public Property LabelX() As Single
        Get
            ' If reading the label position throws, the read returns 0. A failing write is
            ' swallowed.
            Try
                LabelX = GoPipe.AFTLabel.Left
            Catch ex As Exception
                LabelX = 0
            End Try
        End Get
        Set(ByVal Value As Single)
            Try
                GoPipe.AFTLabel.Left = Value
            Catch ex As Exception

            End Try
        End Set
    End Property
    Public Property LabelY() As Single
        Get
            ' There is no exception handling here, so a missing label raises an exception to the
            ' caller.
            LabelY = GoPipe.AFTLabel.Top
        End Get
        Set(ByVal Value As Single)
            GoPipe.AFTLabel.Top = Value
        End Set
    End Property
    Public Property PipeColor() As Color
        Get
            PipeColor = mvarPipeColor
        End Get
        Set(ByVal Value As Color)
            mvarPipeColor = Value
        End Set
    End Property

    Public Property PipeThickness() As Integer
        Get
            PipeThickness = mvarPipeThickness
        End Get
        Set(ByVal Value As Integer)
            mvarPipeThickness = Value
        End Set
    End Property
    Public Property DesignAlertSetID(ByVal Index As Integer) As Integer
        Get
            ' The array is indexed directly with no bounds check, so an index outside it raises an
            ' IndexOutOfRangeException.
            DesignAlertSetID = mvarDesignAlertSetID(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarDesignAlertSetID(Index) = Value
        End Set
    End Property
    Public Property DesignAlertVersion(ByVal Index As Integer) As Integer
        Get
            DesignAlertVersion = mvarDesignAlertVersion(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarDesignAlertVersion(Index) = Value
        End Set
    End Property
    Public Property WSLabelDefaultLocation() As Boolean
        Get
            WSLabelDefaultLocation = _WSLabelDefaultLocation
        End Get
        Set(ByVal Value As Boolean)
            _WSLabelDefaultLocation = Value
        End Set
    End Property
    Public Property WSLabelColor() As Color
        Get
            WSLabelColor = _WSLabelColor
        End Get
        Set(ByVal Value As Color)
            _WSLabelColor = Value
        End Set
    End Property
    Public Property WSLabelFont() As Font
        Get
            WSLabelFont = _WSLabelFont
        End Get
        Set(ByVal Value As Font)
            _WSLabelFont = Value
        End Set
    End Property
    Public Property WSLabelFontItalic() As Integer
        Get
            WSLabelFontItalic = _WSLabelFontItalic
        End Get
        Set(ByVal Value As Integer)
            _WSLabelFontItalic = Value
        End Set
    End Property
    Public Property WSLabelFontBold() As Integer
        Get
            WSLabelFontBold = _WSLabelFontBold
        End Get
        Set(ByVal Value As Integer)
            _WSLabelFontBold = Value
        End Set
    End Property
    Public Property WSLabelFontSize() As Single
        Get
            WSLabelFontSize = _WSLabelFontSize
        End Get
        Set(ByVal Value As Single)
            _WSLabelFontSize = Value
        End Set
    End Property
    Public Property WSLabelFontname() As String
        Get
            WSLabelFontname = _WSLabelFontname
        End Get
        Set(ByVal Value As String)
            _WSLabelFontname = Value
        End Set
    End Property
    Public Property LabelText() As String
        Get
            ' Reads and writes the text of the diagram label itself; no local copy is kept.
            LabelText = mGoPipe.AFTLabel.Text
        End Get
        Set(NewText As String)
            mGoPipe.AFTLabel.Text = NewText
        End Set
    End Property
	''' <summary>
	''' Finds the inclination of one length segment from its end elevations in feet and its length.
	''' The angle in degrees, the sine and the cosine are returned through the ByRef arguments.
	''' </summary>
	Public Sub GetPipeAngleValues(ByRef LengthSegNumber As Integer, ByRef LocalAngle As Single, ByRef LocalSine As Single, ByRef LocalCosine As Single)
		' When EXE_Mode is true, any runtime error is skipped and execution resumes at the next
		' statement, so a failed lookup can leave an output unset instead of raising.
		If EXE_Mode Then On Error Resume Next
		
		Dim LocalElevUp, LocalElevDown As Single
		
        ' An out-of-range segment number or a missing junction leaves all three outputs as the
        ' caller passed them.
        If LengthSegNumber < 1 Or LengthSegNumber > mvarNumLengthSegments Then Exit Sub
        If UpstreamJctIndex = 0 Or DownstreamJctIndex = 0 Then Exit Sub

        'determine up & down elevations
        If LengthSegNumber = 1 Then
            ' The first segment always starts at the upstream junction's elevation for this pipe.
            LocalElevUp = JctObj(UpstreamJctIndex).PipeElevationFeet(mvarNumber)
            LocalElevDown = mvarLengthSegmentEndElevFeet(LengthSegNumber)
            ' With a single segment, the downstream end is the downstream junction rather than an
            ' array entry.
            If mvarNumLengthSegments = 1 Then LocalElevDown = JctObj(DownstreamJctIndex).PipeElevationFeet(mvarNumber)
        ElseIf LengthSegNumber = mvarNumLengthSegments Then
            ' The last segment of several starts at the previous segment's end elevation and
            ' finishes at the downstream junction.
            LocalElevUp = mvarLengthSegmentEndElevFeet(LengthSegNumber - 1)
            LocalElevDown = JctObj(DownstreamJctIndex).PipeElevationFeet(mvarNumber)
        Else
            LocalElevUp = mvarLengthSegmentEndElevFeet(LengthSegNumber - 1)
            LocalElevDown = mvarLengthSegmentEndElevFeet(LengthSegNumber)
        End If

        'check whether vertical
        If System.Math.Abs(LocalElevDown - LocalElevUp) > mvarLengthSegmentLengthFeet(LengthSegNumber) Then
            If LocalElevDown > LocalElevUp Then
                LocalSine = 1.0#
                LocalCosine = 0.0#
                LocalAngle = 90.0#
            Else
                LocalSine = -1.0#
                LocalCosine = 0.0#
                LocalAngle = -90.0#
            End If

            Exit Sub
        End If

        'Angled
        LocalSine = CSng(LocalElevDown - LocalElevUp) / mvarLengthSegmentLengthFeet(LengthSegNumber)
        LocalCosine = CSng(CommonNumbers.Sqrt(System.Math.Pow(CDbl(mvarLengthSegmentLengthFeet(LengthSegNumber)), 2) - System.Math.Pow(CDbl(LocalElevDown - LocalElevUp), 2)) / mvarLengthSegmentLengthFeet(LengthSegNumber))

        'get angle in degrees
        If LocalCosine <> 0.0# Then
            ' The arctangent of sine over cosine is converted to degrees. Because cosine is
            ' non-negative, the result stays within -90..90. In the example, atan(0.75) gives
            ' about 36.87 degrees.
            LocalAngle = CSng(Math.Atan(LocalSine / LocalCosine) * 180.0# / 3.1415927)

        Else
            ' Cosine is 0 only when the rise equals the length exactly. The sign of the rise then
            ' picks +90 or -90.
            LocalAngle = 90 * System.Math.Sign(LocalElevDown - LocalElevUp)

        End If

    End Sub
    ''' <summary>
    ''' For one segment, this sets the category together with the angle, sine and cosine. For
    ''' several segments, it sets only the category, and the angle fields keep whatever values they
    ''' already held.
    ''' </summary>
    Public Sub SetPipeOrientation()
        '-------------------------------------------------------------------------
        ' Purpose: Sets pipe orientation value, computes angle, sine, cosine
        '-------------------------------------------------------------------------

        Dim LengthSegNumber As Integer
        Dim LocalElevUp, LocalElevDown As Single

        If EXE_Mode Then On Error Resume Next

        ' Without both junction indexes nothing is changed, so PipeOrientation and the angle
        ' fields keep their prior values.
        If UpstreamJctIndex = 0 Or DownstreamJctIndex = 0 Then Exit Sub

        If mvarNumLengthSegments = 1 Then
            'determine up & down elevations
            LocalElevUp = JctObj(UpstreamJctIndex).PipeElevationFeet(mvarNumber)
            LocalElevDown = JctObj(DownstreamJctIndex).PipeElevationFeet(mvarNumber)

            'set pipe orientation
            If NearRealNumbers(LocalElevUp, LocalElevDown, 0.99999) Then
                PipeOrientation = pipeorientationEnum.pipeorientationHorizontal
                PipeAngle = 0
                PipeSineValue = 0
                PipeCosineValue = 1
            ElseIf NearRealNumbers(System.Math.Abs(LocalElevUp - LocalElevDown), mvarLengthSegmentLengthFeet(1), 0.99999) Then
                PipeOrientation = pipeorientationEnum.pipeorientationVertical
                PipeAngle = 90 * System.Math.Sign(LocalElevDown - LocalElevUp)
                PipeSineValue = 1 * System.Math.Sign(LocalElevDown - LocalElevUp)
                PipeCosineValue = 0.0#
            Else
                PipeOrientation = pipeorientationEnum.pipeorientationAngled
                ' All other cases take their values from GetPipeAngleValues. A sine of exactly 1
                ' or -1, which that method returns when the rise exceeds the length, reclassifies
                ' the pipe as vertical.
                GetPipeAngleValues(1, PipeAngle, PipeSineValue, PipeCosineValue)
                If System.Math.Abs(PipeSineValue) = 1.0# Then PipeOrientation = pipeorientationEnum.pipeorientationVertical
            End If
        Else
            ' Each segment's end elevations are found as in GetPipeAngleValues. If
            ' mvarNumLengthSegments is 0, the loop does not run and PipeOrientation is left
            ' unchanged.
            For LengthSegNumber = 1 To mvarNumLengthSegments
                'determine up & down elevations
                If LengthSegNumber = 1 Then
                    LocalElevUp = JctObj(UpstreamJctIndex).PipeElevationFeet(mvarNumber)
                    LocalElevDown = mvarLengthSegmentEndElevFeet(LengthSegNumber)
                ElseIf LengthSegNumber = mvarNumLengthSegments Then
                    LocalElevUp = mvarLengthSegmentEndElevFeet(LengthSegNumber - 1)
                    LocalElevDown = JctObj(DownstreamJctIndex).PipeElevationFeet(mvarNumber)
                Else
                    LocalElevUp = mvarLengthSegmentEndElevFeet(LengthSegNumber - 1)
                    LocalElevDown = mvarLengthSegmentEndElevFeet(LengthSegNumber)
                End If

                'set pipe orientation
                If NearRealNumbers(LocalElevUp, LocalElevDown, 0.99999) And (PipeOrientation = pipeorientationEnum.pipeorientationHorizontal Or LengthSegNumber = 1) Then
                    PipeOrientation = pipeorientationEnum.pipeorientationHorizontal
                ElseIf NearRealNumbers(System.Math.Abs(LocalElevUp - LocalElevDown), mvarLengthSegmentLengthFeet(LengthSegNumber), 0.99999) And (PipeOrientation = pipeorientationEnum.pipeorientationVertical Or LengthSegNumber = 1) Then
                    PipeOrientation = pipeorientationEnum.pipeorientationVertical
                ElseIf PipeOrientation = pipeorientationEnum.pipeorientationAngled Or LengthSegNumber = 1 Then
                    PipeOrientation = pipeorientationEnum.pipeorientationAngled
                Else
                    PipeOrientation = pipeorientationEnum.pipeorientationMixed
                End If

                ' Mixed is final, so the loop stops at the first mismatch.
                If PipeOrientation = pipeorientationEnum.pipeorientationMixed Then Exit For
            Next
        End If
    End Sub
    ''' <summary>
    ''' Location 1 returns the inlet temperature; any other value returns the outlet temperature.
    ''' </summary>
    Public ReadOnly Property OutputPipeTemperature(ByVal Location As Integer) As Double
        Get
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                OutputPipeTemperature = mvarPipeTempInlet
            Else
                OutputPipeTemperature = mvarPipeTempOutlet
            End If
        End Get
    End Property
    Public Property HTResistanceOrder(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            ' Only indexes 1 through 6 are used. Outside that range a read returns the Integer
            ' default of 0 and a write is ignored.
            If Index >= 1 And Index <= 6 Then
                HTResistanceOrder = mvarHTResistanceOrder(Index)
            End If
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            If Index >= 1 And Index <= 6 Then
                mvarHTResistanceOrder(Index) = Value
            End If
        End Set
    End Property
    Public Property ContinousConstraintStatus(ByVal nConst As Integer, ByVal nParam As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            ' Both indexes are range-checked. An out-of-range read returns 0 and an out-of-range
            ' write is dropped, so nothing raises on a bad index.
            If nConst > 0 And nConst <= mvarNumConstraints And nParam > 0 And nParam <= mvarMaxNumConstParams Then
                ContinousConstraintStatus = mvarContinousConstraintStatus(nConst, nParam)
            End If
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            If nConst > 0 And nConst <= mvarNumConstraints And nParam > 0 And nParam <= mvarMaxNumConstParams Then
                mvarContinousConstraintStatus(nConst, nParam) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' If CurrentJctIndex matches neither end, the upstream index is returned. Example: with ends 4
    ''' and 9, passing 9 returns 4, and passing 7 also returns 4.
    ''' </summary>
    Public ReadOnly Property GetOtherJctIndex(ByVal CurrentJctIndex As Integer) As Integer
        'return the index of the pipe's jct connection other than CurrentJctIndex
        Get
            If UpstreamJctIndex = CurrentJctIndex Then
                GetOtherJctIndex = DownstreamJctIndex
            Else
                GetOtherJctIndex = UpstreamJctIndex
            End If
        End Get
    End Property
    Public ReadOnly Property JctIndexAtPipeEnd(ByVal EndPoint As Integer) As Integer
        'return the index of the pipe's jct connection at the pipe end (endpoint = 1 or 2)
        Get
            ' Any endpoint other than 2, including 0 or 3, maps to the upstream junction.
            Select Case EndPoint
                Case 1
                    JctIndexAtPipeEnd = UpstreamJctIndex
                Case 2
                    JctIndexAtPipeEnd = DownstreamJctIndex
                Case Else
                    JctIndexAtPipeEnd = UpstreamJctIndex
            End Select
        End Get
    End Property
End Class
