' Holds the state shared by every junction kind: identity, display settings, elevations, initial
' conditions, cost and design-alert arrays, solver output, leg and pipe connectivity, and
' transient events and messages. Kind-specific data is reached through GetJctTypeVerNum and
' JctUsesGeneralConstraints, which pick an object by the JctType code or defer to the late-bound
' mvarInternalType. Position, label offset and lock state are read and written through mGoJunction
' and its Image and RENVEVIALabel parts rather than through plain fields. Most indexed properties
' use 1-based arrays and return the type's default for an out-of-range index instead of raising.
' Cost slot 0 holds a total derived from the other slots.
#Region " Imports "
Imports System.Windows.Forms
Imports Northwoods.Go
Imports DevExpress

#End Region
Partial Friend Class CJctCommon
#Region " Variables "

    ''' <summary>
    ''' Diagram junction exposed only through VRObject. It is separate from mGoJunction, which backs
    ''' the position, label and lock properties.
    ''' </summary>
    Private _VRObject As RENVEVIADiagramJunction
	''' <summary>
	''' Numeric junction-kind code. The same codes select the kind object in GetJctTypeVerNum, and
	''' codes 7 and 27 get exactly three pipe slots in PipeIndex and PipeIndexSigned.
	''' </summary>
	Public JctType As Integer

	Private mvarNumber As Integer 'local copy
	Public JctDataAppNum As Integer 'local copy
    Public JctDataVersion As Integer
	Private mvarName As String 'local copy
	Private mvarTempNumPipes As Integer 'local copy
	''' <summary>
	''' Signed pipe numbers per connection slot. PipeIndexSigned copies the sign of the entry at the
	''' same slot onto the stored pipe index.
	''' </summary>
	Private mvarPipeNumber() As Integer 'local copy
    Private mvarImageSize As Single 'local copy
	Public IconRotation As Integer 'local copy
	Public IconIndex As Integer
	Public Defined As Boolean 'local copy
	Private mvarElevation As Single 'local copy
	Private mvarElevationOut As Single 'local copy
	Private mvarElevationUnits As String 'local copy
	Public SecondElevationUsed As Integer 'local copy
	Public XActual As Single
	Public YActual As Single
	Public ZActual As Single
	Public ActualXYZUnits As String
	Public DesignFactor As Single
	Private mvarInitialPressureType As Integer 'local copy
	Private mvarInitialPressure As Double 'local copy
	Private mvarInitialPressureUnits As String 'local copy
	Private mvarInitialTemperature As Double 'local copy
	Private mvarInitialTemperatureUnits As String 'local copy
	Public NumInitialConcentrations As Integer 'local copy
	Public CustomName As String 'local copy
	Public RawDataFileName As String 'local copy
	Private mvarSpecialCondition As Integer 'local copy
	Private mvarModelStatus As Integer 'local copy
	Public JctClosedBy As String 'local copy
	Public WorkspaceID As Integer 'local copy
	''' <summary>
	''' Label offset from the junction center, read by AbsoluteLabelX_VR. An X value at or below
	''' -999990 makes that property ignore the offset.
	''' </summary>
	Public VRLabelX As Single
	Public VRLabelY As Single
	Public ShowNameNum As Integer 'local copy
	Public ShowOnWorkspace As Integer 'local copy
	Public ShowInModelData As Integer 'local copy
	Public ShowInOutput As Integer 'local copy
	Public ShowOnVR As Integer 'local copy
	Private mvarNotes As String 'local copy
	Public TransientOutput As Integer 'local copy
	Public StartRecord As Integer 'local copy
	Public WSLabelDefaultLocation As Boolean 'local copy

	Private mvarNumCostDBsUsed As Integer
	Private mvarCostDBDesc() As String
	Private mvarNumEnergyCostDBsUsed As Integer
	Private mvarEnergyCostDBDesc() As String
	Private mvarNumCostMults As Integer
	Private mvarCostMultUnits As String
	Private mvarCostMultType() As GlobalMod.optobjCostTypeEnum
	Private mvarCostMultValue() As Single
	Private mvarNumMaxCostGps As Integer
	Private mvarMaxCostGroupType() As GlobalMod.optobjCostTypeEnum
	Private mvarMaxCostGroupName() As String
	Public NumService As Integer
	Public ServiceUnits As String
	Public ServiceStart As Single
	Public ServiceEnd As Single
	Public ZeroCostIfOptIsInitial As Integer
	Public NumDesignAlerts As Integer
	''' <summary>
	''' Parallel design-alert arrays read and written through the indexed DesignAlert properties,
	''' which pass the index straight to the array.
	''' </summary>
	Private mvarDesignAlertSetID() As Integer
	Private mvarDesignAlertVersion() As Integer
	Private mvarDesignAlertObjType() As Integer

	Private mvarJctIndex As Integer
	Public JctTypeIndex As Integer
	Public Selected As Boolean
	Public ImageIndex As Integer
	Public VRIndex As Integer
	Public WSLabelIndex As Integer
	Public FirstNameLine As String
	Public SecondNameLine As String
	Public ScenarioName As String
	Private mvarJctElevation As Single
	Private mvarJctElevationOut As Single
	Private mvarSolutionStatus As Integer
	Private mvarMaxNumPipes As Integer
	Private mvarAbsoluteLabelX As Single
	Private mvarAbsoluteLabelY As Single
	Public SourceJctNumber As Integer
	Public CustomJctStatusFlag As GlobalMod.customjctstatusEnum
	Public JctDoneStatus As Integer
	Public OutputGridRow As Integer
	Public OutputTransGridStartRow As Integer
	Public OutputSumTransGridStartRow As Integer

	''' <summary>
	''' Count for the 1-based mvarCostType, mvarCostTypeAmount and mvarCostTypeDBDesc arrays. Slot 0
	''' of the amount array holds the total kept by the CostTypeAmount setter, not an entry of its
	''' own.
	''' </summary>
	Private mvarNumCostTypeAmounts As Integer
	Private mvarCostType() As Integer
	Private mvarCostTypeAmount() As Double
	''' <summary>
	''' Each entry is a tab-separated list of descriptions with no repeats, built by the
	''' CostTypeDBDesc setter.
	''' </summary>
	Private mvarCostTypeDBDesc() As String
	''' <summary>
	''' Indexed by constraint number and then parameter number. It is reached only through
	''' ContinousConstraintStatus, and only when the internal type reports constraints.
	''' </summary>
	Private mvarContinousConstraintStatus(,) As Integer
	Private mvarMaxNumConstParams As Integer
	Public NumDiscreteCostInfo As Integer
	Private mvarDiscreteCostType() As Integer
	Private mvarDiscreteCostAmount() As Double
	Private mvarDiscreteCostSize() As Double
	Private mvarDiscreteCostDBDesc() As String
	Private mvarDiscreteCostTable() As String
	Private mvarNumCostItems As Integer
	Private mvarCostItem() As CCostItem
	Public CostNeeded As Boolean
	Public CostDataAvailable As Boolean
	Public KbaseComponentType As Integer
	Public IsKBaseJct As Boolean
	Private mvarNumKBaseCosts As Integer
	Private mvarKBaseCostIndex() As Integer

	Public OutputPressureStag As Double
	Public OutputPressureStatic As Double
	Public OutputTemperatureStag As Double
	Public OutputTemperatureStatic As Double
	Public OutputEnthalpyStag As Double
	Public OutputRg As Double
	Public PipeAreaForLossSqFt As Single
	Public JctEqnNumber As Integer
	Private mvarCdASolver As Double
	Private mvarOutputConc() As Double
	Private mvarOutputConcSave() As Double
	Private mvarNumConcentrations As Integer
	Public IsDynamicMixture As Boolean
	Public FlowJct As Double
	Public OutputMassFlowAcc As Double
	Public OutputVolFlowAcc As Double
	Public OutputMassFlowThruAcc As Double
	Public OutputVolFlowThruAcc As Double
	Public FluidIndex As Integer
	Public FluidGroup As Integer
	Public FluidPipeIndex As Integer
	Public OldOutputPressureStag As Double
	Private mvarRecentOutputTemperatureStag As Double
	Private mvarRecentOutputPressureStag As Double
	''' <summary>
	''' 1-based pipe index per connection slot. The PipeIndex setter sizes it when called with index
	''' 0.
	''' </summary>
	Private mvarPipeIndex() As Integer
	Private mvarNumLegsAtJct As Integer
	''' <summary>
	''' 1-based leg list. LegsAtJctSigned keeps the sign of each entry and LegsAtJct drops it.
	''' </summary>
	Private mvarLegsAtJct() As Integer
	Public NumClosedLegsAtJct As Integer
	Public JctInWhichLeg As Integer
	Public LegPositionIndex As Integer

	Private mvarNumPropDefs As Integer
	Private mvarPropDefString() As String
	Private mvarPropDefStatus() As Integer

