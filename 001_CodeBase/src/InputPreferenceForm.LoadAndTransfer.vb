Option Strict Off
Option Explicit On

Partial Friend Class InputPreferenceForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills every tab from the current model data preferences. MDPref and the pipe and junction
    ''' parameter choices are copied first, so Cancel can put them back.
    ''' </summary>
    Private Sub InputPreferenceForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Dim i As Integer
        Dim DBState As Integer
        Dim DBNum As Integer

        If EXE_Mode Then On Error Resume Next
        SetFonts(Me)

        Cancelled = False
        ResetDBFlag = 0
        SaveMDPrefStructure = MDPref
        GeneralPipeDataObj.MakeTempMDSettings()
        AllJctTypeObj.MakeTempMDSettings(0)

        BTN_AppDefaults.Text = Trim(AppName) & " &Default"

        ' The order follows SetDataChangeGrid: plain, filled, outlined, filled and outlined.
        With CMB_DataChangeType
            .Items.Clear()
            .Items.Add("None")
            .Items.Add("Highlight Color")
            .Items.Add("Outline")
            .Items.Add("Highlight Color and Outline")
        End With

        'Pipe parameters
        GeneralPipeDataObj.FillMDSelection(LST_PipeInputs)

        'Junction types: value 0 is the parameters common to every junction type
        Dim JunctionTypeDict As New SortedList(Of String, Integer)
        For i = 1 To 29
            If IsJctTypeValidForApp(i) Then
                If Not JunctionTypeDict.ContainsKey(JunctionTypeText(i)) Then JunctionTypeDict.Add(JunctionTypeText(i), i)
            End If
        Next i
        With CMB_JunctionTypes
            .BindStart()
            .AFTListAdd("Common", 0)
            For Each kvp As KeyValuePair(Of String, Integer) In JunctionTypeDict
                .AFTListAdd(kvp.Key, kvp.Value)
            Next kvp
            .BindEnd()
        End With
        ActiveJctType = 0
        CMB_JunctionTypes.AFTListSetSelectedItem(0)

        'Pipes and junctions shown in the model data window
        LoadPipesIntoList(LST_ShowPipes, False, False, False)
        With LST_ShowPipes
            For i = 0 To .Items.Count - 1
                .SetSelected(i, PipeObj(LST_ShowPipes.AFTList(i).Value).ShowInModelData <> 0)
            Next i
        End With
        LoadJctsIntoList(LST_ShowJcts, 0, False, 0, False, False, True, True)
        With LST_ShowJcts
            For i = 0 To .Items.Count - 1
                .SetSelected(i, JctObj(LST_ShowJcts.AFTList(i).Value).ShowInModelData <> 0)
            Next i
        End With

        ' State 0 means no database holds model data preferences, so the box is disabled. State
        ' 1 is a linked database (checked) and 2 an unlinked one.
        GetDBDefault(9, DBState, DBNum)
        With CHK_DB
            Select Case DBState
                Case 0
                    .CheckState = System.Windows.Forms.CheckState.Unchecked
                    .Enabled = False
                Case 1, 2
                    .Enabled = True
                    .Text = "&Database: " & DatabaseObj(DBNum).Description
                    .Tag = ToSTR(DBNum)
                    If DBState = 1 Then
                        .CheckState = System.Windows.Forms.CheckState.Checked
                    Else
                        .CheckState = System.Windows.Forms.CheckState.Unchecked
                    End If
            End Select
        End With
        ' Setting the box above raised CheckStateChanged; only a change made by the user counts.
        ResetDBFlag = 0

        LoadMDFormat()

    End Sub

    ''' <summary>
    ''' Writes the window's choices back: the parameter selections, MDPref (the reverse of
    ''' LoadMDFormat), the pipes and junctions to show and the database link.
    ''' </summary>
    Private Sub Transfer_ModelData()
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        TransferPipeMDParams()
        If ActiveJctType > 0 Then TransferJctMDParams(ActiveJctType)

        With MDPref
            If OPT_DisplayType_AllAncestors.Checked Then
                .MDDisplayType = MDDisplayTypeEnum.mddisplaytypeAncentors
            Else
                .MDDisplayType = MDDisplayTypeEnum.mddisplaytypeCurrentOnly
            End If

            ' Grid row i holds scenario color i, as LoadMDFormat and BTN_AddColor build it.
            .NumScenarioColors = GRD_ScenarioColors.Rows - 1
            ReDim .ScenarioColors(.NumScenarioColors)
            For i = 1 To .NumScenarioColors
                .ScenarioColors(i) = GetGridCellColor(GRD_ScenarioColors, i, 1)
            Next i

            .DataChangeType = CMB_DataChangeType.SelectedIndex
            .DataChangeColor = TempChangeColor

            .ShowGridsBW = OPT_GridHeaderBW.Checked
            .HeaderColor = TXT_GridHeaderColor.BackColor

            If CHK_ShowPipeElev.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                .PipeElevStyle = 0
            ElseIf OPT_ShowPipeElev_All.Checked Then
                .PipeElevStyle = 3
            ElseIf OPT_ShowPipeElev_NonHorizontalOnly.Checked Then
                .PipeElevStyle = 2
            Else
                .PipeElevStyle = 1
            End If

            If CHK_ShowJctRawData.CheckState = System.Windows.Forms.CheckState.Checked Then
                .ShowJctRawData = 1
            Else
                .ShowJctRawData = 0
            End If
            If CHK_ShowDesignAlerts.CheckState = System.Windows.Forms.CheckState.Checked Then
                .ShowDesignAlerts = 1
            Else
                .ShowDesignAlerts = 0
            End If
        End With

        With LST_ShowPipes
            For i = 0 To .Items.Count - 1
                If .GetSelected(i) Then
                    PipeObj(LST_ShowPipes.AFTList(i).Value).ShowInModelData = -1
                Else
                    PipeObj(LST_ShowPipes.AFTList(i).Value).ShowInModelData = 0
                End If
            Next i
        End With
        With LST_ShowJcts
            For i = 0 To .Items.Count - 1
                If .GetSelected(i) Then
                    JctObj(LST_ShowJcts.AFTList(i).Value).ShowInModelData = -1
                Else
                    JctObj(LST_ShowJcts.AFTList(i).Value).ShowInModelData = 0
                End If
            Next i
        End With

        With CHK_DB
            If .Enabled Then
                If .CheckState = System.Windows.Forms.CheckState.Checked Then
                    DatabaseObj(CInteger(.Tag, False)).DBField(9) = 1
                Else
                    DatabaseObj(CInteger(.Tag, False)).DBField(9) = 2
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Shows the lists again after the preferences were replaced (defaults or a file).
    ''' </summary>
    Private Sub ReloadMDSelections()
        GeneralPipeDataObj.FillMDSelection(LST_PipeInputs)
        ' Zeroing ActiveJctType first makes the combo handler skip TransferJctMDParams, so the
        ' old list checks do not overwrite what was just read.
        ActiveJctType = 0
        CMB_JunctionTypes_SelectedIndexChanged(CMB_JunctionTypes, New System.EventArgs())
        LoadMDFormat()
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With
    End Sub

    Private Sub InputPreferenceForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Reads the user default model data preferences from the settings file.
    ''' </summary>
    Private Sub BTN_UserDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UserDefault.Click
        If EXE_Mode Then On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        ' Loading defaults always clears the database selection.
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        Read_INI_MDPref(0)
        ReloadMDSelections()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads model data preferences from a file written by Save Control Format, or from the
    ''' linked database when the database box is checked.
    ''' </summary>
    Private Sub BTN_LoadControlFormat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_LoadControlFormat.Click
        Dim ff As Integer
        Dim FileName As String
        Dim LineNumber As Integer
        Dim ErrMsg As String = ""
        Dim Response As System.Windows.Forms.DialogResult

        If CHK_DB.Enabled And CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then
            FileName = DatabaseObj(CInteger(CHK_DB.Tag, False)).CheckDBFileName
        Else
            With FORMMDI.CMDialogOpen
                .ShowReadOnly = False
                .CheckPathExists = True
                .ShowHelp = True
                .Title = "Recall Model Data Preferences"
                .Filter = "Data (*.dat)|*.dat|All (*.*)|*.*"
                .FilterIndex = 1
                .DefaultExt = "dat"
                .FileName = "*.dat"
                Response = .ShowDialog
            End With
            If Response <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            FileName = FORMMDI.CMDialogOpen.FileName
        End If

        If Not FileExists(FileName) Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        ff = FreeFile()
        FileOpen(ff, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        ' The section header is the one BTN_SaveControlFormat_Click writes as the second line.
        LoadHeadingData(ff, DatabaseObj(1).GetDBSectionHeader(9, False), LineNumber, False, False)
        If LineNumber = 0 Then
            FileClose(ff)
            Cursor.Current = Cursors.Default
            MsgBox("Cannot open old format model data preferences", MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If
        ' Defaults first, so items missing from the file keep their defaults.
        LoadMDDefaults()
        MDPrefRead(0, ErrMsg, appNumbers.appNumberCurrent, 0)
        FileClose(ff)

        ReloadMDSelections()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BTN_RemoveColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_RemoveColor.Click
        Dim Message As String
        Dim Row As Integer

        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        With GRD_ScenarioColors
            If .Row <= 0 Or TopCoord < .RowHeight(0) Then
                Message = "No scenario color selected yet. Please click on a color to select it."
                MsgBox(Message, MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
            End If
            .RemoveItem(.Row)
            ' The rows are renamed so they read Ancestor #n down to Current again.
            For Row = 1 To .Rows - 1
                If Row = .Rows - 1 Then
                    .TextMatrix(Row, 0) = "Current"
                Else
                    .TextMatrix(Row, 0) = "Ancestor #" & ToSTR(.Rows - 1 - Row)
                End If
            Next Row
            .Row = -1
            .Col = -1
        End With
        SetDataChangeGrid()
        SizeGridGeneric(GRD_ScenarioColors, 10)
    End Sub

    Private Sub BTN_ClearAllColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearAllColor.Click
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        ' Leaves the header row only.
        SetupScenarioColorGrid()
        SetDataChangeGrid()
    End Sub

    Private Sub BTN_SelectJctParameters_All_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectJctParameters_All.Click
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        Call ListSelect(-1, LST_JctInputs, True)
    End Sub

    Private Sub BTN_SelectJctParameters_Invert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectJctParameters_Invert.Click
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        Call ListSelect(1, LST_JctInputs, True)
    End Sub

    Private Sub BTN_SelectJctParameters_None_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectJctParameters_None.Click
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        Call ListSelect(0, LST_JctInputs, True)
    End Sub

    Private Sub BTN_SelectPipeParameters_All_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectPipeParameters_All.Click
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        Call ListSelect(-1, LST_PipeInputs, True)
    End Sub

    Private Sub BTN_SelectPipeParameters_Invert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectPipeParameters_Invert.Click
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        Call ListSelect(1, LST_PipeInputs, True)
    End Sub

    Private Sub BTN_SelectPipeParameters_None_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectPipeParameters_None.Click
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        Call ListSelect(0, LST_PipeInputs, True)
    End Sub

    Private Sub BTN_SelectPipes_All_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectPipes_All.Click
        Dim I As Integer
        For I = LST_ShowPipes.Items.Count - 1 To 0 Step -1
            LST_ShowPipes.SetSelected(I, True)
        Next I
    End Sub

    Private Sub BTN_SelectPipes_Invert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectPipes_Invert.Click
        Dim I As Integer
        ' The selection is read first: under Mono a list left with nothing selected selects its
        ' first item, which the loop would then read.
        Dim WasSelected As New List(Of Integer)(LST_ShowPipes.SelectedIndices.Cast(Of Integer)())
        For I = LST_ShowPipes.Items.Count - 1 To 0 Step -1
            LST_ShowPipes.SetSelected(I, Not WasSelected.Contains(I))
        Next I
    End Sub

    Private Sub BTN_SelectPipes_None_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectPipes_None.Click
        Dim I As Integer
        For I = LST_ShowPipes.Items.Count - 1 To 0 Step -1
            LST_ShowPipes.SetSelected(I, False)
        Next I
    End Sub

    ''' <summary>
    ''' Selects the pipes that are selected in the workspace and no others.
    ''' </summary>
    Private Sub BTN_SelectPipes_Workspace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectPipes_Workspace.Click
        Dim I As Integer
        With LST_ShowPipes
            For I = 0 To .Items.Count - 1
                .SetSelected(I, PipeObj(LST_ShowPipes.AFTList(I).Value).Selected)
            Next I
        End With
    End Sub

    Private Sub BTN_SelectJcts_All_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectJcts_All.Click
        Dim I As Integer
        For I = LST_ShowJcts.Items.Count - 1 To 0 Step -1
            LST_ShowJcts.SetSelected(I, True)
        Next I
    End Sub

    Private Sub BTN_SelectJcts_Invert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectJcts_Invert.Click
        Dim I As Integer
        ' The selection is read first: under Mono a list left with nothing selected selects its
        ' first item, which the loop would then read.
        Dim WasSelected As New List(Of Integer)(LST_ShowJcts.SelectedIndices.Cast(Of Integer)())
        For I = LST_ShowJcts.Items.Count - 1 To 0 Step -1
            LST_ShowJcts.SetSelected(I, Not WasSelected.Contains(I))
        Next I
    End Sub

    Private Sub BTN_SelectJcts_None_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectJcts_None.Click
        Dim I As Integer
        For I = LST_ShowJcts.Items.Count - 1 To 0 Step -1
            LST_ShowJcts.SetSelected(I, False)
        Next I
    End Sub

    ''' <summary>
    ''' Selects the junctions that are selected in the workspace and no others.
    ''' </summary>
    Private Sub BTN_SelectJcts_Workspace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectJcts_Workspace.Click
        Dim I As Integer
        With LST_ShowJcts
            For I = 0 To .Items.Count - 1
                .SetSelected(I, JctObj(LST_ShowJcts.AFTList(I).Value).Selected)
            Next I
        End With
    End Sub

    ''' <summary>
    ''' The color cells are changed only through the color buttons, never typed into.
    ''' </summary>
    Private Sub GRD_ScenarioColors_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScenarioColors.BeforeEdit
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Keeps the height of the press, so Change Color and Remove Color can tell a press on the
    ''' header row from one on a color.
    ''' </summary>
    Private Sub GRD_ScenarioColors_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_ScenarioColors.BeforeMouseDown
        TopCoord = e.Y
    End Sub

    Private Sub GRD_ScenarioColors_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScenarioColors.CellButtonClick
        BTN_ChangeColor_Click(BTN_ChangeColor, New System.EventArgs())
    End Sub

    Private Sub GRD_ScenarioColors_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_ScenarioColors.DoubleClick
        BTN_ChangeColor_Click(BTN_ChangeColor, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' A change to the parameter choices no longer matches the linked database.
    ''' </summary>
    Private Sub LST_JctInputs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_JctInputs.SelectedIndexChanged
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

    Private Sub LST_PipeInputs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_PipeInputs.SelectedIndexChanged
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

End Class
