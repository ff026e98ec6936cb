' Looks up unit names in the shared UnitFamily table and fills Windows Forms controls with the
' units of one family, where each family's units sit at indices 1 to NumUnits. Option Compare Text
' makes every string match here case-insensitive, both in Select Case and in the = comparisons.
' IsUnitEng and IsUnitSI scan a family for a name whose System code qualifies. The Load_* routines
' each hand a fixed family index to LoadUnitsInControl. The Select* routines call EnableUnits for
' matching units.
Option Compare Text

Partial Module Units

    '****************************************************************************************************
    '*                                                                                                  *
    '*                                    P u b l i c    E n t r y                                      *
    '*                                                                                                  *
    '****************************************************************************************************
    '
    '---------- U n i t   F a m i l i e s ------------
    '
    '---------- P u b l i c   M e t h o d s ------------

    Public Function IsPressAbsolute(ByVal PressureUnits As String) As Integer
        ' returns 0 if not a pressure or pressure differential,
        ' -1 if a pressure or pressure differential

        Select Case PressureUnits
            ' Matches ignore case, so "PSIA" returns -1. Other text must match exactly: "psig"
            ' falls to Case Else and returns 0.
            Case "atm", "bar", "dyn/cm2", "ft. H2O std.", "in. H2O std.", "in. Hg"
                Return -1
            Case "kg/cm2", "kPa", "mm Hg", "mm H2O std.", "MPa", "Pascals"
                Return -1
            Case "psia", "psfa", "psid", "psfd", "psi"
                Return -1
            ' An EMPTY_VALUE entry is treated like a pressure, so a blank unit never returns 0.
            Case EMPTY_VALUE
                'if f.input =0 -> no attempt to identify units
                Return -1
            Case Else
                Return 0  'not a pressure
        End Select

    End Function

    Public Function IsUnitEng(ByVal FamilyType As Integer, ByVal UnitString As String)

        ' returns true if the specified unit is in english units, false otherwise

        Dim CurrentUnit As Integer
        ' The function has no As clause and ReturnVal is an Object, so callers receive a boxed
        ' Boolean.
        Dim ReturnVal As Object = False

        With UnitFamily(FamilyType)
            ' A unit counts only when both the name and the System code qualify. If a name is
            ' listed twice under different systems, the loop skips the non-matching copy and keeps
            ' searching. It returns at the first qualifying unit.
            For CurrentUnit = 1 To .NumUnits
                ' System 0 passes this test and the one in IsUnitSI, so such a unit makes both
                ' functions return True.
                If .UnitType(CurrentUnit).Name = UnitString AndAlso _
                 (.UnitType(CurrentUnit).System = 1 Or .UnitType(CurrentUnit).System = 0) _
                Then
                    ReturnVal = True
                    Return ReturnVal
                End If
            Next CurrentUnit
        End With

        Return ReturnVal
    End Function

    Public Function IsUnitSI(ByVal FamilyType As Integer, ByVal UnitString As String)

        ' returns true if the specified unit is in SI units, false otherwise

        Dim CurrentUnit As Integer
        Dim ReturnVal As Object = False

        With UnitFamily(FamilyType)
            For CurrentUnit = 1 To .NumUnits
                ' This is the same scan as IsUnitEng, but it accepts System 2 or 0 instead of 1 or
                ' 0.
                If .UnitType(CurrentUnit).Name = UnitString AndAlso _
                 (.UnitType(CurrentUnit).System = 2 Or .UnitType(CurrentUnit).System = 0) _
                Then
                    ReturnVal = True
                    Return ReturnVal
                End If
            Next CurrentUnit
        End With

        Return ReturnVal
    End Function

    Friend Sub Load_Kinematic_Viscosity_Units(ByVal Combo As System.Windows.Forms.Control)

        ' The Load_* routines differ only in this family index, so editing the number changes
        ' which family the control lists.
        LoadUnitsInControl(Combo, 26)

    End Sub

    Friend Sub Load_SurfaceTension_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 27)

    End Sub

    Friend Sub Load_PressureGradient_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 13)

    End Sub

    Friend Sub Load_SpecificHeat_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 16)

    End Sub

    Friend Sub Load_TemperatureDiff_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 30)

    End Sub

    Friend Sub Load_ThermalResistance_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 23)

    End Sub

    Friend Sub Load_Viscosity_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 19)

    End Sub

    ''' <summary>
    ''' This is the only loader typed as ComboBox; passing any other control fails at compile time.
    ''' </summary>
    Friend Sub Load_Volume_Units(ByVal Combo As System.Windows.Forms.ComboBox)

        LoadUnitsInControl(Combo, 2)

    End Sub

    Friend Sub Load_SpecificVolume_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 25)

    End Sub
    Friend Sub Load_Beta_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 28)

    End Sub

    Friend Sub Load_WeightPerLength_Units(ByVal Combo As System.Windows.Forms.Control)
        LoadUnitsInControl(Combo, 31)
    End Sub

    Friend Sub Load_Time_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 24)

    End Sub
    Friend Sub Load_Energy_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 33)

    End Sub
    Friend Sub Load_Mass_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 32)

    End Sub
    Friend Sub Load_HeadGradient_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 34)

    End Sub

    Friend Sub Load_Cv_Units(ByVal Combo As System.Windows.Forms.Control)

        LoadUnitsInControl(Combo, 35)

    End Sub

    Friend Sub LoadUnUsedUnitsInControl(ByVal List As System.Windows.Forms.ListBox,
     ByVal UnitType As Integer)

        Dim c1 As Integer
        Dim Temp As Integer

        ' Errors are suppressed only when EXE_Mode is true; otherwise they propagate to the
        ' caller.
        If EXE_Mode Then On Error Resume Next

        ' Clearing first keeps repeated calls from piling up duplicate entries.
        List.Items.Clear()

        With UnitFamily(UnitType)


            For c1 = 1 To .NumUnits
                ' Only units whose Status is 2 are listed; all others are left out.
                If .UnitType(c1).Status = 2 Then
                    Temp = List.Items.Add(.UnitType(c1).Name)
                    ' Add returns the new item's position, and that slot is then assigned the unit
                    ' index c1.
                    List.Items(Temp) = c1
                End If
            Next c1

        End With

    End Sub

    Friend Sub SelectAllUnits(ByVal List As AFTCheckedListBox,
     ByVal FamilyType As Integer)

        Dim CurUnit As Integer

        ' Every unit in the family is enabled, and its checkbox is set at the list position equal
        ' to its unit index, starting at 1.
        For CurUnit = 1 To UnitFamily(FamilyType).NumUnits
            Call EnableUnits(FamilyType, CurUnit)
            List.AFTListSetCheckedItem(CurUnit, True)
        Next CurUnit

    End Sub

    Friend Sub SelectEnglishUnits(ByVal List As AFTCheckedListBox,
     ByVal FamilyType As Integer)

        Dim CurUnit As Integer

        ' Only EnableUnits runs here; the List argument is not read or changed.
        With UnitFamily(FamilyType)
            For CurUnit = 1 To .NumUnits
                If .UnitType(CurUnit).System = 1 Or
                 .UnitType(CurUnit).System = 0 Then
                    Call EnableUnits(FamilyType, CurUnit)
                End If
            Next CurUnit

        End With

    End Sub

    Friend Sub SelectMetricUnits(ByVal List As AFTCheckedListBox,
     ByVal FamilyType As Integer)

        Dim CurUnit As Integer

        With UnitFamily(FamilyType)
            For CurUnit = 1 To .NumUnits
                ' System 0 units are enabled by both this routine and SelectEnglishUnits.
                If .UnitType(CurUnit).System = 2 Or
                 .UnitType(CurUnit).System = 0 Then
                    Call EnableUnits(FamilyType, CurUnit)
                End If
            Next CurUnit

        End With

    End Sub

End Module
