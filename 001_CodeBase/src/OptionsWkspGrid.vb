Public Class OptionsWkspGrid
    ''' <summary>
    ''' Set True for the whole of Load so that the CHK_UseGrid handler, which runs while stored
    ''' preferences are copied into the controls, does not reset those preferences to defaults.
    ''' </summary>
    Dim LoadFlag As Boolean
    Private Sub OptionsWkspGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetFonts(Me)
        LoadFlag = True
        ' At complexity level 100 or above, the orthogonal option is hidden and both frames
        ' shrink, with FRM_Grid ending 8 units below the drawing-guides frame.
        If ComplexityLevel >= 100 Then
            CHK_Orthogonal.Visible = False
            CHK_Orthogonal.Checked = False
            FRM_DrawingGuides.Height = 54
            FRM_Grid.Height = FRM_DrawingGuides.Top + FRM_DrawingGuides.Height + 8
        End If
        ' Each style is added with the value 0 to 4; this list must be filled before
        ' LoadWorkspaceGridOptions, which finds the entry through AFTListGetIndex.
        With CMB_GridStyle
            .BindStart()
            .AFTListAdd("Solid", 0)
            .AFTListAdd("Dash", 1)
            .AFTListAdd("Dot", 2)
            .AFTListAdd("Dash-Dot", 3)
            .AFTListAdd("Dash-Dot-Dot", 4)
            .BindEnd()
        End With
        LoadWorkspaceGridOptions(False)
        LoadFlag = False
    End Sub

    'When adding to this function please add to UserOptions.Initialize if a sub-form is changed from a checkbox
    Private Sub ReloadDefaultGridSettings()
        ' Snap -1 is nonzero, so it loads as checked; size index 2 selects Medium; with ShowGrid
        ' False the style combo falls back to the value 0 entry.
        WorkspacePref.SnapToGrid = -1
        WorkspacePref.GridSizeIndex = 2
        WorkspacePref.GridLineStyle = -1
        WorkspacePref.ShowGrid = False
    End Sub

    Private Sub CHK_UseGrid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_UseGrid.CheckedChanged
        Select Case (CHK_UseGrid.CheckState)
            Case CheckState.Checked
                EnableControlsInContainer(UserOptionsForm, FRM_Grid, True, False, True)
                ' Only a user's check, not the load, resets to defaults and reloads with
                ' FromCheckChanged True, which leaves CHK_UseGrid untouched and avoids re-entering
                ' this handler.
                If Not LoadFlag Then
                    ReloadDefaultGridSettings()
                    LoadWorkspaceGridOptions(True)
                End If
            Case CheckState.Unchecked
                EnableControlsInContainer(UserOptionsForm, FRM_Grid, False, False, True)
        End Select
    End Sub

    Private Sub CHK_ShowGrid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowGrid.CheckedChanged
        Select Case (CHK_ShowGrid.CheckState)
            Case CheckState.Checked
                EnableControlsInContainer(UserOptionsForm, FRM_ShowGrid, True, False, True)
            Case CheckState.Unchecked
                EnableControlsInContainer(UserOptionsForm, FRM_ShowGrid, False, False, True)
        End Select
    End Sub

    Private Sub LoadWorkspaceGridOptions(ByVal FromCheckChanged As Boolean)
        ' A size index of 0 means the grid is off, but only when loading; a check change always
        ' proceeds to fill the options.
        If (WorkspacePref.GridSizeIndex = 0 And Not FromCheckChanged) Then
            CHK_UseGrid.Checked = False
            ' Called directly because setting Checked to its current value raises no
            ' CheckedChanged, yet the container's enabled state must still match.
            CHK_UseGrid_CheckedChanged(CHK_UseGrid, New System.EventArgs)
        Else
            If Not FromCheckChanged Then
                CHK_UseGrid.Checked = True
                CHK_UseGrid_CheckedChanged(CHK_UseGrid, New System.EventArgs)
            End If

            'LOAD GRID SIZE INFORMATION
            Select Case WorkspacePref.GridSizeIndex
                Case 1
                    OPT_Grid_Fine.Checked = True
                Case 2
                    OPT_Grid_Medium.Checked = True
                Case 3
                    OPT_Grid_Coarse.Checked = True
            End Select

            'LOAD 'SHOW GRID' OPTIONS
            If (WorkspacePref.ShowGrid) Then
                CHK_ShowGrid.CheckState = CheckState.Checked
                ' Any hidden grid shows the value 0 style.
                CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(WorkspacePref.GridLineStyle)
            Else
                CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(0)
                CHK_ShowGrid.CheckState = CheckState.Unchecked
            End If

            ' Any nonzero stored value, such as -1, counts as snapping on.
            If (WorkspacePref.SnapToGrid <> 0) Then
                CHK_SnapToGrid.CheckState = CheckState.Checked
            Else
                CHK_SnapToGrid.CheckState = CheckState.Unchecked
            End If

            'LOAD PIPE DRAW MODE.
            If (WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Orthogonal) Then
                CHK_Orthogonal.CheckState = CheckState.Checked
            Else
                CHK_Orthogonal.CheckState = CheckState.Unchecked
            End If
        End If
    End Sub

End Class
