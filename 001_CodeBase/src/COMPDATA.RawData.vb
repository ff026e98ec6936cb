Option Compare Text

Imports System.Math
Imports C1.Win.C1List
Imports System.IO

Partial Module COMPDATA
    ''Date-Specific records, data read in from bridge and used in model

    ''' Destroy all the Junction objects
    Public Sub DestroyAllJctObjs()

        Dim TempJunctionType, TempDimIndex, TempNumber As Integer

        ' With no junction array, the per-type arrays and counts below are also left
        ' untouched.
        If JctObj Is Nothing Then Exit Sub

        ' Any exception in this loop ends shape removal for the remaining junctions and is
        ' swallowed, so the array clearing below still runs.
        Try
            For TempDimIndex = 1 To MaxJctIndex
                If JctObj(TempDimIndex).GoJunction Is Nothing Then GoTo NextDimIndex
                If JctObj(TempDimIndex).GoJunction.Document Is Nothing Then GoTo NextDimIndex
                ' The label is reached through the junction's document, so it is removed
                ' before the junction itself.
                JctObj(TempDimIndex).GoJunction.Document.Remove(JctObj(TempDimIndex).GoJunction.RENVEVIALabel)
                JctObj(TempDimIndex).GoJunction.Document.Remove(JctObj(TempDimIndex).GoJunction)
NextDimIndex:
                If JctObj(TempDimIndex).GoJunction IsNot Nothing Then JctObj(TempDimIndex).GoJunction.Image.Image.Dispose()

            Next TempDimIndex
        Catch ex As System.Exception
        End Try

        ' Junction types run 1 to 29, so NumberOfComponentTypes needs an index of 29. Types
        ' with no case here still have their count zeroed below.
        For TempJunctionType = 1 To 29
            TempNumber = NumberOfComponentTypes(TempJunctionType)
            Select Case TempJunctionType

                Case Is = JunctionTypeEnum.AREA_CHANGE
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctAreaChange(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctAreaChange = Nothing
                Case Is = JunctionTypeEnum.BRANCH
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctBranch(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctBranch = Nothing
                Case Is = JunctionTypeEnum.CHECK_VALVE
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctCheckValve(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctCheckValve = Nothing
                Case Is = JunctionTypeEnum.CONTROL_VALVE
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctControlValve(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctControlValve = Nothing
                Case Is = JunctionTypeEnum.DEAD_END
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctDeadEnd(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctDeadEnd = Nothing
                Case Is = JunctionTypeEnum.ELBOW
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctElbow(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctElbow = Nothing
                Case Is = JunctionTypeEnum.FLOW_KNOWN
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctFlowKnown(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctFlowKnown = Nothing
                Case Is = JunctionTypeEnum.GENCOMP
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctGenComp(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctGenComp = Nothing
                Case Is = JunctionTypeEnum.HEAT_EXCH
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctHeatExch(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctHeatExch = Nothing
                Case Is = JunctionTypeEnum.ORIFICE
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctOrifice(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctOrifice = Nothing
                Case Is = JunctionTypeEnum.PRESSURE_KNOWN
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctPressureKnown(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctPressureKnown = Nothing
                Case Is = JunctionTypeEnum.PUMP
                    For TempDimIndex = TempNumber To 1 Step -1
                        ' Pump configurations are cleared before the pump reference is
                        ' released.
                        JctPump(TempDimIndex).JPump.ClearConfigs()
                        JctPump(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctPump = Nothing
                Case Is = JunctionTypeEnum.RELIEF_VALVE
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctReliefValve(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctReliefValve = Nothing
                Case Is = JunctionTypeEnum.SCREEN_LOSS
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctScreen(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctScreen = Nothing
                Case Is = JunctionTypeEnum.SPRAY
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctSpray(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctSpray = Nothing
                Case Is = JunctionTypeEnum.TANK
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctTank(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctTank = Nothing
                Case Is = JunctionTypeEnum.TEE_AND_WYE
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctTeeWye(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctTeeWye = Nothing
                Case Is = JunctionTypeEnum.THREE_WAY_VALVE
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctThreeWayValve(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctThreeWayValve = Nothing
                Case Is = JunctionTypeEnum.VALVE
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctValve(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctValve = Nothing
                Case Is = JunctionTypeEnum.VENTURI
                    For TempDimIndex = TempNumber To 1 Step -1
                        JctVenturi(TempDimIndex) = Nothing
                    Next TempDimIndex
                    JctVenturi = Nothing

            End Select

            NumberOfComponentTypes(TempJunctionType) = 0

        Next TempJunctionType

        ' JctObj is cut back to a small array with MaxJctIndex 0, so later code sees no
        ' junctions while the array itself is not Nothing.
        For TempDimIndex = MaxJctIndex To 1 Step -1
            JctObj(TempDimIndex) = Nothing
        Next TempDimIndex
        ReDim JctObj(1)
        MaxJctIndex = 0

    End Sub

    ' OverwriteOption values of CheckRawData and SetRawData.
    Public Const cancel_overwrite As Integer = -1
    Public Const create_new As Integer = 1
    Public Const overwriteModeAllowed As Integer = 2
    Public Const overwriteModeCurrent As Integer = 3

    ''' <summary>
    ''' Stores TempRawDataObj's data either as a fresh data set or over the set at TempObjIndex,
    ''' as selected by OverwriteOption.
    ''' </summary>
    Public Sub SetRawData(ByRef TempRawDataObj As CRawDataSet, ByRef OverwriteOption As Integer)

        'This routine sets the raw data object indicated by (TempRawDataObj.TempObjIndex) to the values
        'in TempRawDataObj


        If EXE_Mode Then On Error GoTo Err_Renamed

        ' DataSetIsReferenced is an Integer holding True (-1) or False (0); any nonzero value
        ' means a completely new data set is written.
        Dim I, ReadPointer, NextRawDataIndex, NewRawDataObjIndex, DataSetIsReferenced As Integer
        Dim AllDataString, NextRawDataRef As String
        Dim NextRawDataObj As CRawDataSet

        ' OverwriteOption 1 always writes a new set, 2 always rewrites the set at
        ' TempObjIndex, 3 chooses between the two from the reference scan, and any other value
        ' returns without writing anything.
        Select Case OverwriteOption
            Case Is = 1
                'Write the new values as a completly new data set - leave the existing referenced rdo alone.
                DataSetIsReferenced = True
            Case Is = 2
                'Write the new values into a the temp object as a var = 0 value - that effectively deletes the existing data,
                'even if the data object is referenced (referenced by this object or other calling objects).
                DataSetIsReferenced = False
            ' Option 3 writes nothing in scenario 1. In other scenarios it rewrites in place
            ' unless the loop below finds a referencing scenario that fails the descendant
            ' test.
            Case Is = 3
                'Only overwrite if this is a child only. This should only be done if the scenario numbers
                If ScenarioMgr.CurrentNumber = 1 Then
                    'If this is scenario 1, then this routine should never be called. Exit.
                    Exit Sub
                End If

                DataSetIsReferenced = False

                'Loop through all referenced RDS's. If the current scenario is not the referenced scenario,
                'or is not a descendant, then set the DataSetIsReferenced so that the data is not overwritten and
                'instead, a completly new RDS is created. This will cover all possibilities, including branch scenarios.
                'BUT what if the temp raw data obj is new (not an existing rds)? Then there will be no ref scenarios
                'different than the current scenario. In this case, the recieving routine must set the overwrite option
                'based on scenario property or varaiability. If it is variable and child only, overwrite option is 2,
                'set to invalid value and don't call this routine.

                NextRawDataIndex = TempRawDataObj.TempObjIndex
                ' Option 3 scans every object that references this data set. A reference from
                ' the current scenario is skipped. The first reference from a scenario for
                ' which IsScenarioADescendantOf returns False switches to writing a new set,
                ' so that scenario keeps its existing data.
                NextRawDataObj = RawDataManager(NextRawDataIndex)
                For ReadPointer = 1 To NextRawDataObj.NumRefObjects
                    ' NewRawDataObjIndex holds a scenario number here, not a data set index;
                    ' the new-set branch below reassigns it before use.
                    NewRawDataObjIndex = (NextRawDataObj.RefObjectScenarioNum(ReadPointer))
                    If NewRawDataObjIndex = ScenarioMgr.CurrentNumber Then Continue For 'Current scenario reference
                    'Check if ancestor or lateral
                    If ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario(NewRawDataObjIndex).FullPath, ScenarioMgr.CurrentPathName) = False Then
                        'Ancestor or lateral found
                        DataSetIsReferenced = True
                        Exit For
                    End If
                Next ReadPointer
                NextRawDataObj = Nothing

            Case Else
                Exit Sub 'Invalid value for OverwriteOption

        End Select


        'Copy into real array based on result of CheckRawData (back in the system data form)
        'and the DataSetIsReferenced bool.

        If DataSetIsReferenced Then
            'Data is set as a completely new data set

            NextRawDataRef = RawDataManager.GetNextRawDataRef()
            ' The new set is created and its key given to the temp object before the temp data
            ' string is built.
            NewRawDataObjIndex = RawDataManager.CreateRawDataSet(NextRawDataRef)
            TempRawDataObj.RefKey = NextRawDataRef

            'build all of the data into a real rdo object
            AllDataString = TempRawDataObj.BuildDataSetData(True)

            'the original TempDataObj is 'secondary' - parse the built object
            I = 1
            ' Parsing starts at position 1 of the built string. The caller's TempRawDataObj keeps
            ' the new key in RefKey.
            RawDataManager(NewRawDataObjIndex).ParseDataSetData((AllDataString), I, True)
        Else
            'Data is set as an re-write of the existing data set.

            'store all of the data into a temp string to avoid collision,
            'clear the current data
            'read back the strrawdata
            AllDataString = TempRawDataObj.BuildDataSetData(True)

            RawDataManager(TempRawDataObj.TempObjIndex).ClearAllXYData()

            'temp is 'server' object here, parse into temp object
            I = 1
            RawDataManager(TempRawDataObj.TempObjIndex).ParseDataSetData((AllDataString), I, True)

        End If

        ' In EXE_Mode a runtime error jumps to Err_Renamed and is passed to ProcessError,
        ' possibly after only part of the write. Outside EXE_Mode errors reach the
        ' caller.
        Exit Sub

Err_Renamed:
        Call ProcessError("MainMod", "SetRawData", Err.Number, Err.Description)

    End Sub

    ''' <summary>
    ''' Decides how edited raw data should be stored and may ask the user; it writes no data
    ''' itself. The caller reads the decision back from OverwriteOption.
    ''' </summary>
    Public Sub CheckRawData(ByRef TempRawDataObj As CRawDataSet, ByRef MessageString As String, ByRef OverwriteOption As Integer, ByRef ObjTag As Integer)

        'This routine checks to see if overwrite permission should be asked before
        'replacing the raw data saved in server object with a new set of data in temp object

        If EXE_Mode Then On Error GoTo Err_Renamed

        'The ObjTag is NOT necessarily the same as TempRawDataObj.TempObjIndex!!
        Dim IsRelObjRef As Boolean

        ' If an error hits in EXE_Mode, OverwriteOption keeps whatever value it had reached, 0
        ' if no branch was taken yet.
        OverwriteOption = 0 'Default to 0 - which is NOT an option chooseable by the user

        ' TempObjIndex 0 means the temp data has no server set yet. Any data points make it a
        ' new set; with no points the result stays 0.
        If TempRawDataObj.TempObjIndex = 0 Then
            'Not refer to any physical data on the server. If new data then overwrite option
            '1 (create new); if same as existing data then leave OverwriteOption = 0
            If TempRawDataObj.NumDataPoints > 0 Then OverwriteOption = Create_new

        ElseIf RawDataManager(TempRawDataObj.TempObjIndex).HasDataChanged(TempRawDataObj) = True Then
            '++Now changed to do a full (not abbreviated) data set comparison PBLEM/MEMEX 16646
            'String not the same - what to do?

            'Determine if raw data sets are different from what what already defined.
            IsRelObjRef = True
            ' IsRelObjRef stays True unless there is both a key and a real object to test, so
            ' with ObjTag 0 the first three branches can still be taken before the ObjTag = 0
            ' branch is reached.
            If EmptyString(TempRawDataObj.RefKey) = False And ObjTag > 0 Then
                IsRelObjRef = RawDataManager.IsObjectReferenced(TempRawDataObj.RefKey, ObjTag)
            End If

            ' Branch order matters. The single-reference, unreferenced and
            ' single-reference-in-this-scenario cases are settled without asking; the dialog
            ' is reached only when none applies and ObjTag is nonzero.
            If (RawDataManager(TempRawDataObj.TempObjIndex).NumRefObjects = 1) And IsRelObjRef = True Then

                'The data set is only referenced by one object - the current object
                'So, most likely a scenario is defined for the first time.

                OverwriteOption = overwriteModeAllowed

            ElseIf (RawDataManager(TempRawDataObj.TempObjIndex).NumRefObjects = 0) And IsRelObjRef = True Then
                'There are no other objects using this data set - so overwrite it.

                OverwriteOption = overwriteModeAllowed

            ElseIf (RawDataManager(TempRawDataObj.TempObjIndex).NumRefObjsFromScenario(ScenarioMgr.CurrentNumber) = 1 And IsRelObjRef = True) Then
                'But this scenario does not reference anyone else. So must create a
                '   completely new data set. This should rarely ever occure since the RDM
                '   Forces completely new data every time a new range point is added.
                'But this time check if there are multiple objects referring
                '   to this data raw data set. If there are, options are
                '   to only change for this one or this one and all child
                '   scenarios or this object and all other objects. If there
                '   is less than two, than this is the only one.
                OverwriteOption = create_new


            ElseIf ObjTag = 0 Then
                'there is no real object associated with this call. So, usually means
                'this call is initial creation of a file and raw data must be created for
                'all components.
                OverwriteOption = create_new

            Else

                'User permission is required
                Dim TempStr As String
                Dim CheckOverWriteOptionDialog As New GeneralOptionsForm

                With CheckOverWriteOptionDialog
                    .Text = "Raw Data Change Options"
                    ' MessageString is spliced into this sentence, so it must read as a noun
                    ' phrase.
                    TempStr = "More than one object is using this " & MessageString & "."
                    If ScenarioMgr.NumScenarios > 1 Then
                        TempStr = TempStr & " Any changes made will affect the current scenario and any children but not ancestors."
                    End If
                    .LBL_GeneralOptions.Text = TempStr
                    .NumOptions = 3
                    .OPT_GeneralOptions_Option1.Text = "Update This One Only"
                    .OPT_GeneralOptions_Option2.Text = "Update Each One Using This New Data"
                    .OPT_GeneralOptions_Option3.Text = "Don't Update Anything, Return To The Properties Window"
                    ' The first option is preselected, so OK without changing the choice
                    ' creates a new set for this object only.
                    .OPT_GeneralOptions_Option1.Checked = True
                    .ArrangeForm(False)
                    Dim TempResult As DialogResult = .ShowDialog()


                    ' OptChosen is zero-based. A non-OK close or the third option cancels and
                    ' returns at once; an OK result with any OptChosen other than 0, 1 or 2
                    ' leaves OverwriteOption at 0.
                    If TempResult <> Windows.Forms.DialogResult.OK Or .OptChosen = 2 Then
                        'User canceled the change - bop out
                        OverwriteOption = cancel_overwrite
                        .Dispose()
                        Exit Sub
                    ElseIf .OptChosen = 0 Then
                        'Create an entirely new raw data set for this one object only
                        OverwriteOption = create_new
                    ElseIf .OptChosen = 1 Then
                        'overwrite everyting this scenario and below.
                        'if overwrite existing button clicked then all objects
                        OverwriteOption = overwriteModeCurrent
                    End If
                End With
                CheckOverWriteOptionDialog.Dispose()
                CheckOverWriteOptionDialog = Nothing
            End If
        Else
            If RawDataManager(TempRawDataObj.TempObjIndex).NumRefObjects = 0 Then

                'There are no other objects using this data set - but, for temp, it may not be the same. i.e.
                'object has not changed so, no need to change anything
            End If

        End If

        Exit Sub

Err_Renamed:

    End Sub

    Public Sub SetRawDataReferences(ByRef JctIndex As Integer)

        'This routine goes through all of the junctions and sets the references
        'for all of their raw data sets. Ths routine should be used when the
        'current scenario has changed or when the file is loaded first.
        'Calling routine MUST SET THE SCENARIO TO BE REFERENCED BEFORE CALLING THIS ROUTINE!!!!


        If EXE_Mode Then On Error GoTo Err_Renamed

        Dim Count, ChangeType, I, JctNum, StartJctIndex, EndJctIndex As Integer
        Dim NewPressFile As CRawDataSet
        Dim TempVar As Boolean

        ' JctIndex 0 rebuilds references for every junction and first clears all of the
        ' current scenario's references. A nonzero index adds references for that one junction
        ' only, with no clearing.
        If JctIndex = 0 Then
            'do for all objects
            StartJctIndex = 1
            EndJctIndex = MaxJctIndex
            RawDataManager.ClearAllReferences(ScenarioMgr.CurrentNumber)
        Else
            StartJctIndex = JctIndex
            EndJctIndex = JctIndex
        End If

        For JctNum = StartJctIndex To EndJctIndex

            ' "None" marks a junction without a raw data set. When AddRawDataReference returns
            ' oldtype the name is reset to "None", so the junction stops using variable data.
            If JctObj(JctNum).RawDataFileName <> "None" Then
                'This component type does have variable properties
                ChangeType = RawDataManager.AddRawDataReference((JctObj(JctNum).RawDataFileName), JctObj(JctNum).Number, ScenarioMgr.CurrentNumber, True)
                If ChangeType = RawDataChange.oldtype Then JctObj(JctNum).RawDataFileName = "None"
            End If

            If JctObj(JctNum).JctType = JunctionTypeEnum.PUMP Then

                With JctObj(JctNum).JPump

                    ' Each pump configuration has its own curve, and each is referenced under
                    ' the junction's Number.
                    For Count = 1 To .NumConfigs

                        'Set the variable pump curve
                        If .PumpConfig(Count).RawDataFileName <> "None" Then
                            'This component type does have variable properties
                            ChangeType = RawDataManager.AddRawDataReference((.PumpConfig(Count).RawDataFileName), JctObj(JctNum).Number, ScenarioMgr.CurrentNumber, True)
                            If ChangeType = RawDataChange.oldtype Then .PumpConfig(Count).RawDataFileName = "None"
                        End If
                    Next Count

                End With
            End If

            If JctObj(JctNum).JctType = JunctionTypeEnum.HEAT_EXCH Then

                With JctObj(JctNum)
                    ' Unlike the two cases above, the heat-rate name is passed without a
                    ' "None" check.
                    ChangeType = RawDataManager.AddRawDataReference((.JHeatExch.HeatRateRawDataFileName), .Number, ScenarioMgr.CurrentNumber, True)
                    'we will have a variablility change if the change type is oldtype
                    If ChangeType = RawDataChange.oldtype Then .JHeatExch.HeatRateRawDataFileName = "None"

                End With

            End If

        Next JctNum


        Exit Sub

Err_Renamed:
        Call ProcessError("MainMod", "SetPointersInRawMgr", Err.Number, Err.Description)

    End Sub

    Public Function AreAllObjDefined() As Boolean

        'This function determines if all of the objects (pipes and junctions are defined)

        If EXE_Mode Then On Error GoTo Err_Renamed

        Dim Count As Integer

        AreAllObjDefined = True

        ' At least one pipe and two junctions are required. For example, one pipe with two
        ' junctions passes this check, while two pipes with one junction fail it.
        If MaxPipeIndex < 1 Or MaxJctIndex < 2 Then
            AreAllObjDefined = False
            'must be a bare minimum of two objects (pipe + dead end jct or two jcts)
            Exit Function
        End If

        ' Pipes are checked before junctions; the first undefined object ends the check with
        ' False.
        For Count = 1 To MaxPipeIndex

            If PipeObj(Count).Defined = False Then
                AreAllObjDefined = False
                Exit Function
            End If

        Next Count

        For Count = 1 To MaxJctIndex

            If JctObj(Count).Defined = False Then
                AreAllObjDefined = False
                Exit Function
            End If

        Next Count

        Exit Function

Err_Renamed:
        Call ProcessError("MainMod", "AreAllObjDefined", Err.Number, Err.Description)

    End Function

    Public Sub LoadModuleStartDefaults()

        'this routine sets default directory and COPRO values at the start of
        'the program. These should be set to initial COPRO state and load filename paths

        'Assume that all other token loading occurs in the appropriate form load.

        GSCTotkenState = copyproStateEnum.copyproStateUnknown
        XTSTotkenState = copyproStateEnum.copyproStateNotValid
        SSLTotkenState = copyproStateEnum.copyproStateNotValid
        APSTotkenState = copyproStateEnum.copyproStateUnknown
        ANSTotkenState = copyproStateEnum.copyproStateUnknown

    End Sub

    ''' <summary>
    ''' Only these four settings objects are reset; ScenarioMgr, AddLossMgr and RawDataManager
    ''' are left as they are.
    ''' </summary>
    Public Sub Initialize()

        OutputData.Initialize()
        ParameterData.Initialize()
        WorkspacePref.Initialize()
        AddLossDefs.Initialize()

    End Sub

    Public Function Clear_EquivLength_From_Scenario()

        Dim JctIndex, PipeIndex, LossIndex As Integer
        Dim TempErrNum As Integer

        'This routine goes through the global project file and remove any equivalent length values from
        'the global file and the local scenario file

        For JctIndex = 1 To MaxJctIndex
            Select Case JctObj(JctIndex).JctType

                Case JunctionTypeEnum.VALVE
                    ' Valves using equivalent-length losses go back to user entry with
                    ' LossValueUser -1, then IsJctDefined rechecks the junction.
                    If JctObj(JctIndex).JValve.ValveSource = valveSourceEnum.valveSourceEquivLength Then
                        With JctObj(JctIndex)
                            .JValve.ValveSource = valveSourceEnum.valveSourceUser
                            .JValve.LossValueUser = -1
                            TempErrNum = .IsJctDefined(False, True)
                        End With
                    End If

                Case JunctionTypeEnum.ELBOW
                    ' Elbows of the equivalent-length type are reset the same way, with
                    ' ElbowType set to 3.
                    If JctObj(JctIndex).JElbow.ElbowType = ElbowTypeEnum.DarbyEquivLength Then
                        With JctObj(JctIndex)
                            .JElbow.ElbowType = 3
                            .JElbow.LossValueUser = -1
                            TempErrNum = .IsJctDefined(False, True)
                        End With
                    End If
            End Select
        Next JctIndex

        For PipeIndex = 1 To MaxPipeIndex
            'Reset equiv length totals
            With PipeObj(PipeIndex)
                .PipeTotalEquivLengthFeet = 0
                .NumberOfEquivLengthTypes = 0
                ' Quantity slots 0 to 7 are cleared, so PipeEquivLengthTableQuantities needs
                ' at least eight entries.
                For LossIndex = 0 To 7
                    .PipeEquivLengthTableQuantities(LossIndex) = 0
                Next LossIndex
            End With
        Next PipeIndex

    End Function


    Public Function Clear_Darby3K_From_Scenario()

        Dim JctIndex, PipeIndex, LossIndex, AddLossIndex, TempAddLossTypeIndex As Integer
        Dim TempErrNum As Integer

        'This routine goes through the global project file and remove any Darby 3K values from
        'the global file and the local scenario file

        For JctIndex = 1 To MaxJctIndex
            Select Case JctObj(JctIndex).JctType

                Case JunctionTypeEnum.VALVE
                    If JctObj(JctIndex).JValve.ValveSource = valveSourceEnum.valveSourceDarby3K Then
                        With JctObj(JctIndex)
                            .JValve.ValveSource = valveSourceEnum.valveSourceUser
                            .JValve.LossValueUser = -1
                            TempErrNum = .IsJctDefined(False, True)
                        End With
                    End If

                Case JunctionTypeEnum.ELBOW
                    ' Darby 3K elbows get the same reset as in
                    ' Clear_EquivLength_From_Scenario, but IsJctDefined is called with its
                    ' arguments the other way round.
                    If JctObj(JctIndex).JElbow.ElbowType = ElbowTypeEnum.DarbyThreeK Then
                        With JctObj(JctIndex)
                            .JElbow.ElbowType = 3
                            .JElbow.LossValueUser = -1
                            TempErrNum = .IsJctDefined(True, False)
                        End With
                    End If
            End Select
        Next JctIndex

        For PipeIndex = 1 To MaxPipeIndex
            'remove any Darby3K losses from the Pipe Add Loss object
            With PipeObj(PipeIndex)

                For AddLossIndex = .AddLossObj.NumAddLosses To 1 Step -1
                    'steps through the pipe additional loss object
                    LossIndex = .AddLossObj.LossIndex(AddLossIndex)
                    ' A LossIndex of 0 or less has no AddLossMgr entry to look up and is left
                    ' alone.
                    If LossIndex > 0 Then
                        'get the add loss object to see if the update is an AddLoss record
                        TempAddLossTypeIndex = AddLossMgr.AddLossItem(LossIndex).Source
                        If TempAddLossTypeIndex = CAddLoss.addlossSourceEnum.addlossSourceDarby3K Then
                            'This is a record to be modified or deleted
                            .AddLossObj.RemoveLoss(AddLossIndex)
                            ' PipeLossString is rebuilt after each removal so it stays in step
                            ' with AddLossObj.
                            .PipeLossString = .AddLossObj.BuildLossString()
                        End If
                    End If
                Next AddLossIndex

            End With
        Next PipeIndex

    End Function


    Public Function Clear_Traditional_1K_From_Scenario()

        Dim JctIndex, PipeIndex As Integer

        'This routine goes through the global project file and removes all additional losses from
        'the pipes of the local scenario

        For JctIndex = 1 To MaxJctIndex
            Select Case JctObj(JctIndex).JctType

                Case JunctionTypeEnum.VALVE
                Case JunctionTypeEnum.ELBOW
            End Select
        Next JctIndex

        For PipeIndex = 1 To MaxPipeIndex
            'remove all losses from the Pipe Add Loss object
            With PipeObj(PipeIndex)
                ' Losses, PipeLossString and the add-loss list are cleared together so the
                ' pipe's loss data agree with each other.
                .Losses = 0
                .PipeLossString = ""
                .AddLossObj.ClearAllAddLosses()


            End With
        Next PipeIndex

    End Function

    Public Structure SystemProperties
        Dim Density As Single
        Dim DensityUnits As String
        Dim Viscosity As Single
        Dim ViscosityUnits As String
        Dim BulkModulus As Single
        Dim BulkModulusUnits As String
        Dim Temperature As Single
        Dim TemperatureUnits As String
        Dim Pressure As Single
        Dim PressureUnits As String
        Dim PAmbientPSIA As Single
        Dim AmbientPressure As Single
        Dim AmbientPressureUnits As String
        Dim VaporPressure As Single
        Dim VaporPressureUnits As String
        Dim Gravity As Single
        Dim VariableProperties As Integer
        Dim ConstantDensity As Integer
        Dim HeatXferAvailable As Integer
        Dim SlurryType As slrSlurryTypeEnum
        Dim SlurryCalcMethod As slurrycalcEnum
        Dim ReTransLam As Single
        Dim ReTransTurb As Single
        Dim FractionUnitsType As Integer
        Dim InterpolationAccuracy As Integer 		'TDS 8 item
        Dim DatabaseSource As Integer
        Dim NumberOfProjectFluids As Integer
        Dim ProjectFluid() As CFluid
        Dim AmbientPressureVariation As AmbientPressureVariationEnum
        Dim AmbientPressureTable As CRawDataSet
        Dim AmbientPressSubZeroDensity As Single
        Dim AmbientPressSubZeroDensityUnits As String
        Dim AmbientPressSubZeroDenity_Lbm_p_ft3 As Single


        'TDS Item 11 - This is for the new Rho method
        Dim StateModel As StateModelEnum
        Dim EnthalpyModel As EnthalpyModelEnum
        Dim GammaAccuracy As Integer
        Dim SonicSpeedAccuracy As Integer
        Dim GammaSource As Integer
        Dim GammaUser As Single
        Dim CompressibilityFactorUser As Single
        Dim AccelerationSource As Integer
        Dim STPTemperature As Single
        Dim STPTemperatureUnits As String
        Dim STPPressure As Single
        Dim STPPressureUnits As String

        Dim ViscosityData As CViscosityModel
        Dim SyBinghamSolver, RcBinghamSolver, KPowerLawSolver, nPowerLawSolver As Single
        Dim KCorrectForNonnewtonian As Integer
        Dim KCorrectForNonnewtonianMethod As Integer
        Dim KCorrectForNonnewtonianJctsUsed As Integer
        Dim UseATKFInTurbulent As Boolean
        Dim AltLossFactorMethod As alternateLossMethodEnum

        'TDS item 54 - add a vapor pressure source indicator
        Dim ChempakPhase As Integer

        'Variable C support
        Dim VariableGExists As Integer
        Dim VariableGTable As CRawDataSet

        Dim StartIndex As Integer

        ''' <summary>
        ''' Deep copy: array and object members get new instances instead of the other
        ''' structure's references, which a plain structure assignment would share. A new field
        ''' needs a line here, or it keeps its old value after the copy.
        ''' </summary>
        Public Sub CopyMeFrom(ByRef OtherSystemData As SystemProperties)

            'Need to cycle through project fluids, remove them first

            Dim I As Integer

            Density = OtherSystemData.Density
            DensityUnits = OtherSystemData.DensityUnits
            Viscosity = OtherSystemData.Viscosity
            ViscosityUnits = OtherSystemData.ViscosityUnits
            BulkModulus = OtherSystemData.BulkModulus
            BulkModulusUnits = OtherSystemData.BulkModulusUnits
            Temperature = OtherSystemData.Temperature
            TemperatureUnits = OtherSystemData.TemperatureUnits
            Pressure = OtherSystemData.Pressure
            PressureUnits = OtherSystemData.PressureUnits
            PAmbientPSIA = OtherSystemData.PAmbientPSIA
            AmbientPressure = OtherSystemData.AmbientPressure
            AmbientPressureUnits = OtherSystemData.AmbientPressureUnits
            VaporPressure = OtherSystemData.VaporPressure
            VaporPressureUnits = OtherSystemData.VaporPressureUnits
            Gravity = OtherSystemData.Gravity
            VariableProperties = OtherSystemData.VariableProperties
            ConstantDensity = OtherSystemData.ConstantDensity
            HeatXferAvailable = OtherSystemData.HeatXferAvailable
            SlurryType = OtherSystemData.SlurryType
            SlurryCalcMethod = OtherSystemData.SlurryCalcMethod
            ReTransLam = OtherSystemData.ReTransLam
            ReTransTurb = OtherSystemData.ReTransTurb
            FractionUnitsType = OtherSystemData.FractionUnitsType
            InterpolationAccuracy = OtherSystemData.InterpolationAccuracy
            DatabaseSource = OtherSystemData.DatabaseSource
            NumberOfProjectFluids = OtherSystemData.NumberOfProjectFluids
            ' ReDim replaces any previous fluids. Index 0 is left empty; the source must hold
            ' NumberOfProjectFluids entries from index 1.
            ReDim ProjectFluid(NumberOfProjectFluids)
            For I = 1 To NumberOfProjectFluids
                ProjectFluid(I) = New CFluid
                ProjectFluid(I).CopyMeFromFluidData(OtherSystemData.ProjectFluid(I), False, False)
            Next I
            AmbientPressureVariation = OtherSystemData.AmbientPressureVariation
            ' After the copy this table is always a new object, left empty when the source
            ' table is Nothing.
            AmbientPressureTable = New CRawDataSet
            If OtherSystemData.AmbientPressureTable IsNot Nothing Then
                AmbientPressureTable.CopyMeFrom(OtherSystemData.AmbientPressureTable)
            End If
            AmbientPressSubZeroDensity = OtherSystemData.AmbientPressSubZeroDensity
            AmbientPressSubZeroDensityUnits = OtherSystemData.AmbientPressSubZeroDensityUnits
            AmbientPressSubZeroDenity_Lbm_p_ft3 = OtherSystemData.AmbientPressSubZeroDenity_Lbm_p_ft3

            'TDS Item 11 - this for the new Rho method
            StateModel = OtherSystemData.StateModel
            EnthalpyModel = OtherSystemData.EnthalpyModel
            GammaAccuracy = OtherSystemData.GammaAccuracy
            SonicSpeedAccuracy = OtherSystemData.SonicSpeedAccuracy
            GammaSource = OtherSystemData.GammaSource
            GammaUser = OtherSystemData.GammaUser
            CompressibilityFactorUser = OtherSystemData.CompressibilityFactorUser
            AccelerationSource = OtherSystemData.AccelerationSource
            STPTemperature = OtherSystemData.STPTemperature
            STPTemperatureUnits = OtherSystemData.STPTemperatureUnits
            STPPressure = OtherSystemData.STPPressure
            STPPressureUnits = OtherSystemData.STPPressureUnits

            ViscosityData = New CViscosityModel
            ViscosityData.CopyMeFrom(OtherSystemData.ViscosityData)
            SyBinghamSolver = OtherSystemData.SyBinghamSolver
            RcBinghamSolver = OtherSystemData.RcBinghamSolver
            KPowerLawSolver = OtherSystemData.KPowerLawSolver
            nPowerLawSolver = OtherSystemData.nPowerLawSolver
            KCorrectForNonnewtonian = OtherSystemData.KCorrectForNonnewtonian
            KCorrectForNonnewtonianMethod = OtherSystemData.KCorrectForNonnewtonianMethod
            KCorrectForNonnewtonianJctsUsed = OtherSystemData.KCorrectForNonnewtonianJctsUsed
            UseATKFInTurbulent = OtherSystemData.UseATKFInTurbulent
            AltLossFactorMethod = OtherSystemData.AltLossFactorMethod

            'TDS Item 54 - add vapor pressure from CHEMPAK switch
            ChempakPhase = OtherSystemData.ChempakPhase

            'Support for variable C
            VariableGExists = OtherSystemData.VariableGExists

            ' Same rule as AmbientPressureTable: always a new object, empty when the source
            ' has none.
            VariableGTable = New CRawDataSet
            If OtherSystemData.VariableGTable IsNot Nothing Then
                VariableGTable.CopyMeFrom(OtherSystemData.VariableGTable)
            End If

            StartIndex = OtherSystemData.StartIndex

        End Sub

    End Structure

    Friend Sub SetGuideColorDefaults(ByRef LocalGuideSettings As GuideSettingsStruct)

        LocalGuideSettings.DirectionBubbleBackColor = Color.FromArgb(0, 102, 67)
        LocalGuideSettings.DirectionBubbleTextColor = Color.White
        LocalGuideSettings.DirectionBubbleArrowColor = Color.FromArgb(255, 246, 0)

        LocalGuideSettings.GuideFirstLevelTileBackColor = Color.FromArgb(222, 235, 247)
        ' The second and third tile colours follow Windows system colours, so they change with
        ' the desktop theme; the other guide colours are fixed.
        LocalGuideSettings.GuideSecondLevelTileBackColor = System.Drawing.SystemColors.Info
        LocalGuideSettings.GuideThridLevelTileBackColor = System.Drawing.SystemColors.GradientInactiveCaption

    End Sub

End Module
