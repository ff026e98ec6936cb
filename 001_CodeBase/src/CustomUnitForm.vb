''' <summary>
''' Creates or edits a custom unit of a unit family (Options, unit items). A custom unit has a
''' name, a description, the unit system it belongs to, and its conversion to the family's base
''' unit: value in the base unit = value in this unit * ConvertMultiply + ConvertAdd. UnitIndex 0
''' makes a new unit; otherwise the custom unit at that index is edited. OK stores the unit in
''' UnitFamily(FamilyType), Cancel leaves the family as it was.
''' </summary>
Friend Class CustomUnitForm
    Inherits System.Windows.Forms.Form

    Public FamilyType As Integer
    Public UnitIndex As Integer

    Friend WithEvents TXT_Name As New TextBox
    Friend WithEvents TXT_Description As New TextBox
    Friend WithEvents CMB_UnitSystem As New ComboBox
    Friend WithEvents TXT_Multiply As New TextBox
    Friend WithEvents TXT_Add As New TextBox
    Friend WithEvents LBL_BaseUnit As New Label
    Friend WithEvents BTN_OK As New Button
    Friend WithEvents BTN_Cancel As New Button

    Public Sub New()
        Dim Captions() As String = {"Name", "Description", "Unit System", "Multiply by", "Then add"}
        Dim Fields() As Control = {TXT_Name, TXT_Description, CMB_UnitSystem, TXT_Multiply, TXT_Add}
        For i As Integer = 0 To Captions.Length - 1
            Controls.Add(New Label With {.Text = Captions(i), .Location = New Point(12, 15 + i * 30), .Size = New Size(90, 20)})
            Fields(i).Location = New Point(110, 12 + i * 30)
            Fields(i).Size = New Size(200, 20)
            Controls.Add(Fields(i))
        Next i
        CMB_UnitSystem.DropDownStyle = ComboBoxStyle.DropDownList
        CMB_UnitSystem.Items.AddRange(New Object() {"English", "Metric", "SI"})
        LBL_BaseUnit.Location = New Point(12, 165)
        LBL_BaseUnit.Size = New Size(300, 20)
        Controls.Add(LBL_BaseUnit)
        BTN_OK.Text = "OK"
        BTN_OK.Location = New Point(150, 195)
        BTN_Cancel.Text = "Cancel"
        BTN_Cancel.Location = New Point(235, 195)
        BTN_Cancel.DialogResult = DialogResult.Cancel
        Controls.Add(BTN_OK)
        Controls.Add(BTN_Cancel)
        AcceptButton = BTN_OK
        CancelButton = BTN_Cancel
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(325, 230)
        Text = "Custom Unit"
    End Sub

    Private Sub CustomUnitForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetFonts(Me)
        With UnitFamily(FamilyType)
            LBL_BaseUnit.Text = "Base unit: " & .BaseUnit
            If UnitIndex > 0 Then
                TXT_Name.Text = .UnitType(UnitIndex).Name
                TXT_Description.Text = .UnitType(UnitIndex).Description
                CMB_UnitSystem.SelectedIndex = .UnitType(UnitIndex).UnitSystem
                TXT_Multiply.Text = ToSTR(.UnitType(UnitIndex).ConvertMultiply)
                TXT_Add.Text = ToSTR(.UnitType(UnitIndex).ConvertAdd)
            Else
                CMB_UnitSystem.SelectedIndex = ParameterData.UnitSystem
                TXT_Multiply.Text = "1"
                TXT_Add.Text = "0"
            End If
        End With
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_OK.Click
        Dim NewName As String = Trim(TXT_Name.Text)
        Dim Multiply As Single = CSingle(TXT_Multiply.Text, False, False)

        If EmptyString(NewName) Then
            MsgBox("Enter a name for the unit.", MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If
        If Multiply = 0 Then
            MsgBox("The multiplier of the conversion cannot be zero.", MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If
        If UnitFamily(FamilyType).GetCustomIndex(NewName) > 0 AndAlso (UnitIndex = 0 OrElse UnitFamily(FamilyType).UnitType(UnitIndex).Name <> NewName) Then
            MsgBox("A unit named '" & NewName & "' already exists.", MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        With UnitFamily(FamilyType)
            ' An edited unit is replaced by its new definition, shown or hidden as it was.
            Dim Status As Integer = UF_ENABLED
            If UnitIndex > 0 Then Status = .UnitType(UnitIndex).Status : .DeleteUnitType(.UnitType(UnitIndex).Name)
            .AddUnitType(NewName, CMB_UnitSystem.SelectedIndex, Status, Trim(TXT_Description.Text), UNITS.eSource.vbRENVEVIASourceCustom)
            With .UnitType(.NewUnitTypeIndex)
                .ConvertMultiply = Multiply
                .ConvertAdd = CSingle(TXT_Add.Text, False, False)
            End With
        End With
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
