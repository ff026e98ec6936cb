''' <summary>
''' Presents a choice dialog with radio options named Option1 to Option5 in an options panel, an
''' optional remember checkbox and OK, Cancel and Help buttons. Callers set NumOptions and the Show
''' properties before the form loads, because Load and Shown both run ArrangeForm, which stacks the
''' visible panels and places the buttons from the mvarShow flags. SetTimer starts a 30-second
''' countdown whose tick presses OK; changing an option, Cancel, Help or F1 stops it. OK reads the
''' panel's selection into OptChosen and the checkbox into RememberChecked, then closes with
''' DialogResult OK.
''' </summary>
Friend Class GeneralOptionsForm
	Inherits System.Windows.Forms.Form
	
#Region "Local Data"
	Private mNumOptions As Integer
    ''' <summary>
    ''' Output read by the caller after the form closes; it stays -1 unless OK runs, for example
    ''' after Cancel.
    ''' </summary>
    Public OptChosen As Integer = -1
    Public RememberChecked As Boolean = False

    ''' <summary>
    ''' Read by ArrangeForm together with mvarShowCancel to choose one of four button layouts.
    ''' </summary>
    Private mvarShowHelp As Boolean = True
    Private mvarShowCancel As Boolean = True
    Private mvarShowRemember As Boolean = True
    Private Const MaxOptions As Integer = 5
#End Region

#Region "Properties"
    Private mvarShowExplanationLabel As Boolean = True
    Friend HelpContextID As Integer

    Public Property NumOptions() As Integer
        Get
            Return mNumOptions
        End Get
        Set(ByVal Value As Integer)
            Dim cont_ As RadioButton
            Dim i_ As Integer

            ' Hides every control in the panel first, so a smaller value set later also hides the
            ' options above it.
            For Each cont_ In PNL_Options.Controls
                cont_.Visible = False
            Next

            ' Looks each option up by name, so every number from 1 to Value needs a matching
            ' OPT_GeneralOptions_Option control in the panel.
            For i_ = 1 To Value
                PNL_Options.Controls("OPT_GeneralOptions_Option" & CStr(i_)).Visible = True
            Next i_

            ' A value of 0 hides the whole panel, so ArrangeForm skips it and moves the remember
            ' and button panels up.
            If Value = 0 Then
                PNL_Options.Visible = False
            End If

            mNumOptions = Value
        End Set
    End Property

#End Region

#Region "Events"

