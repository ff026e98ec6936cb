' Holds the pipe's inputs for roughness, numbering, geometry, wall elasticity and heat transfer,
' plus its stored inlet and outlet results. Most of these inputs keep an input copy and a solver
' copy: setters write both, and the matching Select properties return one of them according to a
' diaChangeEnum value. Setters of dependent inputs cascade. Wall thickness, modulus, Poisson ratio
' and restraint call UpdateWavespeed, and wavespeed calls UpdateImpedance. Ambient temperature, U
' and heat flux settings recompute converted heat values for whatever HeatTransferModel is current
' when they run. Renumbering sends the new tag through the tag register, scenarios, bookmarks,
' groups, graphs, design alerts, joined junctions and linked pipes before the stored number
' changes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Constants
Imports System.Math

Partial Friend Class CPipe


    '*****************************************************************************
    ' File Name: Pipe.vb
    ' Description: Pipe object definition
    '
    '*****************************************************************************

    '----- 31 May 04 SP-259: This and the spare value modification replace the
    '                                original spare value code. Flag to automatically calculate spare value
    '                                which is initially set to false so that we know what value we are
    '                                dealing with when reading from an input file.
    '                               SP-297 Add the ability to provide a constant pipe heat flux.

    '----- 14-Jun-05:
    '      New properties and variables for the wall heat transfer model and new heat
    '      transfer control dialog box.
    '      Major rewrite of heat transfer part of pipe flow model.

    '***********************************************************************************
    ' Dimension statements
    '***********************************************************************************

	'
	'
	' 42.0 Add below.
    '************************************************************************
    ' Roughness, Input Values
    '************************************************************************
    '
	
	'Value input
	'------------
	
    
    
    Public Property Roughness() As Single
        Get
            Roughness = mvarRoughness
        End Get
        Set(ByVal Value As Single)
            ' Errors are trapped only when EXE_Mode is True, and the handler simply ends the
            ' setter. A failure in RoughnessChange therefore leaves the new value stored with its
            ' follow-up incomplete. When EXE_Mode is False, errors reach the caller.
            If EXE_Mode = True Then On Error GoTo ErrHandler

            ' Assigning the same value does nothing, so RoughnessChange runs only on a real
            ' change. Setting the input also overwrites the solver copy, so any roughness the
            ' solver held separately is replaced.
            If mvarRoughness <> Value Then
                mvarRoughness = Value
                mvarSolverRoughness = mvarRoughness
                RoughnessChange()
            End If

            Exit Property
