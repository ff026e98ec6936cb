' Workspace display: the layer options, annotations and Arrange, Orthogonal, from the main window's
' commands behind the licence check, checked on the drawn workspace (the view's own picture), and
' a graph loaded from the graph list, checked on the chart's own picture.
Public Class WorkspaceDisplayTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    Private Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ' The base layer's options, opened by a click on its options cell: all pipes given the colour
    ' (0, 160, 0) and the pipes' Mass Flow Rate shown. The pipe is drawn in that colour and its label
    ' shows the flow with its units. Hand flow, laminar isothermal flow of air (Hagen-Poiseuille with
    ' the density P/RT, mu 1.81E-5 Pa s, R 287.05 J/kg K, 293.15 K, D 0.01524 m, L 304.8 m):
    ' m = pi D^4 (P1^2 - P2^2) / (256 mu L R T) = pi 0.01524^4 (102043^2 - 101353^2) / (256 1.81E-5
    ' 304.8 287.05 293.15) = 2.0000E-4 kg/s = 4.409E-4 lbm/sec (Re 923).
    <Fact>
    Public Sub LayerOptionsColourAndResultAreDrawn()
        FORMMDI.MNU_FileNew()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        Dim Setup As Workspace_Layers_Setup_Form = BaseLayerOptions()

        Setup.UC_PipeJunctions.tb_PipesAll.PerformClick()
        AnswerColor(Drawing.Color.FromArgb(0, 160, 0))
        Setup.UC_PipeJunctions.clr_PipeColorHeader.PerformClick()
        Setup.AccordionControl.Controls.OfType(Of Button)().First(Function(b) b.Tag Is Setup.ACC_TextParameters_Pipe).PerformClick()
        Dim List As AFTCheckedListBox = Setup.UC_DisplayTextControl.LST_Parameters
        List.SetItemChecked(Enumerable.Range(0, List.Items.Count).First(Function(i) List.Items(i).ToString() = "Mass Flow Rate"), True)
        Setup.BTN_OK.PerformClick()

        ' A click on empty workspace takes the new pipe's selection highlight off.
        Dim Middle As New Drawing.PointF((JctCentre(1).X + JctCentre(2).X) / 2, JctCentre(1).Y)
        Dim Empty As New Drawing.PointF(Middle.X, Middle.Y + 200)
        Mouse(1, Empty, Empty)
        Assert.Equal(Drawing.Color.FromArgb(0, 160, 0).ToArgb(), Drawn(Middle).ToArgb())
        Dim Label As String = PipeObj(1).GoPipe.AFTLabel.Text
        Dim Line As String = Label.Split({vbCrLf}, StringSplitOptions.None).Last()
        Assert.StartsWith("m'=", Line)
        Assert.EndsWith(" lbm/sec", Line)
        Assert.InRange(CDbl(Val(Line.Substring(3))), 0.0004409 * 0.98, 0.0004409 * 1.02)
    End Sub

    ' Edit, Create Annotation and a box dragged from (200, 200) to (300, 260), given the text
    ' "Note" and the fill (255, 255, 0) in the annotation window: the box is drawn in its fill
    ' (inside its corner, at (205, 205)), a click at its centre (250, 230) picks it, a drag by
    ' (64, 0) moves it to left 264, and a double-click at the new centre (314, 230) opens its window
    ' again, with its text.
    <Fact>
    Public Sub AnnotationIsDrawnPickedDraggedAndReopened()
        FORMMDI.MNU_EditCreateAnnotation()
        Dialogs.Answer(Of AnnotationForm)(Sub(f)
                                                f.txtLabel.Text = "Note"
                                                AnswerColor(Drawing.Color.FromArgb(255, 255, 0))
                                                f.BTN_SelectColor_Fill.PerformClick()
                                                f.BTN_OK.PerformClick()
                                            End Sub)
        Mouse(1, New Drawing.PointF(200, 200), New Drawing.PointF(300, 260), New Drawing.PointF(300, 260))
        Dim Note As AFTDiagramAnnotation = AnnotationMgr(1).GoAnnotation
        Assert.Equal(Drawing.Color.FromArgb(255, 255, 0).ToArgb(), Drawn(New Drawing.PointF(205, 205)).ToArgb())
        Mouse(1, New Drawing.PointF(250, 230), New Drawing.PointF(250, 230))
        Assert.True(FORMWorkspace.DiagramWS.Selection.Contains(Note))
        Mouse(1, New Drawing.PointF(250, 230), New Drawing.PointF(314, 230), New Drawing.PointF(314, 230))
        Assert.Equal(New Drawing.RectangleF(264, 200, 100, 60), Note.Bounds)
        Dim Text As String = ""
        Dialogs.Answer(Of AnnotationForm)(Sub(f)
                                                Text = f.txtLabel.Text
                                                f.BTN_Cancel.PerformClick()
                                            End Sub)
        Mouse(2, New Drawing.PointF(314, 230), New Drawing.PointF(314, 230))
        Assert.Equal("Note", Text)
    End Sub

    ' Edit, Create Annotation, a box dragged from (192, 192) to (352, 256), the text "Loop J2-J5",
    ' Border unticked, Show Line ticked and the line's start put at the box's top centre, OK: the
    ' line from the top centre (272, 192) to the bottom centre (272, 256) is drawn, black at (272,
    ' 200). The box double-clicked, Show Line unticked, OK: no line is drawn there, white; nor once
    ' the model is saved and reopened (the line stayed, black, both times).
    <Fact>
    Public Sub AnnotationLineIsShownOnlyWhenTicked()
        FORMMDI.MNU_EditCreateAnnotation()
        AnswerAnnotation(Sub(f)
                             f.txtLabel.Text = "Loop J2-J5"
                             f.CHK_ShowTextBox.Checked = False
                             f.CHK_ShowLine.Checked = True
                             f.chkStartPoint.Value = Drawing.ContentAlignment.TopCenter
                             f.BTN_OK.PerformClick()
                         End Sub)
        Mouse(1, New Drawing.PointF(192, 192), New Drawing.PointF(352, 256), New Drawing.PointF(352, 256))
        Dim Line As New Drawing.PointF(272, 200)
        Assert.Equal(Drawing.Color.Black.ToArgb(), Drawn(Line).ToArgb())
        AnswerAnnotation(Sub(f)
                             f.CHK_ShowLine.Checked = False
                             f.BTN_OK.PerformClick()
                         End Sub)
        Mouse(2, New Drawing.PointF(216, 248), New Drawing.PointF(216, 248))
        Assert.Equal(Drawing.Color.White.ToArgb(), Drawn(Line).ToArgb())
        Dialogs.AnswerFile(TempFile("Annotation.aro"))
        FORMMDI.MNU_FileSaveAs()
        FORMMDI.MNU_FileNew()
        FORMMDI.MNU_FilePrevious(1)
        Assert.Equal("Loop J2-J5", AnnotationMgr(1).Text)
        Assert.Equal(Drawing.Color.White.ToArgb(), Drawn(Line).ToArgb())
    End Sub

    ' The two-pressure model and an annotation box dragged from (200, 200) to (300, 260), Edit,
    ' Select All, Arrange, Rotate Objects Right: the box keeps its 100 x 60 size (it shrank to
    ' nothing).
    <Fact>
    Public Sub RotatingObjectsKeepsTheAnnotationsSize()
        BuildTwoPressureModel()
        FORMMDI.MNU_EditCreateAnnotation()
        Dialogs.Answer(Of AnnotationForm)(Sub(f)
                                                f.txtLabel.Text = "Note"
                                                f.BTN_OK.PerformClick()
                                            End Sub)
        Mouse(1, New Drawing.PointF(200, 200), New Drawing.PointF(300, 260), New Drawing.PointF(300, 260))
        FORMMDI.MNU_EditSelectAll()
        FORMMDI.MNU_ArrangeRotateObjectsRight()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(New Drawing.SizeF(100, 60), AnnotationMgr(1).GoAnnotation.Bounds.Size)
    End Sub

    ' The annotation window answered with Act once its Shown handler has run, as a user answers it
    ' (the handler lets messages through, then sets the preview's line); Mono marks a form shown
    ' in this field.
    Private Shared Sub AnswerAnnotation(ByVal Act As Action(Of AnnotationForm))
        Dialogs.Answer(Of AnnotationForm)(Sub(f)
                                                Dim Wait As New Timer With {.Interval = 20}
                                                AddHandler Wait.Tick, Sub()
                                                                          If Not CBool(GetType(Form).GetField("shown_raised", Hidden).GetValue(f)) Then Return
                                                                          Wait.Dispose()
                                                                          Act(f)
                                                                      End Sub
                                                Wait.Start()
                                            End Sub)
    End Sub

    ' Arrange, Orthogonal, answered OK, turns the pipe from J2 (416, 96) to a branch J3 at
    ' (288, 288), icon centres, into two legs: down from J2 to the corner (416, 288), then across
    ' to J3.
    <Fact>
    Public Sub OrthogonalConvertsThePipes()
        BuildTwoPressureModel()
        With New AFTAPI.AFTAPIService
            Assert.Equal("", .AFTAPIAddJctByCoords(JunctionTypeEnum.BRANCH, 3, 300, 300))
            Assert.Equal("", .AFTAPIAddPipe(2, 2, 3))
        End With
        AutoConnectAll(False)
        Dialogs.Answer(Of GeneralOptionsForm)(Sub(f) f.BTN_OK.PerformClick())
        FORMMDI.MNU_ArrangeOrthogonal()
        Dim J2 As Drawing.PointF = JctCentre(2), J3 As Drawing.PointF = JctCentre(3)
        With PipeObj(2).GoPipe.RealLink
            Assert.Equal({J2, New Drawing.PointF(J2.X, J3.Y), J3}, Enumerable.Range(0, .PointsCount).Select(Function(i) .GetPoint(i)).ToArray())
        End With
        ' Drawn so, in the pipe colour (128, 128, 128) once the new pipe's selection is taken off,
        ' and no longer across the diagonal's middle.
        Mouse(1, New Drawing.PointF(600, 500), New Drawing.PointF(600, 500))
        Assert.Equal(Drawing.Color.Gray.ToArgb(), Drawn(New Drawing.PointF(J2.X, (J2.Y + J3.Y) / 2)).ToArgb())
        Assert.Equal(Drawing.Color.White.ToArgb(), Drawn(New Drawing.PointF((J2.X + J3.X) / 2, (J2.Y + J3.Y) / 2)).ToArgb())
    End Sub

    ' A pipe P2 from J2 that runs straight down and is then bent left by 150 at its middle, as a
    ' drag of its middle point leaves it: its label, in its default place, goes to the bend's X.
    <Fact>
    Public Sub BentPipeLabelGoesToTheBend()
        BuildTwoPressureModel()
        With New AFTAPI.AFTAPIService
            Assert.Equal("", .AFTAPIAddJctByCoords(JunctionTypeEnum.BRANCH, 3, 400, 400))
            Assert.Equal("", .AFTAPIAddPipe(2, 2, 3))
        End With
        AutoConnectAll(False)
        Dim Link As Northwoods.Go.GoStroke = CType(PipeObj(2).GoPipe.RealLink, Northwoods.Go.GoStroke)
        Dim First As Drawing.PointF = Link.GetPoint(0)
        Link.SetPoints({First, New Drawing.PointF(First.X - 150, First.Y + 100), New Drawing.PointF(First.X, First.Y + 200)})
        PipeObj(2).UpdateLabel(True)
        Assert.Equal(First.X - 150, PipeObj(2).LabelX)
    End Sub

    ' From the start, with no File, New: the base layer's options, New Pipe Thickness 7 and New
    ' Junction Size 150 %, OK: a branch J3 then dropped from the toolbox is drawn 48 x 48, and a pipe
    ' drawn with the pipe tool from J2 toward J3 7 wide (32 x 32 and 3 until the layer panel's Reload
    ' Nodes; the start gave no base layer).
    <Fact>
    Public Sub NewObjectsTakeTheLayerDefaults()
        BuildTwoPressureModel()
        Dim Setup As Workspace_Layers_Setup_Form = BaseLayerOptions()
        Setup.UC_PipeJunctions.tbr_PipeThicknessDefault.Value = 7
        Setup.UC_PipeJunctions.tbr_JctSizeDefault.Value = JunctionSizesPct(150)
        Setup.BTN_OK.PerformClick()
        DropBranch(New Drawing.PointF(416, 316))
        Assert.Equal(New Drawing.SizeF(48, 48), JctObj(3).GoJunction.Image.Size)
        GetType(WorkspaceForm).GetMethod("ToolboxPipe_MouseDown", Hidden).Invoke(FORMWorkspace, New Object() {FORMWorkspace.ToolboxPipe, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Mouse(1, JctCentre(2), New Drawing.PointF(JctCentre(2).X, 200), JctCentre(3))
        Drawn(JctCentre(3)) ' the workspace drawn, with the new pipe's pen
        Assert.Equal(7.0!, PipeObj(2).GoPipe.Pen.Width)
    End Sub

    ' The base layer's New Pipe Thickness 7, OK, and layers "Supply" then "Vents" made on the
    ' layers tab (listed Vents, Supply); File, Save As, File, New, and the model reopened from the
    ' File menu: the layers tab lists Vents, Supply and the base layer again, with the thickness 7
    ' (the model came back with the base layer alone, 3; then with Supply above Vents).
    <Fact>
    Public Sub ReopenedModelKeepsItsLayers()
        BuildTwoPressureModel()
        Dim Setup As Workspace_Layers_Setup_Form = BaseLayerOptions()
        Setup.UC_PipeJunctions.tbr_PipeThicknessDefault.Value = 7
        Setup.BTN_OK.PerformClick()
        For Each Name As String In {"Supply", "Vents"}
            Dialogs.Answer(Of General_Textbox_Form)(Sub(f)
                                                        f.TXT_Name.Text = Name
                                                        f.BTN_OK.PerformClick()
                                                    End Sub)
            FORMMDI.WorkspaceLayers.bbNewStandard.PerformClick()
        Next
        Dim Listed As Func(Of IEnumerable(Of Object)) = Function() FORMMDI.WorkspaceLayers.TreeList_Layer.Nodes(1).Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)().Select(Function(n) n.GetValue(FORMMDI.WorkspaceLayers.cl_Layer))
        Assert.Equal({"Vents", "Supply", "[All Objects Layer]"}, Listed())
        Dialogs.AnswerFile(TempFile("Layers.aro"))
        FORMMDI.MNU_FileSaveAs()
        FORMMDI.MNU_FileNew()
        FORMMDI.MNU_FilePrevious(1)
        Assert.Equal({"Vents", "Supply", "[All Objects Layer]"}, Listed())
        Assert.Equal(7, WorkspaceLayersDS.LayerSettingPipesJunctions.FindByLayerID(1).PipeThickness)
    End Sub

    ' On the layers tab, New Scenario Comparison named "Compare", OK: the tab lists Compare with
    ' the results layers (nothing was made).
    <Fact>
    Public Sub NewScenarioComparisonMakesItsLayer()
        BuildTwoPressureModel()
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbLayers
        Dialogs.Answer(Of General_Textbox_Form)(Sub(f)
                                                    f.TXT_Name.Text = "Compare"
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.WorkspaceLayers.bbNewScenarioComparison.PerformClick()
        Assert.Equal({"Compare"}, FORMMDI.WorkspaceLayers.TreeList_Layer.Nodes(0).Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)().Select(Function(n) n.GetValue(FORMMDI.WorkspaceLayers.cl_Layer)))
    End Sub

    ' Tools, User Options, Colors and Fonts: the base scenario's workspace background (255, 250,
    ' 205), OK: the workspace is drawn on it (it stayed white).
    <Fact>
    Public Sub UserOptionsBackgroundIsDrawn()
        ChooseWorkspaceColour("Workspace Background Base Scenario", Drawing.Color.FromArgb(255, 250, 205))
        Assert.Equal(Drawing.Color.FromArgb(255, 250, 205).ToArgb(), Drawn(New Drawing.PointF(200, 200)).ToArgb())
    End Sub

    ' Tools, User Options, Colors and Fonts: Selected Items (0, 170, 0), OK: P1, clicked, is drawn
    ' in it (it was drawn red).
    <Fact>
    Public Sub UserOptionsSelectionColourIsDrawn()
        BuildTwoPressureModel()
        ChooseWorkspaceColour("Selected Items", Drawing.Color.FromArgb(0, 170, 0))
        Dim Middle As New Drawing.PointF((JctCentre(1).X + JctCentre(2).X) / 2, JctCentre(1).Y)
        Mouse(1, Middle, Middle)
        Assert.Equal(Drawing.Color.FromArgb(0, 170, 0).ToArgb(), Drawn(Middle).ToArgb())
    End Sub

    ' Tools, User Options, Junctions: label location Right, OK: a branch J1 dropped from the
    ' toolbox has its label right of its icon, level with it, and keeps it there after its
    ' window's OK (it stayed top centre).
    <Fact>
    Public Sub NewJunctionLabelTakesTheUserOptionsLocation()
        Dialogs.Answer(Of UserOptionsForm)(Sub(f)
                                                f.TVW_Options.SelectedNode = f.TVW_Options.Nodes.Find("WorkspaceJunctionsKey", True)(0)
                                                f.PNL_UserOptionControlFrame.Controls.OfType(Of OptionsWkspJunctions)().First().OPT_LabelRight.Checked = True
                                                f.BTN_OK.PerformClick()
                                            End Sub)
        WorkspaceScenarioTests.ClickCommand(FORMMenus.tb_Tools_Options)
        DropBranch(New Drawing.PointF(416, 316))
        Dim LabelRight As Action = Sub()
                                       With JctObj(1).GoJunction
                                           Assert.InRange(.RENVEVIALabel.Left - .Image.Right, 0, 8)
                                           Assert.InRange(.RENVEVIALabel.Center.Y - .Image.Center.Y, -1, 1)
                                       End With
                                   End Sub
        LabelRight()
        Dim Opened As Boolean
        Dialogs.Answer(Of BranchForm)(Sub(f)
                                          Opened = True
                                          f.BTN_OK.PerformClick()
                                      End Sub)
        Mouse(1, JctCentre(1), JctCentre(1))
        Mouse(2, JctCentre(1), JctCentre(1))
        Assert.True(Opened)
        LabelRight()
    End Sub

    ' A branch J1 dropped from the toolbox, then the workspace's Zoom In (110 %): its label is
    ' drawn whole, the "1" in the right third of the box fitted to "J1" (only "J" was drawn: the
    ' text drawn at 110 % came out a little wider than the box fitted at 100 % and the "1" wrapped
    ' onto a line below it, not drawn).
    <Fact>
    Public Sub JunctionLabelIsWholeWhenZoomed()
        DropBranch(New Drawing.PointF(416, 316))
        WorkspaceScenarioTests.ClickCommand(FORMMenus.tb_Workspace_ZoomIn)
        Assert.Equal(1.1!, FORMWorkspace.DiagramWS.DocScale)
        With JctObj(1).GoJunction.RENVEVIALabel
            Assert.Equal("J1", .Text)
            Dim Right As Drawing.Point = FORMWorkspace.DiagramWS.ConvertDocToView(New Drawing.PointF(.Left + .Width * 2 / 3, .Top))
            Dim Size As Drawing.Size = FORMWorkspace.DiagramWS.ConvertDocToView(.Bounds).Size
            Using Picture As Drawing.Bitmap = FORMWorkspace.DiagramWS.GetBitmap()
                Assert.Contains(True, From x In Enumerable.Range(Right.X, Size.Width \ 3) From y In Enumerable.Range(Right.Y, Size.Height) Select Picture.GetPixel(x, y).GetBrightness() < 0.9)
            End Using
        End With
    End Sub

    ' Branches J1 at (96, 96) and J2 at (416, 316), J2 named "North header tee for boiler room"
    ' and its name shown, then View, Fit to Window: the view fits the bounds Fit sets, the model's
    ' widened by a tenth right and below from the origin (0, 0, 527.5, 369.6, scale 0.94), so J2's
    ' label is drawn whole with a margin, no text in the view's right-most twentieth (it fitted
    ' the objects' bounds, scale 1.239, and the name ran to the edge, "...for boiler r").
    <Fact>
    Public Sub FitToWindowShowsTheJunctionNameWhole()
        DropBranch(New Drawing.PointF(96, 96))
        DropBranch(New Drawing.PointF(416, 316))
        Dialogs.Answer(Of BranchForm)(Sub(f)
                                          f.CMB_Name.Text = "North header tee for boiler room"
                                          f.CHK_DisplayName.Checked = True
                                          f.BTN_OK.PerformClick()
                                      End Sub)
        Mouse(2, JctCentre(2), JctCentre(2))
        WorkspaceScenarioTests.ClickCommand(FORMMenus.tb_View_ZoomFit)
        Dim Box As Drawing.Rectangle = FORMWorkspace.DiagramWS.ConvertDocToView(JctObj(JctIndexFromTag(2)).GoJunction.RENVEVIALabel.Bounds)
        Using Picture As Drawing.Bitmap = FORMWorkspace.DiagramWS.GetBitmap()
            Dim Text As List(Of Integer) = (From x In Enumerable.Range(0, Picture.Width) From y In Enumerable.Range(Box.Top, Box.Height) Where Picture.GetPixel(x, y).GetBrightness() < 0.9 Select x).ToList()
            Assert.NotEmpty(Text)
            Assert.InRange(Text.Max(), Box.Left, Picture.Width * 19 \ 20)
        End Using
    End Sub

    ' The colour map layer's settings, as in FlowColorMap: Mass Flow Rate, lbm/min, 5 conditions. The
    ' bands run from P2's flow to P1's in fifths, blue, cyan, green, yellow, red (hues 240 to 0
    ' deg.), each shown in the Pipe Color column (they went to the hidden column 0); P1 is drawn
    ' red (its flow, above the top band's Single sum, met no band), P2 blue. Show Value on
    ' Workspace Label adds each pipe's flow in lbm/min below its label (P1's stayed "P1"), and
    ' unticked takes it off; P1's label dragged by (60, 80), Reset Label Locations, Yes, puts it
    ' back (the button did nothing); Clear All, Yes, draws both pipes in the base layer's green
    ' again (they kept the band colours).
    <Fact>
    Public Sub ColorMapLayerSettingsWork()
        Dim Map As WorkspaceLayers_ColorMap_Form = FlowColorMap()
        Change_ComboBox_ListIndex(Map.CMB_Parameter, "Mass Flow Rate", False, False, False)
        Change_ComboBox_ListIndex(Map.CMB_Units, "lbm/min", False, False, False)
        Change_ComboBox_ListIndex(Map.CMB_NumberOfConditions, "5", False, False, False)
        Assert.Equal("Pipe" & vbCrLf & "Color", Map.GRD_ColorMap.TextMatrix(0, 3))
        Dim Bands As Drawing.Color() = {Drawing.Color.Blue, Drawing.Color.Cyan, Drawing.Color.Lime, Drawing.Color.Yellow, Drawing.Color.Red}
        Assert.Equal(Bands.Select(Function(c) c.ToArgb()), Enumerable.Range(1, 5).Select(Function(r) CType(Map.GRD_ColorMap.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, r, 3), Drawing.Color).ToArgb()))
        Dim Pipes As Drawing.PointF() = {2, 3}.Select(Function(j) New Drawing.PointF((JctCentre(1).X + JctCentre(j).X) / 2, (JctCentre(1).Y + JctCentre(j).Y) / 2)).ToArray()
        Mouse(1, New Drawing.PointF(600, 500), New Drawing.PointF(600, 500))
        Assert.Equal({Drawing.Color.Red.ToArgb(), Drawing.Color.Blue.ToArgb()}, Pipes.Select(Function(p) Drawn(p).ToArgb()))

        Map.CHK_ShowValueOnWorkspace.Checked = True
        Dim Hand As Double() = {0.02645, 0.01323}
        For i As Integer = 1 To 2
            Dim Lines As String() = PipeObj(i).GoPipe.AFTLabel.Text.Split({vbCrLf}, StringSplitOptions.None)
            Assert.Equal("P" & i, Lines(0).Trim())
            Assert.Matches("^m'=[0-9.]+ lbm/min$", Lines(1))
            Assert.InRange(Val(Lines(1).Substring(3)), Hand(i - 1) * 0.98, Hand(i - 1) * 1.02)
        Next
        Dim Label As AFTDiagramLabel = PipeObj(1).GoPipe.AFTLabel, Before As Drawing.PointF = Label.Location
        Mouse(1, Label.Center, New Drawing.PointF(Label.Center.X + 20, Label.Center.Y + 30), New Drawing.PointF(Label.Center.X + 40, Label.Center.Y + 60), New Drawing.PointF(Label.Center.X + 60, Label.Center.Y + 80))
        Assert.Equal(New Drawing.PointF(Before.X + 60, Before.Y + 80), Label.Location)
        Dialogs.AnswerMessage(DialogResult.Yes)
        Map.BTN_DefaultLocation.PerformClick()
        Assert.StartsWith("All current text locations will be reset", Dialogs.Messages.Last())
        Assert.Equal(Before, Label.Location)
        Map.CHK_ShowValueOnWorkspace.Checked = False
        Assert.Equal("P1", Label.Text.Trim())

        Dialogs.AnswerMessage(DialogResult.Yes)
        Map.BTN_RemoveColor_ClearAll.PerformClick()
        Assert.All(Pipes, Sub(p) Assert.Equal(Drawing.Color.FromArgb(0, 160, 0).ToArgb(), Drawn(p).ToArgb()))
    End Sub

    ' The colour map layer's settings as a user first sees them (FlowColorMap): Color Pipes checked
    ' (none was: the window's load stopped at the layers' warning icon, which read the new map's
    ' parameter 0), Mass Flow Rate picked (it picked parameter 14, Pressure Static Maximum, for the
    ' pipe flow) and Reset Label Locations inside the window (cut in half at 400 high). On the
    ' Workspace tab, 5 conditions: P1, the higher flow, red on the screen; Reverse Colors shows it
    ' blue at once (a screen copy; it stayed red until something else redrew the workspace). Color
    ' Pipe Labels draws P1 in the base layer's green again and its label blue; Color Pipes and
    ' Labels draws both blue (the labels stayed black).
    <Fact>
    Public Sub ColorMapLayerOptionsAreShownAndDrawn()
        Dim Map As WorkspaceLayers_ColorMap_Form = FlowColorMap()
        Assert.Equal({True, False, False}, {Map.OPT_ColorPipes.Checked, Map.OPT_ColorLabels.Checked, Map.OPT_ColorBoth.Checked})
        Assert.Equal("Mass Flow Rate", Map.CMB_Parameter.Text)
        Assert.InRange(Map.BTN_DefaultLocation.Bottom, 0, Map.Parent.ClientSize.Height)
        FORMMDI.DockLayer.TabbedView1.Controller.Activate(FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW))
        Change_ComboBox_ListIndex(Map.CMB_NumberOfConditions, "5", False, False, False)
        Dim P1 As New Drawing.PointF((JctCentre(1).X + JctCentre(2).X) / 2, JctCentre(1).Y)
        Mouse(1, New Drawing.PointF(600, 500), New Drawing.PointF(600, 500)) ' takes P2's selection off
        Assert.Equal(Drawing.Color.Red.ToArgb(), OnScreen(P1).ToArgb())
        Map.BTN_ReverseColorSpread.PerformClick()
        Assert.Equal(Drawing.Color.Blue.ToArgb(), OnScreen(P1).ToArgb())
        Map.OPT_ColorLabels.PerformClick()
        Assert.Equal(Drawing.Color.FromArgb(0, 160, 0).ToArgb(), Drawn(P1).ToArgb())
        Assert.Equal(240.0F, DrawnText(PipeObj(1).GoPipe.AFTLabel).GetHue())
        Map.OPT_ColorBoth.PerformClick()
        Assert.Equal(Drawing.Color.Blue.ToArgb(), Drawn(P1).ToArgb())
        Assert.Equal(240.0F, DrawnText(PipeObj(1).GoPipe.AFTLabel).GetHue())
    End Sub

    ' Graph Results, Profile of pipe 1 (14.8 psia at 0 ft, 14.7 psia at 1000 ft), Generate, added to
    ' the graph list as P1 and loaded from it: the line is drawn in the chart's own first palette
    ' colour, as when generated, and passes 14.75 psia at 500 ft (the mean of its ends). Its colour,
    ' left automatic, came back transparent and the line was not drawn.
    <Fact>
    Public Sub GraphLoadedFromTheGraphListDrawsItsLine()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        FORMMDI.SetActiveForm(FormGraphTabber)
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
        FORMGraphData.tab_Specs.SelectedTabPage = FORMGraphData.tab_Profile
        FORMGraphData.chklst_ProfilePipes.SetItemChecked(0, True)
        FORMGraphData.btn_Apply.PerformClick()
        Dialogs.Answer(Of NameForm)(Sub(f)
                                        f.TXT_Name.Text = "P1"
                                        f.DialogResult = DialogResult.OK
                                    End Sub)
        FORMMenus.tb_gr_Create.PerformClick()
        FORMMDI.GraphList.lst_Current.SelectedNode = FORMMDI.GraphList.lst_Current.Nodes(0).Nodes(0)
        FORMMenus.tb_gr_Load.PerformClick()
        Dim Chart As DevExpress.XtraCharts.ChartControl = FORMGraph.GRA_Data
        Using Picture As New Drawing.Bitmap(Chart.Width, Chart.Height)
            Chart.DrawToBitmap(Picture, New Drawing.Rectangle(0, 0, Chart.Width, Chart.Height))
            Dim Middle As Drawing.Point = CType(Chart.Diagram, DevExpress.XtraCharts.XYDiagram2D).DiagramToPoint(500, 14.75).Point
            Assert.Contains(Chart.GetPaletteEntries(1)(0).Color.ToArgb(), From y In Enumerable.Range(Middle.Y - 1, 3) Select Picture.GetPixel(Middle.X, y).ToArgb())
        End Using
    End Sub

    ' View, Display: J1 selected in the junction list, shifted right three times to the last
    ' column (not shown), OK: J1 is no longer shown (it stayed shown, 5), and the window opened
    ' again counts 1 junction shown.
    <Fact>
    Public Sub DisplayWindowHidesAJunction()
        BuildTwoPressureModel()
        Dialogs.Answer(Of WorkspaceDisplayForm)(Sub(f)
                                                    f.LST_ShowJcts.SetSelected(f.LST_ShowJcts.AFTListGetIndex(JctIndexFromTag(1)), True)
                                                    For i As Integer = 1 To 3
                                                        f.BTN_JShiftRight.PerformClick()
                                                    Next
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_ViewDisplay()
        Assert.Equal(0, JctObj(JctIndexFromTag(1)).ShowOnWorkspace)
        Dim Shown As String = Nothing
        Dialogs.Answer(Of WorkspaceDisplayForm)(Sub(f)
                                                    Shown = f.LBL_ShownNum_Junction.Text
                                                    f.BTN_Cancel.PerformClick()
                                                End Sub)
        FORMMDI.MNU_ViewDisplay()
        Assert.Equal("1", Shown)
    End Sub

    ' The two-pressure model with a second pipe P2 from J1, 2000 ft long, to J3 at 14.7 psia, run
    ' (hand flows as in LayerOptionsColourAndResultAreDrawn, 4.409E-4 lbm/sec in P1 and half that in
    ' P2: 0.02645 and 0.01323 lbm/min), the base layer's pipes (0, 160, 0), then on the layers tab
    ' New Layer, Color Map "Flow" and its settings.
    Private Shared Function FlowColorMap() As WorkspaceLayers_ColorMap_Form
        BuildTwoPressureModel()
        With New AFTAPI.AFTAPIService
            Assert.Equal("", .AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 3, 400, 300))
            Assert.Equal("", .AFTAPIAddPipe(2, 1, 3))
        End With
        AutoConnectAll(False)
        With JctObj(JctIndexFromTag(3))
            .JPresKnown.Pressure = 14.7!
            .JPresKnown.PressureUnits = "psia"
            .JPresKnown.Temperature = 68
            .JPresKnown.TemperatureUnits = "deg. F"
            .IsJctDefined(False, False)
        End With
        With PipeObj(2)
            .LengthUnits = "feet"
            .AddLengthSegment(2000)
            .IDUnits = "feet"
            .ID = 0.05
            .IsPipeDefined(True)
        End With
        SetModelStatus(False, True, False)
        FORMMDI.MNU_AnalysisRun()
        Dim Base As Workspace_Layers_Setup_Form = BaseLayerOptions()
        Base.UC_PipeJunctions.tb_PipesAll.PerformClick()
        AnswerColor(Drawing.Color.FromArgb(0, 160, 0))
        Base.UC_PipeJunctions.clr_PipeColorHeader.PerformClick()
        Base.BTN_OK.PerformClick()
        Dialogs.Answer(Of General_Textbox_Form)(Sub(f)
                                                    f.TXT_Name.Text = "Flow"
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.WorkspaceLayers.bbNewColorMapAnimation.PerformClick()
        Return BaseLayerOptions(0).UC_ColorMap
    End Function

    ' Pipe 1 a link basis and its pasted copy, pipe 2, linked to nothing, with automatic sizing on;
    ' the base layer's options, Special for the pipes: Pipe Input Properties, Pipe Linking, No
    ' Linking and Select Pipes ticks pipe 2 alone.
    <Fact>
    Public Sub SelectSpecialTicksThePipesWithNoLink()
        BuildTwoPressureModel()
        FORMMDI.MNU_EditSelectAll()
        Clipboard.Clear()
        FORMMDI.MNU_EditCopy()
        FORMMDI.MNU_EditPaste(WORKMOD.ProcessClipStrOffsetEnum.AvailableSpace)
        PipeObj(1).LinkData = -1
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        Dim Setup As Workspace_Layers_Setup_Form = BaseLayerOptions()
        Dim Ticked As String = Nothing
        Dialogs.Answer(Of SelectSpecialForm)(Sub(f)
                                                 f.BTN_SelectPipes_None.PerformClick()
                                                 f.CMB_SelectionType.SelectedIndex = f.CMB_SelectionType.AFTListGetIndex("Pipe Input Properties")
                                                 f.CMB_SubSelectionType.SelectedIndex = f.CMB_SubSelectionType.AFTListGetIndex("Pipe Linking")
                                                 f.CMB_Units.SelectedIndex = f.CMB_Units.AFTListGetIndex("No Linking")
                                                 f.BTN_Select_Pipes.PerformClick()
                                                 Ticked = String.Join(",", Enumerable.Range(0, f.LST_ShowPipes.Items.Count).Where(Function(i) f.LST_ShowPipes.GetItemChecked(i)).Select(Function(i) PipeObj(f.LST_ShowPipes.AFTList(i).Value).Number))
                                                 f.BTN_Cancel.PerformClick()
                                             End Sub)
        Setup.UC_PipeJunctions.tb_PipesSpecial.PerformClick()
        Setup.BTN_OK.PerformClick()
        Assert.Equal("2", Ticked)
    End Sub

    ' View, Model Data: the preferences' junction list with J2 deselected, J1 alone shown; Special
    ' for the junctions opens with J1 alone ticked, and its OK leaves J1 alone selected.
    <Fact>
    Public Sub ModelDataSpecialJunctionsKeepsTheShownJunctions()
        BuildTwoPressureModel()
        Dim Ticked As String = Nothing, Shown As String = Nothing
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm)
                                                   frm.TAB_Input.SelectedTab = frm.TAB_ShowSelected
                                                   frm.LST_ShowJcts.SetSelected(frm.LST_ShowJcts.AFTListGetIndex(JctIndexFromTag(2)), False)
                                                   Dialogs.Answer(Of SelectSpecialForm)(Sub(g)
                                                                                            Ticked = String.Join(",", Enumerable.Range(0, g.LST_ShowJcts.Items.Count).Where(Function(i) g.LST_ShowJcts.GetItemChecked(i)).Select(Function(i) JctObj(g.LST_ShowJcts.AFTList(i).Value).Number))
                                                                                            g.BTN_OK.PerformClick()
                                                                                        End Sub)
                                                   frm.BTN_SelectSpecialJcts.PerformClick()
                                                   Shown = String.Join(",", frm.LST_ShowJcts.SelectedIndices.Cast(Of Integer).Select(Function(i) JctObj(frm.LST_ShowJcts.AFTList(i).Value).Number))
                                                   frm.BTN_Cancel.PerformClick()
                                               End Sub)
        FORMMDI.MNU_ViewModelData()
        Assert.Equal("1", Ticked)
        Assert.Equal("1", Shown)
    End Sub

    ' The base layer's options (or, Root 0, the first colour map layer's), opened by a click on
    ' its options cell on the layers tab.
    Private Shared Function BaseLayerOptions(Optional ByVal Root As Integer = 1) As Workspace_Layers_Setup_Form
        Dim Layers As Workspace_Layers_UC = FORMMDI.WorkspaceLayers
        FORMMDI.DockLayer.DockManager1.ActivePanel = FORMMDI.DockLayer.DockPanel1
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbLayers
        Dim Tree As DevExpress.XtraTreeList.TreeList = Layers.TreeList_Layer
        Tree.FocusedNode = Tree.Nodes(Root).Nodes(0) ' the row the click is on
        Dim Cell As Drawing.Rectangle = Tree.ViewInfo.RowsInfo(Tree.FocusedNode).Cells.First(Function(c) c.Column Is Layers.cl_Options).Bounds
        GetType(Control).GetMethod("OnMouseDown", Hidden).Invoke(Tree, New Object() {New MouseEventArgs(MouseButtons.Left, 1, Cell.X + Cell.Width \ 2, Cell.Y + Cell.Height \ 2, 0)})
        Assert.True(Layers.frmWorkspaceLayersSetup.Visible)
        Return Layers.frmWorkspaceLayersSetup
    End Function

    ' A branch dragged from the toolbox and dropped on the workspace at a document point.
    Private Shared Sub DropBranch(ByVal At As Drawing.PointF)
        Dim Screen As Drawing.Point = FORMWorkspace.DiagramWS.PointToScreen(FORMWorkspace.DiagramWS.ConvertDocToView(At))
        FORMWorkspace.vw_DragDrop(FORMWorkspace.DiagramWS, New DragEventArgs(New DataObject("System.Windows.Forms.ToolStripItem", FORMWorkspace.IMGToolbox01), 0, Screen.X, Screen.Y, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ' Tools, User Options, Colors and Fonts: the row named Row double-clicked and given Colour in
    ' the colour dialog, OK.
    Private Shared Sub ChooseWorkspaceColour(ByVal Row As String, ByVal Colour As Drawing.Color)
        Dialogs.Answer(Of UserOptionsForm)(Sub(f)
                                                f.TVW_Options.SelectedNode = f.TVW_Options.Nodes.Find("WorkspaceColorFontKey", True)(0)
                                                Dim Grid = f.PNL_UserOptionControlFrame.Controls.OfType(Of OptionsWkspColors)().First().GRD_ColorsDefined
                                                Dim r As Integer = Enumerable.Range(1, Grid.Rows - 1).First(Function(i) Grid.TextMatrix(i, 0) = Row)
                                                Dim y As Integer = Enumerable.Range(0, r).Sum(Function(i) Grid.RowHeight(i)) + Grid.RowHeight(r) \ 2
                                                GetType(Control).GetMethod("OnMouseDown", Hidden).Invoke(Grid, New Object() {New MouseEventArgs(MouseButtons.Left, 1, Grid.ColWidth(0) \ 2, y, 0)})
                                                AnswerColor(Colour)
                                                GetType(Control).GetMethod("OnDoubleClick", Hidden).Invoke(Grid, New Object() {EventArgs.Empty})
                                                f.BTN_OK.PerformClick()
                                            End Sub)
        WorkspaceScenarioTests.ClickCommand(FORMMenus.tb_Tools_Options)
    End Sub

    ' Chooses Colour in the next colour dialog, as the user does in it.
    Friend Shared Sub AnswerColor(ByVal Colour As Drawing.Color)
        Dim Poll As New Timer With {.Interval = 20}
        AddHandler Poll.Tick, Sub()
                                  For Each f As Form In Application.OpenForms
                                      Dim Owner As Reflection.FieldInfo = f.GetType().GetField("owner", Hidden)
                                      If f.Visible AndAlso Owner IsNot Nothing AndAlso TypeOf Owner.GetValue(f) Is ColorDialog Then
                                          Poll.Stop()
                                          CType(Owner.GetValue(f), ColorDialog).Color = Colour
                                          f.DialogResult = DialogResult.OK
                                          Exit For
                                      End If
                                  Next
                              End Sub
        Poll.Start()
    End Sub

    Private Shared Function JctCentre(ByVal Tag As Integer) As Drawing.PointF
        Return JctObj(JctIndexFromTag(Tag)).GoJunction.Image.Center
    End Function

    ''' <summary>
    ''' The left button on the workspace, through the view's own handling: pressed (Clicks times)
    ''' at the first document point, moved through the next ones and let go at the last.
    ''' </summary>
    Private Shared Sub Mouse(ByVal Clicks As Integer, ByVal ParamArray At() As Drawing.PointF)
        For i As Integer = 0 To At.Length - 1
            Dim Point As Drawing.Point = FORMWorkspace.DiagramWS.ConvertDocToView(At(i))
            Dim Kind As String = If(i = 0, "Down", If(i = At.Length - 1, "Up", "Move"))
            GetType(Control).GetMethod("OnMouse" & Kind, Hidden).Invoke(FORMWorkspace.DiagramWS, New Object() {New MouseEventArgs(MouseButtons.Left, If(i = 0, Clicks, 0), Point.X, Point.Y, 0)})
        Next
    End Sub

    ' The colour the workspace draws at a document point (its own picture of what it shows).
    Private Shared Function Drawn(ByVal At As Drawing.PointF) As Drawing.Color
        Dim Point As Drawing.Point = FORMWorkspace.DiagramWS.ConvertDocToView(At)
        Using Picture As Drawing.Bitmap = FORMWorkspace.DiagramWS.GetBitmap()
            Return Picture.GetPixel(Point.X, Point.Y)
        End Using
    End Function

    ' The colour the workspace draws a label's text in (its darkest point: the text's edges are
    ' blended with the white behind it).
    Private Shared Function DrawnText(ByVal Label As AFTDiagramLabel) As Drawing.Color
        Dim TopLeft As Drawing.Point = FORMWorkspace.DiagramWS.ConvertDocToView(Label.Bounds.Location)
        Dim BottomRight As Drawing.Point = FORMWorkspace.DiagramWS.ConvertDocToView(New Drawing.PointF(Label.Bounds.Right, Label.Bounds.Bottom))
        Using Picture As Drawing.Bitmap = FORMWorkspace.DiagramWS.GetBitmap()
            Return (From x In Enumerable.Range(TopLeft.X, BottomRight.X - TopLeft.X) From y In Enumerable.Range(TopLeft.Y, BottomRight.Y - TopLeft.Y) Select Picture.GetPixel(x, y)).OrderBy(Function(c) c.GetBrightness()).First()
        End Using
    End Function

    ' The colour the screen shows at a document point of the workspace (a screen copy), once the
    ' windows have drawn what they were asked to.
    Private Shared Function OnScreen(ByVal At As Drawing.PointF) As Drawing.Color
        Application.DoEvents()
        Dim Point As Drawing.Point = FORMWorkspace.DiagramWS.PointToScreen(FORMWorkspace.DiagramWS.ConvertDocToView(At))
        Using Shot As New Drawing.Bitmap(1, 1)
            Drawing.Graphics.FromImage(Shot).CopyFromScreen(Point, Drawing.Point.Empty, New Drawing.Size(1, 1))
            Return Shot.GetPixel(0, 0)
        End Using
    End Function

End Class
