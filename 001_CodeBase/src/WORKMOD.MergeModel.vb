Option Compare Text

Imports AFT
Imports Northwoods.Go

Partial Module WORKMOD

    ''' <summary>
    ''' Fills the combo with the project fluids. Commercial and CECalc sources list one fluid only,
    ''' with item data -1, and CProps lists every fluid with its 1-based index.
    ''' </summary>
    Public Sub Load_ProjectFluids(ByVal Combo As AFTComboBox)
        Dim I As Integer

        With Combo

            .BindStart()

            Select Case COMPDATA.SystemData.DatabaseSource
                Case GlobalMod.DBType.dbCommercialDB, GlobalMod.DBType.dbCECalc
                    ' A commercial or CECalc fluid is listed only when there is exactly one
                    ' project fluid and its name is not empty. In every other case the list stays
                    ' empty.
                    If COMPDATA.SystemData.NumberOfProjectFluids = 1 Then
                        If Not EmptyString(COMPDATA.SystemData.ProjectFluid(1).FluidName) Then
                            .AFTListAdd(COMPDATA.SystemData.ProjectFluid(1).FluidName, -1)
                        End If
                    End If
                Case GlobalMod.DBType.dbCProps
                    'CPropsDB or custom
                    For I = 1 To COMPDATA.SystemData.NumberOfProjectFluids
                        If COMPDATA.SystemData.ProjectFluid(I).CPMixtureNumber = 0 Then
                            .AFTListAdd(COMPDATA.SystemData.ProjectFluid(I).FluidName, I)
                        Else
                            .AFTListAdd(COMPDATA.SystemData.ProjectFluid(I).FluidName & " (mixture)", I)
                        End If
                    Next
            End Select

            .BindEnd()

        End With

        ' The first entry is selected only when something was listed. When the list is empty, the
        ' selection is left as it was.
        If COMPDATA.SystemData.NumberOfProjectFluids > 0 And Combo.AFTList.Count > 0 Then
            Combo.SelectedItem = 0
        End If

    End Sub

    ''' <summary>
    ''' Returns 0 when no entry is selected or when every selected tag is 99999 or more. On equal
    ''' tags the first one in selection order is kept, because the test is strict.
    ''' </summary>
    Public Function LowTagJctIndex() As Object
        'Find the lowest tag junction and return its JctObj index
        'Might be 0
        Dim jNdx, TmpNdx, LowTag As Integer

        LowTagJctIndex = 0
        LowTag = 99999

        For jNdx = 1 To NumberSelectedJunctions
            TmpNdx = SelectJctArray(jNdx)
            ' Zero entries and junctions no longer flagged Selected are skipped.
            If TmpNdx > 0 Then
                If JctObj(TmpNdx).Selected Then
                    If JctObj(TmpNdx).Number < LowTag Then
                        LowTag = JctObj(TmpNdx).Number
                        LowTagJctIndex = TmpNdx
                    End If
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Behaves the same as LowTagJctIndex but for pipes. It returns 0 when no selected pipe has a
    ''' tag below 99999.
    ''' </summary>
    Public Function LowTagPipeIndex() As Integer
        'Find the lowest tag pipe and return its PipeObj index
        'Might be 0
        Dim pNdx, TmpNdx, LowTag As Integer

        LowTagPipeIndex = 0
        LowTag = 99999

        For pNdx = 1 To NumberSelectedPipes
            TmpNdx = SelectPipeArray(pNdx)
            If TmpNdx > 0 Then
                If PipeObj(TmpNdx).Selected Then
                    If PipeObj(TmpNdx).Number < LowTag Then
                        LowTag = PipeObj(TmpNdx).Number
                        LowTagPipeIndex = TmpNdx
                    End If
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Appends the merge file's base scenario junctions and pipes, gives new tags to any that clash
    ''' with the open model, brings in raw data references, reconnects the merged elements and
    ''' selects them. Any failure after loading has started is undone at NoFiles.
    ''' </summary>
    Public Sub MergeModel(ByVal wrkspace As AFTDiagram)
        'Adds all elements from the merge file to the currently opened file
        'Revises all tags to prevent duplicate tag numbers

        Dim pResult, FNum As Integer
        Dim MergeFile, MergePath As String
        Dim MergeAsDemo, FoundRawData As Boolean
        Dim JctNum, PipeNum As Integer
        Dim NumMergeScenarios, NumMergeJcts, NumMergePipes As Integer
        Dim OrigMaxJct As Integer = MaxJctIndex, OrigMaxPipe As Integer = MaxPipeIndex
        Dim OldTag, NewTag, NewLabelIndex, ImageIndex As Integer
        Dim tJunct As CJctCommon
        Dim tPump As CJctPump
        Dim L, I, m, K As Integer
        Dim Answer, DelStatus As Integer
        Dim NumMergeRawDataSets, NumRawDataSets As Integer
        Dim SepType As Integer = 0
        Dim LongMsg As String
        Dim TextLine As String
        Dim FileVersion As Single
        Dim RawDataLines() As String
        Dim RawDataName() As String
        Dim RawDataPath() As String
        Dim IsFromPnet() As Boolean

        If DemoType = 1 Then
            'Through an oversight by ME, DemoType 1 is allowed to call functions in WORKMOD.vb
            'But we don't want to allow that in this case, so:
            Cursor.Current = Cursors.Default
            LongMsg = "Cannot merge input files with Demo Option 1."
            ShowMessage(LongMsg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
            Exit Sub
        End If

        'browse to the input file
        If BrowseToFile("Merge Model", MergePath, MergeFile) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        FNum = FreeFile()
        FileOpen(FNum, MergePath, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        TextLine = LineInput(FNum)
        TextLine = Trim(TextLine)

        ' The first line is the header the program writes, "<SHORT NAME> VERSION <n> INPUT FILE".
        Dim Header As String = ToUpperAFT(GetAppVersionString(5)) & " VERSION"
        If Not Left(TextLine, Len(Header)) = Header Then
            'Input file is not an ARROW input file
            Cursor.Current = Cursors.Default
            LongMsg = "Input file is not an " & AFTAppName & " input file."
            MsgBox(LongMsg, MsgBoxStyle.Information, AFTAppName)
            FileClose(FNum)
            Exit Sub
        End If

        ' Strips the header prefix and keeps the number after it; for example "RENVEVIA ARROW
        ' VERSION 6 INPUT FILE" leaves " 6 INPUT FILE", and Val ignores the leading blank to give 6.
        TextLine = Right(TextLine, Len(TextLine) - Len(Header))
        FileVersion = Val(TextLine)
        ' Only a file whose version equals the running version merges without a prompt. Older
        ' files are always refused, and newer files need the user to confirm.
        If FileVersion < GetAppVersion("") Then
            'Merge file is from an older version
            FileClose(FNum)
            Cursor.Current = Cursors.Default
            LongMsg = "Merge file is in and older " & AFTAppName & " format. First open the file separately"
            LongMsg = LongMsg & " and save it in version " & Format(GetAppVersion(""), "#.0") & " format before merging."
            MsgBox(LongMsg, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        ElseIf FileVersion > GetAppVersion("") Then
            'Input file is later version than this application version
            Cursor.Current = Cursors.Default
            LongMsg = "Input file is from a later version of " & AFTAppName & " than " & _
                 Format(GetAppVersion(""), "#.0") & ", which you are currently running."
            LongMsg = LongMsg & " Thus the file format may not be consistent with " & _
                 AFTAppName & " " & Format(GetAppVersion(""), "#.0") & ". Do you want to try"
            LongMsg = LongMsg & " to open the file anyway?"
            m = MsgBox(LongMsg, MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore + _
                MsgBoxStyle.OkCancel, AFTAppName)
            ' Any answer other than No or Cancel goes on with the merge of the newer-format file.
            If m = MsgBoxResult.No Or m = MsgBoxResult.Cancel Then
                FileClose(FNum)
                Exit Sub
            End If
        End If

        MergeAsDemo = False
        ' A positive result refuses the file, a negative result marks it as a demo file, and zero
        ' is a normal file.
        pResult = CheckForDemo2File(FNum)

        If pResult > 0 Then
            'Error will result if file is not a demo file
            Cursor.Current = Cursors.Default
            LongMsg = "Cannot merge file created in the " & AFTAppName & " Demo."
            MsgBox(LongMsg, MsgBoxStyle.Information, AFTAppName)
            FileClose(FNum)
            GoTo NoFiles
        End If

        If pResult < 0 Then
            'Input file is from the demo version
            MergeAsDemo = True
        End If
        If MergeAsDemo Then
            'A Demo file has only one scenario and no labels
            FindHeading(FNum, "[SCENARIO  MANAGER]", pResult, False, False)
        Else
            FindHeading(FNum, "[SCENARIO MANAGER]", pResult, False, False)
        End If

        ReadNumberOfItems(FNum, "Number of Scenarios", NumMergeScenarios, pResult, False)
        If pResult <> 0 Then GoTo NotAFTFile
        If NumMergeScenarios > 1 Then
            LongMsg = "You have chosen a model that contains more than one scenario. Only the Base Scenario will be merged into the current model. See the documentation for information on how to merge in other scenarios."
            Answer = MsgBox(LongMsg, MsgBoxStyle.OkCancel, AFTAppName)
            If Answer = MsgBoxResult.Cancel Then
                'Abort the merge
                FileClose(FNum)
                Exit Sub
            End If
        End If

        'Load the junction data
        OrigMaxJct = MaxJctIndex

        FindHeading(FNum, "[JUNCTIONS -- SCENARIO #1", pResult, True, False)

        If pResult > 0 Then GoTo NotAFTFile

        ReadNumberOfItems(FNum, "NumberOfJunctions", NumMergeJcts, pResult, False)

        ' The junction limit is checked before any merged junction is created.
        If MaxJctIndex + NumMergeJcts > MaxAllowedJcts Then
            Cursor.Current = Cursors.Default
            LongMsg = "This merge process cannot be performed because it will result in more than"
            LongMsg = LongMsg & " the maximum number of junctions on the Workspace (Max = " & ToSTR(MaxAllowedJcts) & ")."
            MsgBox(LongMsg, MsgBoxStyle.Information, AFTAppName)
            FileClose(FNum)
            GoTo NoFiles
        End If

        ' Merged junctions are appended after the existing ones. MaxJctIndex rises once per line,
        ' so it always equals JctNum inside this loop.
        For JctNum = OrigMaxJct + 1 To OrigMaxJct + NumMergeJcts
            MaxJctIndex = MaxJctIndex + 1

            ' Each junction takes exactly one line after the count line, in file order.
            TextLine = LineInput(FNum)

            CreateJctObject(TextLine, JctNum, I, False, pResult)

            JctObj(JctNum).ParseData(TextLine, False, appNumbers.appNumberCurrent, FileVersion, -1)

            'Put the junction on the workspace and set up its label
            LoadAndSetupJctIcon(JctNum, wrkspace, False, 0)
            JctObj(JctNum).UpdateJctLabel(True)
            SetupObjectLabel(JctObj(JctNum).GoJunction)
            JctObj(JctNum).Locked = False
        Next

        'Load the Pipe data
        OrigMaxPipe = MaxPipeIndex

        FindHeading(FNum, "[PIPES -- SCENARIO #1", pResult, True, False)

        If pResult > 0 Then GoTo NotAFTFile

        ReadNumberOfItems(FNum, "NumberOfPipes", NumMergePipes, pResult, False)

        ' This check runs after the merged junctions are already on the workspace, so the NoFiles
        ' path must remove them as well.
        If MaxPipeIndex + NumMergePipes > MaxAllowedPipes Then
            Cursor.Current = Cursors.Default
            LongMsg = "This merge process cannot be performed because it will result in more than"
            LongMsg = LongMsg & " the maximum number of pipes on the Workspace (Max = " & ToSTR(MaxAllowedPipes) & ")."
            MsgBox(LongMsg, MsgBoxStyle.Information, AFTAppName)
            FileClose(FNum)
            GoTo NoFiles
        End If

            ' The array is grown once so it holds every merged pipe before any of them is created.
            ReDim Preserve PipeObj(MaxPipeIndex + NumMergePipes)

            For PipeNum = OrigMaxPipe + 1 To OrigMaxPipe + NumMergePipes
                MaxPipeIndex = MaxPipeIndex + 1

                PipeObj(PipeNum) = New CPipe

                'PipeIndex is publicly declared, so it is OK to make the
                'number and index number different
                PipeObj(PipeNum).PipeIndex = PipeNum
                ' Merged pipes are assigned to the scenario that is currently active.
                PipeObj(PipeNum).ScenarioName = ScenarioMgr.CurrentPathName

                TextLine = LineInput(FNum)
                PipeObj(PipeNum).ParseData(TextLine, appNumbers.appNumberCurrent, FileVersion)

                'Need to call this after the ParseData
                FORMWorkspace.DiagramWS.Document.Add(PipeObj(PipeNum).GoPipe)

                PipeObj(PipeNum).Locked = False
                PipeObj(PipeNum).Selected = False

                'Make sure links are behind nodes
                FORMWorkspace.DiagramWS.Document.LinksLayer.MoveBefore(Nothing, PipeObj(PipeNum).GoPipe)

                PipeObj(PipeNum).GoPipe.AFTSnapToGrid(FORMWorkspace.DiagramWS)

                ' MaxPipeIndex and PipeNum rise together, so this refers to the pipe being built.
                PipeObj(PipeNum).GoPipe.AFTPipe = PipeObj(MaxPipeIndex)

                'This is done so LabelText and Font properties will carry over
                SetupObjectLabel(PipeObj(PipeNum).GoPipe)

                'Set Dash value etc
                PipeObj(PipeNum).GoPipe.SetPipeProperties(FORMWorkspace.DiagramWS)

                PipeObj(PipeNum).UpdateLabel(True)
            Next

        FindMaxMinDia()

        ' The file is closed here before renumbering. Raw data sets are read later through a new
        ' handle.
        FileClose(FNum)

        FoundRawData = False
        If MaxJctIndex > OrigMaxJct Then
            ' Junctions are renumbered before pipes so that the merged pipes' end labels already
            ' carry the final junction tags before the pipes change their own tags.
            For JctNum = OrigMaxJct + 1 To MaxJctIndex
                'Now verify the tag numbers are OK
                'Start with the Junctions
                If Not JctTagRegister.IsTagOKToUse(JctObj(JctNum).Number) Then
                    'Tags from merged file conflict with current model
                    'Make sure that Tag number is changed in all connecting pipes

                    OldTag = JctObj(JctNum).Number

                    'Change the tag to an available number
                    NewTag = FindAvailJctNum(-1)
                    JctObj(JctNum).UpdateTagOnly((NewTag))

                    ImageIndex = JctObj(JctNum).ImageIndex
                    NewLabelIndex = JctObj(JctNum).WSLabelIndex

                    'Update the tag number on all pipes that connect to this junction
                    For PipeNum = OrigMaxPipe + 1 To MaxPipeIndex
                        ' Both ends are checked separately, so a pipe whose two end labels match
                        ' the same old tag gets both of them changed.
                        If PipeObj(PipeNum).UpstreamJctLabel = OldTag Then
                            PipeObj(PipeNum).UpstreamJctLabel = NewTag
                        End If

                        If PipeObj(PipeNum).DownstreamJctLabel = OldTag Then
                            PipeObj(PipeNum).DownstreamJctLabel = NewTag
                        End If
                    Next PipeNum
                Else
                    'Mergefile has no conflicts with current model
                    'Add the tag to the Junction Tag Register
                    JctTagRegister.ChangeTag(0, JctObj(JctNum).Number, ScenarioMgr.CurrentPathName, JctNum, JctObj(JctNum).JctType)
                End If
                JctObj(JctNum).UpdateJctLabel(True)
                UpdateObjectLabel(JctObj(JctNum).GoJunction)

                'Look for raw data in the merged junctions
                tJunct = JctObj(JctNum)
                ' A pump keeps a raw data file name for each configuration, while other junctions
                ' keep a single name on the junction.
                If tJunct.JctType = JunctionTypeEnum.PUMP Then
                    'Need to look for a raw data file name in the configs
                    tPump = tJunct.JPump
                    ' One configuration with a file name is enough, so the search stops at the
                    ' first one found.
                    For K = 1 To tPump.NumConfigs
                        If Not EmptyString(tPump.PumpConfig(K).RawDataFileName) Then
                            FoundRawData = True
                            Exit For
                        End If
                    Next
                    tPump = Nothing
                Else
                    If Not EmptyString(tJunct.RawDataFileName) Then
                        FoundRawData = True
                    End If
                End If
                tJunct = Nothing

            Next JctNum
        End If

        'Now for the pipes
        If MaxPipeIndex > OrigMaxPipe Then
            For PipeNum = OrigMaxPipe + 1 To MaxPipeIndex
                With PipeObj(PipeNum)
                    If Not PipeTagRegister.IsTagOKToUse(.Number) Then
                        'Mergefile has conflicts current model
                        'Also change tag reference on junctions connected to this pipe

                        OldTag = PipeObj(PipeNum).Number
                        NewTag = FindAvailPipeNum(-1)

                        .UpdateTagOnly((NewTag))
                        NewLabelIndex = PipeObj(PipeNum).WSLabelIndex

                        .ChangeJctsOnNumChange(OldTag, NewTag)
                    Else
                        'Mergefile pipe has no conflicts with current model
                        'Add the tag to the Pipe Tag Register
                        PipeTagRegister.ChangeTag(0, .Number, ScenarioMgr.CurrentPathName, PipeNum, 0)
                    End If

                    .UpdateLabel(True)
                End With

            Next PipeNum

        End If

        'Bring in the Raw data sets
        If FoundRawData Then
            ' The section is read from the start of the file again on a fresh handle because the
            ' first handle was already closed.
            FNum = FreeFile()
            FileOpen(FNum, MergePath, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            FindHeading(FNum, "[RAW DATA SETS]", pResult, False, False)
            ReadNumberOfItems(FNum, "Number Raw Data Sets", NumMergeRawDataSets, pResult, False)
            ' A missing section or count is treated as zero raw data sets.
            If pResult <> 0 Then
                NumMergeRawDataSets = 0
            End If

            If NumMergeRawDataSets > 0 Then
                ReDim RawDataLines(NumMergeRawDataSets)
                ReDim RawDataName(NumMergeRawDataSets)
                ReDim RawDataPath(NumMergeRawDataSets)
                ReDim IsFromPnet(NumMergeRawDataSets)

                For m = 1 To NumMergeRawDataSets
                    RawDataLines(m) = LineInput(FNum)

                    ' Reading starts at character 1, so the data set name is taken from the first
                    ' field of its line.
                    L = 1
                    GetStringData(RawDataLines(m), L, SepType, RawDataName(m), pResult, True)

                    IsFromPnet(m) = False
                Next m
            End If

            'Now point the raw data names to the new datasets
            For JctNum = OrigMaxJct + 1 To MaxJctIndex

                tJunct = JctObj(JctNum)
                If tJunct.JctType = JunctionTypeEnum.PUMP Then
                    'Need to look for a raw data file name in the configs
                    tPump = tJunct.JPump
                    For K = 1 To tPump.NumConfigs
                        If Not EmptyString(tPump.PumpConfig(K).RawDataFileName) Then
                            If NumRawDataSets <= 0 Then
                                tPump.PumpConfig(K).RawDataFileName = "None"
                            End If
                        End If
                    Next K
                    SetRawDataReferences(JctNum)
                    tPump = Nothing
                Else
                    If Not EmptyString(tJunct.RawDataFileName) Then
                        If NumRawDataSets > 0 Then
                            SetRawDataReferences(JctNum)
                        Else
                            ' A name that cannot be matched to a data set is replaced with "None".
                            tJunct.RawDataFileName = "None"
                        End If
                    End If
                End If
                tJunct = Nothing
            Next

            FileClose(FNum)
        End If

        'Check if the tag register contains any entries that are no longer needed
        JctTagRegister.CleanUpDeletedTags(False)
        ' Cleanup runs only after both renumbering passes have registered every merged tag.
        PipeTagRegister.CleanUpDeletedTags(False)

        With FORMWorkspace
            If .Enabled And .Visible Then .Focus()
        End With

        FORMMDI.SetActiveForm(FORMWorkspace)

        ' Connections are made only after the renumbering, so pipe end labels and junction tags
        ' already agree.
        AutoConnectAll(False)

        'Set all the merged items as Selected
        NoItemsSelected(False)
        ' The previous selection is cleared, and afterwards only the merged items are left
        ' selected.
        For JctNum = OrigMaxJct + 1 To MaxJctIndex
            ImageIndex = JctObj(JctNum).ImageIndex
            JctObj(JctNum).Selected = True
        Next

        For PipeNum = OrigMaxPipe + 1 To MaxPipeIndex
            PipeObj(PipeNum).Selected = True
        Next

        ' Rebuilds the selection arrays from the Selected flags. LowTagJctIndex and
        ' LowTagPipeIndex read these arrays.
        SetSelectedArrays()

        UpdateEditMenus()

        FileClose(FNum)

        ' The model is marked as modified and the input form is refreshed, so the merge counts as
        ' an unsaved change.
        ModelChangeEffect(-1, False, False)
        'Model has been modified
        SetModelStatus(False, False, True)

        FormInputFillData()

        Cursor.Current = Cursors.Default
        LongMsg = "Merge complete. Duplicate pipe and junction numbers in merge model were changed"
        LongMsg = LongMsg & " to ensure no conflict with current model."
        MsgBox(LongMsg, MsgBoxStyle.Information, AFTAppName)

        Exit Sub

NoFiles:
        Err.Clear()
        Cursor.Current = Cursors.WaitCursor

        'When a merge fails the entire merge is canceled
        If NumMergePipes > 0 Then
            ' Pipes are removed before junctions, from the highest merged index down to
            ' OrigMaxPipe + 1.
            For PipeNum = OrigMaxPipe + NumMergePipes To OrigMaxPipe + 1 Step -1
                SwitchAndDelPipe(PipeNum, DelStatus, True)
            Next
        End If

        If NumMergeJcts > 0 Then
            For JctNum = OrigMaxJct + NumMergeJcts To OrigMaxJct + 1 Step -1
                SwitchAndDelJct(JctNum, DelStatus, False, True)
            Next
        End If

        ' The counts go back to their pre-merge values whatever the deletes did.
        MaxJctIndex = OrigMaxJct
        MaxPipeIndex = OrigMaxPipe

        NoItemsSelected(False)

        Cursor.Current = Cursors.Default
        Exit Sub

' Reached when a heading or a count is not found. After the message it continues at NoFiles, which
' undoes the merge.
NotAFTFile:
        FileClose(FNum)
        Cursor.Current = Cursors.Default
        LongMsg = "An unknown error occurred during the merge process. Merge not performed."
        MsgBox(LongMsg, MsgBoxStyle.Exclamation, AFTAppName)
        GoTo NoFiles
    End Sub

End Module
