'=================================================================================
' FORM:                     Unit_Preference_Form.frm
'
' This form allows the user to select the unit preferences.
'   NOTE:   The unit preferences are saved in the Preferred_Units array.
'           To save these, it may be necessary to transfer them to the
'           ParameterData.PreferredUnits array.
'=================================================================================

Public Class UnitPreferenceForm
    Friend Loading As Boolean

#Region " Controls and Constants "

    Dim OPT_UnitSystem() As RadioButton
    Dim TAB_UnitPrefs_Page() As TabPage

#End Region             ' Controls and Constants
#Region "Embedded Classes"

    Private Sub UpdateUnitDescription(ByVal clearList As Boolean)

        If EXE_Mode Then On Error Resume Next

        ' Skipped while lists are being filled in code.
        If Loading = True Then Exit Sub

        Dim familyCode As Integer = -1
        Dim unitCode As Integer = -1

        Dim UnitDescriptionIsClear As Boolean = False

        If clearList Then
            UnitDescriptionIsClear = True
        Else
            With LST_UnitFamily
                If .SelectedIndex >= 0 Then
                    familyCode = .AFTListSelectedValue
                Else
                    UnitDescriptionIsClear = True
                End If

            End With

            If familyCode >= 0 Then
                With LST_UnitsUsed
                    If .SelectedIndex >= 0 Then
                        unitCode = .AFTListSelectedValue
                    Else
                        UnitDescriptionIsClear = True
                    End If
                End With
            End If
        End If

        ' The description is shown only when both a family and a unit are selected.
        If UnitDescriptionIsClear Then
            LBL_UnitDescription.Text = ""
            Exit Sub
        End If

        LBL_UnitDescription.ForeColor = Color.Blue
        LBL_UnitDescription.Text = UnitFamily(familyCode).UnitType(unitCode).Description


    End Sub

    Private Sub BTN_SelectAll_English_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_SelectAll_English.Click
        If EXE_Mode Then On Error Resume Next
        Dim UnitType As Integer

        With LST_UnitFamily
            If .SelectedIndex < 0 Then Exit Sub
            UnitType = .AFTListSelectedValue
        End With

        ' Loading blocks the list handlers while the checks are changed in code and the list is
        ' refilled. Loading must be reset afterwards, or every later click is ignored.
        Loading = True
        Call SelectEnglishUnits(LST_UnitsUsed, UnitType)
        Call FillAndSelectUnits(LST_UnitsUsed, UnitType)
        Loading = False

    End Sub

    Private Sub BTN_SelectAll_Metric_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_SelectAll_Metric.Click
        If EXE_Mode Then On Error Resume Next
        Dim UnitType As Integer

        With LST_UnitFamily
            If .SelectedIndex < 0 Then Exit Sub
            UnitType = .AFTListSelectedValue
        End With

        Loading = True
        Call SelectMetricUnits(LST_UnitsUsed, UnitType)
        Call FillAndSelectUnits(LST_UnitsUsed, UnitType)
        Loading = False

    End Sub

#End Region             ' Embedded Classes 

#Region "  Command Buttons  "

Private Sub BTN_AppDefaults_Click(ByVal sender As Object, _
                                  ByVal e As EventArgs) Handles BTN_AppDefaults.Click

    If EXE_Mode Then On Error Resume Next
    Dim i As Integer

    ' Set Application defaults...

    ParameterData.UnitSystem = 0
    Me.OPT_UnitSystem0.Checked = True

    ' MODIFICATION SECTION -------------------------------------------------
    ' Initialize the Preferred_Units array with the default constants set in
    ' the Global Module (AFT_Constants)
    Call SetUpUnitArray()

    ' MODIFICATION SECTION -------------------------------------------------
    ' By initializing the unit array with "inactive" flags, user-options,
    ' which determine which units are active, is eliminated from the
    ' simulation. (Uncheck all available units.)
    For i = 0 To Me.LST_UnitsUsed.Items.Count - 1
        Me.LST_UnitsUsed.SetItemChecked(i, False)
    Next i

    ' Set all application defaults...

    Call Me.SetPreferredDefaults()

    ' Clearing the family selection also empties the units list through SelectedIndexChanged.
    Me.LST_UnitFamily.SelectedItems.Clear()

    Me.BTN_OK.Focus()

