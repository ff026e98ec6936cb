' Wraps one diagram annotation node so the rest of the model can treat it as a CAnnotation. The
' look and position properties read and write straight through to the node GoAnnotation, while the
' anchor, scenario list, z-order, lock and owning window are kept here. The constructor links the
' two objects both ways. For a node with no leader line, it also gives the node a hidden two-point
' line and a default look, which the line-end properties rely on. BuildData and ParseData turn the
' whole annotation into one '|'-separated line and back, and CopyMeFrom reuses that round trip to
' copy another annotation. FillEditGrid and CopyDataFromGrid work as a pair: the first lists
' property groups in a grid with their group number in RowData, and the second copies the checked
' groups from a source annotation.
Option Strict Off
Option Explicit On

''' <summary>
''' One annotation of the model: a text box with an optional leader line, shown on the workspace
''' (OwnerForm 1) or the visual report (OwnerForm 2). Its look lives on the diagram node
''' GoAnnotation; this object adds the anchor, the scenarios it shows in, the z-order, the lock and
''' the model-file line (BuildData / ParseData).
''' </summary>
Friend Class CAnnotation

    ''' <summary>
    ''' The diagram node that holds the look and the box and line geometry. Every look and position
    ''' property below reads and writes it, so it must be set before any of them is used; the
    ''' constructor sets it.
    ''' </summary>
    Private mvarGoAnnotation As AFTDiagramAnnotation
    ''' <summary>
    ''' Scenario path names the annotation shows in, consulted only while ShowInAllScenarios is
    ''' False. AddScenario keeps the list free of duplicates, and names compare case-sensitively.
    ''' </summary>
    Private mvarScenarios As New List(Of String)
    ''' <summary>
    ''' Draw object numbers indexed by form, with slots 0 to 2, so FormIndex 1 (workspace) and 2
    ''' (visual report) both fit. An index above 2 throws IndexOutOfRangeException.
    ''' </summary>
    Private mvarImageIndex(2) As Integer

    Public ID As Integer
    Public Name As String = ""
    Public AnchorType As Integer
    Public AnchorObjTag As Integer
    ''' <summary>
    ''' Nonzero makes a workspace-owned annotation show on the visual report as well, as IsShownOnVR
    ''' checks.
    ''' </summary>
    Public ShowOnVR As Integer
    Public ShowInAllScenarios As Boolean = True
    Public ZOrder As Integer
    ''' <summary>
    ''' 1 means the workspace and 2 the visual report, as AnnotationOwnerEnum numbers them.
    ''' </summary>
    Public OwnerForm As Integer = 1
    Public Locked As Boolean
    Public Selected As Boolean
    Public LineClicked As Boolean
    Public ImageKeepAspect As Boolean
    Public ImageStretch As Boolean
    Public ContentAlignment As System.Drawing.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Public VRObject As AFTDiagramAnnotation

    ''' <summary>
    ''' goAnnot is not checked, so a null node fails at the first member access below.
    ''' </summary>
    Public Sub New(ByVal goAnnot As AFTDiagramAnnotation)
        mvarGoAnnotation = goAnnot
        ' Only a node with no leader line gets the defaults below, so a node that already has a
        ' line keeps its whole look untouched.
        If goAnnot.Line Is Nothing Then
            Dim NewLine As New AFTDiagramAnnotationLine
            NewLine.parentAnnotation = goAnnot
            ' Both ends start at the bottom centre of the box: Left 10, Width 40 and Bottom 30
            ' give (30, 30), so the hidden line has zero length until moved. Two points are added
            ' because LineX2 and LineY2 read point 1.
            Dim p As New PointF(goAnnot.Left + goAnnot.Width / 2, goAnnot.Bottom)
            NewLine.AddPoint(p)
            NewLine.AddPoint(p)
            NewLine.Visible = False
            goAnnot.Line = NewLine
            goAnnot.ShowText = True
            goAnnot.BorderShow = True
            goAnnot.BorderWidth = 1
            goAnnot.TextFont = New Font("Arial", 10)
            goAnnot.TextColor = Color.Black
            goAnnot.borderColor = Color.Black
            goAnnot.BackgroundColor = Color.White
            goAnnot.LineColor = Color.Black
            goAnnot.LineThickness = 1
            goAnnot.ImagePath = ""
        End If
        ' Back-link from node to wrapper, set whether or not defaults were applied, so code
        ' holding only the node can reach this object.
        goAnnot.AFTAnnotation = Me
    End Sub

    Public ReadOnly Property GoAnnotation() As AFTDiagramAnnotation
        Get
            Return mvarGoAnnotation
        End Get
    End Property

#Region "Look (kept on the diagram node)"
    Public Property Text() As String
        Get
            Return mvarGoAnnotation.Text
        End Get
        Set(ByVal value As String)
            mvarGoAnnotation.Text = value
        End Set
    End Property

    Public Property ShowText() As Boolean
        Get
            Return mvarGoAnnotation.ShowText
        End Get
        Set(ByVal value As Boolean)
            mvarGoAnnotation.ShowText = value
        End Set
    End Property

    Public Property TextColor() As Color
        Get
            Return mvarGoAnnotation.TextColor
        End Get
        Set(ByVal value As Color)
            mvarGoAnnotation.TextColor = value
        End Set
    End Property

    Public Property Font() As Font
        Get
            Return mvarGoAnnotation.TextFont
        End Get
        Set(ByVal value As Font)
            mvarGoAnnotation.TextFont = value
        End Set
    End Property

    Public Property ShowTextBox() As Boolean
        Get
            Return mvarGoAnnotation.BorderShow
        End Get
        Set(ByVal value As Boolean)
            mvarGoAnnotation.BorderShow = value
        End Set
    End Property

    ''' <summary>0 rectangle, 1 ellipse, 2 rounded rectangle.</summary>
    Public Property Shape() As Integer
        Get
            Return mvarGoAnnotation.BorderShape
        End Get
        Set(ByVal value As Integer)
            mvarGoAnnotation.BorderShape = value
        End Set
    End Property

    Public Property BorderStyle() As System.Drawing.Drawing2D.DashStyle
        Get
            Return mvarGoAnnotation.borderStyle
        End Get
        Set(ByVal value As System.Drawing.Drawing2D.DashStyle)
            mvarGoAnnotation.borderStyle = value
        End Set
    End Property

    Public Property BorderThickness() As Single
        Get
            Return mvarGoAnnotation.BorderWidth
        End Get
        Set(ByVal value As Single)
            mvarGoAnnotation.BorderWidth = value
        End Set
    End Property

    Public Property BorderColor() As Color
        Get
            Return mvarGoAnnotation.borderColor
        End Get
        Set(ByVal value As Color)
            mvarGoAnnotation.borderColor = value
        End Set
    End Property

    Public Property FillColor() As Color
        Get
            Return mvarGoAnnotation.BackgroundColor
        End Get
        Set(ByVal value As Color)
            mvarGoAnnotation.BackgroundColor = value
        End Set
    End Property

    Public Property CornerRadius() As Integer
        Get
            Return mvarGoAnnotation.BorderCornerRadius
        End Get
        Set(ByVal value As Integer)
            mvarGoAnnotation.BorderCornerRadius = value
        End Set
    End Property

    Public Property ShowLine() As Integer
        Get
            ' CInt of a Boolean gives -1 for True, so a visible line reads as -1, not 1. The
            ' setter treats any nonzero value as visible, so both values round-trip through
            ' BuildData and ParseData.
            Return CInt(mvarGoAnnotation.Line.Visible)
        End Get
        Set(ByVal value As Integer)
            mvarGoAnnotation.Line.Visible = (value <> 0)
        End Set
    End Property

    Public Property LineStyle() As Integer
        Get
            Return mvarGoAnnotation.LineStyle
        End Get
        Set(ByVal value As Integer)
            mvarGoAnnotation.LineStyle = value
        End Set
    End Property

    Public Property LineThickness() As Integer
        Get
            Return mvarGoAnnotation.LineThickness
        End Get
        Set(ByVal value As Integer)
            mvarGoAnnotation.LineThickness = value
        End Set
    End Property

    Public Property LineColor() As Color
        Get
            Return mvarGoAnnotation.LineColor
        End Get
        Set(ByVal value As Color)
            mvarGoAnnotation.LineColor = value
        End Set
    End Property

    Public Property ShowStartArrow() As Integer
        Get
            Return mvarGoAnnotation.ShowStartArrow
        End Get
        Set(ByVal value As Integer)
            mvarGoAnnotation.ShowStartArrow = value
        End Set
    End Property

    Public Property ShowEndArrow() As Integer
        Get
            Return mvarGoAnnotation.ShowEndArrow
        End Get
        Set(ByVal value As Integer)
            mvarGoAnnotation.ShowEndArrow = value
        End Set
    End Property

    Public Property ArrowSize() As Integer
        Get
            Return mvarGoAnnotation.ArrowSize
        End Get
        Set(ByVal value As Integer)
            mvarGoAnnotation.ArrowSize = value
        End Set
    End Property

    Public Property ImagePath() As String
        Get
            Return mvarGoAnnotation.ImagePath
        End Get
        Set(ByVal value As String)
            mvarGoAnnotation.ImagePath = value
        End Set
    End Property
