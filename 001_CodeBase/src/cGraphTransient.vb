' Turns pipe results along chains of pipes into DevExpress chart series, with distance along a
' path on X and one result on Y, on one or two Y axes. SetupGraph first fixes each axis's unit
' factor and offset, and SetupProfileOffsets gives each plotted path its starting distance.
' PlotProfile or PlotGradeline then fill the shared XData and YData arrays, one row per series and
' one column per point, and hand them to LoadChart. A first plot builds every series and junction
' label; later calls redraw only the rows listed in AnimationPlots, so the row order must not
' change between calls. Flow paths are kept in 1-based arrays whose slot 0 holds an empty
' cFlowPath made in New.
Imports DevExpress.XtraCharts
Imports CodeBase.COMMON

''' <summary>
''' Axis state is kept in two parallel sets of fields, the unsuffixed ones for the primary Y axis
''' and the Y2 ones for the secondary. SetupGraph must run for each axis in use before a plot,
''' because PlotProfile reads the factors and units straight from these fields.
''' </summary>
Friend Class cGraphTransient

    ''' <summary>
    ''' A Y value is drawn as OffSetY + FactorY * value, where value is in the base units the
    ''' results come in; FactorX turns feet into the chosen X units. Example: with a factor of 2 and
    ''' an offset of 10, a base value of 5 is drawn at 20.
    ''' </summary>
    Private FactorY As Single
    Private OffSetY As Single
    Private FactorX As Single
    Dim mvarOffSetX As Single
    Private XUnits As String
    Private YUnits As String
    Friend Property YMin As Double
    Friend Property YMax As Double
    Friend Property Y2Min As Double
    Friend Property Y2Max As Double

    Private mvarFactorYY2 As Single
    Private mvarOffSetYY2 As Single
    Private mvarFactorXY2 As Single
    Private mvarOffSetXY2 As Single
    Private XUnitsY2 As String
    Private YUnitsY2 As String
    ''' <summary>
    ''' PlotProfile treats OutputParameterY2 = -1 as no secondary axis and then loops over one axis
    ''' only; any other value gives two axes and doubles the number of series rows.
    ''' </summary>
    Private OutputParameter As GraphProfileEnum
    Private OutputParameterY2 As GraphProfileEnum
    Private mvarNumProfileFlowPaths As Integer
    ''' <summary>
    ''' Slots 1 to mvarNumProfileFlowPaths hold the paths in the order they were added. Slot 0 holds
    ''' an empty cFlowPath, so index 0 still returns an object after ClearProfileFlowPaths is called
    ''' without ClearZero.
    ''' </summary>
    Private mvarProfileFlowPaths() As cFlowPath
    Private mvarNumGradelineFlowPaths As Integer
    Private mvarGradelineFlowPaths() As cFlowPath
    ''' <summary>
    ''' Step between plotted point columns in LoadChart: 1 plots every point, and 3 plots columns 1,
    ''' 4, 7 and so on. New sets it to 1, and LoadChart turns 0 into 1 so that the loop step is
    ''' never zero.
    ''' </summary>
    Friend SkipData As Integer
    Private mvarNumProfilePlots As Integer
    Friend NumProfileDesignLimits As Integer
    Friend NumProfilePoints As Integer
    ''' <summary>
    ''' Maps a 1-based plot number to a slot of mvarProfileFlowPaths.
    ''' GetMaxPointsInAnyProfileFlowPath and SetupProfileOffsets skip a plot whose entry is
    ''' negative.
    ''' </summary>
    Private mvarProfileFlowPathIndexForPlot() As Integer

    Private mvarNumGradelinePlots As Integer
    Friend NumGradelineDesignLimits As Integer
    Friend NumGradelinePoints As Integer
    Private mvarGradelineFlowPathIndexForPlot() As Integer
    Private mvarGradelineParameterForPlot() As Integer

    Friend NumStaticPlots As Integer
    Friend TimeBuildingArray As Single
    Friend TimeTransferringToGraph As Single
    Private _FRMGraph As GraphForm

    ''' <summary>
    ''' Indexed as (series row, point column), both counted from 1 in the plotting loops. A cell
    ''' holding -1 is a point that LoadChart leaves out. A -1 in column 0 marks a row for the
    ''' secondary axis: LoadChart moves the first such row, and every series after it, onto that
    ''' axis.
    ''' </summary>
    Private XData(,) As Single
    Private _ProfilePlotMaxDesignAlert As Boolean
    Private _ProfilePlotMinDesignAlert As Boolean
    Private _GradeLinePlotMaxDesignAlert As Boolean
    Private _GradeLinePlotMinDesignAlert As Boolean
    ''' <summary>
    ''' Plot types by plot number. PlotProfile reads this list from index 1, and paramValMaxMin
    ''' entries alternate between maximum and minimum by their position.
    ''' </summary>
    Private _ProfilePlots As List(Of paramValEnum)
    ''' <summary>
    ''' Slots of mvarProfileFlowPaths to draw, one per group; each group gets one row per plot on
    ''' each axis.
    ''' </summary>
    Private _ProfileGroups As List(Of Integer)
    Private _GradelinePlots As List(Of paramValGradelineEnum)
    Private _GradelineGroups As List(Of Integer)
    ''' <summary>
    ''' Keys are 1-based series rows whose points LoadChart rebuilds on every later call.
    ''' PlotProfile adds each output-file animation row once, using the row number as both key and
    ''' value.
    ''' </summary>
    Private _AnimationPlots As Hashtable
    ''' <summary>
    ''' Y value of each point, with the same shape as XData. PlotProfile resizes it only on a first
    ''' plot, so rows that are not rebuilt keep their values between calls. PlotGradeline resizes
    ''' it, and so clears it, on every call.
    ''' </summary>
    Dim YData(,) As Single
    ''' <summary>
    ''' Sets the X and Y scale of one axis from its units; Y2 selects the secondary set of fields
    ''' and False the primary. The X scale is always a plain factor from feet with no offset. The Y
    ''' factor depends on the plotted result, and any parameter not listed keeps a factor of 1, so
    ''' it is drawn in base units.
    ''' </summary>
    Public Sub SetupGraph(ByRef TempOutputParameter As GraphProfileEnum, _
    ByRef TempXUnits As String, ByRef TempYUnits As String, ByVal Y2 As Boolean)

        If Y2 Then
            XUnitsY2 = TempXUnits
            YUnitsY2 = TempYUnits
            OutputParameterY2 = TempOutputParameter
            ' The offsets are reset to 0 before the parameter case because only the temperature
            ' case sets an offset again. Without the reset, a temperature offset from an earlier
            ' call would shift every later parameter on this axis.
            mvarOffSetXY2 = 0
            ' X distances come in feet, so this factor converts one foot into the axis's X units.
            mvarFactorXY2 = UNITS.Convert_From_Feet(XUnitsY2)
            mvarOffSetYY2 = 0
        Else
            XUnits = TempXUnits
            YUnits = TempYUnits
            OutputParameter = TempOutputParameter
            mvarOffSetX = 0
            FactorX = UNITS.Convert_From_Feet(XUnits)
            ' Same reset as for the secondary axis: only the temperature case below gives OffSetY
            ' a new value.
            OffSetY = 0
        End If

        If Y2 Then
            Select Case OutputParameterY2
            Case GraphProfileEnum.GraphProfilePressureStagnation, _
            GraphProfileEnum.GraphProfilePressureStatic
                ' A pressure in absolute units is scaled by the size of 1 psia in those units.
                ' Gage units are left at a factor of 1, with no conversion here.
                If IsPressAbsolute((YUnitsY2)) <> 0 Then
                    mvarFactorYY2 = ConvertPressure(1.0#, "psia", (YUnitsY2), -1)
                Else
                    mvarFactorYY2 = 1
                End If
            Case GraphProfileEnum.GraphProfileTemperatureStagnation, _
                    GraphProfileEnum.GraphProfileTemperatureStatic, _
                    GraphProfileEnum.GraphProfileTemperatureWall, _
                    GraphProfileEnum.GraphProfileTemperatureOuterSurf
                ' Temperature is the only parameter that is passed both the factor and the offset
                ' field, because temperature scales differ by an offset as well as a factor.
                GetTemperatureConversionConstants(YUnitsY2, mvarFactorYY2, _
                    mvarOffSetYY2)
            Case GraphProfileEnum.GraphProfileConductivity
                mvarFactorYY2 = Convert_From_Btu_p_hr_ft_R((YUnitsY2))
            Case GraphProfileEnum.GraphProfileConvectionCoefficientInternal, _
                    GraphProfileEnum.GraphProfileConvectionCoefficientOverall
                mvarFactorYY2 = Convert_From_Btu_p_hr_ft2_R((YUnitsY2))
            Case GraphProfileEnum.GraphProfileDensityStagnation, _
                    GraphProfileEnum.GraphProfileDensityStatic
                mvarFactorYY2 = Convert_From_lbm_ft3((YUnitsY2))
            Case GraphProfileEnum.GraphProfileEnthalpyStagnation, _
                    GraphProfileEnum.GraphProfileEnthalpyStatic
                mvarFactorYY2 = Convert_From_Btu_p_lbm((YUnitsY2))
            Case GraphProfileEnum.GraphProfileMassFlowrate
                mvarFactorYY2 = Convert_from_lbm_s((YUnitsY2))
            Case GraphProfileEnum.GraphProfileSpecificHeat
                mvarFactorYY2 = Convert_From_Btu_p_lbm_R((YUnitsY2))
            Case GraphProfileEnum.GraphProfileVolumetricFlowrate
                mvarFactorYY2 = Convert_From_CFS((YUnitsY2))
            Case GraphProfileEnum.GraphProfileVelocity, _
                     GraphProfileEnum.GraphProfileVelocitySonic
                mvarFactorYY2 = Convert_From_FPS((YUnitsY2))
            Case GraphProfileEnum.GraphProfileViscosity
                mvarFactorYY2 = Convert_From_lbm_p_sec_ft((YUnitsY2))
            Case GraphProfileEnum.GraphProfileResidenceTime
                mvarFactorYY2 = Convert_From_seconds((YUnitsY2))
            Case Else
                ' Parameters with no case here, such as Mach number, Reynolds number, friction
                ' factor and compressibility factor, keep a factor of 1.
                mvarFactorYY2 = 1
            End Select
        End If

        ' Mirrors the secondary-axis case list one for one; keep the two lists matched so that
        ' both axes scale a parameter in the same way.
        If Y2 = False Then
            Select Case OutputParameter
            Case GraphProfileEnum.GraphProfilePressureStagnation, _
            GraphProfileEnum.GraphProfilePressureStatic
                If IsPressAbsolute((YUnits)) <> 0 Then
                    FactorY = ConvertPressure(1.0#, "psia", (YUnits), -1)
                Else
                    FactorY = 1
                End If
            Case GraphProfileEnum.GraphProfileTemperatureStagnation, _
                    GraphProfileEnum.GraphProfileTemperatureStatic, _
                    GraphProfileEnum.GraphProfileTemperatureWall, _
                    GraphProfileEnum.GraphProfileTemperatureOuterSurf
                GetTemperatureConversionConstants(YUnits, FactorY, OffSetY)
            Case GraphProfileEnum.GraphProfileConductivity
                FactorY = Convert_From_Btu_p_hr_ft_R((YUnits))
            Case GraphProfileEnum.GraphProfileConvectionCoefficientInternal, _
                    GraphProfileEnum.GraphProfileConvectionCoefficientOverall
                FactorY = Convert_From_Btu_p_hr_ft2_R((YUnits))
            Case GraphProfileEnum.GraphProfileDensityStagnation, _
                    GraphProfileEnum.GraphProfileDensityStatic
                FactorY = Convert_From_lbm_ft3((YUnits))
            Case GraphProfileEnum.GraphProfileEnthalpyStagnation, _
                    GraphProfileEnum.GraphProfileEnthalpyStatic
                FactorY = Convert_From_Btu_p_lbm((YUnits))
            Case GraphProfileEnum.GraphProfileMassFlowrate
                FactorY = Convert_from_lbm_s((YUnits))
            Case GraphProfileEnum.GraphProfileSpecificHeat
                FactorY = Convert_From_Btu_p_lbm_R((YUnits))
            Case GraphProfileEnum.GraphProfileVolumetricFlowrate
                FactorY = Convert_From_CFS((YUnits))
            Case GraphProfileEnum.GraphProfileVelocity, _
                     GraphProfileEnum.GraphProfileVelocitySonic
                FactorY = Convert_From_FPS((YUnits))
            Case GraphProfileEnum.GraphProfileViscosity
                FactorY = Convert_From_lbm_p_sec_ft((YUnits))
            Case GraphProfileEnum.GraphProfileResidenceTime
                FactorY = Convert_From_seconds((YUnits))
            Case Else
                FactorY = 1
            End Select
        End If

    End Sub

    Friend Property FRMGraph() As GraphForm
        Get
            FRMGraph = _FRMGraph
        End Get
        Set(ByVal Value As GraphForm)
            _FRMGraph = Value
        End Set
    End Property

    Public ReadOnly Property NumProfileFlowPaths() As Integer
        Get
            NumProfileFlowPaths = mvarNumProfileFlowPaths
        End Get
    End Property
    Public ReadOnly Property NumGradelineFlowPaths() As Integer
        Get
            NumGradelineFlowPaths = mvarNumGradelineFlowPaths
        End Get
    End Property

    ''' <summary>
    ''' Default property, so an instance can be indexed directly. An index outside 0 to the path
    ''' count returns Nothing, and index 0 returns the slot-0 path.
    ''' </summary>
    Default Public ReadOnly Property ProfileFlowPaths(ByVal Index As Integer) As cFlowPath
        Get
            If Index >= 0 And Index <= mvarNumProfileFlowPaths Then
                ProfileFlowPaths = mvarProfileFlowPaths(Index)
            End If
        End Get
    End Property
    Public ReadOnly Property GradelineFlowPaths(ByVal Index As Integer) As cFlowPath
        Get
            If Index >= 0 And Index <= mvarNumGradelineFlowPaths Then
                GradelineFlowPaths = mvarGradelineFlowPaths(Index)
            End If
        End Get
    End Property
    Public Property NumProfilePlots() As Integer
        Get
            NumProfilePlots = mvarNumProfilePlots
        End Get
        Set(ByVal Value As Integer)

            mvarNumProfilePlots = Value
            ' Resizes the plot-to-path map to slots 0..Value with ReDim Preserve, which keeps the
            ' entries that still fit. A count of 0 or less erases the map, after which
            ' ProfileFlowPathIndexForPlot accepts no index, because its range 1..count is empty.
            If mvarNumProfilePlots > 0 Then
                ReDim Preserve mvarProfileFlowPathIndexForPlot(mvarNumProfilePlots)
            Else
                Erase mvarProfileFlowPathIndexForPlot
            End If

        End Set
    End Property
    Public Property NumGradelinePlots() As Integer
        Get
            NumGradelinePlots = mvarNumGradelinePlots
        End Get
        Set(ByVal Value As Integer)
            mvarNumGradelinePlots = Value
            If mvarNumGradelinePlots > 0 Then
                ' Both gradeline maps are resized together, so a plot number is valid in both.
                ReDim Preserve mvarGradelineFlowPathIndexForPlot(mvarNumGradelinePlots)
                ReDim Preserve mvarGradelineParameterForPlot(mvarNumGradelinePlots)
            Else
                Erase mvarGradelineFlowPathIndexForPlot
                Erase mvarGradelineParameterForPlot
            End If
        End Set
    End Property
    Public Property GradelineFlowPathIndexForPlot(ByVal Index As Integer) As Integer
        Get
            ' An index outside 1..NumGradelinePlots is ignored on set and reads as 0 on get.
            If Index >= 1 And Index <= NumGradelinePlots Then
                GradelineFlowPathIndexForPlot = mvarGradelineFlowPathIndexForPlot(Index)
            End If
        End Get
        Set(ByVal Value As Integer)
            If Index >= 1 And Index <= NumGradelinePlots Then
                mvarGradelineFlowPathIndexForPlot(Index) = Value
            End If
        End Set
    End Property
    Public Property ProfileFlowPathIndexForPlot(ByVal Index As Integer) As Integer
        Get
            ' An out-of-range plot number reads as 0, which names the slot-0 path rather than a
            ' skipped plot. Setting an out-of-range plot number does nothing.
            If Index >= 1 And Index <= NumProfilePlots Then
                ProfileFlowPathIndexForPlot = mvarProfileFlowPathIndexForPlot(Index)
            End If
        End Get
        Set(ByVal Value As Integer)
            If Index >= 1 And Index <= NumProfilePlots Then
                mvarProfileFlowPathIndexForPlot(Index) = Value
            End If
        End Set
    End Property
    Public Property GradelineParameterForPlot(ByVal Index As Integer) As Integer
        Get
            If Index >= 1 And Index <= NumGradelinePlots Then
                GradelineParameterForPlot = mvarGradelineParameterForPlot(Index)
            End If
        End Get
        Set(ByVal Value As Integer)
            If Index >= 1 And Index <= NumGradelinePlots Then
                mvarGradelineParameterForPlot(Index) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Puts an empty cFlowPath in slot 0 of each path array, so that both arrays exist before the
    ''' first Add and index 0 always resolves.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        ReDim mvarProfileFlowPaths(0)
        mvarProfileFlowPaths(0) = New cFlowPath

        ReDim mvarGradelineFlowPaths(0)
        mvarGradelineFlowPaths(0) = New cFlowPath

    End Sub

    ''' <summary>True for even numbers (0, 2, 4 ...), also negative ones.</summary>
    Private Shared Function IsEvenNumber(ByVal Number As Integer) As Boolean
        ' PlotProfile calls this with the plot number to alternate a max-min pair: odd plot
        ' numbers draw the maximum and even ones the minimum.
        Return Number Mod 2 = 0
    End Function

    ''' <summary>
    ''' Creates the plot lists, group lists and animation table empty. PlotProfile reads
    ''' ProfilePlots.Count and ProfileGroups.Count, so these must exist before the first plot.
    ''' </summary>
    Public Sub New()
        SkipData = 1
        ProfilePlots = New List(Of paramValEnum)
        ProfileGroups = New List(Of Integer)
        GradelinePlots = New List(Of paramValGradelineEnum)
        GradelineGroups = New List(Of Integer)
        AnimationPlots = New Hashtable
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Passes ClearZero as True, so slot 0 is emptied as well; after this, ProfileFlowPaths(0)
    ''' returns Nothing.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        ClearProfileFlowPaths(True) ' To remove zero element
        ClearGradelineFlowPaths(True) ' To remove zero element
    End Sub
    '-------------------------------------------------------------------------------------------------------
    '   SUB NAME:       ClearProfileFlowPaths
    '-------------------------------------------------------------------------------------------------------
    '   DESCRIPTION:    Resets the flow path collection.
    '-------------------------------------------------------------------------------------------------------
    '   PARAMETERS:     True to ClearZero Index Flow Path Collection
    '-------------------------------------------------------------------------------------------------------
    Public Sub ClearProfileFlowPaths(Optional ByRef ClearZero As Boolean = False)
        Dim i As Integer
        ' Counts down from the last path to 1, dropping each reference. The array keeps its size
        ' until the next AddProfileFlowPath resizes it to count + 1.
        For i = NumProfileFlowPaths To 1 Step -1
            mvarProfileFlowPaths(i) = Nothing
        Next i
        mvarNumProfileFlowPaths = 0
        ' Slot 0 is kept unless ClearZero is True, so the slot-0 path survives an ordinary reset.
        If ClearZero Then
            mvarProfileFlowPaths(0) = Nothing
        End If
    End Sub
    '-------------------------------------------------------------------------------------------------------
    '   SUB NAME:       ClearGradelineFlowPaths
    '-------------------------------------------------------------------------------------------------------
    '   DESCRIPTION:    Resets the flow path collection.
    '-------------------------------------------------------------------------------------------------------
    '   PARAMETERS:     True to ClearZero Index Flow Path Collection
    '-------------------------------------------------------------------------------------------------------
    Public Sub ClearGradelineFlowPaths(Optional ByRef ClearZero As Boolean = False)
        Dim i As Integer
        For i = NumGradelineFlowPaths To 1 Step -1
            mvarGradelineFlowPaths(i) = Nothing
        Next i
        mvarNumGradelineFlowPaths = 0
        If ClearZero Then
            mvarGradelineFlowPaths(0) = Nothing
        End If
    End Sub
    '-------------------------------------------------------------------------------------------------------
    '   SUB NAME:       AddProfileFlowPath
    '-------------------------------------------------------------------------------------------------------
    '   DESCRIPTION:    Adds a new flow path to the collection.
    '-------------------------------------------------------------------------------------------------------
    '   PARAMETERS:     None.
    '-------------------------------------------------------------------------------------------------------
    Public Sub AddProfileFlowPath()
        ' The new path goes in the slot numbered by the raised count. Each call copies the array
        ' once with ReDim Preserve. After a clear, the first add resizes the array to two slots
        ' and drops the emptied ones beyond them.
        mvarNumProfileFlowPaths = mvarNumProfileFlowPaths + 1
        ReDim Preserve mvarProfileFlowPaths(mvarNumProfileFlowPaths)
        mvarProfileFlowPaths(mvarNumProfileFlowPaths) = New cFlowPath
    End Sub
    Public Sub AddGradelineFlowPath()
        mvarNumGradelineFlowPaths = mvarNumGradelineFlowPaths + 1
        ReDim Preserve mvarGradelineFlowPaths(mvarNumGradelineFlowPaths)
        mvarGradelineFlowPaths(mvarNumGradelineFlowPaths) = New cFlowPath
    End Sub


    Public Property ProfilePlotMaxDesignAlert As Boolean
        Get
            Return _ProfilePlotMaxDesignAlert
        End Get
        Set(value As Boolean)
            _ProfilePlotMaxDesignAlert = value
        End Set
    End Property

    Public Property ProfilePlotMinDesignAlert As Boolean
        Get
            Return _ProfilePlotMinDesignAlert
        End Get
        Set(value As Boolean)
            _ProfilePlotMinDesignAlert = value
        End Set
    End Property

    Public Property GradeLinePlotMaxDesignAlert As Boolean
        Get
            Return _GradeLinePlotMaxDesignAlert
        End Get
        Set(value As Boolean)
            _GradeLinePlotMaxDesignAlert = value
        End Set
    End Property

    Public Property GradeLinePlotMinDesignAlert As Boolean
        Get
            Return _GradeLinePlotMinDesignAlert
        End Get
        Set(value As Boolean)
            _GradeLinePlotMinDesignAlert = value
        End Set
    End Property

    Public Property ProfilePlots As List(Of paramValEnum)
        Get
            Return _ProfilePlots
        End Get
        Set(value As List(Of paramValEnum))
            _ProfilePlots = value
        End Set
    End Property

    Public Property ProfileGroups As List(Of Integer)
        Get
            Return _ProfileGroups
        End Get
        Set(value As List(Of Integer))
            _ProfileGroups = value
        End Set
    End Property

    Public Property GradelinePlots As List(Of paramValGradelineEnum)
        Get
            Return _GradelinePlots
        End Get
        Set(value As List(Of paramValGradelineEnum))
            _GradelinePlots = value
        End Set
    End Property

    Public Property GradelineGroups As List(Of Integer)
        Get
            Return _GradelineGroups
        End Get
        Set(value As List(Of Integer))
            _GradelineGroups = value
        End Set
    End Property

    Public Property AnimationPlots As Hashtable
        Get
            Return _AnimationPlots
        End Get
        Set(value As Hashtable)
            _AnimationPlots = value
        End Set
    End Property

