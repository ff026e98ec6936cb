Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.XtraEditors
Imports System.ServiceModel.Configuration
Imports DevExpress.Utils.Filtering.Internal
Imports C1.Win.C1FlexGrid.Classic
Imports Northwoods.Go
Imports C1.Win.C1FlexGrid
Imports System.Web.UI.WebControls
Imports DevExpress.XtraSpreadsheet.Model
Imports System.ServiceModel.Security
Imports CodeBase.CopyProDLLInterface
Imports DevExpress.XtraSpreadsheet
Imports System.Data.OleDb
Imports System.Configuration
Imports System.Drawing
Imports System.Security.Cryptography
Imports DevExpress.XtraGrid
Imports System.Runtime.InteropServices
Imports DevExpress.XtraSpreadsheet.Forms
Imports System.Xml.XPath
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Math
Imports System.Dynamic
Imports System.Reflection
Imports C1.Win.C1Ribbon
Imports System.Security.Permissions
Imports DevExpress.Utils

Partial Module ComponentData

#Region "System Property Data Type"
   Partial Public Structure SystemProperties
        Dim Density As Single
        Dim DensityUnits As String
        Dim Viscosity As Single
        Dim ViscosityUnits As String
        Dim BulkModulus As Single
        Dim BulkModulusUnits As String
        Dim Temperature As Single
        Dim TemperatureUnits As String
        Dim Pressure As Single
        Dim PressureUnits As String
        Dim PAmbientPSIA As Single
        Dim AmbientPressure As Single
        Dim AmbientPressureUnits As String
        Dim VaporPressure As Single
        Dim VaporPressureUnits As String
        Dim Gravity As Single
        Dim VariableProperties As Integer
        Dim ConstantDensity As Integer
        Dim HeatXferAvailable As Integer 'this governs whether correlations will be used in schedule mode
        Dim SlurryType As GlobalDeclarations.slrSlurryTypeEnum
        Dim SlurryCalcMethod As GlobalDeclarations.slurrycalcEnum
        Dim ReTransLam As Single 'start of turbulent transition region (Laminar/Turbulent reynolds no.)
        Dim ReTransTurb As Single 'end of turblent tansition over to Fully rough  (Laminar/Turbulent reynolds no.)
        Dim FractionUnitsType As Integer
        Dim InterpolationAccuracy As Integer
        Dim DatabaseSource As Integer 'the index to the database being used for viscosity/density-temperature
        Dim NumberOfProjectFluids As Integer 'number of fluids (IDModelFile entries)
        Dim ProjectFluid() As Fluid
        Dim AmbientPressureVariation As GlobalDeclarations.AmbientPressureVariationEnum
        Dim AmbientPressureTable As RawDataSet
        Dim AmbientPressSubZeroDensity As Single
        Dim AmbientPressSubZeroDensityUnits As String
        Dim AmbientPressSubZeroDenity_Lbm_p_ft3 As Single   'stores normalized value for use in command line interface
        Dim StateModel As GlobalDeclarations.StateModelEnum
        Dim EnthalpyModel As GlobalDeclarations.EnthalpyModelEnum
        Dim GammaAccuracy As Integer 'accuracy used to calculate gamma from Chempak
        Dim SonicSpeedAccuracy As Integer 'accuracy used to calculate bulk modulus (changed to speed of sound) from Chempak
        Dim GammaSource As Integer 'This governs how Gamma (=cp/Rv) is calculated
        Dim GammaUser As Single 'If the users wants to use their own value of Gamma
        Dim CompressibilityFactorUser As Single 'If the users wants to use their own value of the compressibility factor
        Dim AccelerationSource As Integer 'This governs if the acceleration is set by the user or from CountDown
        Dim STPTemperature As Single 'temperature at which reference density is given
        Dim STPTemperatureUnits As String 'temperature units at which reference density is given
        Dim STPPressure As Single 'pressure at which reference density is given
        Dim STPPressureUnits As String 'pressure units at which reference density is given

        'Non-Newtonian Laminar Flow Settings
        Dim ViscosityData As ViscosityModel
        Dim SyBinghamSolver As Single
        Dim RcBinghamSolver As Single
        Dim KPowerLawSolver As Single
        Dim nPowerLawSolver As Single
        Dim KHerschelBulkleySolver As Single
        Dim nHerschelBulkleySolver As Single
        Dim SyHerschelBulkleySolver As Single
        Dim KCorrectForNonnewtonian As Integer
        Dim KCorrectForNonnewtonianMethod As kcorrectTypeEnum
        Dim KCorrectForNonnewtonianApplied As Boolean
        Dim KCorrectForNonnewtonianJctsUsed As Integer

        'ATKF Settings
        Dim UseATKFInTurbulent As Boolean 'If True, and NonNewtonian mode enabled, treat "single-phase" turbulent fluid mixture with ATKF for hydaulic diameter and velocity profiles
        Dim ATKFMethod As ATKFMethodEnum 'Method for selecting velocity profiles (see CalcAvgVelocity for code)

        'property below that is no longer used.  Just here for temporary backwards compatbility
        Dim AltLossFactorMethod_DEAD As GlobalDeclarations.alternateLossMethodEnum

        Dim ChempakPhase As Integer
        Dim VariableGExists As Integer
        Dim VariableGTable As RawDataSet 'this stores a table of acceleration versus time
        Dim StartIndex As Integer

        ''' <summary>
        ''' Populate existing dictionary with System level paramater to help with generation of unique README files
        ''' </summary>
        Friend Function GetSysPropParamDictionary() As Dictionary(Of Integer, String)
            Dim uDictionary As New Dictionary(Of Integer, String)

            ' In EXE_Mode a failed Add jumps to the label and returns the partly filled
            ' dictionary. Otherwise the error propagates.
            If EXE_Mode Then On Error GoTo Err_Renamed
            ' Keys are fixed and leave gaps, with 5 and 7 to 11 unused here. Keys 12 and 13 exist
            ' only when SSLEnabled is set.
            With uDictionary
                .Add(1, "Fluid Name")
                .Add(2, "Fluid Library")
                .Add(3, "Equation of State")
                .Add(4, "Enthalpy Model")
                .Add(6, "Fluid Accuracy")
                If SSLEnabled Then
                    .Add(12, "Solids Definition")
                    .Add(13, "Slurry Definition")
                End If
            End With

Err_Renamed:

            Return uDictionary
        End Function

        ''' <summary>
        ''' Populate existing dictionary with Environmental Properties paramaters
        ''' </summary>
        Friend Function GetEnvironmentalPropertiesParamDictionary() As Dictionary(Of Integer, String)
            Dim uDictionary As New Dictionary(Of Integer, String)

            If EXE_Mode Then On Error GoTo ErrHandler

            ' Keys 8 and 9 do not overlap the keys from GetSysPropParamDictionary.
            With uDictionary
                .Add(8, "Atmospheric Pressure, STP")
                .Add(9, "Transition Reynolds Numbers")
            End With