End Sub

Private Sub BTN_Cancel_Click(ByVal sender As Object, _
                             ByVal e As EventArgs) Handles BTN_Cancel.Click

    Me.DialogResult = DialogResult.Cancel
    Me.Close()

End Sub

Private Sub BTN_Help_Click(ByVal sender As Object, _
                           ByVal e As EventArgs) Handles BTN_Help.Click
    ' Display help file

    Call GetHelp(Me, "Setting_Preferred_Units.html")

    Me.BTN_OK.Focus()

End Sub

Private Sub BTN_OK_Click(ByVal sender As Object, _
                         ByVal e As EventArgs) Handles BTN_OK.Click

    ' Check unit selections for at least one selected item.

    Dim AtMSG As String
    Dim UnitFamilyName As String = ""
    Dim Msg As String
    Dim ok As Boolean = True

    Dim unitTypeCode As Integer = Units.CheckForAtleastOne(-1)

    ' A non-negative code names a family with no unit selected. That family is selected so the
    ' user lands on it.
    If unitTypeCode >= 0 Then
        UnitFamilyName = Units.GetUnitFamilyName(unitTypeCode)
        Msg = "There must be at least one unit selected for:" & vbCrLf & UnitFamilyName
        Beep()
        MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
        TAB_UnitPrefs.SelectedIndex = 0
        LST_UnitFamily.AFTListSetSelectedItem(unitTypeCode)
        Exit Sub
    End If

    ' Validate Incoming Flow Data Entries
    Call ChkSpecWinPress(TXT_AtmosphericPressure, CMB_AtmosphericPressureUnits, "Atmospheric Pressure", ok)
    If Not ok Then Exit Sub


    ' Check preferred units
    Dim i As Integer

    ' Families are indexed 0 to 37 throughout this form. The same bound is used for every
    ' PreferredUnits copy.
    For i = 0 To 37
        ' If this unit is in use
        If Units.UnitFamily(i).FamilyStatus = 1 Then        ' 0=Unused  1=Use  2=Available
            ' But there is no preferred unit for the unit
            If StripPreferredUnits(i) = "" Then

                UnitFamilyName = Units.GetUnitFamilyName(i)

                Beep()
                AtMSG = "The preferred unit for " & UnitFamilyName & " is not currently available."
                AtMSG = AtMSG & vbCrLf & "Please choose another preferred unit."
                MsgBox(AtMSG, MsgBoxStyle.Exclamation, AFTAppName)

                TAB_UnitPrefs.SelectedIndex = 0
                LST_UnitFamily.AFTListSetSelectedItem(i)
                Exit Sub
            End If
        End If
    Next

    ' OK is the only path that commits the dialog to ParameterData and marks the model as changed.
    Call Transfer_ParameterData(True)
    ModelSavedFlag = False

    ' Change main form units
    Dim mf As CPViewMain = MainForm

    Call LoadStateUnits(mf.CMB_Property1, mf.CMB_Property1Units)
    Call LoadStateUnits(mf.CMB_Property2, mf.CMB_Property2Units)

    ' The value boxes are cleared after the unit lists are reloaded, so no old value stays paired
    ' with a different unit.
    mf.TXT_Property1Value1.Clear()
    mf.TXT_Property1Value2.Clear()
    mf.TXT_Property2Value1.Clear()
    mf.TXT_Property2Value2.Clear()

    mf.TXT_Property1Value1.Focus()

    Me.DialogResult = DialogResult.OK
    Me.Close()

End Sub

