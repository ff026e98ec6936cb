''' <summary>
''' Floats a tools panel out of the workspace form in its own window, then docks it back into the
''' workspace when the window closes. LoadTools must run first: it records the panel's old dock
''' side, fills this form with the panel and hides the workspace splitter and tab chrome. Load
''' places the window near the side the panel came from. The two command handlers set dockleft and
''' close, and closing runs dockit to re-add the panel on that side. DockLR applies the same docked
''' layout to the workspace panel directly.
''' </summary>
Public Class wrkSpacetools
    Dim tb As AFTPanel
    Dim lastdock As DockStyle
    ''' <summary>
    ''' Defaults to True, so closing without either command redocks the panel on the left.
    ''' </summary>
    Friend dockleft As Boolean = True
    Private Sub wrkSpacetools_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Any exception from redocking is ignored so the window still closes.
            dockit()
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub DockLR(ByVal leftside As Boolean)
        Dim t1 As AFTPanel = FORMWorkspace.RenveviaPanel1

        FORMWorkspace.C1DockingTab1.Alignment = TabAlignment.Bottom
        t1.BorderStyle = BorderStyle.None
        ' Uses the panel's minimum width, whereas dockit uses a fixed 76.
        t1.Width = t1.MinimumSize.Width
        FORMWorkspace.Splitter1.Visible = True
        FORMWorkspace.RenveviaPanel1.BorderShowRight = True
        FORMWorkspace.RenveviaPanel1.BorderShowLeft = True
        If leftside Then
            t1.Dock = DockStyle.Left
            FORMWorkspace.Splitter1.Dock = DockStyle.Left
            ' One pixel of padding on the side facing the splitter, two on top.
            FORMWorkspace.RenveviaPanel1.Padding = New Padding(0, 2, 1, 0)
        Else
            t1.Dock = DockStyle.Right
            FORMWorkspace.Splitter1.Dock = DockStyle.Right
            FORMWorkspace.RenveviaPanel1.Padding = New Padding(1, 2, 0, 0)
        End If
        ' WinForms docks controls in reverse z-order, so this sequence puts the panel at the edge,
        ' the splitter beside it and DiagramWS in the remaining space.
        t1.BringToFront()
        FORMWorkspace.Splitter1.BringToFront()
        FORMWorkspace.DiagramWS.BringToFront()
    End Sub

    Public Sub dockit()
        FORMWorkspace.C1DockingTab1.Alignment = TabAlignment.Bottom
        tb.BorderStyle = BorderStyle.None
        tb.Width = 76
        FORMWorkspace.Splitter1.Visible = True
        FORMWorkspace.RenveviaPanel1.BorderShowRight = True
        FORMWorkspace.RenveviaPanel1.BorderShowLeft = True
        If dockleft = True Then
            tb.Dock = DockStyle.Left
            FORMWorkspace.Splitter1.Dock = DockStyle.Left
            FORMWorkspace.RenveviaPanel1.Padding = New Padding(0, 2, 1, 0)

        Else
            tb.Dock = DockStyle.Right
            FORMWorkspace.Splitter1.Dock = DockStyle.Right
            FORMWorkspace.RenveviaPanel1.Padding = New Padding(1, 2, 0, 0)
        End If
        ' Adding the panel here takes it out of this form, because a control has only one parent.
        FORMWorkspace.Controls.Add(tb)
        tb.BringToFront()
        FORMWorkspace.Splitter1.BringToFront()
        FORMWorkspace.DiagramWS.BringToFront()
        FORMWorkspace.pnlDiagram.BringToFront()
    End Sub
    Private Sub wrkSpacetools_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim startpoint = FORMWorkspace.PointToScreen(New Point(0, 0))
        CommonControls.SetFonts(Me)

        ' lastdock comes from LoadTools. For a right-side panel with the workspace at screen x
        ' 100, DiagramWS 800 wide and this form 200 wide, x = 100 + 800 - 200 - 10 = 690.
        If lastdock = DockStyle.Left Then
            startpoint.Y = startpoint.Y + FORMWorkspace.DiagramWS.Top + 10
            startpoint.X = startpoint.X + 10
        Else
            startpoint.Y = startpoint.Y + FORMWorkspace.DiagramWS.Top + 10
            startpoint.X = startpoint.X + FORMWorkspace.DiagramWS.Width - Width - 10
        End If

        Location = startpoint
        TopLevel = True
        ShowInTaskbar = False
    End Sub
    Friend Sub LoadTools(ByVal t As AFTPanel)
        lastdock = t.Dock
        t.Dock = DockStyle.Fill
        ' A 0,0 maximum size removes the size limit so Fill can stretch the panel over the whole
        ' window.
        t.MaximumSize = New Size(0, 0)
        t.BorderShowLeft = False
        t.BorderShowRight = False
        FORMWorkspace.C1DockingTab1.ShowCaption = False
        FORMWorkspace.C1DockingTab1.ShowTabs = False
        FORMWorkspace.C1DockingTab1.VisualStyle = FORMMenus.MDIStyle
        FORMWorkspace.Splitter1.Visible = False
        tb = t

        ' Clearing first leaves the panel as this form's only control.
        Controls.Clear()

        Controls.Add(t)

    End Sub

    Private Sub c1Command1_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        ' Close raises FormClosing, which calls dockit with this side.
        dockleft = True
        Close()
    End Sub

    Private Sub c1Command2_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        dockleft = False
        Close()
    End Sub


End Class