#End Region
#Region " CAFTObjectCommon Item Common "
	''' <summary>
	''' Late-bound object for the active junction kind. JctTypeVerNum, JctHasConstraints and
	''' NumConstraints are resolved on it at run time, so an object without those members raises
	''' when they are read.
	''' </summary>
	Private mvarInternalType As Object
	Private mvarAreaChange As CJctAreaChange
	Private mvarBranch As CJctBranch
	Private mvarCheckValve As CJctCheckValve
	Private mvarControlValve As CJctControlValve
	Private mvarDeadEnd As CJctDeadEnd
	Private mvarElbow As CJctElbow
	Private mvarFlowKnown As CJctFlowKnown
	Private mvarGenComp As CJctGenComp
	Private mvarHeatExch As CJctHeatExch
	Private mvarOrifice As CJctOrifice
	Private mvarPressureKnown As CJctPressureKnown
	Private mvarPump As CJctPump
	Private mvarReliefValve As CJctReliefValve
	Private mvarScreen As CJctScreen
	Private mvarSeparator As CJctSeparator
	Private mvarSpray As CJctSpray
	Private mvarTank As CJctTank
	Private mvarTeeWye As CJctTeeWye
	Private mvarThreeWayValve As CJctThreeWayValve
	Private mvarValve As CJctValve
	Private mvarVenturi As CJctVenturi

	''' <summary>
	''' Maps a junction-kind code to that kind's version number. Code 0 reads the current
	''' mvarInternalType and any unlisted code yields 0; for example, 17 reads JPump.JctTypeVerNum
	''' and 99 returns 0.
	''' </summary>
	Public ReadOnly Property GetJctTypeVerNum(ByVal LocalJctType As Integer) As Integer
		Get
			Select Case LocalJctType
				Case 0
					GetJctTypeVerNum = mvarInternalType.JctTypeVerNum
				Case 5
					GetJctTypeVerNum = JAreaChange.JctTypeVerNum
				Case 1
					GetJctTypeVerNum = JBranch.JctTypeVerNum
				Case 10
					GetJctTypeVerNum = JCheckValve.JctTypeVerNum
				Case 9
					GetJctTypeVerNum = JControlValve.JctTypeVerNum
				Case 11
					GetJctTypeVerNum = JDeadEnd.JctTypeVerNum
				Case 6
					GetJctTypeVerNum = JElbow.JctTypeVerNum
				Case 3
					GetJctTypeVerNum = JFlowKnown.JctTypeVerNum
				Case 20
					GetJctTypeVerNum = JGenComp.JctTypeVerNum
				Case 15
					GetJctTypeVerNum = JHeatExch.JctTypeVerNum
				Case 12
					GetJctTypeVerNum = JOrifice.JctTypeVerNum
				Case 4
					GetJctTypeVerNum = JPresKnown.JctTypeVerNum
				Case 17
					GetJctTypeVerNum = JPump.JctTypeVerNum
				Case 21
					GetJctTypeVerNum = JReliefValve.JctTypeVerNum
				Case 2
					GetJctTypeVerNum = JTank.JctTypeVerNum
				Case 14
					GetJctTypeVerNum = JScreen.JctTypeVerNum
				Case 26
					GetJctTypeVerNum = JSeparator.JctTypeVerNum
				Case 16
					GetJctTypeVerNum = JSpray.JctTypeVerNum
				Case 7
					GetJctTypeVerNum = JTeeWye.JctTypeVerNum
				Case 27
					GetJctTypeVerNum = JThreeWayValve.JctTypeVerNum
				Case 8
					GetJctTypeVerNum = JValve.JctTypeVerNum
				Case 13
					GetJctTypeVerNum = JVenturi.JctTypeVerNum
				Case Else
					GetJctTypeVerNum = 0
			End Select
		End Get
	End Property

	''' <summary>
	''' Kinds 17 and 9 always report False, whatever their internal type says. Every other kind
	''' follows mvarInternalType.JctHasConstraints.
	''' </summary>
	Public ReadOnly Property JctUsesGeneralConstraints() As Boolean
		Get
			Dim UsesConstraints As Boolean = False
			Select Case JctType
				Case 17, 9
					UsesConstraints = False
				Case Else
					If mvarInternalType.JctHasConstraints Then
						UsesConstraints = True
					End If
			End Select
			JctUsesGeneralConstraints = UsesConstraints
		End Get
	End Property

