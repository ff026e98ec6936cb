Imports System.IO         'for file output

'MODULE TITLE:   Global Procedures and Functions
'DESCRIPTION:    This module contains universal code accessed globally
'                by all projects.
Partial Module GlobalMod


#Region " Declare Global Variables "

    'energy units
    Public EnergyUnitStringSI As String     'kJ, 
    Public EnergyUnitStringIP As String     'kJ, 
    Public EnergyUnitStringB As String     'kJ, 
    Public EnergyUnitStringE As String     'kJ, 
    Public EnergyUnitStringH As String     'kJ, 


    'energy per mass flow units or enthalpy units (KJ/KG etc)
    Public EnergyEnthalpyUnitStringSI As String     'kJ/kg m ^ 2 / s 
    Public EnergyEnthalpyUnitStringIP As String     'kJ/kg m ^ 2 / s 
    Public EnergyEnthalpyUnitStringB As String     'kJ/kg m ^ 2 / s 
    Public EnergyEnthalpyUnitStringE As String     'kJ/kg m ^ 2 / s 
    Public EnergyEnthalpyUnitStringH As String     'kJ/kg m ^ 2 / s 


    Public ThermoChartLabelUnitString As String      'BTU/(sh ft), BTU/(sh m), BTU/(sh m), KCAL/(sh m), KJ/(sh m)
    Public PhysTransChartLabelUnitString As String   'BTU/(shr ft), BTU/(shr m), BTU/(shr m), KCAL/(shr m), KJ/(shr m)


    'volume flow units (m^3/s lbm/min)
    Public VolFlowUnitsStringSI As String      'm ^ 3 / s 
    Public VolFlowUnitsStringIP As String      'f ^ 3 / min 

    'area units - ft^2, m^2
    Public AreaUnitsStringSI As String      'm ^ 2
    Public AreaUnitsStringIP As String      'ft ^ 2

    'energy per time unit per area units
    Public EnergyPerTimeAreaUnitStringSI As String '(kJ/(s * m ^ 2)  Or kW / m ^ 2)
    Public EnergyPerTimeAreaUnitStringIP As String ' (BTU/(h ft ^ 2))

    Public TemperatureKUnitSymbolString As String   'single char = K
    Public TemperatureRUnitSymbolString As String   'single char = R
    Public TemperatureKLabelString As String        '(K)
    Public TemperatureRLabelString As String        '(R)
    Public TemperatureCUnitSymbolString As String   'single char = C
    Public TemperatureFUnitSymbolString As String   'single Char = F
    Public TemperatureCLabelString As String        '(C)
    Public TemperatureFLabelString As String        '(F)

    Public TempDiffKString As String   'like temperature delta
    Public TempDiffRString As String   'temperature difference T2 - T1
    Public TempDiffCString As String   'single char = C
    Public TempDiffFString As String   'single Char = F

    'for viscosity
    Public KinematicViscosityLabelStringSI As String 'm ^ 2 / s 
    Public KinematicViscosityLabelStringIP As String 'ft ^ 2 / h
    Public DynamicViscosityLabelStringSI As String  'for thermo (kPa s)
    Public DynamicViscosityLabelStringIP As String  'for thermo (kPa s)


    Public SpecificVolumeLabelStringSI As String
    Public SpecificVolumeLabelStringIP As String

    'needed for consolidated Direct and Recip compressor file
    Public FlowRateUnitsMassString As String    'lbm/min, kg/sec
    Public FlowRateUnitsVolDString As String    'ft ^ 3 / min, m3/sec
    Public LinearDimUnitsString As String 'in ^ 4, m ^ 4
    Public LinearDimInchLabelString As String '(in)
    Public LinearDimMeterLabelString As String '(m)
    Public DimlessString As String
    Public Velocity_UnitsShortString As String 'ft/s
    Public VelocityUnitsLongString As String 'ft^2/s

    ''' <summary>
    ''' The ASME derivative functions take a parameter with this same name, which shadows this
    ''' global inside them.
    ''' </summary>
    Public CurrentRegion As Integer ' current region

    Public FName As String  'string for a file name (used in CA By Points and Fouling Factor programs)

    '*************************************
    '  CHARACTERS PER VISIBLE AREA OF UG
    '*************************************

    Public CharPerPixHorizUG As Single 'chars * pix
    Public CharPerPixVertUG As Single 'chars * pix

    'Globals for the min size of the forms (to be set right after the loadsizes sub
    Public MouseDownFlag As Boolean 'flag to let form move function
    Public IP_RefTemp_min As Single   'set 77 F after formsize routine 
    Public SI_RefTemp_min As Single   'set 25 C after formsize routine 

    Public ShowBusyTychoForm As Boolean 'used to set if tycho form is busy visiable or not


    'make globals for the sig figs for main fluids
    Public Water_Stm_LiqSigFigs As Integer
    Public Water_Stm_VapSigFigs As Integer
    Public Steam_Stm_LiqSigFigs As Integer
    Public Steam_Stm_VapSigFigs As Integer


