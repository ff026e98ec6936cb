' Lays out a tabbed graph-settings form and responds to edits in it. ResizeMe sizes the tab
' control and the bottom bar from the panel on the selected page, with one layout for a modal
' dialog and another for a form that matches the MDI parent's colour, and it places the first
' graph error message. It runs when the form is shown and after any parameter label collapses.
' Most input handlers call ValidateMe and then set DirtySet. The forces check list and the forces
' grid's check column mirror each other, and the grid panel moves into a borderless popup form and
' back again. Option Compare Text makes every string comparison here ignore case, including the
' Select Case on item names and the node tag prefix checks.
Option Compare Text
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class GraphDataForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes values straight to and from _GraphParametersString with no checks or side effects.
    ''' </summary>
    Friend Property GraphParametersString() As String
        Get
            Return _GraphParametersString
        End Get
        Set(ByVal value As String)
            _GraphParametersString = value
        End Set
    End Property

    ''' <summary>
    ''' Trees are resized before the surrounding layout is measured. Layout is suspended for the
    ''' whole pass, and the Finally block resumes it even when an exception is caught. Because that
    ''' exception is ignored, the form can be left with part of the new layout applied.
    ''' </summary>
    Sub ResizeMe()
        tvw_ProfileParameters.ResizeTree()
        tvw_TransientPipeParameters.ResizeTree()
        tvw_TransientJunctionParameters.ResizeTree()
        tvw_XTSParameters.ResizeTree()
        tvw_PVSMultiPump.ResizeTree()

        Dim pnlCurrent As Control
        Dim width As Integer
        Dim height As Integer
	    Dim controlBottom As Integer
        Try

            'pnlCurrent = tab_Specs, which is the active page of the active tab control

            SuspendLayout()
            
            'Find the control, 
            pnlCurrent = Nothing
            ' Keeps the last Panel found on the selected page. If the page has no Panel,
            ' pnlCurrent stays Nothing and the non-modal branch sizes from the whole form height.
            For Each ctl As Control In tab_Specs.SelectedTabPage.Controls
                If TypeOf ctl Is Panel Then
                    pnlCurrent = ctl
                End If
            Next

            ' Modal: the tab fills the form, the bar is 42 px, and a 200 px apply panel is
            ' centred. With a 600 px client width its Left is 300 - 100 = 200.
            If Modal Then
                tab_Specs.Dock = DockStyle.Fill
                tab_Specs.BringToFront()
                pnlBottom.Height = 42

                tab_Specs.Height = (pnlBottom.Top - 5) - tab_Specs.Top
                pnl_Apply.Visible = True
                pnl_Apply.Width = 200
                pnl_Apply.Left = CInt(Me.ClientRectangle.Width / 2 - (pnl_Apply.Width) / 2)
              
                Me.BringToFront()
               
            Else
                ' Non-modal: the form takes the MDI parent's colour and the tab is undocked and
                ' pinned at (-1, 8). That Top of 8 is the tab_Specs.Top the height formulas below
                ' subtract.
                If Not Me.BackColor.Equals(FORMMDI.BackColor) Then

                    Me.BackColor = FORMMDI.BackColor
                
                End If
                If tab_Specs.Dock <> DockStyle.None Then
                    tab_Specs.Dock = DockStyle.None
                End If
                If tab_Specs.Top <> 8 Or tab_Specs.Left <> -1 Then
                    tab_Specs.Location = New Point(-1, 8)
                End If
                ' With Left at -1, a width of the form width plus 6 overhangs the right edge by 5
                ' px.
                width = Me.Width + 6
                pnl_Apply.Visible = True
                pnl_Apply.Width = 100
                ' Centred the same way as the modal case, but 100 px wide. A 400 px client width
                ' gives Left 150.
                pnl_Apply.Left = CInt(Me.ClientRectangle.Width / 2 - (pnl_Apply.Width) / 2)
                ' With no content panel, a 500 px form gives a tab height of 460. A disabled form
                ' also makes the bar taller by the height of lbl_Stacked.
                If pnlCurrent Is Nothing Then

                    width = Me.Width + 6
                    height = Me.Height - 42 + 2
                    pnlBottom.Height = 42
                    If Enabled = True Then
                    Else
                        pnlBottom.Height = 42 + lbl_Stacked.Height
                    End If
                Else
                    ' The bottom of the page content is the page Top plus the panel height, both
                    ' vertical paddings and a 10 px margin. A page Top of 25, a 300 px panel and
                    ' paddings of 3 give 341.
                    controlBottom = tab_Specs.SelectedTabPage.Top + pnlCurrent.Height + tab_Specs.SelectedTabPage.Padding.Top + tab_Specs.SelectedTabPage.Padding.Bottom + 10
                    If Enabled = True Then
                        ' With the 42 px bottom bar, content that doesn't fit gets the height down
                        ' to the bar (the tab stands at its Top, 8) and the bar stays at 42; the
                        ' page scrolls the rest into view. Otherwise the tab shrinks to the content
                        ' and the bar takes the rest: a 500 px form with controlBottom 341 gives a
                        ' tab height of 343 and a bar of 159.
                        If controlBottom > Me.Height - 42 Then 'Controls are taller than form so show all the controls
                            height = Me.Height - 42 + 2 - tab_Specs.Top
                            pnlBottom.Height = 42
                        Else
                            height = controlBottom + 2
                            pnlBottom.Height = Me.Height - controlBottom
                        End If
                    Else
                        ' When the disabled form shows the stacked label, the bar also has to hold
                        ' that label, so the fit test loses its height. A 500 px form with a 30 px
                        ' label overflows above a controlBottom of 428, which gives a tab height
                        ' of 430 and a bar of 72.
                        If lbl_Stacked.Visible = True Then
                            If controlBottom > Me.Height - 42 - lbl_Stacked.Height Then 'Controls are taller than form so show all the controls
                                height = Me.Height - 42 + 2 - lbl_Stacked.Height
                                pnlBottom.Height = 42 + lbl_Stacked.Height
                            Else
                                height = controlBottom + 2
                                pnlBottom.Height = Me.Height - controlBottom
                            End If
                        Else
                            ' Disabled with no stacked label uses the same 42 px threshold. A 500
                            ' px form with controlBottom 460 gives a tab height of 460 and a 42 px
                            ' bar.
                            If controlBottom > Me.Height - 42 Then 'Controls are taller than form so show all the controls
                                height = Me.Height - 42 + 2
                                pnlBottom.Height = 42
                            Else
                                height = controlBottom + 2
                                pnlBottom.Height = Me.Height - controlBottom
                            End If
                        End If
                    End If
                End If
                If tab_Specs.Width <> width Or tab_Specs.Height <> height Then
                    tab_Specs.Size = New Size(width, height)
                End If

                ' The bar is brought in front after the form so that it draws over any part of the
                ' tab that reaches below its top.
                Me.BringToFront()
                pnlBottom.BringToFront()
            End If
            ' The apply panel's error is cleared on every pass so the icon goes away once there
            ' are no error messages.
            ErrorProvider1.SetError(pnl_Apply, "")
            ' Only the first error message is shown. A MaximumSize height of 0 leaves the height
            ' free, so the auto-sized label wraps at the tab's width.
            If (FORMGraph.ErrorMessages.Count > 0 And lbl_Error.Visible) Then
                lbl_Error.Text = FORMGraph.ErrorMessages(0)
                lbl_Error.AutoSize = True
                lbl_Error.Dock = DockStyle.Top
                lbl_Error.MaximumSize = New Size(tab_Specs.Width, 0)
                If Modal Then
                    ' Modal: the label is moved onto the selected page and docked at its top.
                    ' Non-modal: the label stays where it is, and the apply panel also gets an
                    ' error icon, at its top right with 8 px padding, that carries the message
                    ' text.
                    tab_Specs.SelectedTabPage.Controls.Add(lbl_Error)
                    lbl_Error.BringToFront()

                Else
                    lbl_Error.Dock = DockStyle.Top
                    lbl_Error.Padding = New Padding(4)
                    lbl_Error.Top = pnl_Apply.Top + pnl_Apply.Height
                    lbl_Error.AutoSize = True
                    lbl_Error.BringToFront()
                    ErrorProvider1.SetError(pnl_Apply, lbl_Error.Text)
                    ErrorProvider1.SetIconAlignment(pnl_Apply, ErrorIconAlignment.TopRight)
                    ErrorProvider1.SetIconPadding(pnl_Apply, 8)

                End If
            End If

            ' The parameter columns are fixed in width and sized 12 px narrower than the matching
            ' time-frame labels, so both transient trees line up with their labels.
            tvw_TransientPipeParameters.clParameter.OptionsColumn.FixedWidth = True
            tvw_TransientJunctionParameters.clParameter.OptionsColumn.FixedWidth = True

            tvw_TransientPipeParameters.clParameter.Width = lbl_TransientPipeTimeFrame.Width - 12
            tvw_TransientJunctionParameters.clParameter.Width = lbl_TransientJunctionsTimeFrame.Width - 12

        Catch ex As Exception

        Finally
            ResumeLayout()

        End Try

    End Sub
    ''' <summary>
    ''' Loading goes through ReLoad.
    ''' </summary>
    Private Sub GraphDataForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ReLoad()

    End Sub

    ''' <summary>
    ''' Has no body. InitializeClickHandlers attaches it to controls.
    ''' </summary>
    Private Sub ControlsClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Walks every descendant control in tab order, starting from the form, until GetNextControl
    ''' returns Nothing, and skips labels and panels. RemoveHandler runs before AddHandler so that
    ''' calling this more than once leaves one subscription per control.
    ''' </summary>
    Private Sub InitializeClickHandlers()
        Dim ctl As Control
        ctl = Me
        Do
            ctl = GetNextControl(ctl, True)
            If ctl Is Nothing Then
                Exit Do
            End If
            If TypeOf ctl Is Label Or TypeOf ctl Is Panel Then
                'do nothing
            Else
                RemoveHandler ctl.Click, AddressOf ControlsClick
                AddHandler ctl.Click, AddressOf ControlsClick
            End If
        Loop
    End Sub
    ''' <summary>
    ''' SelectedIndex -1 comes up when the list is cleared or has no selection, so there is no item
    ''' to read. The Y units list is reloaded for the chosen parameter. Only the two totals allow
    ''' the pump curve, and then only when SlurryPumpsExistAllHaveCurves is true. Boxes are
    ''' unchecked before they are disabled so a hidden check doesn't carry over. Changing a
    ''' CheckState also fires that box's CheckedChanged handler, which validates and marks the form
    ''' dirty again. Im and Jm leave the water-curve box as it was.
    ''' </summary>
    Private Sub cmb_SlurryPressureParameter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_SlurryPressureParameter.SelectedIndexChanged
        If cmb_SlurryPressureParameter.SelectedIndex = -1 Then Exit Sub

        Select Case cmb_SlurryPressureParameter.SelectedItem.name
            Case "Head Frictional"
                UNITS.Load_Length_Units(cmb_SlurryYUnits)
                chk_SlurryShowPumpCurve.CheckState = CheckState.Unchecked
                chk_SlurryShowPumpCurve.Enabled = False
                chk_SlurryShowWaterCurve.Enabled = True
            Case "Head Total"
                UNITS.Load_Length_Units(cmb_SlurryYUnits)
                chk_SlurryShowPumpCurve.Enabled = SlurryPumpsExistAllHaveCurves
                chk_SlurryShowWaterCurve.Enabled = True
            Case "Im", "Jm"
                UNITS.Load_HeadGradient_Units(cmb_SlurryYUnits)
                chk_SlurryShowPumpCurve.CheckState = CheckState.Unchecked
                chk_SlurryShowPumpCurve.Enabled = False
            Case "Pressure Frictional"
                UNITS.Load_PressureDifferential_Units(cmb_SlurryYUnits)
                chk_SlurryShowPumpCurve.CheckState = CheckState.Unchecked
                chk_SlurryShowPumpCurve.Enabled = False
                chk_SlurryShowWaterCurve.Enabled = True
            Case "Pressure Total"
                UNITS.Load_PressureDifferential_Units(cmb_SlurryYUnits)
                chk_SlurryShowPumpCurve.Enabled = SlurryPumpsExistAllHaveCurves
                chk_SlurryShowWaterCurve.Enabled = True
            Case "SEC"
                UNITS.Load_SEC_Units(cmb_SlurryYUnits)
                chk_SlurryShowPumpCurve.CheckState = CheckState.Unchecked
                chk_SlurryShowPumpCurve.Enabled = False
                chk_SlurryShowWaterCurve.CheckState = CheckState.Unchecked
                chk_SlurryShowWaterCurve.Enabled = False
            Case "Tau"
                UNITS.Load_PressureAbsolute_Units(cmb_SlurryYUnits)
                chk_SlurryShowPumpCurve.CheckState = CheckState.Unchecked
                chk_SlurryShowPumpCurve.Enabled = False
                chk_SlurryShowWaterCurve.Enabled = True

        End Select
        ValidateMe()
        DirtySet = True

    End Sub

    ''' <summary>
    ''' The inverse-time label is hidden first and shown only for 8V/D, whose X axis uses time
    ''' units.
    ''' </summary>
    Private Sub cmb_SlurryFlowParameter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_SlurryFlowParameter.SelectedIndexChanged
        If cmb_SlurryFlowParameter.SelectedIndex = -1 Then Exit Sub
        lbl_SlurryInverseTime.Visible = False
        Select Case cmb_SlurryFlowParameter.SelectedItem.name
            Case "Mass Flowrate"
                UNITS.Load_MassFlowRate_Units(cmb_SlurryXUnits)

            Case "Velocity"
                UNITS.Load_Velocity_Units(cmb_SlurryXUnits)
            Case "Volumetric Flowrate"
                UNITS.Load_VolumetricFlowRate_Units(cmb_SlurryXUnits)
            Case "8V/D"
                UNITS.Load_Time_Units(cmb_SlurryXUnits)
                lbl_SlurryInverseTime.Visible = True

        End Select

        ValidateMe()
        DirtySet = True

    End Sub

    ''' <summary>
    ''' This handler and the other slurry and XTS handlers that follow revalidate and then mark the
    ''' form dirty. The transient start and stop time handlers further down only revalidate.
    ''' </summary>
    Private Sub txt_SlurryStart_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_SlurryStart.TextChanged
        ValidateMe()
        DirtySet = True


    End Sub

    Private Sub txt_SlurryEnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_SlurryEnd.TextChanged
        ValidateMe()
        DirtySet = True


    End Sub

    Private Sub cmb_SlurryDataPoints_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_SlurryDataPoints.SelectedIndexChanged
        ValidateMe()
        DirtySet = True


    End Sub

    Private Sub chk_SlurryShowWaterCurve_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_SlurryShowWaterCurve.CheckedChanged
        ValidateMe()
        DirtySet = True
    End Sub

    Private Sub chk_SlurryShowPumpCurve_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_SlurryShowPumpCurve.CheckedChanged


        ValidateMe()
        DirtySet = True
    End Sub

    ''' <summary>
    ''' Despite its name, this runs on SelectedIndexChanged, not on ItemCheck.
    ''' </summary>
    Private Sub chklst_XTSObjects_ItemCheck(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklst_XTSObjects.SelectedIndexChanged

        ValidateMe()
        DirtySet = True

    End Sub

    Private Sub txt_XTSTimeRangeStart_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_XTSTimeRangeStart.TextChanged
        ValidateMe()
        DirtySet = True

    End Sub

    Private Sub txt_XTSTimeRangeStop_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_XTSTimeRangeStop.TextChanged
        ValidateMe()
        DirtySet = True

    End Sub

    Private Sub chk_XTSDesignAlerts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_XTSDesignAlerts.CheckedChanged
        ValidateMe()
        DirtySet = True
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
        Close()
    End Sub

    ''' <summary>
    ''' Has no Handles clause. The Finally block always pairs GraphProcessEnd with
    ''' GraphProcessStart, even when ShowGraph fails or throws. The form closes only when it is
    ''' modal and ShowGraph returns True.
    ''' </summary>
    Private Sub btnApplyTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)  'watch out for multiple calls
        Try
            FORMMDI.GraphList.GraphProcessStart(False)
            If ShowGraph("") Then
                Cursor = Cursors.Default
                If Modal Then
                    Me.Close()
                End If
            End If
        Catch ex As Exception

        Finally
            FORMMDI.GraphList.GraphProcessEnd(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the layout once the form is shown, so that the controls' actual sizes are known.
    ''' </summary>
    Private Sub GraphDataForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ResizeMe()  'To know the size of things to properly hor,vert array them
        
    End Sub

    ''' <summary>
    ''' Builds the HTML tooltip for one grid row. Titles come from the header row (row 0) of columns
    ''' 1 onward, cut at the first "(", so "Force X (kN)" becomes "Force X ". taglist(i) then gets
    ''' the cell from column i+1 of the given row. The first pair's value becomes the bold title and
    ''' is removed, and the remaining pairs go to ToHTMLTable. The grid needs at least two columns,
    ''' or taglist(0) has no entry.
    ''' </summary>
    Public Function GetForceTooltip(ByVal row As Integer) As String
        Dim taglist As New List(Of String())
        Dim i As Integer

        For i = 1 To GRD_ForcesGraphData.Cols - 1 'Create the array
            Dim s(1) As String
            s(0) = CStr(GRD_ForcesGraphData.Cell(CellPropertySettings.flexcpText, 0, i))
            If s(0).Contains("(") Then
                s(0) = s(0).Substring(0, s(0).IndexOf("("))
            End If
            taglist.Add(s)
        Next

        For i = 0 To GRD_ForcesGraphData.Cols - 2 'Fill in the array
            taglist(i)(1) = CStr(GRD_ForcesGraphData.Cell(CellPropertySettings.flexcpText, row, i + 1))
        Next

        Dim s2 As String

        s2 = "<TABLE cellpadding=4><TR><TD><strong>" & taglist(0)(1) & "</strong></TD><TR><TD>"
        taglist.RemoveAt(0)
        s2 &= CommonStrings.ToHTMLTable(taglist, "1", " width=""100%"" style=""width:100%; border-collapse:collapse; border: 1px outset #999999"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ", " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" ")
        s2 &= "</TD></TR></TABLE>"

        GetForceTooltip = s2
    End Function
    Private Sub chklst_Forces_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklst_Forces.MouseLeave
        tip.Hide()
        lasttip = ""
    End Sub
    ''' <summary>
    ''' List item n shows grid row n+1, because row 0 of the grid holds the headers. Comparing with
    ''' lasttip keeps the same tip from being shown again on every mouse move. lasttip is cleared
    ''' whenever the tip is hidden, so the next hover shows the tip again.
    ''' </summary>
    Private Sub chklst_Forces_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chklst_Forces.MouseMove

        Dim index As Integer = chklst_Forces.IndexFromPoint(e.Location)
        If index > -1 Then
            chklst_Forces.SelectedIndex = index
            Dim newtooltip As String = GetForceTooltip(index + 1)  'Skip the hidden column
            If newtooltip = lasttip Then Exit Sub
            tip.Show(newtooltip, chklst_Forces, 0, e.Y + 20)
            lasttip = newtooltip
        Else
            tip.Hide()
            lasttip = ""
        End If
    End Sub

    ''' <summary>
    ''' The popup form is created once and reused. Adding pnl_ForceGrid to it takes the panel out of
    ''' its current parent. The popup is 800 x 160 and its Top is 168 px above the list, so its
    ''' bottom edge sits 8 px above the list. Modal forms align it with the form's left edge, and
    ''' other forms place its right edge 5 px inside the form's width.
    ''' </summary>
    Private Sub btn_ForcesDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ForcesDetails.Click
        'create a new form add all the controls on it
        If frmF Is Nothing Then frmF = New Form
        frmF.Padding = New Padding(1)
        frmF.Controls.Add(pnl_ForceGrid)
        frmF.BackColor = Color.Gray
        GRD_ForcesGraphData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        pnl_ForceGrid.Visible = True
        pnl_ForceGrid.Dock = DockStyle.Fill
        pnl_ForceGrid.Height = 0
        frmF.FormBorderStyle = FormBorderStyle.None
        frmF.MinimizeBox = False
        frmF.MaximizeBox = False
        frmF.ControlBox = False
        frmF.Width = 800
        frmF.Height = 160
        frmF.StartPosition = FormStartPosition.Manual


        'This code sets the popup to align with the bottom left corner of the checklist box
        'and to be entirely on the screen.
        If Modal Then
            frmF.Top = chklst_Forces.PointToScreen(New Point(0, 0)).Y - 160 - 8
            frmF.Left = Location.X
        Else
            frmF.Top = chklst_Forces.PointToScreen(New Point(0, 0)).Y - 160 - 8
            frmF.Left = (PointToScreen(Location).X) + Width - frmF.Width - 5
        End If

        ' frmFLostFocus removes this handler again, so repeated clicks don't stack Deactivate
        ' subscriptions.
        AddHandler frmF.Deactivate, AddressOf frmFLostFocus

        frmF.Show()

    End Sub
    ''' <summary>
    ''' Hides the popup and returns the grid panel to pnl_ForcesAll, docked at the top. SendToBack
    ''' puts it first in the docking order, so it docks above the other top-docked siblings.
    ''' </summary>
    Sub frmFLostFocus(ByVal o As Object, ByVal e As System.EventArgs)
        If frmF Is Nothing Then Exit Sub
        RemoveHandler frmF.Deactivate, AddressOf frmFLostFocus


        frmF.Hide()
        pnl_ForceGrid.Visible = False

        pnl_ForcesAll.Controls.Add(pnl_ForceGrid)
        pnl_ForceGrid.Dock = DockStyle.Top
        pnl_ForceGrid.SendToBack()


    End Sub
    Private Sub GRD_ForcePairGraphData_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ForcesGraphData.AfterEdit
        SetForceCheckList()
    End Sub
    ''' <summary>
    ''' Grid row r, starting at 1 after the header, drives list item r-1. Passing 1 or 0 converts to
    ''' True or False. Each call raises the list's ItemCheck, which writes the same value back to
    ''' the grid.
    ''' </summary>
    Sub SetForceCheckList()
        Dim row As Integer

        For row = 1 To GRD_ForcesGraphData.Rows - 1
            If GRD_ForcesGraphData.Cell(CellPropertySettings.flexcpChecked, row, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                chklst_Forces.SetItemChecked(row - 1, 1) 'Checkstate.Checked/Unchecked is not like vb6
            Else
                chklst_Forces.SetItemChecked(row - 1, 0)
            End If
        Next

    End Sub
    ''' <summary>
    ''' e.NewValue is used because the list item has not yet taken its new state when ItemCheck
    ''' fires. An indeterminate state is written to the grid as Unchecked.
    ''' </summary>
    Private Sub chklst_Forces_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chklst_Forces.ItemCheck

        'Don't call Itemcheck to prevent recursion
        If e.NewValue = CheckState.Checked Then
            GRD_ForcesGraphData.Cell(CellPropertySettings.flexcpChecked, e.Index + 1, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked
        Else
            GRD_ForcesGraphData.Cell(CellPropertySettings.flexcpChecked, e.Index + 1, 0) = C1.Win.C1FlexGrid.CheckEnum.Unchecked

        End If


    End Sub

    ''' <summary>
    ''' The three forces buttons delegate to the grid-pair selection handlers and pass Nothing as
    ''' both arguments.
    ''' </summary>
    Private Sub btn_ForcesAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ForcesAll.Click
        BTN_SelectGridPair_All_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_ForcesNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ForcesNone.Click
        BTN_SelectGridPair_None_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_ForcesInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ForcesInvert.Click
        BTN_SelectGridPair_Invert_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Collapsing changes the height of the panel, so the layout is rerun. Then the label text is
    ''' updated and the related combos are invalidated so they repaint.
    ''' </summary>
    Private Sub lbl_TransientJunctionsParameterY1_Collapse(ByVal collapsed As Boolean) Handles lbl_TransientJunctionsParameterY1.Collapse
        ResizeMe()
        lbl_TransientJunctionsParameterY1.UpdateText()
        cmb_TransientJunctionsParameter.Invalidate()
        cmb_TransientJunctionsParameterY2.Invalidate()
        cmb_TransientJunctionsYUnits.Invalidate()
        cmb_TransientJunctionsY2Units.Invalidate()

    End Sub
    Private Sub lbl_TransientPipeParameterY1_Collapse(ByVal collapsed As Boolean) Handles lbl_TransientPipeParameterY1.Collapse
        ResizeMe()
        lbl_TransientPipeParameterY1.UpdateText()
        cmb_TransientPipeParameters.Invalidate()
        cmb_TransientPipeParametersY2.Invalidate()
        cmb_TransientPipeYUnits.Invalidate()
        cmb_TransientPipeYUnitsY2.Invalidate()

    End Sub
    Private Sub lbl_ProfileParameter_Collapse(ByVal collapsed As Boolean) Handles lbl_ProfileParameter.Collapse
        ResizeMe()
        lbl_ProfileParameter.UpdateText()
        cmb_ProfileParameters.Invalidate()
        cmb_ProfileYUnits.Invalidate()
    End Sub

    Private Sub lbl_XTSParameters_Collapse(ByVal collapsed As Boolean) Handles lbl_XTSParameters.Collapse
        ResizeMe()
        lbl_XTSParameters.UpdateText()
        cmb_XTSParameterY.Invalidate()
        cmb_XTSParameterY2.Invalidate()
        cmb_XTSYUnits.Invalidate()
        cmb_XTSY2Units.Invalidate()
    End Sub

    Private Sub pnl_Profile_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnl_Profile.Paint

    End Sub

    Private Sub tab_Specs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tab_Specs.Click

    End Sub

    Private Sub txt_TransientPipeStartTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TransientPipeStartTime.TextChanged
        ValidateMe()

    End Sub

    Private Sub txt_TransientPipeStoptime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TransientPipeStoptime.TextChanged
        ValidateMe()

    End Sub

    Private Sub txt_TransientJunctionsStartTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TransientJunctionsStartTime.TextChanged
        ValidateMe()
    End Sub

    Private Sub txt_TransientJunctionsStoptime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TransientJunctionsStoptime.TextChanged
        ValidateMe()


    End Sub

    Private Sub pnl_TransientJunction_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnl_TransientJunction.Paint

    End Sub
    Private Sub tvw_ProfileParameters_Changed() Handles tvw_TransientPipeParameters.Changed, tvw_TransientJunctionParameters.Changed, tvw_ProfileParameters.Changed
        ValidateMe()
    End Sub

    'Paint a line marking the X decision point
    Private Sub tl_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tl_TransientPipeTimes.Paint, tl_TransientJunctionTimes.Paint, tl_ForcesTimes.Paint, tl_PvSFlowRateUser.Paint, tl_XTSTimes.Paint
        Dim ctrl As Control = Nothing
        Try

            Select Case True
                Case sender Is tl_TransientJunctionTimes
                    ctrl = txt_TransientJunctionsStoptime
                Case sender Is tl_TransientPipeTimes
                    ctrl = txt_TransientPipeStoptime
                Case sender Is tl_ForcesTimes
                    ctrl = txt_Stoptimeforce
                Case sender Is tl_PvSFlowRateUser
                    ctrl = txt_PvSFlowEnd
                Case sender Is tl_XTSTimes
                    ctrl = txt_XTSTimeRangeStop
            End Select

            e.Graphics.DrawLine(Pens.DarkGray, ctrl.Location.X - 3, 0, ctrl.Location.X - 3, sender.Height)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Both headers toggle together, based on the visibility of the section header.
    ''' </summary>
    Private Sub lbl_TransientPipeSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_TransientPipeSelect.Click
        If lbl_TransientPipeSectionHeader.Visible Then
            lbl_TransientPipeSectionHeader.Visible = False
            lbl_TransientPipeSelectPipeStationsHeader.Visible = False
        Else
            lbl_TransientPipeSectionHeader.Visible = True
            lbl_TransientPipeSelectPipeStationsHeader.Visible = True

        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        frmF.Hide()
    End Sub


	
	''' <summary>
	''' The reset menu calls Generate with False, and the plain Generate menu below calls it with
	''' True.
	''' </summary>
	Private Sub mnuGenerateReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGenerateReset.Click
		Generate(False)
	End Sub
	
	
		
	Private Sub mnuGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGenerate.Click
		Generate(True)
	End Sub
	
	Private Sub tvw_ProfileParameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tvw_ProfileParameters.Load

	End Sub
	
	Private Sub lbl_Error_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_Error.Click
		
	End Sub
	
	Private Sub lbl_Error_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lbl_Error.Paint
		
	End Sub
	
	Private Sub lbl_Stacked_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_Stacked.Click
		
	End Sub
	
	''' <summary>
	''' The background is always cleared to white. The red text, inset 10 px from the clip
	''' rectangle, is drawn only when the label is disabled and more than one graph exists.
	''' </summary>
	Private Sub lbl_Stacked_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lbl_Stacked.Paint
		If lbl_Stacked.Enabled Then
			e.Graphics.Clear(Color.White)

        ElseIf FORMGraph.GetGraphs().Count > 1 Then
            e.Graphics.Clear(Color.White)
            Dim r As RectangleF = e.ClipRectangle
            r.Inflate(-10, -10)
            e.Graphics.DrawString(lbl_Stacked.Text, lbl_Stacked.Font, Brushes.Red, r)
        Else
            e.Graphics.Clear(Color.White)
		End If
	End Sub
	
	''' <summary>
	''' Clears the selection in the selected list. Add is disabled for tags that begin with "px",
	''' and for tags that begin with "po" and are at most 6 characters long: "po12" disables it,
	''' "po1234x" doesn't. Add All is enabled only for root-level nodes.
	''' </summary>
	Private Sub tvw_PFAPipeStationSelect_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvw_PFAPipeStationSelect.AfterSelect
		lst_PFAPipeStationSelected.SelectedIndex = -1
        If Microsoft.VisualBasic.Left(CType(e.Node.Tag, String), 2) = "px" Then
            btn_PFAPipeStationSelectAdd.Enabled = False

        ElseIf Microsoft.VisualBasic.Left(CStr(e.Node.Tag), 2) = "po" And Len(e.Node.Tag) <= 6 Then
            btn_PFAPipeStationSelectAdd.Enabled = False
        Else
            btn_PFAPipeStationSelectAdd.Enabled = True
        End If
        If tvw_PFAPipeStationSelect.SelectedNode Is Nothing Then
            btn_PFAPipeStationSelectAddAll.Enabled = False
        ElseIf tvw_PFAPipeStationSelect.SelectedNode.Level = 0 Then
            btn_PFAPipeStationSelectAddAll.Enabled = True
        Else
            btn_PFAPipeStationSelectAddAll.Enabled = False
        End If
    End Sub
	
    Private Sub tvw_PFAPipeStationSelect_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tvw_PFAPipeStationSelect.DoubleClick

    End Sub

    ''' <summary>
    ''' A double-click on a node reuses the Add button's click handler.
    ''' </summary>
    Private Sub tvw_PFAPipeStationSelect_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvw_PFAPipeStationSelect.NodeMouseDoubleClick

        btn_PFAPipeStationSelectAdd_Click(btn_TransientPipeSelectAddPipe, New System.EventArgs)
    End Sub
End Class
