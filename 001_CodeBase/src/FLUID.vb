' Provides the fluid helpers: display text for fluid, state, enthalpy and convection model
' numbers, steam property lookups through ASMEMod97.CalcASME97Props in fixed English units, a
' check and load of the installed Chempak data files, and upkeep of the project fluid list in
' SystemData. Chempak list items carry a key in their Tag that MixKey builds and that
' SysPropFluidType, SysPropGetMixNum and SysPropGetIR read back. SearchChempak and
' IsFluidInChempakList depend on that key layout. Project fluids occupy SystemData.ProjectFluid
' from slot 1 to NumberOfProjectFluids, and the lookup, alias and removal routines scan that
' range. ChempakFluid and NumChempakFluids are filled by LoadChempakFluidsFromDisk.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Interaction

Module FLUID

    ' How a fluid property is given against temperature, as GlobalMod.curvefittypeEnums; the user's
    ' General Equation, which the program no longer supports, is none of its fit types.
    Public Enum curveFitTypeEnum
        curvefitUser = curvefittypeEnums.curvefittypeLast
        curvefitPolynomial = curvefittypeEnums.curvefittypePolynomial
        curvefitDataset = curvefittypeEnums.curvefittypeXYInterpolation
        curvefitViscosityFunction = curvefittypeEnums.curvefittypeViscosityFunc
        curvefitVaporPressureFunction = curvefittypeEnums.curvefittypeVaporPressFunc
    End Enum

    ' Fluid properties by number (GetFluidPropertyText).
    Private Const FLUIDOBJ_DENSITY As Integer = 0
    Private Const FLUIDOBJ_VISCOSITY As Integer = 1
    Private Const FLUIDOBJ_SPECIFIC_HEAT As Integer = 2
    Private Const FLUIDOBJ_THERMAL_CONDUCTIVITY As Integer = 3
    Private Const FLUIDOBJ_VAPOR_PRESSURE As Integer = 4
    Private Const FLUIDOBJ_BULK_MODULUS As Integer = 5
    Private Const FLUIDOBJ_HYSTERETIC_DAMPING As Integer = 6
    Private Const FLUIDOBJ_YIELD_STRESS As Integer = 7
    Private Const FLUIDOBJ_ENTHALPY As Integer = 8
    Private Const FLUIDOBJ_TEMP_SHIFT_MODULUS As Integer = 9

    ' Internal convection models, numbered from 0 with Gnielinski the highest.
    Private Const INTERNAL_CONVECTION_MODEL_DB As Integer = 0
    Private Const INTERNAL_CONVECTION_MODEL_GNIELINSKI As Integer = 1

#Region "Variable Declarations"

    ''' <summary>
    ''' Full paths of the two Chempak data files. LoadChempakFluidsFromDisk builds them from
    ''' PathObj(9).CurrentPath before it opens either file.
    ''' </summary>
    Private CPConstantsFilename As String
    Private CPFluidInfoFilename As String
    ''' <summary>
    ''' Count of fluid slots in ChempakFluid, taken from the size of the CP0 file. It is set to 0
    ''' when either data file cannot be found.
    ''' </summary>
    Public NumChempakFluids As Integer

    ''' <summary>
    ''' Key types that MixKey encodes. SysPropFluidType decodes the same numbers from the key
    ''' prefix: 0 for "PX", 1 for "MP", 2 for "MC".
    ''' </summary>
    Public Const CPFLUID_PURE As Integer = 0
    Public Const CPFLUID_MIX_PARENT As Integer = 1
    Public Const CPFLUID_MIX_CHILD As Integer = 2

#End Region
#Region "General Routines"

    Public Function SolidsExistInModel() As Boolean
        SolidsExistInModel = False
    End Function

    ''' <summary>
    ''' Returns Nothing for an enum value that has no Case here.
    ''' </summary>
    Public Function GetEnthalpyModelText(ByVal ParamIndex As EnthalpyModelEnum) As String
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
                GetEnthalpyModelText = "RENVEVIA Chempak"
        End Select
    End Function

    ''' <summary>
    ''' Counts the list items whose Tag key carries the IR number FluidIR. When more than one item
    ''' matches, FluidAlias receives the trimmed text of the last match. When none match, a message
    ''' is shown and the result is False.
    ''' </summary>
    Function IsFluidInChempakList(ByRef ListView1 As System.Windows.Forms.ListView, ByRef FluidIR As Integer, Optional ByRef FluidAlias As String = "") As Boolean

        If EXE_Mode Then On Error Resume Next 'This one's OK

        Dim Foundit As Integer
        Dim FoundNum As Integer
        Foundit = 0
        With New SearchResultsForm
            .LST_Results.BindStart()
            .LST_Results.BindEnd()
            With ListView1
                For FoundNum = 0 To .Items.Count - 1
                    ' SysPropGetIR reads the digits after the 6-character key prefix, so only the
                    ' IR part of each Tag is compared.
                    If SysPropGetIR(.Items(FoundNum).Tag) = FluidIR Then
                        FluidAlias = Trim(.Items(FoundNum).Text)
                        Foundit = Foundit + 1
                    End If
                Next FoundNum
            End With

            If Foundit > 0 Then
                IsFluidInChempakList = True
            Else
                MsgBox("Unable to import the selected Chempak mixture file. One or more of the Chempak mixture components is unavailable in RENVEVIA Arrow.")
                IsFluidInChempakList = False
            End If
        End With
    End Function

