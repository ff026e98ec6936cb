Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class OptionsUnitItems
    Inherits System.Windows.Forms.UserControl
    Dim LoadFlag As Boolean

    Private Sub OptionsUnitItems_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)

        Call LoadOptionsUnitItems()
    End Sub

    Private Sub LoadOptionsUnitItems()
        ' Families are filled under LoadFlag so the resulting selection changes do not update the
        ' description or touch unit states.
        LoadFlag = True
        Call UNITS.FillFamilyTypes(LST_UnitFamily, False, True)
        LoadFlag = False
    End Sub

    Private Sub LST_UnitFamily_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_UnitFamily.SelectedIndexChanged
        Dim FamilyType As Integer
        'disable runtime error handling while in edit mode
        If EXE_Mode Then On Error Resume Next

        ' With no family selected, the units list is rebound without filling it, and the starring,
        ' description and custom-button steps are skipped.
        If LST_UnitFamily.SelectedIndex = -1 Then
            Call LST_UnitsUsed.BindStart()
            Call LST_UnitsUsed.BindEnd()
            Exit Sub
        Else
            FamilyType = LST_UnitFamily.AFTListSelectedValue
        End If

        'fill units used list with selected unit type
        LST_UnitsUsed.Visible = False
        Call FillAndSelectUnits(LST_UnitsUsed, FamilyType)
        'star the preferred unit
        Call StarPreferredUnit(FamilyType)
        LST_UnitsUsed.Visible = True
        'refresh unit description
        Call UpdateUnitDescription(False)
        'see if selected unit family is custom
        If FamilyType = 20 Then
            Me.BTN_CustomUnits.Enabled = True
            Me.PIC_CustomUnits.Visible = True
        Else
            Me.BTN_CustomUnits.Enabled = False
            Me.PIC_CustomUnits.Visible = False
        End If
    End Sub

    Private Sub StarPreferredUnit(ByRef FamilyType As Integer)
        Dim PreferUnit As String
        Dim i As Integer
        'put a star next to the preferred unit as specified in the
        'preferred units section of the parameter file
        PreferUnit = ""
        PreferUnit = ParameterData.PreferredUnits(FamilyType)
        ' An empty preferred unit means nothing is starred.
        If Len(PreferUnit) = 0 Then Exit Sub

        With LST_UnitsUsed
            For i = 0 To .AFTList.Count - 1
                ' The star is appended to the list entry's Name, so a second pass without a refill
                ' would no longer match; always call this right after FillAndSelectUnits.
                If LST_UnitsUsed.AFTList(i).Name = PreferUnit Then
                    LST_UnitsUsed.AFTList(i).Name = LST_UnitsUsed.AFTList(i).Name & " (*)"
                    ' The starred unit is selected after starring, so its description is shown.
                    .SelectedIndex = i
                    Exit For
                End If
            Next i
        End With
    End Sub

    'sub to update unit description for selected unit
    'if clearlist is true, then this is being called while the list is being filled
    'so disable the accessing of the various lists to prevent an error
    Private Sub UpdateUnitDescription(ByRef ClearList As Boolean)
        Dim UnitType, UnitIndex As Integer
        Dim Disabled As Boolean


        'disable runtime error handling while in edit mode
        If EXE_Mode Then On Error Resume Next

        'if in a load operation, exit
        If LoadFlag = True Then Exit Sub

        ' ClearList blanks the description without reading either list.
        If ClearList Then
            Disabled = True
        Else
            'see if any unit fam is selected
            If LST_UnitFamily.SelectedIndex >= 0 Then
                UnitType = LST_UnitFamily.AFTListSelectedValue
            Else
                UnitType = -1
                'disable everything
                Disabled = True
            End If

            'get unit index
            If UnitType >= 0 Then
                If LST_UnitsUsed.SelectedIndex >= 0 Then
                    UnitIndex = LST_UnitsUsed.AFTListSelectedValue
                Else
                    UnitIndex = -1
                    'disable everything
                    Disabled = True
                End If
            End If
        End If

        ' Disabled is set when no family or no unit is selected, so the description lookup only
        ' runs with both indexes valid.
        If Disabled Then
            LBL_UnitDescription.Text = ""
        Else
            With Me.LBL_UnitDescription
                ' The colour is reset each time so the description always shows in blue.
                .ForeColor = Color.Blue
                .Text = UnitFamily(UnitType).UnitType(UnitIndex).Description
            End With
        End If
    End Sub

    Private Sub LST_UnitsUsed_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_UnitsUsed.SelectedIndexChanged
        Dim FamilyType, UnitIndex As Integer

        'disable runtime error handling while in edit mode
        If EXE_Mode Then On Error Resume Next

        If LoadFlag = True Then Exit Sub

        'get the selected unit family from the list
        If LST_UnitFamily.SelectedIndex = -1 Then Exit Sub
        FamilyType = LST_UnitFamily.AFTListSelectedValue

        'get selected unit index from the checked box list
        If LST_UnitsUsed.SelectedIndex >= 0 And LST_UnitsUsed.Visible = True Then
            UnitIndex = LST_UnitsUsed.AFTListSelectedValue
            'see if this type is being turned on or off
            With LST_UnitsUsed
                If .GetItemChecked(.SelectedIndex) Then
                    Call EnableUnits(FamilyType, UnitIndex)
                Else
                    Call DisableUnits(FamilyType, UnitIndex)
                End If
            End With
        End If
        'refresh unit description
        Call UpdateUnitDescription(False)
    End Sub

    Private Sub BTN_AddAllUS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddAllUS.Click
        Dim FamilyType As Integer

        'disable runtime error handling while in edit mode
        If EXE_Mode Then On Error Resume Next

        'get unit family
        If LST_UnitFamily.SelectedIndex < 0 Then Exit Sub
        FamilyType = LST_UnitFamily.AFTListSelectedValue

        ' LoadFlag makes the units handler and UpdateUnitDescription return at once, so refilling
        ' the list does not enable or disable units from a stale selection.
        LoadFlag = True

        'select the internal units
        Call SelectEnglishUnits(FamilyType)

        'refill list
        Call FillAndSelectUnits(LST_UnitsUsed, FamilyType)
        'star the preferred unit
        Call StarPreferredUnit(FamilyType)

        LoadFlag = False
    End Sub

    Private Sub BTN_AddAllMetric_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddAllMetric.Click
        Dim FamilyType As Integer

        'disable runtime error handling while in edit mode
        If EXE_Mode Then On Error Resume Next

        'get unit family
        If LST_UnitFamily.SelectedIndex < 0 Then Exit Sub
        FamilyType = LST_UnitFamily.AFTListSelectedValue

        LoadFlag = True

        'select the internal units
        Call SelectSIUnits(FamilyType)

        'refill list
        Call FillAndSelectUnits(LST_UnitsUsed, FamilyType)
        'star the preferred unit
        Call StarPreferredUnit(FamilyType)

        LoadFlag = False
    End Sub

    Private Sub BTN_ClearAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearAll.Click
        Dim FamilyType As Integer

        'disable runtime error handling while in edit mode
        If EXE_Mode Then On Error Resume Next

        'get unit family
        If LST_UnitFamily.SelectedIndex < 0 Then Exit Sub
        FamilyType = LST_UnitFamily.AFTListSelectedValue

        LoadFlag = True

        'deselect the internal units
        Call DeselectAllUnits(FamilyType)

        'refill list
        Call FillAndSelectUnits(LST_UnitsUsed, FamilyType)
        'star the preferred unit
        Call StarPreferredUnit(FamilyType)

        LoadFlag = False
    End Sub

    Private Sub mCustomUnit_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mCustomUnit.ItemClicked
        Dim S As String
        S = e.ClickedItem.Name
        ' Menu items are matched by Name; a renamed item would do nothing.
        If S = Me.mCustomUnitEdit.Name Then
            Call EditCustomUnit(False) 'existing
        ElseIf S = Me.mCustomUnitNew.Name Then
            Call EditCustomUnit(True) 'new
        ElseIf S = Me.mCustomUnitDelete.Name Then
            Call DeleteCustomUnit()
        End If
    End Sub

    Private Sub EditCustomUnit(ByVal CreateNewCustom As Boolean)
        Dim custdialog As CustomUnitForm
        Dim FamType, UnitType As Integer
        'create or edit a custom unit definition
        'disable runtime error handling while in edit mode
        If EXE_Mode Then On Error Resume Next

        'get selected family
        If LST_UnitFamily.SelectedIndex = -1 Then
            MsgBox("No unit type/family selected.", MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        Else
            FamType = LST_UnitFamily.AFTListSelectedValue
        End If

        'get selected unit
        If CreateNewCustom = False Then 'selected must be edited
            If LST_UnitsUsed.SelectedIndex = -1 Then
                MsgBox("No unit selected.", MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
            Else
                UnitType = LST_UnitsUsed.AFTListSelectedValue
            End If
            'check to see that selected unit is editable
            If UnitFamily(FamType).UnitType(UnitType).Source <> UNITS.eSource.vbRENVEVIASourceCustom Then
                MsgBox("Cannot edit an internal, read-only unit.", MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
            End If
        Else
            ' A new custom unit is passed to the dialog with unit index 0.
            UnitType = 0
        End If

        custdialog = New CustomUnitForm
        With custdialog
            .FamilyType = FamType
            .UnitIndex = UnitType

            .ShowDialog()
            ' The list is refreshed only when the dialog was not cancelled.
            If .DialogResult <> System.Windows.Forms.DialogResult.Cancel Then
                'refresh unit list
                Me.LST_UnitsUsed.Visible = False
                Call FillAndSelectUnits(LST_UnitsUsed, FamType)
                Call StarPreferredUnit(FamType)
                Me.LST_UnitsUsed.Visible = True
                'refresh unit description for selected unit
                Call UpdateUnitDescription(False)
            End If
        End With
        custdialog.Dispose()
    End Sub

    Private Sub DeleteCustomUnit()
        Dim answer As Long
        Dim msg As String
        Dim FamType, UnitType As Integer
        'deletes the selected custom unit definition
        'disable runtime error handling while in edit mode
        If EXE_Mode Then On Error Resume Next

        'get selected family
        If LST_UnitFamily.SelectedIndex = -1 Then
            MsgBox("No unit type/family selected.", MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        Else
            FamType = LST_UnitFamily.AFTListSelectedValue
        End If

        'get selected unit
        If LST_UnitsUsed.SelectedIndex = -1 Then
            MsgBox("No unit selected.", MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        Else
            UnitType = LST_UnitsUsed.AFTListSelectedValue
        End If

        'check to see that selected unit is editable
        If UnitFamily(FamType).UnitType(UnitType).Source <> UNITS.eSource.vbRENVEVIASourceCustom Then
            MsgBox("Cannot delete an internal, read-only unit.", MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        ' The user is warned that scenarios using this unit may then report errors, and must
        ' confirm.
        msg = "If you delete this custom unit from the model and it is used in this or other scenarios, error messages will be generated and the results may not be correct."
        msg = msg & " Do you want to delete '" & UnitFamily(FamType).UnitType(UnitType).Name & "'?"
        answer = MsgBox(msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
        If answer = vbNo Then Exit Sub

        With UnitFamily(FamType)
            'delete the unit type from the unit family
            Call .DeleteUnitType(.UnitType(UnitType).Name)
            'refresh unit list
            Me.LST_UnitsUsed.Visible = False
            ' Refill and restar so the list matches the family after the deletion.
            Call FillAndSelectUnits(LST_UnitsUsed, FamType)
            Call StarPreferredUnit(FamType)
            Me.LST_UnitsUsed.Visible = True
            'refresh unit description
            Call UpdateUnitDescription(False)
        End With
    End Sub

    Private Sub BTN_CustomUnits_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_CustomUnits.Click
        ' The menu opens directly below the button that was clicked.
        Me.mCustomUnit.Show(CType(sender, System.Windows.Forms.Control), 0, CType(sender, System.Windows.Forms.Button).Height)
    End Sub

    Private Sub PIC_CustomUnits_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_CustomUnits.Click
        ' The picture sits on top of the custom units button, so clicking it opens the same menu
        ' in the same place.
        Me.mCustomUnit.Show(Me.BTN_CustomUnits, 0, Me.BTN_CustomUnits.Height)
    End Sub

End Class
