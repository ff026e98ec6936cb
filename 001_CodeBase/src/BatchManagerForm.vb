''' <summary>
''' File, Batch Run: runs a list of model files one after the other without stopping for
''' messages. Each model is opened, solved (RunSolver in batch mode) and its output saved beside
''' it as a .dat output file; the messages a run would have shown are listed with its result.
''' </summary>
Friend Class BatchManagerForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents LST_Models As New ListBox
    Friend WithEvents LST_Log As New ListBox
    Friend WithEvents BTN_Add As New Button
    Friend WithEvents BTN_Remove As New Button
    Friend WithEvents BTN_Run As New Button
    Friend WithEvents BTN_Close As New Button

    Public Sub New()
        LST_Models.Location = New Point(12, 12)
        LST_Models.Size = New Size(420, 120)
        LST_Models.HorizontalScrollbar = True
        LST_Log.Location = New Point(12, 175)
        LST_Log.Size = New Size(510, 160)
        LST_Log.HorizontalScrollbar = True
        BTN_Add.Text = "Add..."
        BTN_Add.Location = New Point(442, 12)
        BTN_Remove.Text = "Remove"
        BTN_Remove.Location = New Point(442, 42)
        BTN_Run.Text = "Run"
        BTN_Run.Location = New Point(442, 110)
        BTN_Close.Text = "Close"
        BTN_Close.Location = New Point(442, 345)
        ' With CancelButton set below, both the Close button and the Escape key close the dialog
        ' with a Cancel result.
        BTN_Close.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {LST_Models, LST_Log, BTN_Add, BTN_Remove, BTN_Run, BTN_Close,
                                         New Label With {.Text = "Results", .Location = New Point(12, 155), .AutoSize = True}})
        CancelButton = BTN_Close
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(535, 380)
        Text = "Batch Run"
    End Sub

    Private Sub BatchManagerForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub

    Private Sub BTN_Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Add.Click
        Using Dlg As New OpenFileDialog
            Dlg.Title = "Add Models to Batch Run"
            Dlg.Filter = AFTAppName & " Model (*.aro)|*.aro|All Files (*.*)|*.*"
            Dlg.Multiselect = True
            If Dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            For Each FileName As String In Dlg.FileNames
                ' A path already listed is skipped, so each file is listed once and runs once per
                ' Run.
                If Not LST_Models.Items.Contains(FileName) Then LST_Models.Items.Add(FileName)
            Next
        End Using
    End Sub

    Private Sub BTN_Remove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Remove.Click
        ' SelectedIndex is -1 when nothing is selected, so the click then does nothing; only the
        ' one selected entry is removed.
        If LST_Models.SelectedIndex >= 0 Then LST_Models.Items.RemoveAt(LST_Models.SelectedIndex)
    End Sub

    Private Sub BTN_Run_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Run.Click
        Dim ErrorFlag As Boolean
        Dim OutputName As String

        ' With no models, the previous run's results stay in the log.
        If LST_Models.Items.Count = 0 Then Exit Sub
        LST_Log.Items.Clear()
        Cursor.Current = Cursors.WaitCursor
        For Each ModelFile As String In LST_Models.Items
            LST_Log.Items.Add(ModelFile)
            ' Clearing per model keeps each model's collected messages under its own entry.
            ' BatchMode stays on from the open through the save, and the Finally block turns it
            ' off even when an exception ends the model.
            BatchErrorArray.Clear()
            BatchMode = True
            Try
                ' OldProject takes no file name, so ProjectName is set to this model before it is
                ' called.
                ProjectName = ModelFile
                OldProject()
                ' Reset for each model so that a flag set by the previous model is not counted
                ' against this one.
                ErrorFlag = False
                RunSolver(runsolverEnum.runsolverBatch, ErrorFlag)
                ' A raised error flag and a run that did not converge both count as unsolved, and
                ' no output file is written.
                If ErrorFlag Or Not SolverConverged Then
                    LST_Log.Items.Add("  - The model did not solve.")
                Else
                    ' The output window's tables and print sections, from which the file is
                    ' written, are built as after a single run.
                    SolveMod.ViewResults(False, False, False, -1)
                    FORMOutput.SetupPrintFormatting()
                    ' For example, Plant.aro gives Plant.dat in the same folder.
                    OutputName = IO.Path.ChangeExtension(ModelFile, ".dat")
                    SaveOutputFile(OutputName, PrimaryWindowEnum.OUTPUT_WINDOW)
                    LST_Log.Items.Add("  - Solved; output saved to " & OutputName)
                End If
            Catch ex As Exception
                ' The exception is logged and the loop goes on with the next model.
                LST_Log.Items.Add("  - " & ex.Message)
            Finally
                BatchMode = False
            End Try
            ' Messages collected during the model are listed after its result line, whether or not
            ' it solved.
            For Each Line As String In BatchErrorArray
                LST_Log.Items.Add(Line)
            Next
            ' The loop runs without yielding to the message loop, so the log is repainted here to
            ' show progress between models.
            LST_Log.Refresh()
        Next
        Cursor.Current = Cursors.Default
    End Sub

End Class