#End Region

#Region " Declare Public Constants "

    Public Const SizingFactor As Single = 0.00008 'factor for different screen resolutions - see forms for usage
    Public Const MenuLeft As Short = 100
    Public Const MenuTop As Short = 0

    Public Const glExitDesigned As Boolean = True
    Public Const glMenuAlsoClose As Boolean = True
    Public Const glNoMenu As Boolean = True
    Public Const glDoNotLimitWinSize As Boolean = True

    'water constants
    ' next reference temp is optimization reference temp
    Public Const IP_RefTempF As Single = 32 'F
    Public Const IP_RefTempC As Single = 273.15 'K
    '   C = K - 273.15
    'define absolute zero 273.15 K

    Public Const SI_AbsZeroK As Single = 273.15
    Public Const SI_AbsZeroC As Single = -273

    ''' <summary>
    ''' Starts with a backslash, so it is appended directly to a folder path.
    ''' </summary>
    Public Const LastDir As String = "\lasttyp.ds" ' Last directory accessed

    Public Const FIFTYFIVE_DEG_C As Single = 328.15 'K
    Public Const TEMPERATURE_ABS_ZERO_K As Single = 0 'K


#End Region

#Region " Declare File Paths and Names "

    Public DatFolderPath As String 'path to program data


#End Region

#Region " Declare Global Interfaces "
    ''' <summary>
    ''' IGlobalMemberVariables declares no members, so any use through UCI needs a cast to the
    ''' concrete type.
    ''' </summary>
    Public UCI As IGlobalMemberVariables 'global interface that UG uses- object is set to a form on the 
    '                       mainform

#End Region

#Region " Declare Global Variables that Need to be Initialized "
    ''' <summary>
    ''' Declared without a size, so it is Nothing until an array is assigned, and indexing before
    ''' that throws.
    ''' </summary>
    Public C1Color() As Color 'global c1 color variables - array
#End Region

#Region " Flags and helpers the dialogs and file routines use "
    ' Developer switch: with ErrorTrap set, routines running in EXE_Mode skip their errors.
    Public ErrorTrap As Boolean = True
    ' Set while files are being converted in a batch, when no backups are made.
    Public BatchFlagConvertFiles As Boolean
    ' Read from the INI file (IOFILES); switch the pump station features and their menu.
    Public EnableBrownGarnerelFeatures As Boolean
    Public ShowBrownGarnerelMenu As Boolean

    ' Prefix followed by the scenario's own name, the last part of its path.
    Public Function GetTrimmedScenarioName(ByVal ScenarioPathName As String, Optional ByVal Prefix As String = "") As String
        If ScenarioPathName Is Nothing Then ScenarioPathName = ""
        Dim Separator As String = ScenarioMgr.ScenarioPathSeparator
        If Not String.IsNullOrEmpty(Separator) Then
            Dim Cut As Integer = InStrRev(ScenarioPathName, Separator)
            If Cut > 0 Then ScenarioPathName = Mid(ScenarioPathName, Cut + Len(Separator))
        End If
        Return Prefix & ScenarioPathName
    End Function
#End Region

#Region " Enums the other-version screens name "
    ' ModelSavedFlag stays a Boolean (True = saved): the not-saved values are False.
    Public Enum ModelSaveFlagEnum
        modelNotSavedDoNotEraseOutput = 0
        modelNotSavedEraseOutputRequired = 0
        modelIsSaved = -1
    End Enum

    ' Numbered like GraphDataForm.formusageEnum, whose values match the graph type numbers.
    Public Enum GraphTypeEnum
        PumpVsSystemCurve = 0
        TransientPipe = 2
        TransientJct = 3
        Profile = 4
        TransientXTS = 7
        SlurrySystemCurve = 8
        Forces = 9
    End Enum

    ' ComplexityLevel values (GlobalMod.ComplexityLevel is an Integer).
    Public Enum EnumComplexity
        Standard = 0
    End Enum
#End Region

End Module
