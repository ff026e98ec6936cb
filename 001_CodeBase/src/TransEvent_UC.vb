' Builds a column of labelled input rows for one simple transient event, fills them from that
' event's data, and returns the edited values through read-only properties that turn text and list
' positions back into typed values. Each combo box shows text, while a parallel list maps each
' position to its enum value. A Loading flag stops Changed from being raised while the constructor
' fills the controls. After that, every edit raises Changed, and a parameter edit first re-checks
' which location boxes are open. ValidateMe checks the name against a given collection of simple
' events, shows a message and returns False on failure.
Option Strict Off
Option Explicit On

''' <summary>
''' Editor of one simple transient event: its name, the parameter, the comparison, the value with
''' its units and the pipe or junction numbers it is watched at. Raises Changed on every edit.
''' </summary>
Friend Class TransEvent_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The control passes itself, so a listener attached to several editors can tell which one was
    ''' edited.
    ''' </summary>
    Friend Event Changed(ByVal Sender As TransEvent_UC)

    Friend WithEvents TXT_EventName As New System.Windows.Forms.TextBox
    Friend WithEvents CMB_Parameter As New System.Windows.Forms.ComboBox
    Friend WithEvents CMB_Operator As New System.Windows.Forms.ComboBox
    Friend WithEvents TXT_Value As New System.Windows.Forms.TextBox
    Friend WithEvents TXT_Units As New System.Windows.Forms.TextBox
    Friend WithEvents TXT_FirstLocation As New System.Windows.Forms.TextBox
    Friend WithEvents TXT_SecondLocation As New System.Windows.Forms.TextBox

    ''' <summary>
    ''' Key of the event being edited, which ValidateMe skips so the event never clashes with its
    ''' own name.
    ''' </summary>
    Private ReadOnly EventID As String
    ''' <summary>
    ''' Position i in CMB_Parameter.Items holds the text for ParameterValues(i); skipped enum values
    ''' mean a combo position need not equal the enum value.
    ''' </summary>
    Private ReadOnly ParameterValues As New List(Of eventEnum)
    Private ReadOnly OperatorValues As New List(Of operatorEnum)
    ''' <summary>
    ''' True only during the constructor, so filling the controls raises no Changed.
    ''' </summary>
    Private Loading As Boolean

    Friend Sub New(ByVal SelectedEvent As TransientEventSimple)
        ' Set first because every value filled in below fires Input_Changed.
        Loading = True
        EventID = SelectedEvent.EventID

        Dim Row As Integer = 0
        AddRow("Event Name:", TXT_EventName, Row)
        AddRow("Parameter:", CMB_Parameter, Row)
        AddRow("Operator:", CMB_Operator, Row)
        AddRow("Value:", TXT_Value, Row)
        AddRow("Units:", TXT_Units, Row)
        AddRow("Location:", TXT_FirstLocation, Row)
        AddRow("Second Location:", TXT_SecondLocation, Row)
        ' Rows are 27 pixels apart, so seven rows give 7 * 27 + 6 = 195 pixels.
        Me.Height = Row * 27 + 6

        CMB_Parameter.DropDownStyle = ComboBoxStyle.DropDownList
        For Each Parameter As eventEnum In [Enum].GetValues(GetType(eventEnum))
            ' eventEnumMax and any parameter with empty text are left out, so only named
            ' parameters can be chosen.
            If Parameter = eventEnum.eventEnumMax Then Continue For
            Dim Text As String = GetEventText(Parameter)
            If Text = "" Then Continue For
            CMB_Parameter.Items.Add(Text)
            ParameterValues.Add(Parameter)
        Next
        CMB_Operator.DropDownStyle = ComboBoxStyle.DropDownList
        For Each Oper As operatorEnum In New operatorEnum() {operatorEnum.operatorGreaterThan, operatorEnum.operatorGreaterThanEqual, operatorEnum.operatorEqualTo,
                                                            operatorEnum.operatorLessThanEqual, operatorEnum.operatorLessThan, operatorEnum.operatorStateEqual}
            CMB_Operator.Items.Add(TransientEvent.OperatorText(Oper))
            OperatorValues.Add(Oper)
        Next

        With SelectedEvent.EventData
            TXT_EventName.Text = SelectedEvent.Name
            ' A parameter missing from the list gives IndexOf -1, which leaves nothing selected;
            ' SelectedParameter then returns -1.
            CMB_Parameter.SelectedIndex = ParameterValues.IndexOf(.Parameter)
            CMB_Operator.SelectedIndex = OperatorValues.IndexOf(.Oper)
            TXT_Value.Text = ToSTR(.Value)
            TXT_Units.Text = .ValueUnits
            ' A location of zero or less shows as a blank box, matching the -1 the location
            ' properties return for a blank.
            TXT_FirstLocation.Text = If(.FirstLocation > 0, CStr(.FirstLocation), "")
            TXT_SecondLocation.Text = If(.SecondLocation > 0, CStr(.SecondLocation), "")
        End With
        ' Runs after the locations are filled, so boxes the parameter does not need are cleared
        ' while Loading still blocks Changed.
        EnableLocations()
        Loading = False
    End Sub

    ''' <summary>
    ''' Row is passed ByRef so each call advances it; for row 2 the label top is 60 and the control
    ''' top is 57, so the label text sits level with the box.
    ''' </summary>
    Private Sub AddRow(ByVal Caption As String, ByVal Ctl As Control, ByRef Row As Integer)
        Dim Lbl As New System.Windows.Forms.Label
        Lbl.Text = Caption
        Lbl.AutoSize = False
        Lbl.SetBounds(3, 6 + Row * 27, 110, 20)
        Ctl.SetBounds(118, 3 + Row * 27, 200, 21)
        Controls.Add(Lbl)
        Controls.Add(Ctl)
        Row += 1
    End Sub

    Friend ReadOnly Property SelectedParameter As eventEnum
        Get
            ' With no selection, -1 is cast to eventEnum, a value that never appears in
            ' ParameterValues.
            If CMB_Parameter.SelectedIndex < 0 Then Return CType(-1, eventEnum)
            Return ParameterValues(CMB_Parameter.SelectedIndex)
        End Get
    End Property

    Friend ReadOnly Property SelectedOperator As operatorEnum
        Get
            ' With no selection, equal-to is returned as the operator.
            If CMB_Operator.SelectedIndex < 0 Then Return operatorEnum.operatorEqualTo
            Return OperatorValues(CMB_Operator.SelectedIndex)
        End Get
    End Property

    Friend ReadOnly Property SelectedValue As Single
        Get
            Return CommonNumbers.CSingle(TXT_Value.Text, False, False)
        End Get
    End Property

    Friend ReadOnly Property SelectedUnits As String
        Get
            Return TXT_Units.Text.Trim
        End Get
    End Property

    Friend ReadOnly Property SelectedFirstLocation As Integer
        Get
            ' A blank box gives -1, the same value the constructor shows as blank.
            If TXT_FirstLocation.Text.Trim = "" Then Return -1
            Return CommonNumbers.CInteger(TXT_FirstLocation.Text, False)
        End Get
    End Property

    Friend ReadOnly Property SelectedSecondLocation As Integer
        Get
            If TXT_SecondLocation.Text.Trim = "" Then Return -1
            Return CommonNumbers.CInteger(TXT_SecondLocation.Text, False)
        End Get
    End Property

    ''' <summary>
    ''' The locations the chosen parameter needs are open for input, the others are cleared.
    ''' </summary>
    Private Sub EnableLocations()
        ' A temporary TransientEvent is built only to ask how many locations the chosen parameter
        ' and operator need.
        Dim Needed As Integer = New TransientEvent(SelectedParameter, SelectedOperator, 0, "", -1, -1, -1, -1).LocationsNeeded
        TXT_FirstLocation.Enabled = Needed >= 1
        TXT_SecondLocation.Enabled = Needed >= 2
        ' Outside loading, clearing a box fires its TextChanged and so raises Changed as well.
        If Needed < 1 Then TXT_FirstLocation.Text = ""
        If Needed < 2 Then TXT_SecondLocation.Text = ""
    End Sub

    ''' <summary>
    ''' The name must be given and used by no other simple event.
    ''' </summary>
    Friend Function ValidateMe(ByVal SimpleEvents As TransientEventSimpleCollection) As Boolean
        Dim NewName As String = TXT_EventName.Text.Trim
        If NewName = "" Then
            ShowMessage("Enter a name for the event.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Return False
        End If
        For Each Key As String In SimpleEvents.Keys
            ' The names are compared without regard to case, so "Pump" and "pump" count as the
            ' same name.
            If Key <> EventID AndAlso String.Compare(SimpleEvents(Key).Name, NewName, True) = 0 Then
                ShowMessage("Choose a unique event name.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub Input_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles TXT_EventName.TextChanged, CMB_Parameter.SelectedIndexChanged, CMB_Operator.SelectedIndexChanged,
                                                                                  TXT_Value.TextChanged, TXT_Units.TextChanged, TXT_FirstLocation.TextChanged, TXT_SecondLocation.TextChanged
        If Loading Then Exit Sub
        ' Locations are re-checked before Changed is raised, so listeners read boxes that are
        ' already cleared.
        If sender Is CMB_Parameter Then EnableLocations()
        RaiseEvent Changed(Me)
    End Sub

End Class
