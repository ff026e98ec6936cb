' Handles the workspace form's toolbox panel, zoom controls, toolbar context menu, pointer/pan
' modes and click-to-renumber on the renumber diagram. The toolbox panel can dock left, right or
' float in a wrkSpacetools window, and its size handler keeps the width at a few fixed steps.
' Toolbox changes (icon style, default icon, colors, preferences) always end by refreshing
' ToolboxData, the toolbox layout and the icons of existing junctions. Zooming goes through
' DiagramWS.DocScale directly or through FORMMenus.DoZoom. Renumbering picks the object under the
' click and hands its index to RenumberJct or RenumberPipe.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.ComponentModel
Imports System.Math
Imports Northwoods.Go

Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggles between the transparent and classic junction icon styles; any style other than
    ''' transparent switches to transparent. The menu check mark mirrors the new style, and
    ''' UpdateJctImages then redraws junction images.
    ''' </summary>
    Friend Sub mnu_AlternateIconsToolStripMenuItem()
        If WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleTransparent Then
            WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleClassic
            FORMMenus.AlternateIconsToolStripMenuItem.Checked = False
        Else
            WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleTransparent
            FORMMenus.AlternateIconsToolStripMenuItem.Checked = True
        End If
        UpdateJctImages()
    End Sub

#Region "ZOOM"


    ''' <summary>
    ''' The zoom trackbar works as a pop-up: it hides when it loses focus or when the mouse is
    ''' released on it.
    ''' </summary>
    Private Sub tbZoom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbZoom.LostFocus
        tbZoom.Visible = False
    End Sub

    Private Sub tbZoom_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbZoom.MouseUp
        tbZoom.Visible = False
    End Sub

    Private Sub tbZoom_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbZoom.Scroll
        ' The trackbar value is a percentage, so a value of 75 gives DocScale 0.75 and the toolbar
        ' text "75%".
        DiagramWS.DocScale = tbZoom.Value * 0.01
        FORMMenus.TB_ZOOMWS.Text = CInt(DiagramWS.DocScale * 100) & "%"
    End Sub

    Private Sub C1DockingTabPage1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1DockingTabPage1.MouseDown
        ' Only presses in the top 25 pixels of the tab page set onTitle; nothing here clears it.
        If e.Y < 25 Then
            onTitle = True
        End If
    End Sub

    Private Sub RenveviaPanel1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RenveviaPanel1.SizeChanged
        ' Snaps the toolbox panel width to three steps. With 2-pixel paddings: minw 74, min 78,
        ' midw 116, maxw 152; any width strictly between 78 and 152 becomes 116, and
        ' Minimum/MaximumSize clamp the rest, so the panel ends at 78, 116 or 152.
        Dim minw As Integer = 72 + ToolStrip1.Padding.Left
        Dim min As Integer = minw + ToolStrip1.Padding.Right + 4
        Dim midw As Integer = 108 + ToolStrip1.Padding.Left + ToolStrip1.Padding.Right + 4
        Dim maxw As Integer = 144 + ToolStrip1.Padding.Left + ToolStrip1.Padding.Right + 4
        With RenveviaPanel1
            .MinimumSize = New System.Drawing.Size(min, 0)
            .MaximumSize = New System.Drawing.Size(maxw, 0)
            ' Setting Width here raises SizeChanged again, but the second pass finds 116 already
            ' in range and sets the same width, so it stops.
            If .Width > min And .Width < maxw Then
                .Width = midw
            End If

            ' When the panel is floating, its wrkSpacetools window is resized around it: client
            ' width equals the panel width, and the maximum adds the window's border width to the
            ' panel maximum. Any exception during this resizing is swallowed.
            Try
                If RenveviaPanel1.Parent Is Nothing Then
                ElseIf RenveviaPanel1.Parent Is Me Then
                Else
                    With CType(RenveviaPanel1.Parent, wrkSpacetools)
                        .ClientSize = New System.Drawing.Size(RenveviaPanel1.Width, CType(RenveviaPanel1.Parent, wrkSpacetools).ClientRectangle.Height)
                        .MinimumSize = New System.Drawing.Size(.Width, 0)
                        .MaximumSize = New System.Drawing.Size(RenveviaPanel1.MaximumSize.Width + (.Width - .ClientSize.Width), 600)
                    End With
                End If
            Catch ex As Exception
            End Try
            ' Keeps the float button 4 pixels narrower than the toolstrip.
            tbFloat.Width = ToolStrip1.Width - 4
        End With
    End Sub

#End Region


    ''' <summary>
    ''' Opens IconForm for the junction type stored in the button's Tag (an index into ToolboxData),
    ''' preloaded with that type's saved rotation, icon index and color.
    ''' </summary>
    Public Sub ChangeDefaultIcon(ByVal tb As ToolStripButton)

        Dim frm_IconChange As New IconForm
        frm_IconChange.IconJctType = tb.Tag
        frm_IconChange.IconRotation = ToolboxData(tb.Tag).UserDefaultRotation
        frm_IconChange.IconIdx = ToolboxData(tb.Tag).UserDefaultIcon
        frm_IconChange.IconColor = ToolboxData(tb.Tag).UserDefaultColor
        frm_IconChange.tbColor.Color = ToolboxData(tb.Tag).UserDefaultColor
        frm_IconChange.LoadIcons()

        Dim loc As Point
        ' Places the dialog beside the toolbox: right of the splitter when docked left, left of it
        ' when docked right, and offset from the panel when it fills a floating window. Any other
        ' dock state leaves the form's default start position.
        If RenveviaPanel1.Dock = DockStyle.Left Then
            loc = Me.PointToScreen(Splitter1.Location)
            frm_IconChange.StartPosition = FormStartPosition.Manual
            frm_IconChange.Location = New Point(loc.X + Splitter1.Width, loc.Y)
        ElseIf RenveviaPanel1.Dock = DockStyle.Right Then
            loc = Me.PointToScreen(Splitter1.Location)
            frm_IconChange.StartPosition = FormStartPosition.Manual
            frm_IconChange.Location = New Point(loc.X - frm_IconChange.Width, loc.Y)
        ElseIf RenveviaPanel1.Dock = DockStyle.Fill Then
            loc = RenveviaPanel1.Parent.PointToScreen(RenveviaPanel1.Location)
            frm_IconChange.StartPosition = FormStartPosition.Manual
            frm_IconChange.Location = New Point(loc.X + frm_IconChange.Width, loc.Y)
        End If

        frm_IconChange.ShowDialog()

        ' Only OK writes the choices back to ToolboxData; the button image is rebuilt, then
        ' existing workspace junctions and junction images are refreshed. The dialog is disposed
        ' on both paths.
        If frm_IconChange.DialogResult = DialogResult.OK Then
            ToolboxData(tb.Tag).UserDefaultRotation = frm_IconChange.IconRotation
            ToolboxData(tb.Tag).UserDefaultIcon = frm_IconChange.IconIdx
            ToolboxData(tb.Tag).UserDefaultColor = frm_IconChange.IconColor
            tb.Image = GetJunctionIcon(frm_IconChange.IconJctType, frm_IconChange.IconIdx, frm_IconChange.IconRotation, frm_IconChange.IconColor, False)
            UpdateWorkspaceJunctionIcons()
            UpdateJctImages()
        End If
        frm_IconChange.Dispose()


    End Sub

    Private Sub LeftToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LeftToolStripMenuItem.Click
        ' Docked in this form, the panel is moved by wrkSpacetools.DockLR; floating, its window is
        ' told the side and closed, which docks the panel.
        If RenveviaPanel1.Parent Is Me Then
            wrkSpacetools.DockLR(True)
        Else
            CType(RenveviaPanel1.Parent, wrkSpacetools).dockleft = True
            CType(RenveviaPanel1.Parent, wrkSpacetools).Close()
        End If
        ' WinForms docks controls from back to front. After these calls RenveviaPanel1 is furthest back
        ' and takes the edge first, then the splitter, then the diagram panels fill what remains.
        RenveviaPanel1.BringToFront()
        Splitter1.BringToFront()
        DiagramWS.BringToFront()
        pnlDiagram.BringToFront()
    End Sub

    Private Sub FloatToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FloatToolStripMenuItem.Click
        ' Floats the panel only when it is docked in this form: side borders are turned off and
        ' wrkSpacetools.LoadTools takes the panel into a new window owned by FORMMDI. If it is
        ' already floating, only the diagrams are brought forward.
        If RenveviaPanel1.Parent Is Me Then
            Dim f As New wrkSpacetools
            RenveviaPanel1.BorderShowRight = False
            RenveviaPanel1.BorderShowLeft = False
            f.LoadTools(RenveviaPanel1)

            f.Owner = FORMMDI
            f.Name = "Tools"
            f.Show()

        End If
        DiagramWS.BringToFront()
        pnlDiagram.BringToFront()
    End Sub

    ''' <summary>
    ''' Same as the left-dock handler with the side flag False; the BringToFront order gives the
    ''' same back-to-front docking.
    ''' </summary>
    Private Sub RightToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RightToolStripMenuItem.Click
        If RenveviaPanel1.Parent Is Me Then
            wrkSpacetools.DockLR(False)
        Else
            CType(RenveviaPanel1.Parent, wrkSpacetools).dockleft = False
            CType(RenveviaPanel1.Parent, wrkSpacetools).Close()
        End If
        RenveviaPanel1.BringToFront()
        Splitter1.BringToFront()
        DiagramWS.BringToFront()
        pnlDiagram.BringToFront()
    End Sub

#Region "TOOLBOX"

    ' Update Default Junction Icons and color if changed
    ' ================================================================
    Public Sub UpdateWorkspaceJunctionIcons()

        ' In EXE_Mode, an error on any statement is skipped and the loop continues with the next
        ' statement.
        If EXE_Mode Then On Error Resume Next

        Dim JunctionClr As Drawing.Color
        Dim JunctionOrientation As System.Drawing.RotateFlipType
        Dim j As Integer = 1

        ' Walks junction slots 1 to MaxJctIndex in JctObj and re-renders only those following
        ' toolbox defaults.
        While j <= MaxJctIndex
            With JctObj(j)
                'check on valid icon index to identify toolbox junctions
                If .IconIndex = -1 Then
                    ' An empty label color falls back to the type's default color, and a negative
                    ' rotation falls back to the type's default rotation; the icon index always
                    ' comes from the type default.
                    JunctionClr = .WSLabelColor
                    If JunctionClr.IsEmpty Then JunctionClr = ToolboxData(.JctType).UserDefaultColor
                    JunctionOrientation = CType(.IconRotation, RotateFlipType)
                    If JunctionOrientation < 0 Then JunctionOrientation = ToolboxData(.JctType).UserDefaultRotation
                    .GoJunction.Image.Image = GetJunctionIcon(.JctType, ToolboxData(.JctType).UserDefaultIcon, JunctionOrientation, JunctionClr, False)
                End If
            End With
            j += 1
        End While

    End Sub

    ''' <summary>
    ''' Copies toolbox button positions into ToolboxData for junction types 1 to 29. A valid type
    ''' keeps its old Position unless its button Tag is positive; an invalid type gets Position 0.
    ''' </summary>
    Private Sub TransferToolboxData(ByVal ConnectDB As Boolean)
        Dim JctTypeIdx As Integer

        If EXE_Mode Then On Error Resume Next

        JctTypeIdx = 1
        Do
            If IsJctTypeValidForApp(JctTypeIdx) Then
                If CInt(IMG_Toolbox(JctTypeIdx).Tag) > 0 Then ToolboxData(JctTypeIdx).Position = CInt(IMG_Toolbox(JctTypeIdx).Tag)
            Else
                ToolboxData(JctTypeIdx).Position = 0
            End If
            JctTypeIdx += 1
        Loop While JctTypeIdx <= 29
    End Sub
    Private Sub ToolStrip1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseDown
        ' Right-click anywhere on the toolstrip opens the toolbar context menu at the cursor.
        If e.Button = MouseButtons.Right Then
            cmToolbar.Show(Windows.Forms.Cursor.Position)
        End If
    End Sub

    Private Sub SetAsDefaultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAsDefaultToolStripMenuItem.Click
        ' After confirmation, writes the toolbox preferences to the INI file and reads them
        ' straight back, so memory matches the file before the toolbox and workspace icons are
        ' rebuilt.
        If MsgBox("Save the current Icons as the default?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Write_INI_ToolboxPreferences()
            Read_INI_ToolboxPref(0) 'update global toolbox data in memory
            ArrangeWorkspaceToolbox()
            UpdateWorkspaceJunctionIcons()
        End If
    End Sub

    Private Sub FathomDefaultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FathomDefaultsToolStripMenuItem.Click
        Try
            ' Reloads toolbox preferences from LoadToolboxPrefDefaults with an empty color, then
            ' refreshes layout, workspace icons and junction images; any exception is shown in a
            ' message box instead of propagating.
            LoadToolboxPrefDefaults(Color.Empty)
            ArrangeWorkspaceToolbox()
            UpdateWorkspaceJunctionIcons()
            UpdateJctImages()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, AFTAppName)
        End Try
    End Sub

    Private Sub UserDefaultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserDefaultsToolStripMenuItem.Click
        Try
            'keep saved user defaults
            Read_INI_ToolboxPref(0)
            ' Re-reading the INI discards unsaved toolbox changes in memory; exceptions are
            ' reported in a message box.
            ArrangeWorkspaceToolbox()
            UpdateWorkspaceJunctionIcons()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, AFTAppName)
        End Try
    End Sub

#End Region

#Region "TOOLBAR"

    Private Sub ToolboxPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolboxPipe.MouseDown
        ' Checks run in order: a pending connection from a junction or demo type 3 cancels drawing
        ' before any click count is looked at.
        FORMMDI.SetActiveForm(Me)
        'If connecting from a junction, cannot draw a pipe
        If Not OKToAddNewPipe() Then
            WorkspaceMode = workspaceModeEnum.workspaceModeNone
        ElseIf DemoType = 3 Then
            msg = "Cannot add pipes or junctions in Demo Option 3. You may only open one of the 81 Example and Verification files provided."
            MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
            WorkspaceMode = workspaceModeEnum.workspaceModeNone
        ElseIf e.Clicks = 1 Then
            'single click
            If ToolboxPipe.Checked Then
                WorkspaceMode = workspaceModeEnum.workspaceModeNone
            ElseIf My.Computer.Keyboard.CtrlKeyDown Then
                WorkspaceMode = workspaceModeEnum.workspaceModeDrawMultiplePipe
            Else
                WorkspaceMode = workspaceModeEnum.workspaceModeDrawSinglePipe
            End If
        Else
            ' Two or more clicks always start multiple-pipe drawing.
            WorkspaceMode = workspaceModeEnum.workspaceModeDrawMultiplePipe
        End If
    End Sub

    Private Sub ToolboxAnnotation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolboxAnnotation.Click
        FORMMDI.SetActiveForm(Me)
        ' Acts as a toggle: clicking the checked annotation button returns to no mode.
        If ToolboxAnnotation.Checked Then
            WorkspaceMode = workspaceModeEnum.workspaceModeNone
        Else
            WorkspaceMode = workspaceModeEnum.workspaceModeAnnotate
        End If
    End Sub

    Public Sub SetToolstripStyle()
        ' OfficeXP, System, WindowwsXP and Classic all share the system renderer; a style value
        ' not listed leaves the current renderer in place.
        Select Case FORMMenus.WorkspaceToolBarStyle
            Case AFTToolstripVisualStyle.Office2003Blue
                ToolStrip1.Renderer = New AFTToolstripRendererOffice2003Blue
            Case AFTToolstripVisualStyle.Office2003Olive
                ToolStrip1.Renderer = New AFTToolstripRendererOffice2003Olive
            Case AFTToolstripVisualStyle.Office2003Silver
                ToolStrip1.Renderer = New AFTToolstripRendererOffice2003Silver
            Case AFTToolstripVisualStyle.Office2007Black
                ToolStrip1.Renderer = New AFTToolstripRendererOffice2007Black
            Case AFTToolstripVisualStyle.Office2007Blue
                ToolStrip1.Renderer = New AFTToolstripRendererOffice2007Blue
            Case AFTToolstripVisualStyle.Office2007Silver
                ToolStrip1.Renderer = New AFTToolstripRendererOffice2007Silver
            Case AFTToolstripVisualStyle.Office2010Black
                ToolStrip1.Renderer = New AFTToolstripRendererOffice2010Black
            Case AFTToolstripVisualStyle.Office2010Blue
                ToolStrip1.Renderer = New AFTToolstripRendererOffice2010Blue
            Case AFTToolstripVisualStyle.Office2010Silver
                ToolStrip1.Renderer = New AFTToolstripRendererOffice2010Silver
            Case AFTToolstripVisualStyle.OfficeXP
                ToolStrip1.Renderer = New AFTToolstripRendererSystem
            Case AFTToolstripVisualStyle.System
                ToolStrip1.Renderer = New AFTToolstripRendererSystem
            Case AFTToolstripVisualStyle.WindowwsXP
                ToolStrip1.Renderer = New AFTToolstripRendererSystem
            Case AFTToolstripVisualStyle.Classic
                ToolStrip1.Renderer = New AFTToolstripRendererSystem
        End Select
    End Sub


#End Region

#Region "WORKSPACE MODE"

    Public Sub setWorkspaceMode(ByVal mode As workspaceModeEnum)
        ' Pan toggles: requesting pan while already panning restores the default tool, pointer
        ' button and cursor. Otherwise an AFTPan tool is installed with the open-hand cursor.
        Select Case mode
            Case workspaceModeEnum.workspaceModePan
                If WorkspaceMode = workspaceModeEnum.workspaceModePan Then
                    DiagramWS.Tool.Stop()
                    DiagramWS.Tool = DiagramWS.DefaultTool
                    DiagramWS.Tool.Start()
                    FORMMenus.tsbPan.Checked = False
                    FORMMenus.tsbPoint.Checked = True
                    DiagramWS.Cursor = Cursors.Default
                    WorkspaceMode = workspaceModeEnum.workspaceModeNone
                Else
                    DiagramWS.Tool = New AFTPan(DiagramWS)
                    DiagramWS.Tool.Start()
                    FORMMenus.tsbPan.Checked = True
                    FORMMenus.tsbPoint.Checked = False
                    DiagramWS.Cursor = CursorHandOpen
                    WorkspaceMode = workspaceModeEnum.workspaceModePan
                End If
            Case workspaceModeEnum.workspaceModePrepaste
                ' Prepaste restores the default tool and cursor but leaves the pan and pointer
                ' buttons as they are.
                DiagramWS.Tool.Stop()
                DiagramWS.Tool = DiagramWS.DefaultTool
                DiagramWS.Tool.Start()
                DiagramWS.Cursor = Cursors.Default
                WorkspaceMode = workspaceModeEnum.workspaceModePrepaste
            Case Else
                ' Each path that swaps tools stops the current tool first and starts the new one,
                ' so the old tool's state ends before the next takes input.
                DiagramWS.Tool.Stop()
                DiagramWS.Tool = DiagramWS.DefaultTool
                DiagramWS.Tool.Start()
                FORMMenus.tsbPan.Checked = False
                FORMMenus.tsbPoint.Checked = True
                DiagramWS.Cursor = Cursors.Default
                WorkspaceMode = workspaceModeEnum.workspaceModeNone
        End Select
    End Sub

#End Region

    Private Sub DiagramWS_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramWS.MouseWheel
        ' Wheel zoom runs only when no mouse button is held and DisableMouseWheel is False.
        If DisableMouseWheel Then Exit Sub
        If e.Button = System.Windows.Forms.MouseButtons.None Then
            Dim mwea As GoInputEventArgs = DiagramWS.LastInput
            Dim pos As PointF = DiagramWS.DocPosition
            ' compute new scale
            Dim scl As Single = DiagramWS.DocScale * (1.0F + mwea.Delta / 2400.0F)
            If (scl > 2.0F) Then
                scl = 2.0F
            End If
            If (scl < 0.01) Then
                scl = 0.01F
            End If
            DiagramWS.DocScale = scl
            ' Adjust origin so that DocPoint (passed in event args)
            ' remains stationary (at mouse point) on screen.
            Dim newdocpt As PointF = DiagramWS.ConvertViewToDoc(mwea.ViewPoint)
            ' Shifting DocPosition by the old document point minus the new one keeps the point
            ' under the mouse fixed: if the mouse was at document X 100 and after scaling maps to
            ' 95, the position moves right by 5.
            DiagramWS.DocPosition = New PointF(pos.X + mwea.DocPoint.X - newdocpt.X, pos.Y + mwea.DocPoint.Y - newdocpt.Y)

        End If
    End Sub

    ''' <summary>
    ''' Applies one chosen color to every toolbox type through LoadToolboxColors, then rebuilds the
    ''' toolbox, workspace junction icons and junction images.
    ''' </summary>
    Private Sub SetAllJunctionColorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAllJunctionColorsToolStripMenuItem.Click
        Dim ColorDlg As New ColorDialog
        ColorDlg.FullOpen = True
        If ColorDlg.ShowDialog = DialogResult.OK Then
            LoadToolboxColors(ColorDlg.Color)
            ArrangeWorkspaceToolbox()
            UpdateWorkspaceJunctionIcons()
            UpdateJctImages()
        End If
    End Sub

    Private Sub cmToolbar_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmToolbar.Opening
        ' The set-all-colors item and its separator appear only for non-classic icon styles.
        If WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleClassic Then
            SetAllJunctionColorsToolStripMenuItem.Visible = False
            tbsepColor.Visible = False
        Else
            SetAllJunctionColorsToolStripMenuItem.Visible = True
            tbsepColor.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Shows the icon rotation dialog modally; the Old flag is passed as its LoadOld setting.
    ''' </summary>
    Friend Sub IconRotations(ByVal Old As Boolean)
        Dim frm As New IconRotateSet
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.LoadOld = Old
        frm.ShowDialog()
    End Sub
