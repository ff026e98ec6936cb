' Opens the global junction editor from the Tools menu, draws a line under the main toolstrip and
' offers a break-into-code menu item. The editor is opened only when MaxJctIndex is non-zero, and
' which follow-up refresh runs depends on which primary window is active.
Imports C1.Win.C1Command

Partial Public Class MDI_Form
    Inherits System.Windows.Forms.Form

#Region " Global Menu Items "

#Region " File menu item click handlers "
#End Region ' File Menu Items

#Region " Window Menu Items (we use the form layouts to manage the different windows) "
#End Region ' Window Menu Items

#End Region ' Global Menu Items


#Region " Edit Menu "
#End Region ' Edit Menu

#Region " Units Menu "
#End Region

#Region " Tools Menu Items "

    ''' <summary>
    ''' The clicked command's UserData is passed unchanged to GlobalJctForm.ShowForm.
    ''' </summary>
    Public Sub MNU_EditGlobalJunctions(ByVal jct As C1Command)

        Dim fGlobalJct As GlobalJctForm

        ' Zero is treated as an empty model, so a warning is shown instead of the editor.
        If MaxJctIndex = 0 Then
            Dim str As String = "Cannot open global edit because there are no junctions in the model."
            MsgBox(str, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        ' Any other active window value falls through, so nothing opens.
        Select Case (FORMMDI.PrimaryWindowActive)
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                Cursor.Current = Cursors.WaitCursor
                fGlobalJct = New GlobalJctForm
                fGlobalJct.ShowForm(jct.UserData)
                ' The input form is refilled only when it is not minimized.
                If FORMInput.WindowState <> FormWindowState.Minimized Then
                    FormInputFillData()
                End If
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                Cursor.Current = Cursors.WaitCursor
                fGlobalJct = New GlobalJctForm
                fGlobalJct.ShowForm(jct.UserData)
                If FORMInput.WindowState <> FormWindowState.Minimized Then
                    FormInputFillData()
                End If
                ' Only the workspace branch resets the undo flag to EditNone.
                FORMWorkspace.UndoFlag = editEnum.EditNone
        End Select

    End Sub

#End Region ' Tools Menu


#Region " Initial setup "
    Private Sub BreakToCodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles BreakToCodeToolStripMenuItem.Click
        ' Stop runs only when EXE_Mode is False.
        If Not EXE_Mode Then
            Stop
        End If
    End Sub

    Private Sub ts_Main_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ts_Main.Paint
        ' draws line at the bottom of toolstrip to bring out rounded corners of docking tabs
        e.Graphics.DrawLine(Pens.DarkGray, 0, ts_Main.Height - 1, ts_Main.Width, ts_Main.Height - 1)
    End Sub
#End Region ' Method events and overrides
End Class