#End Region
#Region "Model Functions"

    Public Sub SetSolidInformationInPipes()

    End Sub
    Public Enum allowphaseEnum
        allowphaseAny
        allowphaseLiquidOnly
        allowphaseVaporOnly
    End Enum

    Public Enum phaseEnum
        phaseSupercritical = -3
        phaseSuperheated = -2
        phaseSubcooled = -1
        phaseSaturatedLiquid = 0
        phaseSaturatedVapor = 1
        phaseSaturated = 2
    End Enum

    ''' <summary>
    ''' Requests one property FindPropType from two known properties. The known values must be in
    ''' the English units that GetAppUnitsForStmCalc gives for their types. When the solver reports
    ''' a nonzero phase, SolveMod.SolverError is set and the function returns 0, the Double default,
    ''' because no value is assigned.
    ''' </summary>
    Public Function SteamCalcProp(ByRef KnownPropType1 As stmcalcPropEnum, ByRef KnownPropType2 As stmcalcPropEnum, ByRef FindPropType As stmcalcPropEnum, ByRef KnownProp1 As Double, ByRef KnownProp2 As Double, Optional ByRef ForceToPhase As Integer = -1, _
                Optional ByRef IncludeSolids As Boolean = True, Optional ByRef FluidIndex As Object = 1) As Double
        Dim phase As Integer
        Dim modestmp(1) As Integer
        Dim results(1) As Double
        Dim allowphase As allowphaseEnum
        Dim UnitsOut2 As String
        Dim UnitsOut1 As String

        ' The unit strings tell the ASME 97 routine how to read KnownProp1 and KnownProp2, for
        ' example "psia" for pressure and "deg. R" for temperature.
        UnitsOut1 = GetAppUnitsForStmCalc(KnownPropType1)
        UnitsOut2 = GetAppUnitsForStmCalc(KnownPropType2)

        ' The requested property goes in slot 1 of the mode array, and its value comes back in
        ' slot 1 of results.
        modestmp(1) = CommonNumbers.CInteger(CStr(FindPropType), False)
        ' ForceToPhase of -1 defers to COMPDATA.SystemData.ChempakPhase, where 0 means liquid only
        ' and any other value means vapor only. An explicit 0 forces liquid, an explicit 1 forces
        ' vapor, and any other value allows any phase.
        If ForceToPhase = -1 Then
            If COMPDATA.SystemData.ChempakPhase = 0 Then
                allowphase = allowphaseEnum.allowphaseLiquidOnly
            Else
                allowphase = allowphaseEnum.allowphaseVaporOnly
            End If
        ElseIf ForceToPhase = 0 Then
            allowphase = allowphaseEnum.allowphaseLiquidOnly
        ElseIf ForceToPhase = 1 Then
            allowphase = allowphaseEnum.allowphaseVaporOnly
        Else
            allowphase = allowphaseEnum.allowphaseAny
        End If


        ASMEMod97.CalcASME97Props _
            (CommonNumbers.CInteger(CStr(KnownPropType1), False), KnownProp1, UnitsOut1, CommonNumbers.CInteger(CStr(KnownPropType2), False), _
            KnownProp2, UnitsOut2, 1, modestmp, results, allowphase, phase)
        ' Only a returned phase of 0 counts as success. Every other value leaves results(1) unused
        ' and flags a steam calculation error for the solver.
        If phase <> 0 Then
            SolveMod.SolverError = SolveMod.SolverErrorEnum.STMCALC_ERROR
        Else
            SteamCalcProp = results(1)
        End If

    End Function

    ''' <summary>
    ''' Maps a property type to the fixed unit string used in steam calculations. Types with no
    ''' Case, such as specific volume, entropy, internal energy, quality, phase and bulk modulus,
    ''' return Nothing.
    ''' </summary>
    Public Function GetAppUnitsForStmCalc(ByRef UnitType As stmcalcPropEnum) As String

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
    ''' Compares the installed Chempak version string with ChempakVersionRequired. The major number
    ''' must be equal and the installed minor number must be at least the required one. Example:
    ''' installed "3.1" with required "3.0" passes, while "2.9" with required "3.0" fails on the
    ''' major number.
    ''' </summary>
    Public Function CheckChempakVersion(ByRef CPVerFilePath As String) As Boolean

        Dim ctrlcpver As String
        Dim ctrlcpvermajor As Integer
        Dim ctrlcpverminor As Integer
        Dim msg As String
        Dim appcpvermajor As Integer
        Dim appcpverminor As Integer
        Dim cpvercheck As Boolean

        ' GetCPVersionFromFile returns "0" when the file cannot be read, and the message branch
        ' below relies on that value.
        ctrlcpver = GetCPVersionFromFile(CPVerFilePath)

        ' Only single characters are read: the major number from position 1 and the minor number
        ' from position 3. So "3.12" yields major 3 and minor 1, and a string shorter than 3
        ' characters gets minor 0.
        If Len(ctrlcpver) >= 1 Then ctrlcpvermajor = CommonNumbers.CInteger(Left(ctrlcpver, 1), False)
        If Len(ctrlcpver) >= 3 Then
            ctrlcpverminor = CommonNumbers.CInteger(Mid(ctrlcpver, 3, 1), False)
        Else
            ctrlcpverminor = 0
        End If

        If Len(ChempakVersionRequired) >= 1 Then appcpvermajor = CommonNumbers.CInteger(Left(ChempakVersionRequired, 1), False)
        If Len(ChempakVersionRequired) >= 3 Then
            appcpverminor = CommonNumbers.CInteger(Mid(ChempakVersionRequired, 3, 1), False)
        Else
            appcpverminor = 0
        End If

        If ctrlcpvermajor <> appcpvermajor Then
            cpvercheck = False
        ElseIf ctrlcpverminor < appcpverminor Then
            cpvercheck = False
        Else
            cpvercheck = True
        End If

        ' A missing or unreadable version file gets a message about the data path. Any other
        ' mismatch gets a message that shows both versions.
        If cpvercheck = False Then
            If ctrlcpver = "0" Or Len(ctrlcpver) = 0 Then
                msg = "Cannot find the Chempak data files. Please check the path listed for 'ChempakDataPath' in the 'control.renvevia' file and restart " & AFTAppName & "."
            Else
                msg = AFTAppName & " cannot work with the version of Chempak currently installed."
                msg = msg & vbNewLine & vbNewLine & "Required version: " & ChempakVersionRequired
                msg = msg & vbNewLine & "Installed version: " & ctrlcpver

                ' The full strings are compared as numbers to decide which side is older. Example:
                ' installed "4.0" against required "3.2" asks for an application update, while
                ' installed "3.0" against "3.2" asks for a Chempak update.
                If CommonNumbers.CSingle(ctrlcpver, False, False) > CommonNumbers.CSingle(ChempakVersionRequired, False, False) Then
                    msg = msg & vbNewLine & vbNewLine & "Please install an updated version of " & AFTAppName & "."
                Else
                    msg = msg & vbNewLine & vbNewLine & "Please install an updated version of Chempak."
                End If
            End If

            MsgBoxWithHelp(msg, MsgBoxStyle.Exclamation, 608)
        End If

        CheckChempakVersion = cpvercheck

    End Function

    ''' <summary>
    ''' Returns the first line of the file, or "0" if opening or reading throws.
    ''' </summary>
    Function GetCPVersionFromFile(ByRef CPVerFilePath As String) As String


        Dim filenum As Integer
        Dim temp As String
        Try

            filenum = FreeFile()
            FileOpen(filenum, CPVerFilePath, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            temp = LineInput(filenum)
            FileClose(filenum)
            GetCPVersionFromFile = temp

        Catch ex As Exception

            ' FreeFile returns a number of at least 1, so once FreeFile has run, the handler tries
            ' to close that number even if the open itself failed.
            If filenum > 0 Then
                FileClose(filenum)
            End If
            GetCPVersionFromFile = "0"

        End Try

    End Function

    ''' <summary>
    ''' True only when the database source is 2 and at least one project fluid, in slots 1 to
    ''' NumberOfProjectFluids, has mixture components.
    ''' </summary>
    Function ChempakMixturesExist() As Boolean

        Dim FluidNum As Integer
        Dim LocalFluid As CFluid

        ChempakMixturesExist = False
        If SystemData.DatabaseSource <> 2 Then Exit Function
        For FluidNum = 1 To SystemData.NumberOfProjectFluids
            LocalFluid = SystemData.ProjectFluid(FluidNum)
            If LocalFluid.CPNumFluidsInMixture > 0 Then
                ChempakMixturesExist = True
                Exit Function
            End If
            LocalFluid = Nothing
        Next FluidNum

    End Function
#End Region
#Region "Project Fluid Management"

    ''' <summary>
    ''' Returns the index of the project fluid whose name and type both match, or 0 when none does.
    ''' The first match in slot order wins, unless the pipe-first check below returns the pipe's own
    ''' fluid first.
    ''' </summary>
    Public Function FindProjectFluidIndex(ByRef LocalUDT As SystemProperties, ByRef FluidName As String, ByRef FluidType As Integer, Optional ByRef PipeIndex As Integer = 0) As Integer

        If EXE_Mode Then On Error Resume Next 'This one's OK

        Dim i As Integer
        Dim pindx As Integer
        Dim PossibleIndex As Integer

        PossibleIndex = 0
        ' In settling slurry mode with variable properties, the same name and type can sit in more
        ' than one slot. The fluid already assigned to the pipe is checked first so that the pipe
        ' keeps its own entry.
        If IsSettlingSlurryMode() And LocalUDT.VariableProperties = 1 Then
            If PipeIndex > 0 Then
                i = PipeObj(PipeIndex).FluidIndex
                With LocalUDT.ProjectFluid(i)
                    If FluidName = .FluidName And FluidType = .FluidType Then
                        FindProjectFluidIndex = i
                        Exit Function
                    End If
                End With
            End If
        End If

        ' The same pipe-first check applies when the pipe uses the exponential viscosity model.
        ' This program has no exponential viscosity model (ViscosityModel takes 0 to 4), so the
        ' model number -1 stands for it and the check never applies.
        If PipeIndex > 0 Then
            If LocalUDT.VariableProperties = 1 Then
                If PipeObj(PipeIndex).ViscosityData.ViscosityModel = -1 Then
                    i = PipeObj(PipeIndex).FluidIndex
                    With LocalUDT.ProjectFluid(i)
                        If FluidName = .FluidName And FluidType = .FluidType Then
                            FindProjectFluidIndex = i
                            Exit Function
                        End If
                    End With
                End If
            End If
        End If

        ' General case: a linear scan over slots 1 to NumberOfProjectFluids. Slot 0 is never
        ' looked at.
        For pindx = 1 To LocalUDT.NumberOfProjectFluids
            If FluidName = LocalUDT.ProjectFluid(pindx).FluidName And FluidType = LocalUDT.ProjectFluid(pindx).FluidType Then
                FindProjectFluidIndex = pindx
                Exit Function
            End If
        Next pindx

    End Function

    ''' <summary>
    ''' True only when project fluid 1 has a name, the ambient and STP pressure and STP temperature
    ''' units exist, and gravity is not negative.
    ''' </summary>
    Public Function IsFluidAllDefined() As Boolean

        Dim allfdefined As Boolean

        allfdefined = True
        IsFluidAllDefined = False

        ' Slot 0 is unused, so a Length of 1 or less means there is no project fluid at all.
        If SystemData.ProjectFluid.Length > 1 Then
            If EmptyString(SystemData.ProjectFluid(1).FluidName) Then allfdefined = False
        Else
            allfdefined = False 'Added 2015-08-18 for Bug 838
        End If

        If UnitsExist(SystemData.AmbientPressureUnits) = False Then allfdefined = False
        If SystemData.Gravity < 0 Then allfdefined = False
        If UnitsExist(SystemData.STPPressureUnits) = False Then allfdefined = False
        If UnitsExist(SystemData.STPTemperatureUnits) = False Then allfdefined = False

        IsFluidAllDefined = allfdefined

    End Function

    ' Fluid types of CFluid.FluidType: a Chempak fluid of more than one part is a mixture (3).
    Public Enum FluidEnum
        FluidMixture = 3
    End Enum

    ''' <summary>
    ''' The comparison is positional. The same components listed in a different order count as
    ''' different, and fractions must be exactly equal as stored.
    ''' </summary>
    Function IsMixtureDifferent(ByRef Fluid1 As CFluid, ByRef Fluid2 As CFluid) As Boolean
        '********************************************************************************
        'Purpose: This function checks if two Chempak mixtures have different components
        '         or component amounts. Does NOT check fluid name or type.
        '********************************************************************************

        If EXE_Mode Then On Error Resume Next 'This one's OK

        Dim MixNum As Integer

        IsMixtureDifferent = False

        ' A fluid that is not a mixture is always reported as different, even when both fluids are
        ' not mixtures.
        If Fluid1.FluidType <> FluidEnum.FluidMixture Or Fluid2.FluidType <> FluidEnum.FluidMixture Then
            IsMixtureDifferent = True
            Exit Function
        End If

        If Fluid1.CPNumFluidsInMixture <> Fluid2.CPNumFluidsInMixture Then
            IsMixtureDifferent = True
            Exit Function
        End If

        ' This loop runs only after the counts have matched, so both CPMixture arrays cover
        ' indices 0 to count-1.
        For MixNum = 0 To Fluid1.CPNumFluidsInMixture - 1
            If Fluid1.CPMixture(MixNum).Fluidname <> Fluid2.CPMixture(MixNum).Fluidname Then
                IsMixtureDifferent = True
                Exit For
            End If
            If Fluid1.CPMixture(MixNum).MixtureFraction <> Fluid2.CPMixture(MixNum).MixtureFraction Then
                IsMixtureDifferent = True
                Exit For
            End If
        Next MixNum

    End Function

    Public Sub RemoveUnusedProjectFluids()

    End Sub

    Public Function IsFluidUsedInOtherPipes(ByRef FluidName As String, ByRef FluidType As Integer, Optional ByRef PipeNumber As Integer = 0) As Boolean

    End Function

    ''' <summary>
    ''' One Chempak fluid as read from the CP18 file. Each field comes from one fixed 40-byte
    ''' record, decoded as ASCII and trimmed.
    ''' </summary>
    Public Structure ChempakDiskFluidInfo
        Dim Name As String
        Dim Formula As String
        Dim Synonym1 As String
        Dim Synonym2 As String
        Dim FluidStructure As String
    End Structure

    ''' <summary>
    ''' Filled from index 1 to NumChempakFluids. Slot 0, and the slots of fluids not flagged as
    ''' enabled, keep Nothing in every field.
    ''' </summary>
    Public ChempakFluid() As ChempakDiskFluidInfo

    ''' <summary>
    ''' Reads a per-fluid enabled flag from CP0 and the five text records of each enabled fluid from
    ''' CP18. The wait cursor is reset to default on the paths that close the files or rethrow.
    ''' </summary>
    Public Sub LoadChempakFluidsFromDisk()
        '********************************************************************************
        'Purpose: This subroutine loads the Chempak fluid names and info from the
        '         Chempak data files into ChempakFluid.
        '********************************************************************************

        Dim chempakfiledataFileN As Integer
        Dim chempakLoadMessage As String
        Dim chempakconstantsFileN As Integer
        Dim chempakfiledataEnabled As Short
        Dim chempakname As Byte()
        Dim chempaksynonym1 As Byte()
        Dim chempaksynonym2 As Byte()
        Dim chempakformula As Byte()
        Dim chempakstructure As Byte()
        Dim chempakconstantsRND_REC As Long
        Dim chempakfiledataRND_REC As Long
        Dim FluidNum As Integer

        ' Five 40-byte buffers (indices 0 to 39), matching the record length of 40 used when CP18
        ' is opened, so that each FileGet fills one whole record.
        ReDim chempakname(39)
        ReDim chempaksynonym1(39)
        ReDim chempaksynonym2(39)
        ReDim chempakformula(39)
        ReDim chempakstructure(39)


        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' CP0 holds the 2-byte per-fluid records, and CP18 holds the 40-byte text records.
        CPConstantsFilename = Trim(PathObj(9).CurrentPath & "\CP0.DTR")
        CPFluidInfoFilename = Trim(PathObj(9).CurrentPath & "\CP18.DTR")

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("In LoadChempakFluidsFromDisk", 0, "", 1, 0, False)

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("CPFluidInfoFilename = " & CPFluidInfoFilename, 0, "", 1, 0, False)

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Opening CPFluidInfoFilename = " & CPFluidInfoFilename, 0, "", 1, 0, False)
        chempakfiledataFileN = FreeFile()
        ' CP18 is opened only if it exists. The branch below then reports a missing file without
        ' having to close anything.
        If System.IO.File.Exists(CPFluidInfoFilename) Then FileOpen(chempakfiledataFileN, CPFluidInfoFilename, OpenMode.Random, , , 40)

        If Not System.IO.File.Exists(CPFluidInfoFilename) Then

            chempakLoadMessage = "Cannot find Chempak data file " & CPFluidInfoFilename & ". Chempak fluids cannot be loaded."
            MsgBox(chempakLoadMessage, MsgBoxStyle.Exclamation, AFTAppName)
            ' A count of 0 marks that no fluids were loaded.
            NumChempakFluids = 0

        Else

            If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Opening CPConstantsFilename = " & CPConstantsFilename, 0, "", 1, 0, False)
            chempakconstantsFileN = FreeFile()
            ' If CP0 cannot be opened, the already opened CP18 is closed and the cursor restored
            ' before the exception is rethrown to the caller.
            Try
                FileOpen(chempakconstantsFileN, CPConstantsFilename, OpenMode.Random, , , 2)
            Catch ex As Exception
                FileClose(chempakfiledataFileN)
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Throw
            End Try
            ' The fluid count is that of the data: six 2-byte records a fluid in CP0. ReDim gives
            ' indices 0 to the count, and slot 0 is never filled.
            NumChempakFluids = CInt(LOF(chempakconstantsFileN) \ 12)
            ' Example: a CP0 file of 1200 bytes gives 100 fluids and an array indexed 0 to 100.
            ReDim ChempakFluid(NumChempakFluids)

            If Err.Number > 0 Then

                chempakLoadMessage = "Cannot find Chempak data file " & CPConstantsFilename & ". Chempak fluids cannot be loaded."
                MsgBox(chempakLoadMessage, MsgBoxStyle.Exclamation, AFTAppName)
                NumChempakFluids = 0

            Else

                For FluidNum = 1 To NumChempakFluids
                    ' Random records are numbered from 1. Fluid n uses CP0 records 6*(n-1)+1 to
                    ' 6*(n-1)+6, with the flag read from record 6*(n-1)+5. It uses CP18 records
                    ' 5*(n-1)+1 to 5*(n-1)+5. Example: fluid 3 reads its flag from CP0 record 17
                    ' and its texts from CP18 records 11 to 15.
                    chempakconstantsRND_REC = 5 * (FluidNum - 1)
                    chempakfiledataRND_REC = 6 * (FluidNum - 1)
                    FileGet(chempakconstantsFileN, chempakfiledataEnabled, chempakfiledataRND_REC + 5)
                    If chempakfiledataEnabled = 1 Then
                        ' The CP18 record order per fluid is formula, name, synonym 1, synonym 2,
                        ' structure.
                        FileGet(chempakfiledataFileN, chempakformula, chempakconstantsRND_REC + 1)
                        FileGet(chempakfiledataFileN, chempakname, chempakconstantsRND_REC + 2)
                        FileGet(chempakfiledataFileN, chempaksynonym1, chempakconstantsRND_REC + 3)
                        FileGet(chempakfiledataFileN, chempaksynonym2, chempakconstantsRND_REC + 4)
                        FileGet(chempakfiledataFileN, chempakstructure, chempakconstantsRND_REC + 5)

                        ChempakFluid(FluidNum).Formula = Trim(System.Text.Encoding.ASCII.GetString(chempakformula))
                        ChempakFluid(FluidNum).Name = Trim(System.Text.Encoding.ASCII.GetString(chempakname))
                        ChempakFluid(FluidNum).Synonym1 = Trim(System.Text.Encoding.ASCII.GetString(chempaksynonym1))
                        ChempakFluid(FluidNum).Synonym2 = Trim(System.Text.Encoding.ASCII.GetString(chempaksynonym2))
                        ChempakFluid(FluidNum).FluidStructure = Trim(System.Text.Encoding.ASCII.GetString(chempakstructure))

                        ' The exact lower-case name "water" is shown as "steam". Any later search
                        ' or comparison by name sees "steam".
                        If ChempakFluid(FluidNum).Name = "water" Then
                            If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Changing name to steam for Arrow", 0, "", 1, 0, False)
                            ChempakFluid(FluidNum).Name = "steam"
                        End If

                        ' Empty synonyms become "-" so that list columns never show a blank cell.
                        If Len(ChempakFluid(FluidNum).Synonym1) = 0 Then ChempakFluid(FluidNum).Synonym1 = "-"
                        If Len(ChempakFluid(FluidNum).Synonym2) = 0 Then ChempakFluid(FluidNum).Synonym2 = "-"
                    End If
                Next FluidNum

                If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Closing files", 0, "", 1, 0, False)
                FileClose(chempakfiledataFileN)
                FileClose(chempakconstantsFileN)
                Cursor.Current = System.Windows.Forms.Cursors.Default

            End If
        End If

    End Sub

