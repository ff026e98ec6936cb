' Closes the pump specification window and marks its tabs. UnloadJctData runs the checks that can
' keep the window open: the efficiency-data warning, DataOnCloseOK, UserCancelCheck and the
' steady/transient consistency test. It then calls Transfer_Pump_Data, copies the form's working
' junction FormJctObj into JctObj(CurrentJctIndex), and updates scenario flags, raw data
' references and pump configurations on that copy. The Check*OnTab routines set or clear an icon
' on a tab depending on whether it holds data. The tab-change handler refreshes every icon on each
' switch.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Friend Class PumpForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iCommonJunctionTransientform
	
	'Form level data

    Private Function UnloadJctData() As Boolean
        'Result is False if form cannot be unloaded due to invalid data
        '         True if form can be unloaded

        Dim A, I As Integer
        Dim ErrStr As String
        ' VB sizes this array 0 to NumParentJcts; it is passed to UpdateScenarioJct without any
        ' element being set here.
        Dim ScenarioJctFlags(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean
        Dim Pump As CJctPump
        Dim DataMsg As String
        Dim RawDataName As String
        Dim Temp As Boolean
        Dim TransientData As CRawDataSet

        If EXE_Mode Then
            ' In EXE_Mode a failing statement is skipped and the next one runs, so later steps can
            ' see partly updated data.
            On Error Resume Next
        End If

        'Alert user about losing efficiency data
        If ((CommonControls.GetOption(FRM_CompressionThermodynamics, -1) <> 2) And (CommonControls.GetOption(FRM_Type, -1) = 0)) Then
            Pump = FormJctObj.JPump
            ' The warning is only reached when the compression option is not 2 and the type option
            ' is 0. Only a positive CurrentConfig is used to index PumpConfig; otherwise no
            ' warning is shown.
            If Pump.CurrentConfig > 0 Then
                With Pump.PumpConfig(Pump.CurrentConfig)
                    If (.EfficiencyDataExists = True) Then
                        DataMsg = "Efficiency/power data will be ignored because you have selected the Compression Process as"
                        If CommonControls.GetOption(FRM_CompressionThermodynamics, -1) = 0 Then
                            DataMsg = DataMsg & " adiabatic."
                        ElseIf CommonControls.GetOption(FRM_CompressionThermodynamics, -1) = 1 Then
                            DataMsg = DataMsg & " polytropic."
                        End If
                        DataMsg = DataMsg & " To use the efficiency/power data you need to select the option '" & CommonStrings.StripCharacter(OPT_Thermal_FromEfficiencyData.Text, "&") & "'."
                        DataMsg = DataMsg & vbCrLf & vbCrLf & "Do you want to continue exiting this window?"
                        ' Cancel returns False so the window stays open; OK falls through to the
                        ' remaining checks.
                        A = MsgBox(DataMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, AFTAppName)
                        If A = MsgBoxResult.Cancel Then
                            'If the user presses Cancel
                            UnloadJctData = False
                            Exit Function
                        End If
                    End If
                End With
            End If
            Pump = Nothing
        End If


        ' A zero result stops the unload before Transfer_Pump_Data, so nothing from the form
        ' reaches the junction list.
        If DataOnCloseOK() = 0 Then
            Return False
        End If

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            ' Exit Function here leaves the result at its default of False.
            If UserCancelCheck(False) Then Exit Function 'if user cancels save of existing file
        End If
        Call Transfer_Pump_Data()

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            ' Only normal usage runs this check; ErrStr receives the text shown to the user.
            If (FormJctObj.JPump.SteadyTransientConsistent(FormJctObj, ErrStr) = False) Then
                MsgBox(ErrStr, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
                Return False
            End If
        End If
        TransientData = FormJctObj.JPump.TransientData(0)
        ' Both comparisons must run before CopyMeFrom below, because after the copy the form
        ' object and the live junction would hold the same values.
        If (TransientData.YDataVaries(1) <> JctObj(CurrentJctIndex).JPump.TransientData(0).YDataVaries(1)) Then
            GraphicsChange = True
        End If
        ' An image size change only forces a redraw when the junction is selected.
        If (FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize) And (JctObj(CurrentJctIndex).Selected = True) Then
            GraphicsChange = True
        End If
        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)
        If (FormUsage = specwinUsageEnum.specwinUsageNormal) Then DoFinalJctSpecXfer(CurrentJctIndex)
        'There is a known conflict between setting of elevation units.  Reset here just to be sure there is match
        With JctObj(CurrentJctIndex)
            ' When ElevationSpecified is 2, the last-used elevation and units are taken from the
            ' junction just copied, not from the form.
            If ParameterData.ElevationSpecified = 2 Then
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With
        'set flags for overwrite on updating scenarios
        If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
            Temp = False
            ' One entry flagged 1 or -2 is enough; the loop stops at the first match and the
            ' scenario is updated once.
            For I = 1 To NumTempRawData
                If ((mvarTempRawDataOverwrite(I) = 1) Or (mvarTempRawDataOverwrite(I) = -2)) Then
                    Temp = True
                    Exit For
                End If
            Next
            If Temp = True Then
                With ScenarioMgr
                    Call .Scenario(.CurrentNumber).UpdateScenarioJct(CurrentJctIndex, ScenarioJctFlags, False)
                End With
            End If
        End If
        'Reset Reference to raw data set
        If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
            For I = 1 To NumTempRawData
                ' A config index of -1 drops the entry's file reference and repoints references
                ' from that name to "None"; entries with an empty file name are skipped.
                If mvarRawDataConfigIndex(I) = -1 Then
                    If EmptyString((mvarRawDataFileName(I))) = False Then
                        Call RawDataManager.RemoveRawDataReference(mvarRawDataFileName(I), JctObj(CurrentJctIndex).Number, ScenarioMgr.CurrentNumber)
                        RawDataName = "None"
                        Call RawDataManager.ChangeRawDataRefsOnDataSetChange(JctObj(CurrentJctIndex).Number, 1, mvarRawDataFileName(I), RawDataName)
                    End If
                Else
                    With JctObj(CurrentJctIndex).JPump
                        ' Otherwise the named configuration's file is registered for this
                        ' junction. References only move when its name differs from the name
                        ' recorded in mvarRawDataFileName.
                        Call .UpdateRawDataRefs(.PumpConfig(mvarRawDataConfigIndex(I)).RawDataFileName, JctObj(CurrentJctIndex).Number)
                        If mvarRawDataFileName(I) <> .PumpConfig(mvarRawDataConfigIndex(I)).RawDataFileName Then
                            Call RawDataManager.ChangeRawDataRefsOnDataSetChange(JctObj(CurrentJctIndex).Number, 1, mvarRawDataFileName(I), .PumpConfig(mvarRawDataConfigIndex(I)).RawDataFileName)
                        End If
                    End With
                End If
            Next
        End If
        'Clear configurations if user has change pump type
        If JctObj(CurrentJctIndex).JPump.PumpType <> 0 Then
            ' Any nonzero PumpType clears the configurations before the sort below.
            JctObj(CurrentJctIndex).JPump.ClearConfigs()
        End If

        If JctObj(CurrentJctIndex).JPump.NumConfigs > 1 Then
            ' Sorting runs only with two or more configurations.
            JctObj(CurrentJctIndex).JPump.SortConfigsByImpeller()
        End If

        ' Runs last, after configurations are cleared or sorted, so recomputed values reflect the
        ' final set.
        JctObj(CurrentJctIndex).JPump.UpdateDensityDependentValues()

        Return True

    End Function


    ''' <summary>
    ''' Shows image 4 if any of these holds: the design factor text is not exactly "1"; the
    ''' parallel-pump option is 1 or more and the pump count text is not "1"; a special condition is
    ''' chosen; or the efficiency grid has data. Otherwise the image is removed with -1.
    ''' </summary>
    Private Sub CheckOptionalDataOnTab()

        Dim WipPage As C1.Win.C1Command.C1DockingTabPage

        'add image to tab if data has been entered
        WipPage = TAB_Optional
        WipPage.Text = Trim(TAB_Optional.Text) 'm12212012 remove extra space from text
        'check all fields on tab for data
        If (TXT_DesignFactorJct.Text <> "1" Or (GetOption(FRM_NumParallelPumps, -1) >= 1 And CMB_NumPumps.Text <> "1")) Or _
                        GetOption(FRM_SpecialCondition, -1) >= 1 Or _
                        GridHasData(GRD_EfficiencyData, 1, 1, 1, False) = True Then
            WipPage.ImageIndex = 4
        Else
            WipPage.ImageIndex = -1
        End If
        WipPage = Nothing

    End Sub

    Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
        ' ChangingItem goes to CheckedCountAfter along with the list; called with no argument it
        ' is Nothing.
        Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)

        Dim WipPage As C1.Win.C1Command.C1DockingTabPage

        'add image to tab if data has been entered
        WipPage = TAB_DesignAlerts
        WipPage.Text = Trim(TAB_DesignAlerts.Text) 'm12212012 remove extra space from text
        'check all fields on tab for data
        If NumChecked > 0 Then
            WipPage.ImageIndex = 3 'changed to orange triangle 093012
        Else
            WipPage.ImageIndex = -1
        End If


        WipPage = Nothing

    End Sub

    ''' <summary>
    ''' DisableTabs runs on every switch. While the spec window is still opening, the handler only
    ''' processes pending messages and skips the graph and icon refresh.
    ''' </summary>
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged

        Call CommonControls.DisableTabs(TAB_Specs)
        If FORMWorkspace.OpeningSpecWindow = True Then
            Call System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End If

        'If first time on pump curve tab plot graph
        If Not LoadFlag And (TAB_Specs.SelectedIndex = TAB_PumpModel.TabIndex) Then UpdatePumpCurveGraph(0)

        If TAB_Status.IsSelected Then
            UpdateStatusList()
        ElseIf Trim(TAB_Specs.TabPages(TAB_Specs.SelectedIndex).Text) = "O&ptional" Then
            ToggleHighlightTwice()
        End If

        Call CheckVariableSpeedOnTab()
        Call CheckTransientOnTab()

        Call CheckOptionalDataOnTab()

        Call CheckDeRatingOnTab()

        Call CheckDesignAlertsOnTab()

    End Sub

    ''' <summary>
    ''' Shows image 11 for any derating option result other than 0.
    ''' </summary>
    Private Sub CheckDeRatingOnTab()

        Dim WipPage As C1.Win.C1Command.C1DockingTabPage

        'add image to tab if data has been entered
        WipPage = TAB_DeRating
        WipPage.Text = Trim(TAB_DeRating.Text) 'm12212012 remove extra space from text
        'check all fields on tab for data
        If GetOption(Me.FRM_DeratingMethod, -1) = 0 Then
            WipPage.ImageIndex = -1
        Else
            WipPage.ImageIndex = 11
        End If

        WipPage = Nothing

    End Sub

End Class
