Friend Class SameAsOtherMixture
	Inherits System.Windows.Forms.Form

	' Displays a form allowing the user to select an existing mixture
	' that has some characters the same as another mixture.

    Private Enum formusageEnum
        formusageSameAs = 1
        formusageLoadFromFile = 2
    End Enum

	''' <summary>
	''' Holds a formusageEnum value; the default 0 matches neither mode.
	''' </summary>
	Private mvarFormUsageType As Short 'formusageEnum

	Private Sub LoadMixturesIntoCombo_KEEP(ByRef LocalParentForm As System.Windows.Forms.Form)

    End Sub

    Public Sub ShowSameAs_KEEP(ByRef LocalParentForm As System.Windows.Forms.Form)

    End Sub

    Public Sub ShowLoadFromFile(ByRef LocalParentForm As System.Windows.Forms.Form)

        ' Displays this form in SIMPLE LOAD FROM FILE mode.

        mvarFormUsageType = formusageEnum.formusageLoadFromFile
        LBL_Heading.Text = "Mixtures in the File:"
        LST_Mixtures.Visible = False
        ' The checked list takes the hidden list's exact bounds so it fills the same spot under
        ' the heading, and -1 clears any earlier selection.
        With LST_LoadMixures
            .Visible = True
            .Left = LST_Mixtures.Left
            .Top = LST_Mixtures.Top
            .Height = LST_Mixtures.Height
            .Width = LST_Mixtures.Width
            .SelectedIndex = -1
        End With

    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        ' Cancels the form.

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        ' Continues with the load.

        Dim response As MsgBoxResult

        ' If in SameAs mode, make sure the user chose a mixture name.
        If mvarFormUsageType = formusageEnum.formusageSameAs Then
            ' Only SameAs mode requires a chosen mixture; in load-from-file mode OK closes without
            ' checking.
            If LST_Mixtures.SelectedIndex >= 0 Then
            Else
                response = MsgBox("You have not chosen a mixture yet.", MsgBoxStyle.Information, GlobalMod.AppName)
                ' Leaving before DialogResult is set keeps the dialog open so the user can still
                ' choose.
                Exit Sub
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub SameAsOtherMixture_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
