' Computes, for one optimization constraint, a signed margin showing how far a simulated result
' lies from its limit, and supplies display text for the derivative methods.
' CalcConstraintValue_Arrow maps a ConstraintType code to a single value. The value comes from
' pipe or Jct results or from the initial cost, and Flag records whether the limit is a minimum or
' a maximum. The value and the limit then become a margin, OptValue, which sets ReturnStatus and,
' when normalization is asked for, replaces the raw value in ReturnValue. Results leave only
' through the ByRef arguments, and each call builds a fresh TempVar buffer, so calls share only
' module-level state such as the result arrays and OptimizationData. GetDerivativeMethodText
' stands alone and maps a method index to its text.
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraSpreadsheet.API.Native.Implementation
Imports Microsoft.Win32
Imports DevExpress.XtraSpreadsheet.Utils
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports FileHelpers
Imports System.Management
Imports DevExpress.XtraSpreadsheet.Commands
Imports C1.Win.C1Chart
Imports C1.C1Report
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Imports ADODB.DataTypeEnum
Imports System.Math
Imports DevExpress.XtraSpreadsheet.Services
Imports System.Web
Imports OSIsoft.AF
Imports OSIsoft.AF.Asset
Imports OSIsoft.AF.Data
Imports OSIsoft.AF.Time
Imports OSIsoft.AF.PI
Imports OSIsoft.AF.UnitsOfMeasure
Imports DevExpress.Spreadsheet