#Region "RIBBON Changes"

    Private Sub tb_ZoomFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_ZoomFit.Click
        FORMMenus.DoZoom("Fit", DiagramWS)
    End Sub

    Private Sub tb_ZoomGlobalTrack_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_ZoomGlobalTrack.Scroll
    End Sub

    Private Sub tb_ZoomGlobalTrack_ValueChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_ZoomGlobalTrack.ValueChanged

        ' While tb_ZoomGlobalTrackEnable is False, value changes, including ones made from code,
        ' do not zoom.
        If tb_ZoomGlobalTrackEnable Then FORMMenus.DoZoom(tb_ZoomGlobalTrack.Value.ToString(), DiagramWS)

    End Sub

    Private Sub tb_Zoom100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_Zoom100.Click
        FORMMenus.DoZoom("100", DiagramWS)
    End Sub

#End Region

#Region "RENUMBER"

    Private Sub DiagramRenumber_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramRenumber.MouseUp
        ' Mouse release collapses the renumber diagram's overview rectangle to zero size.
        DiagramRenumber.OverviewRect.Size = New Size(0, 0)
    End Sub

    Private Sub DiagramRenumber_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramRenumber.Click
        Dim gRect As RectangleF
        Dim obj As GoObject
        Dim gcol As GoCollection
        Dim gobjF As GoObject
        Dim gobjJ As GoObject
        Dim gobjP As GoObject
        Dim IsPipe As Boolean
        Dim IsJct As Boolean
        Dim PipeIdx As Integer
        Dim JctIdx As Integer

        ' Builds a 6x6 box starting 4 units up and left of the click, so it covers from 4 before
        ' to 2 past the clicked point.
        gRect = New RectangleF(DiagramRenumber.LastInput.DocPoint - New SizeF(4, 4), New SizeF(6, 6))
        ' Only selectable objects with any part inside the box are returned, at most 10 of them.
        gcol = CType(DiagramRenumber.Observed.PickObjectsInRectangle(True, True, gRect, GoPickInRectangleStyle.AnyContained, Nothing, 10), GoCollection)
        ' Sorts the picks by kind; a later pick of the same kind replaces an earlier one. Pipes
        ' count only if their path actually crosses the box.
        For Each obj In gcol
            If TypeOf obj Is AFTDiagramPipe Then
                Dim aftpipeDg As AFTDiagramPipe = CType(obj, AFTDiagramPipe)
                If aftpipeDg.PipeIntersectsRectangle(gRect) Then gobjP = obj
            ElseIf TypeOf obj Is RENVEVIADiagramJunction Or TypeOf obj Is AFTDiagramImage Then
                gobjJ = obj
            ElseIf TypeOf obj Is AFTDiagramLabel Then
                gobjF = obj
            End If
        Next obj

        ' Priority: a junction or junction image wins over a pipe, and a pipe over a label. With
        ' none of the three, gobjF is the last label or Nothing.
        If gobjJ Is Nothing Then
            If gobjP Is Nothing Then
            Else
                gobjF = gobjP
            End If
        Else
            gobjF = gobjJ
        End If

        IsPipe = False
        IsJct = False
        RenumberFlag = True
        ' Maps the chosen object to an index: images and real links go through Parent, labels
        ' through ParentObj. A label on something that is neither junction nor pipe sets neither
        ' flag.
        Select Case True
            Case TypeOf gobjF Is AFTDiagramPipe
                Dim pipeObj As CPipe = CType(gobjF, AFTDiagramPipe).AFTPipe
                PipeIdx = pipeObj.PipeIndex
                IsPipe = True
            Case TypeOf gobjF Is AFTDiagramPipeRealLink
                Dim pipeObj As CPipe = CType(gobjF.Parent, AFTDiagramPipe).AFTPipe
                PipeIdx = pipeObj.PipeIndex
                IsPipe = True
            Case TypeOf gobjF Is RENVEVIADiagramJunction
                Dim jctObj As CJctCommon = CType(gobjF, RENVEVIADiagramJunction).RENVEVIAJunction
                JctIdx = jctObj.JctIndex
                IsJct = True
            Case TypeOf gobjF Is AFTDiagramImage
                Dim jctObj As CJctCommon = CType(gobjF.Parent, RENVEVIADiagramJunction).RENVEVIAJunction
                JctIdx = jctObj.JctIndex
                IsJct = True
            Case TypeOf gobjF Is AFTDiagramLabel
                If TypeOf CType(gobjF, AFTDiagramLabel).ParentObj Is RENVEVIADiagramJunction Then
                    Dim jctObj As CJctCommon = CType(CType(gobjF, AFTDiagramLabel).ParentObj, RENVEVIADiagramJunction).RENVEVIAJunction
                    JctIdx = jctObj.JctIndex
                    IsJct = True
                ElseIf TypeOf CType(gobjF, AFTDiagramLabel).ParentObj Is AFTDiagramPipe Then
                    Dim pipeObj As CPipe = CType(CType(gobjF, AFTDiagramLabel).ParentObj, AFTDiagramPipe).AFTPipe
                    PipeIdx = pipeObj.PipeIndex
                    IsPipe = True
                End If
        End Select
        ' The renumber form's option decides what may be renumbered: 0 allows only junctions,
        ' above 0 only pipes, so a click on the other kind does nothing. Selection output windows
        ' are cleared before renumbering.
        If IsJct Then
            If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) = 0 Then
                ClearOutputWindows(False, True, False, False, False)
                RenumberJct(JctIdx)
            End If
        ElseIf IsPipe Then
            If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) > 0 Then
                ClearOutputWindows(False, True, False, False, False)
                RenumberPipe(PipeIdx)
            End If
        End If
        ' RenumberFlag is True only while this handler chooses and renumbers the object.
        RenumberFlag = False
    End Sub

#End Region

End Class