#End Region
#Region " Basic "
    Public Property VRObject() As RENVEVIADiagramJunction
        Get
            VRObject = _VRObject
        End Get
        Set(ByVal Value As RENVEVIADiagramJunction)
            _VRObject = Value
        End Set
    End Property

    Public ReadOnly Property GoJunction() As RENVEVIADiagramJunction
        Get
            GoJunction = mGoJunction
        End Get
    End Property

    ''' <summary>
    ''' Locked is the inverse of the image's Movable flag. Setting it also pins or frees the label,
    ''' but the getter looks only at the image.
    ''' </summary>
    Public Property Locked() As Boolean
        Get
            Return Not mGoJunction.Image.Movable
        End Get
        Set(ByVal Value As Boolean)
            mGoJunction.Image.Movable = Not Value
            mGoJunction.RENVEVIALabel.Movable = Not Value
        End Set
    End Property

    ''' <summary>
    ''' Label position as an offset from the image's left edge; for example, a label at 130 with the
    ''' image at 100 reads 30.
    ''' </summary>
    Public Property LabelX() As Single
        Get
            Return GoJunction.RENVEVIALabel.Left - GoJunction.Image.Left
        End Get
        Set(ByVal Value As Single)
            ' The center is captured before the label moves and written back when the junction has
            ' no view. The center therefore keeps its prior value after the label move, apart from
            ' the clamp to zero in the CenterX and CenterY setters.
            Dim Temp1, Temp2 As Single
            Temp1 = CenterX
            Temp2 = CenterY
            GoJunction.RENVEVIALabel.Left = GoJunction.Image.Left + Value
            If mGoJunction.View Is Nothing Then
                CenterX = Temp1
                CenterY = Temp2
            End If
        End Set
    End Property

    Public Property LabelY() As Single
        Get
            Return GoJunction.RENVEVIALabel.Top - GoJunction.Image.Top
        End Get
        Set(ByVal Value As Single)
            ' Same save-and-restore of the center as LabelX, applied to the vertical offset.
            Dim Temp1, Temp2 As Single
            Temp1 = CenterX
            Temp2 = CenterY
            GoJunction.RENVEVIALabel.Top = GoJunction.Image.Top + Value
            If mGoJunction.View Is Nothing Then
                CenterX = Temp1
                CenterY = Temp2
            End If
        End Set
    End Property
    Public Property WSLabelColor As System.Drawing.Color ''' drawing settings for the Workspace model data display

    Public Property WSLabelFont As System.Drawing.Font
    Public Property WSLabelFontItalic As Integer
    Public Property WSLabelFontBold As Integer
    Public Property WSLabelFontSize As Single
    Public Property WSLabelFontname As String

    ''' <summary>
    ''' As the Default property, it is what obj(i) reads and writes. There is no bounds check, so
    ''' the index must lie within the array.
    ''' </summary>
    Default Public Property DesignAlertSetID(ByVal Index As Integer) As Integer
        Get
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

    Public Property DesignAlertObjType(ByVal Index As Integer) As Integer
        Get
            DesignAlertObjType = mvarDesignAlertObjType(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarDesignAlertObjType(Index) = Value
        End Set
    End Property

    Public Property LabelText() As String
        Get
            LabelText = GoJunction.RENVEVIALabel.Text
        End Get
        Set(ByVal Value As String)
            GoJunction.RENVEVIALabel.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Negative values are clamped to 0 before the center is rebuilt, keeping the junction in
    ''' non-negative coordinates. The Y part is copied unchanged.
    ''' </summary>
    Public Property CenterX() As Single
        Get
            Return mGoJunction.Center.X
        End Get
        Set(ByVal Value As Single)
            If Value < 0 Then
                Value = 0
            End If
            mGoJunction.Center = New System.Drawing.PointF(Value, mGoJunction.Center.Y)
        End Set
    End Property

    Public Property CenterY() As Single
        Get
            Return mGoJunction.Center.Y
        End Get
        Set(ByVal Value As Single)
            If Value < 0 Then
                Value = 0
            End If
            mGoJunction.Center = New System.Drawing.PointF(mGoJunction.Center.X, Value)
        End Set
    End Property

    ''' <summary>
    ''' Adds the label offset to the center unless VRLabelX is at or below -999990. For example,
    ''' VRLabelX 15 and CenterX 100 give 115, while VRLabelX -999999 gives 100.
    ''' </summary>
    Public ReadOnly Property AbsoluteLabelX_VR() As Single
        Get
            If VRLabelX > -999990 Then
                AbsoluteLabelX_VR = VRLabelX + CenterX
            Else
                AbsoluteLabelX_VR = CenterX
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the ratio of a color preference entry to the MatrixInfo entry at the same index. The
    ''' static dd is a counter that persists across calls on this instance. It starts at zero and
    ''' grows with each call for settings 1 to 3, and a negative or other setting resets it. A
    ''' nonzero counter multiplies the ratio: two calls with 2 return ratio×1 and then ratio×2, and
    ''' a later -2 returns the plain ratio again.
    ''' </summary>
    Public Function CheckAndSetIconColors(ByRef RGBSetting As Short) As Double
        Static dd As Integer
        Dim ColorRatio As Double
        Select Case RGBSetting
            Case 1, 2, 3
                dd += 1
                ' Positive settings 1 to 3 pick the preference and matrix entry directly. Negative
                ' settings pick the same entries by absolute value, and any other setting falls
                ' back to entry 1.
                ColorRatio = COMPDATA.WorkspacePref.ColorRGB(RGBSetting) / SolveMod.MatLibTest.MatrixInfo(RGBSetting)
            Case -3, -2, -1
                dd = 0
                ColorRatio = COMPDATA.WorkspacePref.ColorRGB(Math.Abs(RGBSetting)) / SolveMod.MatLibTest.MatrixInfo(Math.Abs(RGBSetting))
            Case Else
                dd = 0
                ColorRatio = COMPDATA.WorkspacePref.ColorRGB(1) / SolveMod.MatLibTest.MatrixInfo(1)
        End Select
        ' The debug line is written only under the gendebugMatLib flag, and it records the exact
        ' value being returned.
        If dd = 0 Then
            If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugMatLib Then
                CommonFiles.WriteDebugLineToFile("CheckAndSetIconColors = " & CStr(ColorRatio), 0, "", 1, 0, False)
            End If
            CheckAndSetIconColors = ColorRatio
        Else
            If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugMatLib Then
                CommonFiles.WriteDebugLineToFile("CheckAndSetIconColors = " & CStr(ColorRatio * dd), 0, "", 1, 0, False)
            End If
            CheckAndSetIconColors = ColorRatio * dd
        End If
    End Function

