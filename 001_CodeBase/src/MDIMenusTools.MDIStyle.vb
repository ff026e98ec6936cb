' Applies, saves, loads and resets the visual theme settings of the MDI menus form; it also wires
' the form's commands on load and sets diagram zoom. SetStyles pushes the current style and menu
' back color onto toolbars, panels, dock tabs and child forms. WriteMDIStyle writes the same
' settings as "Key= value" lines in a fixed order, and ReadMDIStyle asks GetInputLine for those
' keys in that order. SaveRestoreMDIStyle snapshots and restores the settings, and
' SetMDIStyleDefaults resets them; neither repaints anything, so SetStyles has to run afterwards
' for a change to show. Many UI steps sit in empty Try/Catch blocks so that one failing control
' does not stop the rest.
Option Explicit On
Imports C1.Win.C1Command
Imports TFHFData
Imports TFLData
Imports libCondensedMatter
Imports libheatexch
Imports libwater
Imports libcpp
Imports libpumps
Imports libpipe
Imports libvalve
Imports libvectors
Imports libsurfacedata
Imports libOptimization
Imports libgascp_data
Imports libcomcodes
Imports libcomputations_aux
Imports libcompdata
Imports libcomputations
Imports libtransientsurge
Imports mod_Input
Imports mod_output
Imports aft
Imports System.ComponentModel
Imports libpipeprops
Imports libcalcfunctions
Imports gopumps
Imports libMinorData
Imports libexcel
Imports libcopyTable
Imports libclipIF
Imports libcoolprop
Imports libfittings
Imports libchecklist
Imports libini
Imports libOverview
Imports libfamilycoefficients
Imports libgui
Imports libOptimizationLevers
Imports libwarnings
Imports aga_stator
Imports libgenericequipment
Imports libgenericequipmentGUI
Imports libJunctionPropertiesNew
Imports libEquip_New
Imports libFamilyCoefficientsNew
Imports libJunction_newGUI
Imports PipePropData
Imports libpipestressing
Imports libEquipStressing
Imports libasme
Imports libflowsolver
Imports libmechequipGUI
Imports libmechequip
Imports libSelectedEquip

Partial Public Class MDI_Form
    Inherits System.Windows.Forms.Form

