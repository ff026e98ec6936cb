''' <summary>
''' Asks how many pages across (ComboBox1) and down (ComboBox2) the print preview fits the drawing
''' to. PrinterForm.FitToPages fills the combos with loadCombos and reads the chosen numbers.
''' </summary>
Friend Class PrinterFormPages
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both combos are drop-down lists, so only the counts loadCombos adds can be picked, and
    ''' neither has a selection until the caller sets one.
    ''' </summary>
    Public WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Public WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button

    ''' <summary>
    ''' Builds the dialog's controls in code; their sizes and positions fit the fixed 172 by 117
    ''' client area.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        ' Layout is held while the controls are set up; ResumeLayout(False) leaves it to the next
        ' layout pass rather than doing it at once.
        Me.SuspendLayout()
        Me.Label1.Text = "Pages wide:"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(95, 12)
        Me.ComboBox1.Size = New System.Drawing.Size(60, 21)
        Me.Label2.Text = "Pages tall:"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Location = New System.Drawing.Point(95, 42)
        Me.ComboBox2.Size = New System.Drawing.Size(60, 21)
        Me.BTN_OK.Text = "OK"
        ' The buttons' DialogResult closes the dialog with that result on click, so ShowDialog
        ' returns OK or Cancel without any Click handler.
        Me.BTN_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BTN_OK.Location = New System.Drawing.Point(12, 80)
        Me.BTN_OK.Size = New System.Drawing.Size(70, 25)
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(88, 80)
        Me.BTN_Cancel.Size = New System.Drawing.Size(70, 25)
        ' Enter presses OK and Esc presses Cancel.
        Me.AcceptButton = Me.BTN_OK
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(172, 117)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.ComboBox1, Me.Label2, Me.ComboBox2, Me.BTN_OK, Me.BTN_Cancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        ' Shown with ShowDialog, the dialog is centred over its owner.
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Fit to Pages"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Lists 1 to 10 in both combos, so a SelectedIndex is the page count minus one.
    ''' </summary>
    Public Sub loadCombos()
        Dim i As Integer
        ' Clearing first lets loadCombos run again without doubling the items; any earlier
        ' selection is lost.
        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()
        ' Each item's text is the count itself, for example "3" at index 2.
        For i = 1 To 10
            ComboBox1.Items.Add(i.ToString)
            ComboBox2.Items.Add(i.ToString)
        Next i
    End Sub
End Class
