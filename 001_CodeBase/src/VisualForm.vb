' Hosts the visual report diagram (DiagramVR) with a time-step slider, zoom controls and
' annotation drawing, and keeps report data in step with what the user moves on screen. In
' annotate mode, a left drag adds a 1x1 annotation on mouse down, resizes it on mouse move, and on
' mouse up hands it to an AnnotationForm dialog. In the none mode, clicks pick labels, pipes,
' junctions or annotations and remember the picked parent in SelectedGoObject. Most mouse handlers
' end by copying title and legend positions into VisualOutput; mouse up also copies label
' positions into pipe and junction records. The slider value times TransientControl.Frequency
' gives the current step, and the report is redrawn unless SetupSlider has raised
' SliderSetupActive.
Imports Northwoods.Go

Partial Friend Class VisualForm
    Inherits System.Windows.Forms.Form

#Region "Form Variables"

    ''' <summary>
    ''' Labels whose Tag is read by UpdateLabelLocations: a negative numeric tag names a pipe index,
    ''' any other numeric tag a junction index.
    ''' </summary>
    Friend LBL_ObjText As New System.Collections.Generic.List(Of AFTDiagramLabel)
    Friend LBL_Title As New GoAFTText
    Friend PIC_Legend As New GoAFTLegend
    Private DragX As Single
    Private DragY As Single
    Public ActiveObject As Integer 'Active Image Control object in a group of image controls
    Private OtherObject As Integer 'Active Image Control object in a group of image controls
    ''' <summary>
    ''' Index into AnnotationMgr of the selected annotation; 0 means none, which is how vw_MouseDown
    ''' reads a FindAnnotationClick miss and why AnnotationDragDrop moves only for values above 0.
    ''' </summary>
    Private AnnotationObject As Integer 'Active Image Control object in a group of image controls
    Public Zoom As Single 'Current zoom of Visual Output Object, orxampl,e .5 = 50%, 1.0 = 100%, etc.
    Public ReadyToUpdate As Boolean 'True when formis ready to zoom, scroll, or call the DrawArea
    Public MarginLeft As Integer 'Printer left margin used when printing visual report
    Public MarginRight As Integer 'Printer right margin used when printing visual report
    Public MarginTop As Integer 'Printer top margin used when printing visual report
    Public MarginBottom As Integer 'Printer bottom margin used when printing visual report
    Public Orientation As Integer 'Printer Orientation
    Public PaperSize As Integer 'Printer Papersize
    Public PaperBin As Integer 'Printer Paperbin
    Public DeviceName As String 'Printer driver device name
    Public AllBW As Integer 'Print all objects in black and white
    Public PrintBWIcons As Integer 'Print all icons used in GoAnalysis diagram in black and white
    Public FitToPage As Integer 'Print Fit Visual Report To One Page
    Public HCenter As Integer 'Center visual report horizontallu on page
    Public VCenter As Integer 'Center visual report vertially on page
    Public PrintBackgroundPicture As Integer 'When printing, print background picture
    Public PrintGrid As Integer 'Show grid for visual report objects when printing
    Private mvarContentExists As Boolean
    Public MaxImageControlIndex As Integer 'Maximum index of all transient runs of the size of image controls()
    ''' <summary>
    ''' Set by vw_MouseDown and subtracted from the drop point in AnnotationDragDrop to get the move
    ''' distance.
    ''' </summary>
    Private AnchorX As Single 'Mouse down X location event for locating and moving image controls
    Private AnchorY As Single 'Mouse down Y location event for locating and moving image controls
    Private OldDeltaX As Single 'Difference between AnchorX and X from the VSDRAW_MouseDown event
    Private OldDeltaY As Single 'Difference between AnchorY and Y from the VSDRAW_MouseDown event
    Private HandleAnchorX As Single
    Private HandleAnchorY As Single
    ''' <summary>
    ''' Reset at each vw_MouseDown and set True only once an annotation under the click has been
    ''' selected.
    ''' </summary>
    Private FirstGraphic As Boolean
    ''' <summary>
    ''' Set by Form_KeyDown and consumed by the next vw_MouseDown, which clears it and drops the
    ''' mode back to none.
    ''' </summary>
    Private EscapeKeyPressed As Boolean 'T if escape key has been pressed, kind of strange that there is not an EscapeKeyPressed Event
    ''' <summary>
    ''' Backing field read directly by the DiagramVR handlers; it is written only through
    ''' VisualReportMode, so the annotation toolbar check states follow every change.
    ''' </summary>
    Private mvarVisualReportMode As visualReportModeEnum
    Private mvarAnnotationCreationEnabled As Boolean 'Default floating variable for whether or normal users can create annotations
    Public CurrentStep As Integer 'Current time step, not current time
    Public CurrentTime As Single 'Current time, not timestep
    ''' <summary>
    ''' True only while SetupSlider runs, so the ValueChanged events raised by setting the slider
    ''' range and value update the time fields but skip the redraw.
    ''' </summary>
    Private SliderSetupActive As Boolean 'Time slider set value executing
    ''' <summary>
    ''' Filled by DiagramVR_MouseDown; if it holds a junction or pipe when the mouse is released,
    ''' the selection is cleared.
    ''' </summary>
    Private SelectedGoObject As Northwoods.Go.GoObject
    ''' <summary>
    ''' Each junction here has its RENVEVIAPaintSelected flag cleared on mouse up; errors during
    ''' that loop are swallowed.
    ''' </summary>
    Private TempJunctions As New List(Of RENVEVIADiagramJunction)
    ''' <summary>
    ''' Annotation currently being drawn: created in DiagramVR_MouseDown, resized in
    ''' DiagramVR_MouseMove and passed to the dialog in vw_MouseUp1; reset to Nothing at every mouse
    ''' down.
    ''' </summary>
    Private GoCurrentAnnotation As AFTDiagramAnnotation
#End Region

#Region "Visual Form Initialize"
    ''' <summary>
    ''' Setting ContentExists here runs its setter, which reaches FORMMenus toolbar items, so those
    ''' items must already exist when this form is constructed.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        ' Going through the property also disables the legend, font and zoom toolbar buttons and
        ' shows LBL_Directions.
        ContentExists = False 'The Visual Report will initially be hidden

        ' The Load handler is attached here with AddHandler rather than by a Handles clause.
        AddHandler Load, AddressOf Form_Load
    End Sub

    ''' <summary>
    ''' Joined to Load in New.
    ''' </summary>
    Private Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        SetFonts(Me)
        AftPanel1.BringToFront()
    End Sub
#End Region

#Region "Procedures for Setting Up Arrangements of Mass Objects"

    Public Sub ClearAnnotationIndex()
        AnnotationObject = 0
    End Sub
    ''' <summary>
    ''' Besides storing the flag, the setter enables or disables five visual report toolbar buttons
    ''' and shows LBL_Directions only while there is no content.
    ''' </summary>
    Public Property ContentExists() As Boolean
        Get
            Return mvarContentExists
        End Get
        Set(ByVal ContentExistsIn As Boolean)
            'Enable toolbar icons for zoom
            FORMMenus.TB_VR_LEGEND.Enabled = ContentExistsIn
            FORMMenus.TB_VR_FONTS.Enabled = ContentExistsIn
            FORMMenus.TB_VR_FONT_INC.Enabled = ContentExistsIn
            FORMMenus.TB_VR_FONT_DEC.Enabled = ContentExistsIn
            FORMMenus.TB_ZOOMHEADER_VR.Enabled = ContentExistsIn
            mvarContentExists = ContentExistsIn
            LBL_Directions.Visible = Not mvarContentExists
        End Set
    End Property
    ''' <summary>
    ''' Annotate mode checks both annotation toolbar items; any other mode unchecks both, so the
    ''' buttons always mirror the stored mode.
    ''' </summary>
    Public Property VisualReportMode() As visualReportModeEnum
        Get
            Return mvarVisualReportMode
        End Get
        Set(ByVal ModeIn As visualReportModeEnum)
            mvarVisualReportMode = ModeIn
            If ModeIn = visualReportModeEnum.visualreportModeAnnotate Then
                FORMMenus.tb_VR_Create_Annotation.Checked = True
                FORMMenus.tb_Edit_CreateAnnotation.Checked = True
            Else
                FORMMenus.tb_VR_Create_Annotation.Checked = False
                FORMMenus.tb_Edit_CreateAnnotation.Checked = False
            End If
        End Set
    End Property
    ''' <summary>
    ''' Resets defaults: zoom 1, the four margins to -1, print options to 0, CurrentVRImage to -1
    ''' and the mode to none, which also unchecks the annotation buttons.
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
        VisualReportMode = visualReportModeEnum.visualreportModeNone
        mvarAnnotationCreationEnabled = False
    End Sub
    Private Sub Form_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim Shift As Integer = eventArgs.KeyCode
        Dim Cancel As Boolean
        ' Shift holds the key code and KeyCode the upper word of KeyData, which carries the
        ' modifier bits; for Ctrl+F10, KeyData is &H20079, giving Shift 121 and KeyCode 2.
        Dim KeyCode As Integer = eventArgs.KeyData \ &H10000
        If EXE_Mode Then
            On Error Resume Next
        End If
        If Cancel Then
            Shift = 0
            KeyCode = 0
        End If

        ' Only Shift is tested: Enter is ignored, Escape arms the cancel flag, and F10 acts only
        ' in EXE_Mode when the file built by BuildFilePath exists, reloading the toolbar combos
        ' and the last-files list.
        Select Case Shift
            Case 13 'Enter
                'Do nothing
                Exit Sub
            Case 27 'Escape
                EscapeKeyPressed = True
            Case 121 'F10
                If EXE_Mode = False Then Exit Sub
                Dim FileNameOnly As String
                FileNameOnly = "DEVELOPERTITAN.TB"
                Dim FilePath As String = BuildFilePath(FileNameOnly, 1, 0)
                If FileExists(FilePath) Then
                    FORMMDI.SetupAllToolbarCombos()
                    Read_INI_LastFiles()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Losing focus always ends any annotation mode, so a half-started annotation tool does not
    ''' carry over when the user returns.
    ''' </summary>
    Private Sub Form_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.LostFocus

        VisualReportMode = visualReportModeEnum.visualreportModeNone

    End Sub


    ''' <summary>
    ''' Keeps the visual report toolbar as wide as the form.
    ''' </summary>
    Private Sub Form_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

        Try
            FORMMenus.tsb_Visual_Report.Width = Me.Width
        Catch ex As Exception
            'Toolbar Does Not Exist
        End Try

    End Sub
    ''' <summary>
    ''' BoundsSpecified limits the change to X and Y, so the zero width and height are ignored; the
    ''' drop point minus the drag offset is converted from twips to pixels.
    ''' </summary>
    Private Sub vw_DragDrop(ByRef Source As Control, ByRef X As Single, ByRef Y As Single)

        Source.SetBounds(ConvertTwipsToPixelsX(X - DragX), ConvertTwipsToPixelsY(Y - DragY), 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)

    End Sub

    ''' <summary>
    ''' Converts the pixel click with fixed scale arguments, then acts only on the left button; a
    ''' right click leaves the mode as it was, unless Escape was pressed earlier, which forces none.
    ''' </summary>
    Private Sub vw_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        Dim X As Single = ConvertFromPixelsUserX(eventArgs.X, 0, 6345, 423)
        Dim Y As Single = ConvertFromPixelsUserY(eventArgs.Y, 0, 3435, 229)
        Dim nextphase As visualReportModeEnum 'Next phase of annotation tool process

        nextphase = VisualReportMode

        'Annotation code only begins here

        FirstGraphic = False
        If EscapeKeyPressed = True Then 'Escape pressed to cancel operation
            EscapeKeyPressed = False
            VisualReportMode = visualReportModeEnum.visualreportModeNone
            nextphase = visualReportModeEnum.visualreportModeNone
        End If
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then

            'hide handles for resizing when leaving a mode
            AnnotationMgr.HideHandles(2)

            Select Case VisualReportMode
                Case visualReportModeEnum.visualreportModeAnnotate
                    nextphase = visualReportModeEnum.visualreportModeAnnotate
                    'don't reset start points
                    AnchorX = X
                    AnchorY = Y
                Case visualReportModeEnum.visualreportModeNone 'Enter Drag Mode
                    'Store old location to AnchorX, AnchorY
                    AnchorX = X
                    AnchorY = Y

                    ' Hit-tests the annotations of report type 2; on a miss the sub exits with the
                    ' mode set to none, so only a hit goes on to select the annotation.
                    AnnotationObject = AnnotationMgr.FindAnnotationClick(2, X, Y)
                    If AnnotationObject = 0 Then
                        'not on a handle or not on an annotation, no knowable selection, just drag this visual report
                        nextphase = visualReportModeEnum.visualreportModeBadAnnotate
                    Else
                        VisualReportMode = visualReportModeEnum.visualreportModeAnnotate
                        AnnotationMgr(AnnotationObject).LineClicked = True
                    End If

                    If AnnotationObject = 0 Then
                        VisualReportMode = visualReportModeEnum.visualreportModeNone
                        Exit Sub
                    End If

                    'double click might be an anotation edit.
                    nextphase = visualReportModeEnum.visualreportModeGroupDrag

                    With AnnotationMgr(AnnotationObject)
                        If .Selected = False Then
                            AnnotationMgr.SelectAnnotation(2, AnnotationObject)
                        End If
                    End With
                    FirstGraphic = True
                    AnnotationMgr(AnnotationObject).LineClicked = True
            End Select
        End If
        ' A hit annotation leaves the mode in group drag; annotate mode stays annotate with a
        ' fresh anchor.
        VisualReportMode = nextphase
    End Sub


    Private Sub VSDraw1_DragDrop(ByRef Index As Integer, ByRef Source As Control, ByRef X As Single, ByRef Y As Single)

    End Sub

    ''' <summary>
    ''' Returns 0 when nothing is selected or after ClearAnnotationIndex.
    ''' </summary>
    Public Function getAnnotationIndex() As Integer
        'Returns the selected annotation object's index
        getAnnotationIndex = AnnotationObject

    End Function
    ''' <summary>
    ''' The move is the drop point minus the anchor: with anchor (100, 50) and drop (130, 40), the
    ''' annotation moves by (30, -10). A zero move returns early and leaves the mode unchanged;
    ''' otherwise the mode ends as none.
    ''' </summary>
    Private Sub AnnotationDragDrop(ByRef Shift As Integer, ByRef X As Single, ByRef Y As Single)
        Dim newX As Single
        Dim newY As Single

        If EXE_Mode Then
            On Error Resume Next
        End If

        newX = X - AnchorX
        newY = Y - AnchorY
        If newX = 0 And newY = 0 Then Exit Sub
        If AnnotationObject > 0 Then
            AnnotationMgr.MoveAnnotation(AnnotationObject, newX, newY)
        End If
        VisualReportMode = visualReportModeEnum.visualreportModeNone
    End Sub
    ''' <summary>
    ''' Slider positions count in steps of Frequency: value 4 with Frequency 5 gives step 20, and
    ''' with TimeStep 0.1 and StartTime 0 that is time 2.0.
    ''' </summary>
    Private Sub SLD_TimeStep_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SLD_TimeStep.ValueChanged
        Dim cursorTime As Cursor
        If EXE_Mode Then
            On Error Resume Next
        End If

        'Save old time and update visual report
        cursorTime = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor 'display hourglass

        'Set time values
        With SLD_TimeStep
            CurrentStep = .Value * TransientControl.Frequency
            CurrentTime = (CurrentStep * TransientControl.TimeStep) + TransientControl.StartTime
        End With

        'Only update visualreport if not setting up slider
        If SliderSetupActive = False Then
            ' CInt(True) is -1, with all bits set, so flag And Bit is nonzero exactly when the
            ' current image has a color map above zero and Bit is nonzero; only then is the whole
            ' report redrawn, otherwise only the text is relocated.
            Dim flag As Integer = CInt(VisualOutput.VRColorMaps(VisualOutput.CurrentVRImage) > 0)
            Dim Bit As Integer = GetBit(3, VisualOutput.VRColorMapOptions)
            If (flag And Bit) Then
                DisplayVisualReport(False, CurrentStep)
            Else
                LocateVRText(False, CurrentStep)
            End If
        End If

        'Update Slider Text
        SLD_TimeStep_Scroll(SLD_TimeStep, New System.EventArgs())

        ' Restores whichever cursor was showing before the wait cursor.
        System.Windows.Forms.Cursor.Current = cursorTime

    End Sub

    ''' <summary>
    ''' Builds the label as the localized word for time, a colon and the formatted step; it is also
    ''' called directly from SLD_TimeStep_Change and SetupSlider, so the label follows changes made
    ''' in code.
    ''' </summary>
    Public Sub SLD_TimeStep_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SLD_TimeStep.Scroll
        'Update time stepwith value from slider control
        Dim TimeStepValue As Integer
        Dim temp As String
        Dim timestepText As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        With SLD_TimeStep
            TimeStepValue = .Value * TransientControl.Frequency
        End With

        'Update Label
        temp = ""
        timestepText = FORMOutput.CurrentTimeText(TimeStepValue, True)
        temp = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ": " & timestepText
        LBL_TimeStep.Text = temp
    End Sub

    ''' <summary>
    ''' A TimeStep of -1 means reuse CurrentStep; because the argument is ByRef, a variable passed
    ''' in receives that value. Frequency must be nonzero, as every slider calculation divides by
    ''' it.
    ''' </summary>
    Public Sub SetupSlider(Optional ByRef TimeStep As Integer = -1)
        Dim values As Integer
        Dim maxvalues As Integer

        'Turn Off Visual Report Change Events
        SliderSetupActive = True

        'Locate Last Current Time Step
        If TimeStep = -1 Then
            TimeStep = CurrentStep
        End If

        'Setup frequency tick marks
        maxvalues = 50
        With SLD_TimeStep
            values = 0
            ' Finds the smallest tick spacing that keeps at most 50 ticks: with TotalTimeSteps
            ' 1000 and Frequency 2 there are 500 positions, and the loop stops at 10. With no time
            ' steps it stops at 1.
            Do
                values = values + 1
            Loop Until (TransientControl.TotalTimeSteps / TransientControl.Frequency / values) <= maxvalues
            .TickFrequency = values
            .LargeChange = values
            .SmallChange = values

            .Minimum = 0
            ' The maximum is the number of positions, 500 in the example above, or 1 when that
            ' count is not positive.
            values = NearLong(TransientControl.TotalTimeSteps / TransientControl.Frequency, False)
            If values > 0 Then
                .Maximum = values
            Else
                .Maximum = 1
            End If
            ' TimeStep \ Frequency must fall between Minimum and Maximum, or the TrackBar raises
            ' an exception; setting Value can raise ValueChanged, whose redraw is skipped while
            ' SliderSetupActive is True.
            .Value = TimeStep \ TransientControl.Frequency
        End With

        'Set the text value
        SLD_TimeStep_Scroll(SLD_TimeStep, New System.EventArgs())

        'Turn On Visual Report Change Events
        SliderSetupActive = False

    End Sub

    ''' <summary>
    ''' Draws the left, right and bottom border lines; no top line is drawn.
    ''' </summary>
    Private Sub VisualForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.DrawLine(Pens.Black, 0, 0, 0, Me.Height)
        e.Graphics.DrawLine(Pens.Black, Me.Width - 1, 0, Me.Width - 1, Me.Height)
        e.Graphics.DrawLine(Pens.Black, 0, Me.Height - 1, Me.Width, Me.Height - 1)
    End Sub

    ''' <summary>
    ''' Writes each label's Left and Top back to its record: tag "-3" updates PipeObj(3), tag "7"
    ''' updates JctObj(7), and non-numeric tags are skipped.
    ''' </summary>
    Public Sub UpdateLabelLocations()
        For Each lab As AFTDiagramLabel In LBL_ObjText
            If IsNumeric(lab.Tag) Then
                If CInt(lab.Tag) < 0 Then
                    PipeObj(Math.Abs(CInt(lab.Tag))).VRLabelX = lab.Left
                    PipeObj(Math.Abs(CInt(lab.Tag))).VRLabelY = lab.Top
                Else
                    JctObj(Math.Abs(CInt(lab.Tag))).VRLabelX = lab.Left
                    JctObj(Math.Abs(CInt(lab.Tag))).VRLabelY = lab.Top
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the selection after a drop so dropped objects are not left selected, then stores the
    ''' title and legend positions.
    ''' </summary>
    Private Sub vw_DragDrop1(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DiagramVR.DragDrop
        'Unselect pasted objects
        DiagramVR.Selection.Clear()

        'Reset text block locations
        StoreTextLocations()
    End Sub

    Private Sub vw_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DiagramVR.DragOver

        'Control Drop.
    End Sub

    ''' <summary>
    ''' A middle-button release ends panning by restoring the default tool that DiagramVR_MouseDown
    ''' replaced with AFTPan.
    ''' </summary>
    Private Sub vw_MouseUp1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramVR.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Middle Then
            DiagramVR.Tool = DiagramVR.DefaultTool
        Else
            Try
                For Each jct As RENVEVIADiagramJunction In TempJunctions
                    jct.RENVEVIAPaintSelected = False
                Next
            Catch ex As Exception

            End Try

            SetCursor()
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                Select Case mvarVisualReportMode
                    Case visualReportModeEnum.visualreportModeAnnotate
                        ' The annotation drawn during the drag is removed from the document before
                        ' being passed to the dialog, with ParentFormType 2 matching the report
                        ' type passed to AnnotationMgr; z-orders are reset afterwards.
                        Dim AnnotationForm As AnnotationForm = New AnnotationForm
                        Dim result As System.Windows.Forms.DialogResult
                        With AnnotationForm
                            .ParentFormType = 2
                            DiagramVR.Document.Remove(GoCurrentAnnotation)
                            .ShowAnnotation(DiagramVR, GoCurrentAnnotation)
                            result = .ShowDialog()
                        End With
                        AnnotationForm.Dispose()
                        AnnotationMgr.SetZorders()
                    Case visualReportModeEnum.visualreportModeNone

                    Case visualReportModeEnum.visualreportModeAnnotationMove
                        'DO NOTHING
                    Case visualReportModeEnum.visualReportModeScroll

                        'Do Nothing
                End Select
                DiagramVR.AllowSelect = True
            End If


            ' With exactly one annotation, or one annotation line, selected, its location, size,
            ' line points and lockedalign are copied onto the GoAnnotation held by its
            ' AFTAnnotation, so that object mirrors the edit; for a line, its parent annotation is
            ' used. Any other selection count clears the selection.
            If DiagramVR.Selection.Count = 1 Then
                If TypeOf DiagramVR.Selection.First Is AFTDiagramAnnotation Then
                    'An annotation is selected, so get its object and line.
                    Dim GoAnnotation0 As AFTDiagramAnnotation = DirectCast(DiagramVR.Selection.First, AFTDiagramAnnotation)
                    AnnotationObject = AnnotationMgr.GetAnnotationIndex(GoAnnotation0)
                    If GoAnnotation0.AFTAnnotation Is Nothing = False Then
                        GoAnnotation0.AFTAnnotation.GoAnnotation.Location = GoAnnotation0.Location
                        DirectCast(GoAnnotation0.AFTAnnotation.GoAnnotation, GoObject).Size = DirectCast(GoAnnotation0, GoObject).Size

                        DirectCast(GoAnnotation0.AFTAnnotation.GoAnnotation.Line, GoObject).Size = DirectCast(GoAnnotation0.Line, GoObject).Size

                        GoAnnotation0.AFTAnnotation.GoAnnotation.Line.SetPoints(New PointF() {GoAnnotation0.Line.GetPoint(0), GoAnnotation0.Line.GetPoint(1)})
                        GoAnnotation0.AFTAnnotation.GoAnnotation.Line.lockedalign = GoAnnotation0.Line.lockedalign
                    End If
                End If

                If TypeOf DiagramVR.Selection.First Is AFTDiagramAnnotationLine Then
                    'An annotation line is selected, so get its object and line.
                    Dim GoAnnotationLine As AFTDiagramAnnotationLine = DirectCast(DiagramVR.Selection.First, AFTDiagramAnnotationLine)
                    Dim GoAnnotation0 As AFTDiagramAnnotation = GoAnnotationLine.parentAnnotation

                    AnnotationObject = AnnotationMgr.GetAnnotationIndex(GoAnnotation0)
                    If GoAnnotation0.AFTAnnotation Is Nothing = False Then
                        GoAnnotation0.AFTAnnotation.GoAnnotation.Location = GoAnnotation0.Location
                        DirectCast(GoAnnotation0.AFTAnnotation.GoAnnotation, GoObject).Size = DirectCast(GoAnnotation0, GoObject).Size

                        GoAnnotation0.AFTAnnotation.GoAnnotation.Line.SetPoints(New PointF() {GoAnnotation0.Line.GetPoint(0), GoAnnotation0.Line.GetPoint(1)})
                        GoAnnotation0.AFTAnnotation.GoAnnotation.Line.lockedalign = GoAnnotation0.Line.lockedalign
                    End If
                End If

            Else
                DiagramVR.Selection.Clear()
            End If
            ' Mouse up always ends with the mode set back to none, a repaint, pipes and junctions
            ' deselected, and label, title and legend positions saved.
            ChangeMenus(5)

            VisualReportMode = visualReportModeEnum.visualreportModeNone

            DiagramVR.Invalidate()

            Select Case True
                Case SelectedGoObject Is Nothing

                Case (TypeOf SelectedGoObject Is RENVEVIADiagramJunction), (TypeOf SelectedGoObject Is AFTDiagramPipe)
                    DiagramVR.Selection.Clear()
            End Select

            UpdateLabelLocations()

            StoreTextLocations()
        End If
    End Sub

    ''' <summary>
    ''' Only text, annotations, annotation lines and the legend may stay selected; any other object
    ''' is removed from the selection as soon as it is added.
    ''' </summary>
    Private Sub vw_ObjectGotSelection(ByVal sender As Object, ByVal e As Northwoods.Go.GoSelectionEventArgs) Handles DiagramVR.ObjectGotSelection
        If TypeOf e.GoObject Is Northwoods.Go.GoText Or TypeOf e.GoObject Is AFTDiagramAnnotation Or TypeOf e.GoObject Is AFTDiagramAnnotationLine Or TypeOf e.GoObject Is GoAFTLegend Then
        Else
            DiagramVR.Selection.Remove(e.GoObject)
        End If
        StoreTextLocations()

    End Sub

    Private Sub DiagramVR_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramVR.MouseDown
        ' StartPoint is read by DiagramVR_MouseMove to tell the drag direction.
        StartPoint = DiagramVR.LastInput.DocPoint
        GoCurrentAnnotation = Nothing
        SelectedGoObject = Nothing
        ' The middle button pans only when the mouse wheel is not disabled; the AFTPan tool stays
        ' in place until vw_MouseUp1 restores the default tool.
        If e.Button = Windows.Forms.MouseButtons.Middle And DisableMouseWheel = False Then
            Dim gt As AFTPan
            gt = New AFTPan(DiagramVR)
            DiagramVR.Tool = gt
        Else
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Select Case mvarVisualReportMode
                    Case visualReportModeEnum.visualreportModeAnnotate
                        ' Selection is turned off while drawing and turned back on in vw_MouseUp1;
                        ' the new annotation starts as 1x1 at the click point.
                        DiagramVR.AllowSelect = False
                        GoCurrentAnnotation = New AFTDiagramAnnotation
                        GoCurrentAnnotation.Position = DiagramVR.LastInput.DocPoint
                        DirectCast(GoCurrentAnnotation, GoObject).Size = New SizeF(1, 1)
                        DiagramVR.Document.Add(GoCurrentAnnotation)
                        DiagramVR.Document.LinksLayer.MoveAfter(Nothing, GoCurrentAnnotation)
                    Case visualReportModeEnum.visualreportModeNone
                        ' Labels are selected and moved onto their own location, and labels and
                        ' pipe links record their parent; images, annotations, pipes and
                        ' annotation lines record themselves; a junction records its Image;
                        ' anything else is only invalidated.
                        Dim fo As GoObject = DiagramVR.PickObject(True, True, DiagramVR.LastInput.DocPoint, False)
                        Dim GoParent As GoObject
                        DiagramVR.Selection.Clear()
                        If fo IsNot Nothing Then
                            Select Case True
                                Case TypeOf fo Is AFTDiagramLabel, TypeOf fo Is AFTDiagramPipeRealLink
                                    GoParent = fo.Parent
                                    If TypeOf fo Is AFTDiagramLabel Then
                                        Try
                                            DiagramVR.Selection.Add(fo)
                                            fo.DoMove(DiagramVR, fo.Location, fo.Location)
                                        Catch ex As Exception

                                        End Try
                                    End If
                                Case TypeOf fo Is AFTDiagramImage, TypeOf fo Is AFTDiagramAnnotation, TypeOf fo Is AFTDiagramPipe, TypeOf fo Is AFTDiagramAnnotationLine
                                    GoParent = fo
                                Case TypeOf fo Is RENVEVIADiagramJunction
                                    GoParent = CType(fo, RENVEVIADiagramJunction).Image
                                Case Else
                                    fo.InvalidateViews()
                            End Select
                            If GoParent IsNot Nothing Then
                                SelectedGoObject = GoParent
                            End If
                        End If
                End Select
            End If
            StoreTextLocations()
        End If
    End Sub

    ''' <summary>
    ''' While False, changes to the zoom track bar do not call DoZoom.
    ''' </summary>
    Friend Property tb_ZoomGlobalTrackEnable As Boolean = True

    ''' <summary>
    ''' The track bar value is passed as text, the same route used for "100" and "Fit".
    ''' </summary>
    Private Sub tb_ZoomGlobalTrack_ValueChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_ZoomGlobalTrack.ValueChanged
        If tb_ZoomGlobalTrackEnable = True Then
            FORMMenus.DoZoom(tb_ZoomGlobalTrack.Value.ToString, DiagramVR)
        End If
    End Sub

    Private Sub tb_Zoom100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_Zoom100.Click
        FORMMenus.DoZoom("100", DiagramVR)
    End Sub

    Private Sub tb_ZoomFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_ZoomFit.Click
        FORMMenus.DoZoom("Fit", DiagramVR)
    End Sub

    Private StartPoint As PointF
    Private Sub DiagramVR_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramVR.MouseHover
        SetCursor()
    End Sub
    ''' <summary>
    ''' Only sets the cross cursor in annotate mode; other modes leave whatever cursor is showing.
    ''' </summary>
    Public Sub SetCursor()
        If mvarVisualReportMode = visualReportModeEnum.visualreportModeAnnotate Then
            DiagramVR.Cursor = Cursors.Cross
        End If
    End Sub
    Private Sub DiagramVR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramVR.MouseLeave
        SetCursor()
    End Sub
    Private Sub DiagramVR_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramVR.MouseEnter
        SetCursor()
    End Sub
    Private Sub DiagramVR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramVR.MouseMove
        Dim docpoint As PointF
        Dim xloc As Integer
        Dim yloc As Integer

        If e.Button = Windows.Forms.MouseButtons.Middle Then
        Else
            SetCursor()

            docpoint = DiagramVR.LastInput.DocPoint
            ' The document point is rounded to whole units before sizing the annotation.
            xloc = docpoint.X
            yloc = docpoint.Y

            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                If TypeOf DiagramVR.Tool Is Northwoods.Go.GoToolRubberBanding Then
                ElseIf TypeOf DiagramVR.Tool Is Northwoods.Go.GoToolDragging Then
                    'Something was being dragged.
                End If

                ' Dragging rightward from StartPoint selects only fully contained objects, and
                ' dragging leftward also selects those that merely intersect: start X 100 and
                ' current X 150 gives contained-only.
                If StartPoint.X < docpoint.X Then
                    DiagramVR.SelectInRectangleStyle = GoPickInRectangleStyle.SelectableOnlyContained
                Else
                    DiagramVR.SelectInRectangleStyle = GoPickInRectangleStyle.SelectableOnlyIntersectsBounds
                End If

                'Display annotation if in annotation mode
                Select Case mvarVisualReportMode
                    Case visualReportModeEnum.visualreportModeAnnotate

                        ' Keeps the annotation's top-left corner fixed and moves its bottom-right
                        ' corner to the cursor, then shows the point, location, size and time in
                        ' the status bar.
                        DirectCast(GoCurrentAnnotation, GoObject).Size = New SizeF(xloc - GoCurrentAnnotation.Left, yloc - GoCurrentAnnotation.Top)

                        FORMMDI.displayStatus(docpoint.ToString + " " + GoCurrentAnnotation.Location.ToString + " " + DirectCast(GoCurrentAnnotation, GoObject).Size.ToString + " " & Now())

                    Case visualReportModeEnum.visualreportModeNone

                    Case visualReportModeEnum.visualReportModeScroll

                End Select

            End If
            StoreTextLocations()
        End If
    End Sub
    ''' <summary>
    ''' Only a double click inside an annotation leads to editing; workspace annotations are refused
    ''' with a message, and junctions, labels, images and pipes get no action.
    ''' </summary>
    Private Sub DiagramVR_ObjectDoubleClicked(ByVal sender As System.Object, ByVal e As Northwoods.Go.GoObjectEventArgs) Handles DiagramVR.ObjectDoubleClicked
        Dim anno As AFTDiagramAnnotation
        Select Case True
            Case TypeOf e.GoObject.ParentNode Is RENVEVIADiagramJunction, TypeOf e.GoObject.ParentNode Is AFTDiagramLabel
            Case TypeOf e.GoObject.ParentNode Is AFTDiagramImage
            Case TypeOf e.GoObject.ParentNode Is AFTDiagramPipe
            Case TypeOf e.GoObject.ParentNode Is AFTDiagramAnnotation
                anno = CType(e.GoObject.ParentNode, AFTDiagramAnnotation)
        End Select


        If anno IsNot Nothing Then
            If anno.AFTAnnotation.IsShownOnWorkspace = True Then
                Dim msg As String = "This annotation cannot be edited on the Visual Report because it is a Workspace annotation."
                msg = msg + " You can only edit this annotation on the Workspace."
                MsgBox(msg, vbOKOnly + vbExclamation, AFTAppName)
            Else
                AnnotationMgr.DoAnnotationDoubleClick(2, anno)
            End If
        End If

        StoreTextLocations()
    End Sub

    ''' <summary>
    ''' Setting Value raises ValueChanged, so each of these buttons redraws through
    ''' SLD_TimeStep_Change; one slider step is Frequency time steps, and the bounds checks keep
    ''' Value in range.
    ''' </summary>
    Private Sub BTN_TimeStep_ToBeginning_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ToBeginning.Click
        With SLD_TimeStep
            .Value = .Minimum
        End With
    End Sub

    Private Sub BTN_TimeStep_BackOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_BackOne.Click
        With SLD_TimeStep
            If .Value > .Minimum Then .Value = .Value - 1
        End With
    End Sub

    Private Sub BTN_TimeStep_ForwardOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ForwardOne.Click
        With SLD_TimeStep
            If .Value < .Maximum Then .Value = .Value + 1
        End With
    End Sub

    Private Sub BTN_TimeStep_ToEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ToEnd.Click
        With SLD_TimeStep
            .Value = .Maximum
        End With
    End Sub

    Private Sub DiagramVR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramVR.Click

    End Sub
    ''' <summary>
    ''' Saves the title and legend positions into VisualOutput; called after most mouse events so
    ''' these positions follow any drag.
    ''' </summary>
    Private Sub StoreTextLocations()
        VisualOutput.VRTitleX = LBL_Title.Left
        VisualOutput.VRTitleY = LBL_Title.Top
        VisualOutput.VRLegendX = PIC_Legend.Left
        VisualOutput.VRLegendY = PIC_Legend.Top
    End Sub

    ''' <summary>
    ''' Wheel zoom applies only with no mouse button down and the wheel enabled.
    ''' </summary>
    Private Sub DiagramVR_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramVR.MouseWheel

        If DisableMouseWheel = True Then Exit Sub

        If e.Button <> Windows.Forms.MouseButtons.None Then Exit Sub

        Dim gw As GoInputEventArgs
        Dim vx As Single
        Dim vy As PointF
        gw = DiagramVR.LastInput

        Dim ux As PointF

        ux = DiagramVR.DocPosition
        ' Each notch scales by 1 + Delta / 2400: at scale 1.0, a Delta of 120 gives 1.05, and the
        ' result is clamped between 0.05 and 2.
        vx = DiagramVR.DocScale * (1.0F + (gw.Delta / 2400.0F))

        '' set up the range of zoom values
        If vx > 2.0F Then vx = 2.0F
        If vx < 0.05 Then vx = 0.05
        DiagramVR.DocScale = vx

        ' Shifts DocPosition by the gap between where the view point now falls and the document
        ' point it showed before, so the spot under the cursor stays put while zooming.
        vy = DiagramVR.ConvertViewToDoc(gw.ViewPoint)
        DiagramVR.DocPosition = New PointF(ux.X + gw.DocPoint.X - vy.X, ux.Y + gw.DocPoint.Y - vy.Y)

    End Sub
#End Region

    ''' <summary>
    ''' Marks every key press as handled, so no character is passed on for further processing.
    ''' </summary>
    Private Sub VisualForm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Passes the alert button click on to FORMMDI.
    ''' </summary>
    Private Sub BTN_AlertText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AlertText.Click
        FORMMDI.BTN_AlertText_Click(sender, e)
    End Sub
End Class