Private Sub BTN_LoadPrefs_Click(ByVal sender As Object, _
                                ByVal e As EventArgs) Handles BTN_LoadPrefs.Click

    On Error Resume Next
    Dim strInputFile As String
    Dim FreeNum As Integer
    Dim recnum As Boolean
    Dim StartPos As Long
    Dim errMsg As String
    Dim SaveParameterData As ParameterSpecs
    Dim OpenFileDlg As OpenFileDialog
    Dim OpenFileDlgResult As System.Windows.Forms.DialogResult

    strInputFile = ""

    ' Load Ambient Temperature and Pressure
    OpenFileDlg = New OpenFileDialog
    With OpenFileDlg
        .Title = "Load Parameter Preferences"
        .Filter = "Data (*.dat)|*.dat|All (*.*)|*.*"
        .DefaultExt = "dat"
        .FileName = "*.dat"
        .Multiselect = False
    End With

    SaveParameterData = ParameterData

    OpenFileDlgResult = OpenFileDlg.ShowDialog()

    If OpenFileDlgResult = DialogResult.OK Then
        strInputFile = OpenFileDlg.FileName
    ElseIf OpenFileDlgResult = DialogResult.Cancel Then
        Exit Sub
    Else
        errMsg = "An error occurred while loading your preferences."
        MsgBox(errMsg, MsgBoxStyle.Critical, AFTAppName)
        Exit Sub
    End If

    ' Make sure the file exists
    If Not FileExists(strInputFile) Then Exit Sub

    Windows.Forms.Cursor.Current = Cursors.WaitCursor

    ' Open the file to read values
    FreeNum = FreeFile()
    FileOpen(FreeNum, strInputFile, OpenMode.Input)

    'LoadHeadingData searches for the string you are looking for
    ' and returns start position of the next record in the file
    StartPos = 0
    ' StartPos stays 0 when the heading is not found. In that case nothing is read, but the
    ' controls are still refreshed.
    LoadHeadingData(FreeNum, "[Unit Preferences]", StartPos, False)

    errMsg = ""

    If StartPos > 0 Then
        recnum = False
        UnitPrefRead(recnum, errMsg)
    End If

    FileClose(FreeNum)

    ' Reset 'Preferred Units'
    Call LoadUnits()

    ' LoadUnits reads ParameterData to fill the controls, so it has to run before ParameterData is
    ' set back from SaveParameterData.
    ParameterData = SaveParameterData

    Windows.Forms.Cursor.Current = Cursors.Default

    If errMsg <> "" Then MsgBox(errMsg, MsgBoxStyle.Exclamation, AFTAppName)

    Me.LST_UnitFamily.SelectedItems.Clear()

    Me.BTN_OK.Focus()

End Sub


Private Sub BTN_SavePrefs_Click(ByVal sender As Object, _
                                ByVal e As EventArgs) Handles BTN_SavePrefs.Click
    On Error Resume Next
    Dim FreeNum As Integer
    Dim SaveParameterData As ParameterSpecs
    Dim SaveFileDlg As New SaveFileDialog
    Dim SaveFileDlgResult As DialogResult
    Dim errMsg As String

    With SaveFileDlg
        .Title = "Save Parameter Preferences"
        .Filter = "Data (*.dat)|*.dat"
        .DefaultExt = "dat"
        .FileName = "*.dat"
    End With

    SaveFileDlgResult = SaveFileDlg.ShowDialog

    If SaveFileDlgResult = DialogResult.Cancel Then
        Exit Sub
    ElseIf SaveFileDlgResult <> DialogResult.OK Then
        errMsg = "An error occurred while saving your preferences."
        MsgBox(errMsg, MsgBoxStyle.Critical, AFTAppName)
        Exit Sub
    End If

    Windows.Forms.Cursor.Current = Cursors.WaitCursor

    SaveParameterData = ParameterData

    ' SaveUnitPref writes from ParameterData, so the dialog state is placed there first and
    ' ParameterData is set back afterwards.
    Call Transfer_ParameterData(False)

    ' Save Ambient Temperature and Pressure
    FreeNum = FreeFile()
    FileOpen(FreeNum, SaveFileDlg.FileName, OpenMode.Output)

    ' Print the header
    PrintLine(FreeNum, AppNameVer + " Unit Preferences ")
    PrintLine(FreeNum)

    ' Print a title to write your data under.
    PrintLine(FreeNum, "[Unit Preferences]")

    ' Save your data
    SaveUnitPref(FreeNum)

    FileClose(FreeNum)

    ParameterData = SaveParameterData

    ' Reset 'Preferred Units'
    LoadUnits()

    Me.BTN_OK.Focus()

    Windows.Forms.Cursor.Current = Cursors.Default

