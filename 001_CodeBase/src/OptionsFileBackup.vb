''' <summary>
''' Fills the backup-count and autosave-interval lists when the form loads, then shows the saved
''' general preferences in them and in the autosave checkbox. The checkbox handler enables or
''' disables the interval list and its label, and when checked picks the "10" entry. Load runs that
''' handler itself before applying the saved interval, so the stored value replaces the handler's
''' default.
''' </summary>
Friend Class OptionsFileBackup

    Private Sub OptionsFileBackup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        LoadOptionsFileBackup()
    End Sub

    Private Sub LoadOptionsFileBackup()

        Dim I As Integer
        Dim NewIndex As Boolean

        'Number of Backup Files (Model)
        With CMB_NumBackups
            .BindStart()
            ' Offers 0 through 10, eleven entries.
            For I = 0 To 10
                .AFTListAdd(ToSTR(I), -1)
            Next I
            .BindEnd()
        End With

        With CMB_AutoSaveTime
            .BindStart()
            For I = 1 To 9
                .AFTListAdd(ToSTR(I), -1)
            Next I

            ' After 1 to 9 this adds 10, 15, up to 60, giving 20 entries in all.
            For I = 10 To 60 Step 5
                .AFTListAdd(ToSTR(I), -1)
            Next I
            .BindEnd()
        End With

        'set index based on pref
        NewIndex = Change_ComboBox_ListIndex(CMB_NumBackups, ToSTR(COMPDATA.GeneralPref.NumBackups), False, False, False)

        'Check for Autosave
        If COMPDATA.GeneralPref.AutoSave Then
            CHK_AutoSave.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CHK_AutoSave.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' Called directly because assigning an unchanged check state raises no CheckedChanged,
        ' which would leave the list and label enabling out of step.
        CHK_AutoSave_CheckStateChanged(CHK_AutoSave, New System.EventArgs())

        'set index based on pref
        NewIndex = Change_ComboBox_ListIndex(CMB_AutoSaveTime, ToSTR(COMPDATA.GeneralPref.AutoSaveMinutes), False, False, False)

    End Sub

    Private Sub CHK_AutoSave_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_AutoSave.CheckedChanged
        If CHK_AutoSave.CheckState = System.Windows.Forms.CheckState.Checked Then

            CMB_AutoSaveTime.Enabled = True
            Dim BOGUS_BOOL As Boolean
            ' During load, this default is then overwritten by the saved interval.
            BOGUS_BOOL = Change_ComboBox_ListIndex(CMB_AutoSaveTime, "10", False, False, False)
            LBL_Mins.Enabled = True
        Else

            CMB_AutoSaveTime.Enabled = False
            LBL_Mins.Enabled = False
        End If

    End Sub
End Class
