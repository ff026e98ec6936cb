' Holds the Units module's conversion-factor constants, plus routines that look up unit families,
' build conversion multipliers, rewrite pressure unit names and check the family setup. Each
' X_TO_Y constant is the number of Y in one X. Rate constants divide an amount factor by
' MIN_TO_SEC, HR_TO_SEC or DAY_TO_SEC, so each group ends in one base unit such as ft, ft3/s,
' lbm/s, psi or Btu/s. GetConversionFactor divides the results of one family's Convert_To_ helper
' for the old and new names, and the Convert_From_ functions return multipliers from one fixed
' unit to a named unit. Option Compare Text makes every = and Select Case on unit names ignore
' case, so "PSIG" matches "psig".
Option Compare Text
Option Strict Off
Option Explicit On 

Imports System.Math

Partial Module Units

#Region " UNIT CONVERSION "

#Region " Unit Conversion Factors "

#Region " Universal Physical Constants "

	' Acceleration due to gravity
	Friend Const ONE_G As Double = 32.17404    ' ft-lbm/s-lbf
#End Region

#Region " Unit Arrays "

	''' <summary>
	''' Indexed by family number. CheckForAtleastOne reads FamilyStatus, NumUnits and UnitType(1 To
	''' NumUnits).Status from each element, so the array must be filled before that call.
	''' </summary>
	Friend UnitFamily() As CUnitFamily

	''' <summary>
	''' Families 0 to NUM_UNITS, the size SetUpUnitArray gives UnitFamily.
	''' </summary>
	Friend Const NumUnitFamilies As Integer = NUM_UNITS + 1

	''' <summary>
	''' Families converted by their own routines in ConvertValue; the values are the family
	''' indexes (PRESSURE_UNITS, PRESSURE_DIFF_UNITS, PRESSURE_ABS_UNITS, TEMPERATURE_UNITS).
	''' </summary>
	Friend Enum eFamily
		Pressure = PRESSURE_UNITS
		PressDrop = PRESSURE_DIFF_UNITS
		VaporPress = PRESSURE_ABS_UNITS
		Temperature = TEMPERATURE_UNITS
	End Enum

	''' <summary>
	''' CUnitType.Status values: 1 for a listed unit, 2 for one marked "*" in the unit configuration.
	''' </summary>
	Friend Enum eUnitStatus
		''' <summary>
		''' CheckForAtleastOne tests Status = 1 literally, so only Enabled satisfies that check.
		''' </summary>
		Disabled = 0
		Enabled = 1
		BaseUnit = 2
	End Enum

#End Region

#Region " Length "

	''' <summary>
	''' Length factors give feet: a value in the named unit times the constant is in ft, e.g. 2 m ×
	''' 3.28084 = 6.56168 ft.
	''' </summary>
	Friend Const M_TO_FT As Double = 3.28084     'ft per Meter
	Private Const KM_TO_FT As Double = 3280.84  'ft per kilometer
	Private Const CM_TO_FT As Double = 0.0328084     'ft per centimeter
	Friend Const MM_TO_FT As Double = 0.00328084     'ft per millimeter
	Friend Const IN_TO_FT As Double = 0.08333333        'ft per Inch
	Friend Const MI_TO_FT As Double = 5280.0#          'ft per mile
	''' <summary>
	''' 0.08333333 / 1,000,000 ≈ 8.333e-8 ft per microinch; built from IN_TO_FT, so it carries the
	''' same rounding.
	''' </summary>
	Private Const MICROIN_TO_FT As Double = IN_TO_FT / 1000000.0#

#End Region

#Region " Volume "

	''' <summary>
	''' Volume factors give ft3. CM3 and MM3 are M3_TO_FT3 scaled by 1e-6 and 1e-9.
	''' </summary>
	Private Const M3_TO_FT3 As Double = 35.31467     'ft3 per m3
	Private Const CM3_TO_FT3 As Double = 0.00003531467    'ft3 per cm3
	Private Const MM3_TO_FT3 As Double = 0.00000003531467    'ft3 per mm3
	Private Const L_TO_FT3 As Double = 0.03531467
	Private Const IN3_TO_FT3 As Double = 0.0005787037    'ft3 per in3
	Private Const GAL_TO_FT3 As Double = 0.1336806
	Private Const BAR_TO_FT3 As Double = 5.614426
	Private Const ACREFT_TO_FT3 As Double = 43560.0#

#End Region

#Region " Time "

	''' <summary>
	''' Rate constants below divide an amount factor by these seconds, e.g. a per-minute unit
	''' becomes per-second through 1/60.
	''' </summary>
	Friend Const MIN_TO_SEC As Double = 60.0#
	Friend Const HR_TO_SEC As Double = 60.0# * MIN_TO_SEC
	Private Const DAY_TO_SEC As Double = 24.0# * HR_TO_SEC

	Private Const HR_TO_MIN As Double = HR_TO_SEC / 60.0#
	Private Const DAY_TO_HR As Double = 24.0#         'hours per day
	''' <summary>
	''' Uses a 365-day year with no leap days: 8760 hours.
	''' </summary>
	Private Const YEAR_TO_HR As Double = 24.0# * 365.0#  'hours per year

#End Region

#Region " Velocity "

	''' <summary>
	''' Velocity factors give ft/s; each is a length factor divided by the seconds in the time unit.
	''' </summary>
	Private Const FPM_TO_FPS As Double = 1.0# / MIN_TO_SEC    'fpm
	Private Const FPH_TO_FPS As Double = 1.0# / HR_TO_SEC    'fph
	Private Const FPD_TO_FPS As Double = 1.0# / DAY_TO_SEC    'fpd

	Private Const INPS_TO_FPS As Double = IN_TO_FT '0.08333333
	Private Const INPM_TO_FPS As Double = IN_TO_FT / MIN_TO_SEC

	''' <summary>
	''' 5280 / 3600 ≈ 1.4667 ft/s per mile per hour.
	''' </summary>
	Private Const MIPH_TO_FPS As Double = MI_TO_FT / HR_TO_SEC
	Private Const MIPD_TO_FPS As Double = MI_TO_FT / DAY_TO_SEC

	Friend Const MPS_TO_FPS As Double = M_TO_FT  'mph to FPS
	Private Const MPM_TO_FPS As Double = M_TO_FT / MIN_TO_SEC 'mph to fpm
	Private Const MPH_TO_FPS As Double = M_TO_FT / HR_TO_SEC   'mph to fph
	Private Const MPD_TO_FPS As Double = M_TO_FT / DAY_TO_SEC  'mph to fpd

	Private Const KMPS_TO_FPS As Double = KM_TO_FT   'Kmph to FPS
	Private Const KMPM_TO_FPS As Double = KM_TO_FT / MIN_TO_SEC  'Kmph to fpm
	Private Const KMPH_TO_FPS As Double = KM_TO_FT / HR_TO_SEC   'Kmph to fph
	Private Const KMPD_TO_FPS As Double = KM_TO_FT / DAY_TO_SEC   'Kmph to fpd

	Private Const CMPS_TO_FPS As Double = CM_TO_FT   'cmph to FPS
	Private Const CMPM_TO_FPS As Double = CM_TO_FT / MIN_TO_SEC  'cmph to fpm
	Private Const CMPH_TO_FPS As Double = CM_TO_FT / HR_TO_SEC   'cmph to fph

#End Region

#Region " GPM and CFS "

	''' <summary>
	''' Volumetric flow factors give ft3/s, built the same way, e.g. GPM_TO_FT3PS = 0.1336806 / 60 ≈
	''' 0.002228.
	''' </summary>
	Private Const F3PM_TO_FT3PS As Double = 1.0# / MIN_TO_SEC    'fps to fpm
	Private Const F3PH_TO_FT3PS As Double = 1.0# / HR_TO_SEC    'fps to fph
	Private Const F3PD_TO_FT3PS As Double = 1.0# / DAY_TO_SEC    'fps to fpd

	Private Const M3PS_TO_FT3PS As Double = M3_TO_FT3
	Private Const M3PM_TO_FT3PS As Double = M3_TO_FT3 / MIN_TO_SEC
	Private Const M3PH_TO_FT3PS As Double = M3_TO_FT3 / HR_TO_SEC
	Private Const M3PD_TO_FT3PS As Double = M3_TO_FT3 / DAY_TO_SEC
	Private Const CM3PS_TO_FT3PS As Double = CM3_TO_FT3
	Private Const CM3PM_TO_FT3PS As Double = CM3_TO_FT3 / MIN_TO_SEC
	Private Const CM3PH_TO_FT3PS As Double = CM3_TO_FT3 / HR_TO_SEC
	Private Const MM3PS_TO_FT3PS As Double = MM3_TO_FT3
	Private Const MM3PM_TO_FT3PS As Double = MM3_TO_FT3 / MIN_TO_SEC
	Private Const MM3PH_TO_FT3PS As Double = MM3_TO_FT3 / HR_TO_SEC
	Private Const LPS_TO_FT3PS As Double = L_TO_FT3
	Private Const LPM_TO_FT3PS As Double = L_TO_FT3 / MIN_TO_SEC
	Private Const LPH_TO_FT3PS As Double = L_TO_FT3 / HR_TO_SEC
	Private Const IN3PS_TO_FT3PS As Double = IN3_TO_FT3    'fps to in3ps
	Private Const IN3PM_TO_FT3PS As Double = IN3_TO_FT3 / MIN_TO_SEC
	Private Const IN3PH_TO_FT3PS As Double = IN3_TO_FT3 / HR_TO_SEC
	Private Const GPS_TO_FT3PS As Double = GAL_TO_FT3
	Friend Const GPM_TO_FT3PS As Double = GAL_TO_FT3 / MIN_TO_SEC
	Private Const GPH_TO_FT3PS As Double = GAL_TO_FT3 / HR_TO_SEC
	Private Const GPD_TO_FT3PS As Double = GAL_TO_FT3 / DAY_TO_SEC

	' Imperial gallons per time to CFS.
	Private Const GUKPS_TO_FT3PS As Double = GAL_TO_FT3 * 1.201
	''' <summary>
	''' The imperial factor above is the US gallon factor times 1.201, and these per-minute,
	''' per-hour and per-day rates inherit that scaling by dividing it.
	''' </summary>
	Private Const GUKPM_TO_FT3PS As Double = GUKPS_TO_FT3PS / MIN_TO_SEC
	Private Const GUKPH_TO_FT3PS As Double = GUKPS_TO_FT3PS / HR_TO_SEC
	Private Const GUKPD_TO_FT3PS As Double = GUKPS_TO_FT3PS / DAY_TO_SEC

	''' <summary>
	''' Barrel rates are 5.614426 ft3 per barrel over the seconds in each time unit.
	''' </summary>
	Private Const BPS_TO_FT3PS As Double = BAR_TO_FT3
	Private Const BPM_TO_FT3PS As Double = BAR_TO_FT3 / MIN_TO_SEC
	Friend Const BPH_TO_FT3PS As Double = BAR_TO_FT3 / HR_TO_SEC
	Private Const BPD_TO_FT3PS As Double = BAR_TO_FT3 / DAY_TO_SEC

	Private Const ACREFTPS_TO_FT3PS As Double = ACREFT_TO_FT3  ' Acre-Feet per second to CFS.
	Private Const ACREFTPM_TO_FT3PS As Double = ACREFT_TO_FT3 / MIN_TO_SEC ' Acre-Feet per MINUTE to CFS.
	Private Const ACREFTPH_TO_FT3PS As Double = ACREFT_TO_FT3 / HR_TO_SEC ' Acre-Feet per HOUR to CFS.
	Private Const ACREFTPD_TO_FT3PS As Double = ACREFT_TO_FT3 / DAY_TO_SEC ' Acre-Feet per DAY to CFS.

#End Region

#Region " Mass, lbm and kg "

	''' <summary>
	''' Mass factors give lbm, and the mass-rate groups below give lbm/s.
	''' </summary>
	Private Const TON_TO_LBM As Double = 2000.0#      'lbm per ton
	Friend Const KG_TO_LBM As Double = 2.204623      'lbm per kilogram
	Private Const GRAM_TO_LBM As Double = KG_TO_LBM / 1000.0#   'lbm per gram
	Private Const SLUG_TO_LBM As Double = 32.17404           'lbm per slug
	Private Const MTON_TO_LBM As Double = KG_TO_LBM * 1000.0#   'lbm per metric ton

	' Mass (lb/min) to basic mass units
	Private Const LBMPM_TO_LBMPS As Double = 1.0# / MIN_TO_SEC
	Private Const LBMPH_TO_LBMPS As Double = 1.0# / HR_TO_SEC
	Private Const LBMPD_TO_LBMPS As Double = 1.0# / DAY_TO_SEC

	' Mass (Ton/time) to basic mass units
	Private Const TPS_TO_LBMPS As Double = TON_TO_LBM  'TPH to lbm/s
	Private Const TPM_TO_LBMPS As Double = TON_TO_LBM / MIN_TO_SEC  'TPH to lbm/m
	Private Const TPH_TO_LBMPS As Double = TON_TO_LBM / HR_TO_SEC  'TPH to lbm/hr
	Private Const TPD_TO_LBMPS As Double = TON_TO_LBM / DAY_TO_SEC  'TPH to lbm/d

	' Mass (kg/time) to basic mass units
	Private Const KGPS_TO_LBMPS As Double = KG_TO_LBM
	Private Const KGPM_TO_LBMPS As Double = KG_TO_LBM / MIN_TO_SEC  'kgph to lbm_m
	Private Const KGPH_TO_LBMPS As Double = KG_TO_LBM / HR_TO_SEC  'kgph to lbm_hr
	Private Const KGPD_TO_LBMPS As Double = KG_TO_LBM / DAY_TO_SEC  'kgph to lbm_d

	' Mass (g/time) to basic mass units
	Private Const GRAMPS_TO_LBMPS As Double = GRAM_TO_LBM 'gph to lbm/s
	Private Const GRAMPM_TO_LBMPS As Double = GRAM_TO_LBM / MIN_TO_SEC 'gph to lbm/m

	' Mass (Slugs/time) to basic mass units
	Private Const SLUGPS_TO_LBMPS As Double = SLUG_TO_LBM  'slug/s to lbm/s
	Private Const SLUGPM_TO_LBMPS As Double = SLUG_TO_LBM / MIN_TO_SEC  'slug to to lbm/m
	Private Const SLUGPH_TO_LBMPS As Double = SLUG_TO_LBM / HR_TO_SEC  'slug to to lbm_hr
	Private Const SLUGPD_TO_LBMPS As Double = SLUG_TO_LBM / DAY_TO_SEC  'slug to to lbm_d

	' Mass (metric ton/time) to basic mass units
	Private Const MTPS_TO_LBMPS As Double = MTON_TO_LBM 'mTPH to lbm/s
	Private Const MTPM_TO_LBMPS As Double = MTON_TO_LBM / MIN_TO_SEC  'mTPH to lbm/m
	Private Const MTPH_TO_LBMPS As Double = MTON_TO_LBM / HR_TO_SEC  'mTPH to lbm_hr
	Private Const MTPD_TO_LBMPS As Double = MTON_TO_LBM / DAY_TO_SEC  'mTPH to lbm_d

#End Region

#Region " Resistance "

#End Region

#Region " Temperature "

	''' <summary>
	''' Kelvin and Rankine both start at absolute zero, so this one factor serves absolute values
	''' and differences alike: 300 K × 1.8 = 540 R.
	''' </summary>
	Friend Const K_TO_R As Double = 1.8      'Degree R per Kelvin

#End Region

#Region " Pressure "

	''' <summary>
	''' Pressure factors give psi. Whether a pressure is gauge, absolute or differential lives in
	''' the unit name, which CnvToAbsPress and CnvToPressDiff rewrite.
	''' </summary>
	Private Const PSF_TO_PSI As Double = 0.006944444   'psi per psf
	Friend Const PA_TO_PSI As Double = 0.0001450377    'psi per Pa
	Private Const KPA_TO_PSI As Double = 0.1450377  'psi per kPa
	Private Const MPA_TO_PSI As Double = 145.0377    'psi per MPa
	Private Const FTH2O_TO_PSI As Double = 0.4335275
	Private Const INH2O_TO_PSI As Double = 0.0361263
	Private Const DYNPCM2_TO_PSI As Double = 0.00001450377
	Private Const BAR_TO_PSI As Double = 14.50377
	Friend Const ATM_TO_PSI As Double = 14.69598
	Private Const INHG_TO_PSI As Double = 0.4911548
	Private Const MMHG_TO_PSI As Double = 0.01933678
	Private Const MMH20_TO_PSI As Double = 0.0014222953779958153
	Private Const KGPCM2_TO_PSI As Double = 14.2223

#End Region

#Region " Density "

	''' <summary>
	''' Density factors give lbm/ft3.
	''' </summary>
	Private Const GRPCM3_TO_LBMFT3 As Double = 62.42796548856325
	Private Const GRPL_TO_LBMFT3 As Double = GRPCM3_TO_LBMFT3 / 1000.0#
	Private Const KGPCM3_TO_LBMFT3 As Double = 62427.965488563255
	Private Const KGPL_TO_LBMFT3 As Double = 62.42796548856326
	Friend Const KGPM3_TO_LBMFT3 As Double = 0.06242796548856326
	''' <summary>
	''' Reciprocal of the volume factor: 1 / 0.1336806 ≈ 7.4805 lbm/ft3 per lbm/gal.
	''' </summary>
	Private Const LBMPGAL_TO_LBMFT3 As Double = 1.0# / GAL_TO_FT3
	Private Const LBMPIN3_TO_LBMFT3 As Double = 1.0# / IN3_TO_FT3
	Friend Const SGH20_TO_LBMFT3 As Double = 62.375
	''' <summary>
	''' A field, not a Const, so it reads 0 until something assigns it at run time; the same holds
	''' for STP_DENSITY, NORMAL_DENSITY, STP_PRESSURE and STP_TEMPERATURE.
	''' </summary>
	Friend SGAIR_TO_LBMFT3 As Double

	Private Const SLPFT3_TO_LBMFT3 As Double = SLUG_TO_LBM

#End Region

#Region " Viscosity "

	''' <summary>
	''' Dynamic viscosity factors give lbm/ft-s; P_TO_LBMPSFT is 100 centipoise, 0.067197.
	''' </summary>
	Friend Const CP_TO_LBMPSFT As Double = 0.00067197      ' lbm/ft-s per centipoise
	Private Const P_TO_LBMPSFT As Double = CP_TO_LBMPSFT * 100.0#
	Friend Const KGPSM_TO_LBMPSFT As Double = 0.6719690688969898  'lbm_ft_s to Kg_m_s
	Private Const PS_TO_LBMPSFT As Double = KGPSM_TO_LBMPSFT      'lbm_ft_s to ps
	Private Const KGPSCM_TO_LBMPSFT As Double = 67.19690688969898 'lbm_ft_s to Kg_cm_s
	Private Const KGPSMM_TO_LBMPSFT As Double = 671.9690688969898 'lbm_ft_s to Kg_mm_s

	Private Const LBFHRPFT2_TO_LBMPSFT As Double = 115826.544

	Private Const LBFHRPIN2_TO_LBMPSFT As Double = 16679023.670321867
	''' <summary>
	''' 1 lbf-s/ft2 = 32.17404 lbm/ft-s because 1 lbf = ONE_G lbm-ft/s2.
	''' </summary>
	Private Const LBFSPFT2_TO_LBMPSFT As Double = ONE_G
	Private Const LBFSPIN2_TO_LBMPSFT As Double = 4633.062130644963

	Private Const LBMPHRFT_TO_LBMPSFT As Double = 1 / 3600.0
	''' <summary>
	''' Per hour per inch is 12 per foot over 3600 s: 12 / 3600 ≈ 0.0033333.
	''' </summary>
	Private Const LBMPHRIN_TO_LBMPSFT As Double = 0.0033333334666666723
	Private Const LBMPSIN_TO_LBMPSFT As Double = 1.0# / IN_TO_FT

#End Region

#Region " Kinematic Viscosity and Diffusivity "

	''' <summary>
	''' Kinematic viscosity and diffusivity factors give centistokes: 1 m2/s = 1e6 cSt and 1 cm2/s =
	''' 100 cSt.
	''' </summary>
	Private Const STOKE_TO_CSTOKE As Double = 1.0# * 100.0#     'Stoke to centiStoke
	Friend Const M2PS_TO_CSTOKE As Double = 1.0# * 1000000.0#
	Private Const M2PM_TO_CSTOKE As Double = M2PS_TO_CSTOKE / MIN_TO_SEC
	Private Const M2PHR_TO_CSTOKE As Double = M2PS_TO_CSTOKE / HR_TO_SEC
	Private Const CM2PS_TO_CSTOKE As Double = 1.0# * 100.0#
	Private Const CM2PM_TO_CSTOKE As Double = CM2PS_TO_CSTOKE / MIN_TO_SEC
	Private Const CM2PHR_TO_CSTOKE As Double = CM2PS_TO_CSTOKE / HR_TO_SEC
	Private Const FT2PS_TO_CSTOKE As Double = 92903.03405420571
	Private Const FT2PM_TO_CSTOKE As Double = FT2PS_TO_CSTOKE / MIN_TO_SEC
	Private Const FT2PHR_TO_CSTOKE As Double = FT2PS_TO_CSTOKE / HR_TO_SEC
	''' <summary>
	''' Scaled by the square of IN_TO_FT: 92903.03 × 0.0069444 ≈ 645.16 cSt per in2/s.
	''' </summary>
	Private Const IN2PS_TO_CSTOKE As Double = FT2PS_TO_CSTOKE * IN_TO_FT ^ 2
	Private Const IN2PM_TO_CSTOKE As Double = IN2PS_TO_CSTOKE / MIN_TO_SEC
	Private Const IN2PHR_TO_CSTOKE As Double = IN2PS_TO_CSTOKE / HR_TO_SEC

#End Region

#Region " Volumetric Flow Rate "

#End Region

#Region " Hydraulic Diameter "

#End Region

#Region " Energy, BTU's "

	''' <summary>
	''' Energy factors here give Btu and power factors Btu/s, while the group below uses kWhr as its
	''' base.
	''' </summary>
	Friend Const HP_TO_BTUPS As Double = 0.7069
	Friend Const FT_LBF_TO_BTU As Double = 0.001285942
	Friend Const CAL_TO_BTU As Double = 3.968 / 1000.0#
	Friend Const KCAL_TO_BTU As Double = 3.968
	Friend Const KJ_TO_BTU As Double = 0.9484607

	Private Const BTU_TO_KWHR As Double = 1.0# / 3414.45852

	Private Const CAL_TO_KWHR As Double = CAL_TO_BTU * BTU_TO_KWHR
	Private Const KCAL_TO_KWHR As Double = CAL_TO_KWHR * 1000.0#
	Private Const KJ_TO_KWHR As Double = 1.0# / 3600.0#
	Private Const MJ_TO_KWHR As Double = 1000.0# * KJ_TO_KWHR
	''' <summary>
	''' Declared Integer, but WHR_TO_KWHR divides 1.0# by it, so that result is the Double 0.001.
	''' </summary>
	Private Const MWHR_TO_KWHR As Integer = 1000
	Private Const WHR_TO_KWHR As Double = 1.0# / MWHR_TO_KWHR
	''' <summary>
	''' 0.7069 Btu/s per hp × 3600 s × (1 / 3414.45852) ≈ 0.7453 kWhr per hp-hr.
	''' </summary>
	Private Const HPHR_TO_KWHR As Double = HP_TO_BTUPS * HR_TO_SEC * BTU_TO_KWHR

#End Region

#Region " Power, BTU/ sec "

	Private Const BTUPM_TO_BTUPS As Double = 1.0# / MIN_TO_SEC    'Btu per minute to Btu per second
	Private Const BTUPH_TO_BTUPS As Double = 1.0# / HR_TO_SEC    'Btu per hour to Btu per second
	Private Const BTUPD_TO_BTUPS As Double = 1.0# / DAY_TO_SEC   'Btu per day to Btu per second
	Friend Const FPPS_TO_BTUPS As Double = FT_LBF_TO_BTU
	Private Const FPPM_TO_BTUPS As Double = FT_LBF_TO_BTU / MIN_TO_SEC
	Private Const FPPH_TO_BTUPS As Double = FT_LBF_TO_BTU / HR_TO_SEC
	Private Const FPPD_TO_BTUPS As Double = FT_LBF_TO_BTU / DAY_TO_SEC
	Private Const KJPH_TO_BTUPS As Double = 1.0# * KJ_TO_BTU / HR_TO_SEC
	Private Const KJPD_TO_BTUPS As Double = 1.0# * KJ_TO_BTU / DAY_TO_SEC
	Friend Const WATT_TO_BTUPS As Double = 0.0009484516
	Private Const KW_TO_BTUPS As Double = 0.9484516
	Private Const MW_TO_BTUPS As Double = 948.4517
	Private Const CALPS_TO_BTUPS As Double = CAL_TO_BTU
	Private Const CALPM_TO_BTUPS As Double = CALPS_TO_BTUPS / MIN_TO_SEC
	Private Const CALPH_TO_BTUPS As Double = CALPS_TO_BTUPS / HR_TO_SEC
	Private Const CALPD_TO_BTUPS As Double = CALPS_TO_BTUPS / DAY_TO_SEC
	Private Const KCALPS_TO_BTUPS As Double = KCAL_TO_BTU
	Private Const KCALPM_TO_BTUPS As Double = KCALPS_TO_BTUPS / MIN_TO_SEC
	Private Const KCALPH_TO_BTUPS As Double = KCALPS_TO_BTUPS / HR_TO_SEC
	Private Const KCALPD_TO_BTUPS As Double = KCALPS_TO_BTUPS / DAY_TO_SEC

#End Region

#Region " Force / Shear, dynes / cm "

	' Newtons per Meter to base units.
	Friend Const NPM_TO_DYNPCM As Double = 1000.0# 'dynes_p_cm_per_N_p_m
	''' <summary>
	''' Force per length in dyn/cm: 1 N/m = 1e5 dyn over 100 cm = 1000, and 1 N/cm = 1e5.
	''' </summary>
	Private Const NPCM_TO_DYNPCM As Double = 100000.0#

	' lbf / ft to dynes/cm
	Private Const LBFPFT_TO_DYNPCM As Double = 14593.903354144

	' lbf / in to dynes/cm
	Private Const LBFPIN_TO_DYNPCM As Double = 12.0# * LBFPFT_TO_DYNPCM

#End Region

#Region " Force / Shear, lbm / ft / sec "

	' Kgm/s to lbm/ft/sec
	Private Const KGPCM_TO_LBMFT As Double = 67.19690688969898
	Friend Const KGPM_TO_LBMFT As Double = 0.6719690688969898
	''' <summary>
	''' Per inch is 12 times per foot, so 1 / IN_TO_FT ≈ 12.
	''' </summary>
	Private Const LBMPIN_TO_LBMFT As Double = 1.0# / IN_TO_FT

#End Region

#Region " Percent and Decimal Conversion "

	Friend Const PCT_TO_DEC As Double = 1.0# / 100.0#       ' Percent to Decimal.
	Friend STP_DENSITY As Double     ' STP Density Standard

	Friend NORMAL_DENSITY As Double

	Friend STP_PRESSURE As Double         ' psia
	Friend STP_TEMPERATURE As Double         ' R
#End Region

	''' <summary>
	''' 1 / 0.57818 ≈ 1.7296, the same W/m-K multiplier that Convert_From_Btu_p_hr_ft_R returns, so
	''' both directions agree.
	''' </summary>
	Friend Const WPMK_TO_BTUPFT_HR_R As Double = 0.5781760768583655

	Friend Const JPKG_K_TO_BTUP_LBM_R As Double = 0.0002390080349842631
	''' <summary>
	''' Its reciprocal is about 2324.4 J/kg per Btu/lbm, which appears divided by 1000 as the kJ/kg
	''' multiplier in Convert_From_Btu_p_lbm.
	''' </summary>
	Friend Const JPKG_TO_BTUPLBM As Double = 0.0004302144629716736

	''' <summary>
	''' Universal gas constant in Btu/lbmol-R.
	''' </summary>
	Friend Const R_Universal As Double = 1.98720475086

#End Region

#End Region

	''' <summary>
	''' Returns the first family index from 0 through 37 for which IsUnitsInFamily accepts the name,
	''' or -1 when none does. A name listed in two families resolves to the lower index. In
	''' EXE_Mode, On Error Resume Next is active, so run-time errors in the loop are not raised to
	''' the caller.
	''' </summary>
	Friend Function GetUnitFamilyIndexFromUnitName(ByVal CheckUnitName As String) As Integer
		If GlobalMod.EXE_Mode Then On Error Resume Next
		Dim i As Integer
		GetUnitFamilyIndexFromUnitName = -1
		For i = 0 To 37
			If IsUnitsInFamily(i, CheckUnitName) Then
				GetUnitFamilyIndexFromUnitName = i
				Exit For
			End If
		Next
	End Function

	''' <summary>
	''' Returns the multiplier from oldUnits to NewUnits within family unitType by dividing the
	''' family helper's result for oldUnits by its result for NewUnits. Identical names, compared
	''' without case, return 1 before any helper runs. Family numbers with no branch fall out of the
	''' Select and also return 1.
	''' </summary>
	Friend Function GetConversionFactor(ByVal unitType As Integer, ByVal oldUnits As String, ByVal NewUnits As String) As Double
		If oldUnits = NewUnits Then
			Return 1.0#
		End If
		Select Case unitType
			' Families 0 and 10 share the length helper, and 9 and 29 share the power helper.
			Case 0, 10
				Return Convert_To_Feet(oldUnits) / Convert_To_Feet(NewUnits)
			Case 1
				Return Convert_To_Feet_Squared(oldUnits) / Convert_To_Feet_Squared(NewUnits)
			Case 2
				Return Convert_To_Feet_Cubed(oldUnits) / Convert_To_Feet_Cubed(NewUnits)
			Case 3
				Return Convert_to_FPS(oldUnits) / Convert_to_FPS(NewUnits)
			Case 4
				Return Convert_To_CFS(oldUnits) / Convert_To_CFS(NewUnits)
			Case 5
				Return Convert_To_lbm_s(oldUnits) / Convert_To_lbm_s(NewUnits)
			Case 6
			Case 7
			Case 30
				Return Convert_To_DeltaRankine(oldUnits) / Convert_To_DeltaRankine(NewUnits)
			Case 8
				Return Convert_To_lbm_ft3(oldUnits) / Convert_To_lbm_ft3(NewUnits)
			Case 9, 29
				Return Convert_To_Btu_p_s(oldUnits) / Convert_To_Btu_p_s(NewUnits)
			Case 11
			Case 12
			Case 13
				Return Convert_To_PsiaPerFt(oldUnits) / Convert_To_PsiaPerFt(NewUnits)
			Case 14
				Return Convert_To_Btu_p_s_ft2(oldUnits) / Convert_To_Btu_p_s_ft2(NewUnits)
			Case 15
				Return Convert_To_Btu_p_hr_ft_R(oldUnits) / Convert_To_Btu_p_hr_ft_R(NewUnits)
			Case 16
				Return Convert_To_Btu_p_lbm_R(oldUnits) / Convert_To_Btu_p_lbm_R(NewUnits)
			Case 17
				Return Convert_To_Btu_p_hr_ft2_R(oldUnits) / Convert_To_Btu_p_hr_ft2_R(NewUnits)
			Case 18
				Return Convert_To_hr_R_p_Btu(oldUnits) / Convert_To_hr_R_p_Btu(NewUnits)
			Case 19
				Return Convert_To_lbm_p_sec_ft(oldUnits) / Convert_To_lbm_p_sec_ft(NewUnits)
			Case 20
				Return Convert_To_USDollars(oldUnits) / Convert_To_USDollars(NewUnits)
			Case 21
				Return Convert_To_Btu_p_lbm(oldUnits) / Convert_To_Btu_p_lbm(NewUnits)
			Case 24
				Return Convert_To_hrs(oldUnits) / Convert_To_hrs(NewUnits)
			Case 34
				Return Convert_To_FtPerFt(oldUnits) / Convert_To_FtPerFt(NewUnits)
			Case 31
				Return Convert_To_lbm_p_ft(oldUnits) / Convert_To_lbm_p_ft(NewUnits)
			Case 32
				Return Convert_To_lbm(oldUnits) / Convert_To_lbm(NewUnits)
			Case 35
				Return 1.0#
		End Select
		Return 1.0#
	End Function

	''' <summary>
	''' Scans every family 0 to 37 when FamilyType is -1, otherwise only the given one. Returns the
	''' first family that is switched on (FamilyStatus = 1) yet has no unit with Status 1. Returns
	''' -1 when each scanned family passed or was off.
	''' </summary>
	Public Function CheckForAtleastOne(ByVal FamilyType As Integer) As Integer
		Dim lastFamily, unitIndex, found, firstFamily As Integer
		Dim familyIndex As Integer
		If FamilyType = -1 Then
			firstFamily = 0
			lastFamily = 37
		Else
			firstFamily = FamilyType
			lastFamily = FamilyType
		End If
		For familyIndex = firstFamily To lastFamily
			With UnitFamily(familyIndex)
				If .FamilyStatus = 1 Then
					found = 0
					' Unit slots start at 1. A family with NumUnits = 0 skips the loop, keeps
					' found = 0 and is reported.
					For unitIndex = 1 To .NumUnits
						If .UnitType(unitIndex).Status = 1 Then
							found = -1
							Exit For
						End If
					Next
					' found is an Integer flag. Not 0 is -1 (True) and Not -1 is 0 (False), so
					' this bitwise Not works only because found holds exactly 0 or -1.
					If Not found Then
						Return familyIndex
					End If
				End If
			End With
		Next
		Return -1
	End Function

	''' <summary>
	''' Absolute units pass straight through with the value unchanged. For any other unit, the name
	''' is first rewritten to an absolute name, then ConvertPressure converts the value from the old
	''' name to the new one.
	''' </summary>
	Friend Sub CnvToAbsPress(ByVal OldValue As Double, ByVal oldUnits As String, ByRef NewValue As Double, ByRef NewUnits As String)
		If IsPressAbsolute(oldUnits) Then
			NewValue = OldValue
			NewUnits = oldUnits
			Exit Sub
		End If
		' Handles names ending in a gauge tag. For "kPa (g)", InStr gives 5 and Left(…, 3) keeps
		' "kPa", dropping the "(" and the character before it.
		Dim gaugePos As Integer = InStr(oldUnits, "(g)", CompareMethod.Text)
		If gaugePos > 0 Then
			NewUnits = Trim(Left(oldUnits, gaugePos - 2))
		Else
			' Without the tag, only psig, psfg and barG have their own absolute partners; any
			' other gauge name becomes psia.
			Select Case oldUnits
				Case "psig"
					NewUnits = "psia"
				Case "psfg"
					NewUnits = "psfa"
				Case "barG"
					NewUnits = "bar"
				Case Else
					NewUnits = "psia"
			End Select
		End If
		' Runs only after NewUnits is set, so the value conversion always targets the rewritten
		' name.
		NewValue = ConvertPressure(OldValue, oldUnits, NewUnits)
	End Sub

	''' <summary>
	''' Returns only a differential unit name and converts no value. Absolute names are reused as
	''' is, and "(g)" names lose the tag. psig, psfg and barG map to psid, psfd and bar, and any
	''' other name maps to psid.
	''' </summary>
	Public Function CnvToPressDiff(ByVal PressureUnits As String) As String
		Dim diffUnits As String
		If IsPressAbsolute(PressureUnits) Then
			diffUnits = PressureUnits
		Else
			Dim gaugePos As Integer = InStr(PressureUnits, "(g)", CompareMethod.Text)
			If gaugePos > 0 Then
				' Unlike CnvToAbsPress, the result is not trimmed; for "kPa (g)" it is still "kPa"
				' because the space sits directly before the "(".
				diffUnits = Left(PressureUnits, gaugePos - 2)
			Else
				Select Case PressureUnits
					Case "psig"
						diffUnits = "psid"
					Case "psfg"
						diffUnits = "psfd"
					Case "barG"
						diffUnits = "bar"
					Case Else
						diffUnits = "psid"
				End Select
			End If
		End If
		Return diffUnits
	End Function

	''' <summary>
	''' Returns how many of the named thermal conductivity units equal 1 Btu/hr-ft-R, so a value in
	''' Btu/hr-ft-R times the result is in Units, e.g. 10 × 1.7296 ≈ 17.3 W/m-K. The name is trimmed
	''' before matching.
	''' </summary>
	Public Function Convert_From_Btu_p_hr_ft_R(ByVal Units As String) As Double
		Units = Trim(Units)
		Dim factor As Double
		Dim msg As Object
		Select Case Units
			Case "Btu/hr-ft-R"
				factor = 1.0#
			Case "Btu/s-ft-R"
				factor = 0.0002777777777777778
			Case "Btu-in/s-ft2-R"
				' The 12 in per ft over 3600 s gives ≈ 0.0033333, the same value as
				' LBMPHRIN_TO_LBMPSFT, which is reused here.
				factor = LBMPHRIN_TO_LBMPSFT
			Case "cal/s-cm-K"
				factor = 0.004134122983870968
			Case "lbf/hr-R"
				factor = 777.6400490846399
			Case "lbf/s-R"
				factor = 0.2160111247457333
			Case "kW/m-K"
				factor = 0.0017295769230607023
			Case "W/m-K"
				factor = 1.7295769230607023
			' An unknown name beeps, shows a modal warning and returns 1, so the caller goes on
			' with the value unconverted.
			Case Else
				msg = "An incorrect set of units was passed to the thermal conductivity"
				msg = msg + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
				msg = msg + Space(6) + Units
				Beep()
				MsgBox(msg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
				factor = 1.0#
		End Select
		Return factor
	End Function

	''' <summary>
	''' Multiplier from 1 Btu/hr-ft2-R to the named convection coefficient unit. Per-second is
	''' 1/3600, and kW/m2-K is the W/m2-K figure divided by 1000.
	''' </summary>
	Public Function Convert_From_Btu_p_hr_ft2_R(ByVal Units As String) As Double
		Units = Trim(Units)
		Dim factor As Double
		Dim msg As Object
		Select Case Units
			Case "Btu/hr-ft2-R"
				factor = 1.0#
			Case "Btu/s-ft2-R"
				factor = 0.0002777777777777778
			Case "kW/m2-K"
				factor = 0.005674465152254476
			Case "W/m2-K"
				factor = 5.674465152254475
			Case Else
				msg = "An incorrect set of units was passed to the convection coefficient"
				msg = msg + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
				msg = msg + Space(6) + Units
				Beep()
				MsgBox(msg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
				factor = 1.0#
		End Select
		Return factor
	End Function

	''' <summary>
	''' Multiplier from 1 Btu/lbm to the named enthalpy unit. 777.64 is 1 / FT_LBF_TO_BTU, and
	''' 2.3244 is 1 / JPKG_TO_BTUPLBM divided by 1000.
	''' </summary>
	Public Function Convert_From_Btu_p_lbm(ByVal Units As String) As Double
		Units = Trim(Units)
		Dim factor As Double
		Dim msg As Object
		Select Case Units
			Case "Btu/lbm"
				factor = 1.0#
			Case "ft-lbf/lbm"
				factor = 777.6400490846399
			Case "kJ/kg"
				factor = 2.3244220872831107
			Case Else
				msg = "An incorrect set of units was passed to the enthalpy"
				msg = msg + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
				msg = msg + Space(6) + Units
				Beep()
				MsgBox(msg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
				factor = 1.0#
		End Select
		Return factor
	End Function

	''' <summary>
	''' Multiplier from 1 Btu/lbm-R to the named specific heat unit. 777.64 is again 1 /
	''' FT_LBF_TO_BTU, and 4.18396 is 1 / JPKG_K_TO_BTUP_LBM_R divided by 1000.
	''' </summary>
	Public Function Convert_From_Btu_p_lbm_R(ByVal Units As String) As Double
		Units = Trim(Units)
		Dim factor As Double
		Dim msg As Object
		Select Case Units
			Case "Btu/lbm-R"
				factor = 1.0#
			Case "cal/g-K"
				factor = 1.000080997983871
			Case "ft-lbf/lbm-R"
				factor = 777.6400490846399
			Case "kJ/kg-K"
				factor = 4.1839597571096
			' Because of the Trim, " kJ/kg-K " still matches; any other name lands here and yields
			' 1 after the warning.
			Case Else
				msg = "An incorrect set of units was passed to the specific heat"
				msg = msg + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
				msg = msg + Space(6) + Units
				Beep()
				MsgBox(msg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
				factor = 1.0#
		End Select
		Return factor
	End Function

End Module
