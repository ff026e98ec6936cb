Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Module CompData
    Friend Structure ShownParameter
        Dim PropertyIndex As Integer
        Dim Units As String
    End Structure

    Public Structure ParameterSpecs
        Dim UnitSystem As Integer
        Dim PreferredUnits() As String
        Dim PAtmPSIA As Double
        Dim AtmosphericPressure As Double
        Dim AtmosphericPressureUnits As String
    End Structure

    Friend Structure OutputStyle
        Dim ShownParameters() As ShownParameter 'reference to StatesGrid.MaxGridRows
        Dim Digits As Integer
        Dim DecAlign As Integer
        Dim Limit As Integer
        Dim Exponential As Integer
        Dim ShortNames() As Integer ' This is an array of flags identifying which items are shown in their Short Names.
        Dim WrapHeaders() As Integer ' 0=WrapColHeaders; 1=Allow 1-line col headers.
        Dim RowColOrder() As GlobalMod.rowcolEnum 'reference to StatesGrid.MaxGridTabs
        Dim Title As String
    End Structure

    Friend ParameterData As ParameterSpecs
    Friend OutputData As OutputStyle

    Friend Sub InitializeProjectObjects()

        ' In EXE_Mode errors are skipped silently, so partly set defaults can survive.
        If EXE_Mode Then On Error Resume Next

        ReDim OutputData.ShortNames(1)
        ReDim OutputData.WrapHeaders(1)
        ReDim OutputData.RowColOrder(1)
        ' Holds 38 entries (0..37). It must be sized before LoadUnitPrefDefaults fills them.
        ReDim ParameterData.PreferredUnits(37)

        ' Set proper default units system based on software source data
        ' This routine should be called when a new state is loaded into the program
        ' in order to change the units system to the default if none is specified
        ' in the state data.
        ParameterData.UnitSystem = 0 ' Actually, defer this to SetNativeSIParams

        ' Set default preferred units list per default (property index, 0..37)
        LoadUnitPrefDefaults()

        ' Set default calculation coefficients, and defaults for grid
        Call LoadOutputPrefDefaults()
        ' Next load values in from the INI file if one exists
        Call Read_INI_File(IniXtra.NoBackupFile)

    End Sub

    Friend Sub LoadINIControlDefaults()
        LogUsersToFile = True
    End Sub

    Friend Sub LoadUnitPrefDefaults()
        Dim i As Integer

        For i = 0 To 37
            ParameterData.PreferredUnits(i) = GetDefaultUnits(i, ParameterData.UnitSystem)
        Next i

        ' Redefine defaults are required here for some property IO data
        ParameterData.AtmosphericPressure = 1.0#
        ParameterData.AtmosphericPressureUnits = "atm"
        ' Derived from the two fields above and must be recomputed whenever they change.
        ParameterData.PAtmPSIA = ConvertPressure(ParameterData.AtmosphericPressure, ParameterData.AtmosphericPressureUnits, "")

    End Sub

    Friend RecentFluids() As CFluid

    Friend MaxRecentFluids As Integer = 10
    Friend NumRecentFluids As Integer
End Module