#End Region

#Region "Position (box corners and line ends, in workspace units)"
    Public Property X1() As Single
        Get
            Return mvarGoAnnotation.Left
        End Get
        Set(ByVal value As Single)
            mvarGoAnnotation.Left = value
        End Set
    End Property

    Public Property Y1() As Single
        Get
            Return mvarGoAnnotation.Top
        End Get
        Set(ByVal value As Single)
            mvarGoAnnotation.Top = value
        End Set
    End Property

    Public Property X2() As Single
        Get
            Return mvarGoAnnotation.Right
        End Get
        Set(ByVal value As Single)
            ' Only the width is stored, computed against the current Left: with Left 10, setting
            ' X2 to 50 gives Width 40. Set X1 before X2, otherwise moving X1 afterwards shifts the
            ' right edge along with it.
            mvarGoAnnotation.Width = value - mvarGoAnnotation.Left
        End Set
    End Property

    Public Property Y2() As Single
        Get
            Return mvarGoAnnotation.Bottom
        End Get
        Set(ByVal value As Single)
            ' As with X2, Height becomes the value minus the current Top, so set Y1 first.
            mvarGoAnnotation.Height = value - mvarGoAnnotation.Top
        End Set
    End Property

    Private Function LinePoint(ByVal i As Integer) As PointF
        ' A missing line, or a line with too few points, reads as PointF.Empty, that is (0, 0),
        ' rather than throwing.
        If mvarGoAnnotation.Line Is Nothing OrElse mvarGoAnnotation.Line.PointsCount <= i Then Return PointF.Empty
        Return mvarGoAnnotation.Line.GetPoint(i)
    End Function

    Private Sub SetLinePoint(ByVal i As Integer, ByVal x As Single, ByVal y As Single)
        ' Writes are silently dropped in the same cases where LinePoint reads as empty.
        If mvarGoAnnotation.Line Is Nothing OrElse mvarGoAnnotation.Line.PointsCount <= i Then Return
        mvarGoAnnotation.Line.SetPoint(i, New PointF(x, y))
    End Sub

    Public Property LineX1() As Single
        Get
            Return LinePoint(0).X
        End Get
        Set(ByVal value As Single)
            ' Each single-coordinate setter rewrites the whole point, taking the other coordinate
            ' from its current value.
            SetLinePoint(0, value, LinePoint(0).Y)
        End Set
    End Property

    Public Property LineY1() As Single
        Get
            Return LinePoint(0).Y
        End Get
        Set(ByVal value As Single)
            SetLinePoint(0, LinePoint(0).X, value)
        End Set
    End Property

    Public Property LineX2() As Single
        Get
            Return LinePoint(1).X
        End Get
        Set(ByVal value As Single)
            SetLinePoint(1, value, LinePoint(1).Y)
        End Set
    End Property

    Public Property LineY2() As Single
        Get
            Return LinePoint(1).Y
        End Get
        Set(ByVal value As Single)
            SetLinePoint(1, LinePoint(1).X, value)
        End Set
    End Property

    Public ReadOnly Property TrueX1() As Single
        Get
            Return X1
        End Get
    End Property

    Public ReadOnly Property TrueY1() As Single
        Get
            Return Y1
        End Get
    End Property

    Public ReadOnly Property TrueX2() As Single
        Get
            Return X2
        End Get
    End Property

    Public ReadOnly Property TrueY2() As Single
        Get
            Return Y2
        End Get
    End Property

    Public ReadOnly Property TrueLineX1() As Single
        Get
            Return LineX1
        End Get
    End Property

    Public ReadOnly Property TrueLineY1() As Single
        Get
            Return LineY1
        End Get
    End Property

    Public ReadOnly Property TrueLineX2() As Single
        Get
            Return LineX2
        End Get
    End Property

    Public ReadOnly Property TrueLineY2() As Single
        Get
            Return LineY2
        End Get
    End Property
