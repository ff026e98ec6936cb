' Shows a small status or message window while long Kbase, licence-check or file-conversion work
' runs, with an optional Cancel button that closes it with a Cancel dialog result. Each Show
' method first sets FormUsage and the label text, then either opens the form modally, opens it
' modelessly, or only lays it out and pumps messages so the text appears. The Activated handler
' reads FormUsage once per load to place startup messages on screen.
' GetUserPreferenceForExistingAreas instead drives a separate GeneralOptionsForm and returns the
' chosen option through its ByRef argument.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Friend Class CancelForm
	Inherits System.Windows.Forms.Form
    Private Enum formusageEnum
        formusageStandardModeless = 0
        formusageKbaseBuild = 1
        formusageKbaseRead = 2
        formusageKbaseValidate = 3
        formusageStartupMessage = 4
        formusageGeneralMessage = 5
    End Enum

    ''' <summary>
    ''' Must be set before the form is shown, because the Activated handler reads it when the form
    ''' first appears.
    ''' </summary>
    Private FormUsage As CancelForm.formusageEnum = formusageEnum.formusageStandardModeless 'Can be modeless or modal to get on screen first
    Public HelpTopic As Integer
    ''' <summary>
    ''' Reset to 0 in Load and raised on the first activation, so the Activated handler's layout
    ''' runs once per load.
    ''' </summary>
    Private NumFormLoad As Integer
    Private CancelButtonShown As Boolean

    Public Sub GetUserPreferenceForExistingAreas(ByRef ComponentName As String, ByRef CurrentOption As Integer)
        'Do form setup
        Dim GeneralOptionsFormInst As GeneralOptionsForm = New GeneralOptionsForm
        With GeneralOptionsFormInst
            .Text = "Kbase Component Already Exists"
            .ShowCancel = False
            .HelpID = 3001
            .LBL_GeneralOptions.Text = "The component " + ComponentName + " already exists in Kbase. Should a new component be created (this will delete the existing one)?"
            .NumOptions = 4
            .OPT_GeneralOptions_Option1.Text = "Always"
            .OPT_GeneralOptions_Option2.Text = "Yes"
            .OPT_GeneralOptions_Option3.Text = "No"
            .OPT_GeneralOptions_Option4.Text = "Never"
            ' CurrentOption values 0 to 3 select Always, Yes, No and Never in that order; this
            ' code checks no option for any other value.
            Select Case CurrentOption
                Case 0
                    .OPT_GeneralOptions_Option1.Checked = True
                Case 1
                    .OPT_GeneralOptions_Option2.Checked = True
                Case 2
                    .OPT_GeneralOptions_Option3.Checked = True
                Case 3
                    .OPT_GeneralOptions_Option4.Checked = True
            End Select
            .ArrangeForm(False)
            .ShowDialog()
            ' The choice is read before Dispose, and the ByRef argument passes it back to the
            ' caller.
            CurrentOption = .OptChosen
            .Dispose()
        End With
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CancelForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' Activated fires every time the form regains focus, so only the first activation after
        ' Load is handled.
        If NumFormLoad > 0 Then Exit Sub 'do only on first load
        NumFormLoad = NumFormLoad + 1

        Select Case FormUsage
            Case formusageEnum.formusageStartupMessage
                'Center the form
                SetBounds(CInt((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2), CInt((Screen.PrimaryScreen.Bounds.Height - Me.Height) / 3), 0, 0, BoundsSpecified.Location)
        End Select

    End Sub

    Public Sub SetLabel(ByRef NewLabel As String)

        LBL_Info.Text = NewLabel

    End Sub

    Public Sub ShowInitiateReadKbase()

        'Tells user we are about to read Kbase
        formUsage = formusageEnum.formusageKbaseRead
        Me.ShowDialog()

    End Sub

    Public Sub ShowKbaseValidate()
        formUsage = formusageEnum.formusageKbaseValidate
        Me.ShowDialog()
    End Sub

    Public Sub ShowInitiateBuildKbase()

        'Tells user we are about to build Kbase
        formUsage = formusageEnum.formusageKbaseBuild
        Me.ShowDialog()

    End Sub

    Public Sub ShowGenericMessage(ByVal FormTitle As String, ByVal LocalMsg As String, ByVal ShowCancelButton As Boolean)

        formUsage = formusageEnum.formusageGeneralMessage
        Me.Text = FormTitle
        LBL_Info.Text = LocalMsg
        ' AutoSize lets the label's height follow the message, and ArangeForm relies on that
        ' height to place the button.
        LBL_Info.AutoSize = True

        LBL_Info.Refresh()

        If ShowCancelButton Then
            BTN_Cancel.Visible = True
            CancelButtonShown = True
        Else
            BTN_Cancel.Visible = False
            CancelButtonShown = False
        End If
        ' Does not show the form itself; the caller must already have shown it or show it after
        ' this call.
        ArangeForm()

        Me.BringToFront()
        ' DoEvents handles pending paint messages so the text appears while the caller keeps
        ' working on the UI thread.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub ShowFileConversion(ByRef LocalFileName As String)

        Me.Text = "File Conversion"
        LBL_Info.Text = "Converting '" & LocalFileName & "' to " & AFTAppNameVer & " format. Please wait."
        ' The layout reserves room for the Cancel button, but this method does not change the
        ' button's visibility.
        CancelButtonShown = True
        ArangeForm()

        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub ArangeForm()
        If CancelButtonShown Then
            ' Puts the button 5 pixels below the label's bottom, so the label must already be
            ' sized before this runs.
            BTN_Cancel.Top = LBL_Info.Top + LBL_Info.Height + 5
            CommonControls.SetFormHeight(Me, BTN_Cancel, 10)
        Else
            CommonControls.SetFormHeight(Me, LBL_Info, 10)
        End If
    End Sub
    Public Sub ShowStartupMessage(ByRef LocalModule As ModuleEnum, ByRef AtStartup As Boolean)

        'Show a startup message to let the user know we are looking for application/module licenses

        FormUsage = formusageEnum.formusageStartupMessage

        'Only shows the license needed for the selected module.
        Select Case LocalModule
            Case ModuleEnum.ModuleGSC
                LBL_Info.Text = "Looking for GSC module license. This may take a minute or two. Please wait."
            Case ModuleEnum.ModuleSSL
                LBL_Info.Text = "Looking for SSL module license. This may take a minute or two. Please wait."
            Case ModuleEnum.ModulePFA
                LBL_Info.Text = "Looking for PFA module license. This may take a minute or two. Please wait."
            Case ModuleEnum.ModuleXTS
                LBL_Info.Text = "Looking for XTS module license. This may take a minute or two. Please wait."
            Case Else
                LBL_Info.Text = "Looking for application and module licenses. This may take a minute or two. Please wait."

        End Select

        If AtStartup Then
            Me.Text = AFTAppNameVer & " Startup"
        Else
            Me.Text = AFTAppNameVer & " Protection Check"
        End If

        BTN_Cancel.Visible = False
        ' A fixed 46 is taken off the current height on each call, so repeated calls on the same
        ' instance keep shrinking it.
        Me.Height = Me.Height - 46
        ' Opens modelessly so the licence search can carry on while the message stays visible.
        Me.Show()

        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub CancelForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CommonControls.SetFonts(Me)
        NumFormLoad = 0

    End Sub
End Class