#End Region
#Region "Fluid Names"

    ''' <summary>
    ''' Builds the 6-character key prefix. Pure fluids get "PXXXXX", and mixtures get "MP" or "MC"
    ''' followed by the mixture number padded to four digits. Example: MixKey(CPFLUID_MIX_PARENT,
    ''' 12) gives "MP0012". Callers append the IR number after these 6 characters. An unknown AType
    ''' returns Nothing.
    ''' </summary>
    Public Function MixKey(ByVal AType As Integer, ByVal MixNum As Integer) As String

        Select Case AType
            Case CPFLUID_PURE
                MixKey = "P" & New String("X"c, 5)
            Case CPFLUID_MIX_PARENT
                MixKey = "MP" & MixNum.ToString("0000")
            Case CPFLUID_MIX_CHILD
                MixKey = "MC" & MixNum.ToString("0000")
        End Select

    End Function

    ''' <summary>
    ''' Reads the type from the first two characters only. Any other prefix returns 0, the same
    ''' value as a pure fluid.
    ''' </summary>
    Function SysPropFluidType(ByVal KeyString As String) As Integer

        Select Case Left(KeyString, 2)
            Case "PX"
                SysPropFluidType = 0
            Case "MP"
                SysPropFluidType = 1
            Case "MC"
                SysPropFluidType = 2
        End Select

    End Function

    ''' <summary>
    ''' Takes everything after the 6-character prefix as the IR number. Example: "PXXXXX145" gives
    ''' 145. A key of 6 characters or fewer gives 0.
    ''' </summary>
    Function SysPropGetIR(ByVal KeyString As String) As Short

        If Len(KeyString) > 6 Then
            SysPropGetIR = CInt(Right(KeyString, Len(KeyString) - 6))
        Else
            SysPropGetIR = 0
        End If

    End Function

    ''' <summary>
    ''' Takes characters 3 to 6 as the mixture number. Example: "MC0012145" gives 12. A key shorter
    ''' than 6 characters gives 0.
    ''' </summary>
    Function SysPropGetMixNum(ByVal KeyString As String) As Integer

        If Len(KeyString) >= 6 Then
            SysPropGetMixNum = CInt(Mid(KeyString, 3, 4))
        Else
            SysPropGetMixNum = 0
        End If

    End Function

    ''' <summary>
    ''' Returns the alias stored for a full fluid name, or the name itself when no project fluid or
    ''' mixture component matches. Pure fluids, with CPMixtureNumber 0, match on FluidName, and
    ''' mixtures match on their component names. The first hit in slot order wins.
    ''' </summary>
    Function GetFluidAlias(ByRef FullFluidName As String) As String

        Dim PFNum As Integer
        Dim CPMNum As Integer
        Dim LocalFluid As CFluid

        GetFluidAlias = FullFluidName
        For PFNum = 1 To SystemData.NumberOfProjectFluids
            LocalFluid = SystemData.ProjectFluid(PFNum)
            If LocalFluid.CPMixtureNumber = 0 Then
                If FullFluidName = LocalFluid.FluidName Then
                    GetFluidAlias = LocalFluid.FluidNameAlias
                    Exit Function
                End If
            Else
                For CPMNum = 0 To LocalFluid.CPNumFluidsInMixture - 1
                    If FullFluidName = LocalFluid.CPMixture(CPMNum).Fluidname Then
                        GetFluidAlias = LocalFluid.CPMixture(CPMNum).FluidNameAlias
                        Exit Function
                    End If
                Next CPMNum
            End If
            LocalFluid = Nothing
        Next PFNum

    End Function
#End Region
#Region "FLUIDFRM Routines"

    ''' <summary>
    ''' Removes the first project fluid whose name and type match. When RemoveIndex is not 0, only a
    ''' fluid in that slot can be removed. The removal swaps in the last entry, so the order of the
    ''' remaining fluids is not kept.
    ''' </summary>
    Private Sub RemoveFluidFromProject(ByRef LocalFluidName As String, ByRef LocalFluidtype As Integer, Optional ByRef RemoveIndex As Integer = 0)
        '********************************************************************************
        'Purpose: This subroutine removes the project fluid
        '********************************************************************************

        Dim PFNum As Integer
        Dim PPNum As Integer
        Dim LocalFluid As CFluid

        For PFNum = 1 To SystemData.NumberOfProjectFluids
            LocalFluid = SystemData.ProjectFluid(PFNum)
            If LocalFluid.FluidName = LocalFluidName And LocalFluid.FluidType = LocalFluidtype And (RemoveIndex = 0 Or RemoveIndex = PFNum) Then
                ' The last fluid moves into the freed slot. Example: with 4 fluids, removing slot
                ' 2 copies slot 4 into slot 2, and the count drops to 3.
                If PFNum < SystemData.NumberOfProjectFluids Then SystemData.ProjectFluid(PFNum) = SystemData.ProjectFluid(SystemData.NumberOfProjectFluids)
                ' Pipes refer to project fluids by index. In settling slurry mode with an explicit
                ' index, pipes that pointed at the moved last slot are repointed to its new slot.
                If IsSettlingSlurryMode() And RemoveIndex > 0 Then
                    For PPNum = 1 To MaxPipeIndex
                        If PipeObj(PPNum).FluidIndex = SystemData.NumberOfProjectFluids Then
                            PipeObj(PPNum).FluidIndex = PFNum
                        End If
                    Next PPNum
                End If
                ' The last slot is cleared before the array shrinks, so the moved fluid is
                ' referenced only from its new slot.
                SystemData.ProjectFluid(SystemData.NumberOfProjectFluids) = Nothing 'Added 2014-01-03 for Bug 598
                SystemData.NumberOfProjectFluids = SystemData.NumberOfProjectFluids - 1
                ' Preserve keeps slots 0 to the new count. Together with Exit For, this means at
                ' most one fluid is removed per call.
                ReDim Preserve SystemData.ProjectFluid(SystemData.NumberOfProjectFluids)
                Exit For
            End If
            LocalFluid = Nothing
        Next PFNum

    End Sub