#Region "General Options Form"

    Private Sub GeneralOptionsForm_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyAscii As Integer = CInt(eventArgs.KeyCode)
        Dim Shift As Integer = CInt(eventArgs.KeyData) \ &H10000

        ' Ctrl+K does nothing, and the check comes before F1, so that combination never opens
        ' help.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyAscii = System.Windows.Forms.Keys.F1 Then
            ' F1 goes through the Help button's handler, so it also stops the auto-accept timer.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If

    End Sub

    Public WriteOnly Property HelpID() As Integer
        Set(ByVal Value As Integer)
            HelpContextID = Value
        End Set
    End Property

    Public WriteOnly Property ShowHelp() As Boolean
        Set(ByVal value As Boolean)
            mvarShowHelp = value
            Me.BTN_Help.Visible = value
        End Set
    End Property


    Public WriteOnly Property ShowCancel() As Boolean
        Set(ByVal Value As Boolean)
            mvarShowCancel = Value
            Me.BTN_Cancel.Visible = Value
        End Set
    End Property

    Public WriteOnly Property ShowRemember() As Boolean
        Set(ByVal Value As Boolean)
            mvarShowRemember = Value
            Me.CHK_RememberSelection.Visible = Value
            Me.PNL_Remember.Visible = Value
        End Set
    End Property


    Public WriteOnly Property ShowOnlyDontShowAgain() As Boolean
        Set(ByVal Value As Boolean)
            mvarShowRemember = Value
            Me.CHK_RememberSelection.Visible = Value
            ' Replaces the checkbox text even when Value is False; the result is still reported
            ' through RememberChecked.
            Me.CHK_RememberSelection.Text = "Don't Show This Again"
            Me.PNL_Remember.Visible = Value
        End Set
    End Property
    Public Property ShowExplanationLabel() As Boolean
        Get
            Return mvarShowExplanationLabel
        End Get
        Set(ByVal value As Boolean)
            mvarShowExplanationLabel = value
            ' Setting True leaves the label's visibility as it is, and ArrangeForm still starts
            ' stacking below the label's bottom edge whether it is shown or not.
            If Not mvarShowExplanationLabel Then LBL_GeneralOptions.Visible = False
        End Set
    End Property

    ''' <summary>
    ''' Stacks the visible panels under the label with 3 px gaps. With the designer sizes: 10+22=32,
    ''' options 35..148, remember 151..186, buttons 189..236, so the client height is 242. Load calls this, so
    ''' set the Show properties before the form loads.
    ''' </summary>
    Public Sub ArrangeForm(Optional ByRef MakeFormOnTop As Boolean = False)
        Dim vert As Integer
        vert = LBL_GeneralOptions.Top + LBL_GeneralOptions.Height

        Dim mar_ As Integer = 3

        ' Buttons are centred on the options panel's width, even when that panel is hidden, and
        ' every offset assumes Cancel and Help are as wide as OK.
        Dim Width As Integer = Me.PNL_Options.Width
        Dim BTN_Space As Integer = 8

        With PNL_Options
            If .Visible Then
                .Top = vert + mar_
                vert = .Top + .Height
            End If
        End With

        With PNL_Remember
            If .Visible Then
                .Top = vert + mar_
                vert = .Top + .Height
            End If
        End With
        With PNL_Buttons
            If .Visible Then
                .Top = vert + mar_
                vert = .Top + .Height
            End If
        End With
        If mvarShowCancel And mvarShowHelp Then
            ' The three buttons sit side by side with Cancel centred: for a 300 px panel and 75 px
            ' buttons, OK starts at 150-112.5-8, Cancel at 112.5 and Help at 195.5. The Double
            ' results are rounded when assigned to Left.
            BTN_OK.Left = Width / 2 - 1.5 * BTN_OK.Width - BTN_Space
            BTN_Cancel.Left = Width / 2 - BTN_OK.Width / 2
            BTN_Help.Left = Width / 2 + BTN_OK.Width / 2 + BTN_Space


        ElseIf mvarShowCancel And (Not mvarShowHelp) Then
            ' With two buttons, the 8 px gap is centred: OK ends 4 px left of centre and the other
            ' button starts 4 px right of it.
            BTN_OK.Left = Width / 2 - BTN_OK.Width - BTN_Space / 2
            BTN_Cancel.Left = Width / 2 + BTN_Space / 2
        ElseIf (Not mvarShowCancel) And mvarShowHelp Then
            BTN_OK.Left = Width / 2 - BTN_OK.Width - BTN_Space / 2
            BTN_Help.Left = Width / 2 + BTN_Space / 2
        ElseIf (Not mvarShowCancel) And (Not mvarShowHelp) Then
            BTN_OK.Left = Width / 2 - BTN_OK.Width / 2
            'both the cancel and help buttons are gone, so we just leave it alone
        End If

        ' The height is the bottom of the last visible panel plus a 6 px margin; the width is
        ' kept.
        Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width, vert + 2 * mar_)

    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        TIM_Timer.Enabled = False
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        TIM_Timer.Enabled = False

        ' The extra parentheses pass HelpContextID by value, so Get_Help cannot change the field.
        Call Get_Help((Me.HelpContextID))

        With Me.BTN_OK
            ' Returns focus to OK, so Enter then accepts the dialog.
            If .Visible And .Enabled Then .Focus()
        End With
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        If EXE_Mode Then
            ' When EXE_Mode is set, any error in the rest of this handler is skipped, so the form
            ' still closes.
            On Error Resume Next
        End If

        TIM_Timer.Enabled = False

        ' This same path runs when the timer fires, so an unattended dialog returns whatever
        ' option is selected at that moment.
        OptChosen = GetOption(PNL_Options, -1)


        ' Only Checked counts; an Indeterminate state gives False.
        If Me.CHK_RememberSelection.CheckState = CheckState.Checked Then
            Me.RememberChecked = True
        Else
            Me.RememberChecked = False
        End If


        ' DialogResult is set before Close so that ShowDialog returns OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CHK_RememberSelection_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.TIM_Timer.Enabled = False

    End Sub

    Private Sub GeneralOptionsForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.ArrangeForm()
        ' Fonts are applied after the first layout; Shown then runs ArrangeForm again once Load
        ' has finished.
        Call SetFonts(Me)

    End Sub

    Private Sub GeneralOptionsForm_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
        Me.ArrangeForm()
    End Sub

    Public Sub ShowFormCenterScreen()


    End Sub
    Sub SetTimer()
        'Sets the timer for 30 seconds

        With Me.TIM_Timer
            ' The timer does not run until the caller calls SetTimer, and it fires only once,
            ' because the OK handler it calls disables it.
            .Interval = 30000       'interval is in ms
            .Enabled = True
        End With

    End Sub
#End Region

#Region "Timer Events"

    Private Sub TIM_Timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_Timer.Tick
        ' Acts exactly like pressing OK, which records the current choice and closes the form.
        Call BTN_OK_Click(BTN_OK, New System.EventArgs())
    End Sub
#End Region

#Region "Option events"

    Private Sub OPT_GeneralOptions_Option1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_GeneralOptions_Option1.CheckedChanged
        ' Any change of selection, including one made in code after SetTimer, cancels the
        ' auto-accept.
        Me.TIM_Timer.Enabled = False
    End Sub

    Private Sub OPT_GeneralOptions_Option2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_GeneralOptions_Option2.CheckedChanged
        Me.TIM_Timer.Enabled = False
    End Sub

    Private Sub OPT_GeneralOptions_Option3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_GeneralOptions_Option3.CheckedChanged
        Me.TIM_Timer.Enabled = False

    End Sub

    Private Sub OPT_GeneralOptions_Option4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_GeneralOptions_Option4.CheckedChanged
        Me.TIM_Timer.Enabled = False
    End Sub

    Private Sub OPT_GeneralOptions_Option5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_GeneralOptions_Option5.CheckedChanged
        Me.TIM_Timer.Enabled = False
    End Sub

    Private Sub LBL_GeneralOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_GeneralOptions.Click
        ' Clicking the label repeats the layout, which picks up any panel visibility changed since
        ' the form loaded.
        Me.ArrangeForm()
    End Sub

#End Region

#End Region
End Class
