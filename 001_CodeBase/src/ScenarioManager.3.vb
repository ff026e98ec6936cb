Partial Friend Class ScenarioManager
    '
    '
    '
    '
    '
    ''' <summary>
    ''' writes 1 scenario to file
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub WriteScenarioToFile(ByRef StreamWriter As System.IO.StreamWriter, ByRef ScenarioIndex As Integer,
                                   ByRef ScenarioNum As Integer, ByVal ShowStatusMsgs As Boolean)
        ' With EXE_Mode set, a failing write step is skipped and the remaining sections are still
        ' written. Otherwise the error goes back to the caller.
        If EXE_Mode Then On Error Resume Next
        Dim F1 As String
        '
        'write database connection strings
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Library Connections")
        mvarScenario(ScenarioIndex).WriteScenarioDBConnects(StreamWriter, ScenarioNum)
        '
        'write solution control settings
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Solution Control")
        mvarScenario(ScenarioIndex).WriteScenarioSettings(StreamWriter, ScenarioNum)
        '
        'write transient solution control
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Transient Control")
        mvarScenario(ScenarioIndex).WriteScenarioTransientControl(StreamWriter, ScenarioNum)
        '
        'write fluid settings
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Fluid Data")
        mvarScenario(ScenarioIndex).WriteScenarioFluids(StreamWriter, ScenarioNum)
        '
        'write transient output settings
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Output Parameters")
        mvarScenario(ScenarioIndex).WriteScenarioOutput(StreamWriter, ScenarioNum)
        '
        'write output report (visual report in this version)
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Visual Report Parameters")
        mvarScenario(ScenarioIndex).WriteScenarioVRControl(StreamWriter, ScenarioNum)
        '
        'write optimization settings
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Sizing Control")
        mvarScenario(ScenarioIndex).WriteScenarioOptControl(StreamWriter, ScenarioNum)
        '
        'write cost information settings
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Cost Settings")
        mvarScenario(ScenarioIndex).WriteScenarioCostSettings(StreamWriter, ScenarioNum)
        '
        'write gsc information
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- GSC Control")
        mvarScenario(ScenarioIndex).WriteScenarioGSCControl(StreamWriter, ScenarioNum)
        '
        'write excel export settings
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Excel Export Apply")
        mvarScenario(ScenarioIndex).WriteScenarioExcelExportApply(StreamWriter, ScenarioNum)
        '
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Groups")
        mvarScenario(ScenarioIndex).WriteScenarioGroupSettings(StreamWriter, ScenarioNum)
        '
        'write junction data
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Junction Data")
        ' Each network and archive section starts with a blank line and then a bracketed header.
        ' The scenario name appears there as stored, without RemoveFluidComma.
        F1 = "[JUNCTIONS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
        StreamWriter.WriteLine()
        StreamWriter.WriteLine(F1)
        mvarScenario(ScenarioIndex).WriteScenarioJctData(StreamWriter)
        '
        'write pipe data
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Pipe Data")
        F1 = "[PIPES -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
        StreamWriter.WriteLine()
        StreamWriter.WriteLine(F1)
        mvarScenario(ScenarioIndex).WriteScenarioPipeData(StreamWriter)
        '
        'archived general data
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived General Data")
        F1 = "[ARCHIVE INFO -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
        StreamWriter.WriteLine()
        StreamWriter.WriteLine(F1)
        mvarScenario(ScenarioIndex).WriteScenarioArchiveInfo(StreamWriter)
        '
        'archived transient solution data
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Transient Messages")
        F1 = "[ARCHIVE MESSAGES -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
        StreamWriter.WriteLine()
        StreamWriter.WriteLine(F1)
        mvarScenario(ScenarioIndex).WriteScenarioArchiveTransientMessage(StreamWriter)
        '
        'archived message manager lines
        If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Message Manager Lines")
        F1 = "[ARCHIVE MESSAGE MANAGER LINES -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
        StreamWriter.WriteLine()
        StreamWriter.WriteLine(F1)
        mvarScenario(ScenarioIndex).WriteScenarioArchiveMsgMgrLines(StreamWriter)
        '
        'archived junction data
        If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
            If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Junction Data")
            F1 = "[JUNCTION ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
            StreamWriter.WriteLine()
            StreamWriter.WriteLine(F1)
            mvarScenario(ScenarioIndex).WriteScenarioArchiveJctData(StreamWriter)
        End If
        '
        'archived pipe data
        If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
            If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Pipe Data")
            F1 = "[PIPE ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
            StreamWriter.WriteLine()
            StreamWriter.WriteLine(F1)
            mvarScenario(ScenarioIndex).WriteScenarioArchivePipeData(StreamWriter)
        End If
        '
        'archived leg data
        If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
            If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Leg Data")
            F1 = "[LEG ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
            StreamWriter.WriteLine()
            StreamWriter.WriteLine(F1)
            mvarScenario(ScenarioIndex).WriteScenarioArchiveLegData(StreamWriter)
        End If
        '
        'archived GSC variable data
        If GSCEnabled Then
            If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
                If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived GSC Variable Data")
                F1 = "[GSC VARIABLE ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
                StreamWriter.WriteLine()
                StreamWriter.WriteLine(F1)
                mvarScenario(ScenarioIndex).WriteScenarioArchiveGSCVariableData(StreamWriter)
            End If
        End If
        '
        'archived GSC goal data
        If GSCEnabled Then
            If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
                If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived GSC Goal Data")
                F1 = "[GSC GOAL ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
                StreamWriter.WriteLine()
                StreamWriter.WriteLine(F1)
                mvarScenario(ScenarioIndex).WriteScenarioArchiveGSCGoalData(StreamWriter)
            End If
        End If
        '
        'sizing archive data
        If IsAutomatedSizingUsedAny() Then
            If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
                If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Pipe Sizing Data")
                F1 = "[PIPE SIZING ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
                StreamWriter.WriteLine()
                StreamWriter.WriteLine(F1)
                mvarScenario(ScenarioIndex).WriteScenarioArchiveOptPipeData(StreamWriter)
            End If
        End If
        '
        'archived junction cost data
        If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
            If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Junction Cost Data")
            F1 = "[JUNCTION COST ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
            StreamWriter.WriteLine()
            StreamWriter.WriteLine(F1)
            mvarScenario(ScenarioIndex).WriteScenarioArchiveCostJctData(StreamWriter)
        End If
        '
        'archived pipe cost data
        If ShowFullCostInfo() Then
            If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
                If ShowStatusMsgs Then FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Pipe Cost Data")
                F1 = "[PIPE COST ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
                StreamWriter.WriteLine()
                StreamWriter.WriteLine(F1)
                mvarScenario(ScenarioIndex).WriteScenarioArchiveCostPipeData(StreamWriter)
            End If
        End If
    End Sub
    '
    ''' <summary>
    ''' saves common data
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SaveScenarioManager(ByRef StreamwWriter As System.IO.StreamWriter, ByVal ShowStatusMsgs As Boolean)
        ' With EXE_Mode set, an error on any line is skipped and saving carries on. Otherwise the
        ' first error ends the save and goes back to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        Dim S As String
        Dim I2 As Integer
        '
        StreamwWriter.WriteLine("Number of Scenarios= " & ToSTR(mvarNumScenarios))
        For I = 1 To mvarNumScenarios
            With mvarScenario(I)
                S = "Scenario #" & ToSTR(I) & "= "
                S &= RemoveFluidComma(.Name, "", True)
                S &= "," & RemoveFluidComma(.Parent, "", True)
                ' Notes are not passed through RemoveFluidComma, so they may contain commas. The
                ' trimmed length written first is what marks where they end. Trim is applied to
                ' both values so they agree, e.g. " a,b " is written as 3,a,b.
                S &= "," & CStr(.Notes.Trim.Length)
                S &= "," & .Notes.Trim
                S &= "," & CBooleanWrite(.DisconnectedFlag)
                S &= "," & CBooleanWrite(.IncludeInBatchFile)
                ' These three values use ToString rather than CBooleanWrite.
                S &= "," & .ReadOnlyScenarioFlag.ToString
                S &= "," & .ScenarioTypeFlag.ToString
                S &= "," & .ScenarioLayerPresetID.ToString
            End With
            '
            StreamwWriter.WriteLine(S)
        Next I
        '
        If GeneralPref.SaveLastScenario Then
            ' mvarCurrentNumber is an array index. When the preference is off, the file always
            ' starts at scenario 1.
            StreamwWriter.WriteLine("Starting Scenario = " & ToSTR(mvarCurrentNumber))
        Else
            StreamwWriter.WriteLine("Starting Scenario = " & ToSTR(1))
        End If
        '
        'scenario transient output files
        For I = 1 To mvarNumScenarios
            With mvarScenario(I)
                S = "Outfile #" & ToSTR(I) & "= "
                ' An empty name skips the check, so the line is written as "Outfile #n= " with
                ' nothing after it.
                If Not EmptyString(.TransientOutputFileName) Then 'in theory, should never be empty string
                    'check for duplicate output file names
                    'NOTE: input file name should be same as transient output file name (under most circumstances)
                    If OutputFileNameDifferentFromInput(.TransientOutputFileName) Or (ToUpperAFT(.TransientOutputFileNameFullPath) <> ToUpperAFT(BuildFilePath(.TransientOutputFileName, 7, 0))) Then
                        If FileExists(.TransientOutputFileNameFullPath) Then 'output file not unique
                            .TransientOutputFileName = RenameOutFile(.TransientOutputFileName, .TransientOutputFileNameFullPath, False)
                        Else 'input file path/name is now empty, will save as transient output file name in scenario transient output section
                            .TransientOutputFileName = ""
                        End If
                    End If
                End If
                'append the information to current line of saved text....
                S &= .TransientOutputFileName
                ' Set for every scenario, including those whose output name was just cleared or
                ' renamed.
                .ScenarioDataSavedFlag = True
            End With
            StreamwWriter.WriteLine(S)
        Next I
        '
        For I = 1 To mvarNumScenarios
            ' Written for every scenario, even when the string is empty.
            S = "Checkpoint File Steps #" & ToSTR(I) & "= " & mvarScenario(I).CheckpointFileTimeStepsString
            StreamwWriter.WriteLine(S)
        Next I
        '
        If ShowFullCostInfo() Then
            For I = 1 To mvarNumScenarios
                With mvarScenario(I)
                    ' Scenarios with no KBase name get no line, so the numbering in these lines
                    ' can have gaps.
                    If Not EmptyString(.KBaseOutputFileName) Then
                        S = "KBasefile #" & ToSTR(I) & "= "
                        S &= .KBaseOutputFileName
                        StreamwWriter.WriteLine(S)
                    End If
                End With
            Next I
            ' Written only when ShowFullCostInfo is true, together with the KBase lines.
            StreamwWriter.WriteLine("NextKBaseID= " & ToSTR(NextKBaseFileID))
        End If
        '
        'update scenario order prior to output
        UpdateScenarioOutputOrder()
        '
        S = "Output Scenario Order= " & ToSTR(mvarNumMSOutputScenarios)
        For I = 1 To mvarNumMSOutputScenarios
            ' Entries are scenario indices into mvarScenario, not positions in the order list.
            S &= "," & ToSTR(mvarMSOutputScenarioOrder(I))
        Next I
        StreamwWriter.WriteLine(S)
        '
        S = "Output Scenario Color= " & ToSTR(mvarNumMSOutputScenarios)
        For I = 1 To mvarNumMSOutputScenarios
            I2 = System.Drawing.ColorTranslator.ToOle(mvarScenario(mvarMSOutputScenarioOrder(I)).OutputDisplayColor)
            S &= "," & ToSTR(I2)
        Next I
        StreamwWriter.WriteLine(S)
        '
        StreamwWriter.WriteLine("Output Name Format= " & ToSTR(MSOutputNameFormat))
        StreamwWriter.WriteLine("Output Display Current= " & ToSTR(MSOutputDispCurrent))
        '
        'default status display point is 10%
        UpdateDisplayInterval()
        '
        For I = 1 To mvarNumScenarios
            'sets whether or not to update the status bar....
            UpdateStatusDisplay = ((I Mod DisplayInterval) = 0)
            ' Index and number are both I, so section headers number scenarios by their position
            ' in the array.
            WriteScenarioToFile(StreamwWriter, I, I, ShowStatusMsgs)
        Next I
        'always update the status display after the loop
        UpdateStatusDisplay = True
    End Sub
End Class