#End Region
#Region "Fluid Variable"

    ''' <summary>
    ''' textType 0 gives the long label and textType 1 the short one. VarType 1 and 2 give the same
    ''' short "Solids". Any other textType or VarType returns Nothing.
    ''' </summary>
    Public Function FluidIndVarText(ByRef VarType_Renamed As Integer, Optional ByRef UpperCase As Boolean = True, Optional ByRef textType As Integer = 0) As String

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
#End Region
#Region "Fluid Properties"

    ''' <summary>
    ''' Long names by default, or symbols when ShortForm is True. An index outside the FLUIDOBJ
    ''' constants returns Nothing.
    ''' </summary>
    Public Function GetFluidPropertyText(ByRef propIndex As Integer, Optional ByRef ShortForm As Boolean = False) As String

        Select Case ShortForm
            Case False
                Select Case propIndex
                    Case FLUIDOBJ_DENSITY
                        GetFluidPropertyText = "Density"
                    Case FLUIDOBJ_VISCOSITY
                        GetFluidPropertyText = "Viscosity"
                    Case FLUIDOBJ_SPECIFIC_HEAT
                        GetFluidPropertyText = "Specific Heat"
                    Case FLUIDOBJ_THERMAL_CONDUCTIVITY
                        GetFluidPropertyText = "Thermal Conductivity"
                    Case FLUIDOBJ_VAPOR_PRESSURE
                        GetFluidPropertyText = "Vapor Pressure"
                    Case FLUIDOBJ_BULK_MODULUS
                        GetFluidPropertyText = "Bulk Modulus of Elasticity"
                    Case FLUIDOBJ_HYSTERETIC_DAMPING
                        GetFluidPropertyText = "Rigidity Coefficient"
                    Case FLUIDOBJ_YIELD_STRESS
                        GetFluidPropertyText = "Yield Stress"
                    Case FLUIDOBJ_ENTHALPY
                        GetFluidPropertyText = "Enthalpy"
                    Case FLUIDOBJ_TEMP_SHIFT_MODULUS
                        GetFluidPropertyText = "Temperature Shift Modulus"
                End Select
            Case True
                Select Case propIndex
                    Case FLUIDOBJ_DENSITY
                        GetFluidPropertyText = "Rho"
                    Case FLUIDOBJ_VISCOSITY
                        GetFluidPropertyText = "Mu"
                    Case FLUIDOBJ_SPECIFIC_HEAT
                        GetFluidPropertyText = "Cp"
                    Case FLUIDOBJ_THERMAL_CONDUCTIVITY
                        GetFluidPropertyText = "k"
                    Case FLUIDOBJ_VAPOR_PRESSURE
                        GetFluidPropertyText = "Pv"
                    Case FLUIDOBJ_BULK_MODULUS
                        GetFluidPropertyText = "K"
                    Case FLUIDOBJ_HYSTERETIC_DAMPING
                        GetFluidPropertyText = "Rig. Coef."
                    Case FLUIDOBJ_YIELD_STRESS
                        GetFluidPropertyText = "Yld Stress"
                    Case FLUIDOBJ_ENTHALPY
                        GetFluidPropertyText = "h"
                    Case FLUIDOBJ_TEMP_SHIFT_MODULUS
                        GetFluidPropertyText = "Shift Modulus"
                End Select
        End Select

    End Function