#Region " VISUAL STYLE"

    'Set Visual Style
    Friend Sub SetStyles()
        FORMMenus.tsb_Common.VisualStyle = MDIStyle
        FORMMenus.tsb_Graph_Results.VisualStyle = MDIStyle

        'Add these loops so all these toolstrips will be updated.
        Dim style As VisualStyle = MDIStyle
        ' Only menu-type commands in this form's command holder receive the style, and other
        ' commands are left as they are. The inner Try skips a command that fails without ending
        ' the loop. The outer Try covers enumerating the collection itself.
        Try
            For Each c As C1Command In CType(Me.C1CommandHolder1.Commands, IEnumerable)
                Try
                    If TypeOf c Is C1ContextMenu Then
                        ' Context menus and command menus both get the style through the same
                        ' C1CommandMenu cast.
                        CType(c, C1CommandMenu).VisualStyle = style
                    ElseIf TypeOf c Is C1CommandMenu Then
                        CType(c, C1CommandMenu).VisualStyle = style
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
        Try
            ' The scenario manager has its own command holder, separate from this form's, so its
            ' menus need the same pass.
            For Each c As C1Command In CType(FORMMDI.ScenarioMgrControl1.C1CommandHolder1.Commands, IEnumerable)
                Try
                    If TypeOf c Is C1ContextMenu Then
                        CType(c, C1CommandMenu).VisualStyle = style
                    ElseIf TypeOf c Is C1CommandMenu Then
                        CType(c, C1CommandMenu).VisualStyle = style
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try

        FORMMenus.tsb_Optimization.VisualStyle = MDIStyle
        FORMMenus.tsb_Output.VisualStyle = MDIStyle
        FORMMenus.tsb_Input.VisualStyle = MDIStyle
        FORMMenus.tsb_Visual_Report.VisualStyle = MDIStyle
        FORMMenus.tsb_Workspace.VisualStyle = MDIStyle
        FORMMenus.tsb_GraphList.VisualStyle = MDIStyle
        FORMMenus.ts_GraphList.VisualStyle = MDIStyle
        FORMInput.P1.HeaderBar.VisualStyle = MDIStyle
        FORMInput.P3.HeaderBar.VisualStyle = MDIStyle
        FORMInput.P2.HeaderBar.VisualStyle = MDIStyle
        FORMWorkspace.C1DockingTab1.VisualStyle = MDIStyle
        FORMWorkspace.SetToolstripStyle()
        FORMMDI.WrkspaceObjProps1.pnlInput.HeaderBar.VisualStyle = MDIStyle
        FORMMDI.WrkspaceObjProps1.pnlOutput.HeaderBar.VisualStyle = MDIStyle
        FORMMDI.ScenarioMgrControl1.C1ToolBar1.VisualStyle = MDIStyle
        FORMMDI.ScenarioMgrControl1.C1ToolBar1.Height = 25 'force toolbar back to original height before painting new style on it

        FORMMDI.DockPanelMain.BringToFront()


        ' The light tint is first taken at 0.75 of the menu back color; with ControlPaint.Light a
        ' larger factor gives a paler color.
        MDIBackColorLight = ControlPaint.Light(FORMMenus.MDIBackColor, 0.75)
        ' For the style values listed here, the menu back color is reset to the system control
        ' color and the light tint is recomputed at 0.4. Any other style keeps the stored color
        ' and only sets the top dock paler.
        If MDIStyle = CType(12, VisualStyle) Or MDIStyle = CType(0, VisualStyle) Or MDIStyle = CType(11, VisualStyle) Or _
         MDIStyle = CType(1, VisualStyle) Or MDIStyle = CType(13, VisualStyle) Or MDIStyle = CType(6, VisualStyle) Or _
         MDIStyle = CType(3, VisualStyle) Then
            MDIBackColor = SystemColors.Control
            MDIBackColorLight = ControlPaint.Light(FORMMenus.MDIBackColor, 0.4)
            FORMMDI.C1CommandDockTop.BackColor = ControlPaint.Light(FORMMenus.MDIBackColor, 0.2)
        Else
            FORMMDI.C1CommandDockTop.BackColor = ControlPaint.Light(FORMMenus.MDIBackColor, 0.9)
        End If
        ' Panels in the main dock area and the scenario tree and notes use the light tint, while
        ' toolbars, command docks and side forms take the full menu back color.
        FORMMDI.DockPanelMain.BackColor = MDIBackColorLight
        FORMMDI.ScenarioMgrControl1.BackColor = FORMMenus.MDIBackColor
        FORMMDIControls.BackColor = FORMMenus.MDIBackColor
        FORMMDI.ScenarioMgrControl1.C1CommandDock1.BackColor = FORMMenus.MDIBackColor
        FORMMenus.ts_Main.BackColor = MDIBackColor
        FormChecklist.BackColor = FORMMenus.MDIBackColor
        FormOverview.BackColor = FORMMenus.MDIBackColor
        FORMMDI.ScenarioMgrControl1.Splitter1.BackColor = MDIBackColorLight
        FORMMDI.ScenarioMgrControl1.TVW_Scenarios.BackColor = MDIBackColorLight
        FORMMDI.ScenarioMgrControl1.TXT_Notes.BackColor = MDIBackColorLight

        Try 'That'll keep the one form from wigging out :)
            FormChecklist.BackColor = FORMMenus.MDIBackColor
            FormChecklist.CheckListUC_OnForm.BackColor = FORMMenus.MDIBackColor
        Catch

        End Try


        FORMMDI.BackColor = MDIBackColorLight
        FORMMDI.GraphList.BackColor = FORMMenus.MDIBackColor
        Try
            ' Each toolbar's parent is cast to a command dock to color the strip behind it. If one
            ' parent is not a dock, the cast throws, and the docks after it in this block are left
            ' uncolored.
            CType(CType(FORMMenus.tsb_Workspace.Parent, C1CommandDock), Control).BackColor = FORMMenus.MDIBackColor
            CType(CType(FORMMenus.tsb_Visual_Report.Parent, C1CommandDock), Control).BackColor = FORMMenus.MDIBackColor
            CType(CType(FORMMenus.tsb_Output.Parent, C1CommandDock), Control).BackColor = FORMMenus.MDIBackColor
            CType(CType(FORMMenus.tsb_Input.Parent, C1CommandDock), Control).BackColor = FORMMenus.MDIBackColor
            CType(CType(FORMMenus.tsb_Graph_Results.Parent, C1CommandDock), Control).BackColor = FORMMenus.MDIBackColor
            CType(CType(FORMMenus.tsb_GraphList.Parent, C1CommandDock), Control).BackColor = FORMMenus.MDIBackColor
        Catch

        End Try


        ' The document tab strip runs from a darkened menu color to the light tint. Inactive tabs
        ' are a flat light tint and the active tab is plain white, so it stands out against
        ' either.
        FORMMDI.DockPanelMain.Skin.DockPaneStripSkin.DocumentGradient.DockStripGradient.EndColor = FORMMenus.MDIBackColorLight
        FORMMDI.DockPanelMain.Skin.DockPaneStripSkin.DocumentGradient.DockStripGradient.StartColor = _
            System.Windows.Forms.ControlPaint.Dark(FORMMenus.MDIBackColor)
        FORMMDI.DockPanelMain.Skin.DockPaneStripSkin.DocumentGradient.InactiveTabGradient.StartColor = FORMMenus.MDIBackColorLight
        FORMMDI.DockPanelMain.Skin.DockPaneStripSkin.DocumentGradient.InactiveTabGradient.EndColor = FORMMenus.MDIBackColorLight
        FORMMDI.DockPanelMain.Skin.DockPaneStripSkin.DocumentGradient.ActiveTabGradient.StartColor = Color.White
        FORMMDI.DockPanelMain.Skin.DockPaneStripSkin.DocumentGradient.ActiveTabGradient.EndColor = Color.White
        ' The top dock ends with the light tint set here, which replaces the value chosen in the
        ' branch above.
        FORMMDI.C1CommandDockTop.BackColor = MDIBackColorLight
        FORMMDI.SetSBRStyles(MDIStatusBarStyle)
        Try
            ' The scenario panel is re-docked at the stored dock state, and any error while
            ' docking is ignored.
            FORMMDIControls.ShowHint = FORMMenus.ScenarioPanelDock
            FORMMDI.DockScenarioTab(False)
        Catch

        End Try

        ' The input and output child forms are styled last, after the shared colors above are in
        ' place.
        SetFormStyles(FORMInput, 0)
        SetFormStyles(FORMOutput, 0)
    End Sub

    'Write Visual Style to Config File
    Friend Sub WriteMDIStyle(ByRef FileNum As Integer)
        ' Keys are written in the same order that ReadMDIStyle reads them. The back color is
        ' stored as an OLE color integer so that ReadMDIStyle can turn it back into a Color with
        ' ColorTranslator.FromOle.
        With FORMMenus
            PrintLine(FileNum, "VisualTheme= " & .MDIStyle)
            PrintLine(FileNum, "MainTabStyle= " & .MDIMainTabStyle)
            PrintLine(FileNum, "SecondaryTabStyle= " & .MDISecondaryTabStyle)
            PrintLine(FileNum, "GridStyle= " & .GridStyle)
            PrintLine(FileNum, "StatusBarStyle= " & .MDIStatusBarStyle)
            PrintLine(FileNum, "ShowWindowTitles= " & .MDIShowTitles)
            PrintLine(FileNum, "MenuBackColor= " & ColorTranslator.ToOle(.MDIBackColor))
            PrintLine(FileNum, "ScenarioPanelDock= " & .ScenarioPanelDock)
        End With

        ' The toolbox style enum is written as its integer value so it reads back through
        ' CInteger.
        PrintLine(FileNum, "ToolboxStyle= " & CInt(FORMMenus.WorkspaceToolBarStyle).ToString)
    End Sub

    'Read Visual Style from Config File
    Friend Sub ReadMDIStyle(ByRef AllRequired As Integer, ByRef ErrLocation As String)
        ' DefaultValue receives the text of each key from GetInputLine, and CodeNum decides
        ' whether that text is used.
        Dim DefaultValue As String
        Dim CodeNum As Integer = 0

        ErrLocation = ""
        With FORMMenus
            ' Each key follows the same pattern. A CodeNum of 0 means the key was not found, which
            ' aborts the read when AllRequired is nonzero; any nonzero value counts, because And
            ' with the Boolean True of -1 keeps its bits. A positive CodeNum applies the value,
            ' and any other value leaves the setting unchanged. Settings read before an abort stay
            ' applied: a missing GridStyle, for example, keeps the theme and both tab styles
            ' already set.
            GetInputLine("VisualTheme", CodeNum, DefaultValue, ErrLocation)
            If CodeNum = 0 And AllRequired Then Exit Sub
            If CodeNum > 0 Then .MDIStyle = CommonNumbers.CInteger(DefaultValue, False)
            GetInputLine("MainTabStyle", CodeNum, DefaultValue, ErrLocation)
            If CodeNum = 0 And AllRequired Then Exit Sub
            If CodeNum > 0 Then .MDIMainTabStyle = CommonNumbers.CInteger(DefaultValue, False)
            GetInputLine("SecondaryTabStyle", CodeNum, DefaultValue, ErrLocation)
            If CodeNum = 0 And AllRequired Then Exit Sub
            If CodeNum > 0 Then .MDISecondaryTabStyle = CommonNumbers.CInteger(DefaultValue, False)
            GetInputLine("GridStyle", CodeNum, DefaultValue, ErrLocation)
            If CodeNum = 0 And AllRequired Then Exit Sub
            If CodeNum > 0 Then .GridStyle = CommonNumbers.CInteger(DefaultValue, False)
            GetInputLine("StatusBarStyle", CodeNum, DefaultValue, ErrLocation)
            If CodeNum = 0 And AllRequired Then Exit Sub
            ' CInt raises InvalidCastException on non-numeric text, and nothing in this method
            ' catches it.
            If CodeNum > 0 Then MDIStatusBarStyle = CInt(DefaultValue)
            GetInputLine("ShowWindowTitles", CodeNum, DefaultValue, ErrLocation)
            If CodeNum = 0 And AllRequired Then Exit Sub
            If CodeNum > 0 Then .MDIShowTitles = CommonNumbers.CBoolean(DefaultValue)
            GetInputLine("MenuBackColor", CodeNum, DefaultValue, ErrLocation)
            If CodeNum = 0 And AllRequired Then Exit Sub
            ' The back color is rebuilt from the OLE integer that WriteMDIStyle wrote.
            If CodeNum > 0 Then .MDIBackColor = ColorTranslator.FromOle(CommonNumbers.CInteger(DefaultValue, False))
            GetInputLine("ScenarioPanelDock", CodeNum, DefaultValue, ErrLocation)
            If CodeNum = 0 And AllRequired Then Exit Sub
            If CodeNum > 0 Then .ScenarioPanelDock = CInt(DefaultValue)
        End With

        GetInputLine("ToolboxStyle", CodeNum, DefaultValue, ErrLocation)
        If CodeNum = 0 And AllRequired Then Exit Sub
        If CodeNum > 0 Then FORMMenus.WorkspaceToolBarStyle = CommonNumbers.CInteger(DefaultValue, False)

        ' ErrLocation is cleared only when keys are optional, so a partial file is not reported as
        ' an error.
        If Not AllRequired Then ErrLocation = ""
    End Sub


    'Save and Restore the Visual Style and options on MenusTools form
    Friend Sub SaveRestoreMDIStyle(ByRef RestoreFlag As Boolean)

        ' False takes a snapshot of every style field, plus the header and fixed-column colors of
        ' OutputData and MDPref; True copies that snapshot back. A restore before any save copies
        ' whatever the Save fields already hold. Neither path repaints, so SetStyles must follow a
        ' restore for the UI to match.
        If Not RestoreFlag Then
            'Save flag
            SaveMDIStyle = MDIStyle
            SaveMDIMainTabStyle = MDIMainTabStyle
            SaveMDISecondaryTabStyle = MDISecondaryTabStyle
            SaveMDIBackColor = MDIBackColor
            SaveMDIShowTitles = MDIShowTitles
            SaveMDIStatusBarStyle = MDIStatusBarStyle
            SaveWorkspaceToolBarStyle = WorkspaceToolBarStyle
            SaveGridStyle = GridStyle
            SaveScenarioPanelDock = ScenarioPanelDock
            SaveOutputHeaderColor = OutputData.HeaderColor
            SaveOutputFixedColor = OutputData.FixedColColor
            SaveMDHeaderColor = MDPref.HeaderColor
            SaveMDFixedColor = MDPref.FixedColColor
        Else
            'Restore Flag
            MDIStyle = SaveMDIStyle
            MDIMainTabStyle = SaveMDIMainTabStyle
            MDISecondaryTabStyle = SaveMDISecondaryTabStyle
            MDIBackColor = SaveMDIBackColor
            MDIShowTitles = SaveMDIShowTitles
            MDIStatusBarStyle = SaveMDIStatusBarStyle
            WorkspaceToolBarStyle = SaveWorkspaceToolBarStyle
            GridStyle = SaveGridStyle
            ScenarioPanelDock = SaveScenarioPanelDock

            OutputData.HeaderColor = SaveOutputHeaderColor
            OutputData.FixedColColor = SaveOutputFixedColor

            MDPref.HeaderColor = SaveMDHeaderColor
            MDPref.FixedColColor = SaveMDFixedColor
        End If
    End Sub

    'Set the Default Visual Style
    Friend Sub SetMDIStyleDefaults()
        ' These lines reset the stored settings only; the UI keeps its current look until
        ' SetStyles runs.
        MDIStyle = CType(4, VisualStyle)
        MDIMainTabStyle = CType(7, C1.Win.C1Command.TabStyleEnum)
        MDISecondaryTabStyle = CType(2, C1.Win.C1Command.TabStyleEnum)
        MDIBackColor = SystemColors.Control
        MDIShowTitles = True
        MDIStatusBarStyle = CType(5, C1.Win.C1Ribbon.VisualStyle)
        WorkspaceToolBarStyle = AFTToolstripVisualStyle.Office2010Silver
        GridStyle = CType(6, C1.Win.C1FlexGrid.VisualStyle)
        ScenarioPanelDock = CType(10, RENVEVIADock.Docking.DockState)
    End Sub

