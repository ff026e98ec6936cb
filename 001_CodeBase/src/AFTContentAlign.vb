''' <summary>
''' A small pad of buttons for picking an alignment. ContentAlignment shows 3x3 buttons, one per
''' System.Drawing.ContentAlignment; VerticalAlignment a column of three (TopLeft, MiddleLeft,
''' BottomLeft); HorizontalAlignment a row of three (TopLeft, TopCenter, TopRight); One a single
''' button standing for MiddleCenter. Value is the picked ContentAlignment as an Integer, or -1 when
''' no button is picked. A click picks that button and raises ValueChanged.
''' </summary>
Public Class AFTContentAlign
    Inherits Control

    Public Enum AFTAlignSelectEnum
        One
        ContentAlignment
        VerticalAlignment
        HorizontalAlignment
    End Enum

    Public Event ValueChanged(ByVal o As AFTContentAlign)

    Private mAlignSelectStyle As AFTAlignSelectEnum = AFTAlignSelectEnum.ContentAlignment
    Private mValue As Integer = -1
    Private mButtonColor As Color = Color.Empty
    Private mButtonSelectedForeColor As Color = Color.White
    Private mShowText As Boolean = True

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property AFTAlignSelectStyle As AFTAlignSelectEnum
        Get
            Return mAlignSelectStyle
        End Get
        Set(value As AFTAlignSelectEnum)
            mAlignSelectStyle = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Setting it draws the pad again; only a click raises ValueChanged.
    ''' </summary>
    Public Property Value As Integer
        Get
            Return mValue
        End Get
        Set(value As Integer)
            mValue = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Fill of the buttons that are not picked; Empty draws them in ControlLight.
    ''' </summary>
    Public Property ButtonColor As Color
        Get
            Return mButtonColor
        End Get
        Set(value As Color)
            mButtonColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Text colour of the picked button, which is filled in the Highlight colour.
    ''' </summary>
    Public Property ButtonSelectedForeColor As Color
        Get
            Return mButtonSelectedForeColor
        End Get
        Set(value As Color)
            mButtonSelectedForeColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Writes the short name of each alignment (TL, MC...) in its button.
    ''' </summary>
    Public Property ShowText As Boolean
        Get
            Return mShowText
        End Get
        Set(value As Boolean)
            mShowText = value
            Invalidate()
        End Set
    End Property

    ' The alignments shown, row by row, with the number of columns.
    Private Function Cells(ByRef Columns As Integer) As ContentAlignment()
        Select Case mAlignSelectStyle
            Case AFTAlignSelectEnum.One
                Columns = 1
                Return New ContentAlignment() {ContentAlignment.MiddleCenter}
            Case AFTAlignSelectEnum.VerticalAlignment
                Columns = 1
                Return New ContentAlignment() {ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft}
            Case AFTAlignSelectEnum.HorizontalAlignment
                Columns = 3
                Return New ContentAlignment() {ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight}
            Case Else
                Columns = 3
                Return New ContentAlignment() {ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight,
                                               ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight,
                                               ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight}
        End Select
    End Function

    Private Function CellRectangle(ByVal Index As Integer, ByVal Count As Integer, ByVal Columns As Integer) As Rectangle
        Dim Rows As Integer = CInt(Math.Ceiling(Count / Columns))
        Dim w As Integer = Math.Max(1, (ClientSize.Width - 1) \ Columns)
        Dim h As Integer = Math.Max(1, (ClientSize.Height - 1) \ Rows)
        Return New Rectangle((Index Mod Columns) * w, (Index \ Columns) * h, w - 1, h - 1)
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim Columns As Integer
        Dim Aligns() As ContentAlignment = Cells(Columns)
        Dim Normal As Color = If(mButtonColor.IsEmpty, SystemColors.ControlLight, mButtonColor)
        For i As Integer = 0 To Aligns.Length - 1
            Dim r As Rectangle = CellRectangle(i, Aligns.Length, Columns)
            Dim Picked As Boolean = (mValue = CInt(Aligns(i)))
            Using b As New SolidBrush(If(Picked, SystemColors.Highlight, Normal))
                e.Graphics.FillRectangle(b, r)
            End Using
            e.Graphics.DrawRectangle(SystemPens.ControlDark, r)
            If mShowText Then
                Dim Name As String = Aligns(i).ToString
                Dim Abbrev As String = Name.Substring(0, 1) & Name.Substring(Name.IndexOfAny("CLR".ToCharArray, 1), 1)
                TextRenderer.DrawText(e.Graphics, Abbrev, Font, r, If(Picked, mButtonSelectedForeColor, ForeColor),
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End If
        Next
    End Sub

    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        Dim Columns As Integer
        Dim Aligns() As ContentAlignment = Cells(Columns)
        For i As Integer = 0 To Aligns.Length - 1
            If CellRectangle(i, Aligns.Length, Columns).Contains(e.Location) Then
                Value = CInt(Aligns(i))
                RaiseEvent ValueChanged(Me)
                Exit For
            End If
        Next
    End Sub

End Class
