Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Public Class WorkspaceLayers_Import_Form
    Private LoadFlag As Boolean = False
    Private HasStringRebuildOccurred As Boolean = False
    Private ActivePage As Integer 'Changes with the page being actively viewed within the form

    ''' <summary>
    ''' Indices 0, 1 and 2 hold the standard, visual report and color map layer counts, and index 3
    ''' holds the preset count. Totals add only 0..2. The whole array is replaced by what
    ''' ImportLayersFromAssistant returns.
    ''' </summary>
    Private FinalInfo(4) As Integer 'Return info for the final layer results
    Private PreviewInfo(4) As Integer 'Return info for the preview info prior to import.

#Region "Form & Connectivity"
    Private Sub WorkspaceLayers_Import_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' LoadFlag marks the span while the form is being built and the grid filled.
        LoadFlag = True

        Me.Size = New Size(692, 472)
        SetFonts(Me)

        ActivePage = 1
        ' Page 1 does not trigger the preview, so the page can be set up before the grid is
        ' filled.
        ActivePageChanged()

        With ComponentData.ScenarioMgr
            .UpdateCurrentScenario(True, True)

            Dim CurrScenIndex As Integer = 1
            Dim CurrLevel As Integer = 0
            LoadScenarioListRecursive(CurrScenIndex, CurrLevel)
        End With

        UpdateSelectedScenariosCount()

        LoadFlag = False
    End Sub

    Private Sub BTN_CancelImport_Click(sender As Object, e As EventArgs) Handles BTN_CancelImport.Click
        Dim UserResponse As DialogResult

        Dim CloseString As String = "Are you sure you would like to cancel Workspace Layers Import? Some visual data/settings may be lost."
        If HasStringRebuildOccurred = True Then
            CloseString &= vbCrLf & vbCrLf & "The active scenario will need to be reloaded after scenario import analysis has occurred."
        End If
        UserResponse = MessageBox.Show(Me, CloseString,
                                       "Cancel Import", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If UserResponse = DialogResult.Yes Then
            'Before closing, we need to reload the original active scenario.
            If HasStringRebuildOccurred = True Then
                ComponentData.ScenarioMgr.LoadNewScenario(ComponentData.ScenarioMgr.ActiveScenario.FullPath, False, False)
            End If

            Me.Close()
        End If
    End Sub

    Private Sub BTN_ImportLayers_Click(sender As Object, e As EventArgs) Handles BTN_ImportLayers.Click
        'First check whether the user would be creating layers (via Preview data):
        If PreviewInfo(0) + PreviewInfo(1) + PreviewInfo(2) = 0 Then
            'No layers will be created - abort import.
            MessageBox.Show(Me, "No layers will be created with the current Scenario selections. Some Scenarios may not have visual settings to import into Workspace Layers." &
                            vbNewLine & vbNewLine & "Please update your selections and re-analyze, or cancel Layers Import.",
                            "Workspace Layers Import Assistant", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            ' Both buttons stay disabled after the import, so it cannot run twice. Page 5 then
            ' hides Cancel, so Done becomes the only way out.
            BTN_CancelImport.Enabled = False
            BTN_ImportLayers.Enabled = False

            If CHK_Clear.Checked = True Then
                ClearBeforeImport = True
            End If

            'First, set the scenario values into the import list.
            TransferSettingsForImport()

            'Call the main import function:
            FinalInfo = ImportLayersFromAssistant(False)

            'Go to the Results page:
            SetResultsPage()

            ActivePage = 5
            ActivePageChanged()
        End If
    End Sub

    ''' <summary>
    ''' The selection has to be transferred before the call, because the import routine reads
    ''' ScenariosToImport. Passing True asks for the preview counts, while BTN_ImportLayers_Click
    ''' passes False to do the real import.
    ''' </summary>
    Private Sub GetImportPreview()
        'First, set the scenario values into the import list.
        TransferSettingsForImport()

        'Call the main import preview function:
        PreviewInfo = ImportLayersFromAssistant(True)

        'Go to the Preview page:
        SetPreviewPage()
    End Sub

    Private Sub SetResultsPage()
        LBL_NumStandard.Text = FinalInfo(0) & " Standard Layers"
        LBL_VRLayers.Text = FinalInfo(1) & " Visual Report Layers"
        LBL_ColorMaps.Text = FinalInfo(2) & " Color Map Layers"
        LBL_TotalLayers.Text = (FinalInfo(0) + FinalInfo(1) + FinalInfo(2)) & " Total Layers"
        LBL_NumPresets.Text = FinalInfo(3) & " Layer Presets"
    End Sub

    Private Sub SetPreviewPage()
        LBL_PreviewStandard.Text = PreviewInfo(0) & " Standard Layers"
        LBL_PreviewVR.Text = PreviewInfo(1) & " Visual Report Layers"
        LBL_PreviewColorMaps.Text = PreviewInfo(2) & " Color Map Layers"
        LBL_PreviewTotal.Text = (PreviewInfo(0) + PreviewInfo(1) + PreviewInfo(2)) & " Total Layers"
        LBL_PreviewPresets.Text = PreviewInfo(3) & " Layer Presets"
    End Sub

    ''' <summary>
    ''' Runs on every page switch. Entering page 4 reruns the preview analysis, so the preview
    ''' always reflects the current checkbox state. The designer parks the pages off to the right of
    ''' the client area, so each one is moved to (9, 45) when it is shown.
    ''' </summary>
    Private Sub ActivePageChanged()
        'This function should be called whenever the page switches forward, backwards, or to another page.
        'The user will be provided pages until she or he reaches the final page, making imports.
        'There are five total "pages"
        'Page 1: Intro
        'Page 2: Importing Guide
        'Page 3: Scenario Selection
        'Page 4: Import Defined - What's going to be made.
        'Page 5: Review & Final Options Page

        If ActivePage = 4 Then
            'Prior to the page opening, we'll need to get the layer change lists:
            GetImportPreview()
            ' Once the preview has run, the active scenario has to be reloaded if the user
            ' cancels. BTN_CancelImport_Click checks this flag for that reason.
            HasStringRebuildOccurred = True
        End If

        PNL_IntroPage.Visible = False
        PNL_ImportInfoPage.Visible = False
        PNL_ScenarioSelectionPage.Visible = False
        PNL_ReviewPage.Visible = False
        PNL_ImportPreviewPage.Visible = False

        Select Case ActivePage
            Case 1 'Intro Page:
                PNL_IntroPage.Location = New Point(9, 45)
                PNL_IntroPage.Visible = True

                LBL_ImportPage.Text = "Introduction: Layers Import Assistant"
                BTN_Previous.Enabled = False
                BTN_Next.Enabled = True
            Case 2 'Helpful Advice Page:
                PNL_ImportInfoPage.Location = New Point(9, 45)
                PNL_ImportInfoPage.Visible = True

                LBL_ImportPage.Text = "Import Assistant Help && Recommendations"
                BTN_Previous.Enabled = True
                BTN_Next.Enabled = True
            Case 3 'Scenario Selection:
                PNL_ScenarioSelectionPage.Location = New Point(9, 45)
                PNL_ScenarioSelectionPage.Visible = True

                LBL_ImportPage.Text = "Scenario Import Selection"
                BTN_Previous.Enabled = True
                BTN_Next.Enabled = True
            Case 4 'Scenario Import Preview
                PNL_ImportPreviewPage.Location = New Point(9, 45)
                PNL_ImportPreviewPage.Visible = True

                LBL_ImportPage.Text = "Scenario Import Preview"
                BTN_Previous.Enabled = True
                ' Next is disabled on page 4. Page 5 is reached only through Import Layers.
                BTN_Next.Enabled = False
            Case 5 'Final Page:
                PNL_ReviewPage.Location = New Point(9, 45)
                PNL_ReviewPage.Visible = True

                LBL_ImportPage.Text = "Review and Complete Import"
                BTN_Previous.Visible = False
                BTN_Next.Visible = False
                BTN_CancelImport.Visible = False
                ' Done takes the place of the hidden Cancel button, shifted 15 px right. For
                ' example, Cancel at X 557 puts Done at X 572.
                BTN_Done.Location = New Point(BTN_CancelImport.Location.X + 15, BTN_Done.Location.Y)
                BTN_Done.Visible = True
        End Select

    End Sub
#End Region

#Region "Scenario Handling"
    ''' <summary>
    ''' Index 1 is the root. The child scan starts at 2, so index 1 is never placed under another
    ''' scenario. A child is any scenario whose Parent equals this scenario's FullPath, and its
    ''' outline level is one deeper. A scenario whose Parent matches no loaded path is never added
    ''' to the grid.
    ''' </summary>
    Private Sub LoadScenarioListRecursive(ByRef StartScenarioIndex As Integer, ByRef StartingLevel As Integer)
        'This function loads the provided scenario/data as needed.

        'Before anything else, we need to add the current row.
        With ComponentData.ScenarioMgr
            AddGridRow(.Scenario(StartScenarioIndex).Name, StartScenarioIndex, StartingLevel)
            .Scenario(StartScenarioIndex).DoneFlag = True 'Indicates that this scenario has been collected.
            Dim Parent_filepath As String = .Scenario(StartScenarioIndex).FullPath '(Potential) parent scenario to use for children.

            'Then, we need to see if the current scenario (or any other scenario) is a child:
            For ScenIdx As Integer = 2 To .NumScenarios
                If .Scenario(ScenIdx).Parent = Parent_filepath Then
                    'This scenario is a child. Call the recursive function to insert it.
                    LoadScenarioListRecursive(ScenIdx, StartingLevel + 1)
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Row 0 is the grid heading. AddItem puts the tab-prefixed name into column 1, and column 0
    ''' holds the checkbox. IsSubtotal plus the outline level turns the row into a tree node.
    ''' </summary>
    Private Sub AddGridRow(ByRef ScenarioName As String, ByRef ScenarioIndex As Integer, ByRef OutlineLevel As Integer)

        With GRD_SelectScenarios
            .AddItem(vbTab & ScenarioName)
            .IsSubtotal(.Rows - 1) = True
            .RowOutlineLevel(.Rows - 1) = OutlineLevel

            .Cell(CellPropertySettings.flexcpPictureAlignment, .Rows - 1, 0) = AlignmentSettings.flexAlignCenterCenter
            .Cell(CellPropertySettings.flexcpPictureAlignment, .Rows - 1, 1) = AlignmentSettings.flexAlignLeftCenter
            .Cell(CellPropertySettings.flexcpAlignment, .Rows - 1, 1) = AlignmentSettings.flexAlignLeftCenter

            If .Rows - 1 > 0 Then
                .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 0) = CellCheckedSettings.flexUnchecked
            Else
                .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 0) = CellCheckedSettings.flexNoCheckbox
            End If

            'Save the scenario index number into the list row:
            .RowData(.Rows - 1) = ScenarioIndex

            ' Blue text marks scenarios whose output file exists.
            If ComponentData.ScenarioMgr.Scenario(ScenarioIndex).DoesOutFileExist = True Then
                'Indicates blue out file.
                GRD_SelectScenarios.Cell(CellPropertySettings.flexcpForeColor, .Rows - 1, 1) = System.Drawing.Color.Blue
            End If
        End With
    End Sub

    Private Sub TransferSettingsForImport()
        'This sub transfers the selected scenarios (and their related info) to the import tool.
        ScenariosToImport = New List(Of Integer)

        With GRD_SelectScenarios
            ' Starts at row 1 to skip the heading. Indices are collected in grid (tree) order.
            For GridSelIdx As Integer = 1 To .Rows - 1
                If .Cell(CellPropertySettings.flexcpChecked, GridSelIdx, 0) = CheckEnum.Checked Then
                    'This scenario has been selected - record it in the list.
                    ScenariosToImport.Add(.RowData(GridSelIdx))
                End If
            Next
        End With
    End Sub

    Private Sub UpdateSelectedScenariosCount()
        Dim NumSelected As Integer = 0
        Dim TotalNumScenarios As Integer = 0

        With GRD_SelectScenarios
            'Now, check the selected scenarios:
            For GridSelIdx As Integer = 1 To .Rows - 1
                ' Hidden rows are counted too, so the total does not shrink after Show Selected.
                TotalNumScenarios += 1
                If .Cell(CellPropertySettings.flexcpChecked, GridSelIdx, 0) = CheckEnum.Checked Then
                    NumSelected += 1
                End If
            Next
        End With

        'Update the labels showing info on Scenario import numbers:
        LBL_NumSelected.Text = NumSelected & " of " & TotalNumScenarios & " selected."
        ' This is a flat estimate of 7 layers per selected scenario. For example, 3 selected gives
        ' "Up to 21 total layers...". With none selected the text reads "0 total layers..." and
        ' the "Up to" prefix is left off.
        LBL_NumCreatedLayers.Text = (NumSelected * 7) & " total layers will be created with the selected Scenarios."

        'Show some expand beneath the initial label:
        If NumSelected > 0 Then
            LBL_NumCreatedLayers.Text = "Up to " & LBL_NumCreatedLayers.Text & vbNewLine & "(Not all may be created depending on available data.)"
        End If
    End Sub

    Private Sub BTN_All_Click(sender As Object, e As EventArgs) Handles BTN_All.Click
        GridSelect(-1, GRD_SelectScenarios, True)
        UpdateSelectedScenariosCount()
    End Sub

    Private Sub BTN_None_Click(sender As Object, e As EventArgs) Handles BTN_None.Click
        GridSelect(0, GRD_SelectScenarios, True)
        UpdateSelectedScenariosCount()
    End Sub

    Private Sub BTN_Invert_Click(sender As Object, e As EventArgs) Handles BTN_Invert.Click
        GridSelect(1, GRD_SelectScenarios, True)
        UpdateSelectedScenariosCount()
    End Sub

    Private Sub BTN_ShowAll_Click(sender As Object, e As EventArgs) Handles BTN_ShowAll.Click
        ' Errors are suppressed only in EXE mode. Otherwise they propagate.
        If GlobalDeclarations.EXE_Mode Then
            On Error Resume Next
        End If
        With GRD_SelectScenarios
            For RowIdx As Integer = 1 To .Rows - 1
                .RowHidden(RowIdx) = False
                .IsCollapsed(RowIdx) = False
                .IsSelected(RowIdx) = False
            Next
        End With
    End Sub

    Private Sub BTN_ShowSelected_Click(sender As Object, e As EventArgs) Handles BTN_ShowSelected.Click
        If GlobalDeclarations.EXE_Mode Then
            On Error Resume Next
        End If
        With GRD_SelectScenarios
            For RowIdx As Integer = 1 To .Rows - 1
                ' Rows are only hidden here and never unhidden. Rows hidden earlier stay hidden
                ' until Show All.
                If Not .Cell(CellPropertySettings.flexcpChecked, RowIdx, 0) = CheckEnum.Checked Then
                    .RowHidden(RowIdx) = True
                End If
            Next
        End With
    End Sub

    Private Sub BTN_Previous_Click(sender As Object, e As EventArgs) Handles BTN_Previous.Click
        ' Guards the page range 1..5 alongside the button enabling in ActivePageChanged.
        If ActivePage = 1 Then
            Exit Sub
        End If

        ActivePage -= 1
        ActivePageChanged()
    End Sub

    Private Sub BTN_Next_Click(sender As Object, e As EventArgs) Handles BTN_Next.Click
        If ActivePage = 5 Then
            Exit Sub
        End If

        ActivePage += 1
        ActivePageChanged()
    End Sub

    Private Sub BTN_Done_Click(sender As Object, e As EventArgs) Handles BTN_Done.Click
        ' Only Done sets OK. The cancel path closes without setting a result.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BTN_ExpandAll_Click(sender As Object, e As EventArgs) Handles BTN_ExpandAll.Click
        ExpandEntireGrid(GRD_SelectScenarios)
    End Sub

    Private Sub BTN_Collapse_Click(sender As Object, e As EventArgs) Handles BTN_Collapse.Click
        CollapseEntireGrid(GRD_SelectScenarios)
    End Sub

    Private Sub BTN_Expand_Click(sender As Object, e As EventArgs) Handles BTN_Expand.Click
        If GlobalDeclarations.EXE_Mode Then
            On Error Resume Next
        End If
        With GRD_SelectScenarios
            Dim CurrRow As Integer
            CurrRow = .Row
            If .IsCollapsed(CurrRow) Then
                .IsCollapsed(CurrRow) = False
            End If
        End With
    End Sub

    Private Sub GRD_SelectScenarios_DoubleClick(eventSender As Object, eventArgs As EventArgs) Handles GRD_SelectScenarios.DoubleClick
        With GRD_SelectScenarios
            Dim CurrRow As Integer
            CurrRow = .Row
            If .IsCollapsed(CurrRow) Then
                .IsCollapsed(CurrRow) = False
            Else
                .IsCollapsed(CurrRow) = True
            End If
        End With
    End Sub

    Private Sub GRD_SelectScenarios_MouseUp(sender As Object, e As MouseEventArgs) Handles GRD_SelectScenarios.MouseUp
        UpdateSelectedScenariosCount()
    End Sub

    Private Sub GRD_SelectScenarios_OwnerDrawCell(sender As Object, e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles GRD_SelectScenarios.OwnerDrawCell
        ' The current scenario's row is shaded. The heading row 0 keeps its own style.
        If GRD_SelectScenarios.RowData(e.Row) = ComponentData.ScenarioMgr.CurrentNumber Then
            e.Style.BackColor = Color.Gainsboro
        ElseIf Not e.Row = 0 Then
            'Row may not contain an index - but, we won't shade the heading.
            e.Style.BackColor = Color.White
        End If
    End Sub

    Private Sub GRD_SelectScenarios_MouseEnterCell(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SelectScenarios.MouseEnterCell
        ' Taking focus on hover lets the mouse wheel reach the grid without a click first.
        If Not GRD_SelectScenarios.Focused Then
            GRD_SelectScenarios.Focus()
        End If
    End Sub

    Private Sub GRD_SelectScenarios_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_SelectScenarios.MouseWheel
        'Here, we're overriding the default 3-step cell-based scrolling of c1fg.
        'For just one mouse-scroll click, I want the list to read five total cells.
        With GRD_SelectScenarios
            ' Each wheel notch moves five rows, whatever the size of Delta.
            If e.Delta > 0 And .TopRow >= 1 Then 'Scrolling up.
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows Then 'Scrolling down.
                .TopRow += 5
            End If
        End With
    End Sub
#End Region
End Class
