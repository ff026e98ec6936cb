' Drives a diagram window that shows report values, labels, a title, a legend and annotations on a
' Northwoods Go view, with a time-step slider, zoom controls and a magnifier. Diagram mouse
' handling is split over press, move and release. The press records a start point and then starts
' a pan tool, creates a new annotation, or remembers the picked object. The move resizes that
' annotation, and the release opens the annotation dialog, copies edits back to the stored
' annotation and resets the mode. VisualReportMode is the shared switch that all three handlers
' read, and its setter keeps toolbar check states and the active diagram tool in step. Slider
' moves become a solver step and time that redraw values, and most handlers end by saving title,
' legend and label positions into shared records.
Option Strict Off
Option Explicit On


Imports Northwoods.Go
Imports Northwoods.Go.Draw
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports MatLibArrow10
Partial Friend Class VisualReport_Form
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Labels shown on the diagram; each label's Tag carries a signed object number that
    ''' UpdateLabelLocations uses to find the pipe or junction that owns it.
    ''' </summary>
    Friend LBL_ObjText As New List(Of AFTDiagramLabel)
    Friend LBL_Title As New GoAFTText
    Friend PIC_Legend As New GoAFTLegend
    ''' <summary>
    ''' Offset between the pointer and the dragged control's origin, subtracted in vw_DragDrop so
    ''' the control keeps its grip point instead of jumping to the pointer.
    ''' </summary>
    Dim DragX As Single
    Dim DragY As Single
    Friend ActiveObject As Integer
    Dim OtherObject As Integer
    ''' <summary>
    ''' Index into AnnotationMgr of the annotation being worked on; zero means none, as
    ''' ClearAnnotationIndex and the zero checks in the mouse handlers treat it.
    ''' </summary>
    Dim AnnotationObject As Integer
    Friend Zoom As Single
    Friend ReadyToUpdate As Boolean
    Friend MarginLeft As Integer
    Friend MarginRight As Integer
    Friend MarginTop As Integer
    Friend MarginBottom As Integer
    Friend Orientation As Integer
    Friend PaperSize As Integer
    Friend PaperBin As Integer
    Friend DeviceName As String
    Friend AllBW As Integer
    Friend PrintBWIcons As Integer
    Friend FitToPage As Integer
    Friend HCenter As Integer
    Friend VCenter As Integer
    Friend PrintBackgroundPicture As Integer
    Friend PrintGrid As Integer

    ''' <summary>
    ''' Backing flag for ContentExists; writing it directly would skip the toolbar updates the
    ''' property setter performs.
    ''' </summary>
    Private mvarContentExists As Boolean
    Friend Sub ClearAnnotationIndex()
        AnnotationObject = 0
    End Sub
    ''' <summary>
    ''' Setting this enables or disables the legend, font size, copy and zoom toolbar items as one
    ''' group along with storing the flag, so it should be assigned through the property.
    ''' </summary>
    Friend Property ContentExists() As Boolean
        'Tells if any objects are displayed
        Get
            ContentExists = mvarContentExists
        End Get
        Set(ByVal Value As Boolean)
            FORMMenus.TB_VR_LEGEND.Enabled = Value
            FORMMenus.TB_VR_FONTS.Enabled = Value
            FORMMenus.TB_VR_FONT_INC.Enabled = Value
            FORMMenus.TB_VR_FONT_DEC.Enabled = Value
            FORMMenus.tb_VR_Copy.Enabled = Value
            FORMMenus.TB_ZOOMHEADER_VR.Enabled = Value
            mvarContentExists = Value
        End Set
    End Property

    Friend MaxImageControlIndex As Integer
    ''' <summary>
    ''' Set on a left press in vw_MouseDown and used by AnnotationDragDrop as the drag origin; both
    ''' are in the user coordinates produced by ConvertFromPixelsUserX and ConvertFromPixelsUserY.
    ''' </summary>
    Dim AnchorX As Single 'anchor position of object
    Dim AnchorY As Single
    Dim OldDeltaX As Single   'saved screen x-coordinate
    Dim OldDeltaY As Single
    Dim HandleAnchorX As Single 'anchor position of handle
    Dim HandleAnchorY As Single
    ''' <summary>
    ''' Becomes True only when a press lands on an annotation in vw_MouseDown, and is cleared at the
    ''' start of every such press.
    ''' </summary>
    Dim FirstGraphic As Boolean
    Dim EscapeKeyPressed As Boolean 'true=user pressed escape key
    'which cancels current mouse operation
    Private mvarVisualReportMode As visualReportModeEnum
    Private mvarAnnotationCreationEnabled As Boolean
    ''' <summary>
    ''' CurrentStep is the solver step picked by the slider and CurrentTime the matching time; both
    ''' are rebuilt on each slider value change.
    ''' </summary>
    Friend CurrentStep As Integer
    Friend CurrentTime As Single
    ''' <summary>
    ''' True while SetupSlider adjusts the slider, so the value-change handler updates the time only
    ''' and skips the diagram redraw.
    ''' </summary>
    Dim SliderSetupActive As Boolean
    ''' <summary>
    ''' Object remembered by DiagramVR_MouseDown and read by the following mouse release; a
    ''' junction's image is stored here instead of the junction itself.
    ''' </summary>
    Dim SelectedGoObject As Northwoods.Go.GoObject
    ''' <summary>
    ''' Junctions whose selected highlight is switched off on every mouse release.
    ''' </summary>
    Dim TempJunctions As New List(Of RENVEVIADiagramJunction)
    ''' <summary>
    ''' Besides storing the mode, the setter keeps the annotate, pan and point toolbar buttons in
    ''' step and swaps the diagram's active tool between a pan tool and the default tool.
    ''' </summary>
    Friend Property VisualReportMode() As visualReportModeEnum
        Get
            VisualReportMode = mvarVisualReportMode
        End Get
        Set(ByVal Value As visualReportModeEnum)
            mvarVisualReportMode = Value
            ' Point is checked by default; only the pan branch below swaps the two buttons.
            FORMMenus.tsbPanVR.Checked = False
            FORMMenus.tsbPointVR.Checked = True
            ' Annotate mode checks both annotation buttons and leaves the current diagram tool
            ' running.
            Select Case Value
                Case visualreportModeEnum.visualreportModeAnnotate
                    FORMMenus.tb_VR_Create_Annotation.Checked = True
                    FORMMenus.tb_Edit_CreateAnnotation.Checked = True
                Case Else
                    FORMMenus.tb_VR_Create_Annotation.Checked = False
                    FORMMenus.tb_Edit_CreateAnnotation.Checked = False
                    Select Case Value
                        Case visualreportModeEnum.visualreportModePan
                            ' A new pan tool is created and started on each entry into pan mode.
                            DiagramVR.Tool = New AFTPan(DiagramVR)
                            DiagramVR.Tool.Start()
                            FORMMenus.tsbPanVR.Checked = True
                            FORMMenus.tsbPointVR.Checked = False
                        Case Else
                            ' The current tool, which may be a pan tool, is stopped before the
                            ' default tool takes over and is started.
                            DiagramVR.Tool.Stop()
                            DiagramVR.Tool = DiagramVR.DefaultTool
                            DiagramVR.Tool.Start()
                            FORMMenus.tsbPanVR.Checked = False
                            FORMMenus.tsbPointVR.Checked = True
                    End Select
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Puts the form into its start state. ContentExists and VisualReportMode are assigned through
    ''' their properties, so the FORMMenus toolbar items and DiagramVR must already exist when this
    ''' runs; the mode setter also stops whatever tool the diagram has and starts the default one.
    ''' </summary>
    Private Sub Form_Initialize_Renamed()
        Zoom = 1
        ReadyToUpdate = False
        ContentExists = False
        MarginLeft = -1
        MarginRight = -1
        MarginTop = -1
        MarginBottom = -1
        FitToPage = 0
        AllBW = 0
        PrintBWIcons = 0
        VisualOutput.CurrentVRImage = -1
        MaxImageControlIndex = 0
        PrintBackgroundPicture = 0
        PrintGrid = 0
        EscapeKeyPressed = False
        VisualReportMode = visualreportModeEnum.visualreportModeNone
        mvarAnnotationCreationEnabled = False
    End Sub

    ''' <summary>
    ''' Handles Escape for the magnifier and for cancelling the next press, activates this window in
    ''' the MDI parent, then applies Ctrl zoom and scroll shortcuts before any other key handling.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' KeyData holds modifier flags from bit 16 upward, so dividing by &H10000 leaves 1 for
        ' Shift, 2 for Control and 4 for Alt, added together when combined.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim TempRKey As String
        ' In the built program any later runtime error in this handler skips to the next statement
        ' instead of raising.
        If EXE_Mode Then On Error Resume Next
        ' Escape closes the magnifier only when one exists and is showing; MagnifierShowOrHide
        ' flips its state, so it is called only in the visible case.
        If eventArgs.KeyCode = Keys.Escape Then
            If FormMagnifierVR Is Nothing Then
            ElseIf FormMagnifierVR.MagnifierVisible = True Then
                MagnifierShowOrHide()
            End If
        End If
        ' A key press in this window makes it the active content in the MDI parent when it is not
        ' already the primary window.
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.VISUAL_REPORT_WINDOW Then
        Else
            FORMMDI.ActiveContentChanged(Me)
        End If
        If eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Add Then
            FORMMenus.DoZoom(+1, DiagramVR)
        ElseIf eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Subtract Then
            FORMMenus.DoZoom(-1, DiagramVR)
        ElseIf eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Home Then
            FORMMenus.DoZoom("Fit", DiagramVR)
        ElseIf eventArgs.Control AndAlso (eventArgs.KeyCode = Keys.NumPad0 Or eventArgs.KeyCode = Keys.D0) Then
            FORMMenus.DoZoom("100", DiagramVR)
        ElseIf eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Left Then
            DiagramVR.ScrollLine(-1, 0)
        ElseIf eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Right Then
            DiagramVR.ScrollLine(+1, 0)
            ' Only the right and down scrolls are followed by AFTCheckBounds, the directions that
            ' move toward the far edges of the document.
            DiagramVR.AFTCheckBounds()
        ElseIf eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Up Then
            DiagramVR.ScrollLine(0, -1)
        ElseIf eventArgs.Control AndAlso eventArgs.KeyCode = Keys.Down Then
            DiagramVR.ScrollLine(0, +1)
            DiagramVR.AFTCheckBounds()
        Else
            Select Case KeyCode
                Case Keys.Enter
                    Exit Sub
                Case Keys.Escape
                    ' The flag is consumed by the next vw_MouseDown, which then drops back to mode
                    ' None instead of continuing the current operation.
                    EscapeKeyPressed = True
                Case Else
                    ' In the built program F10 reloads the toolbar combos and the last-files list,
                    ' and only when the file path returned by BuildFilePath exists.
                    If KeyCode = Keys.F10 And EXE_Mode Then
                        TempRKey = BuildFilePath("DEVELOPERTITAN.TB", 1, 0)
                        If FileExists(TempRKey) Then
                            FORMMDI.SetupAllToolbarCombos()
                            Read_INI_LastFiles()
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        End If
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Applies fonts, takes the window icon from the matching toolbar button image, docks the
    ''' report toolbar and records the window kind in Tag.
    ''' </summary>
    Friend Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        SetFonts(Me)
        Me.Icon = MakeOwnedIcon(New Bitmap(FORMMenus.tb_Window_VisualReport.Image)) 'set icons from toolbar buttons
        AddToolBar(StandaloneBarDockControl1, FORMMenus.tsb_Visual_Report)
        Me.Tag = PrimaryWindowEnum.VISUAL_REPORT_WINDOW
        barAnimate.Visible = False
        AftPanel1.BringToFront()
    End Sub

    ''' <summary>
    ''' The image order fixes the indexes the bar items use: 0 play, 1 record, 2 stop, 3 pause. Each
    ''' item link is then refreshed so it draws from the new image list.
    ''' </summary>
    Private Sub SetupBarManager()
        ImageList1.Images.Clear()
        ImageList1.Images.Add(My.Resources.aft16_animationPlay)
        ImageList1.Images.Add(My.Resources.aft16_animationRecord)
        ImageList1.Images.Add(My.Resources.aft16_animationStop)
        ImageList1.Images.Add(My.Resources.aft16_animationPause)
        BarManager1.Images = ImageList1
        Dim L As Integer
        For L = 0 To barAnimate.ItemLinks.Count - 1
            barAnimate.ItemLinks(L).Refresh()
        Next
    End Sub

    ''' <summary>
    ''' Losing focus resets the mode to None, which stops any pan tool, hides the report toolbar and
    ''' fills the direction text with the application name and version.
    ''' </summary>
    Private Sub Form_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.LostFocus
        VisualReportMode = visualreportModeEnum.visualreportModeNone
        FORMMDI.tsb_Visual_Report.Visible = False
        LBL_Directions.Text = "In Contoso " & GetAppNameFromNumber(GetAppNumber("")) & Str(GetAppVersion("")) & _
                   ", Visual Report is now incorporated into the Workspace through the Workspace Layers feature set."
        ' Only for these two application numbers does the link label get the longer text;
        ' LinkArea(139, 4) makes the four characters starting at offset 139 the clickable part.
        If GetAppNumber("") = appNumbers.appNumberImpulse Or GetAppNumber("") = appNumbers.appNumberXStream Then
            LinkLBL_ViewBaseLayer.Text = "Output Parameters, Color Maps, Animations, and other Visual Report features can now be viewed directly on the Workspace with Layers. Click here to view Layer Settings for the All Objects Layer."
            LinkLBL_ViewBaseLayer.LinkArea = New LinkArea(139, 4)
        End If
        ' The link to converted layers is shown only once that layer has been created; nothing
        ' here hides it again.
        If ConvertedVRParamLayerCreated Then
            LinkLBL_VRLayers.Visible = True
        End If
    End Sub

    Private Sub Form_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves only the control's position: the drop point minus the grip offset is converted from
    ''' twips to pixels, and BoundsSpecified X Or Y makes SetBounds ignore the zero width and
    ''' height.
    ''' </summary>
    Private Sub vw_DragDrop(ByRef Source As System.Windows.Forms.Control, ByRef X As Single, ByRef Y As Single)
        Source.SetBounds(ConvertTwipsToPixelsX(X - DragX), ConvertTwipsToPixelsY(Y - DragY), 0, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y)
    End Sub

    ''' <summary>
    ''' Chooses the next mode from a left press. A pending Escape first drops to mode None. In
    ''' annotate mode the press just sets the anchor. In mode None, a hit on an annotation selects
    ''' it and moves to group drag, while a miss returns with the mode left at None. The mode held
    ''' in TempState is applied at the end.
    ''' </summary>
    Private Sub vw_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        Dim I As Integer
        Dim X, Y As Single
        Dim J As Integer
        Dim TempState As visualReportModeEnum
        ' The pixel position is converted into the user coordinate space that AnnotationMgr hit
        ' tests use, so the anchors and the hit test share one scale.
        X = ConvertFromPixelsUserX(eventArgs.X, 0, 6345, 423)
        Y = ConvertFromPixelsUserY(eventArgs.Y, 0, 3435, 229)
        TempState = VisualReportMode
        FirstGraphic = False
        If EscapeKeyPressed = True Then
            EscapeKeyPressed = False
            VisualReportMode = visualreportModeEnum.visualreportModeNone
            TempState = visualreportModeEnum.visualreportModeNone
        End If
        If eventArgs.Button = Windows.Forms.MouseButtons.Left Then
            ' Annotation handles are hidden before any branch runs, using the same value 2 passed
            ' to the other AnnotationMgr calls here.
            AnnotationMgr.HideHandles(2)
            Select Case VisualReportMode
                Case visualreportModeEnum.visualreportModeAnnotate
                    TempState = visualreportModeEnum.visualreportModeAnnotate
                    AnchorX = X
                    AnchorY = Y
                Case visualreportModeEnum.visualreportModeNone
                    AnchorX = X
                    AnchorY = Y
                    ' FindAnnotationClick returns zero when no annotation lies under the point.
                    AnnotationObject = AnnotationMgr.FindAnnotationClick(2, X, Y)
                    If AnnotationObject <> 0 Then
                        VisualReportMode = visualreportModeEnum.visualreportModeAnnotate
                        AnnotationMgr(AnnotationObject).LineClicked = True
                    Else
                        TempState = CType(7, visualReportModeEnum)
                    End If
                    If AnnotationObject <> 0 Then
                        TempState = visualreportModeEnum.visualreportModeGroupDrag
                        With AnnotationMgr(AnnotationObject)
                            ' Only an annotation that is not yet selected is passed to
                            ' SelectAnnotation, so clicking one that is already selected leaves
                            ' the selection as it is.
                            If .Selected = False Then
                                AnnotationMgr.SelectAnnotation(2, AnnotationObject)
                            End If
                        End With
                        FirstGraphic = True
                        AnnotationMgr(AnnotationObject).LineClicked = True
                    Else
                        ' A miss leaves the mode at None and returns before the final assignment,
                        ' so TempState is not applied.
                        VisualReportMode = visualreportModeEnum.visualreportModeNone
                        Exit Sub
                    End If
            End Select
        End If
        VisualReportMode = TempState
    End Sub

    Private Sub VSDraw1_DragDrop(ByRef Index As Integer, ByRef Source As System.Windows.Forms.Control, ByRef X As Single, ByRef Y As Single)
    End Sub

    Friend Function getAnnotationIndex() As Integer
        Return AnnotationObject
    End Function

    ''' <summary>
    ''' Moves the current annotation by the distance from the press anchor to the drop point; for
    ''' example an anchor of (100, 50) and a drop at (130, 40) move it by (30, -10).
    ''' </summary>
    Private Sub AnnotationDragDrop(ByRef Shift As Integer, ByRef X As Single, ByRef Y As Single)
        Dim DX As Single
        Dim DY As Single
        If EXE_Mode Then On Error Resume Next
        DX = X - AnchorX
        DY = Y - AnchorY
        ' With no movement the method returns before resetting the mode, so the mode chosen at the
        ' press stays in place.
        If DX = 0 And DY = 0 Then Exit Sub
        If AnnotationObject > 0 Then
            AnnotationMgr.MoveAnnotation(AnnotationObject, DX, DY)
        End If
        VisualReportMode = visualreportModeEnum.visualreportModeNone
    End Sub

    ''' <summary>
    ''' Turns the slider position into a solver step and time, redraws the diagram unless
    ''' SetupSlider is running, and updates the time label, showing a wait cursor during the work.
    ''' </summary>
    Private Sub SLD_TimeStep_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SLD_TimeStep.ValueChanged
        If EXE_Mode Then On Error Resume Next
        Dim Currentcurs As System.Windows.Forms.Cursor
        Currentcurs = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        With SLD_TimeStep
            ' The slider counts saved steps, so the position is scaled by Frequency; with
            ' Frequency 2 and position 25, CurrentStep is 50 and CurrentTime is 50 times TimeStep
            ' plus StartTime.
            CurrentStep = .Value * TransientControl.Frequency
            CurrentTime = (CurrentStep * TransientControl.TimeStep) + TransientControl.StartTime
        End With
        If SliderSetupActive = False Then
            ' In VB True is -1, so negating the comparison gives 1 or 0; the test passes when the
            ' current image's color map value is above zero and bit 3 of the color map options is
            ' set, and then the full report is redrawn instead of only the value text.
            If ((-(VisualOutput.VRColorMaps(VisualOutput.CurrentVRImage) > 0)) And (GetBit(3, VisualOutput.VRColorMapOptions) <> 0)) Then
                DisplayVisualReport(False, CurrentStep, True)
            Else
                PlaceVRParameterValueTextOnDiagram(False, CurrentStep, True)
            End If
        End If
        ' The label is refreshed directly because a value change made from code does not raise
        ' Scroll.
        SLD_TimeStep_Scroll(SLD_TimeStep, New System.EventArgs())
        System.Windows.Forms.Cursor.Current = Currentcurs
    End Sub

    ''' <summary>
    ''' Updates only the time label from the slider position, using the same step scaling as the
    ''' value-change handler, without redrawing the diagram.
    ''' </summary>
    Friend Sub SLD_TimeStep_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SLD_TimeStep.Scroll
        Dim TempString As String
        Dim TempTime As String
        Dim TempStep As Integer
        If EXE_Mode Then On Error Resume Next
        With SLD_TimeStep
            TempStep = .Value * TransientControl.Frequency
        End With
        TempString = ""
        TempTime = FORMOutput.CurrentTimeText(TempStep, True)
        TempString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "", "", "") & ": " & TempTime
        LBL_TimeStep.Text = TempString
    End Sub

    ''' <summary>
    ''' Sizes the slider to the transient run and places it at the given step, or at CurrentStep
    ''' when the argument is left at -1. SliderSetupActive stays True throughout so that the value
    ''' change raised here does not redraw the diagram.
    ''' </summary>
    Friend Sub SetupSlider(Optional ByRef TimeStep As Integer = -1)
        Dim i, TimeSlice As Integer
        Dim MaxSliderPositions As Integer
        Dim MaxSteps As Integer
        SliderSetupActive = True 'disable slider scroll updates of diagram
        MaxSliderPositions = 50
        If TimeStep = -1 Then TimeStep = CurrentStep 'use pipe to set time step
        With SLD_TimeStep
            i = 0
            ' Finds the smallest spacing that keeps the number of ticks at or below 50; for 1000
            ' total steps with Frequency 2 there are 500 positions, and spacing 10 is the first to
            ' give 50 or fewer.
            Do
                i = i + 1
            Loop While (TransientControl.TotalTimeSteps / TransientControl.Frequency / i) > MaxSliderPositions
            .TickFrequency = i
            .LargeChange = i
            .SmallChange = i
            .Minimum = 0
            MaxSteps = NearLong(TransientControl.TotalTimeSteps / TransientControl.Frequency, False)
            ' With no saved steps the maximum is kept at 1, so the range never collapses to zero
            ' width.
            If MaxSteps > 0 Then
                .Maximum = MaxSteps
            Else
                .Maximum = 1
            End If
            ' Integer division maps a solver step to a slider position; step 51 with Frequency 2
            ' lands on position 25.
            .Value = TimeStep \ TransientControl.Frequency
        End With
        SLD_TimeStep_Scroll(SLD_TimeStep, New System.EventArgs())
        SliderSetupActive = False
    End Sub

    ''' <summary>
    ''' Draws black lines along the left, right and bottom edges of the form; the top edge has no
    ''' line.
    ''' </summary>
    Private Sub VisualForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.DrawLine(System.Drawing.Pens.Black, 0, 0, 0, Me.Height)
        e.Graphics.DrawLine(System.Drawing.Pens.Black, Me.Width - 1, 0, Me.Width - 1, Me.Height)
        e.Graphics.DrawLine(System.Drawing.Pens.Black, 0, Me.Height - 1, Me.Width, Me.Height - 1)
    End Sub

    ''' <summary>
    ''' Copies each label's current position back to its owner. A negative Tag selects PipeObj and a
    ''' zero or positive Tag selects JctObj, both indexed by the absolute value, so Tag "-3" updates
    ''' pipe 3; labels with a non-numeric Tag are skipped.
    ''' </summary>
    Friend Sub UpdateLabelLocations()
        For Each obj In LBL_ObjText
            If Not IsNumeric(obj.Tag) Then
            ElseIf CInt(obj.Tag) < 0 Then
                PipeObj(Math.Abs(CInt(obj.Tag))).VRLabelX = obj.Left
                PipeObj(Math.Abs(CInt(obj.Tag))).VRLabelY = obj.Top
            Else
                JctObj(Math.Abs(CInt(obj.Tag))).VRLabelX = obj.Left
                JctObj(Math.Abs(CInt(obj.Tag))).VRLabelY = obj.Top
            End If
        Next
    End Sub


    ''' <summary>
    ''' After a drop the selection is cleared and the title and legend positions are saved.
    ''' </summary>
    Private Sub vw_DragDrop1(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DiagramVR.DragDrop
        DiagramVR.Selection.Clear()
        StoreTextLocations()
    End Sub

    Private Sub vw_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DiagramVR.DragOver
    End Sub

    ''' <summary>
    ''' Ends a diagram mouse action. A middle release restores the default tool after a wheel-button
    ''' pan. A left release opens the annotation dialog in annotate mode and re-enables selection.
    ''' For a single selected annotation or annotation line, the diagram copy's geometry is written
    ''' back to the stored annotation. The mode is then reset unless panning, and positions are
    ''' saved.
    ''' </summary>
    Private Sub vw_MouseUp1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramVR.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Middle Then 'reset after the pan, the middle button is the mouse wheel being pushed and released
            Me.DiagramVR.Tool = DiagramVR.DefaultTool
            Exit Sub
        End If
        Try
            ' Junction highlights are cleared on every release, and any error while clearing them
            ' is discarded.
            For Each junc In TempJunctions
                junc.AFTPaintSelected = False
            Next
        Catch ex As Exception
        End Try

        SetCursor()
        If e.Button = Windows.Forms.MouseButtons.Left Then

            Select Case mvarVisualReportMode
                Case visualreportModeEnum.visualreportModeAnnotate
                    Dim AFTannotate As New Annotation_Form
                    With AFTannotate
                        .ParentFormType = 2
                        ' The annotation drawn during the drag is removed from the diagram
                        ' document and handed to Annotation_Form; ParentFormType 2 is the same
                        ' value passed to AnnotationMgr calls in vw_MouseDown.
                        DiagramVR.Document.Remove(GoCurrentAnnotation)
                        .ShowAnnotation(DiagramVR, GoCurrentAnnotation)
                        .ShowDialog()
                    End With
                    AFTannotate.Dispose()
                    ' Z-orders are recomputed after the dialog closes, so stacking reflects
                    ' whatever the dialog added or changed.
                    ComponentData.AnnotationMgr.SetZorders()
                Case visualreportModeEnum.visualreportModeNone
                    Dim itRef As GoCollectionEnumerator = Me.DiagramVR.Selection.GetEnumerator()
                Case visualreportModeEnum.visualreportModePan
            End Select
            ' Selection was switched off when the annotate drag began in DiagramVR_MouseDown and
            ' is switched back on here after any left release.
            DiagramVR.AllowSelect = True
        Else
        End If

        If DiagramVR.Selection.Count = 1 Then
            If TypeOf DiagramVR.Selection.First Is AFTDiagramAnnotation Then
                Dim tempGoAnnotation As AFTDiagramAnnotation = CType(DiagramVR.Selection.First, AFTDiagramAnnotation)
                AnnotationObject = ComponentData.AnnotationMgr.GetAnnotationIndex(tempGoAnnotation)
                If tempGoAnnotation.AFTAnnotation Is Nothing Then
                Else
                    ' Position, size, the two line end points and lockedalign are copied from the
                    ' diagram copy to the annotation's own GoAnnotation, so the stored annotation
                    ' matches what the user moved or resized.
                    tempGoAnnotation.AFTAnnotation.GoAnnotation.Location = tempGoAnnotation.Location
                    CType(tempGoAnnotation.AFTAnnotation.GoAnnotation, GoObject).Size = CType(tempGoAnnotation, GoObject).Size
                    CType(tempGoAnnotation.AFTAnnotation.GoAnnotation.Line, GoObject).Size = CType(tempGoAnnotation.Line, GoObject).Size
                    tempGoAnnotation.AFTAnnotation.GoAnnotation.Line.SetPoints({CType(tempGoAnnotation.Line, GoStroke).GetPoint(0), CType(tempGoAnnotation.Line, GoStroke).GetPoint(1)})
                    tempGoAnnotation.AFTAnnotation.GoAnnotation.Line.lockedalign = tempGoAnnotation.Line.lockedalign
                End If
            End If
            If TypeOf DiagramVR.Selection.First Is AFTDiagramAnnotationLine Then
                ' A selected leader line is resolved to its parent annotation and synced the same
                ' way, except that the line's own size is not copied.
                Dim tempGoAnnotation As AFTDiagramAnnotation = CType(DiagramVR.Selection.First, AFTDiagramAnnotationLine).parentAnnotation
                AnnotationObject = ComponentData.AnnotationMgr.GetAnnotationIndex(tempGoAnnotation)
                If tempGoAnnotation.AFTAnnotation Is Nothing Then
                Else
                    tempGoAnnotation.AFTAnnotation.GoAnnotation.Location = tempGoAnnotation.Location
                    CType(tempGoAnnotation.AFTAnnotation.GoAnnotation, GoObject).Size = CType(tempGoAnnotation, GoObject).Size
                    tempGoAnnotation.AFTAnnotation.GoAnnotation.Line.SetPoints({CType(tempGoAnnotation.Line, GoStroke).GetPoint(0), CType(tempGoAnnotation.Line, GoStroke).GetPoint(1)})
                    tempGoAnnotation.AFTAnnotation.GoAnnotation.Line.lockedalign = tempGoAnnotation.Line.lockedalign
                End If
            End If
        Else
            ' Any selection other than exactly one object is cleared.
            DiagramVR.Selection.Clear()
        End If
        ChangeMenus(5)
        ' Pan mode survives the release so that panning can continue over several drags; every
        ' other mode returns to None.
        If VisualReportMode <> visualreportModeEnum.visualreportModePan Then VisualReportMode = visualreportModeEnum.visualreportModeNone
        DiagramVR.Invalidate()
        ' A pipe or junction picked on the press never stays selected after the release.
        If SelectedGoObject Is Nothing Then
        Else
            Select Case True
                Case TypeOf SelectedGoObject Is RENVEVIADiagramJunction, TypeOf SelectedGoObject Is AFTDiagramPipe
                    DiagramVR.Selection.Clear()
            End Select
        End If
        UpdateLabelLocations()
        StoreTextLocations()
    End Sub

    ''' <summary>
    ''' Only text, annotations, annotation lines and the legend may stay selected; any other object
    ''' is removed from the selection as soon as it gains it.
    ''' </summary>
    Private Sub vw_ObjectGotSelection(ByVal sender As Object, ByVal e As Northwoods.Go.GoSelectionEventArgs) Handles DiagramVR.ObjectGotSelection
        If TypeOf e.GoObject Is Northwoods.Go.GoText Or TypeOf e.GoObject Is AFTDiagramAnnotation Or TypeOf e.GoObject Is AFTDiagramAnnotationLine Or TypeOf e.GoObject Is GoAFTLegend Then
        Else
            DiagramVR.Selection.Remove(e.GoObject)
        End If
        StoreTextLocations()
    End Sub
    ''' <summary>
    ''' Document point of the last diagram press; DiagramVR_MouseMove compares against it to tell
    ''' the drag direction.
    ''' </summary>
    Private StartPoint As PointF
    ''' <summary>
    ''' Annotation being drawn by the current annotate drag, created on the press and handed to the
    ''' dialog on release; Nothing outside such a drag.
    ''' </summary>
    Private GoCurrentAnnotation As AFTDiagramAnnotation
    ''' <summary>
    ''' Starts a diagram mouse action. A middle press with the wheel enabled installs a pan tool. A
    ''' left press in annotate mode starts a new annotation at the pointer. In mode None the left
    ''' press picks the object under the pointer and remembers it for the release.
    ''' </summary>
    Private Sub DiagramVR_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramVR.MouseDown
        Dim tempObj As GoObject
        Dim tempGoObject As GoObject
        StartPoint = DiagramVR.LastInput.DocPoint
        GoCurrentAnnotation = Nothing
        SelectedGoObject = Nothing
        If e.Button = Windows.Forms.MouseButtons.Middle And DisableMouseWheel = False Then
            DiagramVR.Tool = New AFTPan(DiagramVR)
            Exit Sub
        End If
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Select Case mvarVisualReportMode
                Case visualreportModeEnum.visualreportModeAnnotate
                    ' Selection is turned off so that the drag resizes the new annotation instead
                    ' of drawing a selection box.
                    DiagramVR.AllowSelect = False
                    GoCurrentAnnotation = New AFTDiagramAnnotation()
                    GoCurrentAnnotation.Position = DiagramVR.LastInput.DocPoint
                    ' The annotation starts at 1 by 1 at the pointer; DiagramVR_MouseMove then
                    ' grows it as the pointer moves.
                    GoCurrentAnnotation.Size = New SizeF(1, 1)
                    DiagramVR.Document.Add(GoCurrentAnnotation)
                    ' The new annotation is moved into the document's links layer.
                    DiagramVR.Document.LinksLayer.MoveAfter(Nothing, GoCurrentAnnotation)
                Case visualreportModeEnum.visualreportModeNone
                    tempObj = DiagramVR.PickObject(True, True, DiagramVR.LastInput.DocPoint, False)
                    DiagramVR.Selection.Clear()
                    If tempObj Is Nothing Then
                    Else
                        Select Case True
                            ' Labels and pipe links are resolved to their parent object; a label
                            ' is also put into the selection, with any error from doing so
                            ' discarded.
                            Case TypeOf tempObj Is AFTDiagramLabel, TypeOf tempObj Is AFTDiagramPipeRealLink
                                tempGoObject = tempObj.Parent
                                If TypeOf tempObj Is AFTDiagramLabel Then
                                    Try
                                        DiagramVR.Selection.Add(tempObj)
                                        tempObj.DoMove(DiagramVR, tempObj.Location, tempObj.Location)
                                    Catch ex As Exception
                                    End Try
                                End If
                            Case Else
                                If TypeOf tempObj Is AFTDiagramImage Or TypeOf tempObj Is AFTDiagramAnnotation Or TypeOf tempObj Is AFTDiagramPipe Then
                                    tempGoObject = tempObj
                                ElseIf TypeOf tempObj Is AFTDiagramAnnotationLine Then
                                    tempGoObject = tempObj
                                ElseIf TypeOf tempObj Is RENVEVIADiagramJunction Then
                                    ' A junction is remembered through its image, not the junction
                                    ' node itself.
                                    tempGoObject = CType(tempObj, RENVEVIADiagramJunction).Image
                                Else
                                    tempObj.InvalidateViews()
                                End If
                        End Select
                        If tempGoObject Is Nothing Then
                        Else
                            SelectedGoObject = tempGoObject
                        End If
                    End If
            End Select
        End If
        StoreTextLocations()
    End Sub
    ''' <summary>
    ''' When False, moving the zoom track bar updates only its step size and does not zoom the
    ''' diagram, so code can set the track value without a second zoom.
    ''' </summary>
    Friend Property tb_ZoomGlobalTrackEnable As Boolean = True
    Private Sub tb_ZoomGlobalTrack_ValueChanged1(sender As Object, e As EventArgs) Handles tb_ZoomGlobalTrack.EditValueChanged
        If tb_ZoomGlobalTrackEnable = True Then
            FORMMenus.DoZoom(tb_ZoomGlobalTrack.EditValue.ToString, DiagramVR)
        End If
        ' Above 20 the track bar steps by 10; at 20 or below it steps by 1.
        If tb_ZoomGlobalTrack.EditValue > 20 Then
            RepositoryItemZoomTrackBar1.SmallChange = 10
        ElseIf tb_ZoomGlobalTrack.EditValue <= 20 And tb_ZoomGlobalTrack.EditValue >= 10 Then
            RepositoryItemZoomTrackBar1.SmallChange = 1
        ElseIf tb_ZoomGlobalTrack.EditValue < 10 Then
            RepositoryItemZoomTrackBar1.SmallChange = 1
        End If
    End Sub

    ''' <summary>
    ''' Rounds the track value down to a multiple of the current step; with step 10 a value of 57
    ''' becomes 50.
    ''' </summary>
    Private Sub RepositoryItemZoomTrackBar1_ButtonPressed(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemZoomTrackBar1.ButtonPressed
        tb_ZoomGlobalTrack.EditValue = tb_ZoomGlobalTrack.EditValue - (tb_ZoomGlobalTrack.EditValue Mod RepositoryItemZoomTrackBar1.SmallChange)
    End Sub

    Private Sub tb_Zoom100_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_Zoom100.ItemClick
        FORMMenus.DoZoom("100", DiagramVR)
    End Sub

    Private Sub tb_ZoomFit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_ZoomFit.ItemClick
        FORMMenus.DoZoom("Fit", DiagramVR)
    End Sub


    Private Sub DiagramVR_MouseHover(sender As Object, e As EventArgs) Handles DiagramVR.MouseHover
        SetCursor()
    End Sub
    ''' <summary>
    ''' Only annotate mode sets a cursor here, a cross; other modes leave the current cursor as it
    ''' is.
    ''' </summary>
    Public Sub SetCursor()
        If mvarVisualReportMode = visualreportModeEnum.visualreportModeAnnotate Then
            DiagramVR.Cursor = Cursors.Cross
        End If
    End Sub
    ''' <summary>
    ''' Leaving the diagram hides a visible magnifier, but its MagnifierVisible setting is left on,
    ''' so it reappears on the next move.
    ''' </summary>
    Private Sub DiagramVR_MouseLeave(sender As Object, e As EventArgs) Handles DiagramVR.MouseLeave
        SetCursor()
        If FormMagnifierVR Is Nothing Then Exit Sub
        If FormMagnifierVR.Visible = True Then
            FormMagnifierVR.MagnifierHide()
        End If
    End Sub
    Private Sub DiagramVR_MouseEnter(sender As Object, e As EventArgs) Handles DiagramVR.MouseEnter
        SetCursor()
    End Sub
    ''' <summary>
    ''' During a left drag, picks the rubber-band selection style from the drag direction and, in
    ''' annotate mode, resizes the new annotation to the pointer. The magnifier then follows the
    ''' pointer when it is switched on. Middle-button moves return early so a wheel-button pan is
    ''' not disturbed.
    ''' </summary>
    Private Sub DiagramVR_MouseMove(sender As Object, e As MouseEventArgs) Handles DiagramVR.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Middle Then Exit Sub
        SetCursor()
        Dim dp As PointF = DiagramVR.LastInput.DocPoint
        ' CInt rounds the document point to whole units, so the annotation grows in whole-unit
        ' steps.
        Dim maxX As Integer = CInt(dp.X)
        Dim maxY As Integer = CInt(dp.Y)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Dragging right of the press point and dragging left of it choose different rectangle
            ' styles.
            If StartPoint.X < dp.X Then
                DiagramVR.SelectInRectangleStyle = CType(257, GoPickInRectangleStyle)
            Else
                DiagramVR.SelectInRectangleStyle = CType(258, GoPickInRectangleStyle)
            End If
            Select Case mvarVisualReportMode
                Case visualreportModeEnum.visualreportModeAnnotate
                    ' Size is the pointer minus the annotation's top-left corner; with Left 100,
                    ' Top 50 and the pointer at (180, 90) the annotation becomes 80 by 40.
                    GoCurrentAnnotation.Size = New SizeF(maxX - GoCurrentAnnotation.Left, maxY - GoCurrentAnnotation.Top)
                    FORMMDI.displayStatus(dp.ToString & " " & GoCurrentAnnotation.Location.ToString & " " & GoCurrentAnnotation.Size.ToString & " " & Now)
                Case visualreportModeEnum.visualreportModeNone
                Case visualreportModeEnum.visualreportModePan

            End Select
        End If
        StoreTextLocations()
        If FormMagnifierVR Is Nothing Then Exit Sub
        If FormMagnifierVR.MagnifierVisible = True Then
            FormMagnifierVR.MagnifierShow(DiagramVR, dp, e.Location)
        End If
    End Sub

    Private Sub DiagramVR_ObjectDoubleClicked(sender As Object, e As GoObjectEventArgs) Handles DiagramVR.ObjectDoubleClicked
        Dim tempGoAnnotation As AFTDiagramAnnotation
        Select Case True
            Case TypeOf e.GoObject.ParentNode Is RENVEVIADiagramJunction, TypeOf e.GoObject.ParentNode Is AFTDiagramLabel
                If TypeOf e.GoObject.ParentNode Is AFTDiagramLabel Then
                Else
                End If
            Case TypeOf e.GoObject.ParentNode Is AFTDiagramImage
            Case TypeOf e.GoObject.ParentNode Is AFTDiagramPipe
            Case TypeOf e.GoObject.ParentNode Is AFTDiagramAnnotation
                tempGoAnnotation = e.GoObject.ParentNode
            Case Else
        End Select
        If tempGoAnnotation Is Nothing Then
        ElseIf tempGoAnnotation.AFTAnnotation Is Nothing Then
        End If
        StoreTextLocations()
    End Sub

    ''' <summary>
    ''' Setting Value raises ValueChanged, which recomputes the step and time and redraws, so each
    ''' of these buttons needs no redraw of its own.
    ''' </summary>
    Private Sub BTN_TimeStep_ToBeginning_Click(sender As Object, e As EventArgs) Handles BTN_TimeStep_ToBeginning.Click
        With SLD_TimeStep
            .Value = .Minimum
        End With
    End Sub

    Private Sub BTN_TimeStep_BackOne_Click(sender As Object, e As EventArgs) Handles BTN_TimeStep_BackOne.Click
        With SLD_TimeStep
            ' The bounds checks stop stepping below Minimum or above Maximum.
            If .Value > .Minimum Then .Value = .Value - 1
        End With
    End Sub

    Private Sub BTN_TimeStep_ForwardOne_Click(sender As Object, e As EventArgs) Handles BTN_TimeStep_ForwardOne.Click
        With SLD_TimeStep
            If .Value < .Maximum Then .Value = .Value + 1
        End With
    End Sub

    Private Sub BTN_TimeStep_ToEnd_Click(sender As Object, e As EventArgs) Handles BTN_TimeStep_ToEnd.Click
        With SLD_TimeStep
            .Value = .Maximum
        End With
    End Sub
    ''' <summary>
    ''' Saves the title and legend positions into VisualOutput; it runs after most mouse events so
    ''' the saved layout follows every move.
    ''' </summary>
    Private Sub StoreTextLocations()
        With VisualOutput
            .VRTitleX = LBL_Title.Left
            .VRTitleY = LBL_Title.Top
            .VRLegendX = PIC_Legend.Left
            .VRLegendY = PIC_Legend.Top
        End With
    End Sub

    ''' <summary>
    ''' Zooms around the pointer while no button is held, unless the wheel is disabled.
    ''' </summary>
    Private Sub DiagramVR_MouseWheel(sender As Object, e As MouseEventArgs) Handles DiagramVR.MouseWheel
        If DisableMouseWheel = True Then Exit Sub
        If e.Button = Windows.Forms.MouseButtons.None Then
            Dim vi As Northwoods.Go.GoInputEventArgs = DiagramVR.LastInput
            Dim p As PointF = DiagramVR.DocPosition
            Dim scale As Single = DiagramVR.DocScale

            ' Each wheel notch of 120 scales by 1 + 120/2400 = 1.05, and a notch of -120 scales by
            ' 0.95.
            scale = scale * (1.0F + (vi.Delta / 2400.0F))
            ' The scale is capped at 2 and kept above zero.
            If scale > 2 Then scale = 2
            If scale < 0.00000001 Then scale = 0.00000001
            DiagramVR.DocScale = scale

            Dim p2 As PointF = DiagramVR.ConvertViewToDoc(vi.ViewPoint)

            ' The view point under the pointer is converted to a document point at the new scale,
            ' and the view is shifted by the difference; if the pointer was over (200, 100) and
            ' now maps to (190, 95), the position moves by (10, 5), so the same document point
            ' stays under the pointer.
            DiagramVR.DocPosition = New PointF(p.X + vi.DocPoint.X - p2.X, p.Y + vi.DocPoint.Y - p2.Y)
        End If
    End Sub
    ''' <summary>
    ''' Marks every key press as handled unless a DevExpress masked text box has focus, so typed
    ''' characters reach only such editors.
    ''' </summary>
    Private Sub VisualForm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If TypeOf Me.ActiveControl Is DevExpress.XtraEditors.TextBoxMaskBox Then
        Else
            e.Handled = True
        End If
    End Sub
    Friend Sub EnablePipeAnimation()
    End Sub

    Friend Sub DisablePipeAnimation()
    End Sub
    ''' <summary>
    ''' Returns through FactorY and OffsetY the conversion from the base unit named in each branch
    ''' (psia, feet, lbm/s, lbm, ft3/s, ft3, ft/s and so on) to ConverToUnits. Parameters with no
    ''' matching case leave FactorY as the caller passed it.
    ''' </summary>
    Friend Sub SetUnitConversionFactors(ByVal OutputParameter As transFilePipeEnum, ByVal ConverToUnits As String, ByRef FactorY As Single, ByRef OffsetY As Single)
        Dim TempUnits As String
        Dim Offset As Single
        ' OffsetY is reset first because only the gauge pressure and temperature branches set an
        ' offset.
        OffsetY = 0
        Select Case OutputParameter
            Case transFilePipeEnum.transFilePipePressureStag, transFilePipeEnum.transFilePipePressureStatic
                ' Absolute pressure units need only a factor from psia.
                If IsPressAbsolute(ConverToUnits) Then
                    FactorY = ConvertPressure(1, "psia", ConverToUnits, -1)
                Else
                    ' For gauge units CnvToAbsPress returns an offset and the matching absolute
                    ' units; the factor is taken from psia to those units and the offset becomes 1
                    ' minus that value.
                    CnvToAbsPress(1, ConverToUnits, Offset, TempUnits)
                    FactorY = ConvertPressure(1, "psia", TempUnits, -1)
                    OffsetY = 1 - Offset
                End If
            Case transFilePipeEnum.transFilePipeEGL, transFilePipeEnum.transFilePipeHGL, _
                 transFilePipeEnum.transFilePipeElevation, transFilePipeEnum.transFilePipeLiquidHeight, _
                 transFilePipeEnum.transFilePipeLiquidElevation
                FactorY = Convert_From_Feet(ConverToUnits)
            Case transFilePipeEnum.transFilePipeMassFlow, transFilePipeEnum.transFilePipeMassFlowUp, _
                 transFilePipeEnum.transFilePipeMassFlowDown
                FactorY = Convert_from_lbm_s(ConverToUnits, -1, -1, -1)
            Case transFilePipeEnum.transFilePipeMassFlowIntegrated, transFilePipeEnum.transFilePipeMassFlowUpIntegrated, _
                 transFilePipeEnum.transFilePipeMassFlowDownIntegrated
                FactorY = Convert_From_lbm(ConverToUnits)
            Case transFilePipeEnum.transFilePipeVolFlow, transFilePipeEnum.transFilePipeVolFlowUp, _
                 transFilePipeEnum.transFilePipeVolFlowDown
                FactorY = Convert_From_CFS(ConverToUnits)
            Case transFilePipeEnum.transFilePipeVolFlowIntegrated, transFilePipeEnum.transFilePipeVolFlowUpIntegrated, _
                 transFilePipeEnum.transFilePipeVolFlowDownIntegrated
                FactorY = Convert_From_Feet_Cubed(ConverToUnits)
            Case transFilePipeEnum.transFilePipeVelocity, transFilePipeEnum.transFilePipeVelocityUp, _
                 transFilePipeEnum.transFilePipeVelocityDown
                FactorY = Convert_From_FPS(ConverToUnits)
            Case transFilePipeEnum.transFilePipeVaporVolume
                FactorY = Convert_From_Feet_Cubed(ConverToUnits)
            Case transFilePipeEnum.transFilePctLiquidFull
                FactorY = Convert_From_decimal(ConverToUnits)
            Case transFilePipeEnum.transFileLiquidStation
                ' These parameters are left unscaled with a factor of 1.
                FactorY = 1
            Case transFilePipeEnum.transFilePipeVmVsm
                FactorY = 1
            Case transFilePipeEnum.transFilePipeIm
                FactorY = Convert_From_FtPerFt(ConverToUnits)
            Case transFilePipeEnum.transFilePipeFFactor
                FactorY = 1
            Case transFilePipeEnum.transFilePipeTemperature, transFilePipeEnum.transFilePipeTemperatureStag, _
                 transFilePipeEnum.transFilePipeTemperatureSaturation, transFilePipeEnum.transFilePipeTemperatureInnerSurface,
                 transFilePipeEnum.transFilePipeTemperatureOuterSurface
                ' Temperature scales need both a factor and an offset, so both come from
                ' GetTemperatureConversionConstants.
                Call GetTemperatureConversionConstants(ConverToUnits, FactorY, OffsetY)
            Case transFilePipeEnum.transFilePipeTemperatureSuperheat
                FactorY = Convert_From_DeltaRankine(ConverToUnits)
            Case transFilePipeEnum.transFilePipeDynamicViscosity
                FactorY = Convert_From_lbm_p_sec_ft(ConverToUnits)
        End Select
    End Sub

    Private Sub AftLabelPoweredBy1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles AftLabelPoweredBy1.ItemClick
        System.Diagnostics.Process.Start("https://products.example/PSIM")
    End Sub

    Private Sub BTN_AlertText_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTN_AlertText.ItemClick
        FORMMDI.BTN_AlertText_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Toggles the magnifier and swaps the toolbar icon to match. Hiding also hides its form, while
    ''' showing only sets the flag and TopMost; DiagramVR_MouseMove displays it on the next move.
    ''' FormMagnifierVR must exist before this is called.
    ''' </summary>
    Friend Sub MagnifierShowOrHide()
        If FormMagnifierVR.MagnifierVisible = True Then
            FormMagnifierVR.MagnifierVisible = False
            FormMagnifierVR.Hide()
            FORMMDI.tsbMagnifierVR.ImageOptions.Image = My.Resources.AFT16_Fisheye
        Else
            FormMagnifierVR.MagnifierVisible = True
            FormMagnifierVR.TopMost = True
            FORMMDI.tsbMagnifierVR.ImageOptions.Image = My.Resources.AFT16_FisheyeChecked
        End If
    End Sub
    ''' <summary>
    ''' Clears all three zoom checks, then checks the one matching the level and applies it to the
    ''' magnifier; a level outside the three cases leaves every check cleared and the magnifier
    ''' unchanged.
    ''' </summary>
    Friend Sub MagnifierZoom(ZoomLevel As RENVEVIAView_Magnifier_Form.MagnifierZoomEnum)
        Dim TempItem As DevExpress.XtraBars.BarButtonItem
        FORMMDI.tb_Workspace_Magnifier_ZoomSize100.Checked = False
        FORMMDI.tb_Workspace_Magnifier_ZoomSize200.Checked = False
        FORMMDI.tb_Workspace_Magnifier_ZoomSize50.Checked = False

        Select Case ZoomLevel
            Case RENVEVIAView_Magnifier_Form.MagnifierZoomEnum.Zoom100
                FormMagnifierVR.MagnifierZoom = RENVEVIAView_Magnifier_Form.MagnifierZoomEnum.Zoom100
                FORMMDI.tb_Workspace_Magnifier_ZoomSize100.Checked = True
            Case RENVEVIAView_Magnifier_Form.MagnifierZoomEnum.Zoom200
                FormMagnifierVR.MagnifierZoom = RENVEVIAView_Magnifier_Form.MagnifierZoomEnum.Zoom200
                FORMMDI.tb_Workspace_Magnifier_ZoomSize200.Checked = True
            Case RENVEVIAView_Magnifier_Form.MagnifierZoomEnum.Zoom50
                FormMagnifierVR.MagnifierZoom = RENVEVIAView_Magnifier_Form.MagnifierZoomEnum.Zoom50
                FORMMDI.tb_Workspace_Magnifier_ZoomSize50.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Brings the layer dock panel and the Layers tab forward before asking WorkspaceLayers to show
    ''' options, so they open where the user can see them.
    ''' </summary>
    Private Sub LinkLBL_ViewBaseLayer_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLBL_ViewBaseLayer.LinkClicked
        FORMMDI.DockLayer.DockManager1.ActivePanel = FORMMDI.DockLayer.DockPanel1
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbLayers
        FORMMDI.WorkspaceLayers.ShowLayerOptionsFromVR(1)
    End Sub

    Private Sub LinkLBL_VRLayers_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLBL_VRLayers.LinkClicked
        FORMMDI.DockLayer.DockManager1.ActivePanel = FORMMDI.DockLayer.DockPanel1
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbLayers
        FORMMDI.WorkspaceLayers.ShowLayerOptionsFromVR(2)
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        AFTHelp(HelpEnum.Layers_VisualReport).OpenHelpFile()
    End Sub

    ''' <summary>
    ''' The preference is written to the INI file before the window is hidden, and the workspace is
    ''' then made the active form.
    ''' </summary>
    Private Sub LinkLBL_HideVisualReport_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLBL_HideVisualReport.LinkClicked
        GeneralPref.ShowVisualReportWindow = False
        Write_INI_GeneralPref()
        FORMMDI.ShowHideVisualReportWindow()
        FORMMDI.SetActiveForm(FORMWorkspace)
    End Sub

    ''' <summary>
    ''' Same pattern as MagnifierZoom: every size check is cleared, then the matching one is checked
    ''' and applied to the magnifier.
    ''' </summary>
    Friend Sub MagnifierSize(ByVal SizeLevel As RENVEVIAView_Magnifier_Form.MagnifierSizeEnum)

        FORMMDI.tb_Workspace_Magnifier_EyeSizeLarge.Checked = False
        FORMMDI.tb_Workspace_Magnifier_EyeSizeMedium.Checked = False
        FORMMDI.tb_Workspace_Magnifier_EyeSizeSmall.Checked = False

        Select Case SizeLevel
            Case RENVEVIAView_Magnifier_Form.MagnifierSizeEnum.Large
                FormMagnifierVR.MagnifierSize = RENVEVIAView_Magnifier_Form.MagnifierSizeEnum.Large
                FORMMDI.tb_Workspace_Magnifier_EyeSizeLarge.Checked = True
            Case RENVEVIAView_Magnifier_Form.MagnifierSizeEnum.Medium
                FormMagnifierVR.MagnifierSize = RENVEVIAView_Magnifier_Form.MagnifierSizeEnum.Medium
                FORMMDI.tb_Workspace_Magnifier_EyeSizeMedium.Checked = True
            Case RENVEVIAView_Magnifier_Form.MagnifierSizeEnum.Small
                FormMagnifierVR.MagnifierSize = RENVEVIAView_Magnifier_Form.MagnifierSizeEnum.Small
                FORMMDI.tb_Workspace_Magnifier_EyeSizeSmall.Checked = True
        End Select
    End Sub

End Class
