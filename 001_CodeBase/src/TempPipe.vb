' Defines two fixed diagram objects tied to a PCFObject: TempPipe draws a link with a small square
' at every point, and TempJct draws an image. Both are created with a usage mode and cannot be
' moved or resized. When the diagram selects or deselects them, they change how they look and
' raise SelectionGot or SelectionLost with themselves and their PCFObj. Those events are raised
' only while FORMWorkspace.DiagramWS has focus.
Imports Northwoods.Go
Imports Northwoods.Go.Tools
Imports Northwoods.Go.Library
Imports System.Drawing.Drawing2D
Imports System.Drawing.Design
Class TempPipe
    Inherits Northwoods.Go.GoLink

    'Indica che il componente è selezionato sulla toolbar
    Friend Event SelectionGot(ByVal obj As Northwoods.Go.GoObject, ByVal PCFObj As PCFObject)
    Friend Event SelectionLost(ByVal obj As Northwoods.Go.GoObject, ByVal PCFObj As PCFObject)

    'proprietà sull'oggetto PCF
    Friend Property PCFObj As PCFObject

    ''' <summary>
    ''' The setter changes PenColor at once as well as storing the value, so the new colour shows
    ''' immediately. OnLostSelection later returns to this value.
    ''' </summary>
    Friend Property DefaultColor() As System.Drawing.Color
        Get
            Return mVarDefaultColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.PenColor = value
            mVarDefaultColor = value
        End Set
    End Property
    Dim mVarDefaultColor As Color = System.Drawing.Color.Gray

    Friend Property Selected As Boolean = False

    Friend Property UsageType As TransferPipeLayout_Form.FormUsageEnum

    Friend Property VisibleText As Boolean
    ''' <summary>
    ''' A 6-point font in the FORMMDI font family, used only for the point labels drawn in Paint.
    ''' </summary>
    Dim fnt As New System.Drawing.Font(FORMMDI.Font.FontFamily.Name, 6)

    Public Sub New(ByVal Usage As TransferPipeLayout_Form.FormUsageEnum)
        MyBase.New()
        Resizable = False
        Movable = False

        UsageType = Usage
    End Sub

    ''' <summary>
    ''' Draws the base link first, then overlays markers and labels in the current pen colour. While
    ''' the link is selected, the markers therefore use the selection colour too.
    ''' </summary>
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As Northwoods.Go.GoView)

        If Visible Then
            MyBase.Paint(g, view)

            Using br As New System.Drawing.SolidBrush(Me.PenColor)

            Dim rect As RectangleF
            Dim p As PointF

            ' Point n of the link is labelled from PCFObj.PCFPoints(n). In CNF mode with text
            ' visible, PCFObj must be set and hold at least PointsCount points.
            For n As Integer = 0 To Me.PointsCount - 1
                p = Me.GetPoint(n)

                ' Centres a 4x4 square on the point. For example, a point at (10,10) fills from
                ' (8,8) to (12,12).
                rect.X = p.X - 2
                rect.Y = p.Y - 2
                rect.Width = 4
                rect.Height = 4

                g.FillRectangle(br, rect)

                If VisibleText = True Then
                    If UsageType = TransferPipeLayout_Form.FormUsageEnum.FormUsageENumCNF Then
                        ' The label starts 4 units right of and 4 units above the point, just
                        ' clear of the square's right edge.
                        g.DrawString(PCFObj.PCFPoints(n).DisplayInfo, fnt, Brushes.Black, p.X + 4, p.Y - 4)
                    End If
                End If
            Next
            End Using
        End If
    End Sub

    Public Overrides Sub OnGotSelection(ByVal selection As Northwoods.Go.GoSelection)
        MyBase.OnGotSelection(selection)

        Selected = True
        ' A selected pipe is drawn 4 wide in the view's primary selection colour. OnLostSelection
        ' restores width 1 and DefaultColor.
        Me.PenWidth = 4

        If Me.PenColor <> selection.View.PrimarySelectionColor Then
            Me.PenColor = selection.View.PrimarySelectionColor
        End If


        ' Selection changes made while the workspace diagram lacks focus update the look but
        ' notify no listener.
        If FORMWorkspace.DiagramWS.Focused Then
            RaiseEvent SelectionGot(Me, PCFObj)
        End If
    End Sub

    Public Overrides Sub OnLostSelection(ByVal sel As Northwoods.Go.GoSelection)
        MyBase.OnLostSelection(sel)

        Me.PenWidth = 1

        If Me.PenColor <> DefaultColor Then
            Me.PenColor = DefaultColor
        End If

        Selected = False

        If FORMWorkspace.DiagramWS.Focused Then
            RaiseEvent SelectionLost(Me, PCFObj)
        End If
    End Sub
End Class

Class TempJct
    Inherits Northwoods.Go.GoImage

    'Indica che il componente è selezionato sulla toolbar
    Friend Event SelectionGot(ByVal Gobj As GoObject, ByVal Pobj As PCFObject)
    Friend Event SelectionLost(ByVal Gobj As GoObject, ByVal Pobj As PCFObject)

    'proprietà sull'oggetto PCF
    Friend Property PCFObj As PCFObject

    Friend Property OriginalJunctionType As JunctionTypeEnum = -1

    'proprietà sullo stile, sulle dimensioni, ecc
    Friend Property DefaultColor() As System.Drawing.Color
        Get
            Return mVarDefaultColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' Unlike TempPipe, this setter only stores the colour and does not change any pen.
            mVarDefaultColor = value
        End Set
    End Property
    Dim mVarDefaultColor As Color = System.Drawing.Color.Gray

    Friend Property Selected As Boolean = False

    Friend Property UsageType As TransferPipeLayout_Form.FormUsageEnum

    Public Sub New(ByVal usage As TransferPipeLayout_Form.FormUsageEnum)
        MyBase.New()

        Me.Resizable = False
        Me.Movable = False

        UsageType = usage
    End Sub

    'Rappresentazione grafica del componente
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As Northwoods.Go.GoView)
        If Me.Visible Then
            MyBase.Paint(g, view)

            ' The image has no pen of its own, so selection is shown by outlining its bounds in
            ' the view's primary selection colour.
            If Selected = True Then
                Dim aR As RectangleF = Me.Bounds
                Using aPen As New Pen(view.PrimarySelectionColor)
                    g.DrawRectangle(aPen, aR.X, aR.Y, aR.Width, aR.Height)
                End Using
            End If
        End If
    End Sub

    Public Overrides Sub AddSelectionHandles(ByVal sel As Northwoods.Go.GoSelection, ByVal selectedObj As Northwoods.Go.GoObject)
        MyBase.AddSelectionHandles(sel, selectedObj)

    End Sub

    Public Overrides Sub OnGotSelection(ByVal selection As Northwoods.Go.GoSelection)
        MyBase.OnGotSelection(selection)

        Selected = True


        ' Only the Selected flag changes here. The outline itself appears on the next Paint, and
        ' the event is raised only while the workspace diagram has focus.
        If FORMWorkspace.DiagramWS.Focused Then
            RaiseEvent SelectionGot(Me, PCFObj)
        End If
    End Sub

    Public Overrides Sub OnLostSelection(ByVal sel As Northwoods.Go.GoSelection)
        MyBase.OnLostSelection(sel)

        Selected = False

        If FORMWorkspace.DiagramWS.Focused Then
            RaiseEvent SelectionLost(Me, PCFObj)
        End If
    End Sub

End Class
