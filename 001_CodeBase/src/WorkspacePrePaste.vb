' Floating preview of a pending paste: a gray silhouette of the copied selection inside a blinking
' hatched frame, with Paste and Cancel buttons on it. The constructor renders the selection into a
' bitmap and places one hidden box per image node at the matching local position. SetPosition
' moves the preview to the mouse or to the selection's original spot. TryPaste pastes at once when
' picking in its bounds finds exactly one object, and otherwise shows the preview. A half-second
' timer rechecks overlap with junctions and flips the blink phase that Paint reads.
Imports RENVEVIA
Imports System.Linq
Imports Northwoods.Go

Public Class WorkspacePrePaste

    Inherits GoNode

    Dim timer As New Timer()
    ''' <summary>
    ''' ColorCurrent holds whichever of ColorOK or ColorBad the last junction check chose; Paint
    ''' uses it for both the frame and the hatch.
    ''' </summary>
    Dim ColorOK As Color = Color.LightGreen
    Dim ColorBad As Color = Color.OrangeRed
    Dim ColorCurrent As Color = Color.LightGreen

    ''' <summary>
    ''' One hidden box per AFTDiagramImage, in this node's local coordinates; only these boxes
    ''' are tested against junctions.
    ''' </summary>
    Dim Boxes As New List(Of GoRectangle)
    Dim RENVEVIAView As AFTDiagram

    ''' <summary>
    ''' Distance from the selection's left or top edge back to the grid line one cell before it.
    ''' Example: with a 20-unit cell and Left = 45, 45 Mod 20 + 20 = 25, so the box starts at 20.
    ''' </summary>
    Friend DeltaX As Single
    Friend DeltaY As Single

    ''' <summary>
    ''' One sixteenth of a grid cell width; the image and the hidden boxes are both shifted up by
    ''' it.
    ''' </summary>
    Friend adjust As Single

    Private WithEvents btnOK As GoButton
    Private WithEvents btnCancel As GoButton

    ''' <summary>
    ''' Offset picks the placement used by SetPosition; clipstring is compared with the clipboard
    ''' text so the preview hides once the clipboard changes.
    ''' </summary>
    Friend Property Offset As ProcessClipStrOffsetEnum
    Friend Property OriginalLocation As PointF
    Friend Property clipstring As String
    Friend Property DupSpecial As Boolean
    Friend Property DupIncrement As Integer
    Friend Property DupFailed As Boolean = False

    Public Sub New(ByVal Selection As GoSelection)
        MyBase.New()

        Dim bmp As Bitmap
        Dim Image As New GoImage

        Dim RENVEVIABounds As RENVEVIABounds
        Dim RENVEVIABoundsBox As RectangleF

        ' The preview can be dragged but not resized, reacts to clicks anywhere in its area, stays
        ' out of undo history, and is not printed.
        Selectable = True
        Movable = True
        Resizable = False

        PickableBackground = True
        SkipsUndoManager = True

        Printable = False

        RENVEVIAView = Selection.View

        ' Must run before reading RENVEVIABoundsSelectedAll, which holds the result.
        RENVEVIAView.AFTBoundsCompute(True)
        RENVEVIABounds = RENVEVIAView.AFTBoundsSelectedAll

        adjust = Selection.View.GridCellSize.Width / 16

        DeltaX = RENVEVIABounds.Left Mod Selection.View.GridCellSize.Width + Selection.View.GridCellSize.Width

        DeltaY = RENVEVIABounds.Top Mod Selection.View.GridCellSize.Height + Selection.View.GridCellSize.Height

        OriginalLocation = New PointF(RENVEVIABounds.Left, RENVEVIABounds.Top)

        ' The box runs from the grid-aligned corner to one cell past the right and bottom edges.
        ' Example: Left = 45, Right = 105, DeltaX = 25, cell 20 gives X = 20 and Width = (105 -
        ' 20) + 20 = 105.
        RENVEVIABoundsBox = New RectangleF(RENVEVIABounds.Left - DeltaX, RENVEVIABounds.Top - DeltaY, (RENVEVIABounds.Right - (RENVEVIABounds.Left - DeltaX)) + Selection.View.GridCellSize.Width, (RENVEVIABounds.bottom - (RENVEVIABounds.Top - DeltaY)) + Selection.View.GridCellSize.Height)

        For Each o As GoObject In Selection

            ' Pipe labels are hidden only while the bitmap is taken and are shown again after
            ' GetBitmapFromCollection, so they stay out of the silhouette.
            If TypeOf o Is AFTDiagramPipe Then
                CType(o, AFTDiagramPipe).AFTLabel.Visible = False
            End If

            If TypeOf o Is AFTDiagramImage Then

                Dim Box As New GoRectangle()
                Dim Node As AFTDiagramImage

                Node = CType(o, AFTDiagramImage)

                Dim Center As PointF = Node.Center

                Box.BrushColor = Color.Olive
                Box.AutoRescales = False
                Box.Size = Node.Size

                ' Converts the node center from document coordinates into this node's local frame,
                ' whose origin is the box's top-left corner.
                Center.X -= RENVEVIABoundsBox.Left

                Center.Y -= RENVEVIABoundsBox.Top

                ' Shifted up by adjust to line up with the image, which is placed at Top =
                ' -adjust.
                Center.Y -= adjust

                Box.Center = Center
                Box.Visible = False

                ' As children the boxes move with the preview; Boxes keeps them for the junction
                ' test.
                Add(Box)

                Boxes.Add(Box)

            End If

        Next

        bmp = RENVEVIAView.GetBitmapFromCollection(Selection, RENVEVIABoundsBox, True)

        For Each o As GoObject In Selection

            If TypeOf o Is AFTDiagramPipe Then
                CType(o, AFTDiagramPipe).AFTLabel.Visible = True
            End If

        Next

        ' The pixel at (1,1) is taken as the background color and made transparent before the
        ' remaining pixels are turned gray.
        bmp.MakeTransparent(bmp.GetPixel(1, 1))
        bmp = MakeSilhouette(bmp, Color.Gray)
        Image.Image = bmp
        Image.Reshapable = False
        Image.Resizable = False
        Image.Selectable = False
        Width = RENVEVIABoundsBox.Width
        Height = RENVEVIABoundsBox.Height

        Add(Image)

        Image.Top = -adjust
        Image.Left = 0

        btnOK = New GoButton()
        btnCancel = New GoButton()

        btnOK.AutoRescales = True
        btnCancel.AutoRescales = True

        btnOK.ResizesRealtime = True
        btnCancel.ResizesRealtime = True

        btnOK.Text = " Paste "
        btnCancel.Text = " Cancel "

        btnOK.Label.FontSize = 8
        btnCancel.Label.FontSize = 8

        btnOK.Left = 0
        ' Cancel sits 4 units right of Paste; Paint reapplies this spacing when the button width
        ' changes with zoom.
        btnCancel.Left = btnOK.Width + 4

        AddHandler btnOK.Action, AddressOf btnOKAction
        AddHandler btnCancel.Action, AddressOf btnCancelAction

        Add(btnOK)
        Add(btnCancel)

        timer.Interval = 500
        timer.Start()

        AddHandler timer.Tick, AddressOf timerTick

        ' Starts hidden; TryPaste shows it when the target area is not clear.
        Visible = False

    End Sub

    ''' <summary>
    ''' Picks up to 10000 objects entirely inside the preview's bounds; exactly one result pastes
    ''' now and returns True, and any other count shows the preview and returns False.
    ''' </summary>
    Public Function TryPaste() As Boolean

        Dim c As GoCollection

        c = RENVEVIAView.PickObjectsInRectangle(True, False, Bounds, GoPickInRectangleStyle.EntirelyContained, Nothing, 10000)

        If c.Count = 1 Then
            Paste()
            Return True
        Else
            Visible = True
            Return False
        End If

    End Function

    Friend Sub SetPosition()

        Dim DocPoint As PointF

        ' A changed clipboard means the preview no longer matches what would be pasted, so it
        ' hides without moving.
        If clipstring <> Clipboard.GetText Then
            Visible = False
            Exit Sub
        End If

        Select Case Offset

            Case ProcessClipStrOffsetEnum.MousePosition

                ' Follows the last mouse document point, then snaps when grid snapping is on; the
                ' snap starts from the already moved Location.
                DocPoint = RENVEVIAView.LastInput.DocPoint
                DoMove(RENVEVIAView, Location, DocPoint)

                If RENVEVIAView.RENVEVIASnaptoGrid Then DoMove(RENVEVIAView, Location, RENVEVIAView.Grid.SnapPoint(Location, Me, RENVEVIAView))

            Case Else

                ' Any other offset returns the preview to the selection's top-left corner as
                ' captured in the constructor.
                DoMove(RENVEVIAView, Location, OriginalLocation)

        End Select

    End Sub

    Public Sub btnOKAction(o As Object, e As GoInputEventArgs)
        Paste()
    End Sub
    ''' <summary>
    ''' Leaves pre-paste mode on the main form, runs the paste with the PrePasteLocation offset,
    ''' then hides the preview.
    ''' </summary>
    Public Sub Paste()

        FORMMDI.SetForPrePaste(False)

        WorkspacePasteCopy(RENVEVIAView, ProcessClipStrOffsetEnum.PrePasteLocation, 0)

        Visible = False

    End Sub

    Public Sub btnCancelAction(o As Object, e As GoInputEventArgs)
        FORMMDI.SetForPrePaste(False)
        Visible = False
    End Sub

    ''' <summary>
    ''' Left empty so selecting the preview draws no selection or resize handles.
    ''' </summary>
    Public Overrides Sub AddSelectionHandles(sel As GoSelection, selectedObj As GoObject)
        'Do NOthing
    End Sub

    ''' <summary>
    ''' Looks at junctions entirely inside the preview's bounds and tests each hidden box against
    ''' the junction image, leaving that junction's loop at the first hit. Any hit turns the frame
    ''' red-orange and disables Paste with gray text; otherwise the frame is green and Paste is
    ''' enabled.
    ''' </summary>
    Public Sub CheckIntersections()

        Dim c As GoCollection
        Dim interferance As Boolean
        c = RENVEVIAView.PickObjectsInRectangle(True, True, Bounds, GoPickInRectangleStyle.EntirelyContained, Nothing, 10000)

        Dim rect As RectangleF

        For Each o As GoObject In c

            If TypeOf o Is RENVEVIADiagramJunction Then

                For Each box As GoRectangle In Boxes
                    rect = New RectangleF(box.Bounds.Left + Left, box.Bounds.Top + Top, box.Bounds.Width, box.Bounds.Height)
                    rect = box.Bounds
                    If rect.IntersectsWith(CType(o, RENVEVIADiagramJunction).Image.Bounds) Then
                        interferance = True
                        Exit For
                    End If
                Next

            End If
        Next

        If interferance Then
            ColorCurrent = ColorBad
            btnOK.ActionEnabled = False
            btnOK.Label.TextColor = Color.Gray
        Else
            ColorCurrent = ColorOK
            btnOK.ActionEnabled = True
            btnOK.Label.TextColor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' Blink phase flipped on each timer tick; Paint picks the dash pattern and hatch density from
    ''' it.
    ''' </summary>
    Dim [switch] As Boolean
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As GoView)

        If Me.Document IsNot Nothing Then

            ' Dividing by the zoom keeps button text the same size on screen; at DocScale 2 the
            ' font size becomes 4.
            If btnOK.Label.FontSize <> 8 / view.DocScale Then
                btnOK.Label.FontSize = 8 / view.DocScale
            End If
            If btnCancel.Label.FontSize <> 8 / view.DocScale Then
                btnCancel.Label.FontSize = 8 / view.DocScale
            End If

            If btnCancel.Left <> btnOK.Left + btnOK.Width + 4 Then
                btnCancel.Left = btnOK.Left + btnOK.Width + 4
            End If

        End If

        ' Pen and brushes are rebuilt and disposed on every paint, so a change to ColorCurrent
        ' shows up on the next repaint.
        Dim NewPen As New Pen(ColorCurrent)

        NewPen.DashStyle = Drawing2D.DashStyle.Custom

        ' Alternating 4-2 and 2-2 dashes each tick makes the border appear to move.
        If [switch] Then
            NewPen.DashPattern = New Single() {4, 2}
        Else
            NewPen.DashPattern = New Single() {2, 2}
        End If

        NewPen.Width = 2

        g.DrawRectangle(NewPen, Bounds.X, Bounds.Y, Bounds.Width, Bounds.Height)
        NewPen.Dispose()

        Dim hb1 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent20, ColorCurrent, Color.Transparent)
        Dim hb2 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent25, ColorCurrent, Color.Transparent)

        If [switch] Then
            g.FillRectangle(hb1, Bounds.X, Bounds.Y, Bounds.Width, Bounds.Height)
        Else
            g.FillRectangle(hb2, Bounds.X, Bounds.Y, Bounds.Width, Bounds.Height)
        End If
        hb1.Dispose()
        hb2.Dispose()

        ' Base painting comes last, so the image and buttons are drawn over the hatch.
        MyBase.Paint(g, view)

    End Sub

    ''' <summary>
    ''' Runs every 500 ms: rechecks junction overlap, flips the blink phase, and invalidates views
    ''' so Paint shows the new state.
    ''' </summary>
    Public Sub timerTick(ByVal o As Object, ByVal e As System.EventArgs)

        CheckIntersections()

        If [switch] Then
            [switch] = False
        Else
            [switch] = True
        End If

        InvalidateViews()

    End Sub

    ''' <summary>
    ''' Changes the given bitmap in place and returns the same object; pixels whose ARGB value is 0
    ''' are skipped, and every other pixel takes the given color. It uses GetPixel and SetPixel for
    ''' each of width times height pixels.
    ''' </summary>
    Public Function MakeSilhouette(ByVal bmp As Bitmap, _
                                   ByVal color As Color) As Bitmap

        Dim x, y As Integer

        Dim SeethroughCheck As Color

        For x = 0 To bmp.Width - 1

            For y = 0 To bmp.Height - 1

                SeethroughCheck = bmp.GetPixel(x, y)

                If SeethroughCheck.ToArgb = 0 Then Continue For

                bmp.SetPixel(x, y, color)

            Next

        Next

        Return bmp

    End Function

End Class
