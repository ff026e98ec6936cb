' Builds one labelled row per attribute choice, shows only the rows that suit pipes or junctions,
' and writes the user's picks into an EGISWrapper. The constructor builds every row and fills the
' fixed lists. PrepareDisplayData must run before OK does anything: it stores the file kind and
' wrapper, refills the field lists, sets default units and hides rows. ShowRow and LayOut share
' Rows and HiddenRows. OK writes the picks, tells the first GISMainUserControl found on an open
' form to continue, and then closes the host form.
Option Strict Off
Option Explicit On

''' <summary>
''' Lets the user say what a loaded GIS file holds: for pipes, which attribute fields give the
''' label, length, inner diameter and friction (with their units); for junctions, the junction
''' type and the fields giving the label, elevation and assigned flow. OK stores the choices in the
''' file's EGISWrapper and hands on to the GIS import control that loaded the file.
''' </summary>
Friend Class GISLabelsUserControl
    Inherits System.Windows.Forms.UserControl

    Private FileType As String = ""
    Private Wrapper As EGISWrapper
    ''' <summary>
    ''' Filled in the same order as CMB_JunctionType's items, so a combo index maps straight to its
    ''' enum value.
    ''' </summary>
    Private ReadOnly JunctionTypes As New List(Of JunctionTypeEnum)

    Friend WithEvents CMB_Label As New ComboBox
    Friend WithEvents CMB_JunctionType As New ComboBox
    Friend WithEvents CMB_Length As New ComboBox
    Friend WithEvents TXT_LengthUnits As New TextBox
    Friend WithEvents CMB_Diameter As New ComboBox
    Friend WithEvents TXT_DiameterUnits As New TextBox
    Friend WithEvents CMB_Friction As New ComboBox
    Friend WithEvents CMB_FrictionMethod As New ComboBox
    Friend WithEvents TXT_FrictionUnits As New TextBox
    Friend WithEvents CMB_Elevation As New ComboBox
    Friend WithEvents TXT_ElevationUnits As New TextBox
    Friend WithEvents CMB_Flow As New ComboBox
    Friend WithEvents TXT_FlowUnits As New TextBox
    Friend WithEvents BTN_OK As New Button
    Friend WithEvents BTN_Cancel As New Button
    ''' <summary>
    ''' Each entry is label, field and units control, with the units entry Nothing when the row has
    ''' none.
    ''' </summary>
    Private ReadOnly Rows As New List(Of Control())
    ''' <summary>
    ''' Holds the field control of each hidden row, and LayOut skips those rows.
    ''' </summary>
    Private ReadOnly HiddenRows As New List(Of Control)

    Public Sub New()
        AddRow("Label:", CMB_Label, Nothing)
        AddRow("Junction Type:", CMB_JunctionType, Nothing)
        AddRow("Length:", CMB_Length, TXT_LengthUnits)
        AddRow("Inner Diameter:", CMB_Diameter, TXT_DiameterUnits)
        AddRow("Friction:", CMB_Friction, TXT_FrictionUnits)
        AddRow("Friction Method:", CMB_FrictionMethod, Nothing)
        AddRow("Elevation:", CMB_Elevation, TXT_ElevationUnits)
        AddRow("Assigned Flow:", CMB_Flow, TXT_FlowUnits)

        BTN_OK.Text = "OK"
        BTN_Cancel.Text = "Cancel"
        Controls.Add(BTN_OK)
        Controls.Add(BTN_Cancel)

        ' SelectedIndex is later cast straight to eGISFriction, so the position of each item must
        ' equal its enum value.
        For Each Method As eGISFriction In [Enum].GetValues(GetType(eGISFriction))
            CMB_FrictionMethod.Items.Add(Method.ToString)
        Next
        For Each JctType As JunctionTypeEnum In New JunctionTypeEnum() {JunctionTypeEnum.BRANCH, JunctionTypeEnum.TANK, JunctionTypeEnum.FLOW_KNOWN,
                                                                       JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.DEAD_END, JunctionTypeEnum.PUMP,
                                                                       JunctionTypeEnum.VALVE, JunctionTypeEnum.SPRAY}
            CMB_JunctionType.Items.Add(JctType.ToString)
            JunctionTypes.Add(JctType)
        Next
        ' DropDownList stops typed text, so every SelectedIndex points at a listed entry.
        For Each Combo As ComboBox In New ComboBox() {CMB_Label, CMB_JunctionType, CMB_Length, CMB_Diameter, CMB_Friction, CMB_FrictionMethod, CMB_Elevation, CMB_Flow}
            Combo.DropDownStyle = ComboBoxStyle.DropDownList
        Next
        LayOut()
    End Sub

    Private Sub AddRow(ByVal Caption As String, ByVal Field As Control, ByVal Units As Control)
        Dim Lbl As New Label
        Lbl.Text = Caption
        Lbl.AutoSize = False
        Controls.Add(Lbl)
        Controls.Add(Field)
        If Units IsNot Nothing Then Controls.Add(Units)
        Rows.Add(New Control() {Lbl, Field, Units})
    End Sub

    ''' <summary>
    ''' Places the rows that apply to the file's kind one under the other, then the buttons.
    ''' </summary>
    Private Sub LayOut()
        ' For a pipe file, five rows are shown (label, length, diameter, friction, method), so Top
        ' ends at 8 + 5 × 28 = 148 and the control is 188 high. For a junction file, four rows
        ' give Top 120 and a height of 160.
        Dim Top As Integer = 8
        For Each Row As Control() In Rows
            If HiddenRows.Contains(Row(1)) Then Continue For
            ' The 3-pixel drop lines the caption text up with the 21-high field beside it.
            Row(0).SetBounds(8, Top + 3, 110, 20)
            Row(1).SetBounds(122, Top, 200, 21)
            If Row(2) IsNot Nothing Then Row(2).SetBounds(328, Top, 90, 21)
            Top += 28
        Next
        BTN_OK.SetBounds(250, Top + 6, 80, 25)
        BTN_Cancel.SetBounds(338, Top + 6, 80, 25)
        Me.Size = New Size(430, Top + 40)
    End Sub

    Private Sub ShowRow(ByVal Field As Control, ByVal Visible As Boolean)
        For Each Row As Control() In Rows
            If Row(1) Is Field Then
                For Each Ctl As Control In Row
                    If Ctl IsNot Nothing Then Ctl.Visible = Visible
                Next
            End If
        Next
        ' Removing before the conditional Add keeps each field in HiddenRows at most once, however
        ' often it is called.
        HiddenRows.Remove(Field)
        If Not Visible Then HiddenRows.Add(Field)
    End Sub

    ''' <summary>
    ''' Fills the field lists from the file's attribute fields. FileType is "pipe" or "junction".
    ''' </summary>
    Friend Sub PrepareDisplayData(ByVal FileTypeIn As String, ByVal WrapperIn As EGISWrapper)
        FileType = FileTypeIn
        Wrapper = WrapperIn
        ' The junction type and friction method lists are fixed and were filled in the
        ' constructor, so only the field lists are rebuilt here.
        For Each Combo As ComboBox In New ComboBox() {CMB_Label, CMB_Length, CMB_Diameter, CMB_Friction, CMB_Elevation, CMB_Flow}
            Combo.Items.Clear()
            ' "(None)" takes index 0, so field n of the wrapper sits at index n + 1 and FieldIndex
            ' turns "(None)" into -1.
            Combo.Items.Add("(None)")
            For Each FieldName As String In Wrapper.GetFieldNames
                Combo.Items.Add(FieldName)
            Next
            Combo.SelectedIndex = 0
        Next
        CMB_FrictionMethod.SelectedIndex = CInt(eGISFriction.FrictionFactor)
        CMB_JunctionType.SelectedIndex = 0
        TXT_LengthUnits.Text = "feet"
        TXT_DiameterUnits.Text = "inches"
        TXT_FrictionUnits.Text = ""
        TXT_ElevationUnits.Text = "feet"
        TXT_FlowUnits.Text = "gal/min"

        ' Any FileType other than "pipe" is treated as a junction file.
        Dim IsPipe As Boolean = (FileType = "pipe")
        ShowRow(CMB_JunctionType, Not IsPipe)
        ShowRow(CMB_Length, IsPipe)
        ShowRow(CMB_Diameter, IsPipe)
        ShowRow(CMB_Friction, IsPipe)
        ShowRow(CMB_FrictionMethod, IsPipe)
        ShowRow(CMB_Elevation, Not IsPipe)
        ShowRow(CMB_Flow, Not IsPipe)
        ' Hidden rows would otherwise keep their old slots, and the new Size is what the host
        ' dialog adopts when shown.
        LayOut()
    End Sub

    Private Shared Function FieldIndex(ByVal Combo As ComboBox) As Integer
        ' Entry 0 is "(None)", so entry n is field n - 1.
        Return Combo.SelectedIndex - 1
    End Function

    Private Sub BTN_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_OK.Click
        ' If PrepareDisplayData was never called, OK does nothing and the dialog stays open.
        If Wrapper Is Nothing Then Exit Sub
        Dim IsPipe As Boolean = (FileType = "pipe")
        If IsPipe Then
            Wrapper.ShapeFileObjectType = COMPDATA.objtypesEnum.objtypePipe
            ' A pipe passes -1 and "" for the elevation and flow slots. Junctions below pass -1
            ' for the pipe slots.
            Wrapper.SetFieldSelections(FieldIndex(CMB_Label), FieldIndex(CMB_Length), TXT_LengthUnits.Text.Trim, FieldIndex(CMB_Diameter), TXT_DiameterUnits.Text.Trim,
                                       FieldIndex(CMB_Friction), CType(CMB_FrictionMethod.SelectedIndex, eGISFriction), TXT_FrictionUnits.Text.Trim, -1, "", -1, "")
        Else
            Wrapper.ShapeFileObjectType = COMPDATA.objtypesEnum.objtypeJct
            ' With no selection (-1), Math.Max maps to entry 0, BRANCH.
            Wrapper.JunctionObjectType = JunctionTypes(Math.Max(0, CMB_JunctionType.SelectedIndex))
            Wrapper.SetFieldSelections(FieldIndex(CMB_Label), -1, "", -1, "", -1, eGISFriction.FrictionFactor, "",
                                       FieldIndex(CMB_Elevation), TXT_ElevationUnits.Text.Trim, FieldIndex(CMB_Flow), TXT_FlowUnits.Text.Trim)
        End If

        ' The GIS import control that loaded the file goes on to its scaling step.
        For Each OpenForm As Form In Application.OpenForms
            ' Only the first match across open forms is told to continue. If none is found, the
            ' dialog still closes.
            Dim MainControl As GISMainUserControl = FindMainControl(OpenForm)
            If MainControl IsNot Nothing Then
                MainControl.ContinueProcessingFromGISSelectLabelsUserControl(FileType)
                Exit For
            End If
        Next
        Me.ParentForm.DialogResult = DialogResult.OK
        Me.ParentForm.Close()
    End Sub

    ''' <summary>
    ''' Depth-first: returns the first match in Controls order, looking inside each child before
    ''' moving on to its next sibling.
    ''' </summary>
    Private Shared Function FindMainControl(ByVal Parent As Control) As GISMainUserControl
        For Each Ctl As Control In Parent.Controls
            If TypeOf Ctl Is GISMainUserControl Then Return CType(Ctl, GISMainUserControl)
            Dim Found As GISMainUserControl = FindMainControl(Ctl)
            If Found IsNot Nothing Then Return Found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Cancel writes nothing to the wrapper and does not notify the import control.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Cancel.Click
        Me.ParentForm.DialogResult = DialogResult.Cancel
        Me.ParentForm.Close()
    End Sub

End Class
