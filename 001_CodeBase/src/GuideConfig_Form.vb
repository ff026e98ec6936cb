''' <summary>
''' Lets the user edit the three direction bubble colors (background, text and arrow) kept in the
''' shared GuideSettings. On load it keeps a snapshot of GuideSettings and shows the current colors
''' as the BackColor of three text box swatches. Each color button, and the two buttons that restore
''' defaults, write straight into GuideSettings and then refresh the swatches. OK keeps those
''' changes and Cancel writes the snapshot back. Saving as user defaults persists the current
''' GuideSettings through Write_INI_GuideSettings, and the user-default button reads them back
''' through Read_INI_GuideSettings.
''' </summary>
Friend Class GuideConfig_Form
    ''' <summary>
    ''' Value of GuideSettings at load time. Color picks change GuideSettings at once, so Cancel
    ''' needs this value to undo them.
    ''' </summary>
    Dim SaveGuideSettings As GuideSettingsStruct

    Private Sub GuideConfigForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' When the preference is on, pressing Enter anywhere on the form clicks OK and accepts the
        ' changes.
        If GeneralPref.EnterToCloseForm Then
            Me.AcceptButton = BTN_OK
        Else
            Me.AcceptButton = Nothing
        End If

        SetFonts(Me)

        'Set toolstrip option and menu items and child form background
        SetFormStyles(Me, 0)

        'save to reset if user hits cancel
        SaveGuideSettings = GuideSettings

        'Load current guide settings
        LoadGuideSettingToForm()

        ' The "&" makes the letter after it the button's access key, so Alt+D presses it.
        BTN_AppDefaults.Text = AppName.Trim & " &Default"

    End Sub

    Private Sub BTN_Cancel_Click(sender As Object, e As EventArgs) Handles BTN_Cancel.Click
        'Reset to previous global settings
        GuideSettings = SaveGuideSettings
        ' Setting DialogResult on a modal form already closes it, so the caller sees Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_OK_Click(sender As Object, e As EventArgs) Handles BTN_OK.Click
        Cursor.Current = Cursors.WaitCursor

        'Get guide settings from form and set as current guide settings
        TransferGuideSettingsFromForm()

        Me.DialogResult = DialogResult.OK
        Me.Close()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub TransferGuideSettingsFromForm()
    End Sub

    ''' <summary>
    ''' The swatches only show the colors. The pickers also read them as their starting color, so
    ''' they must match GuideSettings after any reset.
    ''' </summary>
    Private Sub LoadGuideSettingToForm()
        With GuideSettings
            TXT_DirBubBackColor.BackColor = .DirectionBubbleBackColor
            TXT_DirBubTextColor.BackColor = .DirectionBubbleTextColor
            TXT_DirBubArrowColor.BackColor = .DirectionBubbleArrowColor

        End With

    End Sub

    ''' <summary>
    ''' Resets GuideSettings to the built-in colors and then refreshes the swatches. Cancel still
    ''' restores the colors from load time.
    ''' </summary>
    Private Sub BTN_AppDefaults_Click(sender As Object, e As EventArgs) Handles BTN_AppDefaults.Click
        Cursor.Current = Cursors.WaitCursor
        'Reset to original defaults

        SetGuideColorDefaults(GuideSettings)

        LoadGuideSettingToForm()

        ' Moves focus to OK so Enter or Space confirms next, but only when OK can take focus.
        If BTN_OK.Visible = True And BTN_OK.Enabled = True Then BTN_OK.Focus()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BTN_UserDefault_Click(sender As Object, e As EventArgs) Handles BTN_UserDefault.Click
        ' Filled by Read_INI_GuideSettings and not checked here, so the swatches are reloaded
        ' whatever it reports.
        Dim ErrCnt As Integer

        Cursor.Current = Cursors.WaitCursor
        'Reset to user defaults

        Read_INI_GuideSettings(ErrCnt)

        LoadGuideSettingToForm()

        If BTN_OK.Visible = True And BTN_OK.Enabled = True Then BTN_OK.Focus()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BTN_SaveAsDefaults_Click(sender As Object, e As EventArgs) Handles BTN_SaveAsDefaults.Click

        ' Writes only on Yes. Yes is also the default button, so pressing Enter confirms.
        If ShowMessage("Setting current guide configuration as " _
                         & "the default will erase all previous user default settings. Are you sure you want to change the user defaults?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then

            Cursor.Current = Cursors.WaitCursor


            'Save current settings as user defaults
            Write_INI_GuideSettings()

            If BTN_OK.Visible = True And BTN_OK.Enabled = True Then BTN_OK.Focus()
            Cursor.Current = Cursors.Default

        End If


    End Sub

    ''' <summary>
    ''' Seeds the shared color dialog with the swatch's color; FullOpen shows the custom color area.
    ''' On Cancel both the swatch and GuideSettings stay unchanged. Any other result copies the
    ''' chosen color into both, so they stay in step.
    ''' </summary>
    Private Sub BTN_SetDirBubBackColor_Click(sender As Object, e As EventArgs) Handles BTN_SetDirBubBackColor.Click
        Try
            With FORMMDI.CMDialogColor

                .Color = TXT_DirBubBackColor.BackColor

                .FullOpen = True
                Dim Rslt As DialogResult = .ShowDialog
                If Rslt = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                Else
                    TXT_DirBubBackColor.BackColor = .Color
                    GuideSettings.DirectionBubbleBackColor = .Color
                End If

            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same picker steps as the background color button, applied to the bubble text color.
    ''' </summary>
    Private Sub BTN_DirBubTextColor_Click(sender As Object, e As EventArgs) Handles BTN_DirBubTextColor.Click
        Try
            With FORMMDI.CMDialogColor

                .Color = TXT_DirBubTextColor.BackColor

                .FullOpen = True
                Dim Rslt As DialogResult = .ShowDialog
                If Rslt = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                Else
                    TXT_DirBubTextColor.BackColor = .Color
                    GuideSettings.DirectionBubbleTextColor = .Color
                End If

            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same picker steps again, applied to the bubble arrow color.
    ''' </summary>
    Private Sub BTN_DirBubArrowColor_Click(sender As Object, e As EventArgs) Handles BTN_DirBubArrowColor.Click
        Try
            With FORMMDI.CMDialogColor

                .Color = TXT_DirBubArrowColor.BackColor

                .FullOpen = True
                Dim Rslt As DialogResult = .ShowDialog
                If Rslt = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                Else
                    TXT_DirBubArrowColor.BackColor = .Color
                    GuideSettings.DirectionBubbleArrowColor = .Color
                End If

            End With
        Catch ex As Exception
        End Try
    End Sub
End Class
