Option Strict Off
Option Explicit On

Partial Friend Class InputPreferenceForm
	Inherits System.Windows.Forms.Form
	
    Private Sub BTN_SaveControlFormat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SaveControlFormat.Click
        Dim OutFile As Integer
        Dim ReturnString As String
        Dim ReturnVal As System.Windows.Forms.DialogResult

        Transfer_ModelData()

        'set cmdialog options
        With FORMMDI.CMDialogSave
            .OverwritePrompt = True
            .CheckPathExists = True
            .ShowHelp = True

            .Title = "Save Model Data Preferences As"
            .Filter = "Data (*.dat)|*.dat"
            .DefaultExt = "dat"
            ' A wildcard name in the name box lists only .dat files when the dialog opens.
            .FileName = "*.dat"
            ReturnVal = .ShowDialog
        End With

        ' Cancel exits before any file is opened, so an existing file is left untouched.
        If ReturnVal = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' Any nonzero error number counts as True. CMDialogErrorCheck turns that number into the
        ' message text.
        If Err.Number Then
            ReturnString = "The following error occurred while saving to file:" & vbCrLf & vbCrLf & Space(6) & WORKMOD.CMDialogErrorCheck(Err.Number)
            MsgBox(ReturnString, vbOKOnly + vbExclamation, AFTAppName)
            Exit Sub
        End If

        'set cursor
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        'Open file
        OutFile = FreeFile
        ' Output mode creates the file or truncates an existing one. OverwritePrompt has already
        ' asked the user before replacing a file.
        FileOpen(OutFile, FORMMDI.CMDialogSave.FileName, OpenMode.Output)
        ' Finally closes the handle and restores the cursor even when a write throws. The
        ' exception still propagates to the caller.
        Try
            'print header
            PrintLine(OutFile, AFTAppNameVer & " Model Data Preferences")
            PrintLine(OutFile, DatabaseObj(1).GetDBSectionHeader(9, False))

            'print file data
            SaveMDPref(OutFile)
        Finally
            'close file
            FileClose(OutFile)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

        With BTN_OK
            If .Visible And .Enabled Then
                .Focus()
            End If
        End With

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
	
	
    Private Sub BTN_SaveAsDefaults_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SaveAsDefaults.Click
        Dim Response As Short
        Dim ReturnString As String

        Transfer_ModelData()

        ReturnString = "Setting current window selections as the default will erase all previous user default settings." & " Are you sure you want to change the user defaults?"
        Response = MsgBox(ReturnString, MsgBoxStyle.YesNo + MsgBoxStyle.Question, AFTAppName)
        ' 7 is the MsgBox value for No, so answering No leaves the stored defaults unchanged.
        If Response = 7 Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Call Write_INI_MDPref()

        With BTN_OK
            If .Visible And .Enabled Then
                .Focus()
            End If
        End With

        Cursor.Current = Cursors.Default
    End Sub
	
	
	Private Sub OPT_GridHeaderColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_GridHeaderColor.CheckedChanged
		' Both option buttons raise CheckedChanged when the choice flips. Each handler acts only
		' on its own checked state, so this one enables the controls and the black-and-white
		' handler disables them.
		If OPT_GridHeaderColor.Checked Then
			TXT_GridHeaderColor.Enabled = True
			BTN_SetGridHeaderColor.Enabled = True
		End If
	End Sub
	
    Private Sub OPT_GridHeaderBW_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_GridHeaderBW.CheckedChanged
        If OPT_GridHeaderBW.Checked Then
            TXT_GridHeaderColor.Enabled = False
            BTN_SetGridHeaderColor.Enabled = False
        End If
    End Sub
	
    Private Sub BTN_SetGridHeaderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SetGridHeaderColor.Click
        Dim ReturnVal As System.Windows.Forms.DialogResult

        Try
            With FORMMDI.CMDialogColor
                ' Cancel keeps the current color. Any exception from the dialog is swallowed, so
                ' the color stays as it was.
                .Color = TXT_GridHeaderColor.BackColor
                .FullOpen = True

                ReturnVal = .ShowDialog()

                If ReturnVal = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                Else
                    'Change background Color
                    TXT_GridHeaderColor.BackColor = .Color
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
End Class