End Sub

Private Sub BTN_SetAsDefault_Click(ByVal sender As Object, _
                                   ByVal e As EventArgs) Handles BTN_SetAsDefault.Click

    If EXE_Mode Then On Error Resume Next
    Dim Msg As String
    Dim UnitSystem As Integer
    Dim SaveUnits(0 To 37) As String
    Dim i As Integer

    Msg = "Setting current window unit preferences as the default will erase all previous user default settings."
    Msg = Msg & " Are you sure you want to change the user defaults?"
    If MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName) = MsgBoxResult.No Then Exit Sub

    Windows.Forms.Cursor.Current = Cursors.WaitCursor

    ' Unit system and preferred units are copied here and put back after the INI write. Setting
    ' user defaults then leaves the current values in ParameterData unchanged.
    UnitSystem = ParameterData.UnitSystem

    For i = 0 To 37
        SaveUnits(i) = ParameterData.PreferredUnits(i)
    Next

    Call Transfer_ParameterData(False)

    Call Write_INI_UnitPref()

    ParameterData.UnitSystem = UnitSystem
    For i = 0 To 37
        ParameterData.PreferredUnits(i) = SaveUnits(i)
    Next

    Windows.Forms.Cursor.Current = Cursors.Default

    Me.BTN_OK.Focus()

End Sub

#End Region                 ' Command Buttons

#Region " Tabs and Frames "

Private Sub BTN_ApplyDefaultUnits_Click(ByVal sender As Object, _
                                        ByVal e As EventArgs) Handles BTN_ApplyDefaultUnits.Click

    If EXE_Mode Then On Error Resume Next
    Dim unitOptn As Integer
    Dim unitType As Integer

    unitOptn = GetOption(OPT_UnitSystem)

    For unitType = 0 To 37

        ' "Both" adds English and metric units on top of the current checks. The single-system
        ' options clear each family first so that only one system remains.
        Select Case unitOptn
            Case 0      ' English and Metric
                Call SelectEnglishUnits(LST_UnitsUsed, unitType)
                Call SelectMetricUnits(LST_UnitsUsed, unitType)
            Case 1      ' English
                Call DeselectAllUnits(LST_UnitsUsed, unitType)
                Call SelectEnglishUnits(LST_UnitsUsed, unitType)
            Case 2      ' Metric
                Call DeselectAllUnits(LST_UnitsUsed, unitType)
                Call SelectMetricUnits(LST_UnitsUsed, unitType)
        End Select

    Next

    ' SetPreferredDefaults refills the family list and loses the selection, so the selected family
    ' code is kept and reselected afterwards.
    Dim index As Integer = -1

    With LST_UnitFamily

        If .SelectedIndex >= 0 Then
            index = .AFTListSelectedValue
        End If

    End With

    Call SetPreferredDefaults()

    If index > -1 Then
        Me.LST_UnitFamily.AFTListSetSelectedItem(CommonControls.Find_ListBox_ItemData_ListIndex(Me.LST_UnitFamily, index))
    End If

End Sub