#Region "Profile Plotters"

    ''' <summary>
    ''' Fills one series row for each combination of axis, group and plot, then sends the arrays to
    ''' LoadChart. With FirstPlot it sizes the arrays, lays out the X distances, creates junction
    ''' labels and rebuilds every row. On later calls only output-file or solver animation rows are
    ''' recomputed, and the other rows keep their earlier Y data. DesignAlerts, when given, needs at
    ''' least four slots.
    ''' </summary>
    Public Sub PlotProfile(Optional ByRef Time As Single = 0, Optional ByRef localTimeStep As Integer = -1, Optional ByRef FirstPlot As Boolean = False, Optional ByRef DesignAlerts As String() = Nothing)

        ' This procedure plots all sheets in the graph control.
        Dim PipeIndex As Integer, JctIndex As Integer
        Dim Incline As Integer
        Dim PipeValue As Single
        Dim OfsetPipeValue As Single
        Dim JctPipeValue As Single
        Dim PipeLen As Integer
        Dim j As Integer, j0 As Integer
        Dim XCounter As Integer
        Dim XPipeCount As Integer
        Dim PathNum As Integer
        Dim ComparePathNum As Integer
        Dim PressAbsolute As Integer
        Dim AxisNum As Integer
        Dim AnimatedSeries As Integer
        Dim TimeStep As Integer
        Dim SumPipeIndex As Integer
        Dim PipeSeg As Integer
        Dim x1 As Integer

        Dim t2 As Single
        Dim ExtraValues As New Hashtable
        Dim JunctionLabels As New Hashtable
        Dim t1 As Single
        Dim Elevation As Single
        Dim TempOutputParameter As transFilePipeEnum
        Dim TempFactorX As Single
        Dim TempFactorY As Single
        Dim TempOffSetY As Single
        Dim TempYUnits As String
        Dim DesignAlertFound As Boolean
        Dim PipeDesignAlertText As String
        Dim InletDesignAlertText As String
        Dim LabelData As JunctionLabelData
        Dim TempLabel As JunctionLabelData

        ' PressAbsolute here is the number of Y axes in use, not a pressure flag: 1 without a
        ' secondary parameter and 2 with one.
        If OutputParameterY2 = -1 Then
            PressAbsolute = 1
        Else
            PressAbsolute = 2
        End If


        t2 = Microsoft.VisualBasic.Timer

        If FirstPlot Then

            ' Rows = NumProfilePlots × groups × axes, and columns = NumProfilePoints; row 0 is
            ' unused and column 0 carries the axis marker. The loops below fill rows up to
            ' (ProfilePlots.Count - 1) × groups × axes, so NumProfilePlots must be at least
            ' ProfilePlots.Count - 1. Example: 3 plots, 2 groups and two axes give 12 rows.
            ReDim YData(Me.NumProfilePlots * ProfileGroups.Count * PressAbsolute, Me.NumProfilePoints)
            FRMGraph.JunctionLabels.Clear()

            ReDim XData(Me.NumProfilePlots * ProfileGroups.Count * PressAbsolute, Me.NumProfilePoints)
            For XPipeCount = 1 To Me.NumProfilePlots * ProfileGroups.Count * PressAbsolute
                For j = 1 To Me.NumProfilePoints
                    ' Every point starts at -1, which LoadChart skips, so a path with fewer points
                    ' than NumProfilePoints leaves its tail out of the chart.
                    Me.XData(XPipeCount, j) = -1
                Next j
                ' Rows past the first axis's share belong to the secondary axis, and a -1 in their
                ' column 0 makes LoadChart move them onto that axis. When both axes plot one of
                ' the three listed parameters, column 0 stays 0 and nothing is moved. Example:
                ' with 12 rows, rows 7 to 12 get the marker.
                If PressAbsolute = 2 And XPipeCount > Me.NumProfilePlots * ProfileGroups.Count Then
                    If (OutputParameter = GraphProfileEnum.GraphProfileConvectionCoefficientOverall _
                    Or OutputParameter = GraphProfileEnum.GraphProfileDensityStagnation _
                    Or OutputParameter = GraphProfileEnum.GraphProfileTemperatureStagnation) _
                    And (OutputParameterY2 = GraphProfileEnum.GraphProfileConvectionCoefficientOverall _
                    Or OutputParameterY2 = GraphProfileEnum.GraphProfileDensityStagnation _
                    Or OutputParameterY2 = GraphProfileEnum.GraphProfileTemperatureStagnation) Then
                        'do not skip increasing x dim by 1 unless we are plotting 'stagnation' on y1 and y2 (where indexing is different for pipe graph array)
                        'cell side down graph plots instant data so not skipping
                    Else
                        Me.XData(XPipeCount, 0) = -1
                    End If
                End If

            Next XPipeCount

        End If

        ' The time step is worked out only when an output-file animation is among the plots. An
        ' explicit localTimeStep of 0 or more wins; otherwise the step nearest to Time is used. In
        ' every other case TimeStep stays 0.
        If Me.ProfilePlots.Contains(paramValEnum.paramValAnimateOutfile) Then
            TimeStep = localTimeStep
            If TimeStep < 0 Then
                TimeStep = OUTPUT.GetNearestTimeStep(Time, False)
            End If
        End If

        SumPipeIndex = Me.NumProfilePlots
        If OutputParameterY2 = -1 Then
            If ProfilePlotMaxDesignAlert Then SumPipeIndex -= 1
            If ProfilePlotMinDesignAlert Then SumPipeIndex -= 1
        Else
            If ProfilePlotMaxDesignAlert Then SumPipeIndex -= 2
            If ProfilePlotMinDesignAlert Then SumPipeIndex -= 2
        End If


        ' AnimatedSeries is the running row number. It advances once per plot in every group and
        ' axis, whether or not the row is rebuilt, so row = ((axis - 1) × groups + group) × plots
        ' + plot, with plots = ProfilePlots.Count - 1. Example: with 2 plots and 2 groups, the
        ' second axis, group 1, plot 2 gives ((1 × 2) + 1) × 2 + 2 = 8.
        AnimatedSeries = 1
        '---------Loop Over Plots -------------
        For AxisNum = 1 To PressAbsolute

            ' Picks the scale of the axis being filled; the secondary axis uses its own X factor
            ' as well.
            If AxisNum = 1 Then
                TempOutputParameter = Me.OutputParameter
                TempFactorX = FactorX
                TempFactorY = FactorY
                TempOffSetY = OffSetY
                TempYUnits = YUnits
            Else
                TempOutputParameter = Me.OutputParameterY2
                TempFactorX = Me.mvarFactorXY2
                TempFactorY = Me.mvarFactorYY2
                TempOffSetY = Me.mvarOffSetYY2
                TempYUnits = YUnitsY2
            End If

            For PathNum = 0 To ProfileGroups.Count - 1

                ' Plots are read from index 1, so element 0 of ProfilePlots is never drawn.
                For XPipeCount = 1 To Me.ProfilePlots.Count - 1

                    ComparePathNum = Me.ProfileGroups.Item(PathNum)

                    ' A row is rebuilt on a first plot, or when its plot is an animation. Other
                    ' rows are skipped on later calls but still take up their row number.
                    If FirstPlot = True Or ProfilePlots(XPipeCount) = paramValEnum.paramValAnimateOutfile Or ProfilePlots(XPipeCount) = paramValEnum.paramValAnimateSolver Then  'Setup X Array

                        If FirstPlot = True Then
                            ' Distance at the start of the path, from SetupProfileOffsets, in X
                            ' units. On later calls JctPipeValue is not reset, because X data is
                            ' laid out only on a first plot.
                            JctPipeValue = TempFactorX * Me.ProfileFlowPaths(ComparePathNum).FlowPathLengthFeetOffSet
                        End If
                        ' j numbers every point of the path and carries on across pipes, so a
                        ' junction appears twice: as the last point of one pipe and the first
                        ' point of the next. Example: two pipes of 2 sections fill columns 1–3 and
                        ' 4–6.
                        j = 0
                        '--------Loop over each pipe in given Profile Path ----
                        For XCounter = 1 To Me.ProfileFlowPaths(ComparePathNum).NumPipes
                            PipeIndex = Me.ProfileFlowPaths(ComparePathNum).PipeIndex(XCounter)
                            JctIndex = Me.ProfileFlowPaths(ComparePathNum).JctIndex(XCounter)
                            ' Incline 1 walks the pipe from station 0, and 2 walks it from its
                            ' last station, as the x1 mapping and X layout below read it.
                            Incline = SolveMod.FindPipeEndpoint(PipeIndex, JctIndex)
                            If FirstPlot = True Then
                                OfsetPipeValue = TempFactorX * GlobalMod.PipeObj(PipeIndex).LengthTotalFeet
                            End If
                            j0 = j
                            ' A pipe of PipeLen sections gives PipeLen + 1 points, stations 0 to
                            ' PipeLen.
                            PipeLen = GlobalMod.PipeObj(PipeIndex).NumCompSections

                            'This sets the nodes as distances. FirstPlot will only be true once for each group.
                            For PipeSeg = 0 To PipeLen
                                '---------Loop Over Pipe Sections --------------------
                                j += 1
                                ' x1 is the pipe's own station number, so results are always read
                                ' in the pipe's numbering while j follows the path. Example: with
                                ' PipeLen 4 walked in reverse, PipeSeg 1 reads station 3.
                                If Incline = 1 Then
                                    x1 = PipeSeg
                                Else
                                    x1 = PipeLen - PipeSeg
                                End If

                                ' A max-min plot alternates by plot number through IsEvenNumber:
                                ' plot 1 draws the maximum, plot 2 the minimum and plot 3 the
                                ' maximum again.
                                If ProfilePlots(XPipeCount) = paramValEnum.paramValMaxMin Then
                                    If IsEvenNumber(XPipeCount) Then
                                        PipeValue = TempOffSetY + TempFactorY * GetMaxMinValue(PipeIndex, x1, TempOutputParameter, GlobalMod.MaxMinEnum.MinFlag)
                                    Else
                                        PipeValue = TempOffSetY + TempFactorY * GetMaxMinValue(PipeIndex, x1, TempOutputParameter, GlobalMod.MaxMinEnum.MaxFlag)
                                    End If
                                ElseIf ProfilePlots(XPipeCount) = paramValEnum.paramValMax Then
                                    'Coded to correctly plot min values for max-min analysis even if duplicate parameter selected for max and min plots
                                    PipeValue = TempOffSetY + TempFactorY * GetMaxMinValue(PipeIndex, x1, TempOutputParameter, GlobalMod.MaxMinEnum.MaxFlag)
                                ElseIf ProfilePlots(XPipeCount) = paramValEnum.paramValMin Then
                                    'Coded to correctly plot min values for max-min analysis even if duplicate parameter selected for max and min plots
                                    PipeValue = TempOffSetY + TempFactorY * GetMaxMinValue(PipeIndex, x1, TempOutputParameter, GlobalMod.MaxMinEnum.MinFlag)
                                ElseIf ProfilePlots(XPipeCount) = paramValEnum.paramValAnimateOutfile Then
                                    If FirstPlot = True Then
                                        ' An output-file row is registered once, on the first
                                        ' plot; from then on LoadChart refreshes that row on each
                                        ' call.
                                        If Not Me.AnimationPlots.ContainsKey(AnimatedSeries) Then
                                            Me.AnimationPlots.Add(AnimatedSeries, AnimatedSeries)
                                        End If
                                    End If
                                    ' Output-file rows read the step chosen above, and they are
                                    ' read again at the current step on every later call.
                                    PipeValue = TempOffSetY + TempFactorY * GetSingleValue(ProfilePlots(XPipeCount), PipeIndex, x1, TempOutputParameter, TimeStep)

                                ElseIf ProfilePlots(XPipeCount) = paramValEnum.paramValSteadyState Then
                                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS AndAlso TransOutFile.FileIsOpen Then
                                        ' A time simulation's steady state is its first written
                                        ' step (the solution in memory is its last).
                                        PipeValue = TempOffSetY + TempFactorY * GetSingleValue(paramValEnum.paramValAnimateOutfile, PipeIndex, x1, TempOutputParameter, 0)
                                    Else
                                        ' Any other analysis, or a closed output file, reads the
                                        ' steady value through GetSingleValue's steady-state
                                        ' branch, which uses SolveMod.GetPipeOutputVars.
                                        PipeValue = TempOffSetY + TempFactorY * GetSingleValue(ProfilePlots(XPipeCount), PipeIndex, x1, TempOutputParameter, TimeStep)
                                    End If

                                ElseIf ProfilePlots(XPipeCount) = paramValEnum.paramValDesignAlertMax OrElse ProfilePlots(XPipeCount) = paramValEnum.paramValDesignAlertMin Then
                                    ' Both texts are cleared for each point, so a text from an
                                    ' earlier pipe is not written again. The max check fills
                                    ' InletDesignAlertText and the min check fills
                                    ' PipeDesignAlertText. PipeValue is passed in, and when an
                                    ' alert is found it is what gets scaled and drawn.
                                    InletDesignAlertText = ""
                                    PipeDesignAlertText = ""
                                    If ProfilePlots(XPipeCount) = paramValEnum.paramValDesignAlertMax Then
                                        DesignAlertFound = PipeObj(PipeIndex).DesignAlertExists_FathomArrow(TempOutputParameter, MaxMinEnum.MaxFlag, PipeValue, InletDesignAlertText)
                                    Else
                                        DesignAlertFound = PipeObj(PipeIndex).DesignAlertExists_FathomArrow(TempOutputParameter, MaxMinEnum.MinFlag, PipeValue, PipeDesignAlertText)
                                    End If
                                    ' Texts reach the caller only when an array was passed and an
                                    ' alert was found: max texts go to slot 0 (first axis) or 2
                                    ' (second), and min texts to slot 1 or 3. An empty text leaves
                                    ' its slot as it was. A later pipe with an alert overwrites an
                                    ' earlier one, so the last such pipe on the path wins.
                                    If DesignAlerts Is Nothing OrElse DesignAlertFound = False Then
                                    Else
                                        If InletDesignAlertText = "" Then
                                        Else
                                            If AxisNum = 1 Then
                                                DesignAlerts(0) = InletDesignAlertText
                                            Else
                                                DesignAlerts(2) = InletDesignAlertText
                                            End If
                                        End If
                                        If PipeDesignAlertText = "" Then
                                        Else
                                            If AxisNum = 1 Then
                                                DesignAlerts(1) = PipeDesignAlertText
                                            Else
                                                DesignAlerts(3) = PipeDesignAlertText
                                            End If
                                        End If
                                    End If
                                    If DesignAlertFound = False Then
                                        ' Without an alert, the point gets Single.MinValue as its
                                        ' Y.
                                        PipeValue = Single.MinValue
                                    Else
                                        PipeValue = TempOffSetY + TempFactorY * PipeValue
                                    End If

                                End If

                                ' X positions are laid out only on the first plot; later calls
                                ' reuse them.
                                If FirstPlot Then
                                    If Incline = 1 Then 'Forward direction
                                        If x1 = 0 Then 'First plot point
                                            ' Forward: station 0 sits at the junction distance,
                                            ' the last station at junction + pipe length, and an
                                            ' interior station at junction + its distance from the
                                            ' pipe's start. Example: a 100 ft pipe of 4 sections
                                            ' starting at 50 with a factor of 1 gives 50, 75, 100,
                                            ' 125, 150.
                                            XData(AnimatedSeries, j) = JctPipeValue
                                        ElseIf x1 = PipeLen Then  'Last plot point
                                            XData(AnimatedSeries, j) = JctPipeValue + TempFactorX * GlobalMod.PipeObj(PipeIndex).LengthTotalFeet
                                        Else
                                            XData(AnimatedSeries, j) = JctPipeValue + TempFactorX * InternalPipeResults(PipeIndex, x1).X
                                        End If
                                        ' A forward point that would fall left of the point before
                                        ' it is moved up to that point's X, so X does not drop
                                        ' along the row.
                                        If j > 1 AndAlso XData(AnimatedSeries, j) < XData(AnimatedSeries, j - 1) Then
                                            XData(AnimatedSeries, j) = XData(AnimatedSeries, j - 1)
                                        End If
                                    ElseIf Incline = 2 Then 'Reverse direction
                                        If x1 = 0 Then 'First plot point
                                            ' Reverse: the layout is mirrored, so the pipe's
                                            ' station 0 lands at the far end. For the same 100 ft
                                            ' pipe, x1 runs 4, 3, 2, 1, 0 and X still comes out
                                            ' 50, 75, 100, 125, 150.
                                            XData(AnimatedSeries, j) = JctPipeValue + TempFactorX * GlobalMod.PipeObj(PipeIndex).LengthTotalFeet
                                        ElseIf x1 = PipeLen Then  'Last plot point
                                            XData(AnimatedSeries, j) = JctPipeValue
                                        Else
                                            XData(AnimatedSeries, j) = JctPipeValue + TempFactorX * (GlobalMod.PipeObj(PipeIndex).LengthTotalFeet - InternalPipeResults(PipeIndex, x1).X)
                                        End If
                                    End If
                                End If

                                Select Case TempOutputParameter
                                    Case transFilePipeEnum.transFilePipeVelocity, transFilePipeEnum.transFilePipeVelocityUp
                                        If Not IsPressAbsolute(TempYUnits) Then
                                            ' get elevation for location of the point in the pipe
                                            If COMPDATA.SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure Then
                                                t1 = COMPDATA.SystemData.PAmbientPSIA
                                            Else
                                                t1 = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, Elevation, 0)
                                            End If
                                            ' convert gage to abs
                                            PipeValue = ConvertPressure(PipeValue, "psia", TempYUnits, t1)
                                        End If
                                End Select
                                YData(AnimatedSeries, j) = PipeValue

                            Next PipeSeg
                            If FirstPlot Then
                                ' Moves the junction distance to the end of this pipe, ready for
                                ' the next pipe on the path.
                                JctPipeValue = JctPipeValue + OfsetPipeValue
                            End If

                            '----------------------Junction Label
                            If FirstPlot Then
                                ' The path's first junction gets a label at point 1 only while the
                                ' table is still empty, which means only for the first path laid
                                ' out.
                                If JunctionLabels.Count = 0 Then
                                    LabelData = New JunctionLabelData(Me.ProfileFlowPaths(ComparePathNum).JctIndex(1), 1, 0, AnimatedSeries - 1)
                                    If Not JunctionLabels.ContainsKey(LabelData.JctIndex) Then
                                        JunctionLabels.Add(LabelData.JctIndex, LabelData)
                                    End If
                                End If

                                ' Each pipe's far junction gets a label at the pipe's last point,
                                ' j. Labels are keyed by junction index and the first one is kept,
                                ' so a junction shared by several series or paths is labelled
                                ' once, on the row that reached it first.
                                LabelData = New JunctionLabelData(Me.ProfileFlowPaths(ComparePathNum).JctIndex(XCounter + 1), j, j - 1, AnimatedSeries - 1)
                                If Not JunctionLabels.ContainsKey(LabelData.JctIndex) Then
                                    JunctionLabels.Add(LabelData.JctIndex, LabelData)
                                End If
                            End If
                        Next XCounter

                    End If
                    AnimatedSeries += 1
                Next XPipeCount
            Next PathNum
        Next AxisNum
        If FirstPlot Then
            ' Until here, a label's XValue held a point column; it is now replaced by that point's
            ' X in row XSeriesIndex + 1 before the label goes to the form.
            For Each TempLabel In JunctionLabels.Values
                TempLabel.XValue = XData(TempLabel.XSeriesIndex + 1, TempLabel.XValue)
                FRMGraph.JunctionLabels.Add(TempLabel)
            Next TempLabel
        End If
        ' Adds the seconds spent since t2 to the running total.
        TimeTransferringToGraph = TimeTransferringToGraph + Microsoft.VisualBasic.Timer - t2
        LoadChart(XData, YData, FirstPlot, ExtraValues)

    End Sub

    Public Function GetSinglePipeValue(ByRef Param As transFilePipeEnum, ByRef PipeIndex As Integer, ByRef nSec As Long, Optional ByRef Time As Single = 0, Optional ByRef localTimeStep As Long = -1, Optional ByRef Units As String = "None", Optional ByRef ReturnInBaseUnits As Boolean = False) As Single

    End Function

    Public Function GetMaxMinSummaryValue(ByRef Param As transFilePipeEnum, ByRef PipeIndex As Integer, ByRef nSec As Long, ByRef MaxMin As MaxMinEnum, Optional ByRef Units As String = "None", Optional ByRef ReturnInBaseUnits As Boolean = False) As Single

    End Function


    ''' <summary>
    ''' Copies the arrays into chart series, with row j becoming series j - 1. A first plot clears
    ''' the chart and makes one series per row; later calls refill only the existing series of rows
    ''' listed in AnimationPlots, so the series order from the first plot must still hold.
    ''' Extrapoints, keyed by Point(row, column), adds a second point at the same X with the given
    ''' Y.
    ''' </summary>
    Public Sub LoadChart(ByVal x As Single(,), ByVal y As Single(,), ByVal FirstPlot As Boolean, Optional Extrapoints As Hashtable = Nothing)

        ' NOTE-ZZONE: THIS ASSUMES THAT THE FIRST CALL TO LOADCHART ALWAYS INVLUDES AN XDATA VALUE<>-1
        Dim j As Integer, j1 As Integer
        Dim MaxJ2 As Integer

        ' A step of 0 would never advance the point loops below, so it is forced to 1.
        If SkipData = 0 Then SkipData = 1

        ' Layout is suspended and the chart is put in BeginInit while series are rebuilt; both are
        ' released after the loops.
        FRMGraph.GRA_Data.SuspendLayout()

        FRMGraph.GRA_Data.RefreshDataOnRepaint = False
        FRMGraph.GRA_Data.CacheToMemory = True
        FRMGraph.GRA_Data.RuntimeHitTesting = False

        FRMGraph.GRA_Data.BeginInit()

        MaxJ2 = -1

        If FirstPlot Then
            FRMGraph.GRA_Data.Series.Clear()

            For j = 1 To x.GetUpperBound(0)
                Dim serCurrent As Series
                serCurrent = FRMGraph.GraphSeriesSwiftNew
                Try
                    ' Columns start at 1 and advance by SkipData, so column 0, the axis marker, is
                    ' never drawn.
                    For j1 = 1 To y.GetUpperBound(1) Step SkipData
                        If x(j, j1) <> -1 Then
                            FRMGraph.GraphSeriesAddPoint(serCurrent, x(j, j1), y(j, j1), True)
                            If Extrapoints Is Nothing Then
                            Else
                                If Extrapoints.ContainsKey(New Point(j, j1)) Then
                                    FRMGraph.GraphSeriesAddPoint(serCurrent, x(j, j1), CSng(Extrapoints(New Point(j, j1))), True)
                                End If
                            End If
                        End If
                    Next
                Catch ex As Exception
                    ' A row that fails is logged and its series is added anyway, so series index j
                    ' - 1 still matches row j.
                    WriteLog(ex)
                End Try
                FRMGraph.GRA_Data.Series.Add(serCurrent)
                ' MaxJ2 remembers the first row with -1 in column 0. That row and every series
                ' after it are moved to the secondary axis below.
                If x(j, 0) = -1 Then
                    If MaxJ2 = -1 Then MaxJ2 = j
                    'Save maxJ2 for Stagnation on both axis plots as later series need
                    'to be plotted on secondary y-axis
                End If
            Next
        Else  'Not first plot
            For j = 1 To x.GetUpperBound(0)
                If AnimationPlots.ContainsKey(j) Then
                    Try
                        Dim serCurrent As Series
                        serCurrent = FRMGraph.GRA_Data.Series(j - 1)
                        ' The series is hidden while its points are replaced, and its earlier
                        ' Visible state is then put back, so a hidden series stays hidden.
                        Dim num_series_visible As Boolean = serCurrent.Visible
                        serCurrent.Visible = False
                        serCurrent.Points.Clear()
                        For j1 = 1 To y.GetUpperBound(1) Step SkipData
                            If x(j, j1) <> -1 Then
                                FRMGraph.GraphSeriesAddPoint(serCurrent, x(j, j1), y(j, j1), True)
                                If Extrapoints Is Nothing Then
                                Else
                                    If Extrapoints.ContainsKey(New Point(j, j1)) Then
                                        FRMGraph.GraphSeriesAddPoint(serCurrent, x(j, j1), CSng(Extrapoints(New Point(j, j1))), True)
                                    End If
                                End If
                            End If
                        Next
                        serCurrent.Visible = num_series_visible
                    Catch ex As Exception

                    End Try
                End If
            Next
        End If

        FRMGraph.GRA_Data.ResumeLayout()
        FRMGraph.GRA_Data.EndInit()
        ' Only a first plot sets MaxJ2, so later calls leave axis assignments alone. Series MaxJ2
        ' - 1 is the one built from row MaxJ2. Example: MaxJ2 = 7 moves series 6 through the last
        ' series.
        If MaxJ2 > -1 Then
            FORMGraph.GraphAxisY2AddSwift()
            For j = MaxJ2 - 1 To FORMGraph.GRA_Data.Series.Count - 1
                CType(FORMGraph.GRA_Data.Series(j).View, SwiftPlotSeriesView).AxisY = FORMGraph.GraphAxisY2
            Next
        End If
    End Sub

    ''' <summary>
    ''' See the code for LoadChart; They are similar. The difference is that We take all Stagnation plots for both
    ''' y axis, whereas existing loadchart method has a special case for handling this in load chart.
    ''' </summary>
    ''' <param name="x"></param>
    ''' <param name="y"></param>
    ''' <remarks></remarks>
    Public Sub LoadChartGR(ByVal x As Single(,), ByVal y As Single(,))
        Dim j As Integer
        Dim j1 As Integer
        Try


            ' Series are appended to whatever the chart already holds; nothing is cleared first.
            For j = 1 To x.GetUpperBound(0)
                Dim serCurrent As Series
                serCurrent = FRMGraph.GraphSeriesSwiftNew
                Try
                    For j1 = 1 To y.GetUpperBound(1)
                        ' Single.Equals counts NaN as equal to NaN, unlike =, so this test does
                        ' drop NaN values. Points with an X of -1 or a Y of NaN are both left out.
                        If x(j, j1) <> -1 And (Not y(j, j1).Equals(Single.NaN)) Then
                            FRMGraph.GraphSeriesAddPoint(serCurrent, x(j, j1), y(j, j1), True)
                        End If
                    Next
                Catch ex As Exception
                    WriteLog(ex)
                End Try
                FRMGraph.GRA_Data.Series.Add(serCurrent)
            Next
        Catch ex As Exception
            WriteLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works like LoadChartGR, but first adds the secondary Y axis and then puts every series it
    ''' adds on that axis. Series already in the chart keep their axis.
    ''' </summary>
    Public Sub LoadChartGRY2(ByVal x As Single(,), ByVal y As Single(,))
        Dim j As Integer
        Dim j1 As Integer
        Try
            Dim serCurrent As Series
            FORMGraph.GraphAxisY2AddSwift()
            For j = 1 To x.GetUpperBound(0)
                serCurrent = FRMGraph.GraphSeriesSwiftNew
                Try
                    For j1 = 1 To y.GetUpperBound(1)
                        If x(j, j1) <> -1 And (Not y(j, j1).Equals(Single.NaN)) Then
                            FRMGraph.GraphSeriesAddPoint(serCurrent, x(j, j1), y(j, j1), True)
                        End If
                    Next
                Catch ex As Exception
                    WriteLog(ex)
                End Try
                FRMGraph.GRA_Data.Series.Add(serCurrent)
                CType(serCurrent.View, SwiftPlotSeriesView).AxisY = FORMGraph.GraphAxisY2
            Next
        Catch ex As Exception
            WriteLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' One computation station inside a pipe, as the steady-state profile reads it: X is the
    ''' distance from the pipe's own start in feet, the rest the fluid and heat transfer results at
    ''' that station.
    ''' </summary>
    Private Structure InternalPipeStation
        Dim X As Single
        Dim Z, kt, HT_coeff, U_Total As Single
        Dim Rho_o, rho, Ho, H As Single
        Dim F, M, Po, p, ReNum, A, cp As Single
        Dim T_o, T, V, mu, Q As Single
        Dim wallTemp, OuterSurfTemp As Single
    End Structure

    ''' <summary>
    ''' Station n (0 to NumCompSections) of a pipe. The stations split the pipe into equal
    ''' sections, so X is n sections' length from the pipe's start. This program's steady solver
    ''' keeps results at the pipe ends only (one section), which the profile reads as the Output
    ''' window's pipe table does (GetSingleValue): a station between them has no value (NaN).
    ''' </summary>
    Private ReadOnly Property InternalPipeResults(ByVal PipeIndex As Integer, ByVal n As Long) As InternalPipeStation
        Get
            Dim Station As InternalPipeStation
            With Station
                .X = 0
                ' A pipe with no computation sections puts every station at 0, which avoids a
                ' division by zero. Example: a 120 ft pipe in 4 sections puts station 1 at 30 ft.
                If GlobalMod.PipeObj(PipeIndex).NumCompSections > 0 Then
                    .X = GlobalMod.PipeObj(PipeIndex).LengthTotalFeet * n / GlobalMod.PipeObj(PipeIndex).NumCompSections
                End If
                .Z = Single.NaN : .kt = Single.NaN : .HT_coeff = Single.NaN : .U_Total = Single.NaN
                .Rho_o = Single.NaN : .rho = Single.NaN : .Ho = Single.NaN : .H = Single.NaN
                .F = Single.NaN : .M = Single.NaN : .Po = Single.NaN : .p = Single.NaN
                .ReNum = Single.NaN : .A = Single.NaN : .cp = Single.NaN
                .T_o = Single.NaN : .T = Single.NaN : .V = Single.NaN : .mu = Single.NaN : .Q = Single.NaN
                .wallTemp = Single.NaN : .OuterSurfTemp = Single.NaN
            End With
            Return Station
        End Get
    End Property

    Private Function GetInternalParameter(ByVal PipeIndex As Integer, ByVal n As Long, ByVal OutputParameter As GraphProfileEnum) As Single

        Dim PipeValue As Single

        ' Each parameter maps to one station field. Mass flow instead takes the pipe's
        ' OutputFlowPipe, one value for the whole pipe, and a parameter not listed returns 0.
        With InternalPipeResults(PipeIndex, n)
            Select Case OutputParameter
                Case GraphProfileEnum.GraphProfileCompressibilityFactor
                    PipeValue = .Z
                Case GraphProfileEnum.GraphProfileConductivity
                    PipeValue = .kt
                Case GraphProfileEnum.GraphProfileConvectionCoefficientInternal
                    PipeValue = .HT_coeff
                Case GraphProfileEnum.GraphProfileConvectionCoefficientOverall
                    PipeValue = .U_Total
                Case GraphProfileEnum.GraphProfileDensityStagnation
                    PipeValue = .Rho_o
                Case GraphProfileEnum.GraphProfileDensityStatic
                    PipeValue = .rho
                Case GraphProfileEnum.GraphProfileEnthalpyStagnation
                    PipeValue = .Ho
                Case GraphProfileEnum.GraphProfileEnthalpyStatic
                    PipeValue = .H
                Case GraphProfileEnum.GraphProfileFrictionFactor
                    PipeValue = .F
                Case GraphProfileEnum.GraphProfileMachNumber
                    PipeValue = .M
                Case GraphProfileEnum.GraphProfileMassFlowrate
                    PipeValue = PipeObj(PipeIndex).OutputFlowPipe
                Case GraphProfileEnum.GraphProfilePressureStagnation
                    PipeValue = .Po
                Case GraphProfileEnum.GraphProfilePressureStatic
                    PipeValue = .p
                Case GraphProfileEnum.GraphProfileReynoldsNumber
                    PipeValue = .ReNum
                Case GraphProfileEnum.GraphProfileVelocitySonic
                    PipeValue = .A
                Case GraphProfileEnum.GraphProfileSpecificHeat
                    PipeValue = .cp
                Case GraphProfileEnum.GraphProfileTemperatureStagnation
                    PipeValue = .T_o
                Case GraphProfileEnum.GraphProfileTemperatureStatic
                    PipeValue = .T
                Case GraphProfileEnum.GraphProfileVelocity
                    PipeValue = .V
                Case GraphProfileEnum.GraphProfileViscosity
                    PipeValue = .mu
                Case GraphProfileEnum.GraphProfileVolumetricFlowrate
                    PipeValue = .Q
                Case GraphProfileEnum.GraphProfileTemperatureWall
                    PipeValue = .wallTemp
                Case GraphProfileEnum.GraphProfileTemperatureOuterSurf
                    PipeValue = .OuterSurfTemp
            End Select
        End With
        GetInternalParameter = PipeValue

    End Function

    ''' <summary>
    ''' Counts sections + 1 points per pipe, the same count PlotProfile writes per pipe, sums them
    ''' over the path and takes the largest sum over all plots. Example: a path of pipes with 3 and
    ''' 5 sections has 4 + 6 = 10 points. A plot whose map entry is negative is skipped.
    ''' </summary>
    Public Function GetMaxPointsInAnyProfileFlowPath() As Integer

        Dim XPipeCount As Integer

        Dim XCounter As Integer, k As Integer
        Dim PipeIndex As Integer

        Dim NumPoints As Integer
        Dim MaxNumPoints As Integer

        MaxNumPoints = 0

        '--------Loop over each plotted profile flow path
        With Me
            For XPipeCount = 1 To .NumProfilePlots
                NumPoints = 0
                k = ProfileFlowPathIndexForPlot(XPipeCount)
                If k >= 0 Then
                    With .ProfileFlowPaths(k)
                        '--------Loop over each pipe in that flow path
                        For XCounter = 1 To .NumPipes
                            PipeIndex = .PipeIndex(XCounter)
                            '--------Count number of solution plot points
                            NumPoints = NumPoints + GlobalMod.PipeObj(PipeIndex).NumCompSections + 1
                        Next XCounter
                    End With
                    If NumPoints > MaxNumPoints Then
                        MaxNumPoints = NumPoints
                    End If
                End If
            Next XPipeCount
        End With

        GetMaxPointsInAnyProfileFlowPath = MaxNumPoints

    End Function
    Public Function GetMaxPointsInAnyGradelineFlowPath() As Integer

        Dim MaxNumPoints As Integer

        MaxNumPoints = 0

        GetMaxPointsInAnyGradelineFlowPath = MaxNumPoints

    End Function
    ''' <summary>
    ''' Gives every plotted profile path a FlowPathLengthFeetOffSet, the distance at which
    ''' PlotProfile starts it. Paths whose shared pipe (PipeIndexCommon) is the last pipe of both
    ''' are shifted so that they end together. Paths sharing it as their first pipe, or sharing
    ''' nothing, start at 0.
    ''' </summary>
    Public Sub SetupProfileOffsets()

        Dim bDone As Boolean
        Dim XPipeCount As Integer, YPipeCount As Integer
        Dim XPathIndex As Integer, YPathIndex As Integer
        Dim MaxLen As Single


        ' -1 marks a path that has not been placed yet; the loops below work only on those paths.
        For XPipeCount = 1 To NumProfilePlots
            XPathIndex = ProfileFlowPathIndexForPlot(XPipeCount)
            If XPathIndex >= 0 Then
                ProfileFlowPaths(XPathIndex).FlowPathLengthFeetOffSet = -1
            End If

        Next XPipeCount

        ' Passes repeat until one finds no pair of unplaced paths with the same common pipe. Each
        ' pass that finds a pair also places the current path at an offset of 0 or more, so the
        ' set of unplaced paths shrinks and the loop ends.
        bDone = False
        Do Until bDone = True
            bDone = True
            For XPipeCount = 1 To NumProfilePlots
                MaxLen = -1
                XPathIndex = ProfileFlowPathIndexForPlot(XPipeCount)
                If XPathIndex >= 0 Then
                    If ProfileFlowPaths(XPathIndex).FlowPathLengthFeetOffSet < 0 Then
                        For YPipeCount = 1 To NumProfilePlots
                            YPathIndex = ProfileFlowPathIndexForPlot(YPipeCount)
                            If YPathIndex <> XPathIndex And _
                            ProfileFlowPaths(YPathIndex).FlowPathLengthFeetOffSet < 0 Then
                                If ProfileFlowPaths(XPathIndex).PipeIndexCommon = ProfileFlowPaths(YPathIndex).PipeIndexCommon Then
                                    bDone = False
                                    ' Both-first pairs leave MaxLen at -1, so those paths start at
                                    ' 0, while both-last pairs raise MaxLen to the longer of the
                                    ' two path lengths. A pair that shares the pipe as first on
                                    ' one path and last on the other adds nothing to MaxLen.
                                    If ProfileFlowPaths(XPathIndex).PipeIndexCommon = ProfileFlowPaths(XPathIndex).PipeIndexFirst And _
                                    ProfileFlowPaths(YPathIndex).PipeIndexCommon = ProfileFlowPaths(YPathIndex).PipeIndexFirst Then
                                    ElseIf ProfileFlowPaths(XPathIndex).PipeIndexCommon = ProfileFlowPaths(XPathIndex).PipeIndexLast And _
                                    ProfileFlowPaths(YPathIndex).PipeIndexCommon = ProfileFlowPaths(YPathIndex).PipeIndexLast Then
                                        If ProfileFlowPaths(XPathIndex).PathLengthFeet > MaxLen Then MaxLen = ProfileFlowPaths(XPathIndex).PathLengthFeet
                                        If ProfileFlowPaths(YPathIndex).PathLengthFeet > MaxLen Then MaxLen = ProfileFlowPaths(YPathIndex).PathLengthFeet
                                    End If
                                End If
                            End If
                        Next YPipeCount
                        If MaxLen > 0 Then
                            ' Example: paths of 300 ft and 200 ft ending in the same pipe give
                            ' MaxLen 300 and offsets 0 and 100, so both end at 300.
                            ProfileFlowPaths(XPathIndex).FlowPathLengthFeetOffSet = MaxLen - ProfileFlowPaths(XPathIndex).PathLengthFeet
                        Else
                            ProfileFlowPaths(XPathIndex).FlowPathLengthFeetOffSet = 0
                        End If
                        ' Every other unplaced path with the same common pipe is placed against
                        ' the same MaxLen in this pass.
                        For YPipeCount = 1 To NumProfilePlots
                            YPathIndex = ProfileFlowPathIndexForPlot(YPipeCount)
                            If YPathIndex <> XPathIndex And _
                            ProfileFlowPaths(YPathIndex).FlowPathLengthFeetOffSet < 0 Then
                                If ProfileFlowPaths(XPathIndex).PipeIndexCommon = ProfileFlowPaths(YPathIndex).PipeIndexCommon Then
                                    If MaxLen > 0 Then
                                        ProfileFlowPaths(YPathIndex).FlowPathLengthFeetOffSet = MaxLen - ProfileFlowPaths(YPathIndex).PathLengthFeet
                                    Else
                                        ProfileFlowPaths(YPathIndex).FlowPathLengthFeetOffSet = 0
                                    End If
                                End If
                            End If
                        Next YPipeCount
                    End If
                End If
            Next XPipeCount
        Loop

        ' Any path still below 0 after the loop gets 0, so no plotted path keeps a negative
        ' offset.
        For XPipeCount = 1 To NumProfilePlots
            XPathIndex = ProfileFlowPathIndexForPlot(XPipeCount)
            If XPathIndex >= 0 Then
                If ProfileFlowPaths(XPathIndex).FlowPathLengthFeetOffSet < 0 Then
                    ProfileFlowPaths(XPathIndex).FlowPathLengthFeetOffSet = 0
                End If
            End If
        Next XPipeCount


    End Sub
    ''' <summary>
    ''' Returns one parameter at one station of a pipe, in base units. A steady-state plot reads it
    ''' through SolveMod.GetPipeOutputVars; every other plot type reads it from the transient output
    ''' file at TimeStep.
    ''' </summary>
    Private Function GetSingleValue(ByRef PlotType As paramValEnum, ByRef PipeIndex As Integer, ByRef PipeSeg As Integer, ByRef OutputParameter As GraphProfileEnum, ByRef TimeStep As Integer) As Single

        Dim Inlet As Integer
        Dim PipeValue As Single
        Dim Projectsummary() As Double
        Dim ConvertUnits As Boolean

        ' Friction factor and mass flow have one value for the whole pipe (its inlet parameter);
        ' the other parameters take the outlet parameter at the pipe's last station.
        Select Case OutputParameter
            ' ConvertUnits here only marks the two parameters that use the inlet output type at
            ' every station.
            Case GraphProfileEnum.GraphProfileFrictionFactor, _
            GraphProfileEnum.GraphProfileMassFlowrate
                ConvertUnits = True
            Case Else
                ConvertUnits = False
        End Select
        ' Station 0 reads the inlet output type, the last station reads the outlet type, and
        ' stations in between get NaN from GetInternalParameter, so a profile has values at the
        ' pipe ends only.
        If PipeSeg = 0 Or ConvertUnits = True Then
            Inlet = GRAPHICS.PipeProfileParameters(CInt(OutputParameter)).InletPipeOutputType
            If PlotType = paramValEnum.paramValSteadyState Then
                ' The array is sized 0..PipeIndex so that element PipeIndex exists for the call to
                ' fill.
                ReDim Projectsummary(PipeIndex)
                Dim SS_Units As String = ""
                SolveMod.GetPipeOutputVars(Projectsummary, Inlet, SS_Units, PipeIndex, False, False, -1, False, 3)
                PipeValue = Projectsummary(PipeIndex)
            Else
                ' Transient plots read the same output type from the file at TimeStep, asking for
                ' base units.
                PipeValue = TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypePipe, PipeIndex, Inlet, 0, TimeStep, "None", True, 0)
            End If

        ElseIf PipeSeg = PipeObj(PipeIndex).NumCompSections Then
            Inlet = GRAPHICS.PipeProfileParameters(OutputParameter).OutletPipeOutputType
            If PlotType = paramValEnum.paramValSteadyState Then
                ReDim Projectsummary(PipeIndex)
                SolveMod.GetPipeOutputVars(Projectsummary, Inlet, "", PipeIndex, False, False, -1, False, 3)
                PipeValue = Projectsummary(PipeIndex)
            Else
                PipeValue = TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypePipe, PipeIndex, Inlet, 0, TimeStep, "None", True, 0)
            End If
        Else
            PipeValue = GetInternalParameter(PipeIndex, PipeSeg, OutputParameter)
        End If
        ' A value the results have no source for (N/A, no solution) is no point, as NaN is.
        If Not PipeValue > GetSpecialOutputFlags(0, True) Then PipeValue = Single.NaN

        GetSingleValue = PipeValue

    End Function

