Partial Friend Class ScenarioManager

    Friend Sub ScenarioManagerRead(ByRef FileNum As Integer, ByRef OrigFileAppNum As GlobalDeclarations.appNumbers, ByRef OrigFileVer As Single,
                            ByRef AllRequired As Integer, ByRef ErrLocation As String)
        ' Under EXE_Mode a failing statement is skipped, and reading continues with whatever
        ' values the variables already hold.
        If EXE_Mode Then On Error Resume Next
        'Reads in multi-scenario related data, which is not linked to specific scenarios.  Currently this includes the number of scenarios
        'and info about MultiScen Outputs
        Dim ScenNameTemp, ScenDescTemp, TransientOutputFileNameTemp As String
        Dim CommandLine As String
        Dim ScenPipeCount As Integer
        Dim ScenJctCount As Integer
        Dim RequiredConvergeError As Integer, ConvergeErrorAllowed As Boolean
        Dim ScenNum As Integer
        Dim NumScenariosInFile As Integer
        Dim OutScenOrderNumber As Integer, OutScenOrderIndex As Integer, OutScenOrderOrder As Integer
        Dim TempColor As Color
        Dim TempColorToOLE As Integer
        Dim Index As Integer = 0
        Dim LineNum As Integer = 0
        Dim FieldLength As Integer
        Dim FieldNum As Integer
        Dim TempInt As Integer

        Dim ScenSeparator As String
        Dim ScenMinorPathIndex As Integer

        Dim ScenJctPriceUserSelectionInteger As Integer
        Dim ScenPipeInsulUserSelectionInteger As Integer

        'Get the number of scenarios
        GetInputLine("Number of Scenarios", LineNum, CommandLine, ErrLocation)
        ' LineNum 0 means the line was not found. With AllRequired nonzero that ends the read;
        ' otherwise the value is left unchanged.
        If LineNum = 0 And AllRequired Then Exit Sub 'Could not read this data

        ' If the line is missing, the count stays 0 and no scenario lines are read.
        If LineNum > 0 Then NumScenariosInFile = CInteger(CommandLine, False)

        'Initialize data structures for scenarios
        ClearAllScenarios()

        'Read in data about each individual scenario.
        For ScenNum = 1 To NumScenariosInFile
            GetInputLine("Scenario #" & ToSTR(ScenNum), LineNum, CommandLine, ErrLocation)
            If LineNum = 0 And AllRequired Then Exit Sub 'Could not read this data
            ' A missing scenario line that is not required ends the scenario list there.
            If LineNum <= 0 Then NumScenariosInFile = ScenNum - 1 : Exit For
            FieldNum = 1
            GetStringData(CommandLine, FieldNum, Index, ScenDescTemp, FieldLength, True)
            GetStringData(CommandLine, FieldNum, Index, ScenNameTemp, FieldLength, True)
            GetIntegerData(CommandLine, FieldNum, Index, ScenPipeCount, FieldLength)
            ' ScenPipeCount here holds the length of the transient output file name, which is
            ' stored as raw text rather than as a parsed field. Example: a length of 7 with
            ' FieldNum 20 takes characters 20 to 26 and moves FieldNum to 28, past the name and
            ' its separator. A zero or overlong length gives an empty name and skips one
            ' character.
            If ScenPipeCount > 0 And FieldNum + ScenPipeCount - 1 <= CommandLine.Length Then
                TransientOutputFileNameTemp = CommandLine.Substring(FieldNum - 1, ScenPipeCount)
                FieldNum = FieldNum + ScenPipeCount + 1
            Else
                TransientOutputFileNameTemp = ""
                FieldNum = FieldNum + 1
            End If
            ' ScenPipeCount is reused here. FieldLength 0 marks a cleanly parsed value, so the
            ' junction count is kept only then and is 0 otherwise.
            GetIntegerData(CommandLine, FieldNum, Index, ScenPipeCount, FieldLength)
            If FieldLength = 0 Then
                ScenJctCount = ScenPipeCount
            Else
                ScenJctCount = 0
            End If

            ' A missing or unreadable field (FieldLength not 0) falls back to its default: no
            ' convergence error allowed, required error 0, and both selections 0.
            GetBooleanData(CommandLine, FieldNum, Index, ConvergeErrorAllowed, FieldLength)
            If FieldLength <> 0 Then ConvergeErrorAllowed = False
            GetIntegerData(CommandLine, FieldNum, Index, RequiredConvergeError, FieldLength)
            If FieldLength <> 0 Then RequiredConvergeError = 0
            GetIntegerData(CommandLine, FieldNum, Index, ScenJctPriceUserSelectionInteger, FieldLength)
            If FieldLength <> 0 Then ScenJctPriceUserSelectionInteger = 0 'Set to Custom
            GetIntegerData(CommandLine, FieldNum, Index, ScenPipeInsulUserSelectionInteger, FieldLength)
            If FieldLength <> 0 Then ScenPipeInsulUserSelectionInteger = 0

            ScenDescTemp = AddFluidComma(ScenDescTemp, True)
            ScenNameTemp = AddFluidComma(ScenNameTemp, True)

            ' For Arrow version 2 files and Fathom files up to version 5, a name equal to the
            ' description is dropped, so the path below becomes the description alone.
            Select Case OrigFileAppNum
                Case appNumbers.appNumberArrow
                    If OrigFileVer = 2 Then If ScenDescTemp = ScenNameTemp Then ScenNameTemp = ""
                Case appNumbers.appNumberFathom
                    If OrigFileVer <= 5 Then If ScenDescTemp = ScenNameTemp Then ScenNameTemp = ""
            End Select
            ' The path is name, separator, then description when a name exists; otherwise it is
            ' just the description.
            If Not String.IsNullOrEmpty(ScenNameTemp) Then
                ScenSeparator = ScenNameTemp & ScenarioPathSeparator & ScenDescTemp
            Else
                ScenSeparator = ScenDescTemp
            End If
            'Don't recalculate fluid properties yet - need to wait until the parent scenario fluid properties have been read in first
            FieldLength = AddScenario(ScenDescTemp, ScenSeparator, ScenNameTemp, TransientOutputFileNameTemp,
                                         ScenJctCount, ConvergeErrorAllowed, False,
                                         RequiredConvergeError, ScenJctPriceUserSelectionInteger, True, ScenPipeInsulUserSelectionInteger)
        Next ScenNum

        'Add descendent scenarios, for populating the dictionary
        For ScenNum = 1 To NumScenarios
            AddDescendantsToHeirarchyDictionary(Scenario(ScenNum).Parent, Scenario(ScenNum).FullPath)
        Next

        'Get the initial scenario number
        GetInputLine("Starting Scenario", LineNum, CommandLine, ErrLocation)
        If LineNum = 0 And AllRequired Then Exit Sub 'Could not read this data
        If LineNum > 0 Then
            InitialScenarioNum = CInteger(CommandLine, False)
        End If

        ' ScenNameTemp is reused as a plain text buffer for each of the per-scenario sections
        ' below.
        ScenNameTemp = ""
        'Read in the output file names for each scenario
        For ScenNum = 1 To NumScenariosInFile
            GetInputLine("Outfile #" & ToSTR(ScenNum), LineNum, CommandLine, ErrLocation)
            If LineNum = 0 And AllRequired Then Exit Sub 'Could not read this data
            If LineNum > 0 Then
                ScenNameTemp = CommandLine
                If Not String.IsNullOrEmpty(ScenNameTemp) Then
                    ' A stored output file name is cleared when OutputFileNameDifferentFromInput
                    ' returns True for it.
                    If OutputFileNameDifferentFromInput(ScenNameTemp) Then ScenNameTemp = ""
                End If
                ScenarioMgr.Scenario(ScenNum).TransientOutputFileName = ScenNameTemp
            End If
        Next ScenNum

        ScenNameTemp = ""
        'Read in the checkpoint file step numbers for each scenario
        For ScenNum = 1 To NumScenariosInFile
            GetInputLine("Checkpoint File Steps #" & ToSTR(ScenNum), LineNum, CommandLine, ErrLocation)
            If LineNum = 0 And AllRequired Then Exit Sub 'Could not read this data
            If LineNum > 0 Then
                ScenNameTemp = CommandLine
                ScenarioMgr.Scenario(ScenNum).CheckpointFileTimeStepsString = ScenNameTemp
            End If
        Next ScenNum


        If ShowFullCostInfo() Then
            ScenNameTemp = ""
            'Read in the dollar calc output file names for each scenario
            For ScenNum = 1 To NumScenariosInFile
                GetInputLine("KBasefile #" & ToSTR(ScenNum), LineNum, CommandLine, ErrLocation)
                If LineNum = 0 And AllRequired Then Exit Sub 'Could not read this data
                If LineNum > 0 Then
                    ScenNameTemp = CommandLine
                    ScenarioMgr.Scenario(ScenNum).KBaseOutputFileName = ScenNameTemp
                    ' When the stored KBase file is missing, try an older name. Take the tail of
                    ' the name at the last underscore via RightX, and prefix it with the current
                    ' model file name without extension. If that file is also missing, the name
                    ' becomes "None".
                    If Not FileExists(ScenarioMgr.Scenario(ScenNum).KBaseOutputFileNameFullPath) Then
                        'Try searching on the underscore for an old file name
                        ScenMinorPathIndex = Math.Max(ScenarioMgr.Scenario(ScenNum).KBaseOutputFileName.Length - 6, 1) 'Change in 4.3.51, for file names of the form RUN#.KBaseA, rather than the old form RUN#.Osf.KBaseA
                        ' Substring is 0-based, so the loop stops with the index on the underscore
                        ' itself, or at 1 if no underscore is found. The search starts 6
                        ' characters before the end; for a 20-character name it begins at index
                        ' 14.
                        Do Until ScenMinorPathIndex <= 1 OrElse ScenarioMgr.Scenario(ScenNum).KBaseOutputFileName.Substring(ScenMinorPathIndex, 1) = "_"
                            ScenMinorPathIndex = ScenMinorPathIndex - 1 'This loop leaves ScenMinorPath index at the position of the underscore
                        Loop
                        ScenNameTemp = RightX(ScenarioMgr.Scenario(ScenNum).KBaseOutputFileName, ScenMinorPathIndex)
                        ScenNameTemp = FileNameWithoutExtension("") & ScenNameTemp
                        ScenarioMgr.Scenario(ScenNum).KBaseOutputFileName = ScenNameTemp
                        If Not FileExists(ScenarioMgr.Scenario(ScenNum).KBaseOutputFileNameFullPath) Then
                            ScenarioMgr.Scenario(ScenNum).KBaseOutputFileName = "None"
                        End If
                    End If
                Else
                    ' A scenario with no KBase line gets "None".
                    ScenarioMgr.Scenario(ScenNum).KBaseOutputFileName = "None"
                End If
            Next ScenNum
            GetInputLine("NextKBaseID", LineNum, CommandLine, ErrLocation)
            If LineNum = 0 And AllRequired Then Exit Sub 'Could not read this data
            If LineNum > 0 Then
                NextKBaseFileID = CInteger(CommandLine, False)
            Else
                ' NextKBaseFileID defaults to 1 when its line is missing and not required.
                NextKBaseFileID = 1
            End If
        End If

        'Read in the MSOutMgr data
        GetInputLine("Output Scenario Order", LineNum, CommandLine, ErrLocation)
        If LineNum = 0 And AllRequired Then Exit Sub 'Could not read this data
        If LineNum > 0 Then
            FieldNum = 1
            OutScenOrderIndex = 0 'Used to account for deleted scenarios
            GetIntegerData(CommandLine, FieldNum, Index, TempInt, FieldLength)
            If TempInt < 0 Then TempInt = 0
            ' Arrays are 1-based with slot 0 unused, and hold no more entries than there are
            ' scenarios.
            ReDim mvarMSOutputScenarioOrder(Math.Min(TempInt, mvarNumScenarios))
            ReDim mvarMSOutputScenarioError(Math.Min(TempInt, mvarNumScenarios))
            ' Each entry needs at least one character, so the line length caps the loop even if
            ' the stored count is too large.
            For OutScenOrderNumber = 1 To Math.Min(TempInt, CommandLine.Length)
                GetIntegerData(CommandLine, FieldNum, Index, OutScenOrderOrder, FieldLength)
                ' Entries are skipped when they fail to parse, name no existing scenario, or would
                ' overflow the array. The entries that remain are packed from 1 up. Example: with
                ' 2 scenarios and entries 2, 9, 1, the order becomes (2, 1), 9 is dropped, and the
                ' count is 2.
                If FieldLength = 0 And OutScenOrderOrder >= 1 And OutScenOrderOrder <= mvarNumScenarios And OutScenOrderIndex < mvarMSOutputScenarioOrder.GetUpperBound(0) Then 'Data may have skipped to next field
                    OutScenOrderIndex = OutScenOrderIndex + 1
                    mvarMSOutputScenarioOrder(OutScenOrderIndex) = OutScenOrderOrder
                    ' Each listed scenario records its own position, so order and scenario stay
                    ' linked both ways.
                    mvarScenario(OutScenOrderOrder).OutputDisplayOrder = OutScenOrderIndex
                End If
            Next OutScenOrderNumber
            mvarNumMSOutputScenarios = OutScenOrderIndex
        End If

        'Next read in display color info, which is used if "User Defined" is set after user reorders output scenarios in this file
        GetInputLine("Output Scenario Color", LineNum, CommandLine, ErrLocation)
        If LineNum = 0 And AllRequired Then Exit Sub 'Could not read this data
        If LineNum > 0 Then
            FieldNum = 1
            OutScenOrderIndex = 0
            GetIntegerData(CommandLine, FieldNum, Index, TempInt, FieldLength)
            ' Colours follow the output order read above, so this block must stay after it: the
            ' nth colour that parses goes to the scenario in position n. A colour that fails to
            ' parse does not use up a position, so later colours shift up one slot. Colours past
            ' mvarNumMSOutputScenarios are ignored.
            For OutScenOrderNumber = 1 To Math.Min(TempInt, CommandLine.Length)
                GetIntegerData(CommandLine, FieldNum, Index, TempColorToOLE, FieldLength)
                ' Stored as an OLE colour integer.
                TempColor = ColorTranslator.FromOle(TempColorToOLE)
                If FieldLength = 0 And OutScenOrderIndex < mvarNumMSOutputScenarios Then
                    OutScenOrderIndex = OutScenOrderIndex + 1
                    OutScenOrderOrder = mvarMSOutputScenarioOrder(OutScenOrderIndex)
                    mvarScenario(OutScenOrderOrder).OutputDisplayColor = TempColor
                End If
            Next OutScenOrderNumber
        End If

        GetInputLine("Output Name Format", LineNum, CommandLine, ErrLocation)
        If LineNum = 0 And AllRequired Then Exit Sub 'Could not read this data
        If LineNum > 0 Then MSOutputNameFormat = CInteger(CommandLine, False)
        GetInputLine("Output Display Current", LineNum, CommandLine, ErrLocation)
        If LineNum = 0 And AllRequired Then Exit Sub 'Could not read this data
        If LineNum > 0 Then MSOutputDispCurrent = CInteger(CommandLine, False)

        ' Cleared only after every section is read. Any early Exit Sub leaves ErrLocation as it
        ' was.
        ErrLocation = ""

    End Sub 'ScenarioManagerRead


    Friend Function ReadAndConvertAllScenarios(ByRef FileNum As Integer, ByRef OrigFileAppNum As GlobalDeclarations.appNumbers, ByRef OrigFileVer As Single) As Integer
        If EXE_Mode Then On Error Resume Next
        Dim Scen As Integer
        Dim ReadError As Integer
        Dim ErrMsg As String
        Dim NEWFIND As String

        ' Returns 0 on success, and also when the user cancels through FormCancelGlobal. Any
        ' failure returns -1.
        ReadAndConvertAllScenarios = 0

        Dim ConvertCase1 As Boolean = (OrigFileAppNum = appNumbers.appNumberArrow)
        ' The fluid pass runs when the file's app number equals the running app's, or for the two
        ' cross-app pairs tested here: an Arrow file in app 20, or an XStream file in app 6.
        Dim ConvertCase2 As Boolean = ConvertCase1 And GetAppNumber("") = appNumbers.appNumberXStream
        Dim ConvertCase3 As Boolean = (OrigFileAppNum = appNumbers.appNumberXStream)
        Dim ConvertCase4 As Boolean = ConvertCase3 And GetAppNumber("") = appNumbers.appNumberArrow
        Dim ConvertCase5 As Boolean = (OrigFileAppNum = GetAppNumber(""))
        Dim ConvertCaseGeneric = ConvertCase2 Or ConvertCase4 Or ConvertCase5

        If ConvertCaseGeneric Then

            'Arrow added narrowband tracking to all fluids in version 3.  The fluid read routine automatically sets narrowband true for all
            'old version model files.  Therefore, recalculate fluid properties for all scenarios immediately after reading the fluids and
            'subsequently before reading any other data.  
            For Scen = 1 To mvarNumScenarios
                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(Scen) & " of " & ToSTR(mvarNumScenarios) & " -- Fluid Data")
                mvarScenario(Scen).ReadScenarioFluids_Arrow(FileNum, Scen, OrigFileAppNum, OrigFileVer, ErrMsg)
                If Not String.IsNullOrEmpty(ErrMsg) Then GoTo ErrHandler
            Next Scen

        End If

        'Get Visual Report data
        For Scen = 1 To mvarNumScenarios
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(Scen) & " of " & ToSTR(mvarNumScenarios) & " -- Visual Report Control")
            mvarScenario(Scen).ReadScenarioVRControl(FileNum, Scen, OrigFileAppNum, OrigFileVer, ErrMsg)
            If Not String.IsNullOrEmpty(ErrMsg) Then GoTo ErrHandler
        Next Scen

        'Moved to multi-scen control here in Mercury/Titan 4.3.53.  Sets DBPipeMatlCode and DBPipeSizeStr, or just DBPipeMatlCode, or does nothing
        If OrigFileAppNum = appNumbers.appNumberMercury Or OrigFileAppNum = appNumbers.appNumberTitan Then
            For Scen = 1 To mvarNumScenarios
                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(Scen) & " of " & ToSTR(mvarNumScenarios) & " -- Libraries")
                mvarScenario(Scen).ReadScenarioDBConnections(FileNum, Scen, OrigFileAppNum, OrigFileVer, ErrMsg)
                If Not String.IsNullOrEmpty(ErrMsg) Then GoTo ErrHandler
            Next Scen
        End If

        For Scen = 1 To mvarNumScenarios
            Application.DoEvents()
            If Not FormCancelGlobal Is Nothing Then If FormCancelGlobal.DialogResult = DialogResult.Cancel Then Exit Function

            'Now, read in the junction data
            ErrMsg = "Scenario Junctions"
            ' The heading must match the stored text exactly, including the scenario number and
            ' the Name read earlier.
            NEWFIND = "[JUNCTIONS -- SCENARIO #" & ToSTR(Scen) & " -- " & mvarScenario(Scen).Name & "]"
            NEWFindHeading(FileNum, NEWFIND, ReadError, False, False)
            If ReadError > 0 Then GoTo ErrHandler
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(Scen) & " of " & ToSTR(mvarNumScenarios) & " -- Junction Data")
            ReadError = mvarScenario(Scen).ReadScenarioJctData(FileNum, OrigFileAppNum, OrigFileVer)
            If ReadError <> 0 Then GoTo ErrHandler
            Application.DoEvents()
            If Not FormCancelGlobal Is Nothing Then If FormCancelGlobal.DialogResult = DialogResult.Cancel Then Exit Function

            'Finally, read in the pipe data
            ErrMsg = "Scenario Pipes"
            NEWFIND = "[PIPES -- SCENARIO #" & ToSTR(Scen) & " -- " & mvarScenario(Scen).Name & "]"
            NEWFindHeading(FileNum, NEWFIND, ReadError, False, False)
            If ReadError > 0 Then GoTo ErrHandler
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(Scen) & " of " & ToSTR(mvarNumScenarios) & " -- Pipe Data")
            ReadError = mvarScenario(Scen).ReadScenarioPipeData(FileNum, OrigFileAppNum, OrigFileVer)
            If ReadError <> 0 Then GoTo ErrHandler
        Next Scen

        'Before scenarios are created
        FORMMDI.displayStatus("Setting Up Registries")
        Dim JctTagRegister As Dictionary(Of Integer, String)
        JctTagRegister = New Dictionary(Of Integer, String)
        SetTagRegisterOnReadIn(1, JctTagRegister)

        Dim PipeTagRegister As Dictionary(Of Integer, Tuple(Of String, Integer))
        PipeTagRegister = New Dictionary(Of Integer, Tuple(Of String, Integer))
        SetTagRegisterOnReadIn(1, PipeTagRegister)

        'Now create all scenarios.  This is done last because I want all displayed fluids set using the SI or US display unit, NOT the user's unit
        'system.  This allows models to be consistent when the user switches the unit system.
        Application.DoEvents()
        If Not FormCancelGlobal Is Nothing Then If FormCancelGlobal.DialogResult = DialogResult.Cancel Then Exit Function

        ' Reset to minimal arrays before building. They are resized for each child scenario below.
        NumParentJcts = 0
        ReDim mvarParentJctTags(1)
        ReDim mvarParentJctData(1)
        NumParentPipes = 0
        ReDim mvarParentPipeTags(1)
        ReDim mvarParentPipeData(1)
        ' One slot per scenario, with index 0 unused.
        Dim ScenIndexOrderList(mvarNumScenarios) As Integer
        Dim NumProcessedScens As Integer = 0
        ReDim PipeObj(1)
        PipeObj(0) = New CPipe

        ' Fills ScenIndexOrderList(1 To NumProcessedScens) with scenario indices starting from
        ' scenario 1, parents ahead of children, as both loops below assume.
        RecurseAndBuildFullDataStrings(1, OrigFileAppNum, OrigFileVer, NumProcessedScens, ScenIndexOrderList, True, False)

        Dim ScenListIndex As Integer
        Dim ScenIndex As Integer
        Dim ParentScenIndex As Integer
        ' Full data strings are rebuilt in list order, and all of them are rebuilt before any
        ' scenario is reduced to changed data below.
        For ScenListIndex = 1 To NumProcessedScens
            Application.DoEvents()
            If Not FormCancelGlobal Is Nothing Then If FormCancelGlobal.DialogResult = DialogResult.Cancel Then Exit Function
            FORMMDI.displayStatus("Convert and Rebuild Full Data Strings - " & ScenListIndex)
            ScenIndex = ScenIndexOrderList(ScenListIndex)
            mvarScenario(ScenIndex).RebuildFullDataStrings(OrigFileAppNum, OrigFileVer)
        Next ScenListIndex
        ' Must run childmost first. Each child is reduced to changed data against its parent's
        ' full data, so a parent may only be reduced after all of its children have been.
        For ScenListIndex = NumProcessedScens To 1 Step -1 'Look backwards from the childmost to the parentmost scenario while resetting data to change it from full to changed data
            Application.DoEvents()
            If Not FormCancelGlobal Is Nothing Then If FormCancelGlobal.DialogResult = DialogResult.Cancel Then Exit Function
            ScenIndex = ScenIndexOrderList(ScenListIndex)
            FORMMDI.displayStatus("Rebuild Changed Data Strings - " & ScenListIndex)
            ' Scenario 1 is reset against index 0, the parent slot. Every other scenario looks up
            ' its parent's index and copies the parent's full (True) data first.
            If ScenIndex > 1 Then
                ParentScenIndex = GetScenarioIndex(mvarScenario(ScenIndex).Parent)
                NumParentJcts = mvarScenario(ParentScenIndex).NumScenarioJctsTotal
                ReDim mvarParentJctTags(NumParentJcts)
                ReDim mvarParentJctData(NumParentJcts)
                NumParentPipes = mvarScenario(ParentScenIndex).NumScenarioPipesTotal
                ReDim mvarParentPipeTags(NumParentPipes)
                ReDim mvarParentPipeData(NumParentPipes)

                Dim ScenWithParentData As Scenario = mvarScenario(ParentScenIndex)

                ' Parent lists are 0-based but these arrays are 1-based, so slot Junction holds
                ' list item Junction - 1 and slot 0 stays empty. Example: a parent with 3
                ' junctions fills slots 1 to 3 from list items 0 to 2.
                For Junction = 1 To NumParentJcts
                    mvarParentJctTags(Junction) = ScenWithParentData.GetJctTagAndNameFromList(Junction - 1, 1)
                    mvarParentJctData(Junction) = ScenWithParentData.ScenarioJctListData(Junction - 1, True)
                Next
                For Pipe = 1 To NumParentPipes
                    mvarParentPipeTags(Pipe) = ScenWithParentData.GetPipeTagAndNameFromList(Pipe - 1, 1)
                    mvarParentPipeData(Pipe) = ScenWithParentData.ScenarioPipeListData(Pipe - 1, True)
                Next
                ScenWithParentData = Nothing

                mvarScenario(ScenIndex).ResetDataAsChildOf(ParentScenIndex, False, True)
            Else
                'For ScenIndex >= 2, parent scenario data is the same for the parent scenario objects in arrays mvarParentJctTags() and mvarParentJctData().  This is
                'used to populate the corresponding data in the scenario inheritance grids.  Since data for these grids does not exist for scenario 1,
                'initialize these 4 arrays to zero.
                NumParentJcts = 0
                ReDim mvarParentJctTags(NumParentJcts)
                ReDim mvarParentJctData(NumParentJcts)
                NumParentPipes = 0
                ReDim mvarParentPipeTags(NumParentPipes)
                ReDim mvarParentPipeData(NumParentPipes)

                mvarScenario(ScenIndex).ResetDataAsChildOf(0, False, True)
            End If
        Next ScenListIndex

        Exit Function 'All tasks completed successfully

ErrHandler:
        ' ErrMsg is always non-empty when control gets here, because the readers jump only when
        ' they return a message and the heading searches set one first. So every failure returns
        ' -1 rather than the heading error code.
        If Not String.IsNullOrEmpty(ErrMsg) Then ReadError = -1
        ReadAndConvertAllScenarios = ReadError 'Function ended early with failure of some kind
        Exit Function
    End Function

End Class