Private Sub BTN_SetAsPreferred_Click(ByVal sender As Object, _
                                     ByVal e As EventArgs) Handles BTN_SetAsPreferred.Click

    ' Set the Preferred Units over the default
    If EXE_Mode Then On Error Resume Next

    Dim unitFamilyCode As Integer
    Dim s As String
    Dim Msg As String

    If LST_UnitsUsed.SelectedIndex < 0 Then
        Beep()
        Msg = "Please choose one of the units in the ""Units to be Used"" list (on the right) to set as the preferred unit."
        MsgBox(Msg, MsgBoxStyle.Information, AFTAppName)
        Exit Sub
    End If

    unitFamilyCode = LST_UnitFamily.AFTListSelectedValue
    s = GetUnitFamilyName(unitFamilyCode)
    ' The preferred unit is kept only in the family list text, as family name, tab, unit.
    ' StripPreferredUnits parses this same format, so the two must change together.
    s = s & vbTab & LST_UnitsUsed.AFTListSelectedNameText

    CType(LST_UnitFamily.SelectedItem, AFTListItem).Name = s

    ' The items are copied out before BindStart so the list can be rebuilt from them, including
    ' the renamed entry.
    Dim ItemArr(LST_UnitFamily.Items.Count - 1) As AFTListItem
    Dim i As Integer

    For i = 0 To ItemArr.Count - 1
        ItemArr(i) = LST_UnitFamily.AFTList(i)
    Next i

    LST_UnitFamily.BindStart()

    For i = 0 To ItemArr.Count - 1
        LST_UnitFamily.AFTListAdd(ItemArr(i).Name, ItemArr(i).Value)
    Next i

    LST_UnitFamily.BindEnd()

    ' LST_UnitFamily is sorted, so renaming an item can move it. It is reselected by family code,
    ' not by its old index.
    Me.LST_UnitFamily.AFTListSetSelectedItem(unitFamilyCode)

End Sub

Private Sub BTN_UserDefaults_Click(ByVal sender As Object, _
                                   ByVal e As EventArgs) Handles BTN_UserDefaults.Click

    If EXE_Mode Then On Error Resume Next
    Dim UnitSystem As Integer
    Dim SaveUnits(0 To 37) As String
    Dim i As Integer
    Dim status As Boolean

    ' The current unit system and preferred units are kept so that reading the INI defaults
    ' changes only what the dialog shows. LoadUnits runs before they are put back.
    UnitSystem = ParameterData.UnitSystem
    For i = 0 To 37
        SaveUnits(i) = ParameterData.PreferredUnits(i)
    Next i

    status = False

    Call CheckINIFile(status)
    If status Then Exit Sub

    Windows.Forms.Cursor.Current = Cursors.WaitCursor

    ' Load default Unit preferences
    Dim retvar As Boolean
    ' Index 0 is passed as given; a False return means no user defaults were read.
    retvar = IOFiles.Read_INI_UnitPref(0)
    If Not retvar Then
        Dim msg As String
        msg = "Could not find user defaults."
        MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
        Exit Sub
    End If

    ' Reset Unit System and Preferred Units
    LoadUnits()

    ParameterData.UnitSystem = UnitSystem
    For i = 0 To 37
        ParameterData.PreferredUnits(i) = SaveUnits(i)
    Next

    Windows.Forms.Cursor.Current = Cursors.Default

    Me.LST_UnitFamily.SelectedItems.Clear()

    Me.BTN_OK.Focus()

End Sub

#End Region                 ' Tabs and Frames

#Region " Local Methods "
'=====================================================================
'Procedure: CheckAndSetUnits()
' Called by:    FillAndSelectUnits
'=====================================================================
Private Sub CheckAndSetUnits(ByVal unitName As String, _
                             ByVal familyType As Integer, _
                             ByRef lastUsed As String, _
                             ByRef flag As Integer)

    ' If no preferred units were determined
    If unitName = EMPTY_VALUE Then
        flag = 0
        Exit Sub
    End If

    ' Do not check for units already checked
    If unitName = lastUsed Then
        flag = 0
        Exit Sub
    End If

    Dim iUnitNum As Integer = Units.GetUnitIndex(familyType, unitName)

    If iUnitNum <= 0 Then
        flag = -1    ' Workbook refers to units that no longer exist in FormData file
        Exit Sub
    End If

    Dim status As Integer = Units.GetUnitStatus(familyType, iUnitNum)

    ' Status 2 means available but not in use. Enabling the unit marks it as used in its family.
    If status = 2 Then
        flag = 1    ' workbook was modified
        ' Add this unit to the unit family's unit array so the use
        '   variable is set to yes.
        Units.EnableUnits(familyType, iUnitNum)
    End If

    ' Previous unit check result
    lastUsed = unitName

End Sub


