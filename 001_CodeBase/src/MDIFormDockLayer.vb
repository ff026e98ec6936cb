''' <summary>
''' Hosts the application's primary windows as documents in a tabbed view, with extra dock panels
''' beside them, and keeps activation, floating and closing consistent. Both activation handlers
''' find the hosted form, pass it to FORMMDI.ActiveContentChanged, store it in ActiveMDIChild, show
''' or hide the graph tabber's floating windows and then call SetTabStyles. SetTabStyles runs after
''' most docking and floating events. It sets close buttons by floating state and re-enables
''' activation of the six primary documents. Moving the scenario panel records the active primary
''' window in LastForm and blocks document activation until docking ends. Any attempt to close a
''' panel is cancelled, and the panel is re-docked instead.
''' </summary>
Public Class MDIFormDockLayer
  Inherits System.Windows.Forms.UserControl

  ''' <summary>
  ''' Set by the activation handlers to the form hosted in the activated document. It is left
  ''' unchanged when that form is FORMMDIControls.
  ''' </summary>
  Friend Property ActiveMDIChild As Form
  ''' <summary>
  ''' The primary window that was active when the scenario panel was pressed or began docking.
  ''' DockPanelScenario_VisibilityChanged compares it with the current one to restore the earlier
  ''' window.
  ''' </summary>
  Dim LastForm As PrimaryWindowEnum

  Private Sub MDIFormDockLayer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Resizing the panel's inner container also repositions its hosted control, in addition to the
    ' panel's own Resize handler.
    AddHandler DockPanelScenario.ControlContainer.Resize, AddressOf DockPanelScenario_Resize
    DockPanel6.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
  End Sub

  Private Sub MDIFormDockLayer_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    ' The horizontal gradient runs from a darkened MDIBackColor at x=0 to the light color at the
    ' tabbed view's right edge.
    Dim br As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush( _
            New Point(0, 0), New Point(Me.TabbedView1.Bounds.Width, 2), _
            Windows.Forms.ControlPaint.Dark(FORMMenus.MDIBackColor), FORMMDI.MDIBackColorLight)

    ' A strip 2 pixels high to the right of the tabbed view. For example, a view 800 wide in a
    ' control 1000 wide gives x=800 and width 200.
    Dim rect As New Rectangle(Me.TabbedView1.Bounds.Width, 0, Me.Width - Me.TabbedView1.Bounds.Width, 2)

    ' The whole clip area is filled with the gradient first, then the strip is painted over in the
    ' solid light color.
    e.Graphics.FillRectangle(br, e.ClipRectangle)
    br.Dispose()
    Using sb As New SolidBrush(FORMMDI.MDIBackColorLight)
      e.Graphics.FillRectangle(sb, rect)
    End Using
  End Sub

  ''' <summary>
  ''' Retour un documennt suivant son caption
  ''' </summary>
  Friend Function GetDocument(ByVal frm As PrimaryWindowEnum) As DevExpress.XtraBars.Docking2010.Views.BaseDocument
    ' An enum value with no case keeps the empty name, so only a document whose trimmed caption is
    ' empty can match it.
    Dim strFormName As String = ""
    Select Case frm
      Case PrimaryWindowEnum.WORKSPACE_WINDOW
        strFormName = "Workspace"
      Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
        strFormName = "Visual Report"
      Case PrimaryWindowEnum.OUTPUT_WINDOW
        strFormName = "Output"
      Case PrimaryWindowEnum.MODEL_DATA_WINDOW
        strFormName = "Model Data"
      Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
        strFormName = "Graph Results"
      Case PrimaryWindowEnum.SIZING_WINDOW
        strFormName = "Sizing"
    End Select

    ' Docked documents are searched before floating ones, and the first trimmed caption that
    ' matches exactly wins.
    For Each doc As DevExpress.XtraBars.Docking2010.Views.BaseDocument In Me.TabbedView1.Documents
      If doc.Caption.Trim = strFormName Then
        Return doc
      End If
    Next
    For Each doc As DevExpress.XtraBars.Docking2010.Views.BaseDocument In Me.TabbedView1.FloatPanels
      If doc.Caption.Trim = strFormName Then
        Return doc
      End If
    Next
    ' When nothing matches, the function returns a new Document that is not added to TabbedView1
    ' instead of Nothing. Callers can therefore set properties on the result without checking for
    ' null.
    Return New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document()
  End Function

  Private Sub DocumentManager1_DocumentActivate(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles DocumentManager1.DocumentActivate
    ' A document without a control has no hosted form to activate.
    If e.Document.Control Is Nothing Then Exit Sub
    Try
      ' Graph animation is stopped on each activation, before the hosted form is inspected.
      FORMGraph.AnimationMode = AnimationModeEnum.AnimationModeStop
      ' The hosted form is expected as the first child of the document control's first child. Any
      ' failure while walking this chain lands in the empty catch, which ends the handler.
      If (e.Document.Control.Controls(0).Controls.Count = 0) Then Exit Sub
      If TypeOf e.Document.Control.Controls(0).Controls(0) Is Form Then

        Dim frm As Form = CType(e.Document.Control.Controls(0).Controls(0), Form)
        frm.Activate()

        ' FORMMDIControls is activated but never recorded as active content, and no other steps
        ' run for it.
        If frm Is FORMMDIControls Then Exit Sub

        FORMMDI.ActiveContentChanged(frm)
        ActiveMDIChild = frm


        ' The graph tabber's floating windows are visible only while it is the active form. On
        ' that path the graph data is also revalidated.
        If frm Is FormGraphTabber Then
          FormGraphTabber.ShowFloatingWindows(True)
          FORMGraphData.ValidateMe()
        Else
          FormGraphTabber.ShowFloatingWindows(False)
        End If

        SetTabStyles()

        ' The guide timer starts only after the tab styles have been reapplied.
        If frm Is FormGraphTabber Then
          FORMGraph.Tim_GraphGuide.Start()
        End If
      End If
    Catch ex As Exception

    End Try

  End Sub

	Private Sub DockPanelScenario_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles DockPanelScenario.ControlAdded
		resizeDockPanel()
	End Sub

	Private Sub DockPanelScenario_CustomButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.ButtonEventArgs) Handles DockPanelScenario.CustomButtonClick

	End Sub

	Private Sub DockPanelScenario_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles DockPanelScenario.Resize
		resizeDockPanel()
	End Sub

  Public Sub resizeDockPanel()
    ' An empty container is skipped, because the code below indexes Controls(0).
    If Me.DockPanelScenario.ControlContainer.Controls.Count = 0 Then Exit Sub
    ' The control is placed one pixel past the left edge and made one pixel taller than the
    ' container. For a container 200 high, it sits at (-1,0) with height 201.
    Me.DockPanelScenario.ControlContainer.Controls(0).Left = -1
    Me.DockPanelScenario.ControlContainer.Controls(0).Top = 0
    Me.DockPanelScenario.ControlContainer.Controls(0).Width = Me.DockPanelScenario.ClientRectangle.Width
    Me.DockPanelScenario.ControlContainer.Controls(0).Height = Me.DockPanelScenario.ControlContainer.ClientRectangle.Height + 1
    ' Dock is cleared, so these explicit bounds are not overridden by docking layout.
    Me.DockPanelScenario.ControlContainer.Controls(0).Dock = DockStyle.None
  End Sub

  ''' <summary>
  ''' Follows the same steps as DocumentActivate, except that it does not stop animation or
  ''' revalidate the graph data.
  ''' </summary>
  Private Sub TabbedView1_DocumentActivated(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.DocumentActivated
    If e.Document.Control Is Nothing Then Exit Sub
    Try
      If (e.Document.Control.Controls(0).Controls.Count = 0) Then Exit Sub
      If TypeOf e.Document.Control.Controls(0).Controls(0) Is Form Then
        If e.Document.Control.Controls(0).Controls(0) Is Nothing Then Exit Sub
        Dim frm As Form = CType(e.Document.Control.Controls(0).Controls(0), Form)
        frm.Activate()

        If frm Is FORMMDIControls Then Exit Sub

        FORMMDI.ActiveContentChanged(frm)
        ActiveMDIChild = frm


        If frm Is FormGraphTabber Then
          FormGraphTabber.ShowFloatingWindows(True)
        Else
          FormGraphTabber.ShowFloatingWindows(False)
        End If

        SetTabStyles()

        If frm Is FormGraphTabber Then
          FORMGraph.Tim_GraphGuide.Start()
        End If
      End If
    Catch ex As Exception

    End Try

  End Sub

  Private Sub TabbedView1_DocumentClosing(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentCancelEventArgs) Handles TabbedView1.DocumentClosing
    ' Tabbed documents can never be closed by the user.
    e.Cancel = True
  End Sub

  Private Sub TabbedView1_BeginFloating(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentCancelEventArgs) Handles TabbedView1.BeginFloating
    ' Floating a document is refused while the main toolstrip is disabled.
    If FORMMDI.ts_Main.Enabled = False Then
      e.Cancel = True
    Else
      SetTabStyles()
    End If
  End Sub

  Private Sub TabbedView1_EndFloating(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.EndFloating
    SetTabStyles()
  End Sub

  Private Sub TabbedView1_Floating(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.Floating
    SetTabStyles()
  End Sub

  ' Don't allow user to close hidden windows
  Public Sub SetTabStyles()
		Try
			' Reapplied on every call, before the panel options are adjusted.
			Graph.SetGraphForm(FORMGraph)

			For Each panel As DevExpress.XtraBars.Docking.DockPanel In DockManager1.Panels
				' Only floating panels show a close button. Closing one is cancelled anyway by
				' DockManager1_ClosingPanel.
				If panel.FloatForm Is Nothing Then
					panel.Options.ShowCloseButton = False
				Else
					panel.Options.ShowCloseButton = True
				End If
			Next
		Catch ex As Exception
		End Try

		Try
			' Floating the scenario panel later keeps the size it has now.
			DockPanelScenario.FloatSize = DockPanelScenario.Size

			' Undoes the activation block that DockManager1_StartDocking sets, but only while the
			' workspace button is enabled.
			If FORMMDI.tsb_Workspace.Enabled = True Then
				FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
				FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
				FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
				FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
				FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
				FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
			End If
		Catch ex As Exception
		End Try
	End Sub

  Private Sub DockManager1_ActivePanelChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.ActivePanelChangedEventArgs) Handles DockManager1.ActivePanelChanged
    SetTabStyles()
  End Sub

  Private Sub DockManager1_ClosingPanel(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.DockPanelCancelEventArgs) Handles DockManager1.ClosingPanel
    ' Closing is always cancelled. The scenario panel goes back to the right edge instead.
    e.Cancel = True

    If e.Panel.Name = Me.DockPanelScenario.Name Then
      e.Panel.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
      Exit Sub
    End If

    ' Any other panel becomes a tabbed document. The tabs are then put in fixed positions 0 to 4.
    ' The sizing document is not moved.
    e.Panel.DockedAsTabbedDocument = True
    TabbedView1.Controller.Move(Me.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW), 0)
    TabbedView1.Controller.Move(Me.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW), 1)
    TabbedView1.Controller.Move(Me.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW), 2)
    TabbedView1.Controller.Move(Me.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW), 3)
    TabbedView1.Controller.Move(Me.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW), 4)
    ' The output window's general tabs are reset to the first tab and scrolled into view.
    FORMOutput.TAB_GeneralOutput.SelectedIndex = 0
    FORMOutput.TAB_GeneralOutput.ScrollToSelectedTab()
  End Sub

  Private Sub MDIFormDockLayer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    ' The paint layout depends on the control's width, so the background is repainted after each
    ' resize.
    Me.Invalidate()
  End Sub

  Private Sub DockManager1_EndDocking(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.EndDockingEventArgs) Handles DockManager1.EndDocking

		' After the scenario panel is docked, it shows a close button only when it is floating.
		If e.Panel.Name = DockPanelScenario.Name Then
			If e.Panel.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float Then
				e.Panel.Options.ShowCloseButton = True
			Else
				e.Panel.Options.ShowCloseButton = False
			End If
		End If

		' Matches the re-enabling step in SetTabStyles, so activation returns once a drag has
		' finished.
		If FORMMDI.tsb_Workspace.Enabled = True Then
			FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
			FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
			FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
			FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
			FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
			FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
		End If
	End Sub

	Private Sub DockManager1_Sizing(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.SizingEventArgs) Handles DockManager1.Sizing

  End Sub

  Private Sub DockManager1_StartDocking(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.DockPanelCancelEventArgs) Handles DockManager1.StartDocking
    ' Only the scenario panel is affected. While it is dragged, none of the six documents can be
    ' activated. It also cannot become a tabbed document or dock at the top, bottom or fill.
    If e.Panel.Name = DockPanelScenario.Name Then
      LastForm = FORMMDI.PrimaryWindowActive
      FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
      FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
      FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
      FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
      FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
      FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
      e.Panel.Options.AllowDockAsTabbedDocument = False
      e.Panel.Options.AllowDockTop = False
      e.Panel.Options.AllowDockBottom = False
      e.Panel.Options.AllowDockFill = False
    End If
  End Sub

  Private Sub DockPanelScenario_VisibilityChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.VisibilityChangedEventArgs) Handles DockPanelScenario.VisibilityChanged
    ' Runs only if the active primary window changed after LastForm was recorded.
    ' VISUAL_REPORT_WINDOW has no case, so nothing is restored for it. SIZING_WINDOW selects
    ' FormGraphTabber, the same as GRAPH_RESULTS_WINDOW.
    If Me.LastForm <> FORMMDI.PrimaryWindowActive Then
      Select Case Me.LastForm
        Case PrimaryWindowEnum.WORKSPACE_WINDOW
          FORMMDI.SetActiveForm(FORMWorkspace)
        Case PrimaryWindowEnum.MODEL_DATA_WINDOW
          FORMMDI.SetActiveForm(FORMInput)
        Case PrimaryWindowEnum.OUTPUT_WINDOW
          FORMMDI.SetActiveForm(FORMOutput)
        Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
          FORMMDI.SetActiveForm(FormGraphTabber)
        Case PrimaryWindowEnum.SIZING_WINDOW
          FORMMDI.SetActiveForm(FormGraphTabber)
      End Select
    End If
  End Sub

  Private Sub DockPanelScenario_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DockPanelScenario.MouseDown
    ' Pressing the mouse on the panel records the window before a possible drag begins.
    LastForm = FORMMDI.PrimaryWindowActive
  End Sub

  Private Sub TabbedView1_EndDocking(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.EndDocking
    ' Close buttons and document activation are reapplied after a document is docked back into the
    ' view.
    SetTabStyles()
  End Sub

  Private Sub DockPanel5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DockPanel5.Click

  End Sub
End Class
