' Shows a dialog listing junctions that lack a reference pressure upstream, downstream or both.
' The explanatory message changes depending on which property the caller sets. Load applies fonts,
' resets IsSystemCurve, writes the general message and sizes the grid. Setting IsSystemCurve or
' IsAfterSpecialJctChange to True after that replaces the label text. If a caller sets either
' before Load, Load overwrites it, so the order matters. OK closes the dialog, Copy sends the grid
' to the clipboard, and Help or F1 open the same help topic.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class PressureNotDefinedForm
    Inherits System.Windows.Forms.Form

#Region "Program Code"

    Private Sub BTN_Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Copy.Click
        Call CommonControls.CopyGridToClipboard(GRD_PressuresNotDefined)
    End Sub


    Private Sub PressureNotDefinedForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Integer division by &H10000 moves the modifier bits of KeyData into the low bits. For
        ' Ctrl+K, KeyData is &H20000 Or &H4B, which gives 2.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 calls the Help button's handler so both routes reach the same topic.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call [Get_Help](22 + 514)
    End Sub


    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Me.Close()
    End Sub

    Private Sub BTN_Print_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Print.Click
    End Sub

    Private Sub PressureNotDefinedForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Enter then acts as a click on OK while the dialog is active.
        Me.AcceptButton = BTN_OK
    End Sub

    Private Sub PressureNotDefinedForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
        ' Assigning False through the property only clears the flag and skips the message branch.
        ' The line below then writes the general message over any text a caller set earlier.
        IsSystemCurve = False
        LBL_Message.Text = AFTAppName & " requires a pressure to be defined somewhere in the network to be used as a reference point.  Additional reference pressures must also be supplied in certain cases, such as upstream of a PRV.  Below is a list of the junctions that do not have a reference pressure defined on the upstream side, downstream side or both.  Please click on OK and correct the problems.  Click the Help button for additional information."
        Call SizeGridGeneric(GRD_PressuresNotDefined, 10, 0, False, False)

    End Sub

    Private Sub PressureNotDefinedForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub

    ''' <summary>
    ''' This single field backs both IsSystemCurve and IsAfterSpecialJctChange.
    ''' </summary>
    Private mvarIsSystemCurve As Boolean
    Public Property IsSystemCurve() As Boolean
        Get
            IsSystemCurve = mvarIsSystemCurve
        End Get
        Set(ByVal Value As Boolean)
            Dim stmp As String
            ' A False value clears the flag but leaves whatever text the label already shows.
            mvarIsSystemCurve = Value
            If Value = True Then
                stmp = "The process of making a pump/system curve requires " & AFTAppName
                stmp = stmp & " to change pumps with curves to pumps with assigned flows. Click the Graph Data window Information button."
                stmp = stmp & " The system curve cannot be created because this mode configuration lacks a reference pressure."
                stmp = stmp & " Click the Help button for additional information."
                LBL_Message.Text = stmp
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Get has no body, so it always returns False. The Set writes the shared field, so after
    ''' setting this property, IsSystemCurve reads back the same value.
    ''' </summary>
    Public Property IsAfterSpecialJctChange() As Boolean
        Get
            'don't need this but pprty needs to have both a Get and Set
        End Get
        Set(ByVal Value As Boolean)
            Dim stmp As String
            mvarIsSystemCurve = Value
            ' As with IsSystemCurve, only True changes the message, and it replaces the whole
            ' label text.
            If Value = True Then
                stmp = AFTAppName & " has changed a junction state that has isolated part of the system."
                stmp = stmp & " This can happen, for example, when a valve closes or a pump starts operating in a controlled manner."
                stmp = stmp & " This new model configuration now is NOT defined beacuse there is one or more areas that do not have a reference pressure defined."
                stmp = stmp & " Below is a list of the junctions that do not have a reference pressure, defined on the upstream side, downstream side or both."
                stmp = stmp & " Please click OK and change the model to include the required reference pressures. Click the Help button for more information on this issue."
                LBL_Message.Text = stmp
            End If
        End Set
    End Property
#End Region
End Class
