Option Strict Off
Option Explicit On

Imports System.Math
Imports System.IO
Imports CodeSolver

Partial Friend Class CScenario

#Region "Private Variables"


    ''' <summary>
    ''' Rebuilds this scenario's settings as two parallel arrays, a key in mvarSettingsDataName and
    ''' its text in mvarSettingsDataLine at the same index, filled from index 1 upward with slot 0
    ''' left unused. Nine entries are always written. The other 52 are written only when they differ
    ''' from mvarParentSolutionCtrl or the parent path, or when MakeFull is set. A call therefore
    ''' yields between 9 and 61 entries. ForceFullBuild is only read here, so the caller's variable
    ''' is never changed even though it is passed ByRef.
    ''' </summary>
    Public Sub UpdateCurrentScenarioSettings(Optional ByRef ForceFullBuild As Boolean = False)

        ' With EXE_Mode on, a failing statement is skipped and the next one runs. SettingsCount
        ' has already advanced by then, so a slot whose value fails keeps whatever ReDim Preserve
        ' left in it. An error raised inside an If test falls through into that block's body. With
        ' EXE_Mode off, an error leaves the method with the arrays partly rebuilt and
        ' mvarNumSettingsLines not yet updated.
        If EXE_Mode Then On Error Resume Next
        Dim SettingsCount As Integer = 0
        Dim MakeFull As Boolean = False
        ' Index 1 in the scenario manager gets the full set, because the first scenario has no
        ' parent to inherit omitted values from.
        If COMPDATA.ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then MakeFull = True
        If ForceFullBuild Then MakeFull = True
        ' DisconnectedFlag is only read here, never cleared. Every call made while it is set
        ' therefore writes the full set.
        If DisconnectedFlag Then MakeFull = True                                                                                'reset when reinserting object into stream

        ' The first ReDim Preserve sizes both arrays to index 1, which drops any longer list left
        ' by an earlier call. Every later entry grows both arrays by one slot, so the two stay the
        ' same length. Index 0 is allocated but never filled. The key strings on this and every
        ' later entry are what the saved file holds. Changing their spelling, spacing or case
        ' means lines already saved under the old text no longer carry that value.
        SettingsCount = SettingsCount + 1
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataName(SettingsCount)
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataLine(SettingsCount)
        mvarSettingsDataName(SettingsCount) = "ChecklistFlags"
        ' Writes exactly nine flags, indices 0 to 8, joined by a comma and a space. The tolerance
        ' pairs below use a comma with no space, so a reader splitting on "," must trim each part
        ' here. Slots of ScenarioChecklist beyond 8 are not saved.
        mvarSettingsDataLine(SettingsCount) = ToSTR(ScenarioChecklist(0)) & ", " & ToSTR(ScenarioChecklist(1)) & ", " & ToSTR(ScenarioChecklist(2)) & ", " & ToSTR(ScenarioChecklist(3)) & ", " & ToSTR(ScenarioChecklist(4)) & ", " & ToSTR(ScenarioChecklist(5)) & ", " & ToSTR(ScenarioChecklist(6)) & ", " & ToSTR(ScenarioChecklist(7)) & ", " & ToSTR(ScenarioChecklist(8))

        ' AnalysisType, GSC Access, CostCalcMode and SizingAccess are written on every call, even
        ' when equal to the parent's values. Each value goes through ToSTR and then CDecimalWrite.
        SettingsCount = SettingsCount + 1
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataName(SettingsCount)
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataLine(SettingsCount)
        mvarSettingsDataName(SettingsCount) = "AnalysisType"
        mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(ScenarioAnalysisType))

        SettingsCount = SettingsCount + 1
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataName(SettingsCount)
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataLine(SettingsCount)
        mvarSettingsDataName(SettingsCount) = "GSC Access"
        mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(ScenarioGscAccess))

        SettingsCount = SettingsCount + 1
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataName(SettingsCount)
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataLine(SettingsCount)
        mvarSettingsDataName(SettingsCount) = "CostCalcMode"
        mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(ScenarioCostCalcMode))

        SettingsCount = SettingsCount + 1
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataName(SettingsCount)
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataLine(SettingsCount)
        mvarSettingsDataName(SettingsCount) = "SizingAccess"
        mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(ScenarioSizingDesignType))

        ' Workspace position and zoom are saved with every scenario so each one reopens at its own
        ' view. They are never compared with the parent.
        SettingsCount = SettingsCount + 1
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataName(SettingsCount)
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataLine(SettingsCount)
        mvarSettingsDataName(SettingsCount) = "LastWorkspaceXValue"
        mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(ScenarioLastWorkspaceXValue))

        SettingsCount = SettingsCount + 1
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataName(SettingsCount)
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataLine(SettingsCount)
        mvarSettingsDataName(SettingsCount) = "LastWorkspaceYValue"
        mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(ScenarioLastWorkspaceYValue))

        SettingsCount = SettingsCount + 1
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataName(SettingsCount)
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataLine(SettingsCount)
        mvarSettingsDataName(SettingsCount) = "Zoom"
        mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(ScenarioLastZoom))

        ' This is the only display setting compared with the parent. The checklist, analysis and
        ' workspace entries above are written on every call, whatever MakeFull holds.
        If (ScenarioBackgroundPicturePath <> mvarParentBackgroundPicturePath) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "BackgroundPicturePath"
            ' The path is saved as it stands, without ToSTR or Trim, so any surrounding spaces are
            ' kept.
            mvarSettingsDataLine(SettingsCount) = ScenarioBackgroundPicturePath
        End If

        ' OutputFile is written on every call, with no parent comparison, like the first eight
        ' entries.
        SettingsCount = SettingsCount + 1
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataName(SettingsCount)
        'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
        ReDim Preserve mvarSettingsDataLine(SettingsCount)
        mvarSettingsDataName(SettingsCount) = "OutputFile"
        ' Len gives 0 for Nothing as well as for an empty string, so both are saved as the word
        ' None. Trim applies only to the saved text. A name of spaces alone therefore passes the
        ' length test and is saved as an empty line.
        If Len(mvarScenarioOutputFileName) > 0 Then
            mvarSettingsDataLine(SettingsCount) = Trim(mvarScenarioOutputFileName)
        Else
            mvarSettingsDataLine(SettingsCount) = "None"
        End If

        ' From here on, each block writes its key only when the value differs from the parent's or
        ' MakeFull is set. A key left out of the list stands for the parent's value. VB's Or does
        ' not short-circuit, so the parent's field is read even on a full build.
        ' mvarParentSolutionCtrl must therefore be set before this runs, including for the first
        ' scenario. Comparisons use exact <>, so any difference at all, however small, writes the
        ' line.
        If (mvarScenarioSolutionCtrl.PressureType <> mvarParentSolutionCtrl.PressureType) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "PresTolType"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.PressureType)
        End If

        ' The absolute-type key is separate from PresTolType above. Changing one type never causes
        ' the other to be written.
        If (mvarScenarioSolutionCtrl.AbsPressureType <> mvarParentSolutionCtrl.AbsPressureType) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "PresAbsTolType"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.AbsPressureType)
        End If

        ' The absolute tolerance and its units form one line, "number,units", with no space after
        ' the comma. A change to either part writes both. Suppose only PressureUnits differs from
        ' the parent: the line still carries the number, so the pair is never split across
        ' scenarios. The same rule holds for the enthalpy, flow and concentration pairs below.
        If (mvarScenarioSolutionCtrl.AbsPressure <> mvarParentSolutionCtrl.AbsPressure Or mvarScenarioSolutionCtrl.PressureUnits <> mvarParentSolutionCtrl.PressureUnits) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "PresAbsTol"
            ' Only the number goes through CDecimalWrite. The units text is appended as it stands
            ' after a bare comma.
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.AbsPressure)) & "," & mvarScenarioSolutionCtrl.PressureUnits
        End If

        ' Relative tolerances have no units, so only the number is compared and written. The same
        ' holds for EnthRelTol, FlowRelTol and ConsRelTol.
        If (mvarScenarioSolutionCtrl.RelPressure <> mvarParentSolutionCtrl.RelPressure) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "PresRelTol"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.RelPressure))
        End If

        ' The value passes through ToSTR and then CDecimalWrite, the same path as the numeric
        ' tolerances.
        If (mvarScenarioSolutionCtrl.UseExhaustivePressureTolerance <> mvarParentSolutionCtrl.UseExhaustivePressureTolerance) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "Exhaustive"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.UseExhaustivePressureTolerance))
        End If


        ' The enthalpy group has a single type key and no separate absolute type, unlike the
        ' pressure and flow groups.
        If (mvarScenarioSolutionCtrl.TemperatureEnthalpyType <> mvarParentSolutionCtrl.TemperatureEnthalpyType) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "EnthTolType"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.TemperatureEnthalpyType)
        End If

        If (mvarScenarioSolutionCtrl.AbsTemperatureEnthalpy <> mvarParentSolutionCtrl.AbsTemperatureEnthalpy Or mvarScenarioSolutionCtrl.TemperatureEnthalpyUnits <> mvarParentSolutionCtrl.TemperatureEnthalpyUnits) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "EnthAbsTol"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.AbsTemperatureEnthalpy)) & "," & mvarScenarioSolutionCtrl.TemperatureEnthalpyUnits
        End If

        If (mvarScenarioSolutionCtrl.RelTemperatureEnthalpy <> mvarParentSolutionCtrl.RelTemperatureEnthalpy) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "EnthRelTol"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.RelTemperatureEnthalpy))
        End If

        ' The flow tolerance has two type keys, FlowTolType and FlowAbsTolType, each compared on
        ' its own. Only AbsFlow and FlowUnits are tied together in one line.
        If (mvarScenarioSolutionCtrl.FlowType <> mvarParentSolutionCtrl.FlowType) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "FlowTolType"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.FlowType)
        End If

        If (mvarScenarioSolutionCtrl.AbsFlowType <> mvarParentSolutionCtrl.AbsFlowType) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "FlowAbsTolType"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.AbsFlowType)
        End If

        If (mvarScenarioSolutionCtrl.AbsFlow <> mvarParentSolutionCtrl.AbsFlow Or mvarScenarioSolutionCtrl.FlowUnits <> mvarParentSolutionCtrl.FlowUnits) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "FlowAbsTol"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.AbsFlow)) & "," & mvarScenarioSolutionCtrl.FlowUnits
        End If

        If (mvarScenarioSolutionCtrl.RelFlow <> mvarParentSolutionCtrl.RelFlow) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "FlowRelTol"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.RelFlow))
        End If

        ' The concentration group follows the enthalpy layout: one type key, one "number,units"
        ' pair, and one relative value.
        If (mvarScenarioSolutionCtrl.ConcentrationType <> mvarParentSolutionCtrl.ConcentrationType) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "ConsTolType"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.ConcentrationType)
        End If

        If (mvarScenarioSolutionCtrl.AbsConcentration <> mvarParentSolutionCtrl.AbsConcentration Or mvarScenarioSolutionCtrl.ConcentrationUnits <> mvarParentSolutionCtrl.ConcentrationUnits) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "ConsAbsTol"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.AbsConcentration)) & "," & mvarScenarioSolutionCtrl.ConcentrationUnits
        End If

        If (mvarScenarioSolutionCtrl.RelConcentration <> mvarParentSolutionCtrl.RelConcentration) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "ConsRelTol"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.RelConcentration))
        End If


        ' The solution method is written as ToSTR text, not as a decimal, so it is stored in
        ' whatever form ToSTR gives for that value.
        If (mvarScenarioSolutionCtrl.SolutionMethod <> mvarParentSolutionCtrl.SolutionMethod) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "Method"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.SolutionMethod)
        End If

        ' Unlike the tolerance pairs, segment units and the segment count are separate keys with
        ' separate tests. A change of units alone writes only "Segment Units", and the count is
        ' left to the parent's value.
        If (mvarScenarioSolutionCtrl.LengthSegmentUnits <> mvarParentSolutionCtrl.LengthSegmentUnits) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "Segment Units"
            ' The units text is assigned directly, without ToSTR or CDecimalWrite.
            mvarSettingsDataLine(SettingsCount) = mvarScenarioSolutionCtrl.LengthSegmentUnits
        End If


        If (mvarScenarioSolutionCtrl.LengthSegments <> mvarParentSolutionCtrl.LengthSegments) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "Segments"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.LengthSegments))
        End If

        If (mvarScenarioSolutionCtrl.MachSize <> mvarParentSolutionCtrl.MachSize) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "Mach Size"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.MachSize))
        End If

        ' The isothermal temperature and its units are separate keys, unlike the tolerance and
        ' limit pairs. When only the units change, only IsothermalTempUnits is written. The saved
        ' number is then the parent's, read together with the new units.
        If (mvarScenarioSolutionCtrl.IsothermalTemperature <> mvarParentSolutionCtrl.IsothermalTemperature) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "IsothermalTemp"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.IsothermalTemperature))
        End If

        If (mvarScenarioSolutionCtrl.IsothermalTemperatureUnits <> mvarParentSolutionCtrl.IsothermalTemperatureUnits) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "IsothermalTempUnits"
            ' The units text is assigned directly, as with "Segment Units".
            mvarSettingsDataLine(SettingsCount) = mvarScenarioSolutionCtrl.IsothermalTemperatureUnits
        End If

        If (mvarScenarioSolutionCtrl.UsePipeIsothermalWhenAvailable <> mvarParentSolutionCtrl.UsePipeIsothermalWhenAvailable) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "UsePipeIsothermal"
            ' Assigned without ToSTR, so the value is turned into text by the implicit conversion
            ' Option Strict Off allows. Its written form can therefore differ from the
            ' ToSTR-written flags nearby.
            mvarSettingsDataLine(SettingsCount) = mvarScenarioSolutionCtrl.UsePipeIsothermalWhenAvailable
        End If


        ' UseLumpedMethodToInitialize is written through ToSTR, with no CDecimalWrite step.
        If (mvarScenarioSolutionCtrl.UseLumpedMethodToInitialize <> mvarParentSolutionCtrl.UseLumpedMethodToInitialize) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "UseLumpedMethodToInitialize"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.UseLumpedMethodToInitialize)
        End If

        If (mvarScenarioSolutionCtrl.RelaxationType <> mvarParentSolutionCtrl.RelaxationType) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "RelaxationType"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.RelaxationType)
        End If

        If (mvarScenarioSolutionCtrl.FlowRelaxation <> mvarParentSolutionCtrl.FlowRelaxation) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "FlowRelaxation"
            ' The three relaxation factors are compared and written one by one. A change to one
            ' writes only that key, and RelaxationType is written only when it differs itself.
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.FlowRelaxation))
        End If

        If (mvarScenarioSolutionCtrl.PressureRelaxation <> mvarParentSolutionCtrl.PressureRelaxation) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "PresRelaxation"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.PressureRelaxation))
        End If

        If (mvarScenarioSolutionCtrl.ResistanceRelaxation <> mvarParentSolutionCtrl.ResistanceRelaxation) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "ResistRelaxation"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.ResistanceRelaxation))
        End If

        ' The upper and lower temperature limits share MaxMinTemperatureLimitUnits. A change of
        ' units alone writes both TempLimitUpper and TempLimitLower, each with the new units. The
        ' next block repeats the units test for that reason.
        If (mvarScenarioSolutionCtrl.MaxTemperatureLimit <> mvarParentSolutionCtrl.MaxTemperatureLimit Or mvarScenarioSolutionCtrl.MaxMinTemperatureLimitUnits <> mvarParentSolutionCtrl.MaxMinTemperatureLimitUnits) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "TempLimitUpper"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.MaxTemperatureLimit)) & "," & mvarScenarioSolutionCtrl.MaxMinTemperatureLimitUnits
        End If

        If (mvarScenarioSolutionCtrl.MinTemperatureLimit <> mvarParentSolutionCtrl.MinTemperatureLimit Or mvarScenarioSolutionCtrl.MaxMinTemperatureLimitUnits <> mvarParentSolutionCtrl.MaxMinTemperatureLimitUnits) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "TempLimitLower"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.MinTemperatureLimit)) & "," & mvarScenarioSolutionCtrl.MaxMinTemperatureLimitUnits
        End If

        ' As with temperature, the two pressure limits share MaxMinPressureLimitUnits. A units
        ' change writes both PresLimitUpper and PresLimitLower.
        If (mvarScenarioSolutionCtrl.MaxPressureLimit <> mvarParentSolutionCtrl.MaxPressureLimit Or mvarScenarioSolutionCtrl.MaxMinPressureLimitUnits <> mvarParentSolutionCtrl.MaxMinPressureLimitUnits) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "PresLimitUpper"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.MaxPressureLimit)) & "," & mvarScenarioSolutionCtrl.MaxMinPressureLimitUnits
        End If

        If (mvarScenarioSolutionCtrl.MinPressureLimit <> mvarParentSolutionCtrl.MinPressureLimit Or mvarScenarioSolutionCtrl.MaxMinPressureLimitUnits <> mvarParentSolutionCtrl.MaxMinPressureLimitUnits) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "PresLimitLower"
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.MinPressureLimit)) & "," & mvarScenarioSolutionCtrl.MaxMinPressureLimitUnits
        End If

        If (mvarScenarioSolutionCtrl.FlowBalance <> mvarParentSolutionCtrl.FlowBalance) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "FlowBalance"
            ' The three balance switches go through CBooleanWrite. The other on/off settings, such
            ' as KeepHistory, AutoRelax and CheckRelaxResistance, go through ToSTR. A reader must
            ' decode each key in the form it was written.
            mvarSettingsDataLine(SettingsCount) = CBooleanWrite(mvarScenarioSolutionCtrl.FlowBalance)
        End If

        If (mvarScenarioSolutionCtrl.EnergyBalance <> mvarParentSolutionCtrl.EnergyBalance) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "EnergyBalance"
            mvarSettingsDataLine(SettingsCount) = CBooleanWrite(mvarScenarioSolutionCtrl.EnergyBalance)
        End If

        If (mvarScenarioSolutionCtrl.ConcentrationBalance <> mvarParentSolutionCtrl.ConcentrationBalance) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "ConcentrationBalance"
            mvarSettingsDataLine(SettingsCount) = CBooleanWrite(mvarScenarioSolutionCtrl.ConcentrationBalance)
        End If

        If (mvarScenarioSolutionCtrl.MaxIterations <> mvarParentSolutionCtrl.MaxIterations) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "Maximum Iterations"
            ' The iteration counts and section counts in this run are written with ToSTR alone and
            ' never pass through CDecimalWrite.
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.MaxIterations)
        End If

        If (mvarScenarioSolutionCtrl.Max_Local_Iterations <> mvarParentSolutionCtrl.Max_Local_Iterations) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "Maximum Local Iterations"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.Max_Local_Iterations)
        End If

        If (mvarScenarioSolutionCtrl.MaxLocalIterationRetries <> mvarParentSolutionCtrl.MaxLocalIterationRetries) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "MaxLocalIterationRetries"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.MaxLocalIterationRetries)
        End If

        If (mvarScenarioSolutionCtrl.NumInternalSectionsForSimpliedMethods <> mvarParentSolutionCtrl.NumInternalSectionsForSimpliedMethods) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "NumInternalSectionsSimplied"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.NumInternalSectionsForSimpliedMethods)
        End If

        If (mvarScenarioSolutionCtrl.ToleranceOnLocalIteration <> mvarParentSolutionCtrl.ToleranceOnLocalIteration) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "Local Iteration Tolerance"
            ' The local iteration tolerance goes through CDecimalWrite, unlike the iteration
            ' counts around it.
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.ToleranceOnLocalIteration))
        End If

        If (mvarScenarioSolutionCtrl.SolverNonProgressIterations <> mvarParentSolutionCtrl.SolverNonProgressIterations) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "SolverNonProgress"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.SolverNonProgressIterations)
        End If

        If (mvarScenarioSolutionCtrl.KeepHistory <> mvarParentSolutionCtrl.KeepHistory) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "Keep Iteration History"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.KeepHistory)
        End If

        If (mvarScenarioSolutionCtrl.MatrixMethod <> mvarParentSolutionCtrl.MatrixMethod) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "Matrix Method"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.MatrixMethod)
        End If

        If (mvarScenarioSolutionCtrl.GSRelax <> mvarParentSolutionCtrl.GSRelax) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "GS Relax"
            ' GSRelax is written like the other relaxation factors, through ToSTR and then
            ' CDecimalWrite.
            mvarSettingsDataLine(SettingsCount) = CDecimalWrite(ToSTR(mvarScenarioSolutionCtrl.GSRelax))
        End If


        If (mvarScenarioSolutionCtrl.MaxIterBetweenFlowChangeLowering <> mvarParentSolutionCtrl.MaxIterBetweenFlowChangeLowering) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            ' The key text "AutoDetect" holds MaxIterBetweenFlowChangeLowering. Saved files are
            ' matched by this key text, not by the field name.
            mvarSettingsDataName(SettingsCount) = "AutoDetect"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.MaxIterBetweenFlowChangeLowering)
        End If

        If (mvarScenarioSolutionCtrl.UseAutoRelaxWhenFixed <> mvarParentSolutionCtrl.UseAutoRelaxWhenFixed) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "AutoRelax"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.UseAutoRelaxWhenFixed)
        End If

        ' This section count is written through ToSTR, like the other counts.
        If (mvarScenarioSolutionCtrl.NumHEXThermSections <> mvarParentSolutionCtrl.NumHEXThermSections) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "NumHEXThermSections"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.NumHEXThermSections)
        End If

        If (mvarScenarioSolutionCtrl.CheckRelaxResistance <> mvarParentSolutionCtrl.CheckRelaxResistance) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "CheckRelaxResistance"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.CheckRelaxResistance)
        End If


        If (mvarScenarioSolutionCtrl.ResistanceTol <> mvarParentSolutionCtrl.ResistanceTol) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "ResistanceTol"
            ' Written with ToSTR only, without CDecimalWrite, unlike the other numeric tolerances.
            ' PressureMinAllowed below is handled the same way.
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.ResistanceTol)
        End If

        If (mvarScenarioSolutionCtrl.DisableEnthalpyMatchLogic <> mvarParentSolutionCtrl.DisableEnthalpyMatchLogic) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "DisableEnthalpyMatchLogic"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.DisableEnthalpyMatchLogic)
        End If


        ' UseImprovedStagStaticMethod is written through ToSTR, like DisableEnthalpyMatchLogic
        ' above.
        If (mvarScenarioSolutionCtrl.UseImprovedStagStaticMethod <> mvarParentSolutionCtrl.UseImprovedStagStaticMethod) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "UseImprovedStagStaticMethod"
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.UseImprovedStagStaticMethod)
        End If

        ' The value is compared exactly with the parent's, and on a difference it is written
        ' through ToSTR only.
        If (mvarScenarioSolutionCtrl.PressureMinAllowed <> mvarParentSolutionCtrl.PressureMinAllowed) Or MakeFull Then
            SettingsCount = SettingsCount + 1
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataName was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataName(SettingsCount)
            'UPGRADE_WARNING: Lower bound of array mvarSettingsDataLine was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AC2F-43CA-A9B3-96DF7DC41D30"'
            ReDim Preserve mvarSettingsDataLine(SettingsCount)
            mvarSettingsDataName(SettingsCount) = "PressureMinAllowed"
            ' Last conditional entry. SettingsCount now holds the index of the final filled slot.
            mvarSettingsDataLine(SettingsCount) = ToSTR(mvarScenarioSolutionCtrl.PressureMinAllowed)
        End If

        ' Consumers must read exactly entries 1 to mvarNumSettingsLines and skip slot 0. A full
        ' build gives 61: the 9 unconditional entries plus all 52 conditional ones. A scenario
        ' matching its parent in every compared value gives 9. Entries left by a previous, longer
        ' call are already gone, because the first ReDim Preserve sized both arrays back down.
        mvarNumSettingsLines = SettingsCount

    End Sub
#End Region

End Class