#End Region


#Region " SEARCH USER CONTROL VARIABLE"

    Private Sub tsbgotfocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

#End Region

    Private Sub MDIMenusTools_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)

        ' Every command in the holder is routed to Command_Click, so one handler serves all of
        ' this form's menu and toolbar clicks.
        Search.Control = SearchUC
        For Each c As C1Command In CType(Me.C1CommandHolder1.Commands, IEnumerable)
            AddHandler c.Click, AddressOf Command_Click
        Next
        ' UserData tags let the shared click handler tell the global junction edit entries apart.
        ' The current and common entries get -1 and 0, and each specific entry gets a
        ' JunctionTypeEnum value; the reservoir entry is tagged TANK.
        TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT.UserData = -1
        TB_EDIT_GLOBALJCTCOMMON.UserData = 0
        TB_EDIT_GLOBALJCTAREA_CHANGE.UserData = JunctionTypeEnum.AREA_CHANGE
        TB_EDIT_GLOBALJCTBRANCH.UserData = JunctionTypeEnum.BRANCH
        TB_EDIT_GLOBALJCTCHECK_VALVE.UserData = JunctionTypeEnum.CHECK_VALVE
        TB_EDIT_GLOBALJCTCONTROL_VALVE.UserData = JunctionTypeEnum.CONTROL_VALVE
        TB_EDIT_GLOBALJCTDEAD_END.UserData = JunctionTypeEnum.DEAD_END
        TB_EDIT_GLOBALJCTELBOW.UserData = JunctionTypeEnum.ELBOW
        TB_EDIT_GLOBALJCTFLOW_KNOWN.UserData = JunctionTypeEnum.FLOW_KNOWN
        TB_EDIT_GLOBALJCTGENCOMP.UserData = JunctionTypeEnum.GENCOMP
        TB_EDIT_GLOBALJCTHEAT_EXCH.UserData = JunctionTypeEnum.HEAT_EXCH
        TB_EDIT_GLOBALJCTJET_PUMP.UserData = JunctionTypeEnum.JET_PUMP
        TB_EDIT_GLOBALJCTORIFICE.UserData = JunctionTypeEnum.ORIFICE
        TB_EDIT_GLOBALJCTPRESSURE_KNOWN.UserData = JunctionTypeEnum.PRESSURE_KNOWN
        TB_EDIT_GLOBALJCTPUMP.UserData = JunctionTypeEnum.PUMP
        TB_EDIT_GLOBALJCTRELIEF_VALVE.UserData = JunctionTypeEnum.RELIEF_VALVE
        TB_EDIT_GLOBALJCTRESERVOIR.UserData = JunctionTypeEnum.TANK
        TB_EDIT_GLOBALJCTSCREEN_LOSS.UserData = JunctionTypeEnum.SCREEN_LOSS
        TB_EDIT_GLOBALJCTSPRAY.UserData = JunctionTypeEnum.SPRAY
        TB_EDIT_GLOBALJCTTEE_AND_WYE.UserData = JunctionTypeEnum.TEE_AND_WYE
        TB_EDIT_GLOBALJCTTHREEWAY_VALVE.UserData = JunctionTypeEnum.THREE_WAY_VALVE
        TB_EDIT_GLOBALJCTVALVE.UserData = JunctionTypeEnum.VALVE
        TB_EDIT_GLOBALJCTVENTURI.UserData = JunctionTypeEnum.VENTURI
        TB_EDIT_GLOBALJCTVOLUME_BALANCE.UserData = JunctionTypeEnum.VOLUME_BALANCE
        TB_EDIT_GLOBALJCTGAS_ACCUMULATOR.UserData = JunctionTypeEnum.GAS_ACCUMULATOR
        TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR.UserData = JunctionTypeEnum.LIQUID_ACCUMULATOR
        TB_EDIT_GLOBALJCTSEPARATOR.UserData = JunctionTypeEnum.SEPARATOR_JCT
        TB_EDIT_GLOBALJCTSURGE_TANK.UserData = JunctionTypeEnum.SURGE_TANK
        TB_EDIT_GLOBALJCTVACUUM_VALVE.UserData = JunctionTypeEnum.VACUUM_VALVE
        TB_EDIT_GLOBALJCTWEIR.UserData = JunctionTypeEnum.WEIR

        ' These captions are replaced at load, overriding the designer text; the ampersand marks
        ' the next letter as the keyboard mnemonic.
        TB_EDIT_GLOBALJCTPUMP.Text = "Com&pressors/Fans..."
        TB_EDIT_GLOBALJCTRESERVOIR.Text = "&Tanks..."
        tb_Analysis_Cost_PumpEnergy.Text = "Com&pressor/Fan Energy Only"
    End Sub