Partial Module Optimization

    ''' <summary>
    ''' Evaluates one constraint for the object at ConstraintObjIndex against the limit
    ''' ConstraintInputValue, reading every output in the units named by ConstraintInputUserUnits.
    ''' ReturnValue is both input and output: a ConstraintType not listed below leaves Flag at 0 and
    ''' ReturnValue at whatever the caller passed in, and the margin formulas then take their Else
    ''' branches. ReturnStatus always comes from the unscaled margin, while ReturnValue holds the
    ''' raw output unless NormalizeValue is True. AddPad is only passed on to CTMIN.
    ''' </summary>
    Private Sub CalcConstraintValue_Arrow(ByVal ConstraintType As Integer, ByVal ConstraintObjIndex As Integer, ByVal ConstraintInputValue As Double, _
ByVal ConstraintInputUserUnits As String, ByVal NormalizeValue As Boolean, ByVal UnitType As Integer, ByVal NewUnits As String, _
 ByRef ReturnValue As Double, ByRef ReturnStatus As Integer, Optional ByVal AddPad As Boolean = True)

        ' Units string handed to every output reader and to the cost conversion in case 401.
        Dim udunits As String
        ' Direction of the limit. A value of 1 means the constraint is met when the value lies
        ' above ConstraintInputValue (a minimum), and -1 means it is met when the value lies below
        ' (a maximum). The three margin formulas keep that meaning for positive, negative and
        ' near-zero limits. Flag stays 0 for an unlisted type.
        Dim Flag As Integer
        Dim FlagArray() As Integer
        ' Result buffer filled by the output readers. A VB array declared with an upper bound
        ' holds indices 0 through that bound, so ConstraintObjIndex must not exceed it. Being
        ' local, it starts as all zeros on every call, and nothing from an earlier constraint
        ' carries over.
        Dim TempVar(CInt(Maximum(MaxPipeIndex, MaxJctIndex))) As Double
        ReDim FlagArray(1)
        ' Signed margin: positive when the limit is met, negative when it is broken, and exactly
        ' zero when the value equals the limit in every formula below.
        Dim OptValue As Double
        Dim OutputIndex As Integer
        ' Fixed arguments for GetPipeOutputVars and GetJctOutputVars. Every case that calls them
        ' sets the same values (Expanded False, Completed True, AllObjs False, ActionCode 3,
        ' option -1), so only OutputIndex differs from case to case.
        Dim Expanded, Completed, AllObjs As Boolean
        Dim ActionCode As Integer

        ' With EXE_Mode set, a runtime error in any later statement is skipped and the next
        ' statement runs. A failed read therefore leaves TempVar at whatever it held, zero for an
        ' untouched element, and the substitution, margin and status steps still run. Without
        ' EXE_Mode the error goes to the caller.
        If EXE_Mode Then On Error Resume Next

        ' From here on only udunits is used, so every case reports in the caller's units.
        udunits = ConstraintInputUserUnits

        ' Each case picks one output. The Special readers are given the ConstraintType itself as
        ' OutputIndex, except 213, which reuses 212. The other readers take a table index together
        ' with the fixed arguments. Many codes come in pairs that read the same output and differ
        ' only in Flag, giving the minimum and the maximum form of one limit.
        Select Case ConstraintType
            ' Cases 1 and 2 read two different Special pipe outputs, the first as a minimum and
            ' the second as a maximum.
            Case 1
                OutputIndex = 1
                GetPipeOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 2
                OutputIndex = 2
                GetPipeOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            ' Case 3 shows the pattern every GetPipeOutputVars case follows: set OutputIndex and
            ' the fixed arguments, call the reader, then take the element at ConstraintObjIndex.
            Case 3
                OutputIndex = 14
                Expanded = False
                Completed = True
                ' Option1 is declared inside the Case block, so its scope ends with the case and
                ' each later case can declare its own. Every reader call in this method passes -1.
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 4
                OutputIndex = 15
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            ' Cases 5 and 6 read the same output 23 and differ only in Flag. For a limit of 50 and
            ' a value of 60, case 5 gives a margin of 60/50 - 1 = 0.2 and case 6 gives 1 - 60/50 =
            ' -0.2.
            Case 5
                OutputIndex = 23
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 6
                OutputIndex = 23
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 7
                OutputIndex = 7
                GetPipeOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 8
                OutputIndex = 8
                GetPipeOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 9
                OutputIndex = 4
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 10
                OutputIndex = 4
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            ' Case 14 reads outputs 11 and 12 and keeps the larger as a minimum. With 30 from
            ' output 11 and 45 from output 12 it keeps 45, so the limit counts as met when either
            ' output reaches it.
            Case 14
                OutputIndex = 11
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ' The first result must be saved here before the second read, which uses the same
                ' TempVar and index.
                ReturnValue = TempVar(ConstraintObjIndex)
                OutputIndex = 12
                Expanded = False
                Completed = True
                Dim Option2 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option2, AllObjs, ActionCode)
                If TempVar(ConstraintObjIndex) > ReturnValue Then ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            ' Case 19 reads the same two outputs but keeps the smaller as a maximum. With 30 and
            ' 45 it keeps 30, so the limit counts as met when either output is under it.
            Case 19
                OutputIndex = 11
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                OutputIndex = 12
                Expanded = False
                Completed = True
                Dim Option2 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option2, AllObjs, ActionCode)
                If TempVar(ConstraintObjIndex) < ReturnValue Then ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            ' Cases 15 to 18 read outputs 11, 8, 12 and 9 as minimums, and cases 20 to 23 read the
            ' same four outputs, in the same order, as maximums.
            Case 15
                OutputIndex = 11
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 16
                OutputIndex = 8
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 17
                OutputIndex = 12
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 18
                OutputIndex = 9
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 20
                OutputIndex = 11
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 21
                OutputIndex = 8
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 22
                OutputIndex = 12
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 23
                OutputIndex = 9
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 38
                OutputIndex = 38
                GetPipeOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 39
                OutputIndex = 39
                GetPipeOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            ' Cases 40 to 53, apart from the Special pair 44 and 45, read outputs 87, 88, 83, 84,
            ' 22 and 17 in minimum/maximum pairs.
            Case 40
                OutputIndex = 87
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 41
                OutputIndex = 87
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 42
                OutputIndex = 88
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 43
                OutputIndex = 88
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 44
                OutputIndex = 44
                GetPipeOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 45
                OutputIndex = 45
                GetPipeOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 46
                OutputIndex = 83
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 47
                OutputIndex = 83
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 48
                OutputIndex = 84
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 49
                OutputIndex = 84
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 50
                OutputIndex = 22
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 51
                OutputIndex = 22
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 52
                OutputIndex = 17
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 53
                OutputIndex = 17
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            ' Cases 54 to 57 read outputs 35, 32, 36 and 33 as minimums, and cases 58 to 61 read
            ' the same four outputs as maximums.
            Case 54
                OutputIndex = 35
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 55
                OutputIndex = 32
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 56
                OutputIndex = 36
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 57
                OutputIndex = 33
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 58
                OutputIndex = 35
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 59
                OutputIndex = 32
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 60
                OutputIndex = 36
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 61
                OutputIndex = 33
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            ' Cases 62 to 65 and 66 to 69 follow the same scheme with outputs 42, 39, 43 and 40.
            Case 62
                OutputIndex = 42
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 63
                OutputIndex = 39
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 64
                OutputIndex = 43
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 65
                OutputIndex = 40
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 66
                OutputIndex = 42
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 67
                OutputIndex = 39
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 68
                OutputIndex = 43
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 69
                OutputIndex = 40
                Expanded = False
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetPipeOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Expanded, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            ' Codes from 101 upward read Jct results. GetJctOutputVars takes no Expanded argument
            ' but otherwise receives the same fixed values as the pipe reader.
            Case 101
                OutputIndex = 6
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetJctOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 102
                OutputIndex = 6
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetJctOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            ' Cases 103 and 104 replace a value below the GetSpecialOutputFlags(0, True) threshold
            ' with the reciprocal of Convert_To_Decimal(udunits) before the shared check runs.
            ' This test is strict, so a value exactly on the threshold is left to the shared check
            ' below, which uses <=. A replacement that is still at or under the threshold is
            ' swapped again there.
            Case 103
                OutputIndex = 103
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                If ReturnValue < GetSpecialOutputFlags(0, True) Then ReturnValue = 1 / Convert_To_Decimal(udunits)
                Flag = 1
            Case 104
                OutputIndex = 104
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                If ReturnValue < GetSpecialOutputFlags(0, True) Then ReturnValue = 1 / Convert_To_Decimal(udunits)
                Flag = -1
            ' Cases 108 and 109 replace such a value with 1.0E+30. Against a positive limit of
            ' 100, case 108 then gets a margin of about 1.0E+28 and case 109 about -1.0E+28.
            Case 108
                OutputIndex = 108
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                If ReturnValue < GetSpecialOutputFlags(0, True) Then ReturnValue = 1.0E+30
                Flag = 1
            Case 109
                OutputIndex = 109
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                If ReturnValue < GetSpecialOutputFlags(0, True) Then ReturnValue = 1.0E+30
                Flag = -1
            Case 110
                OutputIndex = 5
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetJctOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 111
                OutputIndex = 5
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetJctOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            ' Cases 205 and 206 negate Jct output 6 before the comparison, so a reading of -20 is
            ' tested as 20. The same output, not negated, is read by 101/102 and 308/309.
            Case 205
                OutputIndex = 6
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetJctOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = -TempVar(ConstraintObjIndex)
                Flag = 1
            Case 206
                OutputIndex = 6
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetJctOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = -TempVar(ConstraintObjIndex)
                Flag = -1
            ' Cases 210 and 211 read different outputs, 2 as a minimum and 1 as a maximum.
            Case 210
                OutputIndex = 2
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetJctOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 211
                OutputIndex = 1
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetJctOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            ' Code 213 passes 212 as OutputIndex, so 212 and 213 test the same Special output from
            ' both sides.
            Case 212
                OutputIndex = 212
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 213
                OutputIndex = 212
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 218
                OutputIndex = 218
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 219
                OutputIndex = 219
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 220
                OutputIndex = 220
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 221
                OutputIndex = 221
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 222
                OutputIndex = 222
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 223
                OutputIndex = 223
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            ' Cases 224 and 225 negate Jct output 5 in the same way that 205 and 206 negate output
            ' 6.
            Case 224
                OutputIndex = 5
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetJctOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = -TempVar(ConstraintObjIndex)
                Flag = 1
            Case 225
                OutputIndex = 5
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetJctOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = -TempVar(ConstraintObjIndex)
                Flag = -1
            ' Codes 302, 306 and 307 read Special Jct outputs, with 302 and 306 as minimums and
            ' 307 as a maximum.
            Case 302
                OutputIndex = 302
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 306
                OutputIndex = 306
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 307
                OutputIndex = 307
                GetJctOutputVarsSpecial(TempVar, OutputIndex, udunits, ConstraintObjIndex)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            ' Cases 308/309 and 312/313 pass exactly the arguments and Flags of 101/102 and
            ' 110/111.
            Case 308
                OutputIndex = 6
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetJctOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 309
                OutputIndex = 6
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetJctOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            Case 312
                OutputIndex = 5
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetJctOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = 1
            Case 313
                OutputIndex = 5
                Completed = True
                Dim Option1 As Integer = -1
                AllObjs = False
                ActionCode = 3
                GetJctOutputVars(TempVar, OutputIndex, udunits, ConstraintObjIndex, Completed, Option1, AllObjs, ActionCode)
                ReturnValue = TempVar(ConstraintObjIndex)
                Flag = -1
            ' The cost comes from CalcInitalCostOnly rather than a result buffer, so
            ' ConstraintObjIndex and TempVar are not used. The cost is multiplied by the factor
            ' from Convert_From_USDollars(udunits), and Flag 1 makes it a minimum like the other
            ' Flag 1 cases.
            Case 401 'Initial Capital Cost
                ReturnValue = CalcInitalCostOnly() * Convert_From_USDollars(udunits)
                Flag = 1
        End Select

        ' Any value at or below the GetSpecialOutputFlags(0, True) threshold is swapped for one
        ' derived from the limit. When the ratio form below applies to a positive limit of 50,
        ' this gives 5 for a minimum (margin -0.9) or 55 for a maximum (margin -0.1), so such a
        ' value counts as breaking the limit. With Flag 0 nothing is swapped.
        If ReturnValue <= GetSpecialOutputFlags(0, True) Then
            If Flag = 1 Then
                ' A minimum receives a tenth of the limit.
                ReturnValue = 0.1 * ConstraintInputValue
            ElseIf Flag = -1 Then
                ' A maximum receives the limit plus ten percent.
                ReturnValue = 1.1 * ConstraintInputValue
            End If
        End If

        ' Limits smaller in size than MinSettingForNormalization use a plain difference, because
        ' dividing by a limit near zero would inflate the ratio. If 0.001 is under that setting, a
        ' minimum of 0.001 with a value of 0.003 gives a margin of 0.002.
        If Abs(ConstraintInputValue) < MinSettingForNormalization Then
            ' Every Flag other than 1, including 0, takes the maximum form, limit minus value.
            If Flag = 1 Then OptValue = ReturnValue - ConstraintInputValue Else OptValue = ConstraintInputValue - ReturnValue
        Else
            ' Larger limits use a relative margin, the fraction of the limit by which the value
            ' clears it.
            If ConstraintInputValue > 0 Then
                ' For a positive limit, a minimum gives value/limit - 1 and a maximum gives 1 -
                ' value/limit. With a limit of 50 and a value of 60 these are 0.2 and -0.2, and
                ' every Flag other than 1 takes the second form.
                If Flag = 1 Then OptValue = ReturnValue / ConstraintInputValue - 1 Else OptValue = 1 - ReturnValue / ConstraintInputValue
            Else
                ' Dividing by a negative limit flips the sign of the ratio, so the two formulas
                ' swap Flags. A minimum of -10 with a value of -5 gives 1 - 0.5 = 0.5, met because
                ' -5 lies above -10, and a maximum of -10 with the same value gives -0.5. Here
                ' every Flag other than -1 takes the second form.
                If Flag = -1 Then OptValue = ReturnValue / ConstraintInputValue - 1 Else OptValue = 1 - ReturnValue / ConstraintInputValue
            End If
        End If

        ' Status compares the margin with two thresholds, testing CTMIN (given AddPad) before
        ' CT_ACTIVE. A margin above CTMIN gets 2 even if it is also above CT_ACTIVE, one above
        ' only CT_ACTIVE gets 1, and anything else gets 0.
        If OptValue > CTMIN(AddPad) Then
            ReturnStatus = 2
        ElseIf OptValue > CT_ACTIVE() Then
            ReturnStatus = 1
        Else
            ReturnStatus = 0
        End If

        ' When NormalizeValue is False, ReturnValue keeps the raw output after any substitution
        ' above, while ReturnStatus still reflects the margin.
        If NormalizeValue = True Then
            ' DOTCtrlData(15).ParamVal scales the margin only when it is positive. A margin of 0.2
            ' with ParamVal 10 returns 2, and with ParamVal 0 or below the margin is returned
            ' unscaled.
            If OptimizationData.DOTCtrlData(15).ParamVal > 0 Then ReturnValue = OptValue * OptimizationData.DOTCtrlData(15).ParamVal Else ReturnValue = OptValue
        End If
    End Sub

    ''' <summary>
    ''' Maps a derivative method index to display text. Index 0 gives Forward Difference, with "
    ''' (Default)" appended only when Default_Renamed is True, and -1 gives Central Difference. Both
    ''' arguments are ByRef, but neither is changed.
    ''' </summary>
    Public Function GetDerivativeMethodText(ByRef Index As Integer, Optional ByRef Default_Renamed As Boolean = False) As String

        Dim TmpStr As String

        Select Case Index
            Case 0
                TmpStr = "Forward Difference"
                If Default_Renamed Then TmpStr = TmpStr & " (Default)"
            Case -1
                TmpStr = "Central Difference"
            ' Any other index calls WriteLog and leaves TmpStr unassigned, so the function returns
            ' Nothing.
            Case Else
                WriteLog()
        End Select

        ' Assigning to the function name sets the value returned when the function ends.
        GetDerivativeMethodText = TmpStr

    End Function

End Module
