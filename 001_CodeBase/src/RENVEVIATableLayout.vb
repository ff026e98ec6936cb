''' <summary>
''' A two-column table of captions (left) and inputs (right), drawn as a grid: the table's
''' BackColor shows through an AFTControlborder-wide gap round every cell. With AFTPerformLayout
''' the layout gives each row that holds a visible control the height AFTCellHeight, folds the other
''' rows to nothing, colours the cells' controls (AFTColorLeft in the first column, AFTColorRight in
''' the others) and sets the table's own height to the sum plus AFTHeightAdjust.
''' </summary>
Public Class RENVEVIATableLayout
    Inherits TableLayoutPanel

    Private mCellHeight As Integer = 20
    Private mColorLeft As Color = SystemColors.Control
    Private mColorRight As Color = Color.White
    Private mControlBorder As Integer = 1
    Private mControlPadding As Integer = 4
    Private mHeightAdjust As Integer
    Private mPerformLayout As Boolean = True
    Private mInLayout As Boolean

    Public Property AFTCellHeight As Integer
        Get
            Return mCellHeight
        End Get
        Set(value As Integer)
            mCellHeight = value
            PerformLayout()
        End Set
    End Property

    Public Property AFTColorLeft As Color
        Get
            Return mColorLeft
        End Get
        Set(value As Color)
            mColorLeft = value
            PerformLayout()
        End Set
    End Property

    Public Property AFTColorRight As Color
        Get
            Return mColorRight
        End Get
        Set(value As Color)
            mColorRight = value
            PerformLayout()
        End Set
    End Property

    Public Property AFTControlborder As Integer
        Get
            Return mControlBorder
        End Get
        Set(value As Integer)
            mControlBorder = value
            PerformLayout()
        End Set
    End Property

    ''' <summary>
    ''' Inner left and right padding given to the cells' controls.
    ''' </summary>
    Public Property AFTControlPadding As Integer
        Get
            Return mControlPadding
        End Get
        Set(value As Integer)
            mControlPadding = value
            PerformLayout()
        End Set
    End Property

    Public Property AFTHeightAdjust As Integer
        Get
            Return mHeightAdjust
        End Get
        Set(value As Integer)
            mHeightAdjust = value
            PerformLayout()
        End Set
    End Property

    Public Property AFTPerformLayout As Boolean
        Get
            Return mPerformLayout
        End Get
        Set(value As Boolean)
            mPerformLayout = value
            PerformLayout()
        End Set
    End Property

    Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
        If mPerformLayout AndAlso Not mInLayout Then
            mInLayout = True
            Try
                Dim Total As Integer = mControlBorder
                For r As Integer = 0 To RowCount - 1
                    Dim Used As Boolean = False
                    ' A row is one cell high, or as high as a control that may be taller (a list).
                    Dim Cell As Integer = mCellHeight + mControlBorder
                    For c As Integer = 0 To ColumnCount - 1
                        Dim ctl As Control = GetControlFromPosition(c, r)
                        If ctl Is Nothing Then Continue For
                        ctl.Margin = New Padding(mControlBorder, mControlBorder, If(c = ColumnCount - 1, mControlBorder, 0), 0)
                        ctl.Padding = New Padding(mControlPadding, 0, mControlPadding, 0)
                        ctl.BackColor = If(c = 0, mColorLeft, mColorRight)
                        If ctl.Visible Then Used = True
                        If ctl.Visible AndAlso ctl.MaximumSize.Height > Cell Then Cell = ctl.MaximumSize.Height + mControlBorder
                    Next
                    Dim h As Single = If(Used, Cell, 0)
                    If r < RowStyles.Count Then
                        RowStyles(r).SizeType = SizeType.Absolute
                        RowStyles(r).Height = h
                    Else
                        RowStyles.Add(New RowStyle(SizeType.Absolute, h))
                    End If
                    Total += CInt(h)
                Next
                Height = Math.Max(0, Total + mHeightAdjust)
            Finally
                mInLayout = False
            End Try
        End If
        MyBase.OnLayout(levent)
    End Sub

End Class
