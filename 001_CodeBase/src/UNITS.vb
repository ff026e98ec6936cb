' Converts engineering values between named units that are grouped into numbered unit families.
' The constants hold multipliers from each unit to a reference unit of its kind, such as ft, ft3,
' s, lbm, psi or Btu/s. GetConversionFactor picks a family-specific Convert_To_* lookup and
' divides the old unit's multiplier by the new unit's multiplier. ConvertValue finds the family
' from the target unit name, sends pressure and temperature families to ConvertPressure and
' ConvertTemperature, and sends every other family through GetConversionFactor. The family list
' lives in the shared UnitFamily array, which the helpers here scan by index 0 to 40. Option
' Compare Text makes every string comparison in the module case-insensitive, including each Select
' Case over unit names, so "PSIG" matches "psig".
Option Compare Text

Partial Module UNITS
    ' Unit family numbers (of UnitFamily) by the kind of data converted in GetConversionFactor.
    Private Enum Sections
        ''' <summary>
        ''' Members take their numbers from the family constants, so several members can share one
        ''' value. For example, the three flow members all equal VOLFLOWRATE_UNITS, and the two
        ''' pressure-data members both equal PRESSURE_UNITS. A Select Case on any one of them
        ''' therefore matches all of them. ConvertValue compares a UnitFamily index against these
        ''' members, so the enum and the array use the same numbering.
        ''' </summary>
        SectCharacterDataId = LENGTH_UNITS
        SectAreaDataId = AREA_UNITS
        SectVolumeDataId = VOLUME_UNITS
        SectVelocity_Data = VELOCITY_UNITS
        SectFlowDataId = VOLFLOWRATE_UNITS
        SectFlowData2Id = VOLFLOWRATE_UNITS
        SectFlowData3Id = VOLFLOWRATE_UNITS
        SectMassFlowDataId = MASSFLOWRATE_UNITS
        SectPressureDataId = PRESSURE_UNITS
        SECT_PRESSURE_DATA_ID = PRESSURE_UNITS
        SECT_TEMP_DATA_ID = TEMPERATURE_UNITS
        SectDensityDataId = DENSITY_UNITS
        SECT_POWER_DATA_ID = POWER_UNITS
        SectRoughnessDataId = DIAMETER_UNITS
        SectStatPressureDataId = PRESSURE_DIFF_UNITS
        SectPumpHeadDataId = PRESSURE_DIFF_UNITS
        SECT_ABS_PRESSURE_DATA_ID = PRESSURE_ABS_UNITS
        SectSurfaceTensionDataId = PRESSURE_GRAD_UNITS
        sectPowerDensity = HEATFLUX_UNITS
        SECT_BTU_HR_FTR_DATA_ID = CONDUCTIVITY_UNITS
        SECT_BTU_LBMR_DATA_ID = SPECIFICHEAT_UNITS
        SECT_BTU_HR_FT2R_DATA_ID = CONVECTCOEFF_UNITS
        SECT_SEC2FT5_DATA_ID = RESISTANCE_UNITS
        SECT_LBM_SECFT_DATA_ID = VISCOSITY_UNITS
        SECT_BTU_LBM_DATA_ID = ENTHALPY_UNITS
        SECT_BTU_KG_DATA_ID = ENTHALPY_UNITS
        SECT_FRACTION_DEC_DATA_ID = PERCENT_UNITS
        SECT_HRRPBTU_DATA_ID = THERM_RESISTANCE_UNITS
        SECT_TIME_DATA_ID = TIME_UNITS
        SectHeatCapacityDataId = HEATRATE_UNITS
        SECT_Temp_Delta_Data_ID = TEMPERATURE_DIFF_UNITS
        SECT_LBM_FT_DATA_ID = WEIGHT_PER_LENGTH_UNITS
        SECT_LBM_DATA_ID = MASS_UNITS
        SECT_KW_HR_DATA_ID_PROC_ANAL = ENERGY_UNITS
        SECTFT_FTDataId = HEAD_GRADIENT_UNITS
        SECT_POT_DATA_ID = INERTIA_UNITS
        SECT_LBF_FT_DATA_ID = TORQUE_UNITS
        SECT_CUFT_LBM_DATA_ID = SPECIFICVOLUME_UNITS
        SECTTimeHrsDataId = TIME_LONG_UNITS
        SECT_LBF_DATA_ID = FORCE_UNITS
        SECT_DEGREE_ANGLE_DATA_ID = ANGLE_UNITS
        SECT_DECIMAL_SEC_DATA_ID = SEC_UNITS
        SECT_FREQUENCY_DATA_ID = TIME_INVERSE_UNITS
        SECT_NO_DIMENSION_DATA_ID = NO_UNITS
        SECT_PERCENT_DATA_ID = NO_UNITS
        SECT_Ratio_Data_ID = NO_UNITS
    End Enum
    ' Procurement and operating costs are both in the money family.
    Private Const SECT_PROCUREMENT_COST_DATA_ID As Integer = MONETARY_UNITS
    ''' <summary>
    ''' These are Integer constants rather than enum members, but GetConversionFactor matches them
    ''' in the same Select Case on UnitType.
    ''' </summary>
    Private Const SECT_OPERATING_COST_DATA_ID As Integer = MONETARY_UNITS
    '****************************************************************************
    '      UNITS.BAS - This file contains all functions and subroutines
    '                  necessary for performing numerous units
    '                  conversions.
    '******************************************************************************/
    ' Gravitational constants:
    Public Const ONE_G As Double = 32.17404 ' Value in terms of lbm and ft
    ''' <summary>
    ''' ONE_G above has the same value, 32.17404, as SLUG_TO_LBM, SLPFT3_TO_LBMFT3, SLUGPS_TO_LBMPS
    ''' and LBFSPFT2_TO_LBMPSFT.
    ''' </summary>
    Public Const ONE_G_SI As Double = 9.81 ' Value in SI units.
    ' Note that this value has been rounded from the actual of 9.80665
    Public UnitFamily() As CUnitFamily


    'Old Definitions
    ' conversion factors
    '** Note that the UnitFamily object actually has a scale factor defined for
    '** each unit. This scale factor is applied to both input and output values.
    '** The individual scale factors should pretty much reflect the conversions
    '** listed below EXCEPTING temperature and pressure which are for the time
    '** being handled separately because they either require more than just a
    '** straight linear translation or because there are differences in
    '** notation.
    ' Length:
    Public Const M_TO_FT As Double = 3.28084#
    ''' <summary>
    ''' These factors scale M_TO_FT = 3.28084 by 1000, 1/100 and 1/1000. IN_TO_FT is 1/12 rounded to
    ''' 0.08333333, and that rounding carries into the inch-based factors further down. For example,
    ''' LBMPIN_TO_LBMFT is 1/0.08333333 = 12.00000048.
    ''' </summary>
    Private Const KM_TO_FT As Double = 3280.84
    Private Const CM_TO_FT As Double = 0.0328084
    Public Const MM_TO_FT As Double = 0.00328084
    Public Const IN_TO_FT As Double = 0.08333333
    Public Const MI_TO_FT As Double = 5280.0#
    Private Const MICROIN_TO_FT As Double = 0.00000008333333
    Private Const MICRON_TO_FT As Double = 0.0000032808400000000003
    ' Volume:
    Private Const M3_TO_FT3 As Double = 35.31467
    Private Const CM3_TO_FT3 As Double = 0.00003531467
    Private Const MM3_TO_FT3 As Double = 0.00000003531467
    Private Const L_TO_FT3 As Double = 0.03531467
    Private Const IN3_TO_FT3 As Double = 0.0005787037
    Private Const GAL_TO_FT3 As Double = 0.1336806
    Private Const BAR_TO_FT3 As Double = 5.614426
    Private Const ACREFT_TO_FT3 As Double = 43560.0#
    ' Time:
    Public Const MIN_TO_SEC As Double = 60.0#
    Public Const HR_TO_SEC As Double = 3600.0
    ''' <summary>
    ''' YEAR_TO_SEC uses a 365-day year: 365 × 86400 = 31536000 s. YEAR_TO_HR uses the same year:
    ''' 365 × 24 = 8760 h.
    ''' </summary>
    Private Const DAY_TO_SEC As Double = 86400.0
    Private Const MS_TO_SEC As Double = 0.001
    Private Const YEAR_TO_SEC As Double = 31536000.0
    Private Const HR_TO_MIN As Double = 60.0
    Private Const DAY_TO_HR As Double = 24.0
    Private Const YEAR_TO_HR As Double = 8760.0
    ' Velocity:
    Private Const FPM_TO_FPS As Double = 0.016666666666666666
    Private Const FPH_TO_FPS As Double = 0.0002777777777777778
    Private Const FPD_TO_FPS As Double = 0.000011574074074074073
    Private Const INPS_TO_FPS As Double = 0.08333333
    Private Const INPM_TO_FPS As Double = 0.0013888888333333333
    Private Const MIPH_TO_FPS As Double = 1.4666666666666666
    Private Const MIPD_TO_FPS As Double = 0.06111111111111111
    Public Const MPS_TO_FPS As Double = 3.28084
    Private Const MPM_TO_FPS As Double = 0.05468066666666667
    Private Const MPH_TO_FPS As Double = 0.0009113444444444445
    Private Const MPD_TO_FPS As Double = 0.00003797268518518518
    Private Const KMPS_TO_FPS As Double = 3280.84
    Private Const KMPM_TO_FPS As Double = 54.68066666666667
    Private Const KMPH_TO_FPS As Double = 0.9113444444444445
    Private Const KMPD_TO_FPS As Double = 0.037972685185185186
    Private Const CMPS_TO_FPS As Double = 0.0328084
    Private Const CMPM_TO_FPS As Double = 0.0005468066666666667
    Private Const CMPH_TO_FPS As Double = 0.000009113444444444446
    ' Volumetric Flow Rate:
    Private Const F3PM_TO_FT3PS As Double = 0.016666666666666666
    Private Const F3PH_TO_FT3PS As Double = 0.0002777777777777778
    Private Const F3PD_TO_FT3PS As Double = 0.000011574074074074073
    Private Const M3PS_TO_FT3PS As Double = 35.31467
    Private Const M3PM_TO_FT3PS As Double = 0.5885778333333334
    Private Const M3PH_TO_FT3PS As Double = 0.009809630555555556
    Private Const M3PD_TO_FT3PS As Double = 0.00040873460648148147
    Private Const CM3PS_TO_FT3PS As Double = 0.00003531467
    Private Const CM3PM_TO_FT3PS As Double = 5.885778333333333e-07
    Private Const CM3PH_TO_FT3PS As Double = 9.809630555555555e-09
    Private Const MM3PS_TO_FT3PS As Double = 0.00000003531467
    Private Const MM3PM_TO_FT3PS As Double = 5.885778333333333e-10
    Private Const MM3PH_TO_FT3PS As Double = 9.809630555555556e-12
    Private Const LPS_TO_FT3PS As Double = 0.03531467
    Private Const LPM_TO_FT3PS As Double = 0.0005885778333333333
    Private Const LPH_TO_FT3PS As Double = 9.809630555555555e-06
    Private Const IN3PS_TO_FT3PS As Double = 0.0005787037
    Private Const IN3PM_TO_FT3PS As Double = 0.000009645061666666666
    Private Const IN3PH_TO_FT3PS As Double = 0.00000016075102777777779
    Private Const GPS_TO_FT3PS As Double = 0.1336806
    Public Const GPM_TO_FT3PS As Double = 0.0022280100000000003
    Private Const GPH_TO_FT3PS As Double = 0.000037133500000000006
    Private Const GPD_TO_FT3PS As Double = 0.0000015472291666666667
    Private Const GUKPS_TO_FT3PS As Double = 0.16055040060000003
    Private Const GUKPM_TO_FT3PS As Double = 0.0026758400100000005
    Private Const GUKPH_TO_FT3PS As Double = 0.00004459733350000001
    Private Const GUKPD_TO_FT3PS As Double = 0.0000018582222291666668
    Private Const BPS_TO_FT3PS As Double = 5.614426
    Private Const BPM_TO_FT3PS As Double = 0.09357376666666667
    Public Const BPH_TO_FT3PS As Double = 0.0015595627777777777
    Private Const BPD_TO_FT3PS As Double = 0.00006498178240740741
    Private Const ACREFTPS_TO_FT3PS As Double = 43560.0
    Private Const ACREFTPM_TO_FT3PS As Double = 726.0
    Private Const ACREFTPH_TO_FT3PS As Double = 12.1
    Private Const ACREFTPD_TO_FT3PS As Double = 0.5041666666666667
    ' Mass Flow Rate and Mass:
    Private Const TON_TO_LBM As Double = 2000.0#
    Public Const KG_TO_LBM As Double = 2.204623
    Private Const GRAM_TO_LBM As Double = 0.002204623 '1000 grams = 1Kg
    Private Const SLUG_TO_LBM As Double = 32.17404 'gravitational constant expressed in terms of lbm/s2
    Private Const MTON_TO_LBM As Double = 2204.623 'Metric ton 1000Kg
    Private Const LBMPM_TO_LBMPS As Double = 0.016666666666666666
    Private Const LBMPH_TO_LBMPS As Double = 0.0002777777777777778
    Private Const LBMPD_TO_LBMPS As Double = 0.000011574074074074073
    Private Const TPS_TO_LBMPS As Double = 2000.0#
    Private Const TPM_TO_LBMPS As Double = 33.333333333333336
    Private Const TPH_TO_LBMPS As Double = 0.5555555555555556
    Private Const TPD_TO_LBMPS As Double = 0.023148148148148147
    Private Const KGPS_TO_LBMPS As Double = 2.204623
    Private Const KGPM_TO_LBMPS As Double = 0.03674371666666667
    Public Const KGPH_TO_LBMPS As Double = 0.0006123952777777778
    Private Const KGPD_TO_LBMPS As Double = 0.00002551646990740741
    Private Const GRAMPS_TO_LBMPS As Double = 0.002204623
    Private Const GRAMPM_TO_LBMPS As Double = 0.00003674371666666667
    Private Const SLUGPS_TO_LBMPS As Double = 32.17404
    Private Const SLUGPM_TO_LBMPS As Double = 0.536234
    Private Const SLUGPH_TO_LBMPS As Double = 0.008937233333333332
    Private Const SLUGPD_TO_LBMPS As Double = 0.0003723847222222222
    Private Const MTPS_TO_LBMPS As Double = 2204.623
    Private Const MTPM_TO_LBMPS As Double = 36.743716666666664
    Private Const MTPH_TO_LBMPS As Double = 0.6123952777777778
    Private Const MTPD_TO_LBMPS As Double = 0.02551646990740741
    ' Temperature:
    Public Const K_TO_R As Double = 1.8 'value used for both Rankine to Kelvin and Rankine to Celsius
    ' Pressure:
    Private Const PSF_TO_PSI As Double = 0.006944444
    Public Const PA_TO_PSI As Double = 0.0001450377
    Private Const KPA_TO_PSI As Double = 0.1450377
    Public Const MPA_TO_PSI As Double = 145.0377
    Private Const FTH2O_TO_PSI As Double = 0.4335275
    Private Const INH2O_TO_PSI As Double = 0.0361263
    Private Const DYNPCM2_TO_PSI As Double = 0.00001450377
    Private Const BAR_TO_PSI As Double = 14.50377
    Public Const ATM_TO_PSI As Double = 14.69598 ' As of 10 June 1996 changed from
    '                           14.7 to 14.69598 for consistency
    ' with PUnits.inc, which corresponds to
    ' standard atmospheric conditions
    Private Const INHG_TO_PSI As Double = 0.4911548
    Private Const MMHG_TO_PSI As Double = 0.01933678
    Private Const MMH20_TO_PSI As Double = 0.0014222953779958153
    Private Const CMH20_TO_PSI As Double = 0.014222953779958152
    Private Const MH20_TO_PSI As Double = 1.4222953779958152
    Private Const KGPCM2_TO_PSI As Double = 14.22334
    Private Const MBAR_TO_PSI As Double = 0.01450377
    ' Density:
    Private Const GRPCM3_TO_LBMFT3 As Double = 62.42796548856325
    Public Const GRPL_TO_LBMFT3 As Double = 0.062427965488563254
    Private Const KGPCM3_TO_LBMFT3 As Double = 62427.965488563255
    Private Const KGPL_TO_LBMFT3 As Double = 62.42796548856326
    Public Const KGPM3_TO_LBMFT3 As Double = 0.06242796548856326
    Private Const LBMPGAL_TO_LBMFT3 As Double = 7.480516993490453
    Private Const LBMPIN3_TO_LBMFT3 As Double = 1728.0000110592
    Public Const SGH20_TO_LBMFT3 As Double = 62.375
    ' Note: Moved to General Properties
    Public SGAIR_TO_LBMFT3 As Single
    Private Const SLPFT3_TO_LBMFT3 As Double = 32.17404
    ' Absolute Viscosity
    Public Const CP_TO_LBMPSFT As Double = .00067197
    Private Const P_TO_LBMPSFT As Double = 0.067197
    Public Const KGPSM_TO_LBMPSFT As Double = 0.6719690688969898
    Public Const PS_TO_LBMPSFT As Double = 0.6719690688969898 'PS has the same conversion as KGPSM
    'which is the shape file conversion factor
    'between cp and Lb/ft s but it was here first

    Private Const KGPSCM_TO_LBMPSFT As Double = 67.19690688969898
    Private Const KGPSMM_TO_LBMPSFT As Double = 671.9690688969898
    Private Const LBFHRPFT2_TO_LBMPSFT As Double = 115826.544
    Private Const LBFHRPIN2_TO_LBMPSFT As Double = 16679023.670321867
    Private Const LBFSPFT2_TO_LBMPSFT As Double = 32.17404
    Private Const LBFSPIN2_TO_LBMPSFT As Double = 4633.062130644963
    Private Const LBMPHRFT_TO_LBMPSFT As Double = 0.0002777777777777778
    Private Const LBMPHRIN_TO_LBMPSFT As Double = 0.0033333334666666723
    Private Const LBMPSIN_TO_LBMPSFT As Double = 12.00000048000002
    ' Work Rate:
    Public Const HP_TO_BTUPS As Double = .7069
    ' Work:
    Private Const NEWTON_TO_LBF As Double = 0.22473221202854232
    ' Heat Energy:
    Public Const FT_LBF_TO_BTU As Double = 0.00128506746
    ''' <summary>
    ''' KCAL_TO_BTU is 1000 times CAL_TO_BTU, and both match CALPS_TO_BTUPS and KCALPS_TO_BTUPS in
    ''' the power table.
    ''' </summary>
    Public Const CAL_TO_BTU As Double = 0.003968
    Public Const KCAL_TO_BTU As Double = 3.968
    Public Const KJ_TO_BTU As Double = 0.94781712
    ' Power:
    Private Const BTU_TO_KWHR As Double = 0.0002930710702691019
    Private Const CAL_TO_KWHR As Double = 0.0000011629060068277963
    Private Const KCAL_TO_KWHR As Double = 0.0011629060068277964
    Private Const KJ_TO_KWHR As Double = 0.0002777777777777778
    Private Const MJ_TO_KWHR As Double = 0.2777777777777778
    Private Const MWHR_TO_KWHR As Integer = 1000
    Private Const WHR_TO_KWHR As Integer = 0
    Private Const HPHR_TO_KWHR As Double = 0.7458189824636212
    ' Power:
    Private Const BTUPM_TO_BTUPS As Double = 0.016666666666666666
    Private Const BTUPH_TO_BTUPS As Double = 0.0002777777777777778
    Private Const BTUPD_TO_BTUPS As Double = 0.000011574074074074073
    Public Const FPPS_TO_BTUPS As Double = .00128506746
    Private Const FPPM_TO_BTUPS As Double = 0.000021417791000000002
    Private Const FPPH_TO_BTUPS As Double = 0.00000035696318333333335
    Private Const FPPD_TO_BTUPS As Double = 0.000000014873465972222223
    Private Const KJPH_TO_BTUPS As Double = 0.0002632825333333333
    Private Const KJPD_TO_BTUPS As Double = 0.000010970105555555555
    Public Const WATT_TO_BTUPS As Double = 0.0009484516
    Private Const KW_TO_BTUPS As Double = 0.9484516
    Private Const MW_TO_BTUPS As Double = 948.4517
    Private Const CALPS_TO_BTUPS As Double = 0.003968
    Private Const CALPM_TO_BTUPS As Double = 0.00006613333333333333
    Private Const CALPH_TO_BTUPS As Double = 0.0000011022222222222222
    Private Const CALPD_TO_BTUPS As Double = 0.00000004592592592592593
    Private Const KCALPS_TO_BTUPS As Double = 3.968
    Private Const KCALPM_TO_BTUPS As Double = 0.06613333333333334
    Private Const KCALPH_TO_BTUPS As Double = 0.0011022222222222223
    Private Const KCALPD_TO_BTUPS As Double = 0.00004592592592592592
    ' Linear Density
    Private Const KGPCM_TO_LBMFT As Double = 67.19690688969898
    Public Const KGPM_TO_LBMFT As Double = 0.6719690688969898
    Private Const LBMPIN_TO_LBMFT As Double = 12.00000048000002
    'Unit of Fraction
    Public Const PCT_TO_DEC As Double = 0.01
    '  Unit of angle in Degree
    Public Const DEGREES_PER_RADIAN As Double = 57.29577866666166
    ' conditions
    Public STP_DENSITY As Single
    ''' <summary>
    ''' Like SGAIR_TO_LBMFT3, these Single fields have no initializer, so they read 0 until some
    ''' code assigns them.
    ''' </summary>
    Public NORMAL_DENSITY As Single
    Public STP_PRESSURE As Single
    Public STP_TEMPERATURE As Single
    ' Conversion in specific heat capacity from W m-1 K-1 to Btu ft-1 hr-1 F-1
    ' Given that temp is in K and not R obtain by dividing W m-1 K-1 by 1.729577 Btu ft-1 hr-1 R-1 or is done straight
    ' NOTE factor to physical properties formats needed to be changed for thermal conductivities
    ' to the same values or should code be put in to change from one to another if only one is used

    Public Const WPMK_TO_BTUPFT_HR_R As Double = 0.5781760768583655
    Public Const JPKG_K_TO_BTUP_LBM_R As Double = 0.00023884585558014526    'J kg-1 K-1 (R) to Btu lbm-1 R-1
    ' Addition of conversion from SI Kinetic Energy in joules per kilogram to English Kinetic Energy Btu/lbm
    Public Const JPKG_TO_BTUPLBM As Double = 0.0004299225400442615
    Public Const R_Universal As Double = 1.9858532979618
    Public Function GetAllUnitString_DEAD(ByRef UnitType As Integer) As String
    End Function
    ''' <summary>
    ''' For each enabled family in slots 0 to 40, this passes in the preferred unit stored at the
    ''' same index of COMPDATA.ParameterData.PreferredUnits. UnitFamily and PreferredUnits must both
    ''' hold at least 41 entries before this runs. Disabled families are skipped.
    ''' </summary>
    Public Sub MakeAllPreferredUnitsAvailable()
        For n As Integer = 0 To 40
            If UnitFamily(n).FamilyStatus = UF_ENABLED Then
                UnitFamily(n).MakePreferredUnitAvailable(COMPDATA.ParameterData.PreferredUnits(n))
            End If
        Next
    End Sub
    Public Function GetUnitFamilyIndexFromUnitName(ByVal CheckUnitName As String) As Integer
        ' When EXE_Mode is set, run-time errors in this function are suppressed rather than raised
        ' to the caller.
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        ' The result stays -1 when no family in 0 to 40 claims the name. Otherwise the lowest
        ' matching index wins, so a name listed in two families resolves to the earlier one.
        GetUnitFamilyIndexFromUnitName = -1
        For i = 0 To 40
            If IsUnitsInFamily(i, CheckUnitName) Then
                GetUnitFamilyIndexFromUnitName = i
                Exit Function
            End If
        Next i
    End Function
    '
    ' return the unit style as a string
    '
    Public Function GetUnitStyleText(ByRef LocalUnitStyle As COMPDATA.unitstyleEnum) As String
        ' Any style value not listed below leaves the String result unassigned, so the caller
        ' receives Nothing.
        If EXE_Mode Then On Error Resume Next
        Select Case LocalUnitStyle
            Case unitstyleEnum.unitstyleWholeUnits
                GetUnitStyleText = "Whole Units"
            Case unitstyleEnum.unitstyleHundreds
                GetUnitStyleText = "Hundreds"
            Case unitstyleEnum.unitstyleThousands
                GetUnitStyleText = "Thousands"
            Case unitstyleEnum.unitstyleMillions
                GetUnitStyleText = "Millions"
            Case unitstyleEnum.unitstyleBillions
                GetUnitStyleText = "Billions (10^9)"
            Case unitstyleEnum.unitstyleTrillions
                GetUnitStyleText = "Trillions (10^12)"
        End Select
    End Function

    ''' <summary>
    ''' The result is a multiplier: value in oldUnits × factor = value in NewUnits. Most families
    ''' build it as To(old)/To(new), where To(x) converts one unit x into the family's reference
    ''' unit. Multiplying by To(old) reaches the reference unit, and dividing by To(new) leaves it
    ''' in NewUnits.
    ''' </summary>
    Public Function GetConversionFactor(ByVal UnitType As Integer, ByVal oldUnits As String, ByVal NewUnits As String) As Single
        Dim ConvFact As Single
        ' This is the default for every family the Select does not change. That covers the
        ' pressure and temperature cases and any UnitType number that matches no case, all of
        ' which return 1.
        ConvFact = 1.0#
        ' With Option Compare Text this equality test is case-insensitive, so "Psia" and "psia"
        ' exit early with 1.
        If oldUnits = NewUnits Then
            GetConversionFactor = 1.0#
            Exit Function
        End If
        ' NOTE = > only those groups having conversion factors should appear in this case statement
        Select Case UnitType
            ' Length and roughness share the foot-based lookup, even though their family numbers
            ' differ.
            Case Sections.SectCharacterDataId, Sections.SectRoughnessDataId
                ConvFact = Convert_To_Feet(oldUnits) / Convert_To_Feet(NewUnits)

            Case Sections.SectAreaDataId
                ConvFact = Convert_To_Feet_Squared(oldUnits) / Convert_To_Feet_Squared(NewUnits)

            Case Sections.SectVolumeDataId
                ConvFact = Convert_To_Feet_Cubed(oldUnits) / Convert_To_Feet_Cubed(NewUnits)

            Case Sections.SectVelocity_Data
                ConvFact = Convert_to_FPS(oldUnits) / Convert_to_FPS(NewUnits)

            ' All three flow members equal VOLFLOWRATE_UNITS, so this one case covers each of
            ' them.
            Case Sections.SectFlowDataId, Sections.SectFlowData2Id, Sections.SectFlowData3Id
                ConvFact = Convert_To_CFS(oldUnits) / Convert_To_CFS(NewUnits)

            Case Sections.SectMassFlowDataId
                ConvFact = Convert_To_lbm_s(oldUnits) / Convert_To_lbm_s(NewUnits)

            ' Leaving the factor at 1 here is why ConvertValue checks for pressure and temperature
            ' families first and never multiplies them by this result.
            Case Sections.SectPressureDataId, Sections.SECT_ABS_PRESSURE_DATA_ID
                'Do nothing pressure conversions are handled by the ConvertPressure function

            Case Sections.SECT_TEMP_DATA_ID
                'Do nothing temp conversions are handled by the ConvertTemperature Function

            Case Sections.SECT_Temp_Delta_Data_ID
                ConvFact = Convert_To_DeltaRankine(oldUnits) / Convert_To_DeltaRankine(NewUnits)

            Case Sections.SectDensityDataId
                ConvFact = Convert_To_lbm_ft3(oldUnits) / Convert_To_lbm_ft3(NewUnits)

            Case Sections.SectHeatCapacityDataId, Sections.SECT_POWER_DATA_ID
                ConvFact = Convert_To_Btu_p_s(oldUnits) / Convert_To_Btu_p_s(NewUnits)

            ' The factor is the result of converting a value of 1 from oldUnits to NewUnits,
            ' rather than a ratio of two lookups.
            Case Sections.SectStatPressureDataId
                ' The "OldValue" and "NewValue" must be converted to psia, so the
                ' calls to ConvertPressure() are set up appropriately
                ConvFact = ConvertPressure(1, oldUnits, NewUnits, -1)

            ' SectPumpHeadDataId has the same value, PRESSURE_DIFF_UNITS, as
            ' SectStatPressureDataId, so both names resolve to the same ConvertPressure call.
            Case Sections.SectPumpHeadDataId
                ConvFact = ConvertPressure(1, oldUnits, NewUnits, -1)

            Case Sections.SectSurfaceTensionDataId
                ConvFact = Convert_To_PsiaPerFt(oldUnits) / Convert_To_PsiaPerFt(NewUnits)

            Case Sections.sectPowerDensity
                ConvFact = Convert_To_Btu_p_s_ft2(oldUnits) / Convert_To_Btu_p_s_ft2(NewUnits)

            Case Sections.SECT_BTU_HR_FTR_DATA_ID
                ConvFact = Convert_To_Btu_p_hr_ft_R(oldUnits) / Convert_To_Btu_p_hr_ft_R(NewUnits)

            Case Sections.SECT_BTU_LBMR_DATA_ID
                ConvFact = Convert_To_Btu_p_lbm_R(oldUnits) / Convert_To_Btu_p_lbm_R(NewUnits)

            Case Sections.SECT_BTU_HR_FT2R_DATA_ID
                ConvFact = Convert_To_Btu_p_hr_ft2_R(oldUnits) / Convert_To_Btu_p_hr_ft2_R(NewUnits)

            Case Sections.SECT_SEC2FT5_DATA_ID
                ConvFact = Convert_To_s2_ft5(oldUnits) / Convert_To_s2_ft5(NewUnits)

            Case Sections.SECT_HRRPBTU_DATA_ID
                ConvFact = Convert_To_hr_R_p_Btu(oldUnits) / Convert_To_hr_R_p_Btu(NewUnits)

            Case Sections.SECT_LBM_SECFT_DATA_ID
                ConvFact = Convert_To_lbm_p_sec_ft(oldUnits) / Convert_To_lbm_p_sec_ft(NewUnits)

            ' Procurement and operating costs both equal MONETARY_UNITS, and both use the
            ' dollar-based ratio.
            Case SECT_PROCUREMENT_COST_DATA_ID, SECT_OPERATING_COST_DATA_ID
                ConvFact = Convert_To_USDollars(oldUnits) / Convert_To_USDollars(NewUnits)

            ' Both enthalpy members equal ENTHALPY_UNITS, so they share the per-lbm lookup.
            Case Sections.SECT_BTU_LBM_DATA_ID, Sections.SECT_BTU_KG_DATA_ID
                ConvFact = Convert_To_Btu_p_lbm(oldUnits) / Convert_To_Btu_p_lbm(NewUnits)

            Case Sections.SECT_TIME_DATA_ID
                ConvFact = Convert_To_seconds(oldUnits) / Convert_To_seconds(NewUnits)

            Case Sections.SECT_FREQUENCY_DATA_ID
                ConvFact = Convert_To_inverseseconds(oldUnits) / Convert_To_inverseseconds(NewUnits)

            Case Sections.SECTTimeHrsDataId
                ConvFact = Convert_To_hrs(oldUnits) / Convert_To_hrs(NewUnits)

            Case Sections.SECTFT_FTDataId
                ConvFact = Convert_To_FtPerFt(oldUnits) / Convert_To_FtPerFt(NewUnits)

            Case Sections.SECT_LBM_FT_DATA_ID
                ConvFact = Convert_To_lbm_p_ft(oldUnits) / Convert_To_lbm_p_ft(NewUnits)

            Case Sections.SECT_LBM_DATA_ID
                ConvFact = Convert_To_lbm(oldUnits) / Convert_To_lbm(NewUnits)

            Case Sections.SECT_KW_HR_DATA_ID_PROC_ANAL
                ConvFact = Convert_To_kW_hr(oldUnits) / Convert_To_kW_hr(NewUnits)

            ' Dimensionless, percent and ratio families always give 1, whatever the unit names
            ' are.
            Case Sections.SECT_NO_DIMENSION_DATA_ID,
                    Sections.SECT_PERCENT_DATA_ID,
                    Sections.SECT_Ratio_Data_ID
                ConvFact = 1.0#

            ' Worked example: with oldUnits "gal/lbm" and NewUnits "ft3/lbm", Convert_To_ft3_lbm
            ' gives 0.1336806/1 = 0.1336806. A value of 2 gal/lbm then becomes 0.2673612 ft3/lbm.
            Case Sections.SECT_CUFT_LBM_DATA_ID
                ConvFact = Convert_To_ft3_lbm(oldUnits) / Convert_To_ft3_lbm(NewUnits)

            Case Sections.SECT_FRACTION_DEC_DATA_ID
                ConvFact = Convert_To_Decimal(oldUnits) / Convert_To_Decimal(NewUnits)

            Case Sections.SECT_POT_DATA_ID
                ConvFact = Convert_To_lbm_ft2(oldUnits) / Convert_To_lbm_ft2(NewUnits)

            Case Sections.SECT_LBF_FT_DATA_ID
                ConvFact = Convert_To_lbf_ft(oldUnits) / Convert_To_lbf_ft(NewUnits)

            Case Sections.SECT_LBF_DATA_ID
                ConvFact = Convert_To_lbf(oldUnits) / Convert_To_lbf(NewUnits)

            Case Sections.SECT_DEGREE_ANGLE_DATA_ID
                ConvFact = Convert_To_DegreesAngle(oldUnits) / Convert_To_DegreesAngle(NewUnits)

            Case Sections.SECT_DECIMAL_SEC_DATA_ID
                ConvFact = Convert_To_DecimalSEC(oldUnits) / Convert_To_DecimalSEC(NewUnits)
        End Select
        ' The factor is returned as a Single, so ratios of Double constants lose precision past
        ' about seven digits.
        GetConversionFactor = ConvFact

    End Function

    ''' <summary>
    ''' ParamValue is taken to be in FromUnits when UnitsExist accepts it. Otherwise ParamValue is
    ''' taken to be in the family's base unit. The result is expressed in Units. FromUnits defaults
    ''' to "None", and that default reaches the base-unit branch whenever UnitsExist rejects "None".
    ''' </summary>
    Public Function ConvertValue(ByRef ObjectType As TransObjTypeEnum, ByRef ParamValue As Single, ByRef Units As String, Optional ByVal FromUnits As String = "None") As Single
        Dim FamilyIndex As Integer
        Dim BaseUnit As String

        If UnitsExist(Units) Then
            ' find our the family that contains this unit
            FamilyIndex = GetUnitFamilyIndexFromUnitName(Units)
            ' get the base unit for this family
            If UnitsExist(FromUnits) Then
                BaseUnit = FromUnits
            Else
                BaseUnit = UnitFamily(FamilyIndex).BaseUnit
            End If
            ' convert
            Select Case FamilyIndex
                ' Pressure and temperature families go to dedicated functions because
                ' GetConversionFactor returns 1 for them. SECT_PRESSURE_DATA_ID equals
                ' SectPressureDataId, so the plain pressure family is caught here too.
                Case Sections.SECT_PRESSURE_DATA_ID, Sections.SECT_ABS_PRESSURE_DATA_ID, Sections.SectStatPressureDataId, Sections.SectPumpHeadDataId
                    ConvertValue = ConvertPressure(ParamValue, BaseUnit, Units, -1)
                Case Sections.SECT_TEMP_DATA_ID
                    ConvertValue = ConvertTemperature(ParamValue, BaseUnit, Units)
                Case Else
                    ' For example, if BaseUnit is "ft3/lbm" and Units is "gal/lbm", the factor is
                    ' 1/0.1336806 = 7.48052, so 2 becomes 14.961.
                    ConvertValue = ParamValue * GetConversionFactor(FamilyIndex, BaseUnit, Units)
            End Select
        Else
            ' material units dont exist so just return the value
            ConvertValue = ParamValue
        End If

    End Function
    ' add 04-28-2008
    Public Function Convert_From_ft3_lbm(ByVal Units As String) As Single
        ' This returns the multiplier that takes a value in ft3/lbm into the named unit. Each
        ' entry is the reciprocal of the matching entry in Convert_To_ft3_lbm. For example,
        ' "ft3/slug" gives 32.17404 here and 0.03108096 there, and their product is about 1.
        Dim Errmess As String
        ' Trimming lets padded names match. Option Compare Text also makes the match below
        ' case-insensitive.
        Units = Trim$(Units)
        Select Case Units
            ' cm3/gram and liter/kg are the same ratio, so they share 62.427967. liter/gram and
            ' m3/kg likewise share 0.0624279648564338.
            Case "cm3/gram", "cm3/g"
                Convert_From_ft3_lbm = 62.427967
            Case "liter/gram"
                Convert_From_ft3_lbm = 0.0624279648564338
            Case "cm3/kg"
                Convert_From_ft3_lbm = 62427.9648564338
            Case "liter/kg"
                Convert_From_ft3_lbm = 62.427967
            Case "m3/kg"
                Convert_From_ft3_lbm = 0.0624279648564338
            Case "ft3/lbm"
                Convert_From_ft3_lbm = 1.0#
            Case "gal/lbm"
                Convert_From_ft3_lbm = 7.48051699349045
            Case "in3/lbm"
                Convert_From_ft3_lbm = 1728.0000110592
            Case "ft3/slug"
                Convert_From_ft3_lbm = 32.17404
            Case Else
                Errmess = _
                   "An incorrect set of units was passed to the " & _
                  "specific volume conversion routine. " & _
                  "Subsequent processing may be in error. " & _
                   "Unknown units are:" & vbCrLf & vbCrLf & _
                   Space(6) & Units
                ' The warning only informs the user. Returning 1 afterwards leaves the value
                ' numerically unchanged, so processing continues with the unconverted number.
                Call ShowMessage(Errmess, MessageBoxIcon.Warning, MessageBoxButtons.OK, -1)
                Convert_From_ft3_lbm = 1.0#
        End Select
    End Function

    ''' <summary>
    ''' This returns the multiplier that takes a value in the named unit into ft3/lbm.
    ''' GetConversionFactor uses it for both ends of a specific-volume ratio.
    ''' </summary>
    Public Function Convert_To_ft3_lbm(ByVal Units As String) As Single
        Dim Errmess As String
        Units = Trim$(Units)
        Select Case Units
            Case "cm3/gram", "cm3/g"
                Convert_To_ft3_lbm = 0.016018461
            Case "liter/gram"
                Convert_To_ft3_lbm = 16.018461
            Case "cm3/kg"
                Convert_To_ft3_lbm = 0.000016018463
            Case "liter/kg"
                Convert_To_ft3_lbm = 0.016018461
            Case "m3/kg"
                Convert_To_ft3_lbm = 16.018461
            Case "ft3/lbm"
                Convert_To_ft3_lbm = 1.0#
            Case "gal/lbm"
                Convert_To_ft3_lbm = 0.1336806
            Case "in3/lbm"
                Convert_To_ft3_lbm = 0.0005787037
            Case "ft3/slug"
                ' One slug is 32.17404 lbm, so 1 ft3/slug = 1/32.17404 = 0.03108096 ft3/lbm.
                Convert_To_ft3_lbm = 0.03108096
            Case Else
                Errmess = _
                   "An incorrect set of units was passed to the " & _
                  "specific volume conversion routine. " & _
                  "Subsequent processing may be in error. " & _
                   "Unknown units are:" & vbCrLf & vbCrLf & _
                   Space(6) & Units
                Call ShowMessage(Errmess, MessageBoxIcon.Warning, MessageBoxButtons.OK, -1)
                ' Unknown names fall back to 1, after the same warning that Convert_From_ft3_lbm
                ' shows.
                Convert_To_ft3_lbm = 1.0#
        End Select
    End Function
    '   ----------------------------------------------------------------------
    '   Function: CheckForAtleastOne
    '
    '   Date: November 5, 1999
    '
    '   Description:
    '       This function takes the Unit Opened index or all of the families opened for area.
    '           It returns the index of the first active family with no unit opened, otherwise
    '           it returns a -1
    '   ---------------------------------------------------------------------

    Public Function CheckForAtleastOne(ByRef FamilyType As Integer) As Integer
        Dim i As Integer, J As Integer
        Dim ExitFlag As Integer
        Dim StartingPoint As Integer, EndingPoint As Integer

        ' A FamilyType of -1 scans every family slot from 0 to 40. Any other value checks only
        ' that one slot.
        If FamilyType = -1 Then
            StartingPoint = 0
            EndingPoint = 40
        Else
            StartingPoint = FamilyType
            EndingPoint = FamilyType
        End If

        For i = StartingPoint To EndingPoint

            With UnitFamily(i)
                ' Disabled families are skipped entirely, so they are never reported.
                If .FamilyStatus = UF_ENABLED Then
                    'if the family is Active then look through its units.
                    ExitFlag = 0
                    ' Units are numbered from 1 to NumUnits. If NumUnits is 0 the loop body never
                    ' runs, ExitFlag stays 0, and that enabled family is reported as having no
                    ' opened unit.
                    For J = 1 To .NumUnits
                        If .UnitType(J).Status = UF_ENABLED Then
                            ExitFlag = -1 'If there is atleast one unit opened set Flag.
                            Exit For
                        End If
                    Next J

                    ' The scan returns the first such family in ascending index order, not a list
                    ' of all of them.
                    If ExitFlag = 0 Then
                        CheckForAtleastOne = i
                        Exit Function
                    End If

                End If
            End With
        Next i

        ' Reached when every active family in range has an opened unit.
        CheckForAtleastOne = -1

    End Function

    '   ----------------------------------------------------------------------
    '   Function: CnvToAbsPress
    '
    '   Date: November 8, 1999
    '
    '   Description:
    '       This function takes in a pressure value and corresponding units and
    '       returns the absolute value of the pressure and its corresponding
    '       absolute units.  i.e.  50 psig ==> 64.69598 psia
    '   ---------------------------------------------------------------------

    Public Sub CnvToAbsPress(ByRef OldValue As Single, ByRef oldUnits As String, ByRef NewValue As Single, ByRef NewUnits As String)
        Dim BaseLoc As Integer
        ' Units that are already absolute pass through with both the value and the unit name
        ' unchanged.
        If IsPressAbsolute(oldUnits) Then
            NewValue = OldValue
            NewUnits = oldUnits
        Else
            ' First check for base unit "(g)" designtation
            BaseLoc = InStr(oldUnits, "(g)", CompareMethod.Text)
            If BaseLoc > 0 Then
                ' For "kPa (g)", InStr gives 5 and Left$ keeps 3 characters, giving "kPa". The -2
                ' drops the separator before "(g)" as well as the marker itself.
                NewUnits = Trim$(Left$(oldUnits, BaseLoc - 2))
            Else
                ' Case-insensitive matching means "BARG" and "barg" both map to "bar".
                Select Case oldUnits
                    Case "psig"
                        NewUnits = "psia"
                    Case "psfg"
                        NewUnits = "psfa"
                    Case "barG"
                        NewUnits = "bar"
                    Case "mbarG"
                        NewUnits = "mbar"
                    ' Any other gauge-style name is treated as psi-based and made absolute as
                    ' psia.
                    Case Else
                        NewUnits = "psia"
                End Select
            End If

            '   For pressure units without a base their absolute value is equal to their scale factor
            NewValue = ConvertPressure(OldValue, oldUnits, NewUnits, -1)
        End If

    End Sub
    '   ----------------------------------------------------------------------
    '   Function: CnvToPressDiff
    '
    '   Date: November 8, 1999
    '
    '   Description:
    '       This function takes in a pressure unit and identifies if its
    '       absolute or gauge or differential.  If it's absolute it returns
    '       the differential unit of that unit.  If the unit is gauge then
    '       the corresponding base unit is returned.  Field quantities default
    '       to differential.
    '
    '       Examples:
    '       psfa  ==> psfd
    '       kPa   ==> kPa
    '       psig  ==> psid
    '       barG  ==> bar
    '
    '   Revisions:
    '
    '  Apr-2007 : added English based differential pressure unit psfd, psfa and psfg.
    '
    '   -------------------------------------------------------------------------

    Public Function CnvToPressDiff(ByVal PressureUnits As String) As String

        Dim BaseLoc As Integer

        ' Absolute names are returned as they are, except psia and psfa, which become psid and
        ' psfd. This is why "kPa" returns "kPa".
        If IsPressAbsolute(PressureUnits) Then
            CnvToPressDiff = PressureUnits
            Select Case PressureUnits
                Case "psia"
                    CnvToPressDiff = "psid"

                    '        Return base unit
                Case "psfa"
                    CnvToPressDiff = "psfd"
            End Select
        Else
            ' First check for base unit "(g)" designation
            BaseLoc = InStr(PressureUnits, "(g)", CompareMethod.Text)
            If BaseLoc > 0 Then
                ' For "kPa (g)", this keeps "kPa". Unlike CnvToAbsPress, no Trim$ is applied to
                ' what remains.
                CnvToPressDiff = Left(PressureUnits, BaseLoc - 2)
            Else
                Select Case PressureUnits
                    Case "psig"
                        CnvToPressDiff = "psid"
                    Case "psfg"
                        CnvToPressDiff = "psfd"
                    Case "barG"
                        CnvToPressDiff = "bar"
                    Case "mbarG"
                        CnvToPressDiff = "mbar"
                    ' Unrecognised non-absolute names default to psid, so a plain differential
                    ' name such as one without "(g)" also comes back as psid.
                    Case Else
                        CnvToPressDiff = "psid"
                End Select
            End If
        End If

    End Function
    '09002
    ' add 04-26-2008
    Public Function Convert_From_Btu_p_hr_ft_R(ByVal Units As String) _
      As Single
        ' This returns the multiplier that takes a thermal conductivity in Btu/hr-ft-R into the
        ' named unit, using the same lookup-and-warn shape as the specific-volume routines.
        Dim Errmess As String

        ' Trimming and Option Compare Text together let " w/m-k " match "W/m-K".
        Units = Trim$(Units)

        Select Case Units
            Case "Btu/hr-ft-R"
                Convert_From_Btu_p_hr_ft_R = 1.0#
            ' One hour is 3600 s, so BTUPH_TO_BTUPS = 1/3600 turns a per-hour figure into a
            ' per-second one.
            Case "Btu/s-ft-R"
                Convert_From_Btu_p_hr_ft_R = BTUPH_TO_BTUPS
            Case "Btu-in/s-ft2-R"
                Convert_From_Btu_p_hr_ft_R = 0.00333333337584933
            Case "cal/s-cm-K"
                Convert_From_Btu_p_hr_ft_R = 0.0041341229818891
            Case "lbf/hr-R"
                Convert_From_Btu_p_hr_ft_R = 778.16925
            Case "lbf/s-R"
                Convert_From_Btu_p_hr_ft_R = 0.216158124384905
            Case "kW/m-K"
                Convert_From_Btu_p_hr_ft_R = 0.001729577
            ' 1 Btu/hr-ft-R equals 1.729577 W/m-K, which is the reciprocal of WPMK_TO_BTUPFT_HR_R.
            ' The kW/m-K entry is this value divided by 1000.
            Case "W/m-K"
                Convert_From_Btu_p_hr_ft_R = 1.729577
            Case Else
                Errmess = _
                  "An incorrect set of units was passed to the " & _
                  "thermal conductivity conversion routine. " & _
                  "Subsequent processing may be in error. " & _
                  "Unknown units are:" & vbCrLf & vbCrLf & _
                  Space(6) & Units
                ' An unrecognised name produces a warning and a factor of 1, so the value is left
                ' numerically unchanged.
                Call ShowMessage(Errmess, MessageBoxIcon.Warning, MessageBoxButtons.OK, -1)
                Convert_From_Btu_p_hr_ft_R = 1.0#
        End Select

    End Function

    ' Insert 04-26-2008
    Public Function Convert_From_Btu_p_hr_ft2_R(ByVal Units As String) _
      As Single
        ' This returns the multiplier that takes a convection coefficient in Btu/hr-ft2-R into the
        ' named unit, with the same trim, match and warning behaviour as the conductivity routine.
        Dim Errmess As String

        Units = Trim$(Units)

        Select Case Units
            Case "Btu/hr-ft2-R"
                Convert_From_Btu_p_hr_ft2_R = 1.0#
            Case "Btu/s-ft2-R"
                ' This uses the same hour-to-second factor, 1/3600, as the conductivity case.
                Convert_From_Btu_p_hr_ft2_R = BTUPH_TO_BTUPS
            Case "kW/m2-K"
                Convert_From_Btu_p_hr_ft2_R = 0.00567446500000001
            Case "W/m2-K"
                ' 1 Btu/hr-ft2-R equals 5.674465 W/m2-K. The kW/m2-K entry is that value divided
                ' by 1000, 0.005674465.
                Convert_From_Btu_p_hr_ft2_R = 5.674465

            Case Else
                Errmess = _
                  "An incorrect set of units was passed to the " & _
                  "convection coefficient conversion routine. " & _
                  "Subsequent processing may be in error. " & _
                  "Unknown units are:" & vbCrLf & vbCrLf & _
                Space(6) & Units
                ' The warning names the convection routine. The result of 1 passes the value
                ' through unconverted.
                Call ShowMessage(Errmess, MessageBoxIcon.Warning, MessageBoxButtons.OK, -1)
                Convert_From_Btu_p_hr_ft2_R = 1.0#
        End Select
    End Function

End Module
