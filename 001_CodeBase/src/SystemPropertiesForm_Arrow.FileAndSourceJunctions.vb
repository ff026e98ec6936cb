' Loads fluid mixtures from a saved project file, commits the system properties dialog on OK,
' brings junction fluid names into line with the project fluids, and handles the search, remove,
' alias and equation-of-state controls. On OK, DataOnCloseOK runs first, then TransferSystemData,
' then ChangeAllSourceJunctions, so junctions are checked against the fluid list just committed to
' SystemData. The file load reads sections through LoadHeadingData and GetInputLine, lists the
' mixtures in a SameAsOtherMixture dialog, and adds the checked ones to the fluid tree with new
' mixture numbers. Option Compare Text makes every string comparison here ignore case, including
' fluid name matches.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports System.IO
Imports EGIS.ShapeFileLib

Partial Friend Class SystemPropertiesForm_Arrow
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Reads the fluid section of a chosen file, lists only its mixture entries in a
	''' SameAsOtherMixture dialog, and adds each checked mixture not already in the project to the
	''' fluid tree. Every exit after the file opens resets the cursor and closes file number FN.
	''' </summary>
	Private Sub BTN_LoadFromFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_LoadFromFile.Click

		'**********************************************************************
		'LOADS PROJECT DATA FROM A FILE, DEPENDING ON MODEL BEING RUN
		'
		'Called by: SystemPropertiesForm_FormClicked
		'
		'Calls:     LoadHeadingData
		'           GetInputLine
		'           AddFluidToTree
		'
		'Created:   7/5/95
		'Revised:   10/27/95
		'**********************************************************************
        On Error Resume Next

        Dim ReadBuf As String 'From the file
        Dim i As Integer ' Index
        Dim ScenarioNode As TreeNode 'Treenode object
        Dim NumSections As Integer
        Dim readBuffer, lenBuf As String
        Dim NumLinesRead As Integer
        Dim FN As Integer
        Dim FileName As String
        Dim FluidSource As Integer
        Dim NumFluidsFound As Integer
        Dim FluidData() As CFluid
        Dim FluidCounter As Integer
        Dim FluidText As String
        Dim FluidNCountProject As Integer
        Dim FluidCounterScenario As Integer
        Dim SameAsOtherMixture As SameAsOtherMixture
        Dim q As Integer

        ' Error trapping is already set to resume here, so an error raised by the open dialog does
        ' not throw. It is left in Err and tested right after ShowDialog.
        With FORMMDI.CMDialogOpen
            .Title = "Load Fluids From File"
            .Filter = "Arrow (*.aro)|*.aro|All (*.*)|*.*"
            .DefaultExt = "aro"
            .FileName = "*.aro"
            .ShowDialog()
        End With

        ' Error number 2 from the dialog ends the load with no message. Any other non-zero number
        ' is turned into text by CMDialogErrorCheck and shown.
        If Err.Number = 2 Then Exit Sub

        If Err.Number <> 0 Then
            ReadBuf = "The following error occurred while reading file:" & vbCrLf & vbCrLf
            ReadBuf = ReadBuf & Space(6) & CMDialogErrorCheck(Err.Number)
            Beep()
            MsgBox(ReadBuf, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        Else
            FileName = FORMMDI.CMDialogOpen.FileName

            ' A name that does not exist on disk ends the load silently, before a file number is
            ' taken.
            If FileExists(FileName) Then
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                FN = FreeFile()
                FileOpen(FN, FileName, OpenMode.Input)
            Else
                Exit Sub
            End If
        End If


        If EXE_Mode Then On Error Resume Next

        readBuffer = "[FLUID DATA"
        ' LoadHeadingData gets the file number and the heading to find, and returns the number of
        ' matching sections in NumSections. The GetInputLine calls below take no file number, so
        ' they read from what this call loaded and must come after it.
        LoadHeadingData(FN, readBuffer, NumSections, True, False)

        If NumSections = 0 Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Beep()
            MsgBox("There is no fluid data in that file.", MsgBoxStyle.Exclamation, AFTAppName)
            FileClose(FN)
            Exit Sub
        End If

        ' The -1 stays when the source line is missing, so a file without that line is rejected
        ' exactly like one with another source code. Only source value 2 passes the test below.
        FluidSource = -1
        GetInputLine("Fluid Database Source", NumLinesRead, readBuffer, lenBuf)
        If NumLinesRead > 0 Then FluidSource = CInteger(readBuffer, False)

        If FluidSource <> 2 Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Beep()
            MsgBox("This file does not contain any Chempak fluids in the base scenario.", MsgBoxStyle.Exclamation, AFTAppName)
            FileClose(FN)
            Exit Sub
        End If

        ' A missing count line counts as zero fluids, which ends the load with the same message as
        ' a wrong source.
        GetInputLine("Number of Fluids", NumLinesRead, readBuffer, lenBuf)
        If NumLinesRead > 0 Then
            NumFluidsFound = CInt(readBuffer)
        Else
            NumFluidsFound = 0
        End If

        If NumFluidsFound <= 0 Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Beep()
            MsgBox("This file does not contain any Chempak fluids in the base scenario.", MsgBoxStyle.Exclamation, AFTAppName)
            FileClose(FN)
            Exit Sub
        End If

        ' The array has upper bound NumFluidsFound and is used from index 1, with index 0 left
        ' empty. This lets FluidCounter serve as both the array index and the list item value.
        ReDim FluidData(NumFluidsFound)
        SameAsOtherMixture = New SameAsOtherMixture

        With SameAsOtherMixture.LST_LoadMixures
            .BindStart()

            ' Each entry is read under the key "Fluid n" and parsed into a new CFluid. Only
            ' entries whose CPNumFluidsInMixture is above zero are listed. For example, if the
            ' file holds three fluids and only the second is a mixture, the list gets one item
            ' whose value is 2.
            For FluidCounter = 1 To NumFluidsFound
                readBuffer = "Fluid " & FluidCounter
                GetInputLine(readBuffer, NumLinesRead, FluidText, lenBuf)
                If NumLinesRead > 0 Then
                    FluidNCountProject = 1
                    FluidData(FluidCounter) = New CFluid
                    FluidData(FluidCounter).ParseData(FluidText)
                    If FluidData(FluidCounter).CPNumFluidsInMixture > 0 Then
                        .AFTListAdd(FluidData(FluidCounter).FluidName, FluidCounter)
                    End If
                End If
            Next FluidCounter
            .BindEnd()
        End With

        'Protect against mixture not in file?
        If SameAsOtherMixture.LST_LoadMixures.Items.Count = 0 Then
            ' An empty list means the file had fluids but none with mixture components. The
            ' dialog, created but not yet shown, is closed and the parsed fluids are released
            ' before leaving.
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Beep()
            MsgBox("This file does not contain any Chempak mixtures in the base scenario.", MsgBoxStyle.Exclamation, AFTAppName)
            SameAsOtherMixture.Close()
            FileClose(FN)
            For q = 1 To NumFluidsFound
                FluidData(q) = Nothing
            Next q
            FluidData = Nothing
            Exit Sub
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default

        ' ShowLoadFromFile hands this form to the mixture dialog before it is shown modally.
        ' Nothing below runs until the user closes it.
        SameAsOtherMixture.ShowLoadFromFile(Me)
        SameAsOtherMixture.ShowDialog()

        If SameAsOtherMixture.DialogResult = System.Windows.Forms.DialogResult.OK Then
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' New mixture numbers continue from a count of the top-level tree nodes for which
            ' SysPropFluidType of the node tag returns 1. With two such nodes and two new mixtures
            ' checked, the new ones get numbers 3 and 4.
            FluidCounterScenario = 0
            For Each ScenarioNode In TVW_ProjectFluids.Nodes
                If ScenarioNode.Parent Is Nothing Then
                    If SysPropFluidType(CStr(ScenarioNode.Tag)) = 1 Then FluidCounterScenario = FluidCounterScenario + 1
                End If
            Next ScenarioNode

            With SameAsOtherMixture.LST_LoadMixures
                For i = 0 To .Items.Count - 1
                    If .GetItemChecked(i) Then
                        ' The item value stored while the list was filled maps the checked row
                        ' back to its parsed CFluid.
                        FluidCounter = CType(SameAsOtherMixture.LST_LoadMixures.Items(i), AFTListItem).Value
                        ' A name already in the project is reported and skipped without using up a
                        ' number, so the numbers stay consecutive over the fluids actually added.
                        If FluidAlreadyInProject(FluidData(FluidCounter).FluidName) = 0 Then
                            FluidCounterScenario = FluidCounterScenario + 1

                            ' The number is set before AddFluidToTree receives the object, so that
                            ' call sees the new value.
                            FluidData(FluidCounter).CPMixtureNumber = FluidCounterScenario

                            AddFluidToTree(FluidData(FluidCounter))

                        Else
                            Cursor.Current = Cursors.Default
                            Beep()
                            MsgBox(FluidData(FluidCounter).FluidName & " is already in the project in the base scenario.", MsgBoxStyle.Exclamation, AFTAppName)
                            Cursor.Current = Cursors.WaitCursor
                        End If
                    End If
                Next i
            End With
        End If

        'More protection
        SameAsOtherMixture.Close()

        ' The file is closed and the array references are cleared whether or not the dialog
        ' returned OK.
        FileClose(FN)

        For i = 1 To NumFluidsFound
            FluidData(i) = Nothing
        Next i

        FluidData = Nothing

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Commits the dialog. Validation, output clearing, the transfer into system data and junction
    ''' reconciliation run in turn, and an early exit at any step leaves the form open with the
    ''' user's edits.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        '**********************************************************************
        'CLICKING THE OK BUTTON ON THE SYSTEM PROPERTIES FORM CALLS THIS PROCEDURE
        '
        'Called by: SystemPropertiesForm_FormClicked
        '
        'Calls:     DataOnCloseOK
        '           ClearOutputWindows
        '           TransferSystemData
        '           ChangeAllSourceJunctions
        '           FillGeneralList
        '
        'Created:   7/15/95
        'Revised:   12/8/95
        '           3/3/96
        '           7/15/96
        '**********************************************************************
        Dim ClearData As Boolean

        If EXE_Mode Then On Error Resume Next

        ' Cancelled is cleared before the steps below, so the test after TransferSystemData
        ' reflects only this click.
        Cancelled = False

        If Not DataOnCloseOK() Then Exit Sub

        ' ClearData is read right after this call. When it is True, the handler returns before
        ' anything is transferred.
        ClearOutputWindows(False, True, True, ClearData, True)

        If ClearData Then Exit Sub

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        TransferSystemData()

        If Cancelled Then Exit Sub

        ' Junction fluid names are reconciled only after the transfer, so they are checked against
        ' the fluids now in SystemData. The fluid-defined flag in FORMMDI.Data(2) is recomputed
        ' after both steps.
        ChangeAllSourceJunctions()

        FORMMDI.Data(2) = IsFluidAllDefined()

        ' When the model data window is active, its list is refilled at once. Otherwise only
        ' WorkspaceChangeFlag is set.
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW Then
            FillGeneralList()
        Else
            WorkspaceChangeFlag = True
        End If

        ' Every OK that gets this far marks the model unsaved, even if no value changed.
        ModelSavedFlag = False

        UnloadFormObjects()

        ' DialogResult is set before Close, so the caller of ShowDialog receives OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns False when any entry fails its check. Every check runs even after one fails, each
    ''' adding its result to the shared SpecInputError flag.
    ''' </summary>
    Private Function DataOnCloseOK() As Boolean

        '*******************************************************************************
        'CHECKS WHETHER DIALOG IS OK TO UNLOAD, CALLED FROM MULTIPLE PLACES WHERE AN
        ' OK ACTION ON THE DIALOG HAS AROSE
        '
        'Created:   10/23/96
        'Revised:   11/27/96, Let user unload when paragraph not changed
        '
        '              Called by:
        '               BTN_OK_Click
        '
        '              Calls:
        '               CheckParameterMagnitude
        '               CheckSpecWinPressure
        '               CheckSpecWinTemperature
        '*******************************************************************************
        If EXE_Mode Then On Error Resume Next

        DataOnCloseOK = True

        ' CloseFormFlag is raised before the checks. If any check clears it, the test below counts
        ' that as a failure too.
        CloseFormFlag = True

        Dim SpecInputError As Boolean = False

        CheckSpecWinPressure(TXT_AtmosphericPressure, CMB_AtmosphericPressureUnits, "Atmospheric Pressure", SpecInputError, True)
        CheckSpecWinPressure(TXT_STPPressure, CMB_STPPressureUnits, "Pressure", SpecInputError, True)

        CheckSpecWinTemperature(TXT_STPTemperature, CMB_STPTemperatureUnits, SpecInputError)

        ' Where the other checks pass a fixed number, the laminar check receives the value typed
        ' in the turbulent box. Its outcome therefore depends on that box as well.
        CheckParameterMagnitude(TXT_Laminar, "Laminar Reynolds Number", 0.0!, 1, CSingle(TXT_Turbulent.Text, False, False), 1, SpecInputError, False)
        CheckParameterMagnitude(TXT_Turbulent, "Turbulent Reynolds Number", 0.0!, 1, 1.0!, 2, SpecInputError, False)
        CheckParameterMagnitude(TXT_SpecificHeatRatio, "Specific Heat Ratio", 1.0!, 1, 1.0!, 2, SpecInputError, False)
        CheckParameterMagnitude(TXT_Z, "Compressibility Factor (Z)", 0.0!, 1, 1.0!, 2, SpecInputError, False)

        'JIRA ID# 140 Start
        'unloads Arrow Form even if no data has changed
        'If all data is defined, still exit with no message box
        If Not CloseFormFlag Then SpecInputError = True
        'JIRA ID# 140 End

        If SpecInputError Then DataOnCloseOK = False

    End Function

    ''' <summary>
    ''' Searches the first NumFluidAlias entries of CPFluidName for the given name and returns the
    ''' matching CPFluidNameAlias entry. With no match, or with NumFluidAlias at 0 so the loop is
    ''' skipped, the input comes back unchanged.
    ''' </summary>
    Private Function GetAliasName(ByRef FullFluidName As String) As String

        '*********************************************************************
        'GIVEN THE FULL FLUID NAME, RETURN THE ALIAS NAME
        'Created: 8/10/95
        'Revised: 9/29/95
        '
        '       Called by:
        '        PopulateTreeView
        '
        '       Calls:
        '        None
        '*********************************************************************
        Dim FluidNameIndex As Integer
        ' The flag, not the loop index, decides the result. After a loop with no match the index
        ' is NumFluidAlias + 1, for example 4 with three aliases, which points at no matching
        ' entry.
        Dim FoundFluidFlag As Boolean

        FoundFluidFlag = False

        For FluidNameIndex = 1 To NumFluidAlias
            If CPFluidName(FluidNameIndex) = FullFluidName Then
                FoundFluidFlag = True
                Exit For
            End If
        Next FluidNameIndex

        If FoundFluidFlag Then
            GetAliasName = CPFluidNameAlias(FluidNameIndex)
        Else
            GetAliasName = FullFluidName
        End If

    End Function

	Private Sub BTN_ResetAlias_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ResetAlias.Click

		'**********************************************************************
		'Displays the default name of the fluid in the alias textbox.
		'
		'Called by: SystemPropertiesForm_FormClicked
		'
		'Calls:     SetAliasName
		'
		'Created:   5/12/98
		'Revised:
		'**********************************************************************
		With TXT_Alias
			' Acts only while the alias box is enabled. It puts the name kept in the box's Tag
			' back into the box and records that name as the alias through SetAliasName, keyed by
			' the same Tag.
			If .Enabled Then
				.Text = CStr(.Tag)
				SetAliasName(.Tag, .Text)
            End If
        End With

    End Sub

    Private Sub BTN_SameAsParent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SameAsParent.Click
        ' Opens the cmData menu directly below the button, at x 0 and y equal to the button
        ' height, measured from the button's own corner.
        cmData.Show(CType(eventSender, Control), 0, CType(eventSender, Button).Height)
    End Sub

    Private Sub BTN_Search_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Search.Click

        If EXE_Mode Then On Error Resume Next
        ' Focus returns to the fluid list after the search, whatever it found.
        SearchChempak(LVW_AvailableFluids)
        LVW_AvailableFluids.Focus()

    End Sub

    Private Sub BTN_Remove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Remove.Click

        '**********************************************************************
        'Gets confirmation from user before deleting a fluid from the project.
        'The actual remove is done by RemoveFluid.
        '
        'Called by: SystemPropertiesForm_FormClicked
        '
        'Calls:     RemoveFluid
        '
        'Created:   7/5/95
        'Revised:   9/11/95
        '           10/9/95
        '           10/23/96
        '           11/27/96, Fixed treeview problem
        '**********************************************************************
        Dim SelectedFluID As String

        ' With no selected node the user is told and nothing else happens. Otherwise the user must
        ' confirm, and Cancel leaves the project untouched.
        If TVW_ProjectFluids.SelectedNode Is Nothing Then
            SelectedFluID = "No fluid is selected. Cannot remove."

            Beep()
            MsgBox(SelectedFluID, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        SelectedFluID = "Delete " & TVW_ProjectFluids.SelectedNode.Text & " from model?"

        If MsgBox(SelectedFluID, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, AFTAppName) = MsgBoxResult.Cancel Then Exit Sub

        RemoveFluid()

        ' Both buttons are disabled after every removal, whichever node the tree selects next.
        BTN_Remove.Enabled = False
        BTN_AddToDatabase.Enabled = False

    End Sub

    ''' <summary>
    ''' Brings the fluid name of each tank, flow source, branch and known pressure junction in line
    ''' with the number of project fluids, then updates the model defined status. With no fluids,
    ''' all junctions are marked undefined and those four types get "None". With two or more, only
    ''' names no longer available become "None". With one fluid, the user may switch every junction
    ''' to it when any differs.
    ''' </summary>
    Private Sub ChangeAllSourceJunctions()

        '*********************************************************************
        'IF WINDOW HAS BEEN CHANGED TO MACHACK, DO CERTAIN THINGS WITHIN THE
        'JUNCTION DATA WINDOW THAT KEEP DATA CONSISTENT
        '
        'Created:   6/7/95
        'Revised:   1/23/96, FIX PROBLEM WITH VALIDITY CHECKING OF BRANCH JCT
        '           11/5/96
        '
        '   Called by :
        '       BTN_OK_Click
        '
        '   Calls:
        '       IsJctDefined,SetModelDefinedStatus
        '
        '*********************************************************************
        Dim NewFluidName As String
        Dim AtLeastOneChanged As Boolean
        Dim JctCounter As Integer
        Dim SaveJctDefinedStatus As Integer 'If saving data was okay
        Dim JctMenuDataIndex As Integer
        Dim MsgToUsr As String
        Dim FluidCount As Integer

        AtLeastOneChanged = False

        FluidCount = SystemData.NumberOfProjectFluids

        If FluidCount = 0 Then
            NewFluidName = "None"
            AtLeastOneChanged = True

            For JctCounter = 1 To MaxJctIndex
                With JctObj(JctCounter)
                    ' Defined is cleared on every junction, including types other than the four
                    ' whose names are set.
                    .Defined = False

                    Select Case .JctType
                        Case 2 'Tank
                            .JTank.FluidName = NewFluidName
                        Case 3 'Flow source
                            .JFlowKnown.FluidName = NewFluidName
                        Case 1 'Branch
                            .JBranch.FluidName = NewFluidName
                        Case 4 'Known pressure
                            .JPresKnown.FluidName = NewFluidName
                    End Select
                End With
            Next JctCounter

        ElseIf FluidCount >= 2 Then
            ' A blank name is left as it is. Only a name that FluidAvailable rejects is replaced,
            ' and each replacement sets AtLeastOneChanged.
            For JctCounter = 1 To MaxJctIndex
                With JctObj(JctCounter)
                    Select Case .JctType
                        Case 2 'Tank
                            If (Not EmptyString(.JTank.FluidName)) And Not FluidAvailable(.JTank.FluidName) Then
                                .JTank.FluidName = "None"
                                AtLeastOneChanged = True
                            End If
                        Case 3 'Flow source
                            If (Not EmptyString(.JFlowKnown.FluidName)) And Not FluidAvailable(.JFlowKnown.FluidName) Then
                                .JFlowKnown.FluidName = "None"
                                AtLeastOneChanged = True
                            End If
                        Case 1 'Branch
                            If (Not EmptyString(.JBranch.FluidName)) And Not FluidAvailable(.JBranch.FluidName) Then
                                .JBranch.FluidName = "None"
                                AtLeastOneChanged = True
                            End If
                        Case 4 'Known pressure
                            If (Not EmptyString(.JPresKnown.FluidName)) And Not FluidAvailable(.JPresKnown.FluidName) Then
                                .JPresKnown.FluidName = "None"
                                AtLeastOneChanged = True
                            End If
                    End Select
                End With
            Next JctCounter
        ElseIf FluidCount = 1 Then
            ' The suffix " (mixture)" is added only when GetOption for FRM_DatabaseOptions returns
            ' 2 and the fluid's mixture number is non-zero. For example, a fluid named Water with
            ' mixture number 3 gives "Water (mixture)". Every other case uses the plain name.
            If GetOption(FRM_DatabaseOptions, -1) = 2 Then
                If SystemData.ProjectFluid(1).CPMixtureNumber = 0 Then
                    NewFluidName = SystemData.ProjectFluid(1).FluidName
                Else
                    NewFluidName = SystemData.ProjectFluid(1).FluidName & " (mixture)"
                End If
            Else
                NewFluidName = SystemData.ProjectFluid(1).FluidName
            End If

            Dim HasChanged As Boolean = False

            ' The scan stops at the first junction that differs, because one difference is enough
            ' to ask the user. Exit For inside the Select leaves the junction loop, not just the
            ' case. A branch counts only when UnitsExist also reports units for its boundary flow.
            For JctCounter = 1 To MaxJctIndex
                With JctObj(JctCounter)

                    Select Case .JctType
                        Case 2 'Tank
                            If .JTank.FluidName <> NewFluidName Then
                                HasChanged = True
                                Exit For
                            End If
                        Case 3 'Flow source
                            If .JFlowKnown.FluidName <> NewFluidName Then
                                HasChanged = True
                                Exit For
                            End If
                        Case 1 'Branch
                            'WE CAN SET THIS WITH A NEW MODEL ALREADY SET UP. QUESTION IF USER
                            'WANTS TO CHANGE IT
                            If (.JBranch.FluidName <> NewFluidName) And UnitsExist(.JBranch.BoundaryFlowUnits) Then
                                HasChanged = True
                                Exit For
                            End If
                        Case 4 'Known pressure
                            If .JPresKnown.FluidName <> NewFluidName Then
                                HasChanged = True
                                Exit For
                            End If
                    End Select
                End With
            Next JctCounter

            If HasChanged Then
                Cursor.Current = Cursors.Default
                MsgToUsr = "You have changed to a new fluid. Would you like to change all the" & " junctions to use " & NewFluidName & "?"

                ' The message box result is compared with vbYes and vbNo as an integer; the Yes/No
                ' style allows no other answer.
                JctMenuDataIndex = CInt(MsgBox(MsgToUsr, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName))

                Cursor.Current = Cursors.WaitCursor

                If JctMenuDataIndex = vbYes Then
                    ' Yes writes the new name into every junction of the four types, then reruns
                    ' each junction's defined check. AtLeastOneChanged is restarted and set only
                    ' when IsJctDefined returns something other than -1.
                    AtLeastOneChanged = False
                    For JctCounter = 1 To MaxJctIndex

                        With JctObj(JctCounter)


                            Select Case .JctType

                                Case 2 'Tank
                                    .JTank.FluidName = NewFluidName

                                Case 3 'Flow source
                                    .JFlowKnown.FluidName = NewFluidName

                                Case 1 'Branch
                                    .JBranch.FluidName = NewFluidName

                                Case 4 'Known pressure
                                    .JPresKnown.FluidName = NewFluidName
                            End Select

                            '	''''''''''''''''''''''''''''''''''''''''''''''
                            '   Do complete set of tests now, since this is
                            '   getting to be a complex process. Let user
                            '   alter values in housekeeping data offt
                            '   object data tree. The jct tree
                            ''''''''''''''''''''''''''''''''''''''''''''''
                            SaveJctDefinedStatus = JctObj(JctCounter).IsJctDefined(False, False)
                            If SaveJctDefinedStatus <> -1 Then AtLeastOneChanged = True
                        End With
                    Next JctCounter
                ElseIf JctMenuDataIndex = vbNo Then
                    ' No keeps each junction's name unless it is non-blank and no longer
                    ' available, in which case it becomes "None", the same rule used for two or
                    ' more fluids.
                    For JctCounter = 1 To MaxJctIndex
                        With JctObj(JctCounter)
                            Select Case .JctType
                                Case 2 'Tank
                                    If (Not EmptyString(.JTank.FluidName)) And Not FluidAvailable(.JTank.FluidName) Then
                                        .JTank.FluidName = "None"
                                        AtLeastOneChanged = True
                                    End If
                                Case 3 'Flow source
                                    If (Not EmptyString(.JFlowKnown.FluidName)) And Not FluidAvailable(.JFlowKnown.FluidName) Then
                                        .JFlowKnown.FluidName = "None"
                                        AtLeastOneChanged = True
                                    End If
                                Case 1 'Branch
                                    If (Not EmptyString(.JBranch.FluidName)) And Not FluidAvailable(.JBranch.FluidName) Then
                                        .JBranch.FluidName = "None"
                                        AtLeastOneChanged = True
                                    End If
                                Case 4 'Known pressure
                                    If (Not EmptyString(.JPresKnown.FluidName)) And Not FluidAvailable(.JPresKnown.FluidName) Then
                                        .JPresKnown.FluidName = "None"
                                        AtLeastOneChanged = True
                                    End If
                            End Select
                        End With
                    Next JctCounter
                End If
            End If
        End If


        ' When the model data window is active, only the SetModelDefinedStatus(1, False) call is
        ' made here. Otherwise a run with a fluid name and no changes calls
        ' SetModelDefinedStatus(0, True).
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW Then
            If EmptyString(NewFluidName) Or AtLeastOneChanged Then SetModelDefinedStatus(1, False)
        Else
            If EmptyString(NewFluidName) Or AtLeastOneChanged Then
                SetModelDefinedStatus(1, False)
            Else
                SetModelDefinedStatus(0, True)
            End If
        End If
    End Sub

    Private Sub CMB_EquationOfState_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_EquationOfState.SelectedIndexChanged

        '********************************************************************************
        'EQUATION OF STATE
        '
        'Created:
        'Revised: 11/15/95
        '         4/30/96, Fix tab order problem when using shift tab. Instead of
        '                  just focus on z value enable, make sure visible and
        '                  enabled as well.
        '********************************************************************************
        With CMB_EquationOfState
            ' An index below zero means nothing is chosen, and the Z box is then cleared and
            ' disabled just as for any value other than 2.
            If .SelectedIndex < 0 Then
                LBL_Z.Enabled = False
                TXT_Z.Text = ""
                EnableTextBox(TXT_Z, False, True, False)
            Else
                Select Case CMB_EquationOfState.AFTListSelectedValue
                    Case 2
                        'Z FACTOR
                        LBL_Z.Enabled = True
                        EnableTextBox(TXT_Z, True, False, False)
                        ' Only when LoadFlag is False does the handler move focus to the Z box
                        ' and, if the first project fluid's Z is above zero, put that value in it.
                        ' A zero or negative Z leaves the box text as it was.
                        If Not LoadFlag Then
                            With (TXT_Z)
                                If .Visible And .Enabled Then .Focus()
                                'If value is defined use it as default
                                If SystemData.ProjectFluid(1).Z > 0.0! Then .Text = CStr(SystemData.ProjectFluid(1).Z)
                            End With
                        End If
                    Case Else
                        'PERFECT GAS COMPRESSIBILITY
                        LBL_Z.Enabled = False
                        TXT_Z.Text = ""
                        EnableTextBox(TXT_Z, False, True, False)

                End Select
            End If
        End With

    End Sub

    Private Sub SystemPropertiesForm_Arrow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F3 writes a fluid list to a text file, but only outside EXE_Mode.
        If (Not EXE_Mode) And e.KeyCode = System.Windows.Forms.Keys.F3 Then
            dbgPrintAllFluids()
        End If
    End Sub

    ''' <summary>
    ''' Writes the available fluid list to a tab-separated text file in the current working
    ''' directory. The file name and columns depend on which database option is checked, and nothing
    ''' is written if neither is checked.
    ''' </summary>
    Private Sub dbgPrintAllFluids()
        Dim tmpBuffer As String

        Dim fnum As Integer = FreeFile()

        Dim tmpFluidNum As Integer
        Dim tmpFluid As CFluid
        Dim tmpSetupStatus As Integer

        If EXE_Mode Then
            Exit Sub
        End If

        If OPT_Database_Chempak.Checked Then 'Radio button selection
            ' Using the ListView
            FileOpen(fnum, "cpfluids.txt", OpenMode.Output)
            Dim curItem As ListViewItem
            For Each curItem In Me.LVW_AvailableFluids.Items
                tmpBuffer = curItem.Text
                ' The item text and sub-items 1 to 4 are joined with tabs. vbCrLf is added because
                ' Print writes no line break of its own.
                tmpBuffer = tmpBuffer & ControlChars.Tab & curItem.SubItems(1).Text
                tmpBuffer = tmpBuffer & ControlChars.Tab & curItem.SubItems(2).Text
                tmpBuffer = tmpBuffer & ControlChars.Tab & curItem.SubItems(3).Text
                tmpBuffer = tmpBuffer & ControlChars.Tab & curItem.SubItems(4).Text
                tmpBuffer = tmpBuffer & vbCrLf
                Print(fnum, tmpBuffer)
            Next curItem

            FileClose(fnum)

        ElseIf OPT_Database_RENVEVIAStandard.Checked Then 'Radio Button Selection

            ' Hard assumption for the tag pattern to pull up the database number
            ' for the CustomFluid object array
            FileOpen(fnum, "aftfluids.txt", OpenMode.Output)
            Dim curItem As ListViewItem
            For Each curItem In Me.LVW_AvailableFluids.Items
                tmpBuffer = curItem.Tag.ToString
                ' The tag is read as one leading character followed by a zero-based number.
                ' Dropping the character and adding 1 gives the CustomFluidObj index, so a tag of
                ' "x4" reads object 5.
                tmpFluidNum = CInt(CDbl(tmpBuffer.Substring(1, tmpBuffer.Length - 1)) + 1)
                tmpFluid = CustomFluidObj(tmpFluidNum)
                ' SetUpCustomData runs before the read-only test and the temperature reads. Only
                ' read-only fluids are written, as name, minimum temperature, maximum temperature
                ' and temperature units.
                tmpFluid.SetUpCustomData(tmpSetupStatus)

                If tmpFluid.FluidReadOnly Then
                    tmpBuffer = curItem.Text
                    tmpBuffer = tmpBuffer & ControlChars.Tab & tmpFluid.MinTemp.ToString
                    tmpBuffer = tmpBuffer & ControlChars.Tab & tmpFluid.MaxTemp.ToString
                    tmpBuffer = tmpBuffer & ControlChars.Tab & tmpFluid.TemperatureUnits.ToString
                    tmpBuffer = tmpBuffer & vbCrLf
                    Print(fnum, tmpBuffer)
                End If
            Next curItem

            FileClose(fnum)
        End If


    End Sub

    Private Sub SystemPropertiesForm_Arrow_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        '************************************************************************
        'INITIALIZATION PROCEDURE
        'Fill in Fluid data from the data base
        'Sets form and control properties
        'Fills in unit combo boxes
        'Fills in Fluid Type and Laminar Reynolds Number
        'Calls LoadInfo sub to load in data from Data structure(If Data exists)
        '
        'Called by: MDI FORM MAIN MENU
        '
        'Calls:     LoadUnits
        '           Load_SystemData
        '           SetupDemoChempakFluids
        '           SetFonts
        'Created: 6/12/95
        'Revised: 9/11/95
        '         10/23/96, USING VISIBLE PROPERTY OF FORM TO PREVENT
        '                   FLASHING WINDOW
        '         11/27/96, Add LoadPerfect...to support better equation of
        '                   state loading. Also, Load_SystemData calls
        '                   LoadPagePars1 AFTER it has loaded thermo data.
        '                   See notes in COMMINIT.
        '         11/25/97, TXT_LaminarReynolds, TXT_TurbulentReynolds data now
        '                   handled in Load_SystemData.
        '         6/12/09  JIRA ID# 3880 Get combo box width to be width of button
        '************************************************************************

        If EXE_Mode Then On Error Resume Next

        Me.Visible = False

        SetFonts(Me)
        SetFormStyles(CType(Me, Form), 0)

        SetupDemoChempakFluids()

        ' Units are loaded before the Cancel copy is taken and before Load_SystemData fills the
        ' controls.
        LoadUnits()

        ' The copy that Cancel restores is taken before any control is set, so it holds the
        ' settings exactly as they were when the window opened (Same as Parent reloads the
        ' controls later and keeps it).
        Call SaveSystemData.CopyMeFrom(COMPDATA.SystemData)
        Load_SystemData()

        ' When scenario number 1 is current, the Same As Parent button is disabled and its image
        ' hidden.
        If ScenarioMgr.CurrentNumber = 1 Then
            PIC_ButtonImage.Visible = False
            BTN_SameAsParent.Enabled = False
        End If

        ' The dialog opens on its first tab, with the first tab folder enabled and the second
        ' disabled.
        SSTab.SelectedIndex = 0
        _FRM_TabFolder_0.Enabled = True
        _FRM_TabFolder_1.Enabled = False

        Me.Visible = True
        Cursor.Current = Cursors.Default

    End Sub
End Class