#End Region

#Region "Draw objects and scenarios"
    ''' <summary>The draw object number of the annotation on form FormIndex (1 workspace, 2 visual report); 0 for none.</summary>
    Public Property ImageIndex(ByVal FormIndex As Integer) As Integer
        Get
            Return mvarImageIndex(FormIndex)
        End Get
        Set(ByVal value As Integer)
            mvarImageIndex(FormIndex) = value
        End Set
    End Property

    ''' <summary>The number of scenarios listed; setting 0 empties the list.</summary>
    Public Property NumScenariosShown() As Integer
        Get
            Return mvarScenarios.Count
        End Get
        Set(ByVal value As Integer)
            ' Only 0 has an effect; any other value leaves the list as it is, since the count
            ' follows from the names added.
            If value = 0 Then mvarScenarios.Clear()
        End Set
    End Property

    ''' <summary>True when the annotation shows in scenario ScenarioPath.</summary>
    Default Public ReadOnly Property Scenario(ByVal FormIndex As Integer, ByVal ScenarioPath As String) As Boolean
        Get
            ' FormIndex does not affect the result. ShowInAllScenarios short-circuits, so the list
            ' is searched only when it is False.
            Return ShowInAllScenarios OrElse mvarScenarios.Contains(ScenarioPath)
        End Get
    End Property

    ''' <summary>True when the annotation does not show in ScenarioPath (by default the current scenario).</summary>
    Public ReadOnly Property Hidden(Optional ByVal FormIndex As Integer = 0, Optional ByVal ScenarioPath As String = Nothing) As Boolean
        Get
            ' Nothing selects the scenario ScenarioMgr reports as current.
            If ScenarioPath Is Nothing Then ScenarioPath = ScenarioMgr.CurrentPathName
            Return Not Scenario(FormIndex, ScenarioPath)
        End Get
    End Property

    ''' <summary>
    ''' True when the box (Part 1) or the line (Part 2) reaches left of or above the origin, so the
    ''' window must widen its scale to show it.
    ''' </summary>
    Public Function CheckLocationProblems(ByVal Part As Integer) As Boolean
        ' Part 1 tests the box's top-left corner; any other Part tests the line, using the smaller
        ' coordinate of its two ends. For example, ends (5, 5) and (-2, 8) give a minimum X of -2,
        ' so the result is True.
        If Part = 1 Then Return X1 < 0 Or Y1 < 0
        Return Math.Min(LineX1, LineX2) < 0 Or Math.Min(LineY1, LineY2) < 0
    End Function

    Public Function IsInScenario(ByVal FormIndex As Integer, ByVal ScenarioPath As String) As Boolean
        ' Unlike IsShownOnVR, this requires the window to be the owner; ShowOnVR is not consulted.
        Return OwnerForm = FormIndex AndAlso Scenario(FormIndex, ScenarioPath)
    End Function

    Public ReadOnly Property IsShownOnWorkspace() As Boolean
        Get
            Return OwnerForm = 1 AndAlso Scenario(1, ScenarioMgr.CurrentPathName)
        End Get
    End Property

    Public ReadOnly Property IsShownOnVR() As Boolean
        Get
            ' Shown when owned by the visual report or, for a workspace annotation, when ShowOnVR
            ' is nonzero. Either way, the current scenario must also show it.
            Return (OwnerForm = 2 Or ShowOnVR <> 0) AndAlso Scenario(2, ScenarioMgr.CurrentPathName)
        End Get
    End Property

    Public Sub AddScenario(ByVal ScenarioPath As String)
        If Not mvarScenarios.Contains(ScenarioPath) Then mvarScenarios.Add(ScenarioPath)
    End Sub

    Public Sub RemoveScenario(ByVal ScenarioPath As String)
        mvarScenarios.Remove(ScenarioPath)
    End Sub

    Public Sub ClearAllScenarios()
        mvarScenarios.Clear()
    End Sub

    Public Sub ChangeScenarioName(ByVal OldName As String, ByVal NewName As String)
        Dim i As Integer = mvarScenarios.IndexOf(OldName)
        ' Renames in place, keeping the entry's position; an OldName not in the list changes
        ' nothing.
        If i >= 0 Then mvarScenarios(i) = NewName
    End Sub

    ''' <summary>A new scenario ToScenarioPath shows the annotation when FromScenarioPath does.</summary>
    Public Sub DupShowInScenario(ByVal FromScenarioPath As String, ByVal ToScenarioPath As String)
        ' Only the explicit list is consulted; an annotation with ShowInAllScenarios set shows in
        ' the new scenario anyway through Scenario.
        If mvarScenarios.Contains(FromScenarioPath) Then AddScenario(ToScenarioPath)
    End Sub
#End Region

#Region "Model file"
    ''' <summary>
    ''' The annotation as one line of fields split on '|': settings, box and line, the image path,
    ''' the scenarios (split on ';') and last the text, whose '|' need no escape.
    ''' </summary>
    Public Function BuildData() As String
        ' Fields are appended in a fixed order that ParseData reads back by position, f(0) to
        ' f(39). Adding, removing or moving a field here needs the same change there and in
        ' NumFields.
        Dim f As New List(Of String)
        Dim tf As Font = Font
        ' A missing font is written as Arial 10 without changing the node, so the line always has
        ' a three-part font field.
        If tf Is Nothing Then tf = New Font("Arial", 10)
        f.Add(CStr(ID))
        f.Add(CStr(AnchorType))
        f.Add(CStr(AnchorObjTag))
        f.Add(CStr(ShowOnVR))
        ' Booleans are written with CStr, giving True or False, which CBool reads back in
        ' ParseData.
        f.Add(CStr(ShowInAllScenarios))
        f.Add(CStr(ZOrder))
        f.Add(CStr(Locked))
        f.Add(CStr(OwnerForm))
        f.Add(CStr(ShowText))
        ' Colours are stored as OLE integers in BGR order; for example, Color.Red is written as
        ' 255.
        f.Add(CStr(ColorTranslator.ToOle(TextColor)))
        ' The font field is name;size;style, with style being the FontStyle flags as a number;
        ' bold Arial 10 is written as Arial;10;1.
        f.Add(tf.Name & ";" & CStr(tf.Size) & ";" & CStr(CInt(tf.Style)))
        f.Add(CStr(ShowTextBox))
        f.Add(CStr(Shape))
        f.Add(CStr(CInt(BorderStyle)))
        f.Add(CStr(BorderThickness))
        f.Add(CStr(ColorTranslator.ToOle(BorderColor)))
        f.Add(CStr(ColorTranslator.ToOle(FillColor)))
        f.Add(CStr(CornerRadius))
        f.Add(CStr(ShowLine))
        f.Add(CStr(LineStyle))
        f.Add(CStr(LineThickness))
        f.Add(CStr(ColorTranslator.ToOle(LineColor)))
        f.Add(CStr(ShowStartArrow))
        f.Add(CStr(ShowEndArrow))
        f.Add(CStr(ArrowSize))
        f.Add(CStr(ImageKeepAspect))
        f.Add(CStr(ImageStretch))
        f.Add(CStr(CInt(ContentAlignment)))
        ' The line's lockedalign is written as its ContentAlignment number.
        f.Add(CStr(CInt(mvarGoAnnotation.Line.lockedalign)))
        f.Add(CStr(X1))
        f.Add(CStr(Y1))
        ' Width and height are stored rather than X2 and Y2, so ParseData can set the box in one
        ' Bounds assignment.
        f.Add(CStr(mvarGoAnnotation.Width))
        f.Add(CStr(mvarGoAnnotation.Height))
        f.Add(CStr(LineX1))
        f.Add(CStr(LineY1))
        f.Add(CStr(LineX2))
        f.Add(CStr(LineY2))
        f.Add(ImagePath)
        ' Scenario names are joined on ';'. An empty list writes an empty field, which ParseData
        ' reads back as no scenarios.
        f.Add(String.Join(";", mvarScenarios.ToArray()))
        ' Text goes last so that any '|' inside it stays part of it: ParseData splits into at most
        ' 40 fields, and the last one keeps the rest of the line.
        f.Add(Text)
        Return String.Join("|", f.ToArray())
    End Function

    ''' <summary>Reads a line BuildData wrote; a line with too few fields changes nothing.</summary>
    Public Sub ParseData(ByVal DataString As String, ByVal FileAppNum As Integer, Optional ByVal FileVersion As Integer = 0)
        ' Matches the 40 fields BuildData writes. The split limit keeps any '|' in the text within
        ' f(39): text a|b makes 41 pieces when joined, but Split returns 40, with f(39) = a|b.
        Const NumFields As Integer = 40
        If DataString Is Nothing Then Return
        ' Trim removes surrounding whitespace from the whole line, and so also from the end of the
        ' text field.
        Dim f() As String = DataString.Trim.Split(New Char() {"|"c}, NumFields)
        ' A line with fewer than 40 fields, such as 1|2|3, returns before anything is assigned. A
        ' later field that fails to convert throws, leaving the fields before it already set.
        If f.Length < NumFields Then Return
        ID = CInt(f(0))
        AnchorType = CInt(f(1))
        AnchorObjTag = CInt(f(2))
        ShowOnVR = CInt(f(3))
        ShowInAllScenarios = CBool(f(4))
        ZOrder = CInt(f(5))
        Locked = CBool(f(6))
        OwnerForm = CInt(f(7))
        ShowText = CBool(f(8))
        TextColor = ColorTranslator.FromOle(CInt(f(9)))
        Dim ff() As String = f(10).Split(";"c)
        ' The font changes only when the field has exactly three parts; otherwise the current font
        ' stays.
        If ff.Length = 3 Then Font = New Font(ff(0), CSng(ff(1)), CType(CInt(ff(2)), FontStyle))
        ShowTextBox = CBool(f(11))
        Shape = CInt(f(12))
        BorderStyle = CType(CInt(f(13)), System.Drawing.Drawing2D.DashStyle)
        BorderThickness = CSng(f(14))
        BorderColor = ColorTranslator.FromOle(CInt(f(15)))
        FillColor = ColorTranslator.FromOle(CInt(f(16)))
        CornerRadius = CInt(f(17))
        ShowLine = CInt(f(18))
        LineStyle = CInt(f(19))
        LineThickness = CInt(f(20))
        LineColor = ColorTranslator.FromOle(CInt(f(21)))
        ShowStartArrow = CInt(f(22))
        ShowEndArrow = CInt(f(23))
        ArrowSize = CInt(f(24))
        ImageKeepAspect = CBool(f(25))
        ImageStretch = CBool(f(26))
        ContentAlignment = CType(CInt(f(27)), System.Drawing.ContentAlignment)
        mvarGoAnnotation.Line.lockedalign = CType(CInt(f(28)), System.Drawing.ContentAlignment)
        ' The box is set in one assignment from the stored left, top, width and height, so the
        ' X1-before-X2 ordering does not apply here.
        mvarGoAnnotation.Bounds = New RectangleF(CSng(f(29)), CSng(f(30)), CSng(f(31)), CSng(f(32)))
        ' The line ends go through SetLinePoint, so they take effect only if the node's line has
        ' at least two points, as the constructor ensures for a new line.
        LineX1 = CSng(f(33))
        LineY1 = CSng(f(34))
        LineX2 = CSng(f(35))
        LineY2 = CSng(f(36))
        ImagePath = f(37)
        ' The list is replaced, not merged; empty names from an empty field are skipped.
        mvarScenarios.Clear()
        For Each s As String In f(38).Split(";"c)
            If s <> "" Then mvarScenarios.Add(s)
        Next
        Text = f(39)
    End Sub