#End Region

    Public Sub SetupMaxMinScale(ByRef Graph1 As ChartControl, ByRef PlotType As Integer)

    End Sub
    Public Sub SetupMaxMinVals(ByRef PlotType As Integer)

    End Sub

    ''' <summary>
    ''' The largest or smallest value over all written times of the transient output file at a
    ''' pipe's end station: the inlet parameter at station 0, the outlet parameter at the last
    ''' (friction factor and mass flow have one value for the whole pipe, its inlet parameter).
    ''' </summary>
    Private Function GetMaxMinValue(ByRef PipeIndex As Integer, ByRef PipeSeg As Integer, ByRef OutputParameter As GraphProfileEnum, Optional ByRef MaxMin As MaxMinEnum = MaxMinEnum.MinFlag) As Single
        ' Param selects which written parameter's maximum or minimum is read.
        Dim Param As Integer

        With GRAPHICS.PipeProfileParameters(CInt(OutputParameter))
            ' Any station other than 0 reads the outlet parameter, so interior stations repeat the
            ' pipe's outlet maximum or minimum rather than giving NaN as GetSingleValue does.
            If PipeSeg = 0 Or OutputParameter = GraphProfileEnum.GraphProfileFrictionFactor Or OutputParameter = GraphProfileEnum.GraphProfileMassFlowrate Then
                Param = .InletPipeOutputType
            Else
                Param = .OutletPipeOutputType
            End If
        End With
        Return TransOutFile.GetMaxMinValue(TransObjTypeEnum.TransObjTypePipe, PipeIndex, Param, MaxMin)

    End Function
    '-------------------------------------------------------------------------------------------------------
    '   SUB NAME:       PlotGradeline
    '-------------------------------------------------------------------------------------------------------
    '   DESCRIPTION:    This procedure plots all sheets in the graph control.
    '-------------------------------------------------------------------------------------------------------
    Public Sub PlotGradeline(Optional ByRef Time As Single = 0, Optional ByRef localTimeStep As Integer = -1, Optional ByRef FirstPlot As Boolean = False)

        ' With this handler, a run-time error skips the failing statement and carries on through
        ' Resume Next, so a bad path or index leaves some points at earlier or default values
        ' instead of stopping the plot.
        On Error GoTo ErrorHandler

        ' This procedure plots all sheets in the graph control.
        Dim XCounter As Long
        Dim GLCounter As Integer

        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim PipeDist As Integer
        Dim PipeValue As Single
        Dim OfsetPipeValue As Single
        Dim JctPipeValue As Single

        Dim j As Long, j0 As Long, JcT0 As Integer
        Dim XPipeCount As Integer
        Dim PressAbsolute As Integer
        Dim PipeGroupIdx As Integer
        Dim TimeStep As Long
        Dim SumPipeIndex As Integer
        Dim gln As Integer

        Dim gl As paramValGradelineEnum
        Dim AnimatedSeries As Integer
        Dim x1 As Integer
        Dim JunctionLabels As New Hashtable

        Dim LabelData As JunctionLabelData
        Dim TempLabel As JunctionLabelData

        ' YData is resized, and so cleared, on every call; a first plot resizes it again to one
        ' row per plot and group.
        ReDim YData(NumGradelinePlots, NumGradelinePoints)

        If FirstPlot Then

            ReDim YData(NumGradelinePlots * GradelineGroups.Count, NumGradelinePoints)

            FRMGraph.JunctionLabels.Clear()

            ' X rows number (NumGradelinePlots - 1) × groups, and columns run from 1 to
            ' NumGradelinePoints. Each column starts at -1, so points that are never filled are
            ' skipped by LoadChart.
            ReDim XData((NumGradelinePlots - 1) * GradelineGroups.Count, NumGradelinePoints)
            For XPipeCount = 1 To (NumGradelinePlots - 1) * GradelineGroups.Count
                For j = 1 To NumGradelinePoints
                    XData(XPipeCount, j) = -1
                Next j
            Next XPipeCount

        End If

        ' Unlike PlotProfile, the time step is worked out on every call.
        TimeStep = localTimeStep
        If TimeStep < 0 Then

            TimeStep = OUTPUT.GetNearestTimeStep(Time, False)

        End If

        SumPipeIndex = NumGradelinePlots
        If GradelinePlots.Contains(paramValGradelineEnum.EGLSteadyState) Then
            SumPipeIndex -= 1
        End If
        If GradelinePlots.Contains(paramValGradelineEnum.EGLSteadyState) Then
            SumPipeIndex -= 1
        End If
        PipeGroupIdx = 0
        AnimatedSeries = 1 '0 Time Plot

        ' Rows run group by group, with plots from index 1 inside each group. AnimatedSeries
        ' advances for every plot even when the group's path index is negative, so later rows stay
        ' in place.
        For GradelineGroup As Integer = 0 To GradelineGroups.Count - 1
            For XPipeCount = 1 To GradelinePlots.Count - 1
                gl = GradelinePlots(XPipeCount)
                GLCounter = GradelineGroups(GradelineGroup)

                If GLCounter >= 0 Then

                    If FirstPlot = True Then
                        JctPipeValue = FactorX * GradelineFlowPaths(GLCounter).FlowPathLengthFeetOffSet
                    End If
                    j = 0

                    ' PressAbsolute is reused here as the pipe counter along the path.
                    For PressAbsolute = 1 To GradelineFlowPaths(GLCounter).NumPipes
                        PipeIndex = GradelineFlowPaths(GLCounter).PipeIndex(PressAbsolute)
                        JctIndex = GradelineFlowPaths(GLCounter).JctIndex(PressAbsolute)
                        PipeDist = SolveMod.FindPipeEndpoint(PipeIndex, JctIndex)
                        If FirstPlot = True Then
                            OfsetPipeValue = FactorX * GlobalMod.PipeObj(PipeIndex).LengthTotalFeet
                        End If
                        j0 = j

                        ' Gradeline points follow the pipe's length segments, NumLengthSegments +
                        ' 1 points per pipe, placed at LengthCumulative distances. They are not
                        ' spaced at equal computation sections as in PlotProfile, and they have no
                        ' check against X decreasing.
                        For XCounter = 0 To GlobalMod.PipeObj(PipeIndex).NumLengthSegments
                            j = j + 1
                            If PipeDist = 1 Then
                                x1 = XCounter
                            Else
                                x1 = GlobalMod.PipeObj(PipeIndex).NumLengthSegments - XCounter
                            End If

                            If FirstPlot = True Then
                                If PipeDist = 1 Then 'Forward direction
                                    If x1 = 0 Then 'First plot point
                                        XData(AnimatedSeries, j) = JctPipeValue
                                    ElseIf x1 = GlobalMod.PipeObj(PipeIndex).NumLengthSegments Then  'Last plot point
                                        XData(AnimatedSeries, j) = JctPipeValue + FactorX * GlobalMod.PipeObj(PipeIndex).LengthTotalFeet
                                    Else
                                        XData(AnimatedSeries, j) = JctPipeValue + FactorX * GlobalMod.PipeObj(PipeIndex).LengthCumulative(x1)
                                    End If
                                ElseIf PipeDist = 2 Then 'Reverse direction
                                    If x1 = 0 Then 'First plot point
                                        XData(AnimatedSeries, j) = JctPipeValue + FactorX * GlobalMod.PipeObj(PipeIndex).LengthTotalFeet
                                    ElseIf x1 = GlobalMod.PipeObj(PipeIndex).NumLengthSegments Then  'Last plot point
                                        XData(AnimatedSeries, j) = JctPipeValue
                                    Else
                                        XData(AnimatedSeries, j) = JctPipeValue + FactorX * (GlobalMod.PipeObj(PipeIndex).LengthTotalFeet - GlobalMod.PipeObj(PipeIndex).LengthCumulative(x1))
                                    End If
                                End If
                            End If

                            YData(AnimatedSeries, j) = PipeValue

                        Next XCounter
                        If FirstPlot Then
                            JctPipeValue = JctPipeValue + OfsetPipeValue
                        End If

                        '----------------------Junction Label
                        If FirstPlot Then
                            If JunctionLabels.Count = 0 Then
                                LabelData = New JunctionLabelData(GradelineFlowPaths(GLCounter).JctIndex(1), 1, 0, AnimatedSeries - 1)
                                If Not JunctionLabels.ContainsKey(LabelData.JctIndex) Then
                                    JunctionLabels.Add(LabelData.JctIndex, LabelData)
                                End If
                            End If

                            ' Labels follow the same scheme as in PlotProfile: they are keyed by
                            ' junction, the first one is kept, and the point column is turned into
                            ' an X value after the loops.
                            LabelData = New JunctionLabelData(GradelineFlowPaths(GLCounter).JctIndex(PressAbsolute + 1), j, j - 1, AnimatedSeries - 1)
                            If Not JunctionLabels.ContainsKey(LabelData.JctIndex) Then
                                JunctionLabels.Add(LabelData.JctIndex, LabelData)
                            End If
                        End If
                    Next PressAbsolute

                End If
                AnimatedSeries += 1
            Next XPipeCount
        Next GradelineGroup
        JcT0 = 0

        gln = 0 'Base plot
        If FirstPlot Then
            For Each TempLabel In JunctionLabels.Values
                TempLabel.XValue = XData(TempLabel.XSeriesIndex + 1, TempLabel.XValue)
                FRMGraph.JunctionLabels.Add(TempLabel)
            Next TempLabel
        End If
        ' Gradeline rows carry no extra points, so Nothing is passed for Extrapoints.
        LoadChart(XData, YData, FirstPlot, Nothing)

        Exit Sub

ErrorHandler:
        Resume Next

    End Sub


End Class