'=====================================================================
'Procedure: FindUnitSystem()
' Calls:          None
' Called by:    Set_User_Options
'               Save_Selected_Units
'               Set_Preferred_Defaults
' Remarks:      Returns the correct parameter data after user
'               is finished entering them in.
'=====================================================================
Private Function FindUnitSystem() As Integer
    ' The result uses the OPT_UnitSystem index coding: 0 = Both, 1 = English, 2 = Metric.
    Return CommonControls.GetOption(OPT_UnitSystem)
End Function

#End Region                 ' Local Methods
#Region " Properties "

Private Sub LST_UnitFamily_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LST_UnitFamily.SelectedIndexChanged
    '#################################################################################
    '
    'Purpose:  This event is triggered both when the user clicks on an item in the
    '          listbox and when the listbox is LOADED WITH ITEMS (at design time
    '          and maybe at runtime in the form_load sub.
    '
    '#################################################################################

    If Loading = True Then Exit Sub
    If EXE_Mode Then On Error Resume Next
    Dim UnitTypeCode As Integer

    With LST_UnitFamily
        ' this is set to the row in the listbox selected
        If .SelectedIndex < 0 Then
            ' With no family selected, the units list is emptied by binding nothing.
            LST_UnitsUsed.BindStart()
            LST_UnitsUsed.BindEnd()
            Exit Sub
        Else
            UnitTypeCode = .AFTListSelectedValue
        End If

    End With

    ' Loading and the hidden list keep ItemCheck and SelectedIndexChanged from acting on items
    ' added by the refill. The description is updated only after Loading is cleared, because
    ' UpdateUnitDescription exits while Loading is set.
    Loading = True
    LST_UnitsUsed.Visible = False
    Call FillAndSelectUnits(LST_UnitsUsed, UnitTypeCode)
    LST_UnitsUsed.Visible = True
    Loading = False
    Call UpdateUnitDescription(False)


End Sub

Private Sub OPT_UnitSystem_CheckedChanged(ByVal sender As Object, _
                                          ByVal e As EventArgs) _
                                          Handles OPT_UnitSystem0.CheckedChanged, _
                                                  OPT_UnitSystem2.CheckedChanged, _
                                                  OPT_UnitSystem1.CheckedChanged

    ' Metric Defaults only matters for the "Both" option, so it is enabled only then.
    If OPT_UnitSystem0.Checked Then
        CHK_MetricDefaults.Enabled = True
    Else
        CHK_MetricDefaults.Enabled = False
    End If

End Sub

Private Sub TAB_UnitPrefs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_UnitPrefs.SelectedIndexChanged

    Dim ctr As Integer

    ' Only the page on show is enabled. Load sets the same state for page 0.
    For ctr = 0 To TAB_UnitPrefs.TabPages.Count - 1
        TAB_UnitPrefs_Page(ctr).Enabled = False
    Next
    TAB_UnitPrefs_Page(TAB_UnitPrefs.SelectedIndex).Enabled = True


End Sub

Private Sub LST_UnitsUsed_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles LST_UnitsUsed.ItemCheck
    '#################################################################################
    '
    'Purpose:  This event is triggered whenever the user clicks on a unit in the list of units
    '          in use.  It enables or disables the click-event of the corresponding unit in
    '          the listbox of available units.  For example, if the user wants to use
    '          metric units, the user would remove all the available english units and
    '          add all available metric units.
    '
    '#################################################################################
    If Loading = True Then Exit Sub
    If EXE_Mode Then On Error Resume Next
    Dim unitTypeCode As Integer
    Dim unitCode As Integer

    unitTypeCode = LST_UnitFamily.AFTListSelectedValue
    With LST_UnitsUsed
        ' The Visible test ignores checks raised while FillAndSelectUnits refills the hidden list.
        If .SelectedIndex >= 0 And .Visible = True Then
            unitCode = LST_UnitsUsed.AFTListSelectedValue
            ' ItemCheck is raised before the new state is applied. An item that still reads as
            ' checked is therefore being unchecked, so its unit is disabled.
            If .AFTListItemDataIsChecked(unitCode) Then
                DisableUnits(unitTypeCode, unitCode)
            Else
                EnableUnits(unitTypeCode, unitCode)
            End If

            BTN_SetAsPreferred.Enabled = True
        End If
    End With

    Call UpdateUnitDescription(False)