ErrHandler:

            Return uDictionary
        End Function
    End Structure
#End Region



    Friend Sub SetRawDataReferences(ByRef JctIndex As Integer)
        'this checks each loop and pump and load variation to find a raw data setting
        'if one is found, it is added to the raw data manager.  This includes the loop and pump
        'properties as well as the loop/pump efficiency table (if used)
        If EXE_Mode Then On Error GoTo ErrHandler

        Dim njct As Integer
        Dim LowJct, HighJct, npump, RetValue As Integer

        ' A JctIndex of 0 means every junction, and clears all raw data references for the current
        ' scenario first. Any other value updates only that junction and keeps the existing
        ' references.
        If JctIndex = 0 Then
            LowJct = 1
            HighJct = MaxJctIndex
            'first clear all the objects first
            RawDataManager.ClearAllReferences(ScenarioMgr.CurrentNumber)

        Else
            LowJct = JctIndex
            HighJct = JctIndex
        End If

        For njct = LowJct To HighJct
            'first do the loop pressure
            If JctObj(njct).RawDataFileName <> "None" Then
                With JctObj(njct)
                    RetValue = RawDataManager.AddRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber, 1)
                    ' A return of 0 means the table could not be linked, so the file name is reset
                    ' to "None" and the junction no longer refers to it.
                    If RetValue = 0 Then
                        .RawDataFileName = "None"
                    End If
                End With
            End If

            If JctObj(njct).JctType = 17 Then
                'now do the pumps
                With JctObj(njct).JPump
                    ' Each pump configuration can carry its own table, and all of them are
                    ' registered under the pump junction's number.
                    For npump = 1 To .NumConfigs
                        With .PumpConfig(npump)
                            If .RawDataFileName <> "None" Then
                                RetValue = RawDataManager.AddRawDataReference(.RawDataFileName, JctObj(njct).Number, ScenarioMgr.CurrentNumber, 1)
                                If RetValue = 0 Then
                                    .RawDataFileName = "None"
                                End If
                            End If
                        End With
                    Next npump
                End With
            End If

            'finally this is for HX
            If JctObj(njct).JctType = 15 Then
                'Add the heat rate variation as well
                With JctObj(njct)
                    RetValue = RawDataManager.AddRawDataReference(.JHeatExch.HeatRateRawDataFileName, .Number, ScenarioMgr.CurrentNumber, 1)
                    If RetValue = 0 Then
                        .JHeatExch.HeatRateRawDataFileName = "None"
                    End If
                End With
            End If
        Next njct

        Exit Sub

