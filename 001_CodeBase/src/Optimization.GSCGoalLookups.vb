' Maps numeric object types and goal indices to goal names, the highest valid goal index, an
' input-or-output flag and an integer unit code, and turns a goal or variable name back into its
' index. The name and max-index functions share one numbering per object type:
' GetGSCGoalIndexFromText scans 0 through GetGSCGoalMaxIndex and compares each GetGSCGoalText
' result. GetGSCVarIndexFromText does the same with the variable functions. Lookups do not throw
' on unrecognised input but return an empty string, -1, False or 0, and many unknown goal indices
' also call WriteLog. A goal added to one table needs the same index in the name, max-index,
' in/out and unit tables.
Partial Module Optimization

    ''' <summary>
    ''' Returns the display name of goal GoalIndex for object type ObjType, or an empty string if
    ''' either value is not listed. An unknown GoalIndex under a listed type calls WriteLog first,
    ''' but an unlisted ObjType returns the empty string with no log entry, because the outer Select
    ''' has no Case Else. Both ByRef arguments are only read, so the caller's variables are
    ''' unchanged.
    ''' </summary>
    Function GetGSCGoalText(ByRef ObjType As Integer, ByRef GoalIndex As Integer) As String
        ' The empty string is the result for every unmatched case, so callers and
        ' GetGSCGoalIndexFromText can treat it as no match.
        Dim TempText As String = ""
        Select Case ObjType
            ' Type -1 has its own five goals, numbered apart from type 0. For example, index 2 is
            ' pressure drop here but velocity under type 0.
            Case -1
                Select Case GoalIndex
                    Case 0 : TempText = "Volumetric Flow Rate"
                    Case 1 : TempText = "Mass Flow Rate"
                    Case 2 : TempText = "Pressure Drop Friction"
                    Case 3 : TempText = "Head Loss"
                    Case 4 : TempText = "Heat Rate In"
                    ' An out-of-range index is logged and falls through to return the empty
                    ' initial value.
                    Case Else : WriteLog()
                End Select
            Case 0
                Select Case GoalIndex
                    Case 0 : TempText = "Volumetric Flow Rate"
                    Case 1 : TempText = "Mass Flow Rate"
                    Case 2 : TempText = "Velocity"
                    Case 3 : TempText = "Pressure Stagnation"
                    Case 4 : TempText = "Pressure Static"
                    Case 5 : TempText = "Pressure Static Maximum"
                    Case 6 : TempText = "Pressure Static Minimum"
                    Case 7 : TempText = "Energy Gradeline"
                    Case 8 : TempText = "Hydraulic Gradeline"
                    Case 9 : TempText = "Pressure Drop Friction"
                    Case 10 : TempText = "Pressure Gradient"
                    Case 11 : TempText = "Head Loss"
                    Case 12 : TempText = "Head Gradient"
                    Case 13 : TempText = "Temperature Stagnation"
                    Case 14 : TempText = "Temperature Loss Stagnation"
                    ' Select Case matches by value, not by position, so listing 17 and 18 before
                    ' 15 and 16 does not matter: GetGSCGoalText(0, 17) returns "Temperature
                    ' Static".
                    Case 17 : TempText = "Temperature Static"
                    Case 18 : TempText = "Temperature Loss Static"
                    Case 15 : TempText = "Wall Temperature"
                    Case 16 : TempText = "Heat Rate Into Pipe"
                    Case 19 : TempText = "Reynolds Number"
                    Case 20 : TempText = "Enthalpy Stagnation"
                    Case 21 : TempText = "Enthalpy Static"
                    Case 22 : TempText = "Mach Number"
                    Case 23 : TempText = "Temperature Insulation #1 Surface"
                    Case 24 : TempText = "Temperature Insulation #2 Surface"
                    Case 25 : TempText = "Temperature Insulation #3 Surface"
                    Case 26 : TempText = "Temperature Superheat"
                    Case 27 : TempText = "Temperature Outer Surface"
                    Case Else : WriteLog()
                End Select
            ' These eleven object types share one goal list and one numbering. Any change here
            ' also applies to all of them in GetGSCGoalMaxIndex, GetGSCGoalInOutType and
            ' GetGSCGoalUnitType, which group the same types.
            Case 5, 6, 8, 10, 12, 13, 14, 18, 19, 20, 21
                Select Case GoalIndex
                    Case 0 : TempText = "Volumetric Flow Rate"
                    Case 1 : TempText = "Mass Flow Rate"
                    Case 2 : TempText = "Pressure Stagnation"
                    Case 3 : TempText = "Pressure Static"
                    ' Under these types, index 4 is Temperature and the gradelines are 5 and 6,
                    ' unlike type 1 below where Temperature is 6. Code that looks up goals by
                    ' index must use the right table for the type.
                    Case 5 : TempText = "Energy Gradeline"
                    Case 6 : TempText = "Hydraulic Gradeline"
                    Case 4 : TempText = "Temperature"
                    Case Else : WriteLog()
                End Select
            Case 1
                Select Case GoalIndex
                    Case 0 : TempText = "Volumetric Flow Rate"
                    Case 1 : TempText = "Mass Flow Rate"
                    Case 2 : TempText = "Pressure Stagnation"
                    Case 3 : TempText = "Pressure Static"
                    Case 4 : TempText = "Energy Gradeline"
                    Case 5 : TempText = "Hydraulic Gradeline"
                    Case 6 : TempText = "Temperature"
                    Case Else : WriteLog()
                End Select
            Case 9
                Select Case GoalIndex
                    Case 0 : TempText = "Volumetric Flow Rate"
                    Case 1 : TempText = "Mass Flow Rate"
                    Case 2 : TempText = "Pressure Stagnation"
                    Case 3 : TempText = "Pressure Static"
                    Case 4 : TempText = "Energy Gradeline"
                    Case 5 : TempText = "Hydraulic Gradeline"
                    Case 6 : TempText = "Pressure Loss"
                    Case 7 : TempText = "Head Loss"
                    ' Kv is index 11, after Open Percentage (9) and Temperature (10), though it is
                    ' listed next to Cv. GetGSCGoalIndexFromText(9, "Kv") scans 0 through 11 and
                    ' returns 11.
                    Case 8 : TempText = "Cv"
                    Case 11 : TempText = "Kv"
                    Case 9 : TempText = "Open Percentage"
                    Case 10 : TempText = "Temperature"
                    Case Else : WriteLog()
                End Select
            Case 11
                Select Case GoalIndex
                    Case 0 : TempText = "Pressure"
                    Case 1 : TempText = "Hydraulic Gradeline"
                    Case Else : WriteLog()
                End Select
            Case 3
                Select Case GoalIndex
                    Case 0 : TempText = "Pressure Stagnation"
                    Case 1 : TempText = "Pressure Static"
                    Case 2 : TempText = "Energy Gradeline"
                    Case 3 : TempText = "Hydraulic Gradeline"
                    Case Else : WriteLog()
                End Select

            Case 15
                Select Case GoalIndex
                    Case 0 : TempText = "Heat Rate In"
                    Case 1 : TempText = "Volumetric Flow Rate"
                    Case 2 : TempText = "Mass Flow Rate"
                    Case 3 : TempText = "Pressure Stagnation"
                    Case 4 : TempText = "Pressure Static"
                    Case 6 : TempText = "Energy Gradeline"
                    Case 7 : TempText = "Hydraulic Gradeline"
                    Case 5 : TempText = "Temperature"
                    Case Else : WriteLog()
                End Select
            Case 4
                Select Case GoalIndex
                    ' Types 4 and 2 have the same two net-into-junction flow goals.
                    Case 0 : TempText = "Vol. Flow Rate Net Into Jct"
                    Case 1 : TempText = "Mass Flow Rate Net Into Jct"
                    Case Else : WriteLog()
                End Select
            Case 17
                Select Case GoalIndex
                    Case 0 : TempText = "Volumetric Flow Rate"
                    Case 1 : TempText = "Mass Flow Rate"
                    Case 2 : TempText = "Pressure Stagnation"
                    Case 3 : TempText = "Pressure Static"
                    Case 4 : TempText = "Energy Gradeline"
                    Case 5 : TempText = "Hydraulic Gradeline"
                    Case 6 : TempText = "Pressure Rise"
                    Case 7 : TempText = "Head Rise"
                    Case 8 : TempText = "Power Overall"
                    Case 9 : TempText = "Temperature"
                    Case 10 : TempText = "NPSH Margin Absolute"
                    Case 11 : TempText = "NPSH Margin Ratio"
                    Case Else : WriteLog()
                End Select
            Case 2
                Select Case GoalIndex
                    Case 0 : TempText = "Vol. Flow Rate Net Into Jct"
                    Case 1 : TempText = "Mass Flow Rate Net Into Jct"
                    Case Else : WriteLog()
                End Select
            Case 16
                Select Case GoalIndex
                    Case 0 : TempText = "Volumetric Flow Rate Out"
                    Case 1 : TempText = "Mass Flow Rate Out"
                    Case Else : WriteLog()
                End Select
            Case 7
                Select Case GoalIndex
                    Case 0 : TempText = "Pressure Stagnation"
                    Case 1 : TempText = "Pressure Static"
                    Case 2 : TempText = "Energy Gradeline"
                    Case 3 : TempText = "Hydraulic Gradeline"
                    Case 4 : TempText = "Temperature"
                    Case Else : WriteLog()
                End Select
            Case 27
                Select Case GoalIndex
                    Case 0 : TempText = "Pressure Stagnation"
                    Case 1 : TempText = "Pressure Static"
                    Case 2 : TempText = "Energy Gradeline"
                    Case 3 : TempText = "Hydraulic Gradeline"
                    Case 4 : TempText = "Temperature"
                    Case Else : WriteLog()
                End Select
        End Select
        ' Returns the empty string when no case matched, so an unknown type or index never gives
        ' Nothing.
        Return TempText
    End Function
    ''' <summary>
    ''' Returns the highest goal index that GetGSCGoalText names for ObjType, or -1 for an unlisted
    ''' type. Callers loop from 0 to this value, so -1 makes such a loop run zero times.
    ''' </summary>
    Function GetGSCGoalMaxIndex(ByRef ObjType As Integer) As Integer
        Dim MaxIndex As Integer = -1
        Select Case ObjType
            ' Each value here must equal the largest Case in the matching GetGSCGoalText block.
            ' Otherwise a scan ends too soon or reaches indices that only log.
            Case -1 : MaxIndex = 4
            Case 0 : MaxIndex = 27
            ' This uses the same grouped types as GetGSCGoalText, and the highest goal for them is
            ' index 6.
            Case 5, 6, 8, 10, 12, 13, 14, 18, 19, 20, 21
                MaxIndex = 6
            Case 1 : MaxIndex = 6
            Case 9 : MaxIndex = 11
            Case 11 : MaxIndex = 1
            Case 3 : MaxIndex = 3
            Case 15 : MaxIndex = 7
            Case 4 : MaxIndex = 1
            Case 17 : MaxIndex = 11
            Case 2 : MaxIndex = 1
            Case 16 : MaxIndex = 1
            Case 7 : MaxIndex = 4
            Case 27 : MaxIndex = 4
        End Select
        Return MaxIndex
    End Function
    ''' <summary>
    ''' Returns the first variable index for JunctionType whose name equals VarText exactly and that
    ''' IsValidVariableForApp accepts for that type, or -1 if none matches. The comparison is the
    ''' default case-sensitive string equality.
    ''' </summary>
    Function GetGSCVarIndexFromText(ByRef JunctionType As Integer, ByRef VarText As String) As Integer
        Dim TempIndex As Integer = -1
        ' The upper bound comes from GetGSCVarMaxIndex. For an unlisted type, or type 1 when
        ' ComplexityLevel is 100 or more, the bound is -1 and the loop does not run, so the result
        ' is -1.
        For i = 0 To GetGSCVarMaxIndex(JunctionType)
            ' AndAlso checks IsValidVariableForApp first and skips the name lookup for indices it
            ' rejects. Exit For keeps the lowest matching index when names repeat.
            If IsValidVariableForApp(JunctionType, i) AndAlso GetGSCVarText(JunctionType, i) = VarText Then TempIndex = i : Exit For
        Next i
        Return TempIndex
    End Function
    ''' <summary>
    ''' Reverses GetGSCGoalText: returns the lowest goal index for JunctionType whose name equals
    ''' GoalText, or -1. The argument is an object type, as in the other goal functions.
    ''' </summary>
    Function GetGSCGoalIndexFromText(ByRef JunctionType As Integer, ByRef GoalText As String) As Integer
        Dim TempIndex As Integer = -1
        ' For type 0 the scan covers 0 through 27. An unlisted type gives the bound -1, so the
        ' loop does not run.
        For i = 0 To GetGSCGoalMaxIndex(JunctionType)
            ' Each candidate index is passed to GetGSCGoalText, so no index up to the bound may be
            ' missing from its table. A gap would call WriteLog during an ordinary search.
            If GetGSCGoalText(JunctionType, i) = GoalText Then TempIndex = i : Exit For
        Next i
        Return TempIndex
    End Function
    ''' <summary>
    ''' Returns the highest variable index for JunctionType, or -1 for types not listed. This is a
    ''' separate table from the goal ranges, and some types here, such as 3 and 15, have different
    ''' bounds than in GetGSCGoalMaxIndex.
    ''' </summary>
    Function GetGSCVarMaxIndex(ByRef JunctionType As Integer) As Integer
        Dim MaxIndex As Integer = -1

        Select Case JunctionType
            Case 0 : MaxIndex = 3
            ' Type 1 has variable index 0 only while ComplexityLevel is below 100. At 100 or above
            ' it returns -1, the same as an unlisted type, so GetGSCVarIndexFromText finds nothing
            ' for it.
            Case 1 : If ComplexityLevel < 100 Then MaxIndex = 0 Else MaxIndex = -1
            Case 10 : MaxIndex = 1
            Case 9 : MaxIndex = 0
            Case 3 : MaxIndex = 2
            Case 20 : MaxIndex = 1
            Case 15 : MaxIndex = 8
            Case 12 : MaxIndex = 4
            Case 4 : MaxIndex = 2
            Case 17 : MaxIndex = 5
            Case 21 : MaxIndex = 1
            Case 2 : MaxIndex = 2
            Case 14 : MaxIndex = 2
            Case 16 : MaxIndex = 5
            Case 27 : MaxIndex = 0
            Case 8 : MaxIndex = 3
            Case 13 : MaxIndex = 1
        End Select

        Return MaxIndex
    End Function
    ''' <summary>
    ''' Classifies goal GoalIndex of ObjType as True (input) or False (output). Several types return
    ''' False for every index without checking GoalIndex. For listed types, indices missing from
    ''' both lists log and return False.
    ''' </summary>
    Function GetGSCGoalInOutType(ByRef ObjType As Integer, ByRef GoalIndex As Integer) As Boolean
        Dim IsInputType As Boolean = False 'True = Input, False = Output

        Select Case ObjType
            ' Each type-level False here covers all of that type's goals, whatever GoalIndex is.
            Case -1
                IsInputType = False

            Case 0
                Select Case GoalIndex
                    ' Within type 0, an index not in either list, such as 7, reaches Case Else,
                    ' calls WriteLog and returns the default False.
                    Case 1, 5, 6, 9, 10, 14, 16 : IsInputType = False
                    Case 0, 2, 3, 4, 13, 15, 17, 18, 19, 20, 21, 22, _
                            23, 24, 25, 26, 27 : IsInputType = True
                    Case Else : WriteLog()
                End Select

            ' This group uses the same eleven types as the other functions. Only indices 0 to 4
            ' are classified here, so gradeline indices 5 and 6 log and return False.
            Case 5, 6, 8, 10, 12, 13, 14, 18, 19, 20, 21
                Select Case GoalIndex
                    Case 1 : IsInputType = False
                    Case 0, 2, 3, 4 : IsInputType = True
                    Case Else : WriteLog()
                End Select

            Case 1
                Select Case GoalIndex
                    Case 1 : IsInputType = False
                    Case 0, 2, 3, 6 : IsInputType = True
                    Case Else : WriteLog()
                End Select

            Case 9
                Select Case GoalIndex
                    ' For type 9, flow, pressure-loss, Cv and open-percentage indices give False,
                    ' and flow, pressure and temperature indices 0, 2, 3 and 10 give True.
                    Case 1, 6, 8, 9 : IsInputType = False
                    Case 0, 2, 3, 10 : IsInputType = True
                    Case Else : WriteLog()
                End Select

            Case 11
                IsInputType = False

            Case 3
                IsInputType = False

            Case 15
                Select Case GoalIndex
                    Case 0, 2 : IsInputType = False
                    Case 1, 3, 4, 5 : IsInputType = True
                    Case Else : WriteLog()
                End Select
            Case 4
                IsInputType = False
            Case 17
                Select Case GoalIndex
                    ' Pump-type index 10 and 11 goals (NPSH margins) are classified as output
                    ' along with power and rise values.
                    Case 0, 1, 6, 7, 8, 10, 11 : IsInputType = False
                    Case 2, 3, 4, 5, 9 : IsInputType = True
                    Case Else : WriteLog()
                End Select
            Case 2
                IsInputType = False
            Case 16
                IsInputType = False
            Case 7
                IsInputType = False
            Case 27
                IsInputType = False

            ' Unlike GetGSCGoalText, an unlisted ObjType is logged here before the default False
            ' is returned.
            Case Else : WriteLog()
        End Select

        Return IsInputType
    End Function
    ''' <summary>
    ''' Returns an integer unit code for a goal. The trailing comments give the unit name for each
    ''' code. When IsDifferential is True, pressure code 6 becomes 11 and temperature code 7 becomes
    ''' 26, so differences are expressed in pressure and temperature difference units.
    ''' IsDifferential is only read.
    ''' </summary>
    Function GetGSCGoalUnitType(ByRef ObjType As Integer, ByRef GoalIndex As Integer, _
            Optional ByRef IsDifferential As Boolean = False) As Integer
        ' No initial value is assigned, so any unmatched type or index returns the Integer default
        ' 0.
        Dim UnitType As Integer

        Select Case ObjType
            Case -1
                Select Case GoalIndex
                    ' Type -1 uses codes from the type 0 table but maps the index positions of its
                    ' own goal list: index 2 pressure drop uses 11, and index 3 head loss uses 0.
                    Case 0 : UnitType = 4 '"m3/s"
                    Case 1 : UnitType = 5 '"kg/s"
                    Case 2 : UnitType = 11 '"Pa"
                    Case 3 : UnitType = 0 '"m"
                    Case 4 : UnitType = 25 '"MW"
                    Case Else : WriteLog()
                End Select

            Case 0
                Select Case GoalIndex
                    Case 0 : UnitType = 4 '"m3/s"
                    Case 1 : UnitType = 5 '"kg/s"
                    Case 2 : UnitType = 3 '"m/s"
                    ' Stagnation, static, maximum and minimum pressure all use code 6. Example:
                    ' GetGSCGoalUnitType(0, 4, True) sets 6, then the differential check changes
                    ' it to 11.
                    Case 3, 4, 5, 6 : UnitType = 6 '"m of water"
                        ' The differential swap applies only inside the Case blocks that contain
                        ' this check. Codes set elsewhere, such as 11 for friction drop at index
                        ' 9, stay the same either way.
                        If IsDifferential Then UnitType = 11
                    Case 7, 8, 11 : UnitType = 0 '"m"
                    ' Head gradient is head lost per length of pipe, in the head gradient units.
                    Case 12 : UnitType = 30 '"m/m"
                    Case 9 : UnitType = 11 '"Pa"
                    Case 10 : UnitType = 13 '"m/m"
                    Case 13, 15, 17 : UnitType = 7 '"degC"
                        If IsDifferential Then UnitType = 26
                    ' Temperature losses are already differences, so they get code 26 directly and
                    ' ignore IsDifferential.
                    Case 14, 18 : UnitType = 26 '"degC diff"
                    Case 16 : UnitType = 25 '"MW"
                    ' -1 marks a dimensionless value. Reynolds number (19), Mach number (22) and
                    ' the type 9 and 17 coefficients and ratios use it.
                    Case 19 : UnitType = -1 '"Ratio"
                    Case 20 : UnitType = 21 '"kJ/kg"
                    Case 21 : UnitType = 21 '"kJ/kg"
                    Case 22 : UnitType = -1 '"Ratio"
                    Case 23, 24, 25, 27 : UnitType = 7 '"degC"
                        If IsDifferential Then UnitType = 26
                    Case 26 : UnitType = 26 '"degC diff"
                    ' Unmatched type 0 indices are logged and return 0 from the uninitialised
                    ' default.
                    Case Else : WriteLog()
                End Select
            Case 5, 6, 8, 10, 12, 13, 14, 18, 19, 20, 21
                Select Case GoalIndex
                    Case 0 : UnitType = 4 '"m3/s"
                    Case 1 : UnitType = 5 '"kg/s"
                    Case 2, 3 : UnitType = 6 '"m of water"
                        If IsDifferential Then UnitType = 11
                    ' In this group the gradelines at indices 5 and 6 get code 0 and temperature
                    ' at index 4 gets 7. The positions follow the goal numbering in
                    ' GetGSCGoalText.
                    Case 5, 6 : UnitType = 0 '"m"
                    Case 4 : UnitType = 7 '"degC"
                        If IsDifferential Then UnitType = 26
                    Case Else : WriteLog()
                End Select

            Case 1
                Select Case GoalIndex
                    Case 0 : UnitType = 4 '"m3/s"
                    Case 1 : UnitType = 5 '"kg/s"
                    Case 2, 3 : UnitType = 6 '"m of water"
                        If IsDifferential Then UnitType = 11
                    Case 4, 5 : UnitType = 0 '"m"
                    Case 6 : UnitType = 7 '"degC"
                        If IsDifferential Then UnitType = 26
                    Case Else : WriteLog()
                End Select

            Case 9
                Select Case GoalIndex
                    Case 0 : UnitType = 4 '"m3/s"
                    Case 1 : UnitType = 5 '"kg/s"
                    Case 2, 3 : UnitType = 6 '"m of water"
                        If IsDifferential Then UnitType = 11
                    Case 4, 5, 7 : UnitType = 0
                    Case 6 : UnitType = 11
                    ' Cv (8) and Kv (11) both use the dimensionless code -1.
                    Case 8, 11 : UnitType = -1
                    ' Open Percentage uses code 22, not the dimensionless -1.
                    Case 9 : UnitType = 22 '"Ratio Percent"
                    Case 10 : UnitType = 7 '"degC"
                        If IsDifferential Then UnitType = 26
                    Case Else : WriteLog()
                End Select

            Case 11
                Select Case GoalIndex
                    Case 0 : UnitType = 6 '"m of water"
                        If IsDifferential Then UnitType = 11
                    Case 1 : UnitType = 0
                    Case Else : WriteLog()
                End Select

            Case 3
                Select Case GoalIndex
                    Case 0, 1 : UnitType = 6 '"m of water"
                        If IsDifferential Then UnitType = 11
                    Case 2, 3 : UnitType = 0
                    Case Else : WriteLog()
                End Select
            Case 15
                Select Case GoalIndex
                    Case 0 : UnitType = 25 '"MW"
                    Case 1 : UnitType = 4 '"m3/s"
                    Case 2 : UnitType = 5 '"kg/s"
                    Case 3, 4 : UnitType = 6 '"m of water"
                        If IsDifferential Then UnitType = 11
                    Case 6, 7 : UnitType = 0
                    Case 5 : UnitType = 7 '"degC"
                        If IsDifferential Then UnitType = 26
                    Case Else : WriteLog()
                End Select
            Case 4
                Select Case GoalIndex
                    Case 0 : UnitType = 4 '"m3/s"
                    Case 1 : UnitType = 5 '"kg/s"
                    Case Else : WriteLog()
                End Select
            Case 17
                Select Case GoalIndex
                    Case 0 : UnitType = 4 '"m3/s"
                    Case 1 : UnitType = 5 '"kg/s"
                    Case 2, 3 : UnitType = 6 '"m of water"
                        If IsDifferential Then UnitType = 11
                    ' Gradelines (4, 5), head rise (7) and the absolute NPSH margin (10) share
                    ' length code 0. The NPSH ratio at index 11 is dimensionless.
                    Case 4, 5, 7, 10 : UnitType = 0 '"m"
                    Case 6 : UnitType = 11
                    ' Index 8, power, uses code 9, which appears nowhere else in this function.
                    ' Codes 11 and 0 above are for pressure rise and head rise.
                    Case 8 : UnitType = 9
                    Case 9 : UnitType = 7 '"degC"
                        If IsDifferential Then UnitType = 26
                    Case 11 : UnitType = -1
                    Case Else : WriteLog()
                End Select
            Case 2
                Select Case GoalIndex
                    Case 0 : UnitType = 4 '"m3/s"
                    Case 1 : UnitType = 5 '"kg/s"
                    Case Else : WriteLog()
                End Select
            Case 16
                Select Case GoalIndex
                    Case 0 : UnitType = 4
                    Case 1 : UnitType = 5
                    Case Else : WriteLog()
                End Select
            Case 7
                Select Case GoalIndex
                    Case 0, 1 : UnitType = 6 '"m of water"
                        If IsDifferential Then UnitType = 11
                    Case 2, 3 : UnitType = 0
                    ' Temperature follows the same rule as elsewhere: 7, or 26 when IsDifferential
                    ' is True.
                    Case 4
                        UnitType = 7
                        If IsDifferential Then UnitType = 26
                    Case Else : WriteLog()
                End Select
            Case 27
                Select Case GoalIndex
                    Case 0, 1 : UnitType = 6
                        If IsDifferential Then UnitType = 11
                    Case 2, 3 : UnitType = 0
                    Case 4
                        UnitType = 7
                        If IsDifferential Then UnitType = 26
                    Case Else : WriteLog()
                End Select
        End Select

        ' Integer results include -1 for dimensionless goals and 0 for both length goals and
        ' unmatched input. Callers cannot tell those last two apart from the return value alone.
        Return UnitType
    End Function

End Module
