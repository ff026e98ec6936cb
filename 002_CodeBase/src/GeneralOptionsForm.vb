' Shows a dialog that asks the user to pick one of up to four radio-button options, with optional
' Cancel, Help and remember-selection controls. On Load the four buttons are gathered into
' OPT_GeneralOptions_Option and the result fields are reset, so the caller must let Load run
' before ArrangeForm, which indexes that array. ArrangeForm then sizes the form from NumOptions
' and the Show* flags. OK stores the selection in OptChosen and the checkbox state in
' RememberChecked, while Cancel sets CancelProp. SetTimer starts a 30-second countdown that
' presses OK unless the user touches an option or the checkbox first.
Option Strict Off
Option Explicit On

Friend Class GeneralOptionsForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Count of leading buttons in use; ArrangeForm reads indexes 0 to NumOptions - 1, so it must
    ''' not exceed the array length of four.
    ''' </summary>
    Friend NumOptions As Integer
    Friend CancelProp As Boolean
    ''' <summary>
    ''' Stays -1 from Load until OK stores the value from GetOption.
    ''' </summary>
    Friend OptChosen As Integer
    Friend RememberChecked As Boolean
    Dim mvarShowHelp As Boolean
    Dim mvarShowCancel As Boolean
    Dim mvarShowRemember As Boolean
    Private Const MaxOptions As Integer = 5

    Friend WriteOnly Property HelpID() As Long
        Set(ByVal Value As Long)
            'NOP
        End Set
    End Property
    ''' <summary>
    ''' Sets widths first, then centers the buttons, then stacks controls top to bottom and sets the
    ''' form height to the running total.
    ''' </summary>
    Friend Sub ArrangeForm(Optional ByVal MakeFormOnTop As Boolean = False)

        ' Errors are only suppressed when EXE_Mode is set.
        If EXE_Mode Then On Error Resume Next 'If user clicks after window closes on debug version, bombs out

        Dim OptionsWidth As Single
        Dim MinWidth As Single
        Dim CurrTop, CapsHeight, SidePart, MostRight As Single

        Dim I As Integer
        Dim Index, Index1 As Integer
        Dim Index2 As Integer

        MinWidth = 15
        CapsHeight = 2
        SidePart = 8
        MostRight = 270

        ' Each option's width is measured by putting its text in LBL_TestWidth; starting from 270
        ' sets a floor on the width.
        For Index = 0 To (NumOptions - 1)
            LBL_TestWidth.Text = OPT_GeneralOptions_Option(Index).Text
            MostRight = Maximum(MostRight, LBL_TestWidth.Width)
        Next Index

        MostRight = MostRight + 315

        OptionsWidth = BTN_OK.Width

        If mvarShowCancel Then
            OptionsWidth = OptionsWidth + BTN_Cancel.Width + SidePart
        End If

        If mvarShowHelp Then
            OptionsWidth = OptionsWidth + BTN_Help.Width + SidePart
        End If

        MostRight = Maximum(MostRight, OptionsWidth)

        ' This replaces the button-row total rather than adding to it, because the checkbox sits
        ' on its own row.
        If mvarShowRemember Then
            OptionsWidth = CHK_RememberSelection.Width
        End If

        MostRight = Maximum(MostRight, OptionsWidth)

        For Index1 = 0 To (NumOptions - 1)
            OPT_GeneralOptions_Option(Index1).Width = MostRight
        Next Index1

        LBL_GeneralOptions.Width = MostRight
        ' Adding the left offset of option 1 twice gives equal margins on both sides; this needs
        ' at least two buttons in the array.
        MostRight = MostRight + OPT_GeneralOptions_Option(1).Left
        MostRight = MostRight + OPT_GeneralOptions_Option(1).Left

        Width = MostRight

        ' Centers the visible buttons and assumes they share OK's width. Example: form 400 wide,
        ' OK 75, SidePart 8 gives OK at 79.5, Cancel at 162.5 and Help at 245.5.
        If mvarShowCancel And mvarShowHelp Then
            BTN_OK.Left = (MostRight / 2) - (1.5 * BTN_OK.Width) - SidePart
            BTN_Cancel.Left = (MostRight / 2) - (BTN_OK.Width / 2)
            BTN_Help.Left = (MostRight / 2) + (BTN_OK.Width / 2) + SidePart
        ElseIf mvarShowCancel And (mvarShowHelp = False) Then
            BTN_OK.Left = (MostRight / 2) - BTN_OK.Width - (SidePart / 2)
            BTN_Cancel.Left = (MostRight / 2) + (SidePart / 2)
        ElseIf (mvarShowCancel = False) And mvarShowHelp Then
            BTN_OK.Left = (MostRight / 2) - BTN_OK.Width - (SidePart / 2)
            BTN_Help.Left = (MostRight / 2) + (SidePart / 2)
        ElseIf (mvarShowCancel = False) And (mvarShowHelp = False) Then
            BTN_OK.Left = (MostRight / 2) - (BTN_OK.Width / 2)
        End If

        ' MinWidth is reused here as the vertical gap between sections.
        CurrTop = MinWidth

        If ShowExplanationLabel Then
            LBL_GeneralOptions.Top = CurrTop
            CurrTop = CurrTop + LBL_GeneralOptions.Height + MinWidth
        End If

        ' The separator takes no control, only an extra gap.
        If ShowSeparator Then
            CurrTop = CurrTop + MinWidth
        End If

        MostRight = 0

        For Index2 = 0 To (NumOptions - 1)
            OPT_GeneralOptions_Option(Index2).Top = CurrTop
            CurrTop = CurrTop + OPT_GeneralOptions_Option(Index2).Height + CapsHeight
            MostRight = Maximum(MostRight, OPT_GeneralOptions_Option(Index2).Width)
        Next Index2

        ' Hides the buttons past NumOptions; MaxOptions and the array length both bound the loop.
        For I = NumOptions To (Math.Min(MaxOptions, OPT_GeneralOptions_Option.Length) - 1)
            OPT_GeneralOptions_Option(I).Visible = False
        Next I

        ' Removes the spacing after the last option and adds a section gap instead.
        CurrTop = CurrTop - CapsHeight + MinWidth

        If mvarShowRemember Then
            CHK_RememberSelection.Top = CurrTop
            CurrTop = CurrTop + MinWidth + CHK_RememberSelection.Height
        End If

        BTN_OK.Top = CurrTop
        BTN_Cancel.Top = CurrTop
        BTN_Help.Top = CurrTop

        CurrTop = CurrTop + BTN_OK.Height + MinWidth

        ' This overrides the fixed heights set by ShowHelp.
        Height = CurrTop

        If MakeFormOnTop Then BringToFront()

    End Sub
    ''' <summary>
    ''' Its fixed heights only last until ArrangeForm recomputes Height.
    ''' </summary>
    Friend WriteOnly Property ShowHelp() As Boolean
        Set(ByVal Value As Boolean)
            mvarShowHelp = Value
            BTN_Help.Visible = Value
            If Value Then
                Height = 305
            Else
                Height = 285
            End If
        End Set
    End Property

    Friend WriteOnly Property ShowCancel() As Boolean
        Set(ByVal Value As Boolean)
            mvarShowCancel = Value
            BTN_Cancel.Visible = Value
        End Set
    End Property

    Friend WriteOnly Property ShowRemember() As Boolean
        Set(ByVal Value As Boolean)
            mvarShowRemember = Value
            CHK_RememberSelection.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Shares ShowRemember's flag but relabels the checkbox, so RememberChecked then reports the
    ''' don't-show-again choice.
    ''' </summary>
    Friend WriteOnly Property ShowOnlyDontShowAgain() As Boolean
        Set(ByVal Value As Boolean)
            mvarShowRemember = Value
            CHK_RememberSelection.Visible = Value
            CHK_RememberSelection.Text = "Don't Show This Again"
        End Set
    End Property


    Friend Sub ShowFormCenterScreen()
        ' Centers the form using the working area's size only.
        Top = My.Computer.Screen.WorkingArea.Height / 2 - Height / 2
        Left = My.Computer.Screen.WorkingArea.Width / 2 - Width / 2
    End Sub


    ''' <summary>
    ''' The timer's Tick handler presses OK, closing the dialog with whatever is selected at that
    ''' moment.
    ''' </summary>
    Friend Sub SetTimer()
        TIM_Timer.Interval = 30000 '30 secs
        TIM_Timer.Enabled = True
    End Sub

    Dim mvarShowExplanationLabel As Boolean

    Friend Property ShowExplanationLabel() As Boolean
        Get
            ShowExplanationLabel = mvarShowExplanationLabel
        End Get
        Set(ByVal Value As Boolean)

            mvarShowExplanationLabel = Value
            ' Setting True does not make the label visible again; it only affects the layout in
            ' ArrangeForm.
            If mvarShowExplanationLabel = False Then LBL_GeneralOptions.Visible = False

        End Set
    End Property
    Dim mvarShowSeparator As Boolean

    Friend Property ShowSeparator() As Boolean
        Get
            ShowSeparator = mvarShowSeparator
        End Get
        Set(ByVal Value As Boolean)

            mvarShowSeparator = Value

        End Set
    End Property
    Friend OPT_GeneralOptions_Option() As System.Windows.Forms.RadioButton

    Private Sub GeneralOptionsForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' The array order fixes each option's index, as used by ArrangeForm and GetOption.
        OPT_GeneralOptions_Option = New RadioButton() {Me.OPT_GeneralOptions_Option0, Me.OPT_GeneralOptions_Option1, Me.OPT_GeneralOptions_Option2, Me.OPT_GeneralOptions_Option3}

        SetFonts(Me)
        CancelProp = False
        OptChosen = -1
        RememberChecked = False

        ' These defaults overwrite anything the caller set before Load.
        ShowExplanationLabel = True
        ShowSeparator = True

    End Sub

    ''' <summary>
    ''' Any change of option stops the auto-OK timer, so the dialog then waits for the user.
    ''' </summary>
    Private Sub OPT_GeneralOptions_Option_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_GeneralOptions_Option0.CheckedChanged, OPT_GeneralOptions_Option1.CheckedChanged, OPT_GeneralOptions_Option2.CheckedChanged, OPT_GeneralOptions_Option3.CheckedChanged

        TIM_Timer.Enabled = False

    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        CancelProp = True
        TIM_Timer.Enabled = False
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()

    End Sub

    Private Sub CHK_RememberSelection_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_RememberSelection.CheckedChanged

        TIM_Timer.Enabled = False

    End Sub


    ''' <summary>
    ''' Shows no help; it only stops the timer and moves focus to OK when OK can take it.
    ''' </summary>
    Private Sub BTN_Help_Click() Handles BTN_Help.Click

        TIM_Timer.Enabled = False
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With

    End Sub
    Private Sub BTN_OK_Click() Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next

        TIM_Timer.Enabled = False
        ' GetOption's result is stored whether or not the user picked an option.
        OptChosen = GetOption(OPT_GeneralOptions_Option)
        If CHK_RememberSelection.Checked Then
            RememberChecked = True
        Else
            RememberChecked = False
        End If

        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()

    End Sub


    ''' <summary>
    ''' Calls the OK handler directly, so a timeout reads the same as the user pressing OK.
    ''' </summary>
    Private Sub TIM_Timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_Timer.Tick

        '-Very long timer - more to ensure that processing does not continue
        'forever, not to force a cancel.  Forces OK button to have been
        'pressed!

        BTN_OK_Click()

    End Sub

End Class