End Sub
#End Region                         ' Properties


#Region " General Worker Methods "

Private Sub LoadUnits()

    ' Initialize Unit System option
    OPT_UnitSystem(ParameterData.UnitSystem).Checked = True

    ' MODIFICATION SECTION -------------------------------------------------
    ' Fill the family types into lstUnitType
    Call FillFamilyTypes(LST_UnitFamily, True)

    Dim Found As Boolean

    ' Fill and select universal units for atm press
    Call Load_PressureAbsolute_Units(CMB_AtmosphericPressureUnits)
    Found = Change_ComboBox_ListIndex(CMB_AtmosphericPressureUnits, Trim(ParameterData.AtmosphericPressureUnits))
    ' If the stored units are not in the combo, the box falls back to 1 with "atm". "atm" is added
    ' when the list lacks it.
    If Found Then
        TXT_AtmosphericPressure.Text = Trim(Str(ParameterData.AtmosphericPressure))
    Else
        TXT_AtmosphericPressure.Text = "1"
        Found = Change_ComboBox_ListIndex(CMB_AtmosphericPressureUnits, "atm")
        If Not Found Then CMB_AtmosphericPressureUnits.Items.Add("atm")
    End If

End Sub

Private Sub SetPreferredDefaults()
    ' This preference ability saves units in preferred event if they are not
    ' currently used.  The units not used are stored and then added back into
    ' the preferred unit array so they are counted as preferred units even
    ' though they are now were not displayed in the units they are already
    ' counted.

    If EXE_Mode Then On Error Resume Next
    Dim unitType As Integer
    Dim unitSystem As Integer
    Dim SaveUnits(0 To 37) As String

    ' Save preferred units
    For unitType = 0 To 37
        SaveUnits(unitType) = ParameterData.PreferredUnits(unitType)
    Next

    ' Set the User Option
    ' If the English and Metric unit option and Metric Default box is
    ' are checked then metric is the system chosen to be displayed,
    ' otherwise english is the displayed unit system.

    unitSystem = FindUnitSystem()

    ' With "Both" chosen, Metric Defaults makes metric the preferred system (2). Otherwise "Both"
    ' falls back to English-style defaults under system 0.
    If unitSystem = 0 And CHK_MetricDefaults.Checked Then
        unitSystem = 2
    End If

    ' Fill the preferred units array (ini file)

    For unitType = 0 To 37
        ' The defaults are put into ParameterData only for as long as FillFamilyTypes builds the
        ' list text from them. After the restore below, the new defaults exist only in the list
        ' item names until Transfer_ParameterData reads them back.
        ParameterData.PreferredUnits(unitType) = Units.GetDefaultUnits(unitType, unitSystem)
    Next

    ' Fill the family types into lstUnitType

    Call FillFamilyTypes(LST_UnitFamily, True)

    ' Restore preferred units not used
    For unitType = 0 To 37
        ParameterData.PreferredUnits(unitType) = SaveUnits(unitType)
    Next

    ' Fill and select universal units for global pressure
    ParameterData.AtmosphericPressure = 1#
    ParameterData.AtmosphericPressureUnits = "atm"

End Sub

' =====================================================================
'  Procedure: StripPreferredUnits
'  Purpose:   extracts the unit from the preferred unit string in the
'             GUI.
'   Input:    Unit Family Type - Integer
'  Output:    Unit - String
' =====================================================================
Private Function StripPreferredUnits(ByVal unitType As Integer) As String
    ' Was USES_UNITS
    If EXE_Mode Then On Error Resume Next
    Dim index As Integer
    Dim unitText As String = ""
    Dim pos As Integer
    Dim retStr As String

    index = Me.LST_UnitFamily.AFTListGetIndex(unitType)

    If index >= 0 Then
        unitText = CType(LST_UnitFamily.Items(index), AFTListItem).Name
    Else
        Return ""
    End If

    ' Finding the tab that separates the family name from the unit
    pos = InStr(unitText, vbTab)

    If pos = 0 Then
        Return ""   'There is no preferred unit set for this specific unit type.
    End If

    ' InStr is 1-based and Substring is 0-based, so starting at pos skips the tab. For example,
    ' "Length" & vbTab & "ft" has its tab at InStr position 7 and a length of 9, so Substring(7,
    ' 2) gives "ft".
    retStr = unitText.Substring(pos, Len(unitText) - pos)

    If Units.IsUnitsInFamily(unitType, retStr) = False Then retStr = ""

    Return retStr