ErrHandler:
    End Sub

    Friend Function AreAllObjDefined() As Boolean
        Dim npipe As Integer
        Dim njct As Integer

        If EXE_Mode Then On Error GoTo ErrHandler

        AreAllObjDefined = True

        'Need at least 1 pipe and 2 junctions
        If MaxPipeIndex < 1 Or MaxJctIndex < 2 Then
            AreAllObjDefined = False
            Exit Function
        End If

        'Check pipes
        For npipe = 1 To MaxPipeIndex
            If PipeObj(npipe).Defined = False Then
                AreAllObjDefined = False
                Exit Function
            End If
        Next npipe

        'Check junctions
        For njct = 1 To MaxJctIndex
            If JctObj(njct).Defined = False Then
                AreAllObjDefined = False
                Exit Function
            End If
        Next njct

        Exit Function

ErrHandler:
    End Function
    Friend Sub LoadModuleStartDefaults()

        'initialize all code related to actions only needed once the application starts.

        'INITIALIZE THE COPROPTOKEN FOR THE CORRECT FLUID LIBRARIES
        GSCTotkenState = copyproStateEnum.copyproStateUnknown
        ' The XTS and SSL tokens start as not valid, while the others start as unknown.
        XTSTotkenState = copyproStateEnum.copyproStateNotValid
        SSLTotkenState = copyproStateEnum.copyproStateNotValid
        APSTotkenState = copyproStateEnum.copyproStateUnknown
        ANSTotkenState = copyproStateEnum.copyproStateUnknown

    End Sub

    ''' <summary>
    ''' Only these four settings objects are reset. The other module-level settings keep their
    ''' values.
    ''' </summary>
    Public Sub Initialize()
        OutputData.Initialize()
        ParameterData.Initialize()
        WorkspacePref.Initialize()
        AddLossDefs.Initialize()
    End Sub

    Friend Function Clear_EquivLength_From_Scenario()
        Dim NumPipes, npipe As Integer
        Dim NumJcts, njct As Integer
        Dim retvalue As Integer
        Dim nEquivType As Integer

        NumJcts = MaxJctIndex
        For njct = 1 To NumJcts
            With JctObj(njct)
                If .JctType = 8 Then
                    If .JValve.ValveSource = valveSourceEnum.valveSourceEquivLength Then
                        'Reset to user input value.  Forcing a loss value entry
                        .JValve.ValveSource = valveSourceEnum.valveSourceUser
                        ' A user loss value of -1 marks the valve as needing a new loss entry.
                        ' IsJctDefined then re-evaluates the junction's defined state.
                        .JValve.LossValueUser = -1

                        retvalue = .IsJctDefined(False, True)
                    Else
                        'do nothing
                    End If
                ElseIf .JctType = 6 Then
                    ' Only elbows of type 5 are reset to type 3. All other elbow types keep their
                    ' settings.
                    If .JElbow.ElbowType = 5 Then
                        'Reset to Default type.  Forcing a loss value entry
                        .JElbow.ElbowType = 3
                        .JElbow.LossValueUser = -1
                        retvalue = .IsJctDefined(True, False)
                    End If
                End If
            End With

        Next njct

        NumPipes = MaxPipeIndex
        For npipe = 1 To NumPipes
            With PipeObj(npipe)

                .PipeTotalEquivLengthFeet = 0
                .NumberOfEquivLengthTypes = 0
                ' The equivalent length table holds entries 0 to 7, and all eight are zeroed
                ' together with the total length and the type count.
                For nEquivType = 0 To 7
                    .PipeEquivLengthTableQuantities(nEquivType) = 0
                Next nEquivType

            End With

        Next npipe
    End Function

    'Data stored with Pipe Object
    Friend Function Clear_Darby3K_From_Scenario()

        Dim NumPipes, npipe As Integer
        Dim NumJcts, njct As Integer
        Dim retvalue As Integer

        Dim AddLoss As FittingLoss
        Dim nloss, non_darby_nloss As Integer

        NumJcts = MaxJctIndex
        For njct = 1 To NumJcts
            With JctObj(njct)
                If .JctType = 8 Then
                    If .JValve.ValveSource = valveSourceEnum.valveSourceDarby3K Then
                        'Reset to User input value.  Forcing a loss value entry
                        .JValve.ValveSource = GlobalDeclarations.valveSourceEnum.valveSourceUser
                        .JValve.LossValueUser = -1

                        retvalue = .IsJctDefined(False, True)
                    Else
                        'do nothing
                    End If
                ElseIf .JctType = 6 Then
                    ' Only elbows of type 4 are reset to type 3 here, which leaves type 5 elbows
                    ' for Clear_EquivLength_From_Scenario.
                    If .JElbow.ElbowType = 4 Then
                        'Reset to Default type.  Forcing a loss value entry
                        .JElbow.ElbowType = 3
                        .JElbow.LossValueUser = -1
                        retvalue = .IsJctDefined(True, False)
                    End If
                End If
            End With

        Next njct

        NumPipes = MaxPipeIndex
        For npipe = 1 To NumPipes
            With PipeObj(npipe)
                For nloss = .AddLossObj.NumAddLosses To 1 Step -1
                    non_darby_nloss = .AddLossObj.LossIndex(nloss)
                    ' Loss indices of zero or below are skipped, so only valid entries are looked
                    ' up in AddLossMgr.
                    If non_darby_nloss > 0 Then
                        AddLoss = AddLossMgr.AddLossItem(non_darby_nloss)

                        If AddLoss.Source = FittingLossItem.addlossSourceEnum.addlossSourceDarby3K Then
                            .AddLossObj.RemoveLoss(nloss)
                            ' The loss string is rebuilt after each removal so that it matches the
                            ' remaining losses.
                            .PipeLossString = .AddLossObj.BuildLossString()
                        End If
                    End If
                Next nloss

            End With

        Next npipe
    End Function

    Friend Function Clear_Traditional_1K_From_Scenario()
        Dim NumPipes, npipe As Integer

        NumPipes = MaxPipeIndex
        For npipe = 1 To NumPipes
            With PipeObj(npipe)
                ' Every pipe loses its loss total, loss string and all additional losses, whatever
                ' their source.
                .Losses = 0
                .PipeLossString = ""
                .AddLossObj.ClearAllAddLosses()
            End With
        Next
    End Function

    Friend Sub SetGuideColorDefaults(ByRef LocalGuideSettings As GuideSettingsStruct)
        LocalGuideSettings.DirectionBubbleBackColor = Color.FromArgb(0, 102, 67)
        LocalGuideSettings.DirectionBubbleTextColor = Color.White
        LocalGuideSettings.DirectionBubbleArrowColor = Color.FromArgb(255, 246, 0)

        'this selects the tile colors
        LocalGuideSettings.GuideFirstLevelTileBackColor = Color.FromArgb(222, 235, 247)
        LocalGuideSettings.GuideSecondLevelTileBackColor = SystemColors.Info
        LocalGuideSettings.GuideThridLevelTileBackColor = SystemColors.GradientInactiveCaption
    End Sub


End Module
