' Holds the fluid-property helpers shared across the program: phase and property codes for the
' steam-table calculation, a loader that fills the ChempakFluid array from two random-access data
' files, and string-key helpers that encode a fluid's kind and record number for list items.
' SteamCalcProp turns two known properties into a third through CalcASME97Props, with
' GetAppUnitsForStmCalc supplying the fixed English unit strings. The project-fluid routines
' search, compare and remove entries in SystemData.ProjectFluid, which is used from index 1 up to
' NumberOfProjectFluids. The rest maps model and convection indexes to display text and back, and
' builds "|"-separated combo lists.
Option Strict Off
Option Explicit On
Module Fluid_Mod
    ''' <summary>
    ''' Number of slots LoadChempakFluidsFromDisk reads; it is reset to 0 when a data file cannot be
    ''' opened, so callers should loop to this count rather than to the array bound.
    ''' </summary>
    Friend NumChempakFluids As Integer
    ''' <summary>
    ''' Indexed from 1 to NumChempakFluids by record number; slot 0 is never filled, and slots whose
    ''' valid flag was not 1 keep their default empty fields.
    ''' </summary>
    Friend ChempakFluid() As ChempakDiskFluidInfo
    ''' <summary>
    ''' Text fields read from fixed 40-byte records in the fluid info file and trimmed; missing
    ''' synonyms are stored as "-".
    ''' </summary>
    Public Structure ChempakDiskFluidInfo
        Dim Name As String
        Dim Formula As String
        Dim Synonym1 As String
        Dim Synonym2 As String
        Dim FluidStructure As String
    End Structure

    Private CPConstantsFilename As String
    Private CPFluidInfoFilename As String

    ''' <summary>
    ''' Phase restriction passed to CalcASME97Props; SteamCalcProp picks it from ForceToPhase or
    ''' SystemData.ChempakPhase.
    ''' </summary>
    Friend Enum allowphaseEnum As Integer
        allowphaseAny = 0
        allowphaseLiquidOnly = 1
        allowphaseVaporOnly = 2
    End Enum

    Friend Enum phaseEnum As Integer
        phaseSupercritical = -3
        phaseSuperheated = -2
        phaseSubcooled = -1
        phaseSaturatedLiquid = 0
        phaseSaturatedVapor = 1
        phaseSaturated = 2
    End Enum

    ''' <summary>
    ''' Integer property codes handed to CalcASME97Props both as the known-property types and as the
    ''' property to find.
    ''' </summary>
    Friend Enum stmcalcPropEnum As Integer
        stmcalcPressure = 1
        stmcalcTemperature = 2
        stmcalcEnthalpy = 3
        stmcalcDensity = 4
        stmcalcSpecificVolume = 5
        stmcalcEntropy = 6
        stmcalcInternalEnergy = 7
        stmcalcQuality = 8
        stmcalcSaturatedLiquid = 9
        stmcalcSaturatedVapor = 10
        stmcalcInputMax = 4
        stmcalcPhase = 11
        stmcalcThermalConductivity = 12
        stmcalcViscosity = 13
        stmcalcCp = 14
        stmcalcCv = 15
        stmcalcSonicVelocity = 16
        stmcalcGamma = 17
        stmcalcBulkModulus = 18
        stmcalcMax = 18
    End Enum


    ''' <summary>
    ''' Fluid kind codes 0, 1 and 2, the same values MixKey takes as AType and SysPropFluidType
    ''' returns for the "PX", "MP" and "MC" key prefixes.
    ''' </summary>
    Friend Const CPFLUID_PURE As Integer = 0
    Friend Const CPFLUID_MIX_PARENT As Integer = 1
    Friend Const CPFLUID_MIX_CHILD As Integer = 2

    Friend Const RPFLUID_PURE As Integer = 0
    Friend Const RPFLUID_MIX_PARENT As Integer = 1
    Friend Const RPFLUID_MIX_CHILD As Integer = 2

    ''' <summary>
    ''' Entry point in a native library; every argument is passed ByRef, so the native side receives
    ''' addresses and can write back into them.
    ''' </summary>
    Friend Declare Function StmCalc Lib "stmclc32.dll" Alias "_STMCALC@20" (ByRef i As Integer, ByRef j As Integer, ByRef k As Integer, ByRef L As Double, ByRef M As Double) As Double

    Friend Function SolidsExistInModel() As Boolean

        Dim ValueFound As Boolean
        ValueFound = False
        SolidsExistInModel = ValueFound
    End Function

    ''' <summary>
    ''' Returns Nothing for any value without a Case below.
    ''' </summary>
    Friend Function GetEnthalpyModelText(ByVal ParamIndex As EnthalpyModelEnum) As String


        Select Case ParamIndex
            Case EnthalpyModelEnum.EnthalpyModelReference
                GetEnthalpyModelText = "Reference"

            Case EnthalpyModelEnum.EnthalpyModelGeneralized
                GetEnthalpyModelText = "Generalized"

            Case EnthalpyModelEnum.EnthalpyModelTable
                GetEnthalpyModelText = "Table"

            Case EnthalpyModelEnum.EnthalpyModelSteamTables
                GetEnthalpyModelText = "Steam Tables"

            Case EnthalpyModelEnum.EnthalpyModelChempak
                GetEnthalpyModelText = "Zentrix Chempak"

        End Select

    End Function

    ''' <summary>
    ''' Scans every list item, so when several items carry the same record number, FluidAlias ends
    ''' up holding the text of the last matching item.
    ''' </summary>
    Public Function IsFluidInChempakList(ByRef ListView1 As System.Windows.Forms.ListView, ByRef FluidIR As Long, Optional ByRef FluidAlias As String = "") As Boolean


        If EXE_Mode = True Then On Error Resume Next

        Dim i As Integer,
            MatchCount As Integer = 0,
            GeneralListboxForm As New General_Listbox_Form
        With ListView1
            For i = 0 To .Items.Count - 1 'This loops though each listitem
                ' The tag is a key such as "PXXXXX" followed by the record number, and
                ' SysPropGetIR parses the number from character 6 onward.
                If SysPropGetIR(.Items.Item(i).Tag) = FluidIR Then   '.Tag matches the component IR number

                    FluidAlias = .Items.Item(i).Text.Trim

                    MatchCount += 1
                End If
            Next i
        End With

        ' When no item matched, the user is told and FluidAlias keeps whatever value the caller
        ' passed in.
        If MatchCount > 0 Then
            IsFluidInChempakList = True
        Else
            ShowMessage("Unable to import the selected Chempak mixture file. One or more of the Chempak mixture components are unavailable in " & AFTAppName & ".", 0, 48)
            IsFluidInChempakList = False
        End If
    End Function
    Friend Sub SetSolidInformationInPipes()


    End Sub


    ''' <summary>
    ''' Converts two known properties into the requested one. The unit strings come from
    ''' GetAppUnitsForStmCalc, so inputs must already be in those units (psia, deg. R, Btu/lbm and
    ''' so on). On a nonzero ErrNo the global SolverError is set and the function returns its
    ''' default 0.
    ''' </summary>
    Friend Function SteamCalcProp(ByRef KnownPropType1 As stmcalcPropEnum, ByRef KnownPropType2 As stmcalcPropEnum, ByRef FindPropType As stmcalcPropEnum, ByRef KnownProp1 As Double, ByRef KnownProp2 As Double, Optional ByRef ForceToPhase As Integer = -1, Optional ByRef IncludeSolids As Boolean = True, Optional ByRef FluidIndex As Object = 1) As Double

        Const nPARAMS As Integer = 2

        Dim PropTypes(nPARAMS - 1) As Integer,
            PropValues(nPARAMS - 1) As Double,
            KnownPropUnits1, KnownPropUnits2, FindPropUnits As String,
            ErrNo As Integer,
            IACM As allowphaseEnum

        KnownPropUnits1 = GetAppUnitsForStmCalc(KnownPropType1)
        KnownPropUnits2 = GetAppUnitsForStmCalc(KnownPropType2)

        ' Only element 1 is filled with the wanted property code, and the answer is read back from
        ' the same index of PropValues.
        PropTypes(1) = CInteger(FindPropType)
        ' ForceToPhase -1 means follow the model setting: ChempakPhase 0 gives liquid only and any
        ' other value gives vapor only. An explicit 0 or 1 forces liquid or vapor, and any other
        ' explicit value allows any phase.
        If ForceToPhase = -1 Then
            If SystemData.ChempakPhase = 0 Then
                IACM = allowphaseEnum.allowphaseLiquidOnly
            Else
                IACM = allowphaseEnum.allowphaseVaporOnly
            End If
        Else
            If ForceToPhase = 0 Then
                IACM = allowphaseEnum.allowphaseLiquidOnly
            ElseIf ForceToPhase = 1 Then
                IACM = allowphaseEnum.allowphaseVaporOnly
            Else
                IACM = allowphaseEnum.allowphaseAny
            End If
        End If

        ' Passes 1 as the property count, together with both arrays and the phase restriction;
        ' ErrNo is written back by reference.
        CalcASME97Props(CInteger(KnownPropType1), KnownProp1, KnownPropUnits1, CInteger(KnownPropType2), KnownProp2, KnownPropUnits2, 1, PropTypes, PropValues, IACM, ErrNo)

        If ErrNo <> 0 Then
            SolverError = SolverErrorEnum.STMCALC_ERROR
        Else
            SteamCalcProp = PropValues(1)
        End If

    End Function


    ''' <summary>
    ''' Returns Nothing for codes with no Case below, such as specific volume, entropy, internal
    ''' energy, quality, phase and bulk modulus.
    ''' </summary>
    Friend Function GetAppUnitsForStmCalc(ByRef UnitType As stmcalcPropEnum) As String


        Select Case UnitType

            Case stmcalcPropEnum.stmcalcPressure

                GetAppUnitsForStmCalc = "psia"

            Case stmcalcPropEnum.stmcalcTemperature

                GetAppUnitsForStmCalc = "deg. R"

            Case stmcalcPropEnum.stmcalcEnthalpy

                GetAppUnitsForStmCalc = "Btu/lbm"

            Case stmcalcPropEnum.stmcalcDensity

                GetAppUnitsForStmCalc = "lbm/ft3"

            Case stmcalcPropEnum.stmcalcThermalConductivity

                GetAppUnitsForStmCalc = "Btu/hr-ft-R"

            Case stmcalcPropEnum.stmcalcViscosity

                GetAppUnitsForStmCalc = "lbm/s-ft"

            Case stmcalcPropEnum.stmcalcCp
                GetAppUnitsForStmCalc = "Btu/lbm-R"

            Case stmcalcPropEnum.stmcalcCv
                GetAppUnitsForStmCalc = "Btu/lbm-R"

            Case stmcalcPropEnum.stmcalcSonicVelocity
                GetAppUnitsForStmCalc = "ft/sec"

            Case stmcalcPropEnum.stmcalcGamma
                GetAppUnitsForStmCalc = "None"

            Case stmcalcPropEnum.stmcalcSaturatedLiquid, stmcalcPropEnum.stmcalcSaturatedVapor
                GetAppUnitsForStmCalc = "None"

        End Select

    End Function

    ''' <summary>
    ''' Reads the installed version string and compares its major and minor digits with
    ''' ChempakVersionRequired. Majors must be equal and the installed minor must be at least the
    ''' required one. Only the first character and the third character are read, so "1.2" gives
    ''' major 1 and minor 2.
    ''' </summary>
    Friend Function CheckChempakVersion(ByRef CPVerFilePath As String) As Boolean

        Dim ChempakVersion As String,
            ChempakMajor As Integer,
            ChempakMinor As Integer,
            ChempakMajorR As Integer,
            ChempakMinorR As Integer,
            ChempakVersionOK, NotInstalled As Boolean,
            ErrorMessage As String

        ' Returns "0" when the version file cannot be read, and the message branch below treats
        ' that as missing data files.
        ChempakVersion = GetCPVersionFromFile(CPVerFilePath)

        If Not (String.IsNullOrEmpty(ChempakVersion)) AndAlso (Not ChempakVersion.Length < 1) Then
            ' A string shorter than 3 characters, such as "0", yields a minor of 0 and a major
            ' taken from its first character.
            ChempakMajor = CInteger(ChempakVersion.Substring(0, 1))
        End If

        If Not (String.IsNullOrEmpty(ChempakVersion)) AndAlso (Not ChempakVersion.Length < 3) Then
            ChempakMinor = CInteger(ChempakVersion.Substring(2, 1))
        Else
            ChempakMinor = 0
        End If


        If Not (String.IsNullOrEmpty(ChempakVersionRequired)) AndAlso (Not ChempakVersionRequired.Length < 1) Then
            ChempakMajorR = CInteger(ChempakVersionRequired.Substring(0, 1))
        End If

        If Not (String.IsNullOrEmpty(ChempakVersionRequired)) AndAlso (Not ChempakVersionRequired.Length < 3) Then
            ChempakMinorR = CInteger(ChempakVersionRequired.Substring(2, 1))
        Else
            ChempakMinorR = 0
        End If

        ' Example: required "1.3" and installed "1.2" give equal majors but 2 < 3, so the check
        ' fails; installed "1.5" passes; installed "2.0" fails because the majors differ.
        If ChempakMajor <> ChempakMajorR Then
            ChempakVersionOK = False
        Else
            If ChempakMinor < ChempakMinorR Then
                ChempakVersionOK = False
            Else
                ChempakVersionOK = True
            End If
        End If

        If Not ChempakVersionOK Then
            ' An empty or "0" version means the version file was not read, so the message points
            ' to the data path setting instead of the version mismatch.
            If ChempakVersion = "0" Or String.IsNullOrEmpty(ChempakVersion) Then
                ErrorMessage = "Cannot find the Chempak data files. Please check the path listed for 'ChempakDataPath' in the 'control.aft' file and restart " & AFTAppName & "."
            Else
                ErrorMessage = AFTAppName & " cannot work with the version of Chempak library currently installed."
                ErrorMessage = ErrorMessage & vbNewLine & vbNewLine & "Required version: " & ChempakVersionRequired
                ErrorMessage = ErrorMessage & vbNewLine & "Installed version: " & ChempakVersion

                ' Compares the whole strings as numbers to choose the advice. With "2.0" installed
                ' against "1.3" required, 2.0 > 1.3, so the user is told to update the
                ' application; with "1.2" installed, the library update is suggested.
                If CSingle(ChempakVersion) > CSingle(ChempakVersionRequired) Then
                    ErrorMessage = ErrorMessage & vbNewLine & vbNewLine & "Please install an updated version of " & AFTAppName & "."
                Else
                    ErrorMessage = ErrorMessage & vbNewLine & vbNewLine & "Please install an updated version of Chempak Property Library which can be downloaded from Zentrix's website."

                End If

            End If
            ShowMessage(ErrorMessage, 0, 48, , HelpSource.HelpEnum.Chempak_Data_Not_Found)
        End If

        Return ChempakVersionOK
    End Function

    ''' <summary>
    ''' Reads only the first line of the file, opened for shared input; any exception, including a
    ''' missing file, makes the result "0".
    ''' </summary>
    Friend Function GetCPVersionFromFile(ByRef CPVerFilePath As String) As String

        Dim VBFileNumber As Integer
        Dim ChempakVersion As String

        Try
            VBFileNumber = FreeFile()
            FileOpen(VBFileNumber, CPVerFilePath, OpenMode.Input, , OpenShare.Shared)
            ChempakVersion = LineInput(VBFileNumber)
            FileClose(VBFileNumber)

            GetCPVersionFromFile = ChempakVersion

        Catch Ex As Exception
            ' FreeFile returns a positive number once it has run, so this closes the file only
            ' when a number was obtained before the failure.
            If VBFileNumber > 0 Then FileClose(VBFileNumber)

            GetCPVersionFromFile = "0"

        End Try

    End Function

    ''' <summary>
    ''' Returns False unless the database source is Chempak-only or RefProp-only; otherwise it
    ''' returns True at the first project fluid with mixture components, and its default False when
    ''' none has any.
    ''' </summary>
    Friend Function FluidMixturesExistInModel() As Boolean

        If SystemData.DatabaseSource <> MainDatabaseSourceEnum.datasourceChempakOnly And SystemData.DatabaseSource <> MainDatabaseSourceEnum.datasourceRefPropOnly Then

            FluidMixturesExistInModel = False

            Exit Function
        End If

        For i As Integer = 1 To SystemData.NumberOfProjectFluids

            If SystemData.ProjectFluid(i).CPNumFluidsInMixture > 0 Then

                FluidMixturesExistInModel = True
                Exit For

            End If
        Next

    End Function


    ''' <summary>
    ''' One component of a mixture: the database name used for matching, the alias shown to the
    ''' user, the record number, and its fraction in the mixture.
    ''' </summary>
    Friend Class CCPMixture
        Friend Fluidname As String  'Name in CP database
        Friend FluidNameAlias As String  'Displayed mixture name
        Friend Fluid_IR As Long
        Friend MixtureFraction As Single

    End Class


    ''' <summary>
    ''' Finds the project fluid whose name and type both match, trying up to three ways in order.
    ''' First, in settling slurry mode with variable properties, it uses the index stored on the
    ''' pipe, or on FormPipeObj when one is given. Second, when variable properties apply and the
    ''' pipe's zf is 6, it uses that pipe's stored index. Last, it searches the list linearly and
    ''' returns the first match, or 0 when nothing matches.
    ''' </summary>
    Friend Function FindProjectFluidIndex(ByRef LocalUDT As SystemProperties, ByRef FluidName As String, ByRef FluidType As Integer, Optional ByRef PipeIndex As Integer = 0, Optional FormPipeObj As CPipe = Nothing) As Integer

        If EXE_Mode = True Then On Error Resume Next

        Dim FluidIndex, ExistingFluidIndex As Integer

        'If the model is in settling slurry mode, return the FluidIndex form the probject fluids array
        'in LocalUDT that is directly saved in the pipe object. Don't search through the list of project fluids:
        If IsSettlingSlurryMode() = True And LocalUDT.VariableProperties = ENUM_YES And PipeIndex > 0 Then
            ' A form-side pipe object takes precedence over the global PipeObj entry, so an edit
            ' that has not been saved yet is honored.
            If FormPipeObj Is Nothing Then
                ExistingFluidIndex = PipeObj(PipeIndex).FluidIndex
            Else
                ExistingFluidIndex = FormPipeObj.FluidIndex
            End If

            ' A pipe with no assigned fluid ends the search at once with 0; the list is not
            ' scanned.
            If ExistingFluidIndex = 0 Then Return 0

            If FluidName = LocalUDT.ProjectFluid(ExistingFluidIndex).FluidName And FluidType = LocalUDT.ProjectFluid(ExistingFluidIndex).FluidType Then
                FindProjectFluidIndex = ExistingFluidIndex

                Exit Function
            End If
        End If

        'For variable fluids, only the pipe the fluid assigned to can use it
        If PipeIndex > 0 And LocalUDT.VariableProperties = ENUM_YES Then
            ' Unlike the first stage, this one always reads the global PipeObj entry, even when
            ' FormPipeObj is supplied.
            If PipeObj(PipeIndex).ViscosityData.zf = 6 Then
                ExistingFluidIndex = PipeObj(PipeIndex).FluidIndex

                If FluidName = LocalUDT.ProjectFluid(ExistingFluidIndex).FluidName And FluidType = LocalUDT.ProjectFluid(ExistingFluidIndex).FluidType Then
                    FindProjectFluidIndex = ExistingFluidIndex

                    Exit Function
                End If
            End If
        End If


        ' Example: with entries 1 = ("Water", 0) and 2 = ("Water", 1), a call for ("Water", 1)
        ' returns 2, because the type must match as well as the name.
        For FluidIndex = 1 To LocalUDT.NumberOfProjectFluids
            If FluidName = LocalUDT.ProjectFluid(FluidIndex).FluidName And FluidType = LocalUDT.ProjectFluid(FluidIndex).FluidType Then
                FindProjectFluidIndex = FluidIndex       'Return index of match

                Exit Function
            End If

        Next

        'If we get here, the fluid was not in the project list
        FindProjectFluidIndex = ENUM_NO   'Return 0

    End Function


    ''' <summary>
    ''' Returns False when the first project fluid has no name, when the array holds only slot 0,
    ''' when a required unit string is missing, or when gravity is negative. These checks run only
    ''' when the ProjectFluid array exists.
    ''' </summary>
    Friend Function IsFluidAllDefined() As Boolean

        Dim IsDefined As Boolean = True

        With SystemData

            If Not .ProjectFluid Is Nothing Then


                ' Length > 1 means at least one slot beyond the unused slot 0, so ProjectFluid(1)
                ' can be read safely.
                If .ProjectFluid.Length > 1 Then

                    If EmptyString(.ProjectFluid(1).FluidName) Then
                        IsDefined = False
                    End If

                Else
                    IsDefined = False
                End If

                If Not UnitsExist(.AmbientPressureUnits) Then IsDefined = False

                If .Gravity < 0 Then IsDefined = False
                If Not UnitsExist(.STPPressureUnits) Then IsDefined = False
                If Not UnitsExist(.STPTemperatureUnits) Then IsDefined = False

            End If

        End With

        Return IsDefined

    End Function

    ''' <summary>
    ''' Reports True whenever either fluid is not a mixture, so two identical pure fluids still
    ''' count as different. Two mixtures count as equal only when they have the same component count
    ''' and, position by position, the same name and exactly the same fraction.
    ''' </summary>
    Friend Function IsMixtureDifferent(ByRef Fluid1 As Fluid, ByRef Fluid2 As Fluid) As Boolean


        If EXE_Mode Then On Error Resume Next


        IsMixtureDifferent = False

        If (Fluid1.FluidType <> FLUIDTYPE_MIXTURE) Or (Fluid2.FluidType <> FLUIDTYPE_MIXTURE) Then
            IsMixtureDifferent = True

        ElseIf Fluid1.CPNumFluidsInMixture <> Fluid2.CPNumFluidsInMixture Then
            IsMixtureDifferent = True

        Else
            ' Order matters: A 0.5 / B 0.5 against B 0.5 / A 0.5 is reported as different at the
            ' first index.
            For MixtureIndex As Integer = 1 To Fluid1.CPNumFluidsInMixture
                If Fluid1.CPMixture(MixtureIndex).Fluidname <> Fluid2.CPMixture(MixtureIndex).Fluidname Then
                    IsMixtureDifferent = True
                    Exit For
                End If
                If Fluid1.CPMixture(MixtureIndex).MixtureFraction <> Fluid2.CPMixture(MixtureIndex).MixtureFraction Then
                    IsMixtureDifferent = True
                    Exit For
                End If

            Next
        End If

    End Function

    Friend Sub RemoveUnusedProjectFluids()

    End Sub


    Friend Function IsFluidUsedInOtherPipes(ByRef LocalFluidObj As Fluid, Optional ByRef PipeNumber As Integer = 0) As Boolean

    End Function

    ''' <summary>
    ''' Fills ChempakFluid from two random-access files under PathObj(9): the info file with 40-byte
    ''' records and the constants file with 2-byte records. For fluid i, the valid flag is read from
    ''' constants record 6*(i-1)+5, and its five strings come from info records 5*(i-1)+1 through
    ''' +5. Example: for i = 2 the flag is record 11 and the strings are records 6 to 10.
    ''' </summary>
    Friend Sub LoadChempakFluidsFromDisk()

        Dim IR As Integer, RandomFilePosition As Long, ValidDataFlag As Short
        Dim FluidIR As Integer, ConstantsIR As Long
        Dim FormulaBytes(39), NameBytes(39), Synonym1Bytes(39), Synonym2Bytes(39), FluidStructureBytes(39) As Byte

        Cursor.Current = Cursors.WaitCursor

        'There are two Chempak files - one, cp0.dtr, contains constants-only information on each of the
        'fluids. It is not used in Arrow but still needs to be read in order to keep track of our fluid
        'indexes in sync with Chempak. The second, cp18.dtr, contains the fluid names, formulas and structure
        'data.
        'Get both files.

        CPConstantsFilename = PathObj(9).CurrentPath & "\CP0.DTR".Trim
        CPFluidInfoFilename = PathObj(9).CurrentPath & "\CP18.DTR".Trim


        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("In LoadChempakFluidsFromDisk")
        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("CPFluidInfoFilename = " & CPFluidInfoFilename)

        ' The fixed count sets the array size and the loop bound regardless of the files' actual
        ' length.
        NumChempakFluids = 826

        ReDim ChempakFluid(NumChempakFluids)

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Opening CPFluidInfoFilename = " & CPFluidInfoFilename)

        'Open the Chempak fluid information data file
        FluidIR = FreeFile()
        ' The info file is opened only when it exists; when it does not, the check below shows the
        ' error and clears the count before any read.
        If System.IO.File.Exists(CPFluidInfoFilename) Then FileOpen(FluidIR, CPFluidInfoFilename, OpenMode.Random, OpenAccess.Default, OpenShare.Default, 40)

        If Not System.IO.File.Exists(CPFluidInfoFilename) Then
            ShowMessage("Cannot find Chempak data file " & CPFluidInfoFilename & ". Chempak fluids cannot be loaded.", 0, MsgBoxStyle.Critical)
            NumChempakFluids = 0 'Reset to zero because there are actually no fluids in the array

            Exit Sub
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Opening CPConstantsFilename = " & CPConstantsFilename)

        'and then open the constants file.
        IR = FreeFile()
        ' When opening the constants file throws, the already open info file is closed and the
        ' cursor restored before rethrowing, so neither the handle nor the wait cursor is left
        ' behind.
        Try
            FileOpen(IR, CPConstantsFilename, OpenMode.Random, OpenAccess.Default, OpenShare.Default, 2)
        Catch
            FileClose(FluidIR)
            Cursor.Current = Cursors.Default
            Throw
        End Try

        If Err.Number > 0 Then
            ShowMessage("Cannot find Chempak data file " & CPConstantsFilename & ". Chempak fluids cannot be loaded.", 0, MsgBoxStyle.Critical)
            NumChempakFluids = 0 'Reset to zero because there are actually no fluids in the array
            FileClose(FluidIR)
            Cursor.Current = Cursors.Default

            Exit Sub
        End If

        'Read each of the Chempak fluid databases, using the two file numbers we
        'have obtained before.
        For i As Integer = 1 To NumChempakFluids

            'These are the random file positions for the two fluid data files. They
            'both have five bytes in their string data, with the sixth byte being the
            'valid data flag.
            RandomFilePosition = 5 * (i - 1)
            ' Each fluid takes 6 records in the constants file but 5 in the info file, so the two
            ' positions advance at different rates for the same i.
            ConstantsIR = 6 * (i - 1)


            'This reads in the command valid data flag at the far end of each record. 
            'We only read in data which is flagged as valid - 1 is the flag value for
            'valid data.

            'Everything after Chempak ver. 1.2 has all the fluid constants in the
            'first data file, so the string information is all we need to read from
            'the cp18.dtr file.
            FileGet(IR, ValidDataFlag, ConstantsIR + 5)


            ' Only flagged records are read; other slots keep empty fields, which keeps the array
            ' index equal to the record number.
            If ValidDataFlag = 1 Then

                'Load the information

                FileGet(FluidIR, FormulaBytes, RandomFilePosition + 1) 'Gets fluid formula
                FileGet(FluidIR, NameBytes, RandomFilePosition + 2) 'Gets fluid name
                FileGet(FluidIR, Synonym1Bytes, RandomFilePosition + 3) 'Gets fluid synonym 1
                FileGet(FluidIR, Synonym2Bytes, RandomFilePosition + 4) 'Gets fluid synonym 2
                FileGet(FluidIR, FluidStructureBytes, RandomFilePosition + 5) 'Gets fluid structure


                ' Bytes are decoded as ASCII and trimmed, so trailing spaces in the fixed 40-byte
                ' fields are dropped.
                ChempakFluid(i).Formula = System.Text.Encoding.ASCII.GetString(FormulaBytes).Trim
                ChempakFluid(i).Name = System.Text.Encoding.ASCII.GetString(NameBytes).Trim
                ChempakFluid(i).Synonym1 = System.Text.Encoding.ASCII.GetString(Synonym1Bytes).Trim
                ChempakFluid(i).Synonym2 = System.Text.Encoding.ASCII.GetString(Synonym2Bytes).Trim
                ChempakFluid(i).FluidStructure = System.Text.Encoding.ASCII.GetString(FluidStructureBytes).Trim

                ' The exact name "water" is renamed "steam" after trimming; other spellings are
                ' left as they are.
                If ChempakFluid(i).Name = "water" Then
                    If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Changing name to steam for Arrow")
                    ChempakFluid(i).Name = "steam"
                End If

                ' An empty synonym is stored as "-", so display columns always have text.
                If String.IsNullOrEmpty(ChempakFluid(i).Synonym1) Then ChempakFluid(i).Synonym1 = "-"
                If String.IsNullOrEmpty(ChempakFluid(i).Synonym2) Then ChempakFluid(i).Synonym2 = "-"


            End If
        Next

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Closing files")

        'Close the Chempak fluid information data files.
        FileClose(FluidIR)
        FileClose(IR)

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds list-item keys. Type 0 gives "PXXXXX", type 1 with MixNum 7 gives "MP0007", and type
    ''' 2 gives "MC0007". Each key is 6 characters, and callers append the record number after it.
    ''' Any other type returns Nothing.
    ''' </summary>
    Friend Function MixKey(ByVal AType As Integer, ByVal MixNum As Integer) As String

        Select Case AType
            Case 0
                MixKey = "PX" & New String("X"c, 4)
            Case 1
                MixKey = "MP" & MixNum.ToString("0000")
            Case 2
                MixKey = "MC" & MixNum.ToString("0000")
        End Select

    End Function

    ''' <summary>
    ''' Only the first two characters decide the result; keys shorter than 2 return -1.
    ''' </summary>
    Friend Function SysPropFluidType(ByVal KeyString As String) As Integer

        If KeyString.Length < 2 Then
            Return -1 'Invalid key
        End If

        Select Case KeyString.Substring(0, 2)

            Case "PX"          'Single Real Pure Substance
                SysPropFluidType = 0
            Case "MP"          'Mixture
                SysPropFluidType = 1
            Case "MC"          'Mixture
                SysPropFluidType = 2
        End Select

    End Function

    ''' <summary>
    ''' Parses everything after the 6-character prefix: "PXXXXX123" gives 123. A key of 6 characters
    ''' or fewer, or an empty one, gives 0.
    ''' </summary>
    Friend Function SysPropGetIR(ByVal KeyString As String) As Long
        If String.IsNullOrEmpty(KeyString) OrElse KeyString.Length <= 6 Then
            Return 0
        End If

        Dim keyValue As String = KeyString.Substring(6)

        Return CommonNumbers.CLong(keyValue)
    End Function

    ''' <summary>
    ''' Returns characters 2 to 5 as the mixture number: "MP0007..." gives "0007", which Option
    ''' Strict Off converts to 7.
    ''' </summary>
    Friend Function SysPropGetMixNum(ByVal KeyString As String) As Integer
        If String.IsNullOrEmpty(KeyString) OrElse KeyString.Length < 6 Then
            Return 0
        End If

        Return KeyString.Substring(2, 4)
    End Function


    ''' <summary>
    ''' Returns the display alias for a database fluid name, or the input itself when no project
    ''' fluid or mixture component matches. A pure-fluid match only leaves the loop, and a component
    ''' match returns at once, so a later mixture component can still override a pure-fluid alias
    ''' only if no pure match was found first.
    ''' </summary>
    Friend Function GetFluidAlias(ByRef FullFluidName As String) As String

        Dim PureFluidIndex, MixtureFluidIndex As Integer

        'First set the output string to the parameter string (just in case the string is not found below)
        GetFluidAlias = FullFluidName

        'Check to see if the fluid is an alias for a Chempak fluid which has a slash in the name. If so, return the
        'appropriate alias so it is dislayed in place of the full name. This is only possible for pure fluids (not 
        'used for the components of a mixture of Chempak fluids)
        For PureFluidIndex = 1 To SystemData.NumberOfProjectFluids

            With SystemData.ProjectFluid(PureFluidIndex)
                ' A CPMixtureNumber of 0 marks a pure fluid, which is compared by its own name; a
                ' mixture is checked component by component.
                If .CPMixtureNumber = 0 Then
                    If FullFluidName = .FluidName Then
                        GetFluidAlias = .FluidNameAlias


                        Exit For

                    End If
                Else
                    'This is a mixture of Chempak fluids. Since the items in the fluids list only display the first component
                    'in the list, we have to inspect each of the components of every mixture in the list to see if we find
                    'a match. We search each pure fluid within each mixture.
                    For MixtureFluidIndex = 1 To .CPNumFluidsInMixture
                        If FullFluidName = .CPMixture(MixtureFluidIndex).Fluidname Then
                            GetFluidAlias = .CPMixture(MixtureFluidIndex).FluidNameAlias

                            Exit Function

                        End If

                    Next

                End If

            End With
        Next


    End Function

    ''' <summary>
    ''' Deletes the first project fluid that matches name and type, and, when RemoveIndex is
    ''' nonzero, also that exact index. It copies the last fluid into the vacated slot and shrinks
    ''' the array, so the order of the remaining fluids changes.
    ''' </summary>
    Private Sub RemoveFluidFromProject(ByVal LocalFluidName As String, ByVal LocalFluidtype As Integer, Optional ByVal RemoveIndex As Integer = 0)

        Dim FluidIndex, PipeIndex As Integer


        For FluidIndex = 1 To SystemData.NumberOfProjectFluids
            With SystemData.ProjectFluid(FluidIndex)
                If .FluidName = LocalFluidName And .FluidType = LocalFluidtype And _
                    (RemoveIndex = 0 Or RemoveIndex = FluidIndex) Then

                    'Set the project fluid equal to the last fluid if the fluid being deleted is not the last fluid in the list
                    With SystemData
                        ' Example: with 5 fluids, removing index 2 copies fluid 5 into slot 2,
                        ' clears slot 5, lowers the count to 4 and redimensions the array to 0..4.
                        If FluidIndex < SystemData.NumberOfProjectFluids Then _
                            .ProjectFluid(FluidIndex) = .ProjectFluid(.NumberOfProjectFluids)

                        ' Pipes still holding the old last index are pointed at the slot the moved
                        ' fluid now occupies. This must run before the count is decremented,
                        ' because it compares against the old count.
                        If IsSettlingSlurryMode() = True And RemoveIndex > 0 Then
                            For PipeIndex = 1 To MaxPipeIndex
                                If PipeObj(PipeIndex).FluidIndex = .NumberOfProjectFluids Then
                                    PipeObj(PipeIndex).FluidIndex = FluidIndex
                                End If
                            Next
                        End If

                        ' The loop exits right after the removal because the count and the array
                        ' have changed under it.
                        .ProjectFluid(.NumberOfProjectFluids) = Nothing 'Eliminates the last fluid in the ProjectFluid array
                        .NumberOfProjectFluids = .NumberOfProjectFluids - 1 'Decrements the counter
                        ReDim Preserve .ProjectFluid(.NumberOfProjectFluids) 'Redimensions the array to the appropriate size


                        Exit For

                    End With
                End If
            End With
        Next


    End Sub
    ''' <summary>
    ''' textType 0 gives full labels and 1 gives short ones; variable types 1 and 2 share the same
    ''' short label. Any unlisted combination returns Nothing.
    ''' </summary>
    Friend Function FluidIndVarText(ByVal VarType_Renamed As Integer, Optional ByVal UpperCase As Boolean = True, Optional ByVal textType As Integer = 0) As String

        Select Case textType
            Case 0
                Select Case VarType_Renamed
                    Case 0
                        If UpperCase Then
                            FluidIndVarText = "Temperature"
                        Else
                            FluidIndVarText = "temperature"
                        End If
                    Case 1
                        If UpperCase Then
                            FluidIndVarText = "Solids Concentration (Newtonian)"
                        Else
                            FluidIndVarText = "solids concentration (Newtonian)"
                        End If
                    Case 2
                        If UpperCase Then
                            FluidIndVarText = "Solids Concentration (Bingham Plastic)"
                        Else
                            FluidIndVarText = "solids concentration (Bingham Plastic)"
                        End If

                End Select

            Case 1
                Select Case VarType_Renamed
                    Case 0
                        If UpperCase Then
                            FluidIndVarText = "T"
                        Else
                            FluidIndVarText = "t"
                        End If
                    Case 1
                        If UpperCase Then
                            FluidIndVarText = "Solids"
                        Else
                            FluidIndVarText = "solids"
                        End If
                    Case 2
                        If UpperCase Then
                            FluidIndVarText = "Solids"
                        Else
                            FluidIndVarText = "solids"
                        End If
                End Select
        End Select
    End Function

    Friend Function GetFluidPropertyText(ByRef propIndex As Integer, Optional ByRef ShortForm As Boolean = False) As String

        Dim SHORT_FORM As Boolean = True

        ' Case SHORT_FORM is Case True, so the two branches cover both values of ShortForm;
        ' indexes 0 and 9 both map to density.
        Select Case ShortForm
            Case False
                Select Case propIndex
                    Case 0, 9 : GetFluidPropertyText = "Density"
                    Case 1 : GetFluidPropertyText = "Viscosity"
                    Case 2 : GetFluidPropertyText = "Specific Heat"
                    Case 3 : GetFluidPropertyText = "Thermal Conductivity"
                    Case 4 : GetFluidPropertyText = "Saturation Pressure"
                    Case 5 : GetFluidPropertyText = "Bulk Modulus of Elasticity"
                    Case 6 : GetFluidPropertyText = "Rigidity Coefficient"
                    Case 7 : GetFluidPropertyText = "Yield Stress"
                    Case 8 : GetFluidPropertyText = "Enthalpy"
                End Select
            Case SHORT_FORM
                Select Case propIndex
                    Case 0, 9 : GetFluidPropertyText = "Rho"
                    Case 1 : GetFluidPropertyText = "Mu"
                    Case 2 : GetFluidPropertyText = "Cp"
                    Case 3 : GetFluidPropertyText = "k"
                    Case 4 : GetFluidPropertyText = "Pv"
                    Case 5 : GetFluidPropertyText = "K"
                    Case 6 : GetFluidPropertyText = "Rig. Coef."
                    Case 7 : GetFluidPropertyText = "Yld Stress"
                    Case 8 : GetFluidPropertyText = "h"
                End Select
        End Select
    End Function

    Friend Function GetInternalConvectionModelText(ByRef Index) As String

        ' The index is rounded to an integer first, and any value other than 0 falls back to the
        ' same text as index 1.
        Select Case NearInteger(Index, True)
            Case 0      'Forced-Dittus-Boelter
                Return "Dittus-Boelter"

            Case 1      'Forced-Gnielinski
                Return "Gnielinski"

            Case Else
                Return "Gnielinski"
        End Select

    End Function

    Friend Function GetExternalConvectionModelText(ByRef Index) As String

        ' Unknown indexes fall back to the text for index 0.
        Select Case NearInteger(Index, True)
            Case 0      'Forced-Churchill-Bernstein
                GetExternalConvectionModelText = "Forced (Churchill-Bernstein)"

            Case 1      'Free-Churchill-Chu (Horizontal)
                GetExternalConvectionModelText = "Free-Horizontal (Churchill-Chu)"

            Case 2      'Free-Churchill-Chu (Vertical)
                GetExternalConvectionModelText = "Free-Vertical (Churchill-Chu)"

            Case Else
                GetExternalConvectionModelText = "Forced (Churchill-Bernstein)"
        End Select

    End Function

    ''' <summary>
    ''' Reverse lookup over indexes 0 and 1; text that matches neither returns 1.
    ''' </summary>
    Friend Function GetInternalConvectionModelIndex(ByRef modelText As String) As Integer

        Dim i As Integer
        GetInternalConvectionModelIndex = 1
        For i = 0 To 1
            If GetInternalConvectionModelText(i) = modelText Then
                GetInternalConvectionModelIndex = i
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Unlike the internal lookup, text that matches none of indexes 0 to 2 returns -1.
    ''' </summary>
    Friend Function GetExternalConvectionModelIndex(ByRef modelText As String) As Integer
        Dim i As Integer

        GetExternalConvectionModelIndex = -1
        For i = 0 To 2
            If GetExternalConvectionModelText(i) = modelText Then
                GetExternalConvectionModelIndex = i
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Collects the texts for indexes 0 and 1, sorts them with Sort_String_Array (which takes the
    ''' upper bound), and joins them with "|" into one string, with no separator before the first
    ''' entry.
    ''' </summary>
    Friend Function GetInternalConvectionComboString() As String
        Dim i As Integer

        Dim count As Integer = 0
        For j As Integer = 0 To 1
            count = count + 1
        Next j

        ' count is 2 after the loop above, so the array has slots 0 and 1.
        Dim StringArray(count - 1) As String
        Dim SEPARATOR_CHARACTER As String = "|"
        GetInternalConvectionComboString = ""

        Dim firstTime As Boolean = True
        For i = 0 To count - 1
            StringArray(i) = GetInternalConvectionModelText(i)
        Next

        Sort_String_Array(StringArray, count - 1)

        For i = 0 To count - 1
            If Not firstTime Then GetInternalConvectionComboString = GetInternalConvectionComboString & SEPARATOR_CHARACTER
            GetInternalConvectionComboString = GetInternalConvectionComboString & StringArray(i)
            firstTime = False
        Next
    End Function

    ''' <summary>
    ''' Same steps as the internal version, over the three external model texts.
    ''' </summary>
    Friend Function GetExternalConvectionComboString() As String
        Dim i As Integer

        Dim count As Integer = 0
        For j As Integer = 0 To 2
            count = count + 1
        Next j

        Dim StringArray(count - 1) As String
        Dim SEPARATOR_CHARACTER As String = "|"
        GetExternalConvectionComboString = ""

        Dim firstTime As Boolean = True
        For i = 0 To count - 1
            StringArray(i) = GetExternalConvectionModelText(i)
        Next

        Sort_String_Array(StringArray, count - 1)

        For i = 0 To count - 1
            If Not firstTime Then GetExternalConvectionComboString = GetExternalConvectionComboString & SEPARATOR_CHARACTER
            GetExternalConvectionComboString = GetExternalConvectionComboString & StringArray(i)
            firstTime = False
        Next
    End Function
    ''' <summary>
    ''' Prompts for search text, re-showing the prompt until text is entered or Cancel is pressed,
    ''' then matches it case-insensitively against each item's text. Only when the main text does
    ''' not match are the subitems searched. Every match is offered in a pick list, and choosing one
    ''' selects and scrolls to the item whose key is "PXXXXX" plus the chosen record number.
    ''' </summary>
    Friend Sub SearchChempak(ByRef ListView1 As System.Windows.Forms.ListView)

        If EXE_Mode = True Then On Error Resume Next

        Dim SearchText As String,
            i As Short,
            j, MatchCount As Integer,
            MatchKey As String,
            GeneralListboxForm As General_Listbox_Form

        Dim TextForm As New General_Textbox_Form

        TextForm.Text = "Search for Fluid"

        TextForm.ShowDialog()

        ' The dialog is reopened each time OK is pressed with an empty box; only Cancel or
        ' non-empty text ends the loop.
        Do While TextForm.DialogResult <> System.Windows.Forms.DialogResult.Cancel And String.IsNullOrEmpty(TextForm.TXT_Name.Text)
            If String.IsNullOrEmpty(TextForm.TXT_Name.Text) Then
                ShowMessage("Please enter a search text.", 0, 48)

            End If
            TextForm.ShowDialog()
        Loop

        'Exit if cancel is pressed or nothing is entered
        If TextForm.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            TextForm.Close()

            Exit Sub
        End If

        SearchText = ToUpperAFT(TextForm.TXT_Name.Text)

        TextForm.Close()

        MatchCount = 0

        GeneralListboxForm = New General_Listbox_Form

        'Loop though the fluids in the list and collect every match.
        With ListView1
            For i = 0 To .Items.Count - 1
                'Seek in main name
                If ToUpperAFT(.Items.Item(i).Text).IndexOf(SearchText) >= 0 Then
                    ' A main-name match adds one entry, and its subitems are not searched.
                    MatchCount = MatchCount + 1

                    GeneralListboxForm.AFTListAdd(.Items.Item(i).Text, SysPropGetIR(.Items.Item(i).Tag))


                Else
                    'Seek in subitems
                    For j = 1 To .Columns.Count - 1
                        ' Each matching subitem adds its own entry, shown as "subitem (name)", so
                        ' one item can appear several times in the pick list.
                        If ToUpperAFT(.Items.Item(i).SubItems(j).Text).IndexOf(ToUpperAFT(SearchText)) >= 0 Then
                            MatchCount = MatchCount + 1

                            GeneralListboxForm.AFTListAdd( _
                                .Items.Item(i).SubItems(j).Text & " (" & .Items.Item(i).Text & ")", _
                                                 SysPropGetIR(.Items.Item(i).Tag))

                        End If
                    Next
                End If
            Next
        End With

        If MatchCount > 0 Then
            With GeneralListboxForm
                .ShowDialog()

                If GeneralListboxForm.DialogResult = System.Windows.Forms.DialogResult.OK Then

                    ' Rebuilds the pure-fluid key from the chosen record number; this finds the
                    ' item only when the list items were added with keys of that form.
                    MatchKey = MixKey(0, 0) & ToSTR(GeneralListboxForm.SelectedValue)

                    ListView1.Items.Item(MatchKey).Selected = True

                    ListView1.Items.Item(MatchKey).EnsureVisible()
                End If
            End With
            GeneralListboxForm.Close()

        Else
            ShowMessage("Could not find any matches to """ & SearchText & """.", 0, 48)
        End If

    End Sub
    ''' <summary>
    ''' Returns Nothing for any value without a Case below.
    ''' </summary>
    Friend Function GetStateModelText(ByRef ParamIndex As StateModelEnum) As String


        Select Case ParamIndex
            Case StateModelEnum.StateModelZConstant
                GetStateModelText = "Constant Z"

            Case StateModelEnum.StateModelIdealGas
                GetStateModelText = "Ideal Gas"

            Case StateModelEnum.StateModelTable
                GetStateModelText = "Table"

            Case StateModelEnum.StateModelRedlichKwong
                GetStateModelText = "Redlich-Kwong"

            Case StateModelEnum.StateModelThreeParameter
                GetStateModelText = "Three-parameter"

            Case StateModelEnum.StateModelSteamTables
                GetStateModelText = "Steam Tables"

            Case StateModelEnum.StateModelChempak
                GetStateModelText = "Zentrix Chempak"

            Case StateModelEnum.StateModelRefProp
                GetStateModelText = "NIST REFPROP"

            Case StateModelEnum.StateModelSoaveRedlichKwong
                GetStateModelText = "Soave-Redlich-Kwong"

            Case StateModelEnum.StateModelPengRobinson
                GetStateModelText = "Peng-Robinson"

        End Select

    End Function

    Friend Sub SetFluidSolidInfoOnReadin()
    End Sub

    ''' <summary>
    ''' Picks default state and enthalpy models from what is defined on ProjectFluid(1), so that
    ''' slot must exist before this is called.
    ''' </summary>
    Friend Sub ResetStateAndEnthalpyModels()

        With SystemData.ProjectFluid(1)
            'Set StateModel to a generic value.
            If UnitsExist(.PcUnits) And UnitsExist(.TcUnits) Then
                ' Having both critical pressure and temperature units is enough for Redlich-Kwong;
                ' otherwise the ideal gas model is used.
                SystemData.StateModel = StateModelEnum.StateModelRedlichKwong
            Else
                SystemData.StateModel = StateModelEnum.StateModelIdealGas
            End If

            ' The generalized enthalpy model also needs a nonzero acentric factor. Failing that, a
            ' positive first table pressure point selects the table model, and otherwise the
            ' reference model is used.
            If UnitsExist(.PcUnits) And UnitsExist(.TcUnits) And .AcentricFactor <> 0 Then
                SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelGeneralized
            ElseIf .EnthalpyTablePressurePoint(1) > 0 Then
                SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelTable
            Else
                SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelReference
            End If
        End With
    End Sub

End Module