#End Region
#Region "Internal Convection Model"

    ''' <summary>
    ''' Index is rounded to the nearest integer first. Any value other than the Dittus-Boelter
    ''' number maps to "Gnielinski", so the text is never empty.
    ''' </summary>
    Public Function GetInternalConvectionModelText(ByRef Index) As String
        Select Case CommonNumbers.NearInteger(Index, True)
            Case INTERNAL_CONVECTION_MODEL_DB
                Return "Dittus-Boelter"
            Case INTERNAL_CONVECTION_MODEL_GNIELINSKI
                Return "Gnielinski"
            Case Else
                Return "Gnielinski"
        End Select
    End Function

    ''' <summary>
    ''' Reverse lookup through GetInternalConvectionModelText. Text that matches no model returns
    ''' the Gnielinski index.
    ''' </summary>
    Public Function GetInternalConvectionModelIndex(ByRef modelText As String) As Integer
        For modelIndex As Integer = 0 To INTERNAL_CONVECTION_MODEL_GNIELINSKI
            If (GetInternalConvectionModelText(modelIndex) = modelText) Then Return modelIndex
        Next modelIndex
        Return INTERNAL_CONVECTION_MODEL_GNIELINSKI
    End Function

    ''' <summary>
    ''' Builds a "|"-separated list of all model names in sorted order, for example
    ''' "Dittus-Boelter|Gnielinski". The separator goes before every name except the first.
    ''' </summary>
    Public Function GetInternalConvectionComboString() As String
        Dim Temp_strs(INTERNAL_CONVECTION_MODEL_GNIELINSKI) As String
        Dim Temp_str As String = "|"
        Dim listStr As String = ""
        Dim FirstPass As Boolean = True
        Dim propIndex As Integer = INTERNAL_CONVECTION_MODEL_GNIELINSKI + 1
        For modelIndex As Integer = 0 To INTERNAL_CONVECTION_MODEL_GNIELINSKI
            Temp_strs(modelIndex) = GetInternalConvectionModelText(modelIndex)
        Next modelIndex
        ' The second argument is the highest array index, which is one less than the number of
        ' models.
        Sort_String_Array(Temp_strs, (propIndex - 1))
        For modelIndex As Integer = 0 To (propIndex - 1)
            If (FirstPass = False) Then listStr = listStr & Temp_str
            listStr = listStr & Temp_strs(modelIndex)
            FirstPass = False
        Next modelIndex
        Return listStr
    End Function
