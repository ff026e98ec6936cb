' A user control that shows three editable folder lists from GeneralPref: default model file
' folders, library search locations and backup locations. On Load it sets fonts, fills each list
' from its 1-based preference array, and at ComplexityLevel 100 or more hides the library search
' frame. Each list follows the same pattern. Browse adds a folder the user picks, unless it is
' already listed. Delete removes the selected row, and a selection change enables or disables that
' list's delete button.
#Region "Directives"
Option Explicit On
Option Infer Off
#End Region

Friend Class OptionsFileLocations_UC

    Private Sub OptionsFileLocations_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call SetFonts(CType(Me, ContainerControl))
        Call LoadOptionsFileLocations()

        ' At ComplexityLevel 100 or more the backup frame takes the hidden frame's Top, so no
        ' empty gap is left where library search was.
        If ComplexityLevel >= 100 Then
            FRM_DatabaseSearch.Visible = False
            FRM_UserFileBackup.Top = FRM_DatabaseSearch.Top
        End If

    End Sub

    Private Sub LoadOptionsFileLocations()

        Dim r As Integer
        With GeneralPref

            'Model Files
            LST_DefaultFileLocations.BindStart()
            ' The preference arrays start at index 1; a count of zero adds nothing and leaves the
            ' list empty.
            For r = 1 To .NumDefaultFolders
                LST_DefaultFileLocations.AFTListAdd(.DefaultFolders(r), -1)
            Next r
            LST_DefaultFileLocations.BindEnd()

            ' With saved folders, the row matching the current DefaultFolder is selected; with
            ' none, a non-empty DefaultFolder is shown as the only entry, but no row is selected.
            If (.NumDefaultFolders > 0) Then
                LST_DefaultFileLocations.SelectedIndex = Find_ListBox_ListIndex(LST_DefaultFileLocations, .DefaultFolder, False, False)
            Else
                If Not (EmptyString(.DefaultFolder)) Then
                    LST_DefaultFileLocations.AFTListAdd(.DefaultFolder, -1)
                End If
            End If

            'Database locations
            LST_DatabaseLocations.BindStart()
            For r = 1 To .NumDatabaseLocations
                LST_DatabaseLocations.AFTListAdd(.DatabaseLocations(r), -1)
            Next r
            LST_DatabaseLocations.BindEnd()

            'Backup Locations
            LST_BackUpLocations.BindStart()
            For r = 1 To .NumBackupLocations
                LST_BackUpLocations.AFTListAdd(.BackupLocations(r), -1)
            Next r
            LST_BackUpLocations.BindEnd()

        End With
    End Sub

    Private Sub BTN_BrowseFileLocations_Click(sender As Object, e As EventArgs) Handles BTN_BrowseFileLocations.Click

        ' In EXE_Mode, On Error Resume Next makes any failing statement be skipped, so the handler
        ' continues instead of raising.
        If EXE_Mode Then On Error Resume Next

        Dim sPath As String
        ' The selection is read before the dialog opens so it can be restored after BindEnd
        ' refreshes the list; with no prior selection (-1) the first row is selected instead.
        Dim selectedIndex As Integer = LST_DefaultFileLocations.SelectedIndex
        Dim dialog As New FolderBrowserDialog With {
            .SelectedPath = sPath,
            .Description = "Default Model File Location"
        }

        If dialog.ShowDialog = DialogResult.OK Then

            sPath = dialog.SelectedPath
            ' Cancelling the dialog or picking a folder already in the list leaves the list
            ' unchanged.
            If Not (ItemIsInList(LST_DefaultFileLocations, sPath)) Then

                LST_DefaultFileLocations.AFTListAdd(sPath.Trim, -1)
                LST_DefaultFileLocations.BindEnd()

                If (selectedIndex >= 0) Then
                    LST_DefaultFileLocations.SelectedIndex = selectedIndex
                Else
                    LST_DefaultFileLocations.SelectedIndex = 0
                End If

            End If

        End If

    End Sub

    Private Sub BTN_DeleteFileLocations_Click(sender As Object, e As EventArgs) Handles BTN_DeleteFileLocations.Click
        If EXE_Mode Then On Error Resume Next
        With LST_DefaultFileLocations
            ' Removal goes through AFTList at the selected index; with no selection (-1) nothing
            ' happens, and the delete button is disabled in that state anyway.
            If .SelectedIndex >= 0 Then .AFTList.RemoveAt(.SelectedIndex)
        End With
    End Sub

    Private Sub LST_DefaultFileLocations_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_DefaultFileLocations.SelectedIndexChanged
        ' Enables delete only while a row is selected, for example disabled after a removal leaves
        ' SelectedIndex at -1.
        BTN_DeleteFileLocations.Enabled = LST_DefaultFileLocations.SelectedIndex >= 0
    End Sub

    Private Sub BTN_BrowseDatabase_Click(sender As Object, e As EventArgs) Handles BTN_BrowseDatabase.Click

        If EXE_Mode Then On Error Resume Next

        Dim sPath As String
        Dim dialog As New FolderBrowserDialog With {
            .SelectedPath = sPath,
            .Description = "Default Library Search Location"
        }

        If dialog.ShowDialog = DialogResult.OK Then

            sPath = dialog.SelectedPath
            ' Duplicates are skipped here too; unlike the model file list, no selection is
            ' restored afterwards.
            If Not (ItemIsInList(LST_DatabaseLocations, sPath)) Then

                LST_DatabaseLocations.AFTListAdd(sPath.Trim, -1)

            End If

        End If
    End Sub

    Private Sub BTN_DeleteDatabase_Click(sender As Object, e As EventArgs) Handles BTN_DeleteDatabase.Click
        If EXE_Mode Then On Error Resume Next
        With LST_DatabaseLocations
            If .SelectedIndex >= 0 Then .AFTList.RemoveAt(.SelectedIndex)
        End With
    End Sub

    Private Sub LST_DatabaseLocations_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_DatabaseLocations.SelectedIndexChanged
        BTN_DeleteDatabase.Enabled = LST_DatabaseLocations.SelectedIndex >= 0
    End Sub

    Private Sub BTN_BrowseBackupLocations_Click(sender As Object, e As EventArgs) Handles BTN_BrowseBackupLocations.Click

        If EXE_Mode Then On Error Resume Next

        Dim sPath As String
        Dim dialog As New FolderBrowserDialog With {
            .SelectedPath = sPath,
            .Description = "File Backup Location"
        }

        If dialog.ShowDialog = DialogResult.OK Then

            sPath = dialog.SelectedPath
            ' As with the other lists, the check runs before the path is trimmed.
            If Not (ItemIsInList(LST_BackUpLocations, sPath)) Then

                LST_BackUpLocations.AFTListAdd(sPath.Trim, -1)

            End If

        End If

    End Sub

    Private Sub BTN_DeleteBackupLocations_Click(sender As Object, e As EventArgs) Handles BTN_DeleteBackupLocations.Click
        If EXE_Mode Then On Error Resume Next
        With LST_BackUpLocations
            ' Same guarded removal as the other two lists; its button state is kept by the handler
            ' below.
            If .SelectedIndex >= 0 Then .AFTList.RemoveAt(.SelectedIndex)
        End With
    End Sub

    Private Sub LST_BackUpLocations_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_BackUpLocations.SelectedIndexChanged
        BTN_DeleteBackupLocations.Enabled = LST_BackUpLocations.SelectedIndex >= 0
    End Sub

End Class
