' Keeps a scenario's transient control and cost settings as parallel arrays of setting names and
' value strings, and moves them between the scenario's data, its parent's data and a sectioned
' text file. UpdateCurrentScenarioTransientControl or ReadScenarioTransientControl fills the
' shared transient arrays and their count, and WriteScenarioTransientControl prints them back
' under a heading that the reader searches for. Archive data is held in two-dimensional string
' arrays, one row per tag and one column per archive set, read and written set by set;
' GetArchiveLineForTag searches a column by the tag number at the start of each row.
' CheckProjectFluids compares the model's custom fluids with the database copies and lets the user
' pull the database data in, and SetGSCSameAsParent copies variable, goal and control selections
' down from the parent.
Option Strict Off
Option Explicit On

Partial Friend Class CScenario

    ''' <summary>
    ''' When this equals 1, UpdateCurrentScenarioTransientControl sets Frequency to 1 before
    ''' comparing it with the parent, so such a scenario always carries a frequency of 1.
    ''' </summary>
    Public ScenarioTypeFlag As Integer

    ''' <summary>
    ''' Number of valid entries in the two transient arrays below, which use indexes 1 to this count
    ''' and leave index 0 unused; set by the update or read routine and used by
    ''' WriteScenarioTransientControl as its loop bound.
    ''' </summary>
    Private mvarNumTransientControlLines As Integer
    ''' <summary>
    ''' Setting names, kept index for index with mvarTransientControlDataLine so entry i prints as
    ''' "name= value".
    ''' </summary>
    Private mvarTransientControlDataName() As String
    Private mvarTransientControlDataLine() As String

    ''' <summary>
    ''' Count of cost settings entries loaded by ReadScenarioCostSettings; the two arrays below are
    ''' sized to it and hold names and values at indexes 1 to this count.
    ''' </summary>
    Private mvarNumCostSettingsLines As Integer
    Private mvarCostSettingsDataName() As String
    Private mvarCostSettingsDataLine() As String

#Region "Scenario Transient Control Procedures"

    ''' <summary>
    ''' Rebuilds the transient name/value list. Each setting is appended only when it differs from
    ''' the parent's value, unless a full build is needed, in which case every setting is appended.
    ''' Example: a child scenario whose StopTime alone differs ends with one entry, index 1 =
    ''' "StopTime", and a count of 1.
    ''' </summary>
    Public Sub UpdateCurrentScenarioTransientControl(Optional ByRef ForceFullBuild As Boolean = False)
        ' update Scenario TransientControl information
        If GlobalMod.EXE_Mode Then On Error Resume Next

        Dim NewLineCount As Integer
        Dim BuildEntireScenario As Boolean

        NewLineCount = 0

        BuildEntireScenario = False

        ' The scenario at index 1 has no parent values worth diffing against, so it and a forced
        ' build write every setting.
        If COMPDATA.ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then
            BuildEntireScenario = True
        ElseIf ForceFullBuild Then
            BuildEntireScenario = True
        End If

        ' "(a = b) = False" reads as "a differs from b"; each block below follows the same
        ' pattern: grow both arrays by one and fill the new last slot.
        If ((ScenarioTransientControlData.StartTime = mvarParentTransientControlData.StartTime) = False) Or BuildEntireScenario Then
            NewLineCount = NewLineCount + 1
            ' Preserve keeps the entries already added in this call; sizing to NewLineCount also
            ' drops any longer tail left from an earlier call once the first line is added.
            ReDim Preserve mvarTransientControlDataName(NewLineCount)
            ReDim Preserve mvarTransientControlDataLine(NewLineCount)
            mvarTransientControlDataName(NewLineCount) = "StartTime"
            ' Numeric settings pass through ToSTR and then CDecimalWrite; the unit settings below
            ' are stored as their raw strings.
            mvarTransientControlDataLine(NewLineCount) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioTransientControlData.StartTime))
        End If

        If ((ScenarioTransientControlData.StopTime = mvarParentTransientControlData.StopTime) = False) Or BuildEntireScenario Then
            NewLineCount = NewLineCount + 1
            ReDim Preserve mvarTransientControlDataName(NewLineCount)
            ReDim Preserve mvarTransientControlDataLine(NewLineCount)
            mvarTransientControlDataName(NewLineCount) = "StopTime"
            mvarTransientControlDataLine(NewLineCount) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioTransientControlData.StopTime))
        End If

        If ((ScenarioTransientControlData.TimeStep = mvarParentTransientControlData.TimeStep) = False) Or BuildEntireScenario Then
            NewLineCount = NewLineCount + 1
            ReDim Preserve mvarTransientControlDataName(NewLineCount)
            ReDim Preserve mvarTransientControlDataLine(NewLineCount)
            mvarTransientControlDataName(NewLineCount) = "TimeStep"
            mvarTransientControlDataLine(NewLineCount) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioTransientControlData.TimeStep))
        End If

        If ((ScenarioTransientControlData.TimeUnits = mvarParentTransientControlData.TimeUnits) = False) Or BuildEntireScenario Then
            NewLineCount = NewLineCount + 1
            ReDim Preserve mvarTransientControlDataName(NewLineCount)
            ReDim Preserve mvarTransientControlDataLine(NewLineCount)
            mvarTransientControlDataName(NewLineCount) = "TimeUnits"
            mvarTransientControlDataLine(NewLineCount) = ScenarioTransientControlData.TimeUnits
        End If

        If ((ScenarioTransientControlData.TimeStepUnits = mvarParentTransientControlData.TimeStepUnits) = False) Or BuildEntireScenario Then
            NewLineCount = NewLineCount + 1
            ReDim Preserve mvarTransientControlDataName(NewLineCount)
            ReDim Preserve mvarTransientControlDataLine(NewLineCount)
            mvarTransientControlDataName(NewLineCount) = "TimeStepUnits"
            mvarTransientControlDataLine(NewLineCount) = ScenarioTransientControlData.TimeStepUnits
        End If

        ' Must run before the Frequency comparison so the forced value of 1 is what gets compared
        ' and written.
        If ScenarioTypeFlag = 1 Then
            ScenarioTransientControlData.Frequency = 1
        End If

        If ((ScenarioTransientControlData.Frequency = mvarParentTransientControlData.Frequency) = False) Or BuildEntireScenario Then
            NewLineCount = NewLineCount + 1
            ReDim Preserve mvarTransientControlDataName(NewLineCount)
            ReDim Preserve mvarTransientControlDataLine(NewLineCount)
            mvarTransientControlDataName(NewLineCount) = "Frequency"
            mvarTransientControlDataLine(NewLineCount) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioTransientControlData.Frequency))
        End If

        If ((ScenarioTransientControlData.TotalTimeSteps = mvarParentTransientControlData.TotalTimeSteps) = False) Or BuildEntireScenario Then
            NewLineCount = NewLineCount + 1
            ReDim Preserve mvarTransientControlDataName(NewLineCount)
            ReDim Preserve mvarTransientControlDataLine(NewLineCount)
            ' The stored name is "TotalSteps" although the field is TotalTimeSteps, so the file
            ' key differs from the property name.
            mvarTransientControlDataName(NewLineCount) = "TotalSteps"
            mvarTransientControlDataLine(NewLineCount) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioTransientControlData.TotalTimeSteps))
        End If

        If ((ScenarioTransientControlData.DifferenceMethod = mvarParentTransientControlData.DifferenceMethod) = False) Or BuildEntireScenario Then
            NewLineCount = NewLineCount + 1
            ReDim Preserve mvarTransientControlDataName(NewLineCount)
            ReDim Preserve mvarTransientControlDataLine(NewLineCount)
            mvarTransientControlDataName(NewLineCount) = "DifferenceMethod"
            mvarTransientControlDataLine(NewLineCount) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioTransientControlData.DifferenceMethod))
        End If

        If ((ScenarioTransientControlData.RelativeTolerance = mvarParentTransientControlData.RelativeTolerance) = False) Or BuildEntireScenario Then
            NewLineCount = NewLineCount + 1
            ReDim Preserve mvarTransientControlDataName(NewLineCount)
            ReDim Preserve mvarTransientControlDataLine(NewLineCount)
            mvarTransientControlDataName(NewLineCount) = "RelativeTolerance"
            mvarTransientControlDataLine(NewLineCount) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioTransientControlData.RelativeTolerance))
        End If

        If ((ScenarioTransientControlData.AbsoluteTolerance = mvarParentTransientControlData.AbsoluteTolerance) = False) Or BuildEntireScenario Then
            NewLineCount = NewLineCount + 1
            ReDim Preserve mvarTransientControlDataName(NewLineCount)
            ReDim Preserve mvarTransientControlDataLine(NewLineCount)
            mvarTransientControlDataName(NewLineCount) = "AbsoluteTolerance"
            mvarTransientControlDataLine(NewLineCount) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioTransientControlData.AbsoluteTolerance))
        End If

        If ((ScenarioTransientControlData.AbsoluteToleranceUnits = mvarParentTransientControlData.AbsoluteToleranceUnits) = False) Or BuildEntireScenario Then
            NewLineCount = NewLineCount + 1
            ReDim Preserve mvarTransientControlDataName(NewLineCount)
            ReDim Preserve mvarTransientControlDataLine(NewLineCount)
            mvarTransientControlDataName(NewLineCount) = "AbsoluteToleranceUnits"
            mvarTransientControlDataLine(NewLineCount) = ScenarioTransientControlData.AbsoluteToleranceUnits
        End If

        If ((ScenarioTransientControlData.MaxIterations = mvarParentTransientControlData.MaxIterations) = False) Or BuildEntireScenario Then
            NewLineCount = NewLineCount + 1
            ReDim Preserve mvarTransientControlDataName(NewLineCount)
            ReDim Preserve mvarTransientControlDataLine(NewLineCount)
            mvarTransientControlDataName(NewLineCount) = "MaxIterations"
            ' MaxIterations goes through ToSTR only, without CDecimalWrite.
            mvarTransientControlDataLine(NewLineCount) = CommonStrings.ToSTR(ScenarioTransientControlData.MaxIterations)
        End If

        If ((ScenarioTransientControlData.Relaxation = mvarParentTransientControlData.Relaxation) = False) Or BuildEntireScenario Then
            NewLineCount = NewLineCount + 1
            ReDim Preserve mvarTransientControlDataName(NewLineCount)
            ReDim Preserve mvarTransientControlDataLine(NewLineCount)
            mvarTransientControlDataName(NewLineCount) = "Relaxation"
            mvarTransientControlDataLine(NewLineCount) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioTransientControlData.Relaxation))
        End If

        ' Set last, after all appends; if nothing differs the count becomes 0 and the arrays keep
        ' their old contents, which the writer then ignores.
        mvarNumTransientControlLines = NewLineCount

    End Sub

    Public Sub UpdateCurrentScenarioPFAParameters(Optional ByRef ForceFullBuild As Boolean = False)

    End Sub

    ''' <summary>
    ''' Writes the stored transient control lines as one section, as the cost settings are written:
    ''' nothing when no lines are stored, "[TRANSIENT CONTROL]" for scenario 1, a header with the
    ''' scenario's number and Name for the others.
    ''' </summary>
    Public Sub WriteScenarioTransientControl(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)

        ' In EXE_Mode a failing statement is skipped and the next one runs, so a bad file handle
        ' does not stop the caller.
        If EXE_Mode Then On Error Resume Next
        Dim Counter As Integer

        ' A scenario with no stored lines writes no section at all, so its reader later finds no
        ' heading and ends with a count of 0.
        If mvarNumTransientControlLines = 0 Then Exit Sub

        ' A blank line before the heading separates this section from whatever was printed before
        ' it.
        PrintLine(FileNum, "")
        If ScenarioNum = 1 Then
            PrintLine(FileNum, "[TRANSIENT CONTROL]")
        Else
            PrintLine(FileNum, "[TRANSIENT CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.Name & "]")
        End If
        ' Starts at 1 because index 0 of both arrays is never filled.
        For Counter = 1 To mvarNumTransientControlLines
            PrintLine(FileNum, mvarTransientControlDataName(Counter) & "= " & mvarTransientControlDataLine(Counter))
        Next Counter

    End Sub

    Public Sub WriteScenarioPFAParameters(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)

    End Sub

    ''' <summary>
    ''' Reads the transient control lines that WriteScenarioTransientControl wrote (scenario 1 also
    ''' under the numbered header); BuildTransientControlData takes the settings from them.
    ''' </summary>
    Public Sub ReadScenarioTransientControl(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef ErrLocation As String)

        If GlobalMod.EXE_Mode Then On Error Resume Next
        ' Names the section for the caller's error reporting while reading; cleared at the end,
        ' and in EXE_Mode the clearing still runs after a failed step.
        ErrLocation = "Scenario Transient Control"
        ' Built up front from the scenario number and Name, matching exactly the heading the
        ' writer prints for scenarios other than 1.
        Dim Heading As String = "[TRANSIENT CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"

        ' Reset so a section that is absent leaves a count of 0 rather than a value from an
        ' earlier read, which the test on the next lines relies on.
        mvarNumTransientControlLines = 0
        If ScenarioNum = 1 Then Call NEWLoadHeadingData(FileNum, "[TRANSIENT CONTROL]", mvarNumTransientControlLines, False, False, True)
        ' Runs for every scenario other than 1, and for scenario 1 only when the plain heading
        ' yielded no lines.
        If mvarNumTransientControlLines = 0 Then Call NEWLoadHeadingData(FileNum, Heading, mvarNumTransientControlLines, False, False, True)
        If mvarNumTransientControlLines > 0 Then
            ' Plain ReDim discards the old arrays and sizes them to hold indexes 1 to the count
            ' before ReturnLinesStored fills them.
            ReDim mvarTransientControlDataName(mvarNumTransientControlLines)
            ReDim mvarTransientControlDataLine(mvarNumTransientControlLines)
            Call ReturnLinesStored(mvarTransientControlDataName, mvarTransientControlDataLine)
        End If

        ErrLocation = ""

    End Sub

    Public Sub ReadScenarioPFAParameters(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef ErrLocation As String)

    End Sub

#End Region

#Region "Change Data Procedures"

    ''' <summary>
    ''' Replaces OldName with NewName inside every stored DB connection line that contains it; a
    ''' line holding OldName as part of a longer text also matches.
    ''' </summary>
    Sub ChangeDBConnectsLines(ByRef OldName As String, ByRef NewName As String)
        'since a group name is being changed used by either this scenario or one
        'above it, check and change any input lines in the scenario

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        For i = 1 To mvarNumDBConnectionLines
            ' InStr returns 0 when the text is absent, so the replacement call is made only for
            ' lines that contain OldName.
            If InStr(mvarDBConnectionLine(i), OldName) > 0 Then
                mvarDBConnectionLine(i) = ReplaceStringWithString(mvarDBConnectionLine(i), OldName, NewName, False)
            End If
        Next

    End Sub

#End Region



#Region " Archive File Read/Write "

    ''' <summary>
    ''' Reads a count line, then count lines for each archive set, set by set. Returns 0 on success
    ''' and -1 if the count cannot be read, leaving the old array in place. mvarNumArchiveSets must
    ''' already be set. Example: 2 sets and 3 junctions read 6 lines, the first three filling column
    ''' 1.
    ''' </summary>
    Public Function ReadScenarioArchiveCostJctData(ByRef FileNum As Integer) As Integer
        ' This routine reads the Archive Cost Junction data.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        Dim ArchiveSetIndex As Integer
        Dim TagIndex As Integer
        Dim Line As String
        Dim ErrCode As Integer
        Dim ReturnCode As Integer

        ReturnCode = 0

        ' The count arrives through the ByRef argument; ErrCode reports whether the
        ' "NumberOfArchiveCostJcts" line was read.
        NEWReadNumberOfItems(FileNum, "NumberOfArchiveCostJcts", mvarNumArchiveCostJcts, ErrCode, False)

        ' Any nonzero ErrCode counts as true here.
        If ErrCode Then
            ReturnCode = -1
            Return ReturnCode
        End If

        ' Rows are junction tags and columns are archive sets; the previous contents are dropped,
        ' not preserved.
        ReDim mvarCostJctArchiveData(mvarNumArchiveCostJcts, mvarNumArchiveSets)

        For ArchiveSetIndex = 1 To mvarNumArchiveSets
            For TagIndex = 1 To mvarNumArchiveCostJcts
                'read line in file and store it to the variable list
                Line = NewLineInput(FileNum)
                ' Each line is trimmed before it is stored, so leading and trailing spaces do not
                ' survive a read.
                mvarCostJctArchiveData(TagIndex, ArchiveSetIndex) = Trim(Line)
            Next TagIndex
        Next ArchiveSetIndex

        Return ReturnCode

    End Function

    ''' <summary>
    ''' Writes the count line, then the rows of set 1, then those of set 2 and so on: the same
    ''' set-major layout that the archive readers in this class consume.
    ''' </summary>
    Public Sub WriteScenarioArchiveCostPipeData(ByRef FileNum As Integer)

        ' This routine writes the Archive Pipe data in its current state.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        Dim ArchiveSetIndex As Integer
        Dim TagIndex As Integer

        PrintLine(FileNum, "NumberOfArchiveCostPipes= " & ToSTR(mvarNumArchiveCostPipes))

        For ArchiveSetIndex = 1 To mvarNumArchiveSets
            For TagIndex = 1 To mvarNumArchiveCostPipes
                PrintLine(FileNum, mvarCostPipeArchiveData(TagIndex, ArchiveSetIndex))
            Next TagIndex
        Next ArchiveSetIndex

    End Sub

    ''' <summary>
    ''' Only objtypePipeOptOutput is handled; for any other type ArciveLine and ReturnErrFlag are
    ''' left as the caller passed them. On a match the flag is 0 and the full row is returned;
    ''' otherwise the flag is 1 and the line is "None".
    ''' </summary>
    Public Sub GetArchiveLineForTag(ByRef ArchiveType As objtypesEnum, ByRef SetNumber As Integer, ByRef TagToGet As Integer, ByRef ArciveLine As String, ByRef ReturnErrFlag As Integer)

        Dim ErrCode As Integer
        Dim SepType As Integer = 0
        Dim TempInt As Integer
        Dim ITagNumber As Integer
        Dim ArciveLineIndex As Integer
        Dim ArchiveSetIndex As Integer

        Select Case ArchiveType

            Case objtypesEnum.objtypePipeOptOutput
                'look for the tag in this line and return
                ArciveLineIndex = 0
                ' Despite its name, ArchiveSetIndex walks the rows (tags) of column SetNumber
                ' here; the first row whose tag matches wins.
                For ArchiveSetIndex = 1 To mvarNumArchiveOptPipes
                    ' Item 1 of the row, read with separator type 0, is taken as that row's tag
                    ' number.
                    ITagNumber = 1
                    ErrCode = 0
                    Call GetIntegerData(mvarOptPipeArchiveData(ArchiveSetIndex, SetNumber), ITagNumber, SepType, TempInt, ErrCode)
                    ' A row whose tag cannot be parsed is skipped rather than ending the search.
                    If (ErrCode = 0) Then
                        If (TempInt = TagToGet) Then
                            ArciveLineIndex = ArchiveSetIndex
                            Exit For
                        End If
                    End If
                Next ArchiveSetIndex
                ' ArciveLineIndex stays 0 when no row matched, since valid rows start at 1.
                If (ArciveLineIndex > 0) Then
                    ' tag was found
                    ReturnErrFlag = 0
                    ArciveLine = mvarOptPipeArchiveData(ArciveLineIndex, SetNumber)
                Else
                    ReturnErrFlag = 1
                    ArciveLine = "None"
                End If

        End Select

    End Sub

#End Region

#Region "Cost Save Settings"
    ''' <summary>
    ''' Loads the cost settings section for a scenario. Scenario 1 first tries "[COST SETTINGS]" and
    ''' falls back to the numbered heading; other scenarios use only the numbered heading. The names
    ''' and values are stored only when at least one line is found.
    ''' </summary>
    Public Sub ReadScenarioCostSettings(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef ErrLocation As String)

        ' This routine reads the file with the cost settings parameters
        If GlobalMod.EXE_Mode Then On Error Resume Next

        ErrLocation = "Scenario Cost Settings"

        Dim Line As String
        Dim TheLines() As String

        If ScenarioNum = 1 Then
            Line = "[COST SETTINGS]"
            Call NEWLoadHeadingData(FileNum, Line, mvarNumCostSettingsLines, False, False, True)
            If mvarNumCostSettingsLines = 0 Then
                ' now try to load the generic data
                ReDim TheLines(4)
                ' The five parts join in order to "[COST SETTINGS -- SCENARIO #" + number + " -- "
                ' + Name + "]", the same form used for the transient control headings.
                TheLines(0) = "[COST SETTINGS -- SCENARIO #"
                TheLines(1) = ToSTR(ScenarioNum)
                TheLines(2) = " -- "
                TheLines(3) = Name
                TheLines(4) = "]"
                Line = String.Concat(TheLines)
                Call NEWLoadHeadingData(FileNum, Line, mvarNumCostSettingsLines, False, False, True)
            End If
        Else
            ReDim TheLines(4)
            TheLines(0) = "[COST SETTINGS -- SCENARIO #"
            TheLines(1) = ToSTR(ScenarioNum)
            TheLines(2) = " -- "
            TheLines(3) = Name
            TheLines(4) = "]"
            Line = String.Concat(TheLines)
            Call NEWLoadHeadingData(FileNum, Line, mvarNumCostSettingsLines, False, False, True)
        End If

        ' With no lines found the arrays keep whatever they held before.
        If mvarNumCostSettingsLines > 0 Then
            ReDim mvarCostSettingsDataName(mvarNumCostSettingsLines)
            ReDim mvarCostSettingsDataLine(mvarNumCostSettingsLines)
            Call ReturnLinesStored(mvarCostSettingsDataName, mvarCostSettingsDataLine)
        End If

        ErrLocation = ""

    End Sub
#End Region

#Region "Fluid Update Functions"

    ''' <summary>
    ''' Checks the property data defined for the project fluids in the scenario against those saved in the database,
    ''' allows the user to update the model from the database or not.
    ''' </summary>
    ''' <returns>Zero if no fluids are different from those saved in the database.  -1 User selected to cancel.
    ''' 1 if fluids were updated from the database. </returns>
    ''' <remarks></remarks>
    Private Function CheckProjectFluids() As Integer
        If EXE_Mode Then On Error Resume Next

        ' In batch or viewer mode no comparison or dialog happens and the model's fluids are kept.
        If BatchMode Or ViewerVersion Then Return 0

        Dim FluidList() As String
        Dim NumFluids As Integer = 0
        Dim FluidIdx As Integer
        Dim MtrlIdentifier As String
        Dim SolidsMtrlList As String = ""
        Dim SolidsExist As Boolean = False
        Dim dbFluidIdentifier As String
        Dim modFluidIdentifier As String
        ' Indexed by project fluid; 0 means keep the model data, and a positive value is the
        ' database custom fluid index to copy from when the user chooses the database.
        Dim AddFromDB() As Integer
        Dim i As Integer
        Dim FoundFluid As Boolean
        Dim CustomFluidIndex As Integer
        Dim TempDbl As Single
        Dim DoTheFluidCompare As Boolean = False

        Dim frmGenOpt As GeneralOptionsForm
        Dim oldCursor As System.Windows.Forms.Cursor
        Dim d_Temp As Integer
        '-------------------------------------------------------------------

        ReDim AddFromDB(SystemData.NumberOfProjectFluids)
        For FluidIdx = 1 To SystemData.NumberOfProjectFluids
            With SystemData.ProjectFluid(FluidIdx)
                FoundFluid = False
                AddFromDB(FluidIdx) = 0

                ' Only custom fluids are compared; other fluid types keep AddFromDB at 0.
                If .FluidType = FluidTypeEnum.CustomFluid Then
                    'check if solids are being used
                    If .NumSolidsAdded > 0 Then
                        SolidsExist = True
                    Else
                        ' Once any custom fluid with solids has been seen, the duplicate-name
                        ' check is skipped, so every later custom fluid is compared even if its
                        ' name was already handled.
                        If SolidsExist Then
                            'do no more checks, we are sure solids are being used
                        Else
                            'set any fluid identifiers that are listed in FluidList as found
                            For i = 1 To NumFluids
                                If FluidList(i) = .FluidName Then
                                    FoundFluid = True
                                    Exit For
                                End If
                            Next i
                        End If
                    End If

                    ' FluidList records names already compared so the same fluid name is not
                    ' listed twice in the message.
                    If Not (FoundFluid) Then
                        NumFluids = NumFluids + 1
                        ReDim Preserve FluidList(NumFluids)
                        FluidList(NumFluids) = .FluidName

                        'first, save the alias name into a temp variable so if the property data is different we 
                        '   can restore the alias if the user chooses to add the new property data from the DB
                        modFluidIdentifier = .FluidNameAlias

                        'now, for this fluid in the scenario object fluid list, save the dB data identifier
                        CustomFluidIndex = CUSTOM.GetCustomFluidIndex(.FluidName)
                        'if fluid does not exist in dB then no need to save data identifier for this fluid
                        If CustomFluidIndex > 0 Then
                            'next, set up the object with data from the DB
                            'NOTE: must use temp variable as will set up other data not just alias
                            CustomFluidObj(CustomFluidIndex).SetUpCustomData(d_Temp)
                            'create the new data str, save the new alias name, and restore the alias if different from the defn
                            dbFluidIdentifier = ToUpperAFT(CustomFluidObj(CustomFluidIndex).BuildData(True, True))
                            ' The model fluid takes the database alias only while its own
                            ' identifier is built, so a difference in alias alone never makes the
                            ' two identifiers differ.
                            .FluidNameAlias = CustomFluidObj(CustomFluidIndex).FluidNameAlias
                            'now set up the object as stored for this fluid
                            MtrlIdentifier = ToUpperAFT(.BuildData(True, True))
                            ' restore the alias
                            .FluidNameAlias = modFluidIdentifier
                            'compare the original scenario fluid data vs. what is in the dB
                            If MtrlIdentifier <> dbFluidIdentifier Then
                                ' Names are separated by line breaks so each different fluid shows
                                ' on its own line in the dialog.
                                If Len(SolidsMtrlList) > 0 Then SolidsMtrlList = SolidsMtrlList & vbCrLf
                                SolidsMtrlList = SolidsMtrlList & .FluidName
                                'just use the custom fluid index
                                AddFromDB(FluidIdx) = CustomFluidIndex
                            End If
                        End If
                    End If

                End If

            End With
        Next FluidIdx

        ' When no fluid differs, no dialog is shown and the unset Integer return value is 0.
        If Len(SolidsMtrlList) > 0 Then

            'There are fluids that are different than what are in the dB.
            SolidsMtrlList = "The following fluid(s) used in the scenario " & _
                                    "have different property data than what is currently in the database:" & _
                                    vbCrLf & vbCrLf & _
                                    SolidsMtrlList
            SolidsMtrlList = SolidsMtrlList & vbCrLf & vbCrLf & _
                                "NOTE: Fluid updates should be done in the Base Scenario (or the scenario where the fluid is first used)."

            'Now prompt whether to add the solids from the database or use the data defined in the model
            oldCursor = System.Windows.Forms.Cursor.Current
            ' The normal cursor is shown during the dialog and the previous one is restored
            ' afterwards.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' A visible global message form is hidden so it does not cover the dialog;
            ' DoTheFluidCompare remembers to show it again afterwards.
            If FormGlobalMesssage.Visible Then
                FormGlobalMesssage.Visible = False
                DoTheFluidCompare = True
            End If

            frmGenOpt = New GeneralOptionsForm

            With frmGenOpt

                .Text = "Update Fluids"
                .LBL_GeneralOptions.Text = SolidsMtrlList
                .NumOptions = 3
                .OPT_GeneralOptions_Option1.Text = "Update fluid(s) from database"
                .OPT_GeneralOptions_Option2.Text = "Keep using the fluids defined in the model"
                .OPT_GeneralOptions_Option3.Text = "Cancel loading the scenario"
                'default option
                .OPT_GeneralOptions_Option1.Checked = True
                .ShowHelp = False
                .ShowRemember = False
                .ShowDialog()


                'were solids chosen to be added from the database for this project?
                If (frmGenOpt.DialogResult <> Windows.Forms.DialogResult.OK) Then
                    CheckProjectFluids = -1
                Else
                    ' OptChosen 0, 1 and 2 match the three option labels set above; anything
                    ' beyond 1 also cancels.
                    Select Case .OptChosen
                        Case 0
                            'get the solids from the database
                            CheckProjectFluids = 1

                            For FluidIdx = 1 To SystemData.NumberOfProjectFluids
                                If AddFromDB(FluidIdx) > 0 Then
                                    With SystemData.ProjectFluid(FluidIdx)
                                        'copy values that are not property values back to original scenario object (alias, etc...)
                                        modFluidIdentifier = .FluidNameAlias
                                        ' Copies the database data into the project fluid, then
                                        ' puts back its own alias so the model's display name
                                        ' survives the update.
                                        .CopyMeFromFluidData(CustomFluidObj(AddFromDB(FluidIdx)), True, True)
                                        .FluidNameAlias = modFluidIdentifier
                                    End With
                                End If
                            Next FluidIdx

                            ' Pipe fluid properties are recalculated only when properties are
                            ' fully variable and the first project fluid is custom.
                            If SystemData.VariableProperties = VariableFluidFlags.FullyVariableProperties And SystemData.ProjectFluid(1).FluidType = FluidTypeEnum.CustomFluid Then

                                ' must call code to reset the pipe data for new
                                For i = 1 To MaxPipeIndex
                                    ' Finds the project fluid used by pipe i; pipes whose fluid is
                                    ' not found keep their current values.
                                    FluidIdx = FindProjectFluidIndex(SystemData, PipeObj(i).FluidName, 1, i)
                                    If FluidIdx > 0 Then
                                        With SystemData.ProjectFluid(FluidIdx)
                                            ' must change temp to current units
                                            TempDbl = ConvertTemperature(PipeObj(i).FluidTemperature, PipeObj(i).FluidTemperatureUnits, .TemperatureUnits)
                                            ' density to units
                                            PipeObj(i).FluidDensity = .GetDensityValue(TempDbl, True) * Convert_To_lbm_ft3(.DensityUnits) * Convert_From_lbm_ft3(PipeObj(i).FluidDensityUnits)
                                            ' viscosity to units
                                            PipeObj(i).FluidViscosity = .GetViscosityValue(TempDbl, True) * Convert_To_lbm_p_sec_ft(.ViscosityUnits) * Convert_From_lbm_p_sec_ft(PipeObj(i).FluidViscosityUnits)
                                            'vapor pressure to units
                                            If UnitsExist(PipeObj(i).FluidVaporPressureUnits) And UnitsExist(.VaporPressureUnits) Then
                                                ' Vapor pressure is converted only when both unit
                                                ' strings exist; otherwise it is set to 0 with units
                                                ' "None".
                                                PipeObj(i).FluidVaporPressure = ConvertPressure(.GetVaporPressureValue(TempDbl), .VaporPressureUnits, PipeObj(i).FluidVaporPressureUnits, -1.0!)
                                            Else
                                                PipeObj(i).FluidVaporPressure = 0.0!
                                                PipeObj(i).FluidVaporPressureUnits = "None"
                                            End If
                                        End With

                                    End If
                                Next i

                            End If


                            'since either fluid changed, fluid groups changed, so clear all archives
                            Call ClearAllArchives()
                        Case 1
                            'use solids in model
                            CheckProjectFluids = 0
                        Case Else
                            'exit
                            CheckProjectFluids = -1
                    End Select
                End If
            End With
            ' The form is disposed only after its OptChosen and DialogResult have been read.
            frmGenOpt.Dispose()

            If DoTheFluidCompare Then
                FormGlobalMesssage.Visible = True
                FormGlobalMesssage.Refresh()
                DoTheFluidCompare = False
            End If
            System.Windows.Forms.Cursor.Current = oldCursor

        End If

    End Function

#End Region

#Region "Method to change Fluid Groups - This whole procedure is not needed"
    Public Sub ChangeFluidGroupsOnGroupRename(ByRef OldName As String, ByRef NewName As String)

        'since a group name is being changed used by either this scenario or one
        'above it, check and change any input lines in the scenario

        If EXE_Mode Then On Error Resume Next


    End Sub
#End Region


    ''' <summary>
    ''' CopyLevel 0 copies all three parts, 1 only the variables, 2 only the goals and 3 only the
    ''' control settings; any other value copies nothing.
    ''' </summary>
    Public Sub SetGSCSameAsParent(ByRef CopyLevel As Integer)
        ' This routine sets the scenario GSC information to what is on the parent level
        ' this is the case when the scenario is created
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer, ID As Integer, j As Integer

        If CopyLevel = 1 Or CopyLevel = 0 Then

            ' Every variable's Apply flag is cleared first, so after the copy only those whose IDs
            ' are in the parent's list end up applied.
            For i = 1 To GSCManager.NumVariables
                GSCManager.VariableObj(i).Apply = False
            Next i

            ScenarioGSCVariables.CopyArrayFrom(mvarParentGSCVariables)
            With ScenarioGSCVariables
                For i = 1 To .NumElements
                    ID = .Element(i)
                    ' IDs with no matching variable return an index of 0 and are skipped.
                    j = GSCManager.GetVariableIndexFromID(ID)
                    If j > 0 Then
                        GSCManager.VariableObj(j).Apply = True
                    End If
                Next i
            End With

        End If

        If CopyLevel = 2 Or CopyLevel = 0 Then

            For i = 1 To GSCManager.NumGoals
                GSCManager.GoalObj(i).Apply = False
            Next i

            ' Goals follow the same clear, copy, then mark order as the variables above.
            ScenarioGSCGoals.CopyArrayFrom(mvarParentGSCGoals)

            With ScenarioGSCGoals
                For i = 1 To .NumElements
                    ID = .Element(i)
                    j = GSCManager.GetGoalIndexFromID(ID)
                    If j > 0 Then
                        GSCManager.GoalObj(j).Apply = True
                    End If
                Next i
            End With

        End If

        If CopyLevel = 3 Or CopyLevel = 0 Then
            ' The control settings are copied whole from the parent's data.
            ScenarioGSCCtrl.CopyMeFrom(mvarParentOptCtrl)
        End If

    End Sub

#Region " Archive File Read/Write "

    ''' <summary>
    ''' Same layout and return codes as ReadScenarioArchiveCostJctData, for the pipe optimization
    ''' archive; GetArchiveLineForTag searches the array filled here by tag within one set's column.
    ''' </summary>
    Public Function ReadScenarioArchiveOptPipeData(ByRef FileNum As Integer) As Integer
        ' This routine reads the Archive PIPE OPTIMIZATION data.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        Dim ArchiveSetIndex As Integer
        Dim TagIndex As Integer
        Dim Line As String
        Dim ErrCode As Integer
        Dim ReturnCode As Integer

        ReturnCode = 0

        NEWReadNumberOfItems(FileNum, "NumberOfArchiveOptPipes", mvarNumArchiveOptPipes, ErrCode, False)

        If ErrCode Then
            ReturnCode = -1
            Return ReturnCode
        End If

        ' Rows are optimization pipe tags and columns are archive sets, so mvarNumArchiveSets must
        ' be known before this call; old contents are discarded.
        ReDim mvarOptPipeArchiveData(mvarNumArchiveOptPipes, mvarNumArchiveSets)

        For ArchiveSetIndex = 1 To mvarNumArchiveSets
            For TagIndex = 1 To mvarNumArchiveOptPipes
                'read line in file and store it to the variable list
                Line = NewLineInput(FileNum)
                ' Lines are trimmed on input, so the tag number parsed later from each row starts
                ' at its first character.
                mvarOptPipeArchiveData(TagIndex, ArchiveSetIndex) = Trim(Line)
            Next TagIndex
        Next ArchiveSetIndex

        Return ReturnCode

    End Function

#End Region

End Class
