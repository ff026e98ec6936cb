Public Class GraphCancel
    Friend Property DisplayStatusCancel As Boolean
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public Sub DisplayStatus(ByVal msg As String, ByVal AllowCancel As Boolean)
        ' Opening the window clears any earlier cancel, so a new run starts uncancelled.
        If Not Me.Visible Then
            DisplayStatusCancel = False
            Me.StartPosition = FormStartPosition.Manual
            Dim myScreen As Screen = Screen.FromControl(FORMMDI)
            Dim areaSize As New Point(myScreen.Bounds.Left, myScreen.Bounds.Top)
            ' The window is centred horizontally on the screen holding FORMMDI. The top set here
            ' is replaced after Show.
            areaSize.X = areaSize.X + myScreen.Bounds.Width / 2 - Me.Width / 2
            areaSize.Y += myScreen.Bounds.Height / 2
            Me.Location = areaSize
            Me.Show()
            ' This is 40 pixels above centre on the screen holding FORMMDI. For example, a screen top of 0,
            ' a height of 1080 and a form height of 128 give 0 + 1080/2 - 64 - 40 = 436.
            Me.Top = myScreen.Bounds.Top + myScreen.Bounds.Height / 2 - Me.Height / 2 - 40
        End If
        Me.BringToFront()
        txtMessage.Text = msg
        btnCancel.Visible = AllowCancel
        ' An empty message hides the window but leaves DisplayStatusCancel as it was.
        If msg = "" Then Me.Visible = False
        btnCancel.Focus()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DisplayStatusCancel = True
    End Sub
    Private Sub GraphCancel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub

    Private Sub GraphCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter, txtMessage.MouseEnter, btnCancel.MouseEnter
        Cursor = Windows.Forms.Cursors.Default
    End Sub
    Private Sub GraphCancel_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseMove, txtMessage.MouseMove, btnCancel.MouseMove
        Cursor = Windows.Forms.Cursors.Default
    End Sub

    Private Sub GraphCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave, txtMessage.MouseLeave, btnCancel.MouseLeave
        ' The default cursor shows only over this window, and leaving it restores the wait cursor.
        Cursor = Windows.Forms.Cursors.WaitCursor
    End Sub

End Class
