''' <summary>
''' Options form for choosing the visual styles of the main window, its tabs, grids, status bar and
''' toolbox, and where the scenario panel docks. On load, each combo is bound to an enum and set
''' from the current values held on FORMMenus. LoadFlag is raised during this so the change handlers
''' ignore these programmatic selections. After loading, every handler writes its control's value
''' straight back to FORMMenus and, while the real-time checkbox is ticked, calls
''' FORMMenus.SetStyles. Picking a visual theme also moves the grid, status bar and toolbox combos,
''' whose own handlers then store and apply those values in turn.
''' </summary>
Friend Class OptionsDispVisual
    ''' <summary>
    ''' Set while the form fills its controls; every handler tests it and does nothing while it is
    ''' True, so loading never writes settings back or restyles.
    ''' </summary>
    Private LoadFlag As Boolean

    Private Sub OptionDispVisual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        LoadFlag = True
        ' LoadFlag must already be True here, because setting SelectedIndex and Checked inside
        ' this call raises the change handlers.
        LoadOptionsDisplayVisual()
        ' At complexity level 100 or above the panel-location frame is hidden and Right is
        ' checked; since LoadFlag is still True, FORMMenus.ScenarioPanelDock itself keeps whatever
        ' value it had.
        If ComplexityLevel >= 100 Then
            FRM_ScenarioPanelLocation.Visible = False
            OPT_ScenarioPanelRight.Checked = True
            ' Moves the real-time checkbox to 10 pixels below FRM_OtherStyles, into the space the
            ' hidden frame leaves.
            CHK_ShowRealTime.Top = FRM_OtherStyles.Top + FRM_OtherStyles.Height + 10
        End If
        ' Cleared only once every control holds its stored value; from here on each selection
        ' change is saved and may restyle.
        LoadFlag = False
    End Sub

    ''' <summary>
    ''' Binds each style combo to its enum and selects the stored value from FORMMenus, then sets
    ''' the dock controls and the real-time checkbox; it relies on the caller having raised LoadFlag
    ''' so none of this is saved.
    ''' </summary>
    Private Sub LoadOptionsDisplayVisual()

        With CMB_VisualTheme
            .BindEnum(GetType(C1.Win.C1Command.VisualStyle))
            ' The first bound entry is removed right after binding, before the stored value is
            ' selected, so it is not offered as a theme.
            .AFTList.RemoveAt(0)
            .AFTListSetSelectedItem(FORMMenus.MDIStyle, True)
        End With

        With CMB_MainLevelTabs
            .BindEnum(GetType(C1.Win.C1Command.TabStyleEnum))
            ' AFTListGetIndex turns the stored enum value into a list position, so selection does
            ' not depend on positions matching enum values.
            .SelectedIndex = .AFTListGetIndex(FORMMenus.MDIMainTabStyle)
        End With

        With CMB_SecondaryTabs
            .BindEnum(GetType(C1.Win.C1Command.TabStyleEnum))
            .SelectedIndex = .AFTListGetIndex(FORMMenus.MDISecondaryTabStyle)
        End With

        With CMB_GridStyle
            .BindEnum(GetType(C1.Win.C1FlexGrid.VisualStyle))
            ' Here the entry removed is the one AFTListGetIndex finds for value 0, not simply the
            ' first position.
            .AFTList.RemoveAt(.AFTListGetIndex(0))
            .AFTListSetSelectedItem(FORMMenus.GridStyle, True)
        End With

        With CMB_StatusBarStyle
            .BindEnum(GetType(C1.Win.C1Ribbon.VisualStyle))
            .AFTListSetSelectedItem(FORMMenus.MDIStatusBarStyle, True)
        End With

        With CMB_ToolboxStyle
            .BindEnum(GetType(AFTToolstripVisualStyle))
            .SelectedIndex = .AFTListGetIndex(FORMMenus.WorkspaceToolBarStyle)
        End With

        ' Splits the single stored dock value into a side radio and the auto-hide checkbox;
        ' DockRight and any unlisted value end up as Right without auto-hide.
        Select Case FORMMenus.ScenarioPanelDock
            Case MDI_Form.DockOptionsEnum.DockLeft
                OPT_ScenarioPanelLeft.Checked = True
                CHK_ScenarioPanelAutoHide.Checked = False
            Case MDI_Form.DockOptionsEnum.DockLeftAutoHide
                OPT_ScenarioPanelLeft.Checked = True
                CHK_ScenarioPanelAutoHide.Checked = True
            Case MDI_Form.DockOptionsEnum.DockRightAutoHide
                OPT_ScenarioPanelRight.Checked = True
                CHK_ScenarioPanelAutoHide.Checked = True
            Case Else
                OPT_ScenarioPanelRight.Checked = True
                CHK_ScenarioPanelAutoHide.Checked = False
        End Select

        ' Real-time preview starts ticked every time the form loads; it is not read from stored
        ' settings.
        CHK_ShowRealTime.Checked = True
    End Sub

    Private Sub CMB_MainLevelTabs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_MainLevelTabs.SelectedIndexChanged
        If LoadFlag = False Then
            FORMMenus.MDIMainTabStyle = CMB_MainLevelTabs.AFTListSelectedValue
            ' Both tab combos are bound to TabStyleEnum, so equal indexes mean equal styles. When
            ' the index differs, this fires CMB_SecondaryTabs_SelectedIndexChanged, which stores
            ' MDISecondaryTabStyle and may call SetStyles before the call below.
            CMB_SecondaryTabs.SelectedIndex = CMB_MainLevelTabs.SelectedIndex

            If CHK_ShowRealTime.Checked Then
                FORMMenus.SetStyles()
            End If
        End If
    End Sub

    Private Sub CMB_SecondaryTabs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_SecondaryTabs.SelectedIndexChanged
        If LoadFlag = False Then
            FORMMenus.MDISecondaryTabStyle = CMB_SecondaryTabs.AFTListSelectedValue
            If CHK_ShowRealTime.Checked Then
                FORMMenus.SetStyles()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen theme, picks matching grid, status bar and toolbox choices and a
    ''' background colour, refreshes the grid header colours, then applies everything if real-time
    ''' preview is on.
    ''' </summary>
    Private Sub CMB_VisualTheme_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_VisualTheme.SelectedIndexChanged
        If LoadFlag = False Then
            FORMMenus.MDIStyle = CMB_VisualTheme.AFTListSelectedValue
            ' Each case selects the other combos by enum value through AFTListGetIndex. Because
            ' LoadFlag is False, every index change runs that combo's own handler, which stores
            ' the value into FORMMenus. Example: theme value 3 selects grid value 7 and status bar
            ' value 4, passes 4 to SetSBRStyles, sets the background to RGB 113,113,113 and
            ' selects toolbox value 2.
            Select Case FORMMenus.MDIStyle
                Case CType(2, C1.Win.C1Command.VisualStyle)
                    CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(5)
                    CMB_StatusBarStyle.SelectedIndex = CMB_StatusBarStyle.AFTListGetIndex(5)
                    ' SetSBRStyles is called whether or not real-time preview is ticked, unlike
                    ' the SetStyles calls.
                    FORMMDI.SetSBRStyles(CType(5, C1.Win.C1Ribbon.VisualStyle))
                    FORMMenus.MDIBackColor = Color.FromArgb(187, 206, 230)
                    CMB_ToolboxStyle.SelectedIndex = CMB_ToolboxStyle.AFTListGetIndex(1)
                Case CType(3, C1.Win.C1Command.VisualStyle)
                    CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(7)
                    CMB_StatusBarStyle.SelectedIndex = CMB_StatusBarStyle.AFTListGetIndex(4)
                    FORMMDI.SetSBRStyles(CType(4, C1.Win.C1Ribbon.VisualStyle))
                    FORMMenus.MDIBackColor = Color.FromArgb(113, 113, 113)
                    CMB_ToolboxStyle.SelectedIndex = CMB_ToolboxStyle.AFTListGetIndex(2)
                Case CType(4, C1.Win.C1Command.VisualStyle)
                    CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(6)
                    CMB_StatusBarStyle.SelectedIndex = CMB_StatusBarStyle.AFTListGetIndex(6)
                    FORMMDI.SetSBRStyles(CType(6, C1.Win.C1Ribbon.VisualStyle))
                    FORMMenus.MDIBackColor = Color.FromArgb(227, 230, 232)
                    CMB_ToolboxStyle.SelectedIndex = CMB_ToolboxStyle.AFTListGetIndex(3)
                Case CType(5, C1.Win.C1Command.VisualStyle)
                    CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(2)
                    CMB_StatusBarStyle.SelectedIndex = CMB_StatusBarStyle.AFTListGetIndex(2)
                    FORMMDI.SetSBRStyles(CType(2, C1.Win.C1Ribbon.VisualStyle))
                    FORMMenus.MDIBackColor = Color.FromArgb(191, 219, 255)
                    CMB_ToolboxStyle.SelectedIndex = CMB_ToolboxStyle.AFTListGetIndex(4)
                Case CType(6, C1.Win.C1Command.VisualStyle)
                    CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(4)
                    CMB_StatusBarStyle.SelectedIndex = CMB_StatusBarStyle.AFTListGetIndex(1)
                    FORMMDI.SetSBRStyles(CType(1, C1.Win.C1Ribbon.VisualStyle))
                    FORMMenus.MDIBackColor = Color.FromArgb(83, 83, 83)
                    CMB_ToolboxStyle.SelectedIndex = CMB_ToolboxStyle.AFTListGetIndex(5)
                Case CType(7, C1.Win.C1Command.VisualStyle)
                    CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(3)
                    CMB_StatusBarStyle.SelectedIndex = CMB_StatusBarStyle.AFTListGetIndex(3)
                    FORMMenus.MDIBackColor = Color.FromArgb(208, 212, 221)
                    FORMMDI.SetSBRStyles(CType(3, C1.Win.C1Ribbon.VisualStyle))
                    CMB_ToolboxStyle.SelectedIndex = CMB_ToolboxStyle.AFTListGetIndex(6)
                Case CType(8, C1.Win.C1Command.VisualStyle)
                    CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(2)
                    CMB_StatusBarStyle.SelectedIndex = CMB_StatusBarStyle.AFTListGetIndex(2)
                    FORMMenus.MDIBackColor = Color.FromArgb(177, 204, 248)
                    FORMMDI.SetSBRStyles(CType(2, C1.Win.C1Ribbon.VisualStyle))
                    CMB_ToolboxStyle.SelectedIndex = CMB_ToolboxStyle.AFTListGetIndex(7)
                Case CType(9, C1.Win.C1Command.VisualStyle)
                    CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(3)
                    CMB_StatusBarStyle.SelectedIndex = CMB_StatusBarStyle.AFTListGetIndex(3)
                    FORMMDI.SetSBRStyles(CType(3, C1.Win.C1Ribbon.VisualStyle))
                    FORMMenus.MDIBackColor = Color.FromArgb(227, 227, 193)
                    CMB_ToolboxStyle.SelectedIndex = CMB_ToolboxStyle.AFTListGetIndex(8)
                Case CType(10, C1.Win.C1Command.VisualStyle)
                    CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(3)
                    CMB_StatusBarStyle.SelectedIndex = CMB_StatusBarStyle.AFTListGetIndex(3)
                    FORMMDI.SetSBRStyles(CType(3, C1.Win.C1Ribbon.VisualStyle))
                    FORMMenus.MDIBackColor = Color.FromArgb(231, 231, 239)
                    CMB_ToolboxStyle.SelectedIndex = CMB_ToolboxStyle.AFTListGetIndex(9)
                Case CType(11, C1.Win.C1Command.VisualStyle)
                    CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(1)
                    CMB_StatusBarStyle.SelectedIndex = CMB_StatusBarStyle.AFTListGetIndex(3)
                    FORMMDI.SetSBRStyles(CType(7, C1.Win.C1Ribbon.VisualStyle))
                    ' Values 11, 1 and 13 share the system control colour, set the status bar
                    ' combo to 3 and pass 7 to SetSBRStyles; 13 differs from the other two only in
                    ' selecting toolbox value 0.
                    FORMMenus.MDIBackColor = SystemColors.Control
                    CMB_ToolboxStyle.SelectedIndex = CMB_ToolboxStyle.AFTListGetIndex(10)
                Case CType(1, C1.Win.C1Command.VisualStyle)
                    CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(1)
                    CMB_StatusBarStyle.SelectedIndex = CMB_StatusBarStyle.AFTListGetIndex(3)
                    FORMMDI.SetSBRStyles(CType(7, C1.Win.C1Ribbon.VisualStyle))
                    FORMMenus.MDIBackColor = SystemColors.Control
                    CMB_ToolboxStyle.SelectedIndex = CMB_ToolboxStyle.AFTListGetIndex(10)
                Case CType(13, C1.Win.C1Command.VisualStyle)
                    CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(1)
                    CMB_StatusBarStyle.SelectedIndex = CMB_StatusBarStyle.AFTListGetIndex(3)
                    FORMMDI.SetSBRStyles(CType(7, C1.Win.C1Ribbon.VisualStyle))
                    FORMMenus.MDIBackColor = SystemColors.Control
                    CMB_ToolboxStyle.SelectedIndex = CMB_ToolboxStyle.AFTListGetIndex(0)
                ' Any theme value not listed above lands here: grid value 1, status bar value 7
                ' both in the combo and in SetSBRStyles, system control colour and toolbox value
                ' 0.
                Case Else
                    CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(1)
                    CMB_StatusBarStyle.SelectedIndex = CMB_StatusBarStyle.AFTListGetIndex(7)
                    FORMMDI.SetSBRStyles(CType(7, C1.Win.C1Ribbon.VisualStyle))
                    FORMMenus.MDIBackColor = SystemColors.Control
                    CMB_ToolboxStyle.SelectedIndex = CMB_ToolboxStyle.AFTListGetIndex(0)
            End Select
            Dim mFGHeadColor As Color
            Dim mFGFixedColorColor As Color
            ' The two locals are passed to SetGridHeaderColorDefaults, and whatever they then hold
            ' is copied to both MDPref and OUTPUTDATA, so both keep the same header and
            ' fixed-column colours after a theme change.
            SetGridHeaderColorDefaults(mFGHeadColor, mFGFixedColorColor)
            MDPref.HeaderColor = mFGHeadColor
            MDPref.FixedColColor = mFGFixedColorColor
            OUTPUTDATA.HeaderColor = mFGHeadColor
            OUTPUTDATA.FixedColColor = mFGFixedColorColor
            ' Runs after every cascaded handler above has stored its value, so this call sees the
            ' complete new set of styles.
            If CHK_ShowRealTime.Checked Then FORMMenus.SetStyles()
        End If
    End Sub

    Private Sub CMB_StatusBarStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_StatusBarStyle.SelectedIndexChanged
        If LoadFlag = False Then
            ' Reached both from a direct pick and from the theme cascade; the value is applied
            ' only when real-time preview is on.
            FORMMenus.MDIStatusBarStyle = CMB_StatusBarStyle.AFTListSelectedValue
            If CHK_ShowRealTime.Checked Then
                FORMMenus.SetStyles()
            End If
        End If
    End Sub

    Private Sub CMB_GridStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_GridStyle.SelectedIndexChanged
        If LoadFlag = False Then
            ' Also reached through the theme cascade, which selects the grid style by enum value.
            FORMMenus.GridStyle = CMB_GridStyle.AFTListSelectedValue
            If CHK_ShowRealTime.Checked Then
                FORMMenus.SetStyles()
            End If
        End If
    End Sub

    Private Sub CMB_ToolboxStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_ToolboxStyle.SelectedIndexChanged
        If LoadFlag = False Then
            ' The list's selected value is cast back to AFTToolstripVisualStyle. Unlike the other
            ' handlers, the style is pushed to FORMWorkspace.SetToolstripStyle at once, whether or
            ' not real-time preview is ticked.
            FORMMenus.WorkspaceToolBarStyle = CType(CMB_ToolboxStyle.AFTListSelectedValue, AFTToolstripVisualStyle)
            FORMWorkspace.SetToolstripStyle()
            If CHK_ShowRealTime.Checked Then
                FORMMenus.SetStyles()
            End If
        End If
    End Sub

    Private Sub OPT_ScenarioPanelRight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ScenarioPanelRight.CheckedChanged
        ' Checking one radio raises CheckedChanged on both it and the radio being cleared; the
        ' Checked = True test lets only the newly checked side write the dock value, combined with
        ' the current auto-hide state.
        If LoadFlag = False And OPT_ScenarioPanelRight.Checked = True Then
            If CHK_ScenarioPanelAutoHide.Checked Then
                FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockRightAutoHide
            Else
                FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockRight
            End If
            If CHK_ShowRealTime.Checked Then
                FORMMenus.SetStyles()
            End If
        End If
    End Sub

    Private Sub OPT_ScenarioPanelLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ScenarioPanelLeft.CheckedChanged
        ' Mirror of the right-side handler: Left with auto-hide gives DockLeftAutoHide, Left
        ' without it gives DockLeft.
        If LoadFlag = False And OPT_ScenarioPanelLeft.Checked = True Then
            If CHK_ScenarioPanelAutoHide.Checked Then
                FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockLeftAutoHide
            Else
                FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockLeft
            End If
            If CHK_ShowRealTime.Checked Then
                FORMMenus.SetStyles()
            End If
        End If

    End Sub

    Private Sub CHK_ScenarioPanelAutoHide_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ScenarioPanelAutoHide.CheckedChanged
        If LoadFlag = False Then
            ' Recombines auto-hide with the checked side. Anything other than Left counts as
            ' Right, so the four dock values cover every pairing of side and auto-hide.
            If CHK_ScenarioPanelAutoHide.Checked Then
                If OPT_ScenarioPanelLeft.Checked Then
                    FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockLeftAutoHide
                Else
                    FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockRightAutoHide
                End If
            Else
                If OPT_ScenarioPanelLeft.Checked Then
                    FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockLeft
                Else
                    FORMMenus.ScenarioPanelDock = MDI_Form.DockOptionsEnum.DockRight
                End If
            End If
            ' As in the other handlers, the new dock value is only stored until real-time preview
            ' is on.
            If CHK_ShowRealTime.Checked Then
                FORMMenus.SetStyles()
            End If
        End If
    End Sub
End Class