#Region " TOOLSTRIP ZOOM "

    ''' <summary>
    ''' Zoom comes from toolstrip text. Preset percentages map straight to DocScale, and any other
    ''' text is read as a percent: "150" gives 1.5.
    ''' </summary>
    Public Sub DoZoom(ByVal Zoom As String, ByVal vw As Northwoods.Go.GoView)

        Try

            Select Case Zoom
                Case "100%"
                    vw.DocScale = 1
                Case "75%"
                    vw.DocScale = 0.75
                Case "50%"
                    vw.DocScale = 0.5
                Case "25%"
                    vw.DocScale = 0.25
                Case "Fit"
                    ' Fit first sizes the document to its contents, then widens it to start at the
                    ' origin and reach 10% past the right and bottom edges. For example, right 800
                    ' and bottom 600 become an 880 by 660 rectangle, which leaves a margin before
                    ' RescaleToFit.
                    vw.Document.Bounds = vw.ComputeDocumentBounds() 'set bounds so that it fits to view
                    vw.Document.Bounds = New RectangleF(0, 0, vw.Document.Bounds.Right + vw.Document.Bounds.Right * 0.1, vw.Document.Bounds.Bottom + vw.Document.Bounds.Bottom * 0.1)
                    vw.RescaleToFit()
                Case Else
                    Try
                        ' Non-numeric text makes CSng throw; the error is ignored and the scale
                        ' stays unchanged.
                        vw.DocScale = CSng(Zoom) / 100
                    Catch ex As Exception
                    End Try
            End Select
            ' ZoomEnd runs after every case, including a failed parse, but not when an exception
            ' escapes the Select, for example from Fit.
            ZoomEnd(vw)
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
