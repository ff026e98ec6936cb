' Stand-in for Northwoods Go (GoDiagram): the overview control (GoOverview) showing another view's document with a rectangle for that view's visible area.
Imports System.Drawing.Drawing2D

Namespace Northwoods.Go

    ''' <summary>
    ''' A small view of the document of Observed, scaled to fit, with OverviewRect marking what
    ''' Observed shows; dragging the rectangle scrolls Observed.
    ''' </summary>
    Public Class GoOverview
        Inherits GoView

        Private mObserved As GoView
        Private ReadOnly mRect As GoRectangle
        Private mDraggingRect As Boolean
        Private mGrab As SizeF

        Public Sub New()
            MyBase.New()
            AllowMove = False
            AllowDelete = False
            AllowCopy = False
            mRect = New GoRectangle()
            mRect.PenColor = Color.Magenta
            mRect.PenWidth = 2
            mRect.Selectable = False
            mRect.Printable = False
            ViewLayer.Add(mRect)
        End Sub

        Public Property Observed As GoView
            Get
                Return mObserved
            End Get
            Set(value As GoView)
                If mObserved IsNot Nothing Then
                    RemoveHandler mObserved.Invalidated, AddressOf ObservedChanged
                    RemoveHandler mObserved.Resize, AddressOf ObservedChanged
                End If
                mObserved = value
                If value IsNot Nothing Then
                    Document = value.Document
                    AddHandler value.Invalidated, AddressOf ObservedChanged
                    AddHandler value.Resize, AddressOf ObservedChanged
                End If
                UpdateView()
            End Set
        End Property

        ''' <summary>The rectangle of the observed view's visible area, in document coordinates.</summary>
        Public ReadOnly Property OverviewRect As GoRectangle
            Get
                Return mRect
            End Get
        End Property

        Private Sub ObservedChanged(sender As Object, e As EventArgs)
            If mObserved IsNot Nothing AndAlso mObserved.Document IsNot Document Then Document = mObserved.Document
            UpdateView()
        End Sub

        ''' <summary>
        ''' Unlike GoDiagram's GoOverview, which rescales itself so that the whole observed document
        ''' fits, this stub never changes its own scale and only moves OverviewRect.
        ''' </summary>
        Private Sub UpdateView()
            If mObserved Is Nothing Then
                mRect.Visible = False
                Return
            End If
            mRect.Visible = True
            mRect.SkipsUndoManager = True
            mRect.Bounds = New RectangleF(mObserved.DocPosition, mObserved.DocExtent)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Dim p As PointF = ConvertViewToDoc(e.Location)
            If mObserved IsNot Nothing AndAlso e.Button = MouseButtons.Left AndAlso mRect.Bounds.Contains(p) Then
                mDraggingRect = True
                mGrab = New SizeF(p.X - mRect.Left, p.Y - mRect.Top)
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If mDraggingRect Then
                Dim p As PointF = ConvertViewToDoc(e.Location)
                mObserved.DocPosition = New PointF(p.X - mGrab.Width, p.Y - mGrab.Height)
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            mDraggingRect = False
            MyBase.OnMouseUp(e)
        End Sub
    End Class

End Namespace