End Function

Private Sub Transfer_ParameterData(ByVal connectDB As Boolean)
    ' Place all ParameterData used in this form into ParameterData record

    ParameterData.UnitSystem = Me.FindUnitSystem()

    ' Save the preferred units
    Dim i As Integer
    For i = 0 To 37
        ' Only families marked 1 (Use) take their preferred unit from the list. The others keep
        ' whatever ParameterData already holds.
        If UnitFamily(i).FamilyStatus = 1 Then        ' 0=Unused  1=Use  2=Available
            ParameterData.PreferredUnits(i) = StripPreferredUnits(i)
        End If
    Next

    ' An empty pressure box leaves AtmosphericPressure unchanged, marks the units as EMPTY_VALUE
    ' and sets PAtmPSIA to 14.7. Otherwise PAtmPSIA is recomputed from the entered value and
    ' units.
    If Len(Me.TXT_AtmosphericPressure.Text) > 0 Then
        ParameterData.AtmosphericPressure = Val(Me.TXT_AtmosphericPressure.Text)
        ParameterData.AtmosphericPressureUnits = CMB_AtmosphericPressureUnits.Text
        ParameterData.PAtmPSIA = Units.ConvertPressure(ParameterData.AtmosphericPressure, ParameterData.AtmosphericPressureUnits, "")
    Else
        ParameterData.AtmosphericPressureUnits = EMPTY_VALUE
        ParameterData.PAtmPSIA = 14.7

    End If

End Sub

Private Sub UnitPreferenceForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
    If EXE_Mode Then On Error Resume Next
    Dim ctr As Integer

    Loading = True

    SetFonts(Me)

    ' The array order sets the option codes: 0 = Both, 1 = English, 2 = Metric. This differs from
    ' the on-screen order. GetOption and OPT_UnitSystem(ParameterData.UnitSystem) both rely on it.
    OPT_UnitSystem = New RadioButton() {Me.OPT_UnitSystem0, Me.OPT_UnitSystem1, Me.OPT_UnitSystem2}
    TAB_UnitPrefs_Page = New TabPage() {Me.TAB_UnitPrefs_Page0, Me.TAB_UnitPrefs_Page1}
    Me.LST_UnitsUsed.CheckOnClick = True

    Me.BTN_AppDefaults.Text = AppName + " &Defaults"
    Call LoadUnits()
    UpdateUnitDescription(True)
    Me.TAB_UnitPrefs.SelectedIndex = 0
    Me.LST_UnitFamily.SelectedItems.Clear()
    Me.TAB_UnitPrefs_Page(0).Enabled = True
    For ctr = 1 To TAB_UnitPrefs.TabCount - 1
        TAB_UnitPrefs_Page(ctr).Enabled = False
    Next

    Windows.Forms.Cursor.Current = Cursors.Default
    Loading = False
End Sub

#End Region                             ' General Worker Methods

Private Sub BTN_ClearAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ClearAll.Click
    'Just a wrapper for the ahead of time written Units function.
    Call DeselectAllUnits(LST_UnitsUsed, LST_UnitFamily.AFTListSelectedValue)
End Sub

Private Sub LST_UnitsUsed_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LST_UnitsUsed.SelectedIndexChanged
    If Loading = True Then Exit Sub

    ' Description updates follow only real selections, not a cleared selection.
    If LST_UnitsUsed.SelectedIndex >= 0 Then
        Call UpdateUnitDescription(False)
    End If

End Sub
End Class
