' Fills the startup form's captions, recent-fluid list and recent-file links, and turns the user's
' choice of a model file into the form's result. UpdateFormForLanguage sets the visible text
' through the shared LanguageObj. LoadLastFileList and LoadRecentFluids copy entries from the
' shared 1-based LastFile and RecentFluidList arrays into controls. For recent files, each link
' label's Tag holds the array index, not the path. Every open path, whether one of the five links
' or either browse button, ends the same way: it writes FileToOpen and FormExitType, then sets
' DialogResult to OK and closes the form.
Imports System.IO
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet
Imports MatLibArrow6

Partial Public Class StartupControl
    Inherits System.Windows.Forms.Form

#Region " Language "
    ''' <summary>
    ''' Each caption is looked up with GetLangString in the STARTUP_CONTROL group, using the English
    ''' text as the key. Section headers get two leading spaces, banners go through ToUpperAFT, and
    ''' browse buttons get a trailing "...". These decorations are added outside the lookup, so
    ''' translated strings must not include them.
    ''' </summary>
    Private Sub UpdateFormForLanguage()
        With LanguageObj
            PNL_OpenModelBanner.Caption = ToUpperAFT(.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Open A Model", "", "", "", ""))
            LBL_MyFilesHeader.Text = "  " & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "My Files", "", "", "", "")
            LBL_OtherFilesHeader.Text = "  " & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Other Files", "", "", "", "")
            BTN_BrowseToFile.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Browse to a File", "", "", "", "") & "..."
            BTN_ShowExamples.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Browse to Examples", "", "", "", "") & "..."


            PNL_FastTrackBanner.Caption = ToUpperAFT(.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Fast Track Modeling", "", "", "", ""))
            LBL_ModulesHeader.Text = "  " & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Set Active Modules (license needed)", "", "", "", "")
            CHK_XTS.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "XTS (Time Simulation)", "", "", "", "")
            CHK_GSC.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "GSC (Goal Seek & Control)", "", "", "", "")
            ' In Windows Forms text an ampersand marks an access key, so doubling it shows a
            ' literal "&". For example, "Goal Seek & Control" becomes "Goal Seek && Control",
            ' which displays with one ampersand.
            CHK_GSC.Text = CHK_GSC.Text.Replace("&", "&&")
            CHK_SSL.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "SSL (Settling Slurries)", "", "", "", "")
            CHK_PFA.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "PFA (Pulsation Frequency Analysis)", "", "", "", "")
            CHK_APS.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "APS (Automated Pipeline Sizing)", "", "", "", "")
            CHK_ANS.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "ANS (Automated Network Sizing)", "", "", "", "")
            ' All six module labels get the same bracketed message, built from one lookup key.
            LBL_XTS.Text = "[" & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "No license available", "", "", "", "") & "]"
            LBL_GSC.Text = "[" & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "No license available", "", "", "", "") & "]"
            LBL_SSL.Text = "[" & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "No license available", "", "", "", "") & "]"
            LBL_PFA.Text = "[" & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "No license available", "", "", "", "") & "]"
            LBL_APS.Text = "[" & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "No license available", "", "", "", "") & "]"
            LBL_ANS.Text = "[" & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "No license available", "", "", "", "") & "]"

            LBL_UnitsHeader.Text = "  " & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Set Unit System", "", "", "", "")
            FRM_Units.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Unit System", "", "", "", "")
            OPT_UnitSystem_US.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "US Only", "", "", "", "")
            OPT_UnitSystem_Metric.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Metric Only", "", "", "", "")
            OPT_UnitSystem_BothUS.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Both with US Defaults", "", "", "", "")
            OPT_UnitSystem_BothMetric.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Both with Metric Defaults", "", "", "", "")
            CHK_SetDefaultUnits.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Set As My Default", "", "", "", "")

            LBL_WorkingFluidHeader.Text = "  " & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Set Working Fluid", "", "", "", "")
            OPT_NoFluid.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "I Will Select Fluid Later", "", "", "", "")
            OPT_Water.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Use RENVEVIA Standard ""Air""", "", "", "", "")
            OPT_RecentFluid.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Select A Recently Used RENVEVIA Fluid", "", "", "", "")
            LBL_FluidTemperature.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Fluid Temperature", "", "", "", "") & ":"
            ' Positioning runs after the temperature caption is set, so a longer or shorter
            ' translation moves the controls with it. For example, a label with Left 10 and Width
            ' 100 puts the text box at 114; with a text box Width of 60, the units combo lands at
            ' 178.
            TXT_Temperature.Left = LBL_FluidTemperature.Left + LBL_FluidTemperature.Width + 4
            CMB_TemperatureUnits.Left = TXT_Temperature.Left + TXT_Temperature.Width + 4
            CHK_HeatTransfer.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Model Heat Transfer", "", "", "", "")

            BTN_BuildModel.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Start Building Model", "", "", "", "")


            PNL_GettingStartedBanner.Caption = ToUpperAFT(.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Getting Started", "", "", "", ""))
            LBL_UserSetupHeader.Text = "  " & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "User Setup", "", "", "", "")
            LLBL_LatestRelease.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Check for Latest Release", "", "", "", "")
            LBL_CurrentlyUsing.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "You are Currently Using", "", "", "", "") & ":"
            LLBL_Subscriptions.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Subscribe to Receive Notifications", "", "", "", "")
            LBL_QuickStartHeader.Text = "  " & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Quick Start Guides", "", "", "", "")
            LBL_QuickStartGuide.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Open PDF Guide", "", "", "", "")
            LBL_QSVideo.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Watch Video (internet)", "", "", "", "")
            LBL_HelpFilesHeader.Text = "  " & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Help Files", "", "", "", "")
            LBL_OpenHelpFile.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Open Help File", "", "", "", "")
            Label1.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Open Example Help File with Descriptions", "", "", "", "")
            LBL_VideoHeader.Text = "  " & .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Video Tutorials", "", "", "", "")
            LLBL_OnlineTutorials.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Show List of Available Online Video Tutorials (internet)", "", "", "", "")
            LLBL_CustomSetup.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Setup and Customization", "", "", "", "")
            CHK_DontShowAgain.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Don't Show This Startup Window Again", "", "", "", "")
            BTN_GoToWorkspace.Text = .GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Just Go To The Workspace", "", "", "", "")

        End With
    End Sub
#End Region


#Region " Initialization "

    ''' <summary>
    ''' Adds list entries 1 through NumRecentFluids inside a BindStart/BindEnd pair. When
    ''' NumRecentFluids is 0, the loop body never runs and the empty list is left in place.
    ''' </summary>
    Private Sub LoadRecentFluids()
        Dim Index As Integer
        With CMB_RecentFluids
            .BindStart()
            For Index = 1 To NumRecentFluids
                ' The display text comes from AddFluidComma on the fluid name. The 1-based array
                ' index is stored as the item's value, so a selection maps straight back to
                ' RecentFluidList.
                .AFTListAdd(AddFluidComma(RecentFluidList(Index).Name, True), Index)
            Next
            .BindEnd()
        End With
        ' With no recent fluids, both the option and the combo are disabled so an empty list
        ' cannot be chosen.
        If NumRecentFluids = 0 Then
            OPT_RecentFluid.Enabled = False
            CMB_RecentFluids.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Scans LastFile from index 1 up to its upper bound, so slot 0 is never shown. Only paths that
    ''' pass FileExists are counted, and the first five that pass fill LLBL_File1 to LLBL_File5 in
    ''' order. A sixth or later existing file matches no Case and is not shown. Example: if
    ''' LastFile(1) is missing and slots 2 and 3 exist, LLBL_File1 shows slot 2 with Tag 2 and
    ''' LLBL_File2 shows slot 3 with Tag 3.
    ''' </summary>
    Private Sub LoadLastFileList()
        Dim Index As Integer
        Dim Count As Integer = 0

        For Index = 1 To UBound(LastFile)
            If FileExists(LastFile(Index)) Then
                'Fill in LinkLabel
                Count = Count + 1
                Select Case Count
                    Case 1
                        ' Only the displayed text is shortened by TrimFileName with a limit of 60.
                        ' The click handler reads the full path from LastFile through the Tag.
                        LLBL_File1.Text = TrimFileName(LastFile(Index), 60)
                        LLBL_File1.Tag = Index        'store index of Last file in Tag property
                        LLBL_File1.Visible = True
                    Case 2
                        LLBL_File2.Text = TrimFileName(LastFile(Index), 60)
                        LLBL_File2.Tag = Index
                        LLBL_File2.Visible = True
                    Case 3
                        LLBL_File3.Text = TrimFileName(LastFile(Index), 60)
                        LLBL_File3.Tag = Index
                        LLBL_File3.Visible = True
                    Case 4
                        LLBL_File4.Text = TrimFileName(LastFile(Index), 60)
                        LLBL_File4.Tag = Index
                        LLBL_File4.Visible = True
                    Case 5
                        LLBL_File5.Text = TrimFileName(LastFile(Index), 60)
                        LLBL_File5.Tag = Index
                        LLBL_File5.Visible = True
                End Select
            End If
        Next Index
        If Not LLBL_File1.Visible Then      'then there were no files in the last files list
            ' The message is written into LLBL_File1, but its Tag is not set here. Whether
            ' clicking it opens anything is decided by the Tag check in LLBL_File1_LinkClicked.
            LLBL_File1.Text = "No Files Available"
            LLBL_File1.Visible = True       'make sure the no files message is visible
        End If
    End Sub


#End Region


#Region " Last Files "

    ''' <summary>
    ''' Turns a click on the first recent-file link into an open request by using the Tag as an
    ''' index into LastFile.
    ''' </summary>
    Private Sub LLBL_File1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLBL_File1.LinkClicked
        ' FileToOpen and FormExitType must be set before DialogResult, because setting
        ' DialogResult ends a modal form.
        ' A Tag that does not convert to a positive number means this link holds no LastFile slot.
        ' The form then stays open.
        If CInteger(LLBL_File1.Tag, False) > 0 Then
            FileToOpen = LastFile(CInt(LLBL_File1.Tag))     'tag property of link label holds which item of lastfiles
        Else
            MsgBox("That file no longer exists.", MsgBoxStyle.Critical, AFTAppName)
            ' Leaving here skips the FileToOpen, FormExitType and DialogResult assignments, so
            ' none of them change.
            Exit Sub
        End If
        FormExitType = FormExitOptions.startupOpenModel
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    ''' <summary>
    ''' Same steps and ordering as LLBL_File1_LinkClicked, applied to the second link and its own
    ''' Tag.
    ''' </summary>
    Private Sub LLBL_File2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLBL_File2.LinkClicked
        If CInteger(LLBL_File2.Tag, False) > 0 Then
            ' The path is read from LastFile when the link is clicked, not from the trimmed link
            ' text.
            FileToOpen = LastFile(CInt(LLBL_File2.Tag))     'tag property of link label holds which item of lastfiles
        Else
            MsgBox("That file no longer exists.", MsgBoxStyle.Critical, AFTAppName)
            Exit Sub
        End If
        FormExitType = FormExitOptions.startupOpenModel
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Mirrors the first link's handler for the third slot. FileToOpen and FormExitType are set
    ''' before DialogResult, for the same reason.
    ''' </summary>
    Private Sub LLBL_File3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLBL_File3.LinkClicked
        If CInteger(LLBL_File3.Tag, False) > 0 Then
            FileToOpen = LastFile(CInt(LLBL_File3.Tag))     'tag property of link label holds which item of lastfiles
        Else
            MsgBox("That file no longer exists.", MsgBoxStyle.Critical, AFTAppName)
            Exit Sub
        End If
        FormExitType = FormExitOptions.startupOpenModel
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Mirrors the first link's handler for the fourth slot.
    ''' </summary>
    Private Sub LLBL_File4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLBL_File4.LinkClicked
        If CInteger(LLBL_File4.Tag, False) > 0 Then
            FileToOpen = LastFile(CInt(LLBL_File4.Tag))     'tag property of link label holds which item of lastfiles
        Else
            MsgBox("That file no longer exists.", MsgBoxStyle.Critical, AFTAppName)
            Exit Sub
        End If
        FormExitType = FormExitOptions.startupOpenModel
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Mirrors the first link's handler for the fifth and last visible slot.
    ''' </summary>
    Private Sub LLBL_File5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLBL_File5.LinkClicked
        If CInteger(LLBL_File5.Tag, False) > 0 Then
            FileToOpen = LastFile(CInt(LLBL_File5.Tag))     'tag property of link label holds which item of lastfiles
        Else
            MsgBox("That file no longer exists.", MsgBoxStyle.Critical, AFTAppName)
            Exit Sub
        End If
        FormExitType = FormExitOptions.startupOpenModel
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

#End Region


#Region " Open Model "


    ''' <summary>
    ''' Lets the user pick any model file. The code reads FileName after BrowseToFile returns, so it
    ''' relies on that call to fill the argument with the chosen path. FolderPath is passed but not
    ''' used afterwards.
    ''' </summary>
    Private Sub BTN_BrowseToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_BrowseToFile.Click
        Dim FolderPath As String
        Dim FileName As String

        ' Any result other than OK, such as a cancelled dialog, returns with FileToOpen and
        ' FormExitType unchanged and the form still open.
        If BrowseToFile("Open Model", FileName, FolderPath) <> DialogResult.OK Then Exit Sub

        FileToOpen = FileName
        FormExitType = FormExitOptions.startupOpenModel
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same flow as BTN_BrowseToFile_Click, except the process's current directory is changed first
    ''' and the dialog caption is different.
    ''' </summary>
    Private Sub BTN_ShowExamples_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowExamples.Click
        Dim FolderPath As String
        Dim FileName As String

        'Change to the Examples folder
        Try
            ' Setting CurrentDirectory throws when the folder does not exist or cannot be entered.
            ' In that case the application's own folder is tried instead, and if that also fails,
            ' the error is ignored and the directory stays as it was. The change is process-wide
            ' and stays in effect after this handler returns.
            Environment.CurrentDirectory = My.Application.Info.DirectoryPath & "\Examples"
        Catch
            Try
                Environment.CurrentDirectory = My.Application.Info.DirectoryPath
            Catch ex As Exception
            End Try
        End Try

        ' An example model leaves with the same startupOpenModel exit type as any other file, so
        ' FormExitType does not show which button was used.
        If BrowseToFile("Open Example Model", FileName, FolderPath) <> DialogResult.OK Then Exit Sub

        FileToOpen = FileName
        FormExitType = FormExitOptions.startupOpenModel
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

#End Region


End Class
