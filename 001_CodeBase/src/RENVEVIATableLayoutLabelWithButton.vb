''' <summary>
''' A table caption with a small +/- button at its left that folds a second row away: collapsed
''' (AFTCollapse = True) hides AFTCollapseControlLeft and AFTCollapseControlRight and shows
''' AFTCollapseText; expanded shows them and AFTExpandText. The button's tip says what a click will
''' do (AFTCollapseTip while collapsed, AFTExpandTip while expanded). Every change of state raises
''' Collapse; UpdateText puts the matching caption and tip in place.
''' </summary>
Friend Class RENVEVIATableLayoutLabelWithButton
    Inherits Label

    Public Event Collapse(ByVal collapsed As Boolean)

    Private WithEvents mButton As New Button
    Private mTip As New ToolTip
    Private mCollapse As Boolean
    Private mCollapseControlLeft As Control
    Private mCollapseControlRight As Control

    Public Property AFTCollapseText As String = ""
    Public Property AFTExpandText As String = ""
    Public Property AFTCollapseTip As String = ""
    Public Property AFTExpandTip As String = ""

    ''' <summary>
    ''' Kept for the list the caption belongs to; the caption itself does not use it.
    ''' </summary>
    Public Property AFTListControl As AFTListControl

    ''' <summary>
    ''' Kept for the designer; the caption itself does not use it.
    ''' </summary>
    Public Property AFTDisplayAllItems As Boolean

    ''' <summary>
    ''' When True a click on the button changes nothing.
    ''' </summary>
    Public Property SuppressButtonClick As Boolean

    Public Sub New()
        mButton.Size = New Size(13, 13)
        mButton.FlatStyle = FlatStyle.Flat
        mButton.FlatAppearance.BorderSize = 1
        mButton.Padding = New Padding(0)
        mButton.TabStop = False
        Controls.Add(mButton)
    End Sub

    Public ReadOnly Property AFTCollapseButton As Button
        Get
            Return mButton
        End Get
    End Property

    Public Property AFTCollapseControlLeft As Control
        Get
            Return mCollapseControlLeft
        End Get
        Set(value As Control)
            mCollapseControlLeft = value
        End Set
    End Property

    Public Property AFTCollapseControlRight As Control
        Get
            Return mCollapseControlRight
        End Get
        Set(value As Control)
            mCollapseControlRight = value
        End Set
    End Property

    Public Property AFTCollapse As Boolean
        Get
            Return mCollapse
        End Get
        Set(value As Boolean)
            If value = mCollapse Then Exit Property
            mCollapse = value
            If mCollapseControlLeft IsNot Nothing Then mCollapseControlLeft.Visible = Not value
            If mCollapseControlRight IsNot Nothing Then mCollapseControlRight.Visible = Not value
            mButton.Invalidate()
            RaiseEvent Collapse(value)
        End Set
    End Property

    Public Sub UpdateText()
        Text = If(mCollapse, AFTCollapseText, AFTExpandText)
        mTip.SetToolTip(mButton, If(mCollapse, AFTCollapseTip, AFTExpandTip))
    End Sub

    ' The button shows "+" while collapsed and "-" while expanded, drawn as lines.
    Private Sub mButton_Paint(sender As Object, e As PaintEventArgs) Handles mButton.Paint
        Dim c As Integer = mButton.Width \ 2
        Dim m As Integer = mButton.Height \ 2
        e.Graphics.DrawLine(Pens.Black, 3, m, mButton.Width - 4, m)
        If mCollapse Then e.Graphics.DrawLine(Pens.Black, c, 3, c, mButton.Height - 4)
    End Sub

    Private Sub mButton_Click(sender As Object, e As EventArgs) Handles mButton.Click
        If SuppressButtonClick Then Exit Sub
        AFTCollapse = Not mCollapse
    End Sub

    Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
        MyBase.OnLayout(levent)
        mButton.Location = New Point(2, Math.Max(0, (Height - mButton.Height) \ 2))
    End Sub

End Class