#End Region
#Region "Chempak Search"

    ''' <summary>
    ''' Asks for search text, then matches it case-insensitively against each item's text and the
    ''' other columns. The user's pick from the results selects and scrolls to the matching item in
    ''' ListView1.
    ''' </summary>
    Public Sub SearchChempak(ByRef ListView1 As System.Windows.Forms.ListView)

        If EXE_Mode Then On Error Resume Next 'This one's OK

        Dim Response As String
        Dim NewName As NameForm
        Dim SearchValue As String
        Dim NumberFound As Integer
        Dim PropertyIndex As Short
        Dim TempSearchIndex As Integer
        Dim KeyMatch As String
        Dim FoundFormState As SearchResultsForm

        NewName = New NameForm
        NewName.Text = "Search for Fluid"
        NewName.ShowDialog()
        ' The dialog is shown again until the user cancels or enters non-empty text.
        While (NewName.DialogResult <> System.Windows.Forms.DialogResult.Cancel) And (Len(NewName.TXT_Name.Text) <= 0)
            If Len(NewName.TXT_Name.Text) = 0 Then MsgBox("Please enter a search text.", MsgBoxStyle.Information, AFTAppName)
            NewName.ShowDialog()
        End While

        If NewName.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            NewName.Close()
            Exit Sub
        Else

            SearchValue = ToUpperAFT(NewName.TXT_Name.Text)
            NewName.Close()
            NumberFound = 0

            FoundFormState = New SearchResultsForm
            FoundFormState.LST_Results.BindStart()

            With ListView1
                ' A match on the item text adds one result. Otherwise every other column is
                ' checked, and each matching column adds its own result labelled "column text
                ' (item text)". All results for an item carry its IR number.
                For PropertyIndex = 0 To .Items.Count - 1
                    If InStr(ToUpperAFT(.Items(PropertyIndex).Text), SearchValue) > 0 Then
                        NumberFound = NumberFound + 1
                        FoundFormState.LST_Results.AFTListAdd(.Items(PropertyIndex).Text, SysPropGetIR(.Items(PropertyIndex).Tag))
                    Else
                        For TempSearchIndex = 1 To .Columns.Count - 1
                            If InStr(ToUpperAFT(.Items(PropertyIndex).SubItems(TempSearchIndex).Text), ToUpperAFT(SearchValue)) > 0 Then
                                NumberFound = NumberFound + 1
                                FoundFormState.LST_Results.AFTListAdd(.Items(PropertyIndex).SubItems(TempSearchIndex).Text & " (" & .Items(PropertyIndex).Text & ")", SysPropGetIR(.Items(PropertyIndex).Tag))
                            End If
                        Next TempSearchIndex
                    End If
                Next PropertyIndex
            End With

            FoundFormState.LST_Results.BindEnd()

            If NumberFound > 0 Then
                With FoundFormState
                    .ShowDialog()
                    If FoundFormState.DialogResult = System.Windows.Forms.DialogResult.OK Then
                        ' The selection key is rebuilt as the pure-fluid prefix plus the chosen IR
                        ' number, for example "PXXXXX145". It therefore addresses the item stored
                        ' under a pure-fluid key.
                        Response = MixKey(CPFLUID_PURE, 0)
                        KeyMatch = Response & ToSTR(FoundFormState.LST_Results.SelectedItem.Value)
                        ListView1.Items(KeyMatch).Selected = True
                        ListView1.Items(KeyMatch).EnsureVisible()
                    End If
                End With
                FoundFormState.Close()
            Else
                MsgBox("Could not find any matches to: " & SearchValue & ".")
            End If
        End If
    End Sub
#End Region
#Region "State Model"

    ''' <summary>
    ''' Property numbers used by SteamCalcProp and GetAppUnitsForStmCalc. stmcalcInputMax and
    ''' stmcalcMax share the values 4 and 18 with stmcalcDensity and stmcalcBulkModulus, so a Select
    ''' Case cannot tell them apart from those members.
    ''' </summary>
    Public Enum stmcalcPropEnum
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
    ''' External steam routine with five arguments, all passed by reference.
    ''' </summary>
    Public Declare Function StmCalc Lib "stmclc32.dll" Alias "_STMCALC@20" (ByRef i As Integer, ByRef j As Integer, ByRef k As Integer, ByRef L As Double, ByRef M As Double) As Double

    ''' <summary>
    ''' Returns Nothing for a state model value that has no Case here.
    ''' </summary>
    Public Function GetStateModelText(ByRef ParamIndex As StateModelEnum) As String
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
                GetStateModelText = "RENVEVIA Chempak"
        End Select

    End Function
#End Region
#Region "File Access"

    Friend Sub SetFluidSolidInfoOnReadin()

    End Sub

#End Region

    ''' <summary>
    ''' Picks default state and enthalpy models from the data of project fluid 1. Critical pressure
    ''' and temperature units select Redlich-Kwong, and otherwise Ideal Gas is used.
    ''' </summary>
    Sub ResetStateAndEnthalpyModels()
        Dim CurrentFluid As CFluid
        CurrentFluid = SystemData.ProjectFluid(1)

        If UnitsExist(CurrentFluid.PcUnits) = True And UnitsExist(CurrentFluid.TcUnits) = True Then
            SystemData.StateModel = StateModelEnum.StateModelRedlichKwong
        Else
            SystemData.StateModel = StateModelEnum.StateModelIdealGas
        End If

        ' Generalized enthalpy also needs a nonzero acentric factor. Otherwise a positive first
        ' table pressure point selects Table, and anything else falls back to Reference. Example:
        ' critical data present with an acentric factor of 0 and a first table point of 100 gives
        ' Redlich-Kwong with Table.
        If UnitsExist(CurrentFluid.PcUnits) = True And UnitsExist(CurrentFluid.TcUnits) = True And CurrentFluid.AcentricFactor <> 0 Then
            SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelGeneralized
        Else
            If CurrentFluid.EnthalpyTablePressurePoint(1) > 0 Then
                SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelTable
            Else
                SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelReference
            End If
        End If

        CurrentFluid = Nothing

    End Sub

End Module