ErrHandler:
        End Set
    End Property
    

    ''' <summary>
    ''' Returns the input roughness for diaInput or diaInputReduced, and the solver copy for
    ''' diaSolver or diaSolverReduced, which is the default. The reduced variants give the same
    ''' result as the plain ones here, and a value matching no case returns 0.
    ''' </summary>
    Public ReadOnly Property RoughnessSelect(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolver) As Single
        Get

            'Change initiated from user interface or solution values?
            Select Case diaChangeType

                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                     RoughnessSelect = mvarRoughness

                 Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    RoughnessSelect = mvarSolverRoughness
       
            End Select

        End Get
    End Property

    'Value units
	'------------
	
    Public Property RoughnessUnits() As String
        Get
            RoughnessUnits = mvarRoughnessUnits
        End Get
        Set(ByVal Value As String)
            If EXE_Mode = True Then On Error GoTo ErrHandler

            ' The comparison uses the trimmed text, while UnitsExist receives the untrimmed Value.
            ' Units that UnitsExist rejects are stored as "None" rather than refused.
            If mvarRoughnessUnits <> VB.Trim(Value) Then
                If UnitsExist(Value) = True Then
                    mvarRoughnessUnits = VB.Trim(Value)
                Else
                    mvarRoughnessUnits = "None"
                End If

                RoughnessChange()
            End If

            ' The solver units are synced in a separate step, so a real change calls
            ' RoughnessChange twice. With both copies at "ft", assigning "in" stores "in" and
            ' calls it, then finds the solver copy still at "ft", copies "in" and calls it again.
            ' Re-assigning unchanged units still repairs a solver copy that differs from the
            ' input.
            If mvarSolverRoughnessUnits <> mvarRoughnessUnits Then
                mvarSolverRoughnessUnits = mvarRoughnessUnits
                RoughnessChange()
            End If

            Exit Property
ErrHandler:
        End Set
    End Property


    ''' <summary>
    ''' Chooses input or solver units by the same rule as RoughnessSelect; a value matching no case
    ''' returns Nothing.
    ''' </summary>
    Public ReadOnly Property RoughnessUnitsSelect(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolver) As String
        Get

            'Change initiated from user interface or solution values?
            Select Case diaChangeType

                 Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    RoughnessUnitsSelect = mvarRoughnessUnits

                 Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    RoughnessUnitsSelect = mvarSolverRoughnessUnits


            End Select


        End Get
    End Property

    'Value type
	'------------
	
    Public Property RoughnessType() As Integer
        Get
            RoughnessType = mvarRoughnessType
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode = True Then On Error GoTo ErrHandler

            ' As with Roughness, a real change writes both the input and solver type before
            ' RoughnessChange runs, and an equal value is ignored.
            If mvarRoughnessType <> Value Then
                mvarRoughnessType = Value
                mvarSolverRoughnessType = mvarRoughnessType
                RoughnessChange()
            End If

            Exit Property
ErrHandler:
        End Set
    End Property

     
    ''' <summary>
    ''' Same input-or-solver choice as RoughnessSelect, for the roughness type; an unmatched value
    ''' returns 0.
    ''' </summary>
    Public ReadOnly Property RoughnessTypeSelect(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolver) As Integer
        Get

            'Change initiated from user interface or solution values?
            Select Case diaChangeType

                 Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                     RoughnessTypeSelect = mvarRoughnessType


                 Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    RoughnessTypeSelect = mvarSolverRoughnessType


            End Select

        End Get
    End Property

    '************************************************************************
    ' Common pipe definition
    '************************************************************************

    Public Property Number() As Integer
        Get
            Number = mvarNumber
        End Get
        Set(ByVal Value As Integer)

            If EXE_Mode = True Then On Error GoTo ErrHandler


            Dim InBIChangeTag As Integer

            ' All work is skipped when the number is unchanged. Every update below runs while
            ' mvarNumber still holds the old tag, because each call locates references by it.
            ' mvarNumber is overwritten only after ChangeJctsOnNumChange has run.
            If Value <> mvarNumber Then

                'Load flag?
                If Not LoadFlag Then

                    'Make sure that number being changed to hasn't been used already
                    'Is this new pipe tag available
                    Dim TagOK As Boolean
                    ' The register decides whether the new tag is free. The later special case can
                    ' override a refusal only for the tag 100000 while RenumberFlag is set.
                    TagOK = PipeTagRegister.IsTagOKToUse(Value)

                    'Problem when user tries to renumber
                    'Tag is really not used as till now
                    'This means a pipe is being deleted and added in exchange of another
                    'in an interative manner and finished with the right number of pipes
                    If Not TagOK And Value = 100000 And RenumberFlag Then TagOK = True

                    ' A refused tag shows a message and exits before anything is changed, so the
                    ' pipe keeps its old number everywhere.
                    If Not TagOK Then
                        MsgBox("Pipe P" & ToSTR(mvarNumber) & " cannot be changed to P" & ToSTR(Value), MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "Pipe Renumber Error")
                        Exit Property
                    End If

                    ' The register is updated first, then the current scenario, then the child
                    ' scenarios under the current path, so all three see the same old and new
                    ' tags.
                    Call PipeTagRegister.ChangeTag(mvarNumber, Value, ScenarioMgr.CurrentPathName, PipeIndex, 0)

                    '*** These change the junction and pipe numbers referenced on current scenario for
                    '    junctions and pipes.
                    ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).ChangeScenarioJctPipe(objtypesEnum.objtypePipe, mvarNumber, Value, mvarName, 0)

                    '*** The current scenario path name is used to update the junction tag number on any child scenarios
                    If EXE_Mode = True Then On Error GoTo ErrHandler
                    ' The same old-to-new change is then passed to the child scenarios, bookmarks
                    ' and workspace groups.
                    ScenarioMgr.ChangeChildrenTags(2, ScenarioMgr.CurrentPathName, mvarNumber, Value, mvarName, 0)

                    Bookmarks.ChangeBookmarkTag(mvarNumber, Value, 2)
					
					WkspGroups.ChangeObjTag(objtypesEnum.objtypePipe, mvarNumber, Value)

                    ' GSCManager is told of the change only when the old tag is not used in a
                    ' parent scenario; otherwise its entry keeps the old tag.
                    If PipeTagRegister.IsTagUsedInAParentScenario(mvarNumber) = True Then
                    Else
                        Call GSCManager.ChangeObjTag(2, mvarNumber, Value)
                    End If

                    'Any pipes referenced by it?
                    For InBIChangeTag = 1 To MaxPipeIndex

                        ' Every other pipe whose LinkData equals the old number, and is positive,
                        ' is relinked to the new number. A LinkData of 0 or below never matches,
                        ' so unlinked pipes are untouched.
                        If InBIChangeTag <> PipeIndex Then
                            With PipeObj(InBIChangeTag)
                                If .LinkData = mvarNumber And .LinkData > 0 Then
                                    'Change link data
                                    .LinkData = Value
                                End If
                            End With
                        End If

                    Next InBIChangeTag


                End If

                '****** Change the pipe label if on graph
                If mvarNumber <> 0 Then Call GraphItemsUpdatePipeTags(mvarNumber, Value)

                ' Design alert mappings are rebuilt only when at least one alert exists, and this
                ' happens even during loading.
                If NumDesignAlerts > 0 Then
                    Call DesignAlertMgr.ReMapAllObjectsAndSets()
                End If

                ' Temporary objects never raise GraphicsChange, here or in Name.
                If ThisIsATempObj = False Then GraphicsChange = True

                ' Junctions joined to this pipe receive both the old and new numbers, which is why
                ' this call comes before the field is overwritten.
                Call ChangeJctsOnNumChange(mvarNumber, Value)
                mvarNumber = Value

                ' The label is redrawn only outside loading, after the new number is in place.
                If LoadFlag = False Then Call UpdateLabel(True)
            End If

            Exit Property
ErrHandler:
        End Set
    End Property

    Public Property Name() As String
        Get
            Name = mvarName
        End Get
        Set(ByVal Value As String)
            If EXE_Mode = True Then On Error GoTo ErrHandler

            Dim NewName As String
            ' The value goes through Clean_String before the comparison. A value that differs from
            ' the current name only in what Clean_String removes therefore counts as unchanged and
            ' raises no GraphicsChange.
            NewName = Clean_String(Value)

            If mvarName <> NewName Then
                mvarName = NewName
                'Create a graphics change
                If ThisIsATempObj = False Then GraphicsChange = True
            Else
                Exit Property
            End If

            Exit Property
ErrHandler:
        End Set
    End Property

    Public Property NSections() As Integer
        Get
            NSections = mvarNSections
        End Get
        Set(ByVal Value As Integer)

            ' Stored as given, with no range check and no follow-up update.
            mvarNSections = Value
        End Set
    End Property

    Public ReadOnly Property GetErrorString() As String
        Get
            ' Reading hands back the pending error text and clears it, so each error is reported
            ' to only one reader.
            GetErrorString = mvarErrorString
            mvarErrorString = ""
        End Get
    End Property

    Public Property NumParallelPipes() As Integer
        Get
            NumParallelPipes = mvarNumParallelPipes
        End Get
        Set(ByVal Value As Integer)
            mvarNumParallelPipes = Value
            ' Values below 1 are clamped to 1, so 0 and -3 both store 1.
            If mvarNumParallelPipes < 1 Then mvarNumParallelPipes = 1

        End Set
    End Property

    Public ReadOnly Property YCenter() As Single
        Get
            ' Uses only the first and last vertices, so intermediate bends do not move it; with
            ' Y(1)=10 and a last Y of 30 it returns 20.
            YCenter = 0.5 * (mvarY(1) + mvarY(mGoPipe.RealLink.PointsCount))
        End Get
    End Property

    Public ReadOnly Property XCenter() As Single
        Get
            ' Takes the same end-point midpoint for X, reading the values through the class's
            ' default property Me(...).
            XCenter = 0.5 * (Me(1) + Me(mGoPipe.RealLink.PointsCount))
        End Get
    End Property

    '******************************************************************************
    'Store the cost database descriptions for the scenario
    '******************************************************************************
    'Databse Cost Sheet
    Public ReadOnly Property CostDBDesc(ByVal Index As Integer) As String
        Get
            ' Valid indices run from 1 to mvarNumCostDBsUsed; any other index returns Nothing.
            If Index > 0 And Index <= mvarNumCostDBsUsed Then

                CostDBDesc = mvarCostDBDesc(Index)

            End If
        End Get
    End Property

    Public Property CostMultUnits() As String
        Get
            CostMultUnits = mvarCostMultUnits
        End Get
        Set(ByVal Value As String)
            Dim FamilyIndex As Integer = 22 'costing mult factor is dimensionless, 1.0

            ' Units outside family 22 are ignored without any message, and the previous units are
            ' kept.
            If IsUnitsInFamily(FamilyIndex, Value) = True Then
                mvarCostMultUnits = Value
            End If

        End Set
    End Property

    Public Property Xwksp(ByVal Index As Integer) As Single
        Get
            If EXE_Mode = True Then On Error GoTo ErrHandler


            ' Vertex indices run from 1 to the link's PointsCount. Out-of-range reads return 0 and
            ' out-of-range writes are dropped, and every coordinate property below applies the
            ' same bound.
            If Index <= 0 Or Index > mGoPipe.RealLink.PointsCount Then
                Xwksp = 0
            Else

                ' The X workspace value is read and written through Me(Index) rather than through
                ' a field named here.
                Xwksp = Me(Index)
            End If

            Exit Property
ErrHandler:
        End Get
        Set(ByVal Value As Single)

            If EXE_Mode = True Then On Error GoTo ErrHandler

            If Index > 0 And Index <= mGoPipe.RealLink.PointsCount Then
                Me(Index) = Value
            End If

            Exit Property
ErrHandler:
        End Set
    End Property

    'Worksheet actual variables
    'Actual coordinates array
    Public Property XActual(ByVal Index As Integer) As Single

        Get
            If EXE_Mode = True Then On Error GoTo ErrHandler

            If Index <= 0 Or Index > mGoPipe.RealLink.PointsCount Then
                XActual = 0
            Else

                ' Actual coordinates are kept in their own arrays, separate from the workspace
                ' arrays that Xwksp, Ywksp and Zwksp use.
                XActual = mvarXactual(Index)
            End If

            Exit Property
ErrHandler:
        End Get
        Set(ByVal Value As Single)

            If EXE_Mode = True Then On Error GoTo ErrHandler

            If Index > 0 And Index <= mGoPipe.RealLink.PointsCount Then
                'Store X,Y, and Z points   * element -->  vertice; 0-based array
                mvarXactual(Index) = Value
            End If

            Exit Property
ErrHandler:
        End Set
    End Property

    Public Property YActual(ByVal Index As Integer) As Single
        Get
            If EXE_Mode = True Then On Error GoTo ErrHandler


            If Index <= 0 Or Index > mGoPipe.RealLink.PointsCount Then
                YActual = 0
            Else
                YActual = mvarYactual(Index)
            End If

            Exit Property
ErrHandler:
        End Get
        Set(ByVal Value As Single)

            If EXE_Mode = True Then On Error GoTo ErrHandler

            If Index > 0 And Index <= mGoPipe.RealLink.PointsCount Then
                'Store X,Y, and Z points   * element -->  vertice; 0-based array
                mvarYactual(Index) = Value
            End If

            Exit Property
ErrHandler:
        End Set
    End Property


    Public Property Ywksp(ByVal Index As Integer) As Single
        Get
            If EXE_Mode = True Then On Error GoTo ErrHandler

            If Index <= 0 Or Index > mGoPipe.RealLink.PointsCount Then
                Ywksp = 0
            Else
                ' The Y workspace value comes from mvarY, the same array that YCenter averages.
                Ywksp = mvarY(Index)
            End If

            Exit Property
ErrHandler:
        End Get
        Set(ByVal Value As Single)

            If EXE_Mode = True Then On Error GoTo ErrHandler

            If Index > 0 And Index <= mGoPipe.RealLink.PointsCount Then
                'Store X,Y, and Z points   * element -->  vertice; 0-based array
                mvarY(Index) = Value
            End If

            Exit Property
ErrHandler:
        End Set
    End Property

    Public Property ZActual(ByVal Index As Integer) As Single

        Get
            If EXE_Mode = True Then On Error GoTo ErrHandler


            If Index <= 0 Or Index > mGoPipe.RealLink.PointsCount Then
                ZActual = 0
            Else
                ZActual = mvarZactual(Index)
            End If

            Exit Property
ErrHandler:
        End Get
        Set(ByVal Value As Single)

            If EXE_Mode = True Then On Error GoTo ErrHandler

            If Index > 0 And Index <= mGoPipe.RealLink.PointsCount Then
                'Store X,Y, and Z points   * element -->  vertice; 0-based array
                mvarZactual(Index) = Value
            End If

            Exit Property
ErrHandler:
        End Set
    End Property

    Public Property Zwksp(ByVal Index As Integer) As Single

        Get
            If EXE_Mode = True Then On Error GoTo ErrHandler

            If Index <= 0 Or Index > mGoPipe.RealLink.PointsCount Then
                Zwksp = 0
            Else
                ' The Z workspace value comes from mvarZ, under the same 1-to-PointsCount bound.
                Zwksp = mvarZ(Index)
            End If

            Exit Property
ErrHandler:
        End Get
        Set(ByVal Value As Single)

            If EXE_Mode = True Then On Error GoTo ErrHandler

            If Index > 0 And Index <= mGoPipe.RealLink.PointsCount Then
            End If

            Exit Property
ErrHandler:
        End Set
    End Property


    Public ReadOnly Property PointEnd() As System.Drawing.PointF
        Get
            Try
                ' GetPoint is 0-based, so the last vertex is PointsCount - 1, unlike the 1-based
                ' coordinate properties. Any exception is swallowed and yields an empty PointF at
                ' (0,0).
                PointEnd = CType(mGoPipe.RealLink.GetPoint(mGoPipe.RealLink.PointsCount - 1), System.Drawing.PointF)
            Catch ex As Exception

            End Try
        End Get
    End Property

    Public ReadOnly Property PointStart() As System.Drawing.PointF
        Get
            Try
                ' The start vertex is GetPoint(0); a failing lookup likewise returns an empty
                ' PointF instead of raising.
                PointStart = CType(mGoPipe.RealLink.GetPoint(0), System.Drawing.PointF)
            Catch ex As Exception
                'Probably a temporary deleted object attempt
            End Try
        End Get
    End Property

    Public Property HTResistance(ByVal Index As Integer) As CHTResistance
        Get
            If EXE_Mode = True Then On Error GoTo ErrHandler

            ' No bounds check is made. When EXE_Mode traps an invalid Index, the getter returns
            ' Nothing.
            HTResistance = mvarHTResistance(Index)
            Exit Property
ErrHandler:
        End Get
        Set(ByVal Value As CHTResistance)
            If EXE_Mode = True Then On Error GoTo ErrHandler

            mvarHTResistance(Index) = Nothing
            mvarHTResistance(Index) = Value


            'Have updated an element
            Select Case Index
                ' Only slots 1 and 6 trigger UpdateConvCoefficients; writing any other slot just
                ' stores the object.
                Case 1 'Internal convection
                    'Update the convection coefficients
                    Call UpdateConvCoefficients(Index)

                Case 6 'External convection
                    'Update the convection coefficients
                    Call UpdateConvCoefficients(Index)
            End Select
            Exit Property
ErrHandler:
        End Set
    End Property

    'Input vars
    'Output vars
    'no coefficient offset

    Public ReadOnly Property OutputPipePressureAverage(Optional ByVal SectionNumber As Integer = -1) As Double
        Get

            ' The sum test treats stored end pressures of zero as unsolved. It also takes the
            ' fallback when inlet and outlet cancel, as with 50 and -50.
            If mvarPipePressureInlet + mvarPipePressureOutlet <> 0 Then

                ' A negative SectionNumber, the default, gives the plain mean: an inlet of 100 and
                ' an outlet of 80 give 90.
                If SectionNumber < 0 Then
                    OutputPipePressureAverage = (mvarPipePressureInlet + mvarPipePressureOutlet) / 2
                Else

                    ' A section number is placed on a scale from 0 to 2 * NumSections between
                    ' inlet and outlet. With 5 sections, section 5 sits halfway and, under the
                    ' linear interpolation noted there, gives 90 for the same ends.
                    OutputPipePressureAverage = Interpolate_Y_Variant(SectionNumber, 0, 2 * mvarPipeWallHT.NumSections, mvarPipePressureInlet, mvarPipePressureOutlet)  'linear
                End If

            Else 'This should not happen in the final code, but do this to see if the convergence is due to the pressure being zero
                'This surpasses the Hazen Williams equation limitation for the pipe. The Hazen Williams equation limitation comes
                'from the fact that when all junction pressures equals 14.7 psia and adjacent pipes, so dP = 0, the Hazen Williams
                'equation is undefined.
                If UpstreamJctIndex > 0 And DownstreamJctIndex > 0 Then
                    ' The fallback is the mean of the two end junctions' stagnation pressures,
                    ' raised to 14.7 when it is not positive. A pipe missing either junction gets
                    ' 14.7 directly.
                    OutputPipePressureAverage = (JctObj(UpstreamJctIndex).OutputPressureStag + JctObj(DownstreamJctIndex).OutputPressureStag) / 2
                    If OutputPipePressureAverage <= 0.0# Then OutputPipePressureAverage = 14.7
                Else
                    OutputPipePressureAverage = 14.7
                End If 'upstream.., downstream > 0
            End If
        End Get
    End Property


    'Input vars

    'Get the pipe elevation at the beginning or end of the 1-D pipe
    '  Location(input) - 1 if inlet, 2 if outlet
    Public ReadOnly Property PipeElevationFeet(ByVal Location As Integer) As Single
        Get
            If EXE_Mode = True Then On Error GoTo ErrHandler

            ' Location 1 returns the begin elevation, and 2 returns the end elevation of the last
            ' length segment. Any other value returns 0.
            If Location = 1 Then
                PipeElevationFeet = mvarBeginElevationFeet
            ElseIf Location = 2 Then
                PipeElevationFeet = mvarLengthSegmentEndElevFeet(mvarNumLengthSegments)
            End If

            Exit Property
ErrHandler:
        End Get
    End Property

    Public Property WallConductivityConstantData(ByVal Index As Integer) As Single
        Get
            ' No bounds check is made here or in the setter, and nothing traps errors, so an
            ' invalid Index raises to the caller.
            WallConductivityConstantData = mvarWallConductivityConstantData(Index)
        End Get
        Set(ByVal Value As Single)
            mvarWallConductivityConstantData(Index) = Value
        End Set
    End Property

    Public Property WallThickness() As Single
        Get
            WallThickness = mvarWallThickness
        End Get
        Set(ByVal Value As Single)
            ' Wavespeed is recomputed only when the value changes and its units exist. Setting the
            ' thickness before its units therefore defers the update until WallThicknessUnits is
            ' set.
            If mvarWallThickness <> Value Then
                mvarWallThickness = Value

                If UnitsExist(mvarWallThicknessUnits) = True Then
                    Call UpdateWavespeed()
                End If
            End If
        End Set
    End Property

    Public Property WallThicknessUnits() As String
        Get
            WallThicknessUnits = mvarWallThicknessUnits
        End Get
        Set(ByVal Value As String)
            If mvarWallThicknessUnits <> Value Then
                ' A change of units triggers the recompute that an earlier value change may have
                ' skipped. The new units are stored even when UnitsExist rejects them.
                mvarWallThicknessUnits = Value

                If UnitsExist(mvarWallThicknessUnits) = True Then
                    Call UpdateWavespeed()
                End If
            End If
        End Set
    End Property

    Public Property ModulusElasticity() As Single
        Get
            ModulusElasticity = mvarModulusElasticity
        End Get
        Set(ByVal Value As Single)
            ' Follows the same rule as WallThickness: a change recomputes wavespeed only once the
            ' modulus units exist.
            If mvarModulusElasticity <> Value Then
                mvarModulusElasticity = Value

                If UnitsExist(mvarModulusElasticityUnits) = True Then
                    Call UpdateWavespeed()
                End If
            End If
        End Set
    End Property

    Public Property ModulusElasticityUnits() As String
        Get
            ModulusElasticityUnits = mvarModulusElasticityUnits
        End Get
        Set(ByVal Value As String)
            If mvarModulusElasticityUnits <> Value Then
                ' Changing the modulus units completes a wavespeed update that the value setter
                ' deferred for lack of units.
                mvarModulusElasticityUnits = Value

                If UnitsExist(mvarModulusElasticityUnits) = True Then
                    Call UpdateWavespeed()
                End If
            End If
        End Set
    End Property

    Public Property PoissonRatio() As Single
        Get
            PoissonRatio = mvarPoissonRatio
        End Get
        Set(ByVal Value As Single)
            ' Changes to the Poisson ratio and to the restraint recompute wavespeed without any
            ' units check.
            If mvarPoissonRatio <> Value Then
                mvarPoissonRatio = Value
                Call UpdateWavespeed()
            End If
        End Set
    End Property

    Public Property RestraintType() As Integer
        Get
            RestraintType = mvarRestraintType
        End Get
        Set(ByVal Value As Integer)
            If mvarRestraintType <> Value Then
                mvarRestraintType = Value
                Call UpdateWavespeed()
            End If
        End Set
    End Property

    Public Property RestraintValue() As Single
        Get
            RestraintValue = mvarRestraintValue
        End Get
        Set(ByVal Value As Single)
            If mvarRestraintValue <> Value Then
                mvarRestraintValue = Value
                Call UpdateWavespeed()
            End If
        End Set
    End Property

    Public Property Wavespeed() As Single
        Get
            Wavespeed = mvarWavespeed
        End Get
        Set(ByVal Value As Single)
            ' A changed wavespeed or wavespeed unit recomputes impedance. Neither setter validates
            ' the units.
            If mvarWavespeed <> Value Then
                mvarWavespeed = Value
                Call UpdateImpedance()
            End If
        End Set
    End Property

    Public Property WavespeedUnits() As String
        Get
            WavespeedUnits = mvarWavespeedUnits
        End Get
        Set(ByVal Value As String)
            If mvarWavespeedUnits <> Value Then
                mvarWavespeedUnits = Value
                Call UpdateImpedance()
            End If
        End Set
    End Property

    Public Property WallConductivityIndex(ByVal Index As Integer) As Integer
        Get
            ' Stored and returned as given, without bounds checks.
            WallConductivityIndex = mvarWallConductivityIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarWallConductivityIndex(Index) = Value
        End Set
    End Property

    Public Property AmbientTemperature() As Single
        Get
            AmbientTemperature = mvarAmbientTemperature
        End Get
        Set(ByVal Value As Single)

            ' Any assignment first switches the isothermal temperature off with -1. It is restored
            ' to the converted ambient temperature only under model 1 and only when the units
            ' exist.
            mvarAmbientTemperature = Value

            mvarIsothermalTemperatureDegR = -1 'turn off the isothermal temperature if one of the inputs changes
            'Fix trouble if not ambienttemperatureunits not defined yet
            If UnitsExist(mvarAmbientTemperatureUnits) = True Then
                ' Value and units may be set in either order. Whichever setter runs last with
                ' known units refreshes mvarAmbientTemperatureDegR, and until then it keeps its
                ' previous value.
                mvarAmbientTemperatureDegR = ConvertTemperature(mvarAmbientTemperature, mvarAmbientTemperatureUnits, "")
                If mvarHeatTransferModel = 1 Then mvarIsothermalTemperatureDegR = mvarAmbientTemperatureDegR
            End If
        End Set
    End Property

    Public Property AmbientTemperatureUnits() As String
        Get
            AmbientTemperatureUnits = mvarAmbientTemperatureUnits
        End Get
        Set(ByVal Value As String)

            ' Same sequence as the value setter, applied unconditionally even when the units are
            ' unchanged.
            mvarAmbientTemperatureUnits = Value
            mvarIsothermalTemperatureDegR = -1 'turn off the isothermal temperature if one of the inputs changes
            If UnitsExist(mvarAmbientTemperatureUnits) = True Then
                mvarAmbientTemperatureDegR = ConvertTemperature(mvarAmbientTemperature, mvarAmbientTemperatureUnits, "")
                If mvarHeatTransferModel = 1 Then mvarIsothermalTemperatureDegR = mvarAmbientTemperatureDegR
            End If
        End Set
    End Property

    Public Property HeatTransferModel() As Integer
        Get
            HeatTransferModel = mvarHeatTransferModel
        End Get
        Set(ByVal Value As Integer)

            ' Switching to model 1 copies the converted ambient temperature into the isothermal
            ' temperature, while any other model or unknown units turn it off with -1. This setter
            ' does not recompute the values derived in U, U_Units and HeatFluxWithConvection, so
            ' the model has to be set before those for them to take effect.
            mvarHeatTransferModel = Value
            If mvarHeatTransferModel = 1 And UnitsExist(mvarAmbientTemperatureUnits) = True Then
                mvarIsothermalTemperatureDegR = ConvertTemperature(mvarAmbientTemperature, mvarAmbientTemperatureUnits, "")
            Else
                mvarIsothermalTemperatureDegR = -1
            End If
        End Set
    End Property

    Public Property HeatFluxWithConvection() As Single
        Get
            HeatFluxWithConvection = mvarHeatFluxWithConvection
        End Get
        Set(ByVal Value As Single)
            ' The derived flux is reset to 0 and recomputed only under model 5 with known units,
            ' so under any other model it stays 0.
            mvarHeatFluxWithConvection = Value
            mvarPipeHeatFluxWithConvection = 0

            If UnitsExist(mvarHeatFluxWithConvectionUnits) = True Then
                Select Case HeatTransferModel

                    Case 5
                        ' Unlike the model 3 flux derived from U, this result is also multiplied
                        ' by 3600.
                        mvarPipeHeatFluxWithConvection = mvarHeatFluxWithConvection * Convert_To_Btu_p_s_ft2(mvarHeatFluxWithConvectionUnits) * 3600 'constant if given
                End Select
            End If
        End Set
    End Property

    Public Property HeatFluxWithConvectionUnits() As String
        Get
            HeatFluxWithConvectionUnits = mvarHeatFluxWithConvectionUnits
        End Get
        Set(ByVal Value As String)

            ' Runs the same recomputation as the value setter, so the value and its units can
            ' arrive in either order.
            mvarHeatFluxWithConvectionUnits = Value

            mvarPipeHeatFluxWithConvection = 0

            If UnitsExist(mvarHeatFluxWithConvectionUnits) = True Then
                Select Case HeatTransferModel

                    Case 5
                        mvarPipeHeatFluxWithConvection = mvarHeatFluxWithConvection * Convert_To_Btu_p_s_ft2(mvarHeatFluxWithConvectionUnits) * 3600 'constant if given
                End Select
            End If
        End Set
    End Property

    '******************************************************************************
    ' Same as above OutputVariables Coefficients (scratch values)
    ' Pressure and Temperature
    '******************************************************************************
    
    'Input vars
    'Output vars
    'no coefficient offset

    'Get or Set the static pressure at the beginning or end of the 1-D pipe
    '  Location(input) - 1 if inlet, 2 if outlet
    Public Property OutputPressureStatic(ByVal Location As Integer) As Double
        Get
            If EXE_Mode = True Then On Error GoTo ErrHandler

            ' Location 1 selects the inlet; any other value, including 0 or 3, selects the outlet.
            If Location = 1 Then
                OutputPressureStatic = mvarPipePressureInletStatic
            Else
                OutputPressureStatic = mvarPipePressureOutletStatic
            End If
            Exit Property
ErrHandler:
        End Get
        Set(ByVal value As Double)

            If EXE_Mode = True Then On Error GoTo ErrHandler

            If Location = 1 Then
                mvarPipePressureInletStatic = value
            Else
                mvarPipePressureOutletStatic = value
            End If
            Exit Property
ErrHandler:
        End Set
    End Property

    Public Property OutputTemperatureStatic(ByVal Location As Integer) As Double
        Get
            If EXE_Mode = True Then On Error GoTo ErrHandler

            ' Follows the same inlet-or-outlet rule as OutputPressureStatic.
            If Location = 1 Then
                OutputTemperatureStatic = mvarPipeTempInletStatic
            Else
                OutputTemperatureStatic = mvarPipeTempOutletStatic
            End If
            Exit Property
ErrHandler:
        End Get
        Set(ByVal Value As Double)
            If EXE_Mode = True Then On Error GoTo ErrHandler

            If Location = 1 Then
                mvarPipeTempInletStatic = Value
            Else
                mvarPipeTempOutletStatic = Value
            End If
            Exit Property
ErrHandler:
        End Set
    End Property

    Public Property U_Units() As String
        Get
            U_Units = mvarU_Units
        End Get
        Set(ByVal Value As String)
            Dim ConvFactor As Single

            mvarU_Units = Value

            ' All four derived values are reset to -1 first. Unknown units, or a model outside 2
            ' to 5, leave all of them at -1.
            mvarAmbientConvectionCoef = -1
            mvarInternalConvectionCoefUser = -1
            mvarPipeHeatFlux = -1
            mvarPipeHeatRate = -1

            If UnitsExist(mvarU_Units) = True Then


                Select Case HeatTransferModel

                    ' Models 2 and 5 multiply each applied convection resistance's coefficient by
                    ' one unit factor. The internal coefficient also requires a positive value, so
                    ' a zero leaves InternalConvectionCoefUser at -1. For example, a coefficient
                    ' of 2 with a factor of 3 gives 6.
                    Case 2, 5
                        ConvFactor = Convert_To_Btu_p_hr_ft2_R(mvarU_Units)


                        'Pipe internal convection coefficient
                        If mvarHTResistance(1).Applied And mvarHTResistance(1).ConvectionCoeff > 0.0# Then
                            mvarInternalConvectionCoefUser = ConvFactor * mvarHTResistance(1).ConvectionCoeff
                        End If

                        'Pipe external convection coefficient
                        If mvarHTResistance(6).Applied Then
                            mvarAmbientConvectionCoef = ConvFactor * mvarHTResistance(6).ConvectionCoeff
                        End If


                    ' Models 3 and 4 read the current U, so U must already hold its value. The U
                    ' setter repeats this same step when U changes later.
                    Case 3
                        '****** Use constant heat flux specified
                        mvarPipeHeatFlux = U * Convert_To_Btu_p_s_ft2(mvarU_Units) 'u is in the punits as per the line above


                    Case 4
                        '****** Use constant heat rate specified
                        mvarPipeHeatRate = U * Convert_To_Btu_p_s(mvarU_Units)

                End Select
            End If

        End Set
    End Property

    'Value type
	'------------
    Public Property U() As Single
        Get
            U = mvarU
        End Get
        Set(ByVal Value As Single)
            ' Only the flux and the rate are reset here. The convection coefficients derived in
            ' U_Units keep their earlier values.
            mvarU = Value
            mvarPipeHeatFlux = -1
            mvarPipeHeatRate = -1

            If UnitsExist(mvarU_Units) = True Then

                Select Case HeatTransferModel

                    Case 3
                        mvarPipeHeatFlux = U * Convert_To_Btu_p_s_ft2(mvarU_Units)

                    Case 4
                        mvarPipeHeatRate = U * Convert_To_Btu_p_s(mvarU_Units)

                End Select
            End If
        End Set
    End Property

    Public Property RoughnessDB() As String
        Get
            RoughnessDB = mvarRoughnessDB
        End Get
        Set(ByVal Value As String)
            mvarRoughnessDB = Value
            ' Setting the input name also overwrites the solver copy, with no change check and no
            ' RoughnessChange call.
            mvarSolverRoughnessDB = mvarRoughnessDB
        End Set
    End Property


    ''' <summary>
    ''' Same input-or-solver choice as RoughnessSelect, for the roughness database name.
    ''' </summary>
    Public ReadOnly Property RoughnessDBSelect(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolver) As String
        Get

            'Change initiated from user interface or solution values?
            Select Case diaChangeType

                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    RoughnessDBSelect = mvarRoughnessDB

                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    RoughnessDBSelect = mvarSolverRoughnessDB

            End Select


        End Get
    End Property

    'Value type
	'------------
    Public ReadOnly Property InternalConvectionCoefUser() As Single
        Get
            ' Holds -1 until U_Units derives a value under model 2 or 5.
            InternalConvectionCoefUser = mvarInternalConvectionCoefUser
        End Get
    End Property


    'SP-296: Internal insulation - Internal Duct dimensions reduced accounting for internal insulation.

    Public ReadOnly Property DuctWidthFeet(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolverReduced) As Double
        Get
            'Change initiated from user interface or solution values?
            Select Case diaChangeType
                ' diaInput returns the raw width. diaInputReduced computes the insulation-reduced
                ' width from it on every read, while diaSolverReduced, the default, returns a
                ' stored reduced solver value. Both reduced cases fall back to the unreduced width
                ' when no internal insulation exists.
                Case diaChangeEnum.diaInput
                    DuctWidthFeet = mvarDuctWidthFeet

                Case diaChangeEnum.diaInputReduced

                    If InternalInsulationExists Then
                        DuctWidthFeet = ReducedDuctDimensionForInternalInsulation(mvarDuctWidthFeet, False)
                    Else
                        DuctWidthFeet = mvarDuctWidthFeet
                    End If

                Case diaChangeEnum.diaSolver
                    DuctWidthFeet = mvarSolverDuctWidthFeet

                Case diaChangeEnum.diaSolverReduced
                    If InternalInsulationExists Then
                        DuctWidthFeet = mvarSolverDuctWidthFeetReduced
                    Else
                        DuctWidthFeet = mvarSolverDuctWidthFeet
                    End If
            End Select

        End Get
    End Property

    ''' <summary>
    ''' Makes the same four-way choice as DuctWidthFeet, for height, with diaSolverReduced as the
    ''' default.
    ''' </summary>
    Public ReadOnly Property DuctHeightFeet(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolverReduced) As Double
        Get
            'Change initiated from user interface or solution values?
            Select Case diaChangeType
                Case diaChangeEnum.diaInput
                    DuctHeightFeet = mvarDuctHeightFeet

                Case diaChangeEnum.diaInputReduced

                    If InternalInsulationExists Then
                        DuctHeightFeet = ReducedDuctDimensionForInternalInsulation(mvarDuctHeightFeet, False)
                    Else
                        DuctHeightFeet = mvarDuctHeightFeet
                    End If

                Case diaChangeEnum.diaSolver
                    DuctHeightFeet = mvarSolverDuctHeightFeet

                Case diaChangeEnum.diaSolverReduced
                    If InternalInsulationExists Then
                        DuctHeightFeet = mvarSolverDuctHeightFeetReduced
                    Else
                        DuctHeightFeet = mvarSolverDuctHeightFeet
                    End If
            End Select

        End Get
    End Property

    Public Property SP_X(ByVal Index As Integer) As Single
        Get
            ' No bounds check is made; index validity is left to the caller, as it is for SP_Y.
            SP_X = mvarSP_X(Index)
        End Get

        Set(ByVal Value As Single)
            mvarSP_X(Index) = Value
        End Set
    End Property

    Public Property SP_Y(ByVal Index As Integer) As Single
        Get
            SP_Y = mvarSP_Y(Index)
        End Get

        Set(ByVal Value As Single)
            mvarSP_Y(Index) = Value
        End Set
    End Property

    Public ReadOnly Property HToP() As Single
        Get
            HToP = mvarHToP
        End Get
    End Property

    Public Property vp(Optional ByVal Location As Integer = 1) As Single

        Get
            If EXE_Mode = True Then On Error GoTo ErrHandler

            ' Location defaults to 1, the inlet; any other value reads or writes the outlet value.
            If Location = 1 Then
                vp = mvarvpInlet
            Else
                vp = mvarvpOutlet
            End If

            Exit Property
ErrHandler:
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode = True Then On Error GoTo ErrHandler

            If Location = 1 Then
                mvarvpInlet = Value
            Else
                mvarvpOutlet = Value
            End If

            Exit Property
ErrHandler:
        End Set
    End Property

End Class
