' Runs a two-stage scenario comparison window. In the selection stage the AncestralDataSelect
' control picks the scenarios, objects and properties. In the comparison stage the
' AncestralDataView grid shows them. Load applies the saved toggle preferences and then either
' goes straight to the grid or waits for Compare. Compare checks the selection, initializes the
' grid, resizes the form and swaps which controls are visible, and Return to Select undoes this.
' The two toggles map onto one of four difference visibility modes, which is stored on the select
' control and reloads the grid while it is showing. Close writes the toggles back to the
' preferences and the INI file.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraBars
Imports DevExpress.XtraVerticalGrid
Imports DevExpress.XtraVerticalGrid.Rows
Imports DevExpress.XtraVerticalGrid.Events


Public Class ScenarioCompare_Form

  ''' <summary>
  ''' Set while Compare lays out the form, so that the Resize handler does not resize the grid to
  ''' the form in that time.
  ''' </summary>
  Dim LoadFlag As Boolean = False
  ''' <summary>
  ''' True from a finished Compare until Return to Select; toggles only reload or recolor the grid
  ''' while it is set.
  ''' </summary>
  Dim ViewIsShowing As Boolean = False

  ''' <summary>
  ''' Set by Load in custom mode and cleared by the next Compare.
  ''' </summary>
  Dim AdjustControlsOnCompareClick As Boolean = False
  ''' <summary>
  ''' While True, the ShowNoDiffRows toggle handler returns at once without changing the mode or the
  ''' grid.
  ''' </summary>
  Dim SuppressToggleEvent As Boolean = False

  ''' <summary>
  ''' Needs the tree selection, the compiled collections and at least one chosen property to be
  ''' valid before the grid is built with the current difference visibility mode.
  ''' </summary>
  Private Sub BTN_Compare_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Compare.Click
    If AncestralDataSelect.NumScenariosSelectedInTree(Nothing) < 2 Then
      ShowMessage("At least two scenarios must be selected from the tree in order to compare", Windows.Forms.MessageBoxButtons.OK,
                  Windows.Forms.MessageBoxIcon.Information, Nothing, CType(-1, HelpEnum), Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
      Exit Sub
    End If
    LoadFlag = True

    With AncestralDataSelect
      .CompileAncestralDataSelectionCollections()

      ' Uses And, so all three counts are evaluated. With no pipes, no junctions and every general
      ' property list empty, the message is shown.
      If .PipesToShow.Count = 0 And .JctsToShow.Count = 0 And NumGeneralPropertiesChosen(.GeneralParametersToShow) = 0 Then
        ShowMessage("At least one pipe or junction or general property must be selected to compare scenarios.", Windows.Forms.MessageBoxButtons.OK,
                                                                                                               Windows.Forms.MessageBoxIcon.Exclamation, Nothing, CType(-1, HelpEnum), Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        Exit Sub
      End If
      ' Catches the case where objects are chosen but no pipe, junction or general property is.
      If .NumTotalParamsChosen <= 0 Then
        ShowMessage("At least one pipe property, junction property, or general property must be selected to compare scenarios.", Windows.Forms.MessageBoxButtons.OK,
                                                                                                                                Windows.Forms.MessageBoxIcon.Exclamation, Nothing, CType(-1, HelpEnum), Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        Exit Sub
      End If

      Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
      LBL_Status.Visible = True
      ' The selection control is hidden and the status label is shown while Initialize runs;
      ' UpdateComparisonStatus can write progress into that label.
      .Visible = False

      AncestralDataView.Initialize(.ScenariosToCompare, .PipeParametersToShow, .JctParametersToShow, .GeneralParametersToShow,
                                  .PipesToShow, .JctsToShow, .DifferenceVisibilityMode, .IsAncestorTypeComparison, False)

    End With

    ' Fits the form to the grid plus margins. For example, a 1200 x 700 grid gives a 1215 x 785
    ' form. The Resize this triggers leaves the grid alone because LoadFlag is set.
    Me.Size = New System.Drawing.Size(AncestralDataView.Size.Width + 15, AncestralDataView.Height + 85)

    If AdjustControlsOnCompareClick Then

      AdjustControlsOnCompareClick = False

    End If

    AncestralDataView.Location = New Point(0, 0)

    AncestralDataView.Visible = True
    BTN_Compare.Visible = False
    BTN_ReturnToSelect.Visible = True
    BTN_CopyGrid.Visible = True
    PNL_Key.Visible = True

    ViewIsShowing = True

    'Need to reposition window and controls
    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
    Me.SizeGripStyle = Windows.Forms.SizeGripStyle.Show
    Me.MaximizeBox = True

    ' Places the colors panel just right of the key panel, which is only visible in this stage;
    ' Return to Select moves it back to 8.
    PNL_ShowColors.Left = Me.PNL_Key.Left + Me.PNL_Key.Width + 10
    LoadFlag = False

    Me.Text = "Scenario Comparison - Comparison Grid"
    Me.Icon = MakeOwnedIcon(My.Resources.Resources.renvevia_16x16_Compare)
    Me.ShowIcon = True
    Me.ControlBox = True

    Me.Cursor = System.Windows.Forms.Cursors.Default

    LBL_Status.Visible = False

  End Sub

  ''' <summary>
  ''' Handles the Close button, despite its Cancel name.
  ''' </summary>
  Private Sub BTN_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Close.Click
    ' While the grid is showing, syncs the toggles from the grid's actual mode before saving, so the
    ' stored preferences match what was shown.
    If ViewIsShowing Then GetDifferenceVisibilityMode()

    'Write data to GeneralPref structure
    GeneralPref.ScenCompareShowAllObjs = TOG_ShowNoDiffRows.IsOn
    ' Each toggle is stored in its own preference, and Load reads the same three values back.
    GeneralPref.ScenCompareShowAllParams = TOG_ShowCongruent.IsOn
    GeneralPref.ScenCompareColorDifferences = TOG_ShowColors.IsOn

    'Save state of controls to INI file
    Call Write_INI_GeneralPref()

    Me.Close()

  End Sub

  ''' <summary>
  ''' Restores the selection stage: a fixed 1024 x 632 form, the grid hidden and parked right of the
  ''' select control, and the tree collapsed to the selected nodes.
  ''' </summary>
  Private Sub BTN_ReturnToSelect_Click(sender As System.Object, e As System.EventArgs) Handles BTN_ReturnToSelect.Click

    BTN_ReturnToSelect.Visible = False
    Me.Size = New System.Drawing.Size(1024, 632)

    AncestralDataView.Visible = False
    AncestralDataView.Left = AncestralDataSelect.Right + 25
    AncestralDataSelect.Visible = True
    BTN_Compare.Visible = True
    BTN_ShowColors.Visible = False
    BTN_UnshowColors.Visible = False

    BTN_CopyGrid.Visible = False
    PNL_Key.Visible = False

    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
    Me.SizeGripStyle = Windows.Forms.SizeGripStyle.Hide
    ' A maximized window is returned to normal, since the selection stage has no maximize box.
    If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal

    PNL_ShowColors.Left = 8

    ' Copies the grid's mode back to the toggles and the select control, so a later Compare starts
    ' from what was last shown.
    GetDifferenceVisibilityMode()
    AncestralDataSelect.CollapseToSelectedNodes(Nothing)

    ViewIsShowing = False

    Me.Text = "Scenario Comparison - Selection"
    Me.Icon = MakeOwnedIcon(My.Resources.Resources.renvevia_16x16_CompareEdit)
    Me.ShowIcon = True
    Me.ControlBox = True
    Me.MaximizeBox = False

  End Sub

  ''' <summary>
  ''' Colors the grid rows and swaps which of the two color buttons is visible, then refreshes the
  ''' grid to repaint it.
  ''' </summary>
  Private Sub BTN_ShowColors_Click(sender As System.Object, e As System.EventArgs) Handles BTN_ShowColors.Click

    AncestralDataView.ColorRows()
    BTN_ShowColors.Visible = False
    BTN_UnshowColors.Visible = True

    AncestralDataView.Refresh()

  End Sub

  Private Sub BTN_UnshowColors_Click(sender As System.Object, e As System.EventArgs) Handles BTN_UnshowColors.Click

    AncestralDataView.UnColorRows()
    BTN_ShowColors.Visible = True
    BTN_UnshowColors.Visible = False

    AncestralDataView.Refresh()

  End Sub

  ''' <summary>
  ''' Sets up the form from the preferences and prepares the grid, going straight to Compare unless
  ''' the select control is in custom mode.
  ''' </summary>
  Private Sub AncestralData_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    If GeneralPref.EnterToCloseForm Then
      Me.AcceptButton = BTN_Close
    Else
      Me.AcceptButton = Nothing
    End If

    Call SetFonts(Me)
    ' ModelSavedFlag is captured before the scenario manager calls and restored after, so any
    ' change those calls make to it does not persist.
    Dim ModelSaveFlag As ModelSaveFlagEnum = ModelSavedFlag
    ScenarioMgr.UpdateCurrentScenario(False)
    ScenarioMgr.ClearScenarioPipeJctTotalDoneFlags()
    ScenarioMgr.ClearScenarioUDTsDoneFlags()

    ModelSavedFlag = ModelSaveFlag

    'Read data from GeneralPref structure and initialize controls
    TOG_ShowNoDiffRows.IsOn = GeneralPref.ScenCompareShowAllObjs
    TOG_ShowCongruent.IsOn = GeneralPref.ScenCompareShowAllParams
    TOG_ShowColors.IsOn = GeneralPref.ScenCompareColorDifferences


    Me.Text = "Scenario Comparison - Selection"
    Me.Icon = MakeOwnedIcon(My.Resources.Resources.renvevia_16x16_CompareEdit)
    Me.ShowIcon = True
    Me.ControlBox = True

    With Me.AncestralDataSelect

      ' In any non-custom mode the grid is initialized with default settings and then Compare runs
      ' at once. Compare initializes it again with the toggle-derived mode and a False last
      ' argument.
      If .ScenarioComparisonMode <> ScenarioCompareSelect_UC.ScenarioCompareMode.compareModeCustom Then

        .CompileAncestralDataSelectionCollections()

        AncestralDataView.Initialize(.ScenariosToCompare, .PipeParametersToShow, .JctParametersToShow, .GeneralParametersToShow,
                                     .PipesToShow, .JctsToShow, ScenarioCompareSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj,
                                     .IsAncestorTypeComparison, True)
        BTN_Compare_Click(Nothing, Nothing)
      Else
        ' Custom mode initializes the grid with the same defaults but stays in the selection stage
        ' until the user clicks Compare.
        AncestralDataView.Initialize(.ScenariosToCompare, .PipeParametersToShow, .JctParametersToShow, .GeneralParametersToShow,
                                     .PipesToShow, .JctsToShow, ScenarioCompareSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj,
                                     .IsAncestorTypeComparison, True)
        AdjustControlsOnCompareClick = True

      End If
    End With

    ' Key colors: a pale green for congruent items and parameters, and a pale yellow for
    ' incongruent ones.
    Dim LightGreen As Color = ControlPaint.LightLight(ControlPaint.Light(Color.LightGreen))
    Dim LightYellow As Color = ControlPaint.LightLight(ControlPaint.LightLight(Color.Yellow))
    LBL_ItemCongruent.BackColor = LightGreen
    LBL_ItemIncongruent.BackColor = LightYellow
    LBL_ParamCongruent.BackColor = LightGreen
    LBL_ParamIncongruent.BackColor = LightYellow

  End Sub

  ''' <summary>
  ''' Keeps the form at least 1024 wide. Outside compare setup, the grid follows the form at 15
  ''' narrower and 90 shorter; for example, a 1300 x 800 form gives a 1285 x 710 grid.
  ''' </summary>
  Private Sub AncestralData_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize

    If Me.Size.Width < 1024 Then Me.Size = New Size(1024, Me.Height)

    If Not LoadFlag Then
      AncestralDataView.Size = New System.Drawing.Size(Me.Size.Width - 15, Me.Size.Height - 90)
      AncestralDataView.ResizeGrid()
    End If

  End Sub

  ''' <summary>
  ''' Handles the ShowCongruent toggle. It recomputes the mode from both toggles and reloads the
  ''' grid only while it is showing, passing the current color setting.
  ''' </summary>
  Private Sub TOG_OnlyDifferences_Toggled(sender As System.Object, e As System.EventArgs) Handles TOG_ShowCongruent.Toggled

    SetDifferenceVisibilityMode()
    If ViewIsShowing Then

      Me.Cursor = Cursors.WaitCursor
      AncestralDataView.ReloadGrid(AncestralDataSelect.DifferenceVisibilityMode, TOG_ShowColors.IsOn)
      Me.Cursor = Cursors.Default

    End If

  End Sub

  ''' <summary>
  ''' Same as the ShowCongruent handler, except that it can be muted through SuppressToggleEvent.
  ''' </summary>
  Private Sub TOG_ShowWhenNoDiff_Toggled(sender As System.Object, e As System.EventArgs) Handles TOG_ShowNoDiffRows.Toggled

    If SuppressToggleEvent Then Exit Sub

    SetDifferenceVisibilityMode()
    If ViewIsShowing Then

      Me.Cursor = Cursors.WaitCursor
      AncestralDataView.ReloadGrid(AncestralDataSelect.DifferenceVisibilityMode, TOG_ShowColors.IsOn)
      Me.Cursor = Cursors.Default

    End If

  End Sub

  ''' <summary>
  ''' Turns the two toggles into one mode. ShowCongruent picks all parameters or only differing
  ''' ones, and ShowNoDiffRows picks all objects or only those with differences. For example,
  ''' ShowCongruent off and ShowNoDiffRows on gives ShowDifferentParamsAlwaysShowObj.
  ''' </summary>
  Private Sub SetDifferenceVisibilityMode()

    If TOG_ShowCongruent.IsOn Then
      If TOG_ShowNoDiffRows.IsOn Then
        AncestralDataSelect.DifferenceVisibilityMode = ScenarioCompareSelect_UC.DifferenceVisibilityEnum.ShowAllParamsAllObjs
      Else
        AncestralDataSelect.DifferenceVisibilityMode = ScenarioCompareSelect_UC.DifferenceVisibilityEnum.ShowAllParamsOnlyObjWithDifferences
      End If
    Else

      If TOG_ShowNoDiffRows.IsOn Then
        AncestralDataSelect.DifferenceVisibilityMode = ScenarioCompareSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj
      Else
        AncestralDataSelect.DifferenceVisibilityMode = ScenarioCompareSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsOnlyObjWithDifferences
      End If
    End If

  End Sub

  ''' <summary>
  ''' Does the reverse of SetDifferenceVisibilityMode: it reads the grid's mode, sets the toggles to
  ''' match, and then recomputes the select control's mode from them so both sides agree.
  ''' </summary>
  Private Sub GetDifferenceVisibilityMode()
    Select Case AncestralDataView.DifferenceVisibilityMode

      Case ScenarioCompareSelect_UC.DifferenceVisibilityEnum.ShowAllParamsAllObjs
        TOG_ShowCongruent.IsOn = True
        TOG_ShowNoDiffRows.IsOn = True
      Case ScenarioCompareSelect_UC.DifferenceVisibilityEnum.ShowAllParamsOnlyObjWithDifferences
        TOG_ShowCongruent.IsOn = True
        TOG_ShowNoDiffRows.IsOn = False
      Case ScenarioCompareSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj
        TOG_ShowCongruent.IsOn = False
        TOG_ShowNoDiffRows.IsOn = True
      Case ScenarioCompareSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsOnlyObjWithDifferences
        TOG_ShowCongruent.IsOn = False
        TOG_ShowNoDiffRows.IsOn = False
    End Select

    SetDifferenceVisibilityMode()

  End Sub

  Private Sub BTN_FitToScreen_Click(sender As System.Object, e As System.EventArgs) Handles BTN_FitToScreen.Click

  End Sub

  ''' <summary>
  ''' Copies the comparison grid to the clipboard.
  ''' </summary>
  Private Sub BTN_CopyGrid_Click(sender As System.Object, e As System.EventArgs) Handles BTN_CopyGrid.Click

    AncestralDataView.CopyGridToClipboard()

  End Sub

  Private Sub BTN_PrintGrid_Click(sender As System.Object, e As System.EventArgs)

  End Sub

  ''' <summary>
  ''' The grid always stores the color flag, but rows are only recolored while the grid is showing.
  ''' Otherwise the flag takes effect on a later load or reload.
  ''' </summary>
  Private Sub TOG_ShowColors_Toggled(sender As System.Object, e As System.EventArgs) Handles TOG_ShowColors.Toggled

    If TOG_ShowColors.IsOn Then
      AncestralDataView.ShowColors = True
      If ViewIsShowing Then AncestralDataView.ColorRows()
    Else
      AncestralDataView.ShowColors = False
      If ViewIsShowing Then AncestralDataView.UnColorRows()
    End If

    AncestralDataView.Refresh()

  End Sub

  ''' <summary>
  ''' Adds up the list lengths across all headers. For example, one header with [1, 2] and another
  ''' with an empty list gives 2, and an empty dictionary gives 0.
  ''' </summary>
  Private Function NumGeneralPropertiesChosen(ByVal GeneralPropertiesToCompare As Generic.Dictionary(Of ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum, Generic.List(Of Integer)))
    Dim NumTotal As Integer = 0
    For Each value In GeneralPropertiesToCompare.Values
      NumTotal += value.Count
    Next
    Return NumTotal
  End Function

  Private Sub BTN_Help_Click(sender As Object, e As EventArgs) Handles BTN_Help.Click
    ' Opens the help topic for the scenario comparison tool.
    AFTHelp(HelpEnum.Scenario_Comparison_Tool).OpenHelpFile()
  End Sub

  ''' <summary>
  ''' Shows progress in both the form label and the main window status bar. DoEvents lets pending
  ''' messages, including repaints, run during long work.
  ''' </summary>
  Friend Sub UpdateComparisonStatus(StatusString As String)
    LBL_Status.Text = StatusString
    FORMMDI.displayStatus(StatusString)
    System.Windows.Forms.Application.DoEvents()
  End Sub

End Class
