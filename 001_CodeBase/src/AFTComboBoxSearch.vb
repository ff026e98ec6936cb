''' <summary>
''' A search text box sits over a drop-down list. Choosing a list entry copies it into the box, and
''' typing clears the list selection. Text changes in the box are passed on as AFTSearchTextChanged.
''' The control keeps its height at 20 and the box 16 pixels narrower than itself.
''' </summary>
Public Class AFTComboBoxSearch
    Friend Event AFTSearchTextChanged(ByVal textSearch As String)
    Friend AFTTextBoxSearch1 As New AFTTextBoxSearch

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AFTTextBoxSearch1.Location = New Point(0, 0)
        AFTTextBoxSearch1.Width = Me.Width - 16

        ' Label1 becomes a one-pixel dim grey line docked along the bottom edge.
        Label1.Height = 1
        Label1.BackColor = Color.DimGray
        Label1.BringToFront()
        Label1.Dock = DockStyle.Bottom

        Me.Controls.Add(AFTTextBoxSearch1)

        AFTTextBoxSearch1.BringToFront()

        AddHandler AFTTextBoxSearch1.AFTSeachTextChanged, AddressOf AftTextBoxSearch1_AFTSeachTextChanged
        AddHandler AFTTextBoxSearch1.KeyDown, AddressOf AftTextBoxSearch1_KeyDown


    End Sub

    Private Sub AFTComboBoxSearch_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ' Every layout pass resets Height to 20, overriding any height set by a parent or the
        ' designer.
        Height = 20
    End Sub

    Private Sub AFTComboBoxSearch_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        AFTTextBoxSearch1.Location = New Point(0, 0)
        AFTTextBoxSearch1.Width = Me.Width - 16
    End Sub

    Private Sub AftTextBoxSearch1_AFTSeachTextChanged(ByVal textSearch As String)

        ' An empty search also clears the list selection, so an old choice does not stay selected.
        If textSearch = "" Then
            ComboBox1.SelectedIndex = -1
        End If

        RaiseEvent AFTSearchTextChanged(textSearch)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Nothing is copied when no entry is selected, including after the -1 set by these
        ' handlers. Focus still returns to the box.
        If Not (ComboBox1.SelectedItem Is Nothing Or ComboBox1.SelectedIndex = -1) Then
            AFTTextBoxSearch1.Text = ComboBox1.SelectedItem.ToString
        End If

        AFTTextBoxSearch1.Focus()

    End Sub

    Private Sub AftTextBoxSearch1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Any key press clears the list selection. The selection change that results then returns
        ' focus to the box.
        ComboBox1.SelectedIndex = -1
    End Sub
End Class