#End Region

    ''' <summary>Takes every setting, the place and the scenarios of Other; the ID stays this annotation's own.</summary>
    Public Sub CopyMeFrom(ByVal Other As CAnnotation)
        ' The copy goes through the file line, so exactly the fields BuildData writes are copied.
        ' Name is not in the line and is copied afterwards, while Selected, LineClicked, VRObject
        ' and the draw object numbers keep their own values.
        Dim OwnID As Integer = ID
        ParseData(Other.BuildData(), appNumbers.appNumberCurrent)
        Name = Other.Name
        ' ParseData overwrote ID with Other's, so the saved value is put back.
        ID = OwnID
    End Sub

#Region "Same-as grid"
    ''' <summary>
    ''' Group numbers stored in each grid row's RowData. CopyDataFromGrid selects on them, so the
    ''' two methods must agree on these values.
    ''' </summary>
    Private Enum annotlistItems
        annotlistText = 1
        annotlistTextBox = 2
        annotlistLine = 3
        annotlistImage = 4
        annotlistZOrder = 5
        annotlistScenarios = 6
    End Enum

    ''' <summary>Lists the annotation's property groups in the same-as grid (check column 1, item in RowData).</summary>
    Public Function FillEditGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        Dim ChkBit As Boolean
        ' Clearing first makes the rows added below the grid's only rows, in this order.
        GEGrid.Rows = 0
        ChkBit = CommonControls.AddGEGridSection(GEGrid, "Annotation", 0, 0)
        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Text Font and Color", "", 0, annotlistItems.annotlistText, "")
        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Text Box", "", 0, annotlistItems.annotlistTextBox, "")
        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Line and Arrows", "", 0, annotlistItems.annotlistLine, "")
        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Image", ImagePath, 0, annotlistItems.annotlistImage, "")
        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Z Order", "", 0, annotlistItems.annotlistZOrder, "")
        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Show In Scenarios", "", 0, annotlistItems.annotlistScenarios, "")
        Return True
    End Function

    ''' <summary>Copies from SourceAnnot the property groups checked in the same-as grid.</summary>
    Public Function CopyDataFromGrid(ByRef SourceAnnot As CAnnotation, ByRef DataGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        ' Starts at row 1, so row 0 is never copied from. Each remaining row is copied only when
        ' its check box in column 1 is checked.
        For Y As Integer = 1 To DataGrid.Rows - 1
            If DataGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Y, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                Select Case DataGrid.RowData(Y)
                    Case annotlistItems.annotlistText
                        ShowText = SourceAnnot.ShowText
                        TextColor = SourceAnnot.TextColor
                        ' Font is a reference type, so both annotations then share the same Font
                        ' object.
                        Font = SourceAnnot.Font
                    Case annotlistItems.annotlistTextBox
                        ShowTextBox = SourceAnnot.ShowTextBox
                        Shape = SourceAnnot.Shape
                        BorderStyle = SourceAnnot.BorderStyle
                        BorderThickness = SourceAnnot.BorderThickness
                        BorderColor = SourceAnnot.BorderColor
                        FillColor = SourceAnnot.FillColor
                        CornerRadius = SourceAnnot.CornerRadius
                    Case annotlistItems.annotlistLine
                        ShowLine = SourceAnnot.ShowLine
                        LineStyle = SourceAnnot.LineStyle
                        LineThickness = SourceAnnot.LineThickness
                        LineColor = SourceAnnot.LineColor
                        ShowStartArrow = SourceAnnot.ShowStartArrow
                        ShowEndArrow = SourceAnnot.ShowEndArrow
                        ArrowSize = SourceAnnot.ArrowSize
                    Case annotlistItems.annotlistImage
                        ImagePath = SourceAnnot.ImagePath
                        ImageKeepAspect = SourceAnnot.ImageKeepAspect
                        ImageStretch = SourceAnnot.ImageStretch
                    Case annotlistItems.annotlistZOrder
                        ZOrder = SourceAnnot.ZOrder
                    Case annotlistItems.annotlistScenarios
                        ShowInAllScenarios = SourceAnnot.ShowInAllScenarios
                        ' A new list is built, so later scenario edits on either annotation do not
                        ' affect the other.
                        mvarScenarios = New List(Of String)(SourceAnnot.mvarScenarios)
                End Select
            End If
        Next
        ' The node's views are invalidated once, after all checked groups have been copied.
        mvarGoAnnotation.InvalidateViews()
        Return False
    End Function
#End Region

End Class

''' <summary>What an annotation is anchored to (CAnnotation.AnchorType).</summary>
Friend Enum AnchorTypeEnums
    AtNone = 0
    AtJunction = 1
    AtPipe = 2
End Enum

''' <summary>The window that owns an annotation (CAnnotation.OwnerForm).</summary>
Friend Enum AnnotationOwnerEnum
    ownerWorkspace = 1
    ownerVisualReport = 2
End Enum

''' <summary>The shapes of an annotation (CAnnotation.Shape): 0 to 2 as the annotation window lists them, then line and arrow.</summary>
Friend Enum AnnotationLineEnum
    aBox = 0
    aEllipse = 1
    aRoundBox = 2
    ''' <summary>
    ''' aLine and aArrow lie past the three box shapes, 0 to 2, that the Shape property's summary
    ''' lists.
    ''' </summary>
    aLine = 3
    aArrow = 4
End Enum
