Friend Class StartForm

  ''' <summary>
  ''' Element 0 is the program path, so an approved launch has four elements: the path plus three
  ''' arguments, the last a process id.
  ''' </summary>
  Private SysArgs() As String = System.Environment.GetCommandLineArgs

  Private Sub StartForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim EndMessage As String = ""

    SetFonts(Me)

    EXE_Mode = True
    EMPTY_VALUE = "None"    'Cannot use string empty since a length of zero appears as nothing on front-panel controls and results in error

    SetVersionInfo()

    'Get regional settings, especially for thousands and decimal symbols
    SetRegionalSettings()
    SetupGlobalPaths()
    SetInitialFileNames()
    SetUpUnitArray()
    SetUpOutputParamObjects()

    'Load application INI information to setup the app
    Read_INI_INIControls()

    LoadingForm = New CancelForm
    ' The loading form is shown and later closed only when DemoType is 0.
    If DemoType = 0 Then
      LoadingForm.ShowStartupMessage(True)
    End If

    ' GetProcessById throws ArgumentException when no process has that id; that case is handled as
    ' an unapproved launch.
    Try
      'Launch Methods:
      ' 1. Launched from inside xStream ("xStream" command line)
      REM test command: "ScCpPvfM4@pp$" "C:\AFT\Projects\MyProject.ScP" 3680
      REM 3680 is a PID from XtStart.EXE or XtLaunch.EXE which launches xStream
      '       (or xStream.EXE if local)
      REM Call from xStream.EXE sends a filename and information through a command line

      'The following section is used to guess the sender
      If (SysArgs.Length = 4 AndAlso SysArgs(1) = "ScCpPvfM4@pp$" AndAlso _
          Process.GetProcessById(CInt(SysArgs(3))).Responding AndAlso _
          Process.GetCurrentProcess.SessionId = Process.GetProcessById(CInt(SysArgs(3))).SessionId) Or Not EXE_Mode Then
        ProtectionMode = protectmodeEnum.protectmodeELicense
      End If

    Catch ex As ArgumentException
      ProtectionMode = protectmodeEnum.protectmodeNoProtection

    Finally
      ' This sits in Finally so the exit check runs whether the launch test passed, failed or
      ' threw.
      If ProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        'Not launched by an allowed host; display an error message and end this code
        LoadingForm.Close()
        ShowMessage(AFTAppName & " can only be launched from Fathom, Arrow, Impulse, or xStream.", MsgBoxStyle.Exclamation, -1)
        ' Environment.Exit ends the process here, so nothing after this block runs for an
        ' unapproved launch.
        Environment.Exit(0)
      End If
    End Try

    If DemoType = 0 Then LoadingForm.Close()
    Cursor.Current = Cursors.Default

    ' AppVersion must hold at least five characters or Substring throws. For example, "ABC12345"
    ' gives "Release 1.2.345".
    LBL_Release.Text = "Release " & AppVersion(3) & "." & AppVersion(4) & "." & AppVersion.Substring(5) & " " & VersionDate
    ' Demo builds replace the release text entirely.
    If DemoType > 0 Then LBL_Release.Text = "Demo Version"
    LBL_License.Visible = False

    LBL_Copyright.Text = GetCopyrightInfo(True)
    LBL_Copyright.Text &= vbCrLf & "See Help/About for additional details."

    'Establish the background by setting the parents of the labels to the picture box.  This assures that
    'moving the labels moves them relative to the splash screen image rather than the window.
    LBL_Release.Parent = PIC_SplashScreen
    LBL_License.Parent = PIC_SplashScreen
    LBL_Copyright.Parent = PIC_SplashScreen

    PIC_SplashScreen.Image = My.Resources.AFT_SplashScreen_Chempak3

    'Now load the project itself.
    Me.Show()
    Me.Refresh()
    Me.BringToFront()

    MainForm = New CPViewMain   'Create the ChempakSelector form
    If EXE_Mode Then Delay(5)
    MainForm.Show()

    ' The main form was just shown on top, so the splash is raised again over it.
    Me.BringToFront()
    Me.Refresh()

    Cursor.Current = Cursors.Default

    If DemoType > 0 Then
      ' The splash is hidden first so the demo notice is not left behind it.
      Me.Hide()
      Beep()
      EndMessage = "This demo version of " & AFTAppName & " has the following limitation:"
      EndMessage &= vbCrLf
      EndMessage &= vbCrLf & "A random multiplier is applied to each output value before it is " & _
                              "displayed. Graphs can be made of the data, however, they are " & _
                              "designed to show the features of the graphing and not actual values."
      MsgBox(EndMessage, MsgBoxStyle.Information, AFTAppName)
    End If
    Me.Close()

  End Sub

End Class
