' Option Compare Text makes every string "=" and Select Case below case-insensitive, so "scfm" and
' "SCFM" match alike. These routines work on the UnitFamily table, families 0 to 37, whose entries
' carry a Name and a Status, where 1 means enabled. ReadUnitConfig sets which units are enabled
' from a config line per family. LoadUnitsInControl then fills a control with only the enabled
' names and picks a selection. IsUnitsInFamily answers against the same Status flag, and the
' monetary routines read conversion factors from family 20.
Option Compare Text
'MODULE TITLE:   Units (shared piece)
'DESCRIPTION:    The unit routines of Units that both programs use.
'                Compiled by the viewer (002) and the main program (001).
Partial Module Units

    ''' <summary>
    ''' Returns an Integer flag, not a Boolean: -1 for the standard and normal volumetric flow names
    ''' listed, compared without case. Every other name, mass or actual volume flow included, falls
    ''' to Case Else and returns 0.
    ''' </summary>
    Public Function IsStdNormFlow(ByVal MassFlowUnits As String) As Integer
        ' returns 0 if not a volume or mass flow,
        ' -1 if a flow at standard or normal conditions

        Select Case MassFlowUnits
            Case "MMNcfh", "MMNcfd", "MMNm3/h", "MMNm3/d"
                Return -1
            Case "Ncfs", "Ncfm", "Ncfh", "Ncfd", _
                 "Nm3/s", "Nm3/m", "Nm3/h", "Nm3/d"
                Return -1
            Case "MMscfh", "MMscfd", "MMsm3/h", "MMsm3/d", _
                 "scfs", "scfh", "scfm", "scfd"
                Return -1
            Case "sm3/s", "sm3/m", "sm3/h", "sm3/d"
                Return -1
            Case Else
                Return 0  'not a volume or mass flow
        End Select
    End Function

    ''' <summary>
    ''' Scans units 1 to NumUnits and returns True on the first unit whose name matches without case
    ''' and whose Status is 1. A matching name with any other Status counts as absent. Under
    ''' EXE_Mode, errors are skipped rather than raised.
    ''' </summary>
    Public Function IsUnitsInFamily(ByVal FamilyType As Integer, ByVal CheckUnitName As String) As Boolean


        'Returns true if the selected unit name exists within the specified unit family
        Dim c1 As Integer
        Dim Temp As Boolean

        If EXE_Mode Then On Error Resume Next

        Temp = False
        With UnitFamily(FamilyType)
            For c1 = 1 To .NumUnits
                If .UnitType(c1).Name = CheckUnitName And .UnitType(c1).Status = 1 Then
                    Temp = True
                    Return Temp
                End If
            Next c1
        End With

        Return Temp

    End Function

    ''' <summary>
    ''' Each Load_*_Units wrapper only fixes the family index handed to LoadUnitsInControl: Area is
    ''' 1, Length 0, Monetary 20. Changing a number changes both the unit list shown and which
    ''' ParameterData.PreferredUnits entry is selected.
    ''' </summary>
    Friend Sub Load_Area_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 1)

    End Sub

    Friend Sub Load_Conductivity_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 15)

    End Sub

    Friend Sub Load_ConvectionCoefficent_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 17)

    End Sub

    Friend Sub Load_Density_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 8)

    End Sub

    Friend Sub Load_Diameter_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 10)

    End Sub

    Friend Sub Load_Power_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 9)

    End Sub

    Friend Sub Load_HeatRate_Units(ByVal Combo As System.Windows.Forms.Control)

        ' Uses the HEATRATE_UNITS constant where the other wrappers pass a literal family number.
        LoadUnitsInControl(Combo, HEATRATE_UNITS)

    End Sub

    Friend Sub Load_Enthalpy_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 21)

    End Sub

    Friend Sub Load_HeatFlux_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 14)

    End Sub

    Friend Sub Load_Length_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 0)

    End Sub

    Friend Sub Load_MassFlowRate_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 5)

    End Sub

    '***************************************************************************************************
    '          M o n e t a r y    U n i t s    R o u t i n e s
    '***************************************************************************************************
    Friend Sub Load_Monetary_Units(ByVal Combo As System.Windows.Forms.Control)
        LoadUnitsInControl(Combo, 20)
    End Sub

    ''' <summary>
    ''' With PercentOnly the combo gets a single "Percent" item, whose value is its index in family
    ''' 22, and it is selected at position 0. This path skips the Status check and the
    ''' preferred-unit selection.
    ''' </summary>
    Friend Sub Load_Percent_Units(ByVal Combo As AFTComboBox, Optional ByVal PercentOnly As Boolean = False)
        If Not PercentOnly Then
            LoadUnitsInControl(Combo, 22)
        Else
            With Combo
                .BindStart()
                .AFTListAdd("Percent", GetUnitIndex(22, "Percent"))
                .BindEnd()
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Friend Sub Load_Pressure_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 6)

    End Sub

    Friend Sub Load_PressureDifferential_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 11)

    End Sub

    Friend Sub Load_Resistance_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 18)

    End Sub

    Friend Sub Load_Temperature_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 7)

    End Sub

    Friend Sub Load_Velocity_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 3)

    End Sub

    Friend Sub Load_VolumetricFlowRate_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 4)

    End Sub

    Friend Sub Load_PressureAbsolute_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 12)

    End Sub

    ''' <summary>
    ''' Fills a list or combo box with the enabled units of one family and then selects one. AFT
    ''' controls receive the name and the unit's table index through AFTListAdd. Plain ComboBox and
    ''' ListBox controls get only the name, so their selection below is found by text.
    ''' </summary>
    Friend Sub LoadUnitsInControl(ByVal LocalList As System.Windows.Forms.Control,
     ByVal UnitType As Integer)

        Dim LastUnit As Integer
        Dim c1 As Integer
        Dim Temp As Integer

        If EXE_Mode Then On Error Resume Next

        ' Numbers above 37 fall outside the families loaded elsewhere, so no units are added. A
        ' combo or list box with no selection is set to index 0.
        If UnitType > 37 Then
            LocalList.Controls.Clear()
            If (TypeOf LocalList Is ComboBox) Then
                If CType(LocalList, ComboBox).SelectedIndex < 0 Then CType(LocalList, ComboBox).SelectedIndex = 0
            ElseIf (TypeOf LocalList Is ListBox) Then
                If CType(LocalList, ListBox).SelectedIndex < 0 Then CType(LocalList, ListBox).SelectedIndex = 0
            End If
            Exit Sub
        End If

        LastUnit = UnitFamily(UnitType).NumUnits

        With UnitFamily(UnitType)

            If TypeOf LocalList Is AFTListBox Then
                Call CType(LocalList, AFTListBox).BindStart()
                For c1 = 1 To LastUnit
                    ' The table index c1 is kept even when earlier units are skipped. If unit 2 is
                    ' disabled, unit 3 appears second in the list but carries the value 3.
                    If .UnitType(c1).Status = 1 Then
                        Call CType(LocalList, AFTListBox).AFTListAdd(.UnitType(c1).Name, c1)
                    End If
                Next c1
                Call CType(LocalList, AFTListBox).BindEnd()
            ElseIf TypeOf LocalList Is AFTComboBox Then
                Call CType(LocalList, AFTComboBox).BindStart()
                For c1 = 1 To LastUnit
                    If .UnitType(c1).Status = 1 Then
                        Call CType(LocalList, AFTComboBox).AFTListAdd(.UnitType(c1).Name, c1)
                    End If
                Next c1
                Call CType(LocalList, AFTComboBox).BindEnd()
            ElseIf TypeOf LocalList Is ComboBox Then
                CType(LocalList, ComboBox).Items.Clear()
                For c1 = 1 To LastUnit
                    If .UnitType(c1).Status = 1 Then
                        CType(LocalList, ComboBox).Items.Add(.UnitType(c1).Name)
                    End If
                Next c1
            ElseIf TypeOf LocalList Is ListBox Then
                CType(LocalList, ListBox).Items.Clear()
                For c1 = 1 To LastUnit
                    If .UnitType(c1).Status = 1 Then
                        CType(LocalList, ListBox).Items.Add(.UnitType(c1).Name)
                    End If
                Next c1
            End If

        End With

        ' An AFTComboBox is selected by the preferred unit name and returns here, without the
        ' fallbacks below.
        If TypeOf LocalList Is AFTComboBox Then
            CType(LocalList, AFTComboBox).AFTListSetSelectedItem(ParameterData.PreferredUnits(UnitType))
            Exit Sub
        End If

        ' Temp stays -1, meaning "not found", for controls that are neither ComboBox nor ListBox.
        ' Such controls then get no selection at all.
        Temp = -1
        If TypeOf LocalList Is ComboBox Then
            Temp = Find_ComboBox_ListIndex(CType(LocalList, ComboBox), ParameterData.PreferredUnits(UnitType))
        ElseIf TypeOf LocalList Is ListBox Then
            Temp = Find_ListBox_ListIndex(CType(LocalList, ListBox), ParameterData.PreferredUnits(UnitType))
        End If

        If Temp >= 0 Then
            If TypeOf LocalList Is ComboBox Then
                CType(LocalList, ComboBox).SelectedIndex = Temp
            ElseIf TypeOf LocalList Is ListBox Then
                CType(LocalList, ListBox).SelectedIndex = Temp
            End If
            Exit Sub
        End If

        '  The previously selected unit is not available. Attempt to select the primary unit in the preferred unit system
        If TypeOf LocalList Is ComboBox Then
            ' UnitFamily(UnitType)(ParameterData.UnitSystem) uses the family's default indexer
            ' with the current unit system to get the fallback unit name.
            Temp = Find_ComboBox_ListIndex(CType(LocalList,
             ComboBox), UnitFamily(UnitType)(ParameterData.UnitSystem))
        ElseIf TypeOf LocalList Is ListBox Then
            Temp = Find_ListBox_ListIndex(CType(LocalList,
             ListBox), UnitFamily(UnitType)(ParameterData.UnitSystem))
        End If

        If Temp >= 0 Then
            If TypeOf LocalList Is ComboBox Then
                CType(LocalList, ComboBox).SelectedIndex = Temp
            ElseIf TypeOf LocalList Is ListBox Then
                CType(LocalList, ListBox).SelectedIndex = Temp
            End If
        Else
            ' Last resort is the first item. An empty list is left with no selection rather than
            ' erroring.
            If TypeOf LocalList Is ComboBox Then
                If CType(LocalList, ComboBox).Items.Count > 0 Then CType(LocalList, ComboBox).SelectedIndex = 0
            ElseIf TypeOf LocalList Is ListBox Then
                If CType(LocalList, ListBox).Items.Count > 0 Then CType(LocalList, ListBox).SelectedIndex = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the reciprocal of the unit's ConvertMultiply, while Convert_To_USDollars returns
    ''' ConvertMultiply itself. For a factor of 2, this gives 0.5 and the other gives 2. "U.S.
    ''' Dollars", trimmed and compared without case, returns 1 without a table lookup.
    ''' </summary>
    Friend Function Convert_From_USDollars(ByVal Units As String) As Double

        'Convert information from user specified units to U.S. Dollars.
        'NOTE: Designed to be used with Monetary unit family only.
        Dim CustomIndex As Integer
        Dim msg As Object

        Units = Trim(Units)
        Select Case Units
            Case "U.S. Dollars"
                Return 1.0#
        End Select

        'Determine table index
        CustomIndex = CodeBase.Units.UnitFamily(20).GetCustomIndex(Units)
        ' Only a positive GetCustomIndex counts as found. Otherwise the user is warned with a beep
        ' and message box, and 1 is returned so processing continues with the value unchanged.
        If CustomIndex > 0 Then
            With CodeBase.Units.UnitFamily(20).UnitType(CustomIndex)
                Return (1.0# / .ConvertMultiply)
            End With
        Else
            msg = "An incorrect set of units was passed to the monetary"
            msg = msg + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
            msg = msg + Space(6) + Units
            Beep()
            MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
            Return 1.0#
        End If

    End Function

    ''' <summary>
    ''' Same lookup and warning path as Convert_From_USDollars, but returns the factor directly.
    ''' </summary>
    Friend Function Convert_To_USDollars(ByVal Units As String) As Double
        'Convert information from U.S Dollars.
        'NOTE: Designed to be used with Monetary unit family.
        Dim CustomIndex As Integer
        Dim msg As Object

        Units = Trim(Units)
        Select Case Units
            Case "U.S. Dollars"
                Return 1.0#
        End Select

        'Determine table index
        CustomIndex = CodeBase.Units.UnitFamily(20).GetCustomIndex(Units)
        If CustomIndex > 0 Then
            With CodeBase.Units.UnitFamily(20).UnitType(CustomIndex)
                Return .ConvertMultiply
            End With
        Else
            msg = "An incorrect set of units was passed to the monetary"
            msg = msg + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
            msg = msg + Space(6) + Units
            Beep()
            MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
            Return 1.0#
        End If

    End Function

    ''' <summary>
    ''' For each family 0 to 37, finds the config line keyed by FamilyName and enables or disables
    ''' the named units. A Linenum of 0 leaves that family untouched.
    ''' </summary>
    Friend Sub ReadUnitConfig(ByVal ErrLocation As String)

        Dim CurUnit As Integer
        Dim CurrentUCFamily As Integer
        Dim InputLine As String = ""
        Dim Tokens() As String
        Dim Status As Integer
        Dim Linenum As Long
        Dim UnitStatus As Integer
        Dim ReadError As Integer
        Dim CurToken As Integer

        For CurrentUCFamily = 0 To 37
            With UnitFamily(CurrentUCFamily)
                Call GetInputLine(.FamilyName, Linenum, InputLine, ErrLocation)

                If Linenum > 0 Then
                    ' Tokens holds up to indices 0 to 46. Status goes in as -1 and is then used as
                    ' the token count for the loop.
                    ReDim Tokens(0 To 46)
                    Status = -1
                    ' ErrLocation is ByVal, so this only changes the local copy. GetInputLine for
                    ' the next family therefore receives the previous family's name.
                    ErrLocation = .FamilyName
                    Call GetStringArray(InputLine, 1, Status, Tokens, ReadError, ErrLocation)

                    If ReadError = 0 Then
                        CurUnit = 0

                        For CurToken = 1 To Status
                            ' A leading "*" marks a disabled unit. The star is blanked and
                            ' trimmed, so "*psia" becomes "psia" with UnitStatus 2.
                            If Left(Tokens(CurToken), 1) = "*" Then
                                UnitStatus = 2
                                Mid(Tokens(CurToken), 1, 1) = " "
                                Tokens(CurToken) = Trim(Tokens(CurToken))
                            Else
                                UnitStatus = 1
                            End If

                            ' Token n is first compared with unit n, the fast path when the line
                            ' is in table order. CurUnit is clamped so extra tokens compare with
                            ' the last unit.
                            CurUnit = CurUnit + 1
                            If CurUnit > .NumUnits Then CurUnit = .NumUnits

                            If Tokens(CurToken) = .UnitType(CurUnit).Name Then
                                If UnitStatus = 2 Then
                                    DisableUnits(CurrentUCFamily, CurUnit)
                                Else
                                    EnableUnits(CurrentUCFamily, CurUnit)
                                End If
                            Else
                                ' On a mismatch the name is looked up. A found index becomes the
                                ' new position, so the next token is compared with the unit after
                                ' it. An unknown name is ignored and resets the position to 0, so
                                ' the next token is tried against unit 1.
                                CurUnit = GetUnitIndex(CurrentUCFamily, Tokens(CurToken))

                                If CurUnit > 0 Then
                                    If UnitStatus = 2 Then
                                        DisableUnits(CurrentUCFamily, CurUnit)
                                    Else
                                        EnableUnits(CurrentUCFamily, CurUnit)
                                    End If
                                Else
                                    CurUnit = 0
                                End If
                            End If
                        Next CurToken
                    End If
                End If
            End With
        Next CurrentUCFamily

    End Sub

    ''' <summary>
    ''' Calls RemoveCustomUnits on every family in the same 0 to 37 range used by ReadUnitConfig.
    ''' Errors are skipped under EXE_Mode.
    ''' </summary>
    Friend Sub RemoveAllCustomUnits()

        Dim CurrentUCFamily As Integer

        If EXE_Mode Then On Error Resume Next

        For CurrentUCFamily = 0 To 37
            UnitFamily(CurrentUCFamily).RemoveCustomUnits()
        Next CurrentUCFamily

    End Sub

End Module
