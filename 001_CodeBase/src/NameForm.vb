' A modal dialog that asks for a name and can also show phone and location fields. Callers set
' CharsNotAllowed and DontAllowOnlyNumeric, and may call ShowContactForm, before showing the form.
' ContactMode, set by ShowContactForm, is read in Load: when it is False, Load hides the extra
' fields. OK closes with DialogResult.OK only after the name passes every check; Cancel always
' closes with Cancel.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class NameForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Each character is tested separately against the name, so "\/" rejects any name containing a
	''' backslash or a slash; an empty value skips the test.
	''' </summary>
	Public CharsNotAllowed As String
    Public DontAllowOnlyNumeric As Boolean
    ''' <summary>
    ''' Set only by ShowContactForm; it stops Load from hiding the phone and location fields.
    ''' </summary>
    Private ContactMode As Boolean
	
	Sub ShowContactForm(ByRef LocalParentForm As System.Windows.Forms.Form)
        If EXE_Mode Then On Error Resume Next

        ContactMode = True
        ' The buttons sit in pnlOK, docked under the name box; it goes below the location box.
        pnlOK.Dock = DockStyle.None
        ' The button panel is placed 5 pixels below the location box.
        pnlOK.Top = TXT_Location.Top + TXT_Location.Height + 5
        Call SetFormHeight(Me, pnlOK, 10)

        LBL_Phone.Visible = True
        TXT_Phone.Visible = True
        LBL_Location.Visible = True
        TXT_Location.Visible = True
        Me.Text = AFTAppName & " User Log Contact Information"
        LBL_Header.Text = "Contact &Name"

	End Sub
	
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
	
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim LoopCount As Integer

        If EXE_Mode Then On Error Resume Next

        ' The checks run in a fixed order: forbidden characters, then an empty name, then a
        ' numeric-only name. The first failure shows a message and leaves the dialog open.
        If VB.Len(CharsNotAllowed) > 0 Then
            For LoopCount = 1 To Len(CharsNotAllowed)
                If InStr(TXT_Name.Text, VB.Mid(CharsNotAllowed, LoopCount, 1)) > 0 Then
                    MsgBox("The name cannot contain any of the following characters: " & CharsNotAllowed, MsgBoxStyle.Exclamation, AFTAppName)
                    Exit Sub
                End If
            Next
        End If

        ' A name of only spaces counts as empty, but the text itself is left untrimmed.
        If VB.Len(Trim(TXT_Name.Text)) = 0 Then
            MsgBox("No name was entered.", MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        If DontAllowOnlyNumeric Then
            ' IsNumeric also accepts values such as "12.5" or "-3", so those are rejected too.
            If IsNumeric(Trim(TXT_Name.Text)) Then
                MsgBox("The name cannot be only numeric.", MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
            End If
        End If

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
	
    Private Sub NameForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        With TXT_Name
            If .Enabled And .Visible Then .Focus()
            ' The whole name is selected so that typing replaces it; this runs even when the box
            ' cannot take focus.
            .SelectionStart = 0
            .SelectionLength = VB.Len(.Text)
        End With
    End Sub

    Private Sub NameForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        End If

    End Sub

    Private Sub NameForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
        If Not ContactMode Then
            LBL_Phone.Visible = False
            TXT_Phone.Visible = False
            LBL_Location.Visible = False
            TXT_Location.Visible = False
            Call SetFormHeight(Me, pnlOK, 10)
        End If
    End Sub

End Class
