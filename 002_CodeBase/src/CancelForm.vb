''' <summary>
''' A modeless wait window whose Show methods record which task it is shown for in FormUsage before
''' displaying it. The startup variant also sets the info text and the caption, then pumps messages
''' so the window draws at once.
''' </summary>
Friend Class CancelForm

    Private Enum formusageEnum
        formusageStandardModeless
        formusageKbaseBuild
        formusageKbaseRead
        formusageKbaseValidate
        formusageStartupMessage
    End Enum

    ''' <summary>
    ''' Holds the mode the form was last opened for; each Show method assigns it just before calling
    ''' Show.
    ''' </summary>
    Private FormUsage As formusageEnum
    Friend HelpTopic As Long
    Friend PrimeLabel As String
    Private NumFormLoad As Integer

    Friend Sub ShowStartupMessage(ByVal AtStartup As Boolean)
        FormUsage = formusageEnum.formusageStartupMessage
        LBL_Info.Text = "Looking for application license. This may take a minute or two. Please wait."
        If (AtStartup = True) Then
            Me.Text = GlobalMod.AFTAppNameVer & " Startup"
        Else
            Me.Text = GlobalMod.AFTAppNameVer & " Protection Check"
        End If
        Me.Show()
        ' Processes pending window messages so the form paints before the caller goes on with its
        ' own work on this thread.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Friend Sub SetLabel(ByVal newLabel As String)
        LBL_Info.Text = newLabel
    End Sub

    Friend Sub ShowInitiateReadKbase()
        FormUsage = formusageEnum.formusageKbaseRead
        Me.Show()
    End Sub

    Friend Sub ShowKbaseValidate()
        FormUsage = formusageEnum.formusageKbaseValidate
        Me.Show()
    End Sub

    Friend Sub ShowInitiateBuildKbase()
        FormUsage = formusageEnum.formusageKbaseBuild
        Me.Show()
    End Sub

    Private Sub CancelForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PrimeLabel = ""
        NumFormLoad = 0
        FormUsage = formusageEnum.formusageStandardModeless
        CommonControls.SetFonts(Me)
    End Sub

End Class
