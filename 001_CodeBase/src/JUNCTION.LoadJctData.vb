' Fills a junction property form and related combo, list and checked-list controls from the global
' junction data, and builds a few lookup arrays and label strings. LoadCommonJctData reads the
' junction object held by the form (cFormJCTObj) and writes elevation, initial pressure and
' temperature, special conditions, display options, icon, design factor and notes into the form,
' using LoadElevationData and LoadInitialPressureUnits for the unit combos. The junction loaders
' share one pattern: gather junction numbers from the global JctObj array up to MaxJctIndex, sort
' them, map each back to its JctObj index with JctIndexFromTag, and add entries between BindStart
' and BindEnd. When EXE_Mode is set, most routines continue past runtime errors instead of raising
' them. Option Compare Text makes every string comparison in the module case-insensitive.
Option Compare Text

Partial Module JUNCTION

    ''' <summary>
    ''' Order matters here: the icon size list is filled before the saved ImageSize is looked up in
    ''' it further down, and the unit combos are loaded before their values are chosen. Any
    ''' exception is passed to WriteLog, and every step after the failing one is skipped, so the
    ''' form can be left partly filled.
    ''' </summary>
    Public Sub LoadCommonJctData(ByRef CurrentForm As iCommonJunctionForm)

        Dim TempX As Integer
        Dim Skip_InitialPressureUnits As Boolean
        Dim Skip_InitialTemperatureUnits As Boolean
        Dim HeatTransfer As Boolean
        Dim BCIconIndex As Integer
        Dim BCIconBackColor As System.Drawing.Color
        Dim BCIconOrientation As System.Drawing.RotateFlipType

        Try

            With CurrentForm.cFormJCTObj

                'Check to see if dealing with a directional JctType.  If so, hide selections for initial pressure and initial temperature.
                Select Case .JctType
                    Case 3
                        Skip_InitialPressureUnits = False
                        Skip_InitialTemperatureUnits = False
                    ' Types 2 and 4 skip both initial pressure and initial temperature. Type 3 and
                    ' all other types load them.
                    Case 2, 4
                        Skip_InitialPressureUnits = True
                        Skip_InitialTemperatureUnits = True
                    Case Else
                        Skip_InitialPressureUnits = False
                        Skip_InitialTemperatureUnits = False
                End Select

                Select Case .JctType
                    ' HeatTransfer is used only to decide below whether this routine fills the
                    ' second-elevation controls. It has no other effect in this method.
                    Case 1, 2, 3, 4, 7, 11, 16, 19, 22, 23, 24, 25, 27
                        HeatTransfer = True

                    Case Else
                        HeatTransfer = False

                End Select

                ' Elevation is loaded for every junction type, whatever its heat transfer flag.
                LoadElevationData(CurrentForm.cTXT_Elevation, CurrentForm.cCMB_ElevationUnits, .Elevation, .ElevationUnits)

                'Note:  Elements with second elevations will not have the Elevation in the same box as the heat transfer options
                If Not HeatTransfer Then
                    ' A nonzero SecondElevationUsed unchecks the "same" box and shows
                    ' ElevationOut. Zero checks the box and leaves the ElevationOut text as it
                    ' was.
                    If .SecondElevationUsed <> 0 Then
                        CurrentForm.cCHK_ElevationSame.CheckState = System.Windows.Forms.CheckState.Unchecked
                        CurrentForm.cTXT_ElevationOut.Text = ToSTR(.ElevationOut)
                    Else
                        CurrentForm.cCHK_ElevationSame.CheckState = System.Windows.Forms.CheckState.Checked
                    End If
                End If

                With CurrentForm.cCMB_IconSize
                    ' Each entry's value equals its percentage, so a stored ImageSize of 75 later
                    ' finds the "75%" entry at index 3. 100% is the default until the saved size
                    ' replaces it.
                    .BindStart()
                    .AFTListAdd("200%", 200)
                    .AFTListAdd("150%", 150)
                    .AFTListAdd("100%", 100)
                    .AFTListAdd("75%", 75)
                    .AFTListAdd("50%", 50)
                    .AFTListAdd("25%", 25)
                    .BindEnd()
                    .AFTListSetSelectedItem("100%", True)
                End With

                'Note: Specific components may enable/disable this combobox so the combo box is not required to be enabled for this special operation with multiple element types.
                If Not Skip_InitialPressureUnits Then

                    'Here first check whether initial pressure units are valid and use them if so.  Otherwise, assume default preferred units for the initial pressure units
                    If UnitsExist(.InitialPressureUnits) Then
                        ' Both branches first load the pressure list with the preferred pressure
                        ' units (Index 1, not absolute-only). Only when the stored units exist is
                        ' the combo switched to them, and the pressure text is filled only if that
                        ' switch reports success.
                        LoadInitialPressureUnits(1, CurrentForm.cCMB_InitialPressureUnits, False)

                        If Change_ComboBox_ListIndex(CurrentForm.cCMB_InitialPressureUnits, .InitialPressureUnits, False, False, False) Then CurrentForm.cTXT_InitialPressure.Text = ToSTR(.InitialPressure)
                    Else
                        ' With unknown stored units, the combo stays on the preferred units and
                        ' the pressure text box is left untouched.
                        LoadInitialPressureUnits(1, CurrentForm.cCMB_InitialPressureUnits, False)
                    End If
                End If

                If Not Skip_InitialTemperatureUnits Then
                    If OUTPUT.IsHeatTransferModeled() Then
                        ' The text is blanked first so it stays empty unless the stored units
                        ' exist and can be selected.
                        CurrentForm.cTXT_InitialTemperature.Text = "" 'initialize because not filled if condition not true
                        If UnitsExist(.InitialTemperatureUnits) Then
                            If Change_ComboBox_ListIndex(CurrentForm.cCMB_InitialTemperatureUnits, .InitialTemperatureUnits, False, False, False) Then CurrentForm.cTXT_InitialTemperature.Text = ToSTR(.InitialTemperature)
                        End If

                    Else
                        ' When heat transfer is not modeled, the temperature text, units combo and
                        ' label are all disabled instead of filled.
                        EnableTextBox(CurrentForm.cTXT_InitialTemperature, False, True, True)
                        CurrentForm.cCMB_InitialTemperatureUnits.Enabled = False
                        CurrentForm.cLBL_InitialTemperature.Enabled = False
                    End If
                End If

                ' Type 27 leaves every special condition option as the form set it.
                If .JctType = 27 Then
                    'do nothing
                Else
                    ' SpecialCondition 0 gives None. 2 gives Alt1 for type 21 and Alt2 for other
                    ' types. 5 gives Alt2. -1 checks nothing. Any other value gives Alt1: for
                    ' example, 3 on a type 7 junction checks Alt1.
                    If .SpecialCondition = 0 Then
                        CurrentForm.cOPT_SpecialCondition_None.Checked = True
                    ElseIf .SpecialCondition = 2 Then
                        If .JctType = 21 Then
                            CurrentForm.cOPT_SpecialCondition_Alt1.Checked = True
                        Else
                            CurrentForm.cOPT_SpecialCondition_Alt2.Checked = True
                        End If
                    ElseIf .SpecialCondition = 5 Then
                        CurrentForm.cOPT_SpecialCondition_Alt2.Checked = True
                    ElseIf .SpecialCondition <> -1 Then
                        CurrentForm.cOPT_SpecialCondition_Alt1.Checked = True
                    End If
                End If

                ' Values below transientSpecConNone leave all three transient options as they are.
                ' Only 0, 1 and 2 check an option (None, Ignore, InfinitePipe), and any other
                ' value checks none.
                If .SpecificJunctionType.TransientSpecialCondition >= GlobalMod.transientSpecConEnums.transientSpecConNone Then
                    Select Case .SpecificJunctionType.TransientSpecialCondition
                        Case 0
                            CurrentForm.cOPT_ApplyTransientNone.Checked = True
                        Case 1
                            CurrentForm.cOPT_ApplyTransientIgnore.Checked = True
                        Case 2
                            CurrentForm.cOPT_ApplyTransientInfinitePipe.Checked = True
                    End Select
                End If

                ' ShowNameNum 1 means number only, 2 means name only, 3 means both. Any other
                ' value leaves both check boxes unchanged.
                If .ShowNameNum = 1 Then
                    CurrentForm.cCHK_DisplayNumber.CheckState = System.Windows.Forms.CheckState.Checked
                    CurrentForm.cCHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Unchecked
                ElseIf .ShowNameNum = 2 Then
                    CurrentForm.cCHK_DisplayNumber.CheckState = System.Windows.Forms.CheckState.Unchecked
                    CurrentForm.cCHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Checked
                ElseIf .ShowNameNum = 3 Then
                    CurrentForm.cCHK_DisplayNumber.CheckState = System.Windows.Forms.CheckState.Checked
                    CurrentForm.cCHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Checked
                End If

                'BCIconBackColor, BCIconOrientation are assigned the actual variables used for the bitmap name.  These
                'will not be the user specific changes.

                BCIconBackColor = .WSLabelColor
                ' An empty saved color, a negative rotation or an icon index below 1 each falls
                ' back to the toolbox default for this junction type, and each fallback is
                ' independent of the others.
                If BCIconBackColor.IsEmpty Then
                    BCIconBackColor = ToolboxData(.JctType).UserDefaultColor
                End If

                BCIconOrientation = .IconRotation
                If BCIconOrientation < 0 Then
                    BCIconOrientation = ToolboxData(.JctType).UserDefaultRotation
                End If

                BCIconIndex = .IconIndex
                If .IconIndex < 1 Then
                    'Should never be the case, but just in case
                    BCIconIndex = ToolboxData(.JctType).UserDefaultIcon
                End If

                'Load the user's setting for icon properties
                CurrentForm.cIMG_Icon.Image = GetJunctionIcon(CType(.JctType, GlobalMod.JunctionTypeEnum), BCIconIndex, BCIconOrientation, BCIconBackColor, False)

                'tag stores the actual index to ensure proper loading
                CurrentForm.cIMG_Icon.Tag = .IconIndex

                'Load the user's setting for icon display size
                If .ImageSize < 0 Then
                    ' A negative ImageSize means the default size. In that case the size label and
                    ' combo keep whatever enabled state they already had.
                    CurrentForm.cCHK_DefaultIconSize.CheckState = CheckState.Checked
                Else
                    CurrentForm.cCHK_DefaultIconSize.CheckState = CheckState.Unchecked
                    CurrentForm.cLBL_IconSize.Enabled = True
                    CurrentForm.cCMB_IconSize.Enabled = True
                    ' ImageSize is matched against the list values, not the text: 50 selects the
                    ' "50%" entry.
                    CurrentForm.cCMB_IconSize.SelectedIndex = CurrentForm.cCMB_IconSize.AFTListGetIndex(CInt(.ImageSize))
                End If

                'design factor
                If JctUsesDesignFactor(.JctType) Then CurrentForm.cTXT_DesignFactorJct.Text = ToSTR(.DesignFactor)

                'Notes
                CurrentForm.cTXT_Notes.Text = AddNotesCRLF(.Notes, "", True)

                CheckNotesOnTab(CurrentForm.cTab_Specs, CurrentForm.cTXT_Notes.Text)

            End With

            ' TabIndex on the specs tab is set to 1 for type 2 and 0 for other types. It is
            ' skipped entirely while SettingOptimizationList is set.
            If Not SettingOptimizationList Then
                If CurrentForm.cFormJCTObj.JctType <> 2 Then
                    CurrentForm.cTab_Specs.TabIndex = 0
                Else
                    CurrentForm.cTab_Specs.TabIndex = 1
                End If
            End If

        Catch ex As Exception
            WriteLog(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Fills a combo with "(None)" plus one entry for each custom junction of the given type.
    ''' Entries carry -1, except for type 8, where they carry their position in CustomJctObj: the
    ''' third custom entry of type 8 carries 3. The selection is cleared afterwards, so even
    ''' "(None)" is not selected.
    ''' </summary>
    Public Sub LoadCustomData(ByRef Combo As AFTComboBox, ByVal JctType As Integer)

        Dim NumructItems As Integer

        ' In EXE_Mode a failing statement is skipped and the loop carries on. Otherwise errors go
        ' to the caller.
        If EXE_Mode Then On Error Resume Next

        With Combo
            .BindStart()
            .AFTListAdd("(None)", -1)

            For NumructItems = 1 To NumCustomJcts
                If CustomJctObj(NumructItems).JctType = JctType Then
                    If JctType <> 8 Then
                        .AFTListAdd(CustomJctObj(NumructItems).CustomName, -1)
                    Else
                        'Can get card definitions from this info when dealing with user defined jcts
                        'Tag stores the number directly, there is only one type of user defined jct
                        .AFTListAdd(CustomJctObj(NumructItems).CustomName, NumructItems)
                    End If
                End If
            Next NumructItems

            .BindEnd()
            .SelectedIndex = -1
        End With

    End Sub

    ''' <summary>
    ''' Loads the length units, then shows the elevation only if JctElvUnits is in that list.
    ''' Otherwise the text stays blank and the combo keeps whatever Load_Length_Units selected.
    ''' Neither ByRef argument is changed.
    ''' </summary>
    Public Sub LoadElevationData(ByRef Elev_Text As TextBox, ByRef Elev_Units As AFTComboBox, _
                ByRef JctElv As Single, ByRef JctElvUnits As String)

        If EXE_Mode Then On Error Resume Next

        Load_Length_Units(Elev_Units)
        Elev_Text.Text = ""
        'Need to fake it for ElevationOut no way to tie into length units.  Code from change_combobox_listindex to be used to find the index though
        Dim ElevOutIndex As Integer = Elev_Units.AFTListGetIndex(JctElvUnits)
        If ElevOutIndex >= 0 Then
            Elev_Units.AFTListSetSelectedItem(JctElvUnits, True)
            Elev_Text.Text = ToSTR(JctElv)
        End If
    End Sub

    ''' <summary>
    ''' Index 0 loads volumetric units and looks up PreferredUnits(4). Index 1 loads mass units and
    ''' looks up PreferredUnits(5). Any other Index loads no list. The preferred entry is selected
    ''' only when it is found.
    ''' </summary>
    Public Sub LoadFlowRateUnits(ByVal Index As Integer, ByRef CMB_FlowUnits As AFTComboBox)

        Dim FlowRateUnitsIndex As Integer
        Dim FlowRatePreferred As String

        If EXE_Mode Then On Error Resume Next

        If Index = 0 Then 'Volumetric Flow Rate
            Load_VolumetricFlowRate_Units(CMB_FlowUnits)
            FlowRatePreferred = COMPDATA.ParameterData.PreferredUnits(4)
            'give the function to load the control list index only the text of the units since they both use same values listed
        ElseIf Index = 1 Then
            Load_MassFlowRate_Units(CMB_FlowUnits)
            FlowRatePreferred = COMPDATA.ParameterData.PreferredUnits(5)
        End If

        FlowRateUnitsIndex = CMB_FlowUnits.AFTListGetIndex(FlowRatePreferred)
        If FlowRateUnitsIndex >= 0 Then
            CMB_FlowUnits.SelectedIndex = FlowRateUnitsIndex
        End If

    End Sub

    ''' <summary>
    ''' Index 0 loads length units and selects PreferredUnits(0). Index 1 loads pressure units,
    ''' absolute-only when OnlyAbsolute is set, and selects PreferredUnits(6). The control is passed
    ''' as a plain Control, so any control accepted by the loaders works.
    ''' </summary>
    Public Sub LoadInitialPressureUnits(ByVal Index As Integer, ByRef CMB_InitialPressureUnits As Control, Optional ByRef OnlyAbsolute As Boolean = False)

        If EXE_Mode Then On Error Resume Next

        Dim UnitsFound As Boolean
        Dim UnitsIndex As String
        If Index = 0 Then
            Load_Length_Units(CMB_InitialPressureUnits)
            UnitsIndex = COMPDATA.ParameterData.PreferredUnits(0)
        ElseIf Index = 1 Then
            If OnlyAbsolute Then
                Load_PressureAbsolute_Units(CMB_InitialPressureUnits)
            Else
                Load_Pressure_Units(CMB_InitialPressureUnits)
            End If
            UnitsIndex = COMPDATA.ParameterData.PreferredUnits(6)
        End If

        UnitsFound = Change_ComboBox_ListIndex(CMB_InitialPressureUnits, UnitsIndex, False, False, False)

    End Sub

    ''' <summary>
    ''' JType 0 means all junctions, any other value means one junction type. Each entry carries
    ''' either the JctObj index or, with ItemDataTag, the junction number. DontShowTag drops one
    ''' junction number, and DirectionalTypeJctsOnly keeps only directional junctions. ClearList
    ''' False appends to the existing items.
    ''' </summary>
    Public Sub LoadJctsIntoCombo(ByRef CMB_Junctions As AFTComboBox, ByVal JType As Integer, ByRef PreSelect As Boolean, Optional ByRef DontShowTag As Integer = 0, Optional ByRef ItemDataTag As Boolean = False, Optional ByRef DirectionalTypeJctsOnly As Boolean = False, Optional ByRef ClearList As Boolean = True, Optional ByRef ShowJctType As Boolean = False)

        Dim ct As Integer
        Dim JctTag As Integer
        Dim X As Integer
        Dim temp As Integer
        Dim MaxJctLimit As Integer
        Dim SaveJctNums() As Integer

        Dim Name As String

        If EXE_Mode Then On Error Resume Next

        Select Case JType
            Case 0
                MaxJctLimit = GlobalMod.MaxJctIndex
            Case Else
                MaxJctLimit = NumberOfComponentTypes(JType)
        End Select

        ' With no junctions to show, the list is emptied only if ClearList is set, and the current
        ' selection is left untouched.
        If MaxJctLimit = 0 Then
            If ClearList Then
                With CMB_Junctions
                    .BindStart()
                    .BindEnd()
                End With
            End If
            Return
        End If

        ReDim SaveJctNums(MaxJctLimit)

        ct = 0
        ' For JType 0, slot X receives junction X's number directly. Otherwise matches are packed
        ' into slots 1 to ct: junctions of type 5 at slots 2 and 7 land in SaveJctNums(1) and (2).
        ' The add loop reads slots 1 to MaxJctLimit, so it sees exactly these only when
        ' NumberOfComponentTypes matches the count found here.
        For X = 1 To GlobalMod.MaxJctIndex
            If JType = 0 Then
                SaveJctNums(X) = JctObj(X).Number
            Else
                If JctObj(X).JctType = JType Then
                    ct += 1
                    SaveJctNums(ct) = JctObj(X).Number
                End If
            End If
        Next X

        Call Sort_Integer_Array(SaveJctNums, MaxJctLimit)

        temp = NumberSelectedJunctions
        With CMB_Junctions
            If ClearList Then .BindStart()
            For ct = 1 To MaxJctLimit
                ' The comparison is against the junction number, so the default of 0 drops only an
                ' entry numbered 0.
                If DontShowTag <> SaveJctNums(ct) Then

                    JctTag = JctIndexFromTag(SaveJctNums(ct))

                    ' And binds tighter than Or, so this reads as (JctTag > 0 And Not
                    ' DirectionalTypeJctsOnly) Or (DirectionalTypeJctsOnly And directional).
                    ' Without the directional filter, any valid index is shown. With it, only
                    ' junctions whose specific type is directional are shown.
                    If JctTag > 0 And Not DirectionalTypeJctsOnly Or (DirectionalTypeJctsOnly And JctObj(JctTag).SpecificJunctionType.JctDirectionalType) Then
                        Name = JctObj(JctTag).NumberAndName(False, 1, False)
                        If ShowJctType Then
                            ' Because of Option Compare Text, a name that matches the type text in
                            ' any letter case gets no type suffix.
                            If JctObj(JctTag).Name <> COMPDATA.JunctionTypeText(JctObj(JctTag).JctType) Then
                                Name &= " " & AddParen(COMPDATA.JunctionTypeText(JctObj(JctTag).JctType), False)
                            End If
                        End If
                        ' ItemDataTag True stores the junction number. False stores the JctObj
                        ' index found above.
                        If ItemDataTag Then
                            'choose to store tag instead of the number
                            .AFTListAdd(Name, SaveJctNums(ct))
                        Else
                            .AFTListAdd(Name, JctTag)
                        End If
                    End If
                End If
            Next ct
            .BindEnd()
        End With

        With CMB_Junctions
            ' PreSelect picks the first entry when there is one. Otherwise, or when PreSelect is
            ' off, nothing is selected.
            If PreSelect Then
                If .AFTList.Count > 0 Then
                    .SelectedItem = .AFTList(0)
                Else
                    .SelectedIndex = -1
                End If
            Else
                .SelectedIndex = -1 'they are not preselected, so the index is nothing
            End If
        End With

        Exit Sub
        Stop
        Resume Next

    End Sub

    ''' <summary>
    ''' Works like LoadJctsIntoCombo, but each entry's text is the number, a tab and the name, for
    ''' example "12", a tab, then the junction name. While PreSelect is set, it also tries to select
    ''' entries whose junctions are not selected.
    ''' </summary>
    Public Sub LoadJctsIntoList(ByRef LST_Junctions As AFTListBox, ByVal JType As Integer, ByRef PreSelect As Boolean, Optional ByRef DontShowTag As Integer = 0, Optional ByRef ItemDataTag As Boolean = False, Optional ByRef DirectionalTypeJctsOnly As Boolean = False, Optional ByRef ClearList As Boolean = True, Optional ByRef ShowJctType As Boolean = False)

        Dim ct As Integer
        Dim JctTag As Integer
        Dim X As Integer
        Dim temp As Integer
        Dim MaxJctLimit As Integer
        Dim SaveJctNums() As Integer
        Dim TextString As String

        If EXE_Mode Then On Error Resume Next

        Select Case JType
            Case 0
                MaxJctLimit = GlobalMod.MaxJctIndex
            Case Else
                MaxJctLimit = NumberOfComponentTypes(JType)
        End Select

        If MaxJctLimit = 0 Then
            If ClearList Then
                With LST_Junctions
                    .BindStart()
                    .BindEnd()
                End With
            End If
            Return
        End If

        ReDim SaveJctNums(MaxJctLimit)

        ct = 0
        For X = 1 To GlobalMod.MaxJctIndex
            If JType = 0 Then
                SaveJctNums(X) = JctObj(X).Number
            Else
                If JctObj(X).JctType = JType Then
                    ct += 1
                    SaveJctNums(ct) = JctObj(X).Number
                End If
            End If
        Next X

        Call Sort_Integer_Array(SaveJctNums, MaxJctLimit)

        temp = NumberSelectedJunctions
        With LST_Junctions
            If ClearList Then .BindStart()
            For ct = 1 To MaxJctLimit
                If DontShowTag <> SaveJctNums(ct) Then

                    JctTag = JctIndexFromTag(SaveJctNums(ct))
                    If JctTag > 0 And Not DirectionalTypeJctsOnly Or (DirectionalTypeJctsOnly And JctObj(JctTag).SpecificJunctionType.JctDirectionalType) Then

                        TextString = ToSTR(SaveJctNums(ct)) & Chr(9) & JctObj(JctTag).Name
                        If ShowJctType Then
                            If JctObj(JctTag).Name <> COMPDATA.JunctionTypeText(JctObj(JctTag).JctType) Then
                                TextString &= " " & AddParen(COMPDATA.JunctionTypeText(JctObj(JctTag).JctType), False)
                            End If
                        End If

                        If ItemDataTag Then
                            'choose to store tag instead of the number
                            .AFTListAdd(TextString, SaveJctNums(ct))
                        Else
                            .AFTListAdd(TextString, JctTag)
                        End If

                        'select the first one that is not used
                        If temp > 0 And PreSelect Then
                            .BindEnd()
                            If JctSelected(JctTag) = -1 Then
                                ' Found not selected element, select it and change the temp variable so it is only selected once
                                .SelectedItem = .AFTList.Item(.AFTList.Count - 1)
                                ' Decrementing temp ends picking after as many entries as there
                                ' are selected junctions.
                                temp -= 1
                            End If
                        End If

                    End If

                End If

            Next ct
            .BindEnd()
        End With

        With LST_Junctions
            ' This runs after the loop, so with PreSelect the first entry is set as SelectedItem
            ' after any in-loop picks.
            If PreSelect Then
                If .AFTList.Count > 0 Then
                    .SelectedItem = .AFTList(0)
                Else
                    .SelectedIndex = -1
                End If
            Else
                .SelectedIndex = -1
            End If
        End With

    End Sub

    ''' <summary>
    ''' This overload is for checked lists. It checks entries after binding instead of selecting
    ''' them, and it hides the control while filling.
    ''' </summary>
    Public Sub LoadJctsIntoList(ByRef LST_Junctions As AFTCheckedListBox, ByVal JType As Integer, ByRef PreSelect As Boolean, Optional ByRef DontShowTag As Integer = 0, Optional ByRef ItemDataTag As Boolean = False, Optional ByRef DirectionalTypeJctsOnly As Boolean = False, Optional ByRef ClearList As Boolean = True, Optional ByRef ShowJctType As Boolean = False)
        Dim ct As Integer
        Dim JctTag As Integer
        Dim X As Integer
        Dim temp As Integer
        Dim MaxJctLimit As Integer
        Dim SaveJctNums() As Integer
        Dim TextString As String

        If EXE_Mode Then On Error Resume Next

        Select Case JType
            Case 0
                MaxJctLimit = GlobalMod.MaxJctIndex
            Case Else
                MaxJctLimit = NumberOfComponentTypes(JType)
        End Select

        If MaxJctLimit = 0 Then
            If ClearList Then
                With LST_Junctions
                    .BindStart()
                    .BindEnd()
                End With
            End If
            Return
        End If

        ReDim SaveJctNums(MaxJctLimit)

        ct = 0
        For X = 1 To GlobalMod.MaxJctIndex
            If JType = 0 Then
                SaveJctNums(X) = JctObj(X).Number
            Else
                If JctObj(X).JctType = JType Then
                    ct += 1
                    SaveJctNums(ct) = JctObj(X).Number
                End If
            End If
        Next X

        Call Sort_Integer_Array(SaveJctNums, MaxJctLimit)

        temp = NumberSelectedJunctions
        With LST_Junctions
            ' The control is hidden during the fill and shown again only after the checks are
            ' applied.
            .Visible = False
            If ClearList Then .BindStart()
            For ct = 1 To MaxJctLimit
                If DontShowTag <> SaveJctNums(ct) Then

                    JctTag = JctIndexFromTag(SaveJctNums(ct))
                    If JctTag > 0 And Not DirectionalTypeJctsOnly Or (DirectionalTypeJctsOnly And JctObj(JctTag).SpecificJunctionType.JctDirectionalType) Then

                        TextString = ToSTR(SaveJctNums(ct)) & Chr(9) & JctObj(JctTag).Name
                        If ShowJctType Then
                            If JctObj(JctTag).Name <> COMPDATA.JunctionTypeText(JctObj(JctTag).JctType) Then
                                TextString &= " " & AddParen(COMPDATA.JunctionTypeText(JctObj(JctTag).JctType), False)
                            End If
                        End If

                        If ItemDataTag Then
                            'choose to store tag instead of the number
                            .AFTListAdd(TextString, SaveJctNums(ct))
                        Else
                            .AFTListAdd(TextString, JctTag)
                        End If

                    End If

                End If

            Next ct
            .BindEnd()

            If PreSelect Then
                ' Value holds the JctObj index when ItemDataTag is False and the junction number
                ' when it is True. Either way, it is passed as is to JctSelected and
                ' AFTListGetIndex.
                For ct = 1 To Math.Min(MaxJctLimit, .AFTList.Count)
                    If temp > 0 Then
                        Dim NumIndex As Integer = .AFTList(ct - 1).Value
                        'select the ones that are not used
                        If JctSelected(NumIndex) = -1 Then
                            ' Checks up to temp entries whose JctSelected is -1, in list order.
                            ' With temp 2 and entries whose flags are -1, 5, -1, the first and
                            ' third are checked.
                            .SetItemChecked(.AFTListGetIndex(NumIndex), True)
                            temp -= 1
                        End If
                    End If
                Next ct
            End If

            .Visible = True
        End With

        ' Clears the highlight only, so the check marks set above stay.
        LST_Junctions.SelectedIndex = -1

    End Sub


    ''' <summary>
    ''' The optional "All Junctions" entry carries 0, which the junction loaders treat as every
    ''' type. Types 1 to 29 follow, but only those valid for the application that have at least one
    ''' junction, each carrying its type number.
    ''' </summary>
    Public Sub LoadJctTypes(ByRef Combo As AFTComboBox, Optional ByRef AddAll As Boolean = True)

        Dim ctr As Integer

        With Combo

            .BindStart()

            If AddAll Then .AFTListAdd("All Junctions", 0)

            For ctr = 1 To 29
                If IsJctTypeValidForApp(ctr) Then
                    If NumberOfComponentTypes(ctr) > 0 Then .AFTListAdd(COMPDATA.JunctionTypeText(ctr), ctr)
                End If
            Next ctr

            .BindEnd()

        End With

    End Sub

    ''' <summary>
    ''' Returns 1-based parallel arrays of type names and type numbers, with slot 0 unused, and
    ''' ArraySize as their count. When no type qualifies, ArraySize is 0 and the arrays are not
    ''' resized.
    ''' </summary>
    Public Sub FillJctTypeArray(ByRef ArraySize As Integer, ByRef JctTypeName() As String, ByRef JctTypeIndex() As Integer, Optional ByRef OnlyExistingType As Boolean = True, Optional ByRef SortArray As Boolean = True, Optional ByRef ChangeLanguage As Boolean = False)

        Dim ctr As Integer

        ArraySize = 0

        For ctr = 1 To 29
            If IsJctTypeValidForApp(ctr) Then
                ' With OnlyExistingType False, valid types with no junctions are included too.
                If NumberOfComponentTypes(ctr) > 0 Or Not OnlyExistingType Then
                    ArraySize += 1
                    ' Preserve keeps the earlier entries while both arrays grow by one slot for
                    ' each qualifying type.
                    ReDim Preserve JctTypeName(ArraySize), JctTypeIndex(ArraySize)
                    If ChangeLanguage Then
                        JctTypeName(ArraySize) = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, COMPDATA.JunctionTypeText(ctr), "", "", "", "")
                    Else
                        JctTypeName(ArraySize) = COMPDATA.JunctionTypeText(ctr)
                    End If
                    JctTypeIndex(ArraySize) = ctr
                End If
            End If
        Next ctr

        If SortArray Then
            ' Sorting by name carries each type number along, so the two arrays stay paired.
            Call Sort_String_Array_With_IntegerData(JctTypeName, JctTypeIndex, ArraySize)
        End If

    End Sub


    ''' <summary>
    ''' Builds a label of the form "Variable: &lt;loss&gt; vs. &lt;axis&gt;". LossType 5 (Cv) and 8
    ''' (Kv) use pressure or head on the axis. Types 3 and 2 use the flow axis. For example,
    ''' LossType 2 with FlowType 3 gives "Variable: K vs. Reynolds Number".
    ''' </summary>
    Public Function PopupCommonString(ByVal LossType As Integer, ByRef PressureType As Integer, _
                    ByRef FlowType As Integer, ByRef PressureUnits As String, ByRef FlowUnits As String) As String

        Dim TempString As String
        If LossType = 3 Then
            If PressureType = 0 Then
                TempString = "Variable: Delta Head (" & PressureUnits & ") vs. "
            ElseIf PressureType = 1 Then
                TempString = "Variable: Delta Pressure (" & PressureUnits & ") vs. "
            End If
        ElseIf LossType = 2 Then
            TempString = "Variable: K vs. "
        ElseIf LossType = 5 Then
            TempString = "Variable: Cv vs. "
        ElseIf LossType = 8 Then
            TempString = "Variable: Kv vs. "
        End If

        If LossType = 5 Or LossType = 8 Then
            If PressureType = 0 Then
                TempString &= "Delta Head (" & PressureUnits & ")"
            ElseIf PressureType = 1 Then
                TempString &= "Delta Pressure (" & PressureUnits & ")"
            End If
        Else
            ' For any other LossType the prefix is never set, and concatenating onto Nothing
            ' yields only the axis text, such as "Mass Flow Rate (" & FlowUnits & ")".
            If FlowType = 0 Then
                TempString &= "Volumetric Flow Rate (" & FlowUnits & ")"
            ElseIf FlowType = 1 Then
                TempString &= "Mass Flow Rate (" & FlowUnits & ")"
            ElseIf FlowType = 2 Then
                TempString &= "Velocity (" & FlowUnits & ")"
            ElseIf FlowType = 3 Then
                TempString &= "Reynolds Number"
            End If
        End If

        PopupCommonString = TempString

    End Function




    ''' <summary>
    ''' Reloads the workspace icon of every junction slot whose ImageIndex is above 0 and whose
    ''' ShowOnWorkspace equals 5, passing that ImageIndex back in. All other slots are skipped.
    ''' </summary>
    Public Sub ReloadAllJctIcons(ByVal wrkspace As AFTDiagram)

        Dim ctr As Integer

        If EXE_Mode Then On Error Resume Next

        For ctr = 1 To MaxJctIndex
            With JctObj(ctr)
                If .ImageIndex > 0 And .ShowOnWorkspace = 5 Then
                    LoadAndSetupJctIcon(ctr, wrkspace, False, .ImageIndex)
                End If
            End With
        Next ctr

    End Sub


End Module