#End Region
#Region " Pipes and Legs "
    Public ReadOnly Property NumLegsAtJct() As Integer
        Get
            NumLegsAtJct = mvarNumLegsAtJct
        End Get
    End Property

    ''' <summary>
    ''' Open legs are all legs minus the closed count; for example, 4 legs with 1 closed give 3.
    ''' </summary>
    Public ReadOnly Property NumOpenLegsAtJct() As Integer
        Get
            NumOpenLegsAtJct = mvarNumLegsAtJct - NumClosedLegsAtJct
        End Get
    End Property

    ''' <summary>
    ''' Returns the leg with its sign dropped. An index outside 1..mvarNumLegsAtJct leaves the
    ''' result at 0.
    ''' </summary>
    Public ReadOnly Property LegsAtJct(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumLegsAtJct Then
                LegsAtJct = Math.Abs(mvarLegsAtJct(Index))
            End If
        End Get
    End Property

    Public ReadOnly Property LegsAtJctSigned(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumLegsAtJct Then
                LegsAtJctSigned = mvarLegsAtJct(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Kinds 7 and 27 always use slots 1 to 3, and other kinds use slots up to mvarNumberOfPipes.
    ''' Any other index reads 0.
    ''' </summary>
    Public Property PipeIndex(ByVal Index As Integer) As Integer
        Get
            PipeIndex = 0
            If JctType = 7 Or JctType = 27 Then
                If Index > 0 And Index <= 3 Then
                    PipeIndex = mvarPipeIndex(Index)
                End If
            ElseIf Index > 0 And Index <= mvarNumberOfPipes Then
                PipeIndex = mvarPipeIndex(Index)
            End If
        End Get
        Set(ByVal Value As Integer)
            ' Index 0 acts as a reset and ignores Value. It reallocates the array without
            ' Preserve, clearing every stored index, with 3 slots for kinds 7 and 27 and
            ' mvarMaxNumPipes slots otherwise. Call it before filling slots.
            If Index = 0 Then
                If JctType = 7 Or JctType = 27 Then
                    ReDim mvarPipeIndex(3)
                Else
                    ReDim mvarPipeIndex(mvarMaxNumPipes)
                End If
            ElseIf JctType = 7 Or JctType = 27 Then
                If Index > 0 And Index <= 3 Then
                    mvarPipeIndex(Index) = Value
                End If
            ElseIf Index > 0 And Index <= mvarNumberOfPipes Then
                mvarPipeIndex(Index) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gives a positive stored index the sign of mvarPipeNumber at the same slot. For example,
    ''' index 5 with pipe number -14 returns -5. A zero or out-of-range slot returns 0.
    ''' </summary>
    Public ReadOnly Property PipeIndexSigned(ByVal Index As Integer) As Integer
        Get
            Dim SignedIndex As Integer = 0
            If JctType = 7 Or JctType = 27 Then
                If Index > 0 And Index <= 3 Then
                    SignedIndex = mvarPipeIndex(Index)
                End If
            ElseIf Index > 0 And Index <= mvarNumberOfPipes Then
                SignedIndex = mvarPipeIndex(Index)
            End If
            If SignedIndex > 0 Then
                SignedIndex = Math.Sign(mvarPipeNumber(Index)) * SignedIndex
            End If
            PipeIndexSigned = SignedIndex
        End Get
    End Property

#End Region
#Region " Cost "
    ''' <summary>
    ''' Returns Nothing for an index outside 1..mvarNumCostDBsUsed instead of raising.
    ''' </summary>
    Public ReadOnly Property CostDBDesc(ByVal Index As Integer) As String
        Get
            If Index > 0 And Index <= mvarNumCostDBsUsed Then
                CostDBDesc = mvarCostDBDesc(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property EnergyCostDBDesc(ByVal Index As Integer) As String
        Get
            If Index > 0 And Index <= mvarNumEnergyCostDBsUsed Then
                EnergyCostDBDesc = mvarEnergyCostDBDesc(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Only slots 1..mvarNumCostItems are read or written. Outside that range the getter returns
    ''' Nothing and the setter does nothing. Errors are suppressed only when EXE_Mode is set.
    ''' </summary>
    Public Property CostItem(ByVal Index As Integer) As CCostItem
        Get
            If GlobalMod.EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumCostItems Then
                CostItem = mvarCostItem(Index)
            End If
        End Get
        Set(ByVal Value As CCostItem)
            If GlobalMod.EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumCostItems Then
                mvarCostItem(Index) = Value
            End If
        End Set
    End Property

    Public Property CostMultUnits() As String
        Get
            CostMultUnits = mvarCostMultUnits
        End Get
        Set(ByVal Value As String)
            ' A value outside units family 22 is silently rejected and the old units are kept.
            If UNITS.IsUnitsInFamily(22, Value) Then
                mvarCostMultUnits = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter also accepts index 0, but the setter accepts only 1..mvarNumCostTypeAmounts.
    ''' </summary>
    Public Property CostType(ByVal Index As Integer) As Integer
        Get
            If GlobalMod.EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index <= mvarNumCostTypeAmounts Then
                CostType = mvarCostType(Index)
            End If
        End Get
        Set(ByVal Value As Integer)
            If GlobalMod.EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumCostTypeAmounts Then
                mvarCostType(Index) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading index 0 returns the total. The setter refuses index 0 because that slot is derived.
    ''' </summary>
    Public Property CostTypeAmount(ByVal Index As Integer) As Double
        Get
            If GlobalMod.EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index <= mvarNumCostTypeAmounts Then
                CostTypeAmount = mvarCostTypeAmount(Index)
            End If
        End Get
        Set(ByVal Value As Double)
            If GlobalMod.EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumCostTypeAmounts Then
                mvarCostTypeAmount(Index) = Value
            End If
            ' The total is rebuilt on every set, even for a rejected index. Only amounts above
            ' GetSpecialOutputFlags(0, True) count toward it. For example, amounts 100, 50 and one
            ' at or below that value give a total of 150.
            mvarCostTypeAmount(0) = 0
            Dim i As Integer
            For i = 1 To mvarNumCostTypeAmounts
                If mvarCostTypeAmount(i) > COMMON.GetSpecialOutputFlags(0, True) Then
                    mvarCostTypeAmount(0) = mvarCostTypeAmount(0) + mvarCostTypeAmount(i)
                End If
            Next i
        End Set
    End Property

    ''' <summary>
    ''' The getter shows the stored tab-separated list with ", " between items.
    ''' </summary>
    Public Property CostTypeDBDesc(ByVal Index As Integer) As String
        Get
            If GlobalMod.EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index <= mvarNumCostTypeAmounts Then
                CostTypeDBDesc = CommonStrings.ReplaceStringWithString(mvarCostTypeDBDesc(Index), vbTab, ", ", False)
            End If
        End Get
        Set(ByVal Value As String)
            If GlobalMod.EXE_Mode Then On Error Resume Next
            Dim DescItem As String
            Dim DescItemLength As Integer
            If Index > 0 And Index <= mvarNumCostTypeAmounts Then
                Dim Found As Boolean
                Dim StartPos As Integer = 0
                Dim DescLength As Integer = Len(mvarCostTypeDBDesc(Index))
                Found = False
                ' Scans the stored items until one equals Value or StartPos reaches the text
                ' length. The loop therefore depends on GetStringData moving StartPos past each
                ' item.
                Do While Not Found And StartPos < DescLength
                    READMOD.GetStringData(mvarCostTypeDBDesc(Index), StartPos, GlobalMod.sepTypeEnum.sepTab, DescItem, DescItemLength, True)
                    If DescItem = Value Then
                        Found = True
                    End If
                Loop
                ' Value is appended only if absent, so descriptions never repeat. For example,
                ' "A<tab>B" plus "C" becomes "A<tab>B<tab>C", while plus "B" it stays unchanged;
                ' an empty entry simply becomes Value.
                If Not Found Then
                    If DescLength = 0 Then
                        mvarCostTypeDBDesc(Index) = Value
                    Else
                        mvarCostTypeDBDesc(Index) = mvarCostTypeDBDesc(Index) & vbTab & Value
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the amount of the first slot whose cost type matches, converted to Single, or 0 when
    ''' no slot matches.
    ''' </summary>
    Public ReadOnly Property GetCostForType(ByVal LocalCostType As GlobalMod.optobjCostTypeEnum) As Single
        Get
            If GlobalMod.EXE_Mode Then On Error Resume Next
            Dim i As Integer
            Dim CostValue As Single = 0
            For i = 1 To mvarNumCostTypeAmounts
                If mvarCostType(i) = LocalCostType Then
                    CostValue = CSng(mvarCostTypeAmount(i))
                    Exit For
                End If
            Next i
            If CostValue > COMMON.GetSpecialOutputFlags(0, True) Then
                GetCostForType = CostValue
            Else
                GetCostForType = CostValue
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes only when the internal type reports constraints and nConst lies in
    ''' 1..NumConstraints with a positive nParam. Otherwise the getter returns 0 and the setter does
    ''' nothing.
    ''' </summary>
    Public Property ContinousConstraintStatus(ByVal nConst As Integer, ByVal nParam As Integer) As Integer
        Get
            If GlobalMod.EXE_Mode Then On Error Resume Next
            With mvarInternalType
                If .JctHasConstraints Then
                    If nConst > 0 And nConst <= .NumConstraints And nParam > 0 Then
                        ContinousConstraintStatus = mvarContinousConstraintStatus(nConst, nParam)
                    End If
                End If
            End With
        End Get
        Set(ByVal Value As Integer)
            If GlobalMod.EXE_Mode Then On Error Resume Next
            With mvarInternalType
                If .JctHasConstraints Then
                    If nConst > 0 And nConst <= .NumConstraints And nParam > 0 Then
                        mvarContinousConstraintStatus(nConst, nParam) = Value
                    End If
                End If
            End With
        End Set
    End Property

#End Region
#Region " Repeats in each CJct file "
    Private _TransientJctNetFlow As Double 'local copy
    Public TransientJctPressure As Double
    Public Property TransientJctNetFlow() As Double
        Get
            TransientJctNetFlow = _TransientJctNetFlow
        End Get
        Set(ByVal Value As Double)
            _TransientJctNetFlow = Value
        End Set
    End Property

#End Region
#Region " Transient Data "

	Public TransientDataExtrapolated As Boolean

	Public TransEventFlag As Integer
	Public EventStartTime As Single
	Public StartIndex As Integer
	Public EventStartTimeOffset As Single



#End Region
#Region " Added to Solver "
	Public SpecialConditionSolver As Integer
	Public SpecialConditionForTimeStep As Integer 'bookkeeping mechanism to address in/out direct specials
    Public GSCDesignVariableDirty As Boolean 'track if the design variable changes during the solution; used when optional sys curve is turned on and flow changes such that the system curve moves (shifts on the pressure axis)
    Public GSCDesignVariableElevation As Boolean 'specifies is the design variable is an elevation (when True) or pressure related item (When False)
	Public IsGSCGoal As Boolean
	Public IsGSCVariable As Boolean

	Public PctDependentValues As Integer
	Public TransientSpecialCondition As Integer

	Public AbsoluteTime As Integer


	Public TransientData0 As CRawDataSet
	Public TransientData1 As CRawDataSet
	Public TransientData2 As CRawDataSet

	Public TransientExists As Boolean

	Public TimeLastEvent As Double
	Public JctHasEvents As Boolean

	Private mvarTransientMessages() As String
	Private mvarTransientMessageTime() As Single

	Public NumTransientMessages As Integer

	''' <summary>
	''' The event getters pass the index straight to their arrays, so callers must keep it within
	''' bounds.
	''' </summary>
	Public ReadOnly Property EventFirstLocation(ByVal Index As Integer) As Integer
		Get
			EventFirstLocation = mvarEventFirstLocation(Index)
		End Get
	End Property

	Public ReadOnly Property EventFirstObject(ByVal Index As Integer) As Integer
		Get
			EventFirstObject = mvarEventFirstObject(Index)
		End Get
	End Property

	Public ReadOnly Property EventFirstObjectIndex(ByVal Index As Integer) As Integer
		Get
			EventFirstObjectIndex = mvarEventFirstObjectIndex(Index)
		End Get
	End Property

	Public ReadOnly Property EventOperator(ByVal Index As Integer) As Integer
		Get
			EventOperator = mvarEventOperator(Index)
		End Get
	End Property

	Public ReadOnly Property EventParameter(ByVal Index As Integer) As Integer
		Get
			EventParameter = mvarEventParameter(Index)
		End Get
	End Property

	Public ReadOnly Property EventSecondLocation(ByVal Index As Integer) As Integer
		Get
			EventSecondLocation = mvarEventSecondLocation(Index)
		End Get
	End Property

	Public ReadOnly Property EventSecondObject(ByVal Index As Integer) As Integer
		Get
			EventSecondObject = mvarEventSecondObject(Index)
		End Get
	End Property

	Public ReadOnly Property EventSecondObjectIndex(ByVal Index As Integer) As Integer
		Get
			EventSecondObjectIndex = mvarEventSecondObjectIndex(Index)
		End Get
	End Property

	Public ReadOnly Property EventValueSolver(ByVal Index As Integer) As Single
		Get
			EventValueSolver = mvarEventValueSolver(Index)
		End Get
	End Property

	''' <summary>
	''' Any nonzero stored value reads as True.
	''' </summary>
	Public ReadOnly Property RepeatTransient(ByVal Index As Integer) As Boolean
		Get
			RepeatTransient = CBool(mvarRepeatTransient(Index))
		End Get
	End Property

	Public ReadOnly Property TransientMessages(ByVal Index As Integer) As String
		Get
			TransientMessages = mvarTransientMessages(Index)
		End Get
	End Property

	Public ReadOnly Property TransientMessageTime(ByVal Index As Integer) As Single
		Get
			TransientMessageTime = mvarTransientMessageTime(Index)
		End Get
	End Property


	''' <summary>
	''' When DoDataManipulationCaption is set and the junction is a transient what-if junction, a
	''' grid message is posted first. The message list is then checked for a repeat.
	''' </summary>
	Public Sub AddTransientMessage(ByVal str As String, ByVal Time As Single, ByVal DoDataManipulationCaption As Boolean)
		''' only add the new message if it does not already exist
		If DoDataManipulationCaption Then
			'DI_MAIN_108: >>  Added Event "%1"; Time = %2  Diagram ID %3
			Dim HoldString1, HoldString2, HoldString3 As String
			If GlobalMod.IsATransCalcWhatifJct(Me.Number) Then
				' A whole-number time is shown as "Last" rather than as a number; for example, 5.0
				' gives "Last" and 2.5 gives "2.5".
				If CInt(Time) = Time Then 'must do this to avoid display of actual time when it should be "Last"
					HoldString2 = "Last"
				Else
					HoldString2 = CStr(Time)
				End If
				HoldString1 = FullTransGridMessage(2566, str, HoldString2, Me.Name, True)
				GlobalMod.AddNewGridMessageToMsgForms(2, HoldString1, Me.Number, CStr((GlobalMod.JCTLABEL_INDEX)), HoldString3, True)
			End If
		End If

		Dim i As Integer
		' Repeats are matched on text alone, so the same message at a different time is not stored
		' again. The grid message above is still posted for a repeat.
		For i = 1 To NumTransientMessages
			If mvarTransientMessages(i) = str Then Exit Sub
		Next i
		NumTransientMessages += 1
		' The arrays are 1-based and grow by one slot per new message, keeping the earlier
		' entries.
		ReDim Preserve mvarTransientMessages(NumTransientMessages), mvarTransientMessageTime(NumTransientMessages)
		mvarTransientMessages(NumTransientMessages) = str
		mvarTransientMessageTime(NumTransientMessages) = Time
	End Sub


	Public PartialConnectedPipeStatus As Integer
    Public PartialPipeIndex As Integer
    Public GasPocketExists As Boolean
	Public SavedErrorMessageExists As Boolean

    Public SolverCost As Double
    Public SolverCustomName As String

	Private mvarStoredCdAUser As Single

    Public InitialCost As Double
	Private LoadFlag As Boolean
    Public ThisIsATempObj As Boolean

	Private mvarErrorString As String
	Private mvarErrorArray() As String
	Private mvarNumErrorArray As Integer

    Public SystemCurveIsFixedFlow As Boolean
    Public SystemCurveMdot As Single
    Public SystemCurvePipeIndexWithFlow As Integer
    Public CurveRefDensitySolver As Single

    Private IsNumberShown As Boolean
    Private IsNameShown As Boolean

	Public ReadOnly Property GetNumErrorArray() As Integer
		Get
			GetNumErrorArray = mvarNumErrorArray
		End Get
	End Property

	''' <summary>
	''' Returns Nothing for an index outside 1..mvarNumErrorArray.
	''' </summary>
	Public ReadOnly Property GetErrorArray(ByVal Index As Integer) As String
		Get
			If Index > 0 And Index <= mvarNumErrorArray Then
				GetErrorArray = mvarErrorArray(Index)
			End If
		End Get
	End Property

#End Region

	' AFT-Med Patient code
	Public NumPopUpLines As Integer

	' Sharepoint code Begin SPConnect
	Public SPID As String
	Public SPObjType As String
	Public SPDrawingID As String
	Public SPOPCID As String
	Public SPImageCenterX As Single
	Public SPImageCenterY As Single
	' Sharepoint code End SPConnect
End Class
