' Stand-in for Northwoods Go (GoDiagram), Northwoods.Go.Draw: the colour picker control (GoColorControl) and its enums.

Namespace Northwoods.Go.Draw

    Public Enum GoPropertyModifierChoice
        Selection = 0
        Document = 1
    End Enum

    Public Enum GoPropertyModifierPart
        Pen = 0
        Fill = 1
        Text = 2
    End Enum

    ''' <summary>A colour swatch; clicking it opens a colour dialog, and a new colour raises ColorChanged.</summary>
    Public Class GoColorControl
        Inherits UserControl

        Private mColor As Color = Color.Black
        Private mOldColor As Color = Color.Black

        Public Event ColorChanged As EventHandler

        Public Sub New()
            MyBase.New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            Size = New Size(48, 24)
        End Sub

        Public Property Color As Color
            Get
                Return mColor
            End Get
            Set(value As Color)
                If value = mColor Then Return
                mOldColor = mColor
                mColor = value
                Invalidate()
                OnColorChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property OldColor As Color
            Get
                Return mOldColor
            End Get
            Set(value As Color)
                mOldColor = value
            End Set
        End Property

        Public Property PropertyChoice As GoPropertyModifierChoice = GoPropertyModifierChoice.Selection
        Public Property PropertyPart As GoPropertyModifierPart = GoPropertyModifierPart.Fill
        Public Property SolidOnly As Boolean
        Public Property View As GoView

        Protected Overridable Sub OnColorChanged(e As EventArgs)
            RaiseEvent ColorChanged(Me, e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r As Rectangle = ClientRectangle
            r.Inflate(-2, -2)
            Using br As New SolidBrush(mColor)
                e.Graphics.FillRectangle(br, r)
            End Using
            e.Graphics.DrawRectangle(SystemPens.ControlDark, r)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Using dlg As New ColorDialog()
                dlg.Color = mColor
                dlg.SolidColorOnly = SolidOnly
                If dlg.ShowDialog(Me) = DialogResult.OK Then Color = dlg.Color
            End Using
        End Sub
    End Class

End Namespace
