Option Strict Off
Option Explicit On

Partial Friend Class CJctCommon

    ' The choices of the global edit grid's combo cells (GetGEJctGridComboListEnum) as
    ' CopyCommonData reads them: "Replace All" copies the whole setting, "Replace" the initial
    ' value only where the junction has none, "Add" and "Remove" set or clear the parts the
    ' source has; a cell with no choice (-1) leaves the design alerts as they are.
    Private Const jctShowOnWorkspaceNumber As Integer = geJctGridComboListEnum.geJctGridComboReplaceAll
    Private Const jctShowOnWorkspaceBoth As Integer = geJctGridComboListEnum.geJctGridComboAdd
    Private Const jctShowOnWorkspaceNeither As Integer = geJctGridComboListEnum.geJctGridComboRemove
    Private Const jctInitialPressureComputeElevation As Integer = geJctGridComboListEnum.geJctGridComboReplaceAll
    Private Const jctInitialPressureOnlyIfZero As Integer = geJctGridComboListEnum.geJctGridComboReplace
    Private Const jctInitialTemperatureComputeUsingHeatExchange As Integer = geJctGridComboListEnum.geJctGridComboReplaceAll
    Private Const jctInitialTemperatureOnlyIfZero As Integer = geJctGridComboListEnum.geJctGridComboReplace
    Private Const jctNotesReplaceExisting As Integer = geJctGridComboListEnum.geJctGridComboReplace
    Private Const jctNotesAppendToExisting As Integer = geJctGridComboListEnum.geJctGridComboAdd
    Private Const jctDesignAlertsReplaceExisting As Integer = geJctGridComboListEnum.geJctGridComboReplace
    Private Const jctDesignAlertsAppendToExisting As Integer = geJctGridComboListEnum.geJctGridComboAdd
    Private Const jctDesignAlertsLeaveExisting As Integer = -1
    Private Const jctDesignAlertsDeleteExisting As Integer = geJctGridComboListEnum.geJctGridComboRemove
    Private Const jctCostDBReplaceExisting As Integer = geJctGridComboListEnum.geJctGridComboReplace
    Private Const jctCostDBAppendToExisting As Integer = geJctGridComboListEnum.geJctGridComboAdd
    Private Const jctCostDBDeleteExisting As Integer = geJctGridComboListEnum.geJctGridComboRemove

    ' Choices of the junction's transient output to the output file (TransientOutput).
    Private Enum TransientOutTypeEnum
        None = 0
    End Enum

    ''' <summary>
    ''' True for the junction types whose object keeps transient output for the output file
    ''' (NumTransientOutput): every type this program models but the heat exchanger and the
    ''' separator.
    ''' </summary>
    Private Function JctSupportsTransientDataInOutfile() As Boolean
        Select Case JctType
            Case JunctionTypeEnum.BRANCH, JunctionTypeEnum.TANK, JunctionTypeEnum.FLOW_KNOWN, JunctionTypeEnum.PRESSURE_KNOWN,
                 JunctionTypeEnum.AREA_CHANGE, JunctionTypeEnum.ELBOW, JunctionTypeEnum.TEE_AND_WYE, JunctionTypeEnum.VALVE,
                 JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.DEAD_END, JunctionTypeEnum.ORIFICE,
                 JunctionTypeEnum.VENTURI, JunctionTypeEnum.SCREEN_LOSS, JunctionTypeEnum.SPRAY, JunctionTypeEnum.PUMP,
                 JunctionTypeEnum.GENCOMP, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.THREE_WAY_VALVE
                Return True
            Case Else
                Return False
        End Select
    End Function



    ''' <summary>
    ''' Makes the junction one of type LocalJctType: creates that type's object when it has none
    ''' yet and sets the junction up as that type through SetInteralToJctType.
    ''' </summary>
    Public Sub InitializeJctType(ByVal LocalJctType As Integer)
        If EXE_Mode Then On Error Resume Next

        Select Case LocalJctType
            Case CompTypes.ACHG : If mvarAreaChange Is Nothing Then mvarAreaChange = New CJctAreaChange
            Case CompTypes.BRCH : If mvarBranch Is Nothing Then mvarBranch = New CJctBranch
            Case CompTypes.CHKV : If mvarCheckValve Is Nothing Then mvarCheckValve = New CJctCheckValve
            Case CompTypes.CTLV : If mvarControlValve Is Nothing Then mvarControlValve = New CJctControlValve
            Case CompTypes.DEAD : If mvarDeadEnd Is Nothing Then mvarDeadEnd = New CJctDeadEnd
            Case CompTypes.ELBO : If mvarElbow Is Nothing Then mvarElbow = New CJctElbow
            Case CompTypes.FLNG : If mvarFlowKnown Is Nothing Then mvarFlowKnown = New CJctFlowKnown
            Case CompTypes.GENC : If mvarGenComp Is Nothing Then mvarGenComp = New CJctGenComp
            Case CompTypes.HEXG : If mvarHeatExch Is Nothing Then mvarHeatExch = New CJctHeatExch
            Case CompTypes.ORIF : If mvarOrifice Is Nothing Then mvarOrifice = New CJctOrifice
            Case CompTypes.PNKN : If mvarPressureKnown Is Nothing Then mvarPressureKnown = New CJctPressureKnown
            Case CompTypes.PUMP : If mvarPump Is Nothing Then mvarPump = New CJctPump
            Case CompTypes.RLFV : If mvarReliefValve Is Nothing Then mvarReliefValve = New CJctReliefValve
            Case CompTypes.SCRN : If mvarScreen Is Nothing Then mvarScreen = New CJctScreen
            Case CompTypes.SEPM : If mvarSeparator Is Nothing Then mvarSeparator = New CJctSeparator
            Case CompTypes.SPRY : If mvarSpray Is Nothing Then mvarSpray = New CJctSpray
            Case CompTypes.TANK : If mvarTank Is Nothing Then mvarTank = New CJctTank
            Case CompTypes.TEWY : If mvarTeeWye Is Nothing Then mvarTeeWye = New CJctTeeWye
            Case CompTypes.TWVL : If mvarThreeWayValve Is Nothing Then mvarThreeWayValve = New CJctThreeWayValve
            Case CompTypes.VALV : If mvarValve Is Nothing Then mvarValve = New CJctValve
            Case CompTypes.VENT : If mvarVenturi Is Nothing Then mvarVenturi = New CJctVenturi
        End Select

        SetInteralToJctType(LocalJctType, True)
    End Sub

    ''' <summary>
    ''' Checks that the junction has a type, that its pipes fit that type (skipped when
    ''' IgnoreConnections is set, as for a junction of the component database) and that the
    ''' type's data are complete. The answer is also stored in Defined.
    ''' </summary>
    Public Function IsJctDefined(ByVal IgnoreConnections As Boolean, ByVal AllowExtendedResults As Boolean) As Boolean
        Dim ReturnDefined As Boolean

        If EXE_Mode Then On Error Resume Next

        ReturnDefined = JctType > 0 And Not mvarInternalType Is Nothing
        ' The type's list of property lines is started afresh; the two checks below append to it.
        If Not mvarInternalType Is Nothing Then
            Dim ResetLine As Integer = -2
            Dim NoText As String = ""
            mvarInternalType.GetPropertyDefinedString(ResetLine, 0, False, NoText)
        End If
        If ReturnDefined And Not IgnoreConnections Then ReturnDefined = mvarInternalType.JctConnectionsOK(Me)
        If ReturnDefined Then ReturnDefined = mvarInternalType.JctPropertiesOK(Me, AllowExtendedResults)

        Defined = ReturnDefined
        IsJctDefined = ReturnDefined
    End Function

    ''' <summary>
    ''' Sets the workspace caption from ShowNameNum: the number (J and Number) when bit 1 is set and
    ''' the name on a line below it when bit 2 is set. The colour and font follow the junction's own
    ''' settings or the workspace preferences; an undefined junction is coloured as such while
    ''' object status is shown. With UpdateLocation, a caption at its default place is aligned
    ''' to the icon again, at the junction label location of the user options.
    ''' </summary>
    Public Sub UpdateJctLabel(Optional ByVal UpdateLocation As Boolean = True)
        Dim LabelStr As String

        If EXE_Mode Then On Error Resume Next

        LabelStr = ""
        If IsTextShownOnWksp(1) Then LabelStr = "J" & ToSTR(Number)
        If IsTextShownOnWksp(2) Then
            If Len(LabelStr) > 0 Then LabelStr = LabelStr & vbCrLf
            LabelStr = LabelStr & Name
        End If
        LabelStr = AddLayerDisplayText(LabelStr, False, Number)

        With GoJunction.RENVEVIALabel
            If FORMMenus.tb_View_ShowObjectStatus.Pressed And Not Defined Then
                .TextColor = WorkspacePref.UndefinedColor
            ElseIf WSLabelColor.IsEmpty Then
                .TextColor = WorkspacePref.JctLabelColor
            Else
                .TextColor = WSLabelColor
            End If

            If WSLabelFont Is Nothing Then
                .Font = WorkspacePref.Font
            Else
                .Font = WSLabelFont
            End If
        End With

        LabelText = LabelStr

        If UpdateLocation And WSLabelDefaultLocation Then UpdateObjectLabel(GoJunction)
    End Sub

    ''' <summary>
    ''' Removes a cost database from the junction's list (the energy cost list when IsEnergyCost is
    ''' set), as AddCostDB adds one. The last entry moves into the freed slot, so the order is not
    ''' kept; a description not in the list changes nothing.
    ''' </summary>
    Public Sub RemoveCostDB(ByRef DBDesc As String, Optional ByRef IsEnergyCost As Boolean = False)
        Dim id, i As Integer

        id = 0
        If Not IsEnergyCost Then
            For i = 1 To mvarNumCostDBsUsed
                If mvarCostDBDesc(i) = DBDesc Then
                    id = i
                    Exit For
                End If
            Next i
            If id > 0 Then
                mvarCostDBDesc(id) = mvarCostDBDesc(mvarNumCostDBsUsed)
                mvarNumCostDBsUsed = mvarNumCostDBsUsed - 1
                ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
            End If
        Else
            For i = 1 To mvarNumEnergyCostDBsUsed
                If mvarEnergyCostDBDesc(i) = DBDesc Then
                    id = i
                    Exit For
                End If
            Next i
            If id > 0 Then
                mvarEnergyCostDBDesc(id) = mvarEnergyCostDBDesc(mvarNumEnergyCostDBsUsed)
                mvarNumEnergyCostDBsUsed = mvarNumEnergyCostDBsUsed - 1
                ReDim Preserve mvarEnergyCostDBDesc(mvarNumEnergyCostDBsUsed)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the slot (1-based) in which the pipe with tag PipeTag is connected to this junction,
    ''' whatever its direction, or 0 when it is not connected. Tees (type 7) and type 27 keep their
    ''' pipes in three fixed slots with gaps, so all three are searched, as in AddPipe.
    ''' </summary>
    Public Function PipeConnectedAt(ByVal PipeTag As Integer) As Integer
        Dim i, NumToSearch As Integer

        If EXE_Mode Then On Error Resume Next

        PipeConnectedAt = 0
        If PipeTag = 0 Then Exit Function

        If JctType = 7 Or JctType = 27 Then
            NumToSearch = 3
        Else
            NumToSearch = mvarNumberOfPipes
        End If

        For i = 1 To NumToSearch
            If Math.Abs(mvarPipeNumber(i)) = Math.Abs(PipeTag) Then
                PipeConnectedAt = i
                Exit Function
            End If
        Next i
    End Function

    ''' <summary>
    ''' Disconnects the pipe with tag PipeTag, the reverse of AddPipe. Types 7 and 27 empty the
    ''' pipe's fixed slot; the others move the later pipes, with their per-pipe values, down one
    ''' slot so the list stays sorted. Returns 0, or 1 when the pipe is not connected here.
    ''' </summary>
    Public Function RemovePipe(ByVal PipeTag As Integer) As Integer
        Dim i, SlotIndex As Integer

        If EXE_Mode Then On Error Resume Next

        SlotIndex = PipeConnectedAt(PipeTag)
        If SlotIndex = 0 Then
            RemovePipe = 1
            Exit Function
        End If

        If JctType = 7 Or JctType = 27 Then
            mvarPipeNumber(SlotIndex) = 0
            mvarPipeIndex(SlotIndex) = 0
        Else
            For i = SlotIndex + 1 To mvarNumberOfPipes
                mvarPipeNumber(i - 1) = mvarPipeNumber(i)
                mvarPipeIndex(i - 1) = mvarPipeIndex(i)
                If Not mvarInternalType Is Nothing AndAlso mvarInternalType.JctHasPipeValues Then
                    mvarInternalType.ShiftPipeValues(i, i - 1)
                End If
            Next i
            mvarPipeNumber(mvarNumberOfPipes) = 0
            mvarPipeIndex(mvarNumberOfPipes) = 0
        End If
        mvarNumberOfPipes = mvarNumberOfPipes - 1
        RemovePipe = 0
    End Function

    ''' <summary>
    ''' Gives the junction a new tag without the pipe and event updates of Number: the tag register and
    ''' the current scenario, with its children, take the new tag, and the caption is redrawn. Used where
    ''' the connected pipes are renumbered by the caller (merging and duplicating models).
    ''' </summary>
    Public Sub UpdateTagOnly(ByVal vdata As Integer)
        If EXE_Mode Then On Error Resume Next

        Call JctTagRegister.ChangeTag(0, vdata, ScenarioMgr.CurrentPathName, JctIndex, JctType)
        ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).ChangeScenarioJctPipe(objtypesEnum.objtypeJct, 0, vdata, mvarName, JctType)
        ScenarioMgr.ChangeChildrenTags(1, ScenarioMgr.CurrentPathName, 0, vdata, mvarName, JctType)

        GraphicsChange = True

        mvarNumber = vdata
        UpdateJctLabel(True)
    End Sub

    ''' <summary>
    ''' Sizes the workspace icon from ImageSize, a percentage of 32 units; -1 takes the workspace
    ''' preference. The icon keeps its centre.
    ''' </summary>
    Public Sub UpdateJctImageSize()
        Dim SizePercent As Single
        Dim aImageSize As Single
        Dim OldCenter As PointF

        If EXE_Mode Then On Error Resume Next

        If mvarImageSize = -1 Then
            SizePercent = WorkspacePref.JunctionIconSize
        Else
            SizePercent = mvarImageSize
        End If
        aImageSize = SizePercent / 100 * 32

        With GoJunction.Image
            OldCenter = .Center
            .Size = New SizeF(aImageSize, aImageSize)
            .Center = OldCenter
        End With
    End Sub

    ''' <summary>
    ''' Builds the junction's record in the field order ParseData reads: the common data, the
    ''' numbered sections ending with -999, then the type's own data (which begins with its own
    ''' comma). With CustomJctDataOnly only the fields a custom junction keeps are written: the
    ''' type's own, as the custom database record holds them after its raw data sets
    ''' (CCustomJct.SetUpCustomData). Notes are written as their length followed by the raw text,
    ''' so commas in them survive.
    ''' </summary>
    Public Function BuildData(Optional ByVal CustomJctDataOnly As Boolean = False) As String
        Dim sb As New System.Text.StringBuilder
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        If CustomJctDataOnly Then Return mvarInternalType.BuildJctTypeData(True)

        sb.Append(CDecimalWrite(ToSTR(JctType)))
        sb.Append("," & CDecimalWrite(ToSTR(mvarNumber)))
        sb.Append("," & CDecimalWrite(ToSTR(JctDataAppNum)))
        sb.Append("," & CDecimalWrite(ToSTR(JctDataVersion)))
        sb.Append("," & Trim(mvarName))
        sb.Append("," & CDecimalWrite(ToSTR(mvarNumberOfPipes)))
        For i = 1 To mvarNumberOfPipes
            sb.Append("," & CDecimalWrite(ToSTR(mvarPipeNumber(i))))
        Next i
        sb.Append("," & CDecimalWrite(ToSTR(CenterX)))
        sb.Append("," & CDecimalWrite(ToSTR(CenterY)))
        sb.Append("," & CDecimalWrite(ToSTR(mvarImageSize)))
        sb.Append("," & CDecimalWrite(ToSTR(IconRotation)))
        sb.Append("," & CDecimalWrite(ToSTR(IconIndex)))
        sb.Append("," & CBooleanWrite(Defined))
        sb.Append("," & CBooleanWrite(Locked))
        sb.Append("," & CDecimalWrite(ToSTR(Elevation)))
        sb.Append("," & CDecimalWrite(ToSTR(ElevationOut)))
        sb.Append("," & Trim(ElevationUnits))
        sb.Append("," & CDecimalWrite(ToSTR(SecondElevationUsed)))
        sb.Append("," & CDecimalWrite(ToSTR(XActual)))
        sb.Append("," & CDecimalWrite(ToSTR(YActual)))
        sb.Append("," & CDecimalWrite(ToSTR(ZActual)))
        sb.Append("," & Trim(ActualXYZUnits))
        sb.Append("," & CDecimalWrite(ToSTR(DesignFactor)))
        sb.Append("," & CDecimalWrite(ToSTR(InitialPressureType)))
        sb.Append("," & CDecimalWrite(ToSTR(InitialPressure)))
        sb.Append("," & Trim(InitialPressureUnits))
        sb.Append("," & CDecimalWrite(ToSTR(InitialTemperature)))
        sb.Append("," & Trim(InitialTemperatureUnits))
        sb.Append("," & CDecimalWrite(ToSTR(NumInitialConcentrations)))
        sb.Append("," & RemoveFluidComma(CustomName, "", True))
        sb.Append("," & Trim(RawDataFileName))
        sb.Append("," & CDecimalWrite(ToSTR(SpecialCondition)))
        sb.Append("," & CDecimalWrite(ToSTR(ModelStatus)))
        sb.Append("," & IIf(Len(JctClosedBy) > 0, JctClosedBy, "None"))
        sb.Append("," & CDecimalWrite(ToSTR(WorkspaceID)))
        sb.Append("," & CDecimalWrite(ToSTR(LabelX)))
        sb.Append("," & CDecimalWrite(ToSTR(LabelY)))
        sb.Append("," & CDecimalWrite(ToSTR(VRLabelX)))
        sb.Append("," & CDecimalWrite(ToSTR(VRLabelY)))
        sb.Append("," & CDecimalWrite(ToSTR(ShowNameNum)))
        sb.Append("," & CDecimalWrite(ToSTR(ShowOnWorkspace)))
        sb.Append("," & CDecimalWrite(ToSTR(ShowInModelData)))
        sb.Append("," & CDecimalWrite(ToSTR(ShowInOutput)))
        sb.Append("," & CDecimalWrite(ToSTR(ShowOnVR)))
        sb.Append("," & CDecimalWrite(ToSTR(Len(Notes))))
        sb.Append("," & Notes)

        ' Section 1: the workspace label.
        sb.Append(",1")
        sb.Append("," & CBooleanWrite(WSLabelDefaultLocation))
        sb.Append("," & Trim(WSLabelFontname))
        sb.Append("," & CDecimalWrite(ToSTR(WSLabelFontSize)))
        sb.Append("," & CDecimalWrite(ToSTR(WSLabelFontBold)))
        sb.Append("," & CDecimalWrite(ToSTR(WSLabelFontItalic)))
        If WSLabelColor.IsEmpty Then
            sb.Append(",-1")
        Else
            sb.Append("," & CDecimalWrite(ToSTR(System.Drawing.ColorTranslator.ToOle(WSLabelColor))))
        End If

        ' Section 2: the parent junction type.
        sb.Append(",2")
        sb.Append("," & CDecimalWrite(ToSTR(KbaseComponentType)))

        ' Section 3: cost databases, cost multipliers, maximum cost groups and service life.
        sb.Append(",3")
        sb.Append("," & CDecimalWrite(ToSTR(mvarNumCostDBsUsed)))
        For i = 1 To mvarNumCostDBsUsed
            sb.Append("," & RemoveFluidComma(mvarCostDBDesc(i), "", True))
        Next i
        If JctType = jctTypeEnum.jctTypeSectionValve Then
            sb.Append("," & CDecimalWrite(ToSTR(mvarNumEnergyCostDBsUsed)))
            For i = 1 To mvarNumEnergyCostDBsUsed
                sb.Append("," & RemoveFluidComma(mvarEnergyCostDBDesc(i), "", True))
            Next i
        End If
        sb.Append("," & CDecimalWrite(ToSTR(mvarNumCostMults)))
        If mvarNumCostMults > 0 Then
            sb.Append("," & IIf(Len(Trim(mvarCostMultUnits)) > 0, Trim(mvarCostMultUnits), "None"))
            For i = 1 To mvarNumCostMults
                sb.Append("," & CDecimalWrite(ToSTR(CInt(mvarCostMultType(i)))))
                sb.Append("," & CDecimalWrite(ToSTR(mvarCostMultValue(i))))
            Next i
        End If
        sb.Append("," & CDecimalWrite(ToSTR(mvarNumMaxCostGps)))
        For i = 1 To mvarNumMaxCostGps
            sb.Append("," & CDecimalWrite(ToSTR(CInt(mvarMaxCostGroupType(i)))))
            sb.Append("," & RemoveFluidComma(mvarMaxCostGroupName(i), "", True))
        Next i
        sb.Append("," & CDecimalWrite(ToSTR(NumService)))
        sb.Append("," & Trim(ServiceUnits))
        sb.Append("," & CDecimalWrite(ToSTR(ServiceStart)))
        sb.Append("," & CDecimalWrite(ToSTR(ServiceEnd)))

        ' Section 4: transient data written to the output file.
        sb.Append(",4")
        sb.Append("," & CDecimalWrite(ToSTR(TransientOutput)))

        ' Section 5: design alerts (set, version, object type).
        sb.Append(",5")
        sb.Append("," & CDecimalWrite(ToSTR(NumDesignAlerts)))
        For i = 1 To NumDesignAlerts
            sb.Append("," & CDecimalWrite(ToSTR(mvarDesignAlertSetID(i))))
            sb.Append("," & CDecimalWrite(ToSTR(mvarDesignAlertVersion(i))))
            sb.Append("," & CDecimalWrite(ToSTR(mvarDesignAlertObjType(i))))
        Next i

        sb.Append(",-999")

        If Not mvarInternalType Is Nothing Then sb.Append(mvarInternalType.BuildJctTypeData(CustomJctDataOnly))

        BuildData = sb.ToString()
    End Function

    ''' <summary>
    ''' Width of the junction's workspace icon.
    ''' </summary>
    Public ReadOnly Property Width() As Single
        Get
            Width = CType(GoJunction.Image, Northwoods.Go.GoObject).Width
        End Get
    End Property

    ''' <summary>
    ''' The caption shown on the workspace; the same as LabelText.
    ''' </summary>
    Public ReadOnly Property JctLabelText() As String
        Get
            JctLabelText = LabelText
        End Get
    End Property

    ''' <summary>
    ''' Iterates the property lines that the last IsJctDefined left in the type's list (see the
    ''' type's GetPropertyDefinedString); a junction with no type has none.
    ''' </summary>
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        If EXE_Mode Then On Error Resume Next

        If mvarInternalType Is Nothing Then
            PrevLineNumber = 0
            DefinedString = ""
        Else
            mvarInternalType.GetPropertyDefinedString(PrevLineNumber, ReturnStatus, DefinitionOnly, DefinedString)
        End If
    End Sub

    ''' <summary>
    ''' The event value lines of a junction type's property list (NumPropDefs lines of PropDefString
    ''' and PropDefStatus, 1 defined and 0 undefined), as the types with events check them: for an
    ''' event-started transient (AbsoluteTime 1, or 2 and up with a second event) whose event
    ''' parameter type is 2 or less, a line an event, defined when its units are given. False when
    ''' one is undefined.
    ''' </summary>
    Friend Shared Function EventValuesDefined(ByVal AbsoluteTime As Integer, ByVal EventParameter() As Integer, ByVal EventValueUnits() As String, ByRef NumPropDefs As Integer, ByRef PropDefString() As String, ByRef PropDefStatus() As Integer) As Boolean
        EventValuesDefined = True
        For i As Integer = 0 To 1
            If AbsoluteTime < i + 1 OrElse PIPEMod.EventParameterType(EventParameter(i)) > 2 Then Continue For
            NumPropDefs += 1
            PropDefString(NumPropDefs) = If(i = 1, "Second Event Value", If(AbsoluteTime = 1, "Event Value", "First Event Value"))
            PropDefStatus(NumPropDefs) = If(UnitsExist(EventValueUnits(i)), 1, 0)
            If Not UnitsExist(EventValueUnits(i)) Then EventValuesDefined = False
        Next
    End Function

    ''' <summary>
    ''' The junction types' GetPropertyDefinedString over their lists (NumPropDefs lines of
    ''' PropDefString and PropDefStatus, 1 defined and 0 undefined): PrevLineNumber -2 resets the
    ''' list to Size lines; another negative value counts the lines matching ReturnStatus (2 matches
    ''' all) into PrevLineNumber; 0 or more returns the next matching line after that index, or
    ''' sets PrevLineNumber to 0 when none is left.
    ''' </summary>
    Friend Shared Sub PropertyDefinedLine(ByVal Size As Integer, ByRef NumPropDefs As Integer, ByRef PropDefString() As String, ByRef PropDefStatus() As Integer, ByRef PrevLineNumber As Integer, ByVal ReturnStatus As Integer, ByVal DefinitionOnly As Boolean, ByRef DefinedString As String)
        Dim TmpNumDef As Integer
        Dim NumDefPrev As Integer

        If PrevLineNumber = -2 Then
            NumPropDefs = 0
            ReDim PropDefString(Size)
            ReDim PropDefStatus(Size)
            Exit Sub
        End If

        NumDefPrev = 0
        For TmpNumDef = IIf(PrevLineNumber < 0, 1, PrevLineNumber + 1) To NumPropDefs
            If (PropDefStatus(TmpNumDef) = ReturnStatus) Or (ReturnStatus = 2) Then
                If PrevLineNumber < 0 Then
                    NumDefPrev = NumDefPrev + 1
                Else
                    If DefinitionOnly Then
                        DefinedString = PropDefString(TmpNumDef)
                    ElseIf PropDefStatus(TmpNumDef) = 0 Then
                        DefinedString = PropDefString(TmpNumDef) & " = Undefined"
                    Else
                        DefinedString = PropDefString(TmpNumDef) & " = Defined"
                    End If
                    PrevLineNumber = TmpNumDef
                    Exit Sub
                End If
            End If
        Next TmpNumDef

        If PrevLineNumber < 0 Then
            PrevLineNumber = NumDefPrev
        Else
            PrevLineNumber = 0
        End If
        DefinedString = ""
    End Sub

    ''' <summary>
    ''' Lines of the junction's pop-up, from index 1 (index 0 unused), with the count in
    ''' NumPopUpLines: the type name and name, the special condition, the elevation, the type's own
    ''' lines, and with TypeFlag 1 or more the design alerts and notes.
    ''' </summary>
    Public Function FillPopUp(ByVal TypeFlag As GlobalMod.PopUpConstants) As Object
        Dim MaxLines As Integer = 100
        Dim PopUpText(MaxLines) As String
        Dim TypeLines As Object
        Dim i As Integer
        Dim k As Integer

        On Error Resume Next

        k = 1
        PopUpText(k) = JunctionTypeText(JctType) & " J" & ToSTR(mvarNumber)
        If Len(mvarName) > 0 Then
            k += 1
            PopUpText(k) = "Name: " & mvarName
        End If

        If SpecialCondition <> 0 Then
            k += 1
            PopUpText(k) = "Special Condition: " & ToSTR(SpecialCondition)
        End If

        k += 1
        If UnitsExist(ElevationUnits) Then
            PopUpText(k) = "Elevation= " & ToSTR(Elevation) & " " & ElevationUnits
        Else
            PopUpText(k) = "Elevation= Unspecified"
        End If

        If Not mvarInternalType Is Nothing Then
            TypeLines = mvarInternalType.FillJctTypePopUp(CInt(TypeFlag), Me)
            For i = 1 To mvarInternalType.NumJctTypePopUpLines
                If k < MaxLines Then
                    k += 1
                    PopUpText(k) = TypeLines(i)
                End If
            Next i
        End If

        If TypeFlag >= 1 Then
            k += 1
            If NumDesignAlerts = 0 Then
                PopUpText(k) = "Design Alerts (none)"
            Else
                PopUpText(k) = "Design Alerts (" & ToSTR(NumDesignAlerts) & " defined)"
            End If
            If Not CommonStrings.EmptyString(Notes) Then
                k += 1
                PopUpText(k) = "Notes"
            End If
        End If

        NumPopUpLines = k
        FillPopUp = PopUpText
    End Function

    ''' <summary>
    ''' Value of data field AppNumber (1 = first comma-separated field) of the junction's data
    ''' string, as the scenario comparison lists it, for a junction of type LocalJctType (the type
    ''' the list of fields was made for; another type gives ""). A field past the end gives "".
    ''' ParameterIndex is not used for junctions (-1).
    ''' </summary>
    Public Function GetMDParameterValue(ByVal AppNumber As Integer, ByVal LocalJctType As Integer, ByVal ParameterIndex As Integer) As Object
        Dim Fields() As String

        If LocalJctType <> JctType Then Return ""
        Fields = Strings.Split(BuildData(), ",")
        If AppNumber < 1 Or AppNumber > Fields.Length Then Return ""
        Return Fields(AppNumber - 1)
    End Function

    ''' <summary>
    ''' Removes every cost item of the junction (AddCost adds them again from the cost
    ''' databases).
    ''' </summary>
    Public Sub RemoveAllCostItems()
        mvarNumCostItems = 0
        ReDim mvarCostItem(0)
    End Sub

    ''' <summary>
    ''' The density (lbm/ft3) of the gas of pipe PipeIndex at static pressure Pressure (psia) and
    ''' temperature Temperature (deg. R), by the real gas law with gas constant Rg (ft lbf/lbm/R)
    ''' and compressibility Z. 0 when any of Rg, Z or the temperature is not positive.
    ''' </summary>
    Private Function rho(ByVal PipeIndex As Integer, ByVal Pressure As Double, ByVal Temperature As Double, ByVal Rg As Double, ByVal Z As Double) As Double
        If Rg <= 0 Or Z <= 0 Or Temperature <= 0 Then Return 0
        Return Pressure * 144.0# / (Z * Rg * Temperature)
    End Function

    ''' <summary>
    ''' The isentropic mass flow function m (T0)^0.5 / (A P0) at Mach number Mach of a gas of
    ''' specific heat ratio Gamma, compressibility Z and gas constant Rg (ft lbf/lbm/R):
    ''' Mach (Gamma gc / (Z Rg))^0.5 (1 + (Gamma - 1) / 2 Mach^2)^(-(Gamma + 1) / (2 (Gamma - 1))).
    ''' </summary>
    Private Function MachFunction(ByVal Mach As Double, ByVal Gamma As Double, ByVal Z As Double, ByVal Rg As Double) As Double
        Const gc As Double = 32.174
        If Gamma <= 1 Or Z <= 0 Or Rg <= 0 Then Return 0
        Return Mach * Math.Sqrt(Gamma * gc / (Z * Rg)) * (1 + (Gamma - 1) / 2 * Mach ^ 2) ^ (-(Gamma + 1) / (2 * (Gamma - 1)))
    End Function

    ''' <summary>
    ''' The text of the transient calculation grid message MessageID with its %1, %2 and %3
    ''' replaced by Param1 to Param3; ShowMarker puts the message's ">>" marker in front. Message
    ''' 2566 (DI_MAIN_108) tells of an event added to a junction; an unknown message gives "".
    ''' </summary>
    Private Function FullTransGridMessage(ByVal MessageID As Integer, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal ShowMarker As Boolean) As String
        Dim Message As String

        Select Case MessageID
            Case 2566
                Message = "Added Event ""%1""; Time = %2  Diagram ID %3"
            Case Else
                Return ""
        End Select
        Message = Replace(Replace(Replace(Message, "%1", Param1), "%2", Param2), "%3", Param3)
        If ShowMarker Then Message = ">>  " & Message
        Return Message
    End Function

    ''' <summary>
    ''' The junction's design alert limits on graph parameter ParamID of the transient output of
    ''' object type XTSObjType: for each parameter of the junction's alert sets of that object type
    ''' with that parameter, the set's name, whether it is a maximum or a minimum, and the limit in
    ''' the base units of its unit family (the units the graph's data is scaled from).
    ''' </summary>
    Public Function GetAllXTSJunctionDesignAlertsMatchingGraphParam(ByVal ParamID As Integer, ByVal XTSObjType As COMPDATA.objtypesEnum) As List(Of Tuple(Of String, MaxMinEnum, Single))
        Dim Alerts As New List(Of Tuple(Of String, MaxMinEnum, Single))
        Dim iAlert, iParam As Integer
        Dim iDASetIndex As Integer
        Dim UnitFamilyIndex As Integer
        Dim LimitValue As Single

        For iAlert = 1 To NumDesignAlerts
            iDASetIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(mvarDesignAlertSetID(iAlert))
            If iDASetIndex > 0 Then
                With COMPDATA.DesignAlertMgr.DesignAlertSet(iDASetIndex)
                    If .DASetObjType = XTSObjType Then
                        For iParam = 1 To .NumDesignAlertParams
                            If .DesignAlertParam(iParam).Parameter = ParamID Then
                                LimitValue = .DesignAlertParam(iParam).Value
                                UnitFamilyIndex = UNITS.GetUnitFamilyIndexFromUnitName(.DesignAlertParam(iParam).Units)
                                If UnitFamilyIndex > 0 Then
                                    LimitValue = LimitValue * UNITS.GetConversionFactor(UnitFamilyIndex, .DesignAlertParam(iParam).Units, UnitFamily(UnitFamilyIndex).BaseUnit)
                                End If
                                Alerts.Add(Tuple.Create(.DASetName, CType(.DesignAlertParam(iParam).MinMax, MaxMinEnum), LimitValue))
                            End If
                        Next iParam
                    End If
                End With
            End If
        Next iAlert
        Return Alerts
    End Function

End Class
