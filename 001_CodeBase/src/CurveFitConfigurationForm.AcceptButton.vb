' Turns the rows typed into the data grid into stored configuration data when Accept is clicked,
' and resets the form for new entry when Create is clicked. Accept branches on mvarFormUsageType.
' While editing, each branch first re-runs the curve-fit handler and stops if the status is still
' editing; the pump branch does this after its RPM checks. Each branch then rebuilds RawDataObj
' from GRD_Data, and the pump branch also copies RPM, impeller diameter and the head and
' efficiency fit constants into an entry of mvarPumpConfig, adding a new entry when
' mvarCurrentConfig is 0. Create sets up that state by clearing the form, giving RawDataObj a new
' instance, setting the status to editing and mvarCurrentConfig to 0. When a branch runs to the
' end, the status goes back to none. Cancel closes the form with a Cancel result.
Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form
#Region "Module-level Variables"
#End Region

#Region "Private Sub"
    ' Checks the data entered into pump configuration, if all OK creates a new instance of 
    '  CPumpConfiguration and then populates it based on the data entered.
    '  Also, stores the raw data obtained in the raw data object.
    Private Sub BTN_Accept_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_Accept.Click
        ' When EXE_Mode is set, a runtime error below does not stop the handler. An example is a
        ' grid cell that fails to convert. Execution resumes at the next statement, so later steps
        ' run with whatever values the variables already hold.
        If EXE_Mode Then On Error Resume Next
        Dim IsFirstXYPair As Boolean
        Dim matchconfig, tNY, temp As Integer
        Dim NewYRawDataIndex As Integer
        Dim tempRow As Integer
        Dim tempColumn As Integer
        Dim tempImpellerDia As Single
        Dim tempImpellerDiaUnits As String
        Dim tempRPM As Single
        Dim response As Integer
        Dim tstr As String
        Dim newxvalue As Single
        Dim newyvalue As Single
        Dim tempArrayY() As Single
        Dim tempsortarray() As Single
        Dim tempnumychannel As Integer
        Dim gridwithincr As Integer
        Dim tempX As Integer

        ' With no configuration open for editing or curve-fit, there is nothing to accept, so the
        ' click is ignored.
        If PumpConfigDataStatus = ConfigStatus.statusNONE Then
            Exit Sub
        End If

        Select Case mvarFormUsageType
            Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageSpecialValve, formusageEnum.formusageHexHeatRate
                ' The fit is run here with the graph suppressed. If the status is still editing
                ' afterwards, the fit did not move the entry on, so nothing is saved. The flag is
                ' reset so a later manual fit shows its graph again.
                If PumpConfigDataStatus = ConfigStatus.statusEditing Then
                    mvarDontShowGraph = True
                    Call BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
                    mvarDontShowGraph = False
                    If PumpConfigDataStatus = ConfigStatus.statusEditing Then Exit Sub
                End If

                ' Set the raw data and then exit
                If Not RawDataObj Is Nothing Then
                    ' The raw data is rebuilt from scratch on each accept, so rows deleted from
                    ' the grid do not linger in the stored data.
                    With RawDataObj
                        .ClearAllXYData()
                        .ResetNumYGroups(1)

                        Call TransferUnitsToRawDataObj()

                        With GRD_Data
                            ' Rows above FirstDataRowOffset + 1 are headers, and a row counts only
                            ' if column 1, the X value, is filled.
                            For tempRow = FirstDataRowOffset + 1 To .Rows - 1
                                If Len(.TextMatrix(tempRow, 1)) > 0 Then
                                    newxvalue = CSingle(CStr(.TextMatrix(tempRow, 1)), False, False)
                                    IsFirstXYPair = True
                                    For tempColumn = 0 To .Cols - 1
                                        If ColDependantType(tempColumn) = colDependantTypeEnum.colDependantY Then
                                            ' Will add the XY data point on this row now
                                            If Len(.TextMatrix(tempRow, tempColumn)) = 0 Then
                                                ' An empty Y cell is stored as the value
                                                ' GetSpecialOutputFlags(3, False) returns instead of
                                                ' a number, so every Y column still yields a point
                                                ' for the row.
                                                newyvalue = GetSpecialOutputFlags(3, False)
                                            Else
                                                newyvalue = CSingle(.TextMatrix(tempRow, tempColumn), False, False)
                                            End If
                                            ' The first Y column on a row is always added to group
                                            ' 1 with -2 as the fourth argument. Its return value
                                            ' is kept in matchconfig and passed to the later Y
                                            ' columns of the same row. Later columns use group
                                            ' tempColumn - 1; for example, Y columns 2 and 3 go to
                                            ' groups 1 and 2.
                                            If IsFirstXYPair Then
                                                matchconfig = RawDataObj.AddXYData(newxvalue, newyvalue, 1, -2, False)
                                                IsFirstXYPair = False
                                            Else
                                                tNY = RawDataObj.AddXYData(newxvalue, newyvalue, tempColumn - 1, matchconfig, False)
                                            End If
                                        End If
                                    Next tempColumn
                                End If
                            Next tempRow
                        End With
                    End With
                End If

            Case formusageEnum.formusagePump
                ' A blank or "Unspecified" RPM is stored as -1. The same -1 marker is used for
                ' impeller diameter, whose units then become "None".
                If Trim(CMB_RPM.Text) = "" Then
                    tempRPM = -1
                ElseIf Trim(CMB_RPM.Text) = "Unspecified" Then
                    tempRPM = -1
                Else
                    tempRPM = CSingle(CMB_RPM.Text, False, False)
                End If

                If Trim(CMB_ImpellerDia.Text) = "" Then
                    tempImpellerDia = -1
                    tempImpellerDiaUnits = "None"
                ElseIf Trim(CMB_ImpellerDia.Text) = "Unspecified" Then
                    tempImpellerDia = -1
                    tempImpellerDiaUnits = "None"
                Else
                    tempImpellerDia = CSingle(CMB_ImpellerDia.Text, False, False)
                    tempImpellerDiaUnits = CMB_ImpellerDiaUnits.Text
                End If
                ' Only multiple-configuration mode asks about a missing RPM or diameter. Answering
                ' No leaves the form in its current state so the user can fill them in.
                If ((tempRPM = -1 Or tempImpellerDiaUnits = "None") And mvarConfigType = pumpconfigtype.configMultiple) Then
                    If tempRPM = -1 And tempImpellerDiaUnits = "None" Then
                        tstr = "No RPM or Impeller Diameter " & "were specified."
                    ElseIf tempRPM = -1 Then
                        tstr = "No RPM was specified."
                    ElseIf tempImpellerDiaUnits = "None" Then
                        tstr = "No Impeller Diameter was " & "specified."
                    End If
                    tstr = tstr & " Do you want to accept this configuration?"
                    response = MsgBox(tstr, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AFTAppName)
                    If response = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If

                ' The entry being edited is skipped, so re-accepting it unchanged is not reported
                ' as a duplicate.
                For tempX = 1 To mvarNumPumpConfigs
                    If tempX <> mvarCurrentConfig Then
                        With mvarPumpConfig(tempX)
                            If .RPM = tempRPM And .ImpellerDia = tempImpellerDia And .ImpellerDiaUnits = tempImpellerDiaUnits Then
                                ' A match is rejected only when the RPM is known and the units are
                                ' recognised by UnitsExist. For example, two entries both with RPM
                                ' -1 and units "None" are both allowed.
                                If tempRPM <> -1 And UnitsExist(tempImpellerDiaUnits) Then
                                    MsgBox("The RPM and Impeller Diameter specified is already configured", MsgBoxStyle.Exclamation, AFTAppName)
                                    Exit Sub
                                End If
                            End If
                        End With
                    End If
                Next tempX


                ' This is the same fit-and-check as the other branches. It comes after the RPM
                ' checks so that a rejected duplicate does not trigger a fit.
                If PumpConfigDataStatus = ConfigStatus.statusEditing Then
                    mvarDontShowGraph = True
                    Call BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
                    mvarDontShowGraph = False
                    If PumpConfigDataStatus = ConfigStatus.statusEditing Then Exit Sub
                End If

                ' mvarCurrentConfig 0 means Create started a new entry. The three parallel arrays
                ' grow together by one so that index mvarNumPumpConfigs refers to the same
                ' configuration in each.
                If mvarCurrentConfig = 0 Then
                    ' Have to create a new pump configuration set
                    mvarNumPumpConfigs = mvarNumPumpConfigs + 1
                    ReDim Preserve mvarOriginalConfigIndex(mvarNumPumpConfigs)
                    ReDim Preserve mvarPumpConfig(mvarNumPumpConfigs)
                    mvarPumpConfig(mvarNumPumpConfigs) = New CPumpConfiguration
                    ' A zero original index marks an entry that was added on this form instead of
                    ' loaded.
                    mvarOriginalConfigIndex(mvarNumPumpConfigs) = 0

                    ReDim Preserve mvarConfigRawData(mvarNumPumpConfigs)
                    ' The same RawDataObj instance is stored, not a copy, so the points added to
                    ' RawDataObj further down also end up in this entry.
                    mvarConfigRawData(mvarNumPumpConfigs) = RawDataObj
                    mvarCurrentConfig = mvarNumPumpConfigs
                End If

                With mvarPumpConfig(mvarCurrentConfig)

                    .ConfigName = Trim(TXT_ConfigName.Text)

                    .RPM = tempRPM
                    .ImpellerDia = tempImpellerDia
                    .ImpellerDiaUnits = tempImpellerDiaUnits

                    .MaxGraphX = mvarMaxGraphX

                    ' This runs inside the With block, after the name, RPM, diameter and graph
                    ' limit are set and before the fit constants are copied.
                    Call TransferOtherPumpData()

                    ' Get the head-flow curve fit parameters
                    tempColumn = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)
                    .CurveFitType = ColCurveFitConstants(tempColumn).CurveFitType
                    .NumCurveFitConsts = ColCurveFitConstants(tempColumn).NumConstants
                    ' All five constant slots are zeroed first, so a fit with fewer constants
                    ' leaves no values from an earlier fit. For example, with NumConstants 3,
                    ' slots 0 to 2 get the new values and slots 3 and 4 stay 0.
                    For tempX = 0 To 4
                        .CurveFitConstant(tempX) = 0.0#
                    Next tempX
                    For tempX = 0 To ColCurveFitConstants(tempColumn).NumConstants - 1
                        .CurveFitConstant(tempX) = ColCurveFitConstants(tempColumn).ConstVal(tempX)
                    Next tempX

                    ' Get the EFF-flow curve fit parameters
                    tempColumn = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower)
                    .EffCurveFitType = ColCurveFitConstants(tempColumn).CurveFitType
                    .NumEffCurveFitConsts = ColCurveFitConstants(tempColumn).NumConstants

                    ' The efficiency fit constants follow the same zero-then-copy rule as the head
                    ' constants, using the column for the efficiency/power data type.
                    For tempX = 0 To 4
                        .EffCurveFitConstant(tempX) = 0.0#
                    Next tempX

                    For tempX = 0 To ColCurveFitConstants(tempColumn).NumConstants - 1
                        .EffCurveFitConstant(tempX) = ColCurveFitConstants(tempColumn).ConstVal(tempX)
                    Next tempX

                End With

                ' Now to add the raw data points
                If Not RawDataObj Is Nothing Then
                    With RawDataObj
                        .ClearAllXYData()
                        ' A pump uses two Y groups. The grid's Y columns feed them in the same
                        ' order as in the non-pump branch.
                        .ResetNumYGroups(2)
                        Call TransferUnitsToRawDataObj()
                        With GRD_Data
                            tempColumn = -1

                            ' Get the X column
                            For tempColumn = 0 To .Cols - 1
                                ' The first column marked as independent X supplies each row's X
                                ' value, so X need not be in column 1 here.
                                If ColDependantType(tempColumn) = colDependantTypeEnum.colIndependantX Then
                                    temp = tempColumn
                                    Exit For
                                End If
                            Next tempColumn

                            ' A row is taken only when its X cell is filled. The Y columns are
                            ' then added with the same first-column and matchconfig rule as the
                            ' non-pump branch.
                            For tempRow = FirstDataRowOffset + 1 To .Rows - 1
                                If Len(.TextMatrix(tempRow, temp)) > 0 Then
                                    newxvalue = CSingle(.TextMatrix(tempRow, temp), False, False)
                                    IsFirstXYPair = True
                                    For tempColumn = 0 To .Cols - 1
                                        If ColDependantType(tempColumn) = colDependantTypeEnum.colDependantY Then
                                            ' Will add the XY data point on this row now
                                            If Len(.TextMatrix(tempRow, tempColumn)) = 0 Then
                                                newyvalue = GetSpecialOutputFlags(3, False)
                                            Else
                                                newyvalue = CSingle(.TextMatrix(tempRow, tempColumn), False, False)
                                            End If

                                            If IsFirstXYPair Then
                                                matchconfig = RawDataObj.AddXYData(newxvalue, newyvalue, 1, -2, False)

                                                IsFirstXYPair = False
                                            Else

                                                tNY = RawDataObj.AddXYData(newxvalue, newyvalue, tempColumn - 1, matchconfig, False)

                                            End If
                                        End If
                                    Next tempColumn
                                End If
                            Next tempRow
                        End With
                    End With
                End If
                ' This runs only after the configuration fields and its raw data have both been
                ' filled.
                mvarPumpConfig(mvarCurrentConfig).UpdateCheckForDataExist()

            Case formusageEnum.formusageFluidProperties
                If PumpConfigDataStatus = ConfigStatus.statusEditing Then
                    mvarDontShowGraph = True
                    Call BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
                    mvarDontShowGraph = False
                    If PumpConfigDataStatus = ConfigStatus.statusEditing Then Exit Sub
                End If
                ' The grid has ten enthalpy column slots starting at FirstEnthalpyCol. The first
                ' tempnumychannel slots map to consecutive raw-data groups starting at the fluid's
                ' first enthalpy group, and the rest map to 0, which means "not stored". For
                ' example, with 3 curves and a first group of 1, the slots map to 1, 2, 3, 0, 0
                ' and so on.
                tempnumychannel = GetNumTableCurves(colDataTypeEnum.colDataTypeEnthalpyTable)
                ' A FirstEnthalpyCol of 0 or less means the grid has no enthalpy columns, and
                ' their mapping is left as it was.
                If FirstEnthalpyCol > 0 Then
                    For tempColumn = 0 To 9
                        If tempColumn < tempnumychannel Then
                            ColYRawDataIndex(FirstEnthalpyCol + tempColumn) = mvarFluidObj.GetEnthalpyTableRawDataFirstCol() + tempColumn
                        Else
                            ColYRawDataIndex(FirstEnthalpyCol + tempColumn) = 0
                        End If
                    Next tempColumn
                End If

                ' Despite its name, gridwithincr holds the number of density curves. It is used
                ' both for the density column mapping and for the total group count below.
                gridwithincr = GetNumTableCurves(colDataTypeEnum.colDataTypeDensityTable)
                If FirstDensityCol > 0 Then
                    For tempColumn = 0 To 9
                        If tempColumn < gridwithincr Then
                            ' Density groups follow the ten enthalpy groups, as the fluid reads them.
                            ColYRawDataIndex(FirstDensityCol + tempColumn) = mvarFluidObj.GetDensityTableRawDataFirstCol() + tempColumn
                        Else
                            ColYRawDataIndex(FirstDensityCol + tempColumn) = 0
                        End If
                    Next tempColumn
                End If

                If Not RawDataObj Is Nothing Then
                    With RawDataObj
                        .ClearAllXYData()
                        ' Up to the last density group. With 2 density curves this gives 20 groups.
                        .ResetNumYGroups(mvarFluidObj.GetDensityTableRawDataFirstCol() - 1 + gridwithincr)

                        Call TransferUnitsToRawDataObj()

                        With GRD_Data
                            ' Y values are first gathered by group number, then added in group
                            ' order. Index 0 is never read, because columns mapped to 0 are
                            ' skipped.
                            ReDim tempsortarray(RawDataObj.NumYGroups)
                            For tempRow = FirstDataRowOffset + 1 To .Rows - 1
                                If Len(.TextMatrix(tempRow, 1)) > 0 Then
                                    newxvalue = CSingle(.TextMatrix(tempRow, 1), False, False)
                                    For tempColumn = 2 To .Cols - 1
                                        If Len(.TextMatrix(tempRow, tempColumn)) = 0 Then
                                            newyvalue = GetSpecialOutputFlags(3, False)
                                        Else
                                            newyvalue = CSingle(.TextMatrix(tempRow, tempColumn), False, False)
                                        End If
                                        NewYRawDataIndex = ColYRawDataIndex(tempColumn)
                                        ' The Y data is not checked, because in this case it should
                                        ' all be entered.
                                        If NewYRawDataIndex > 0 Then
                                            tempsortarray(NewYRawDataIndex) = newyvalue
                                        End If
                                    Next tempColumn
                                    ' Each row adds one point per group from 1 to NumYGroups.
                                    ' Group 1 starts the row with -2, and the other groups are
                                    ' passed its matchconfig, following the same pattern as the
                                    ' other branches.
                                    For tempColumn = 1 To RawDataObj.NumYGroups
                                        If tempColumn = 1 Then
                                            matchconfig = RawDataObj.AddXYData(newxvalue, tempsortarray(tempColumn), 1, -2, False)

                                        Else
                                            tNY = RawDataObj.AddXYData(newxvalue, tempsortarray(tempColumn), tempColumn, matchconfig, False)
                                        End If
                                    Next tempColumn
                                End If
                            Next tempRow
                        End With
                    End With
                End If

            Case formusageEnum.formusagePipeProperties, formusageEnum.formusageInsulationProperties, formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
                If PumpConfigDataStatus = ConfigStatus.statusEditing Then
                    mvarDontShowGraph = True
                    Call BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
                    mvarDontShowGraph = False
                    If PumpConfigDataStatus = ConfigStatus.statusEditing Then Exit Sub
                End If

                If Not RawDataObj Is Nothing Then

                    ' NOTE this is the Raw DataObj YGroup setting code
                    temp = 0
                    ' Each column with a positive raw-data index adds one Y group. For example,
                    ' columns 1 to 3 with indices 0, 1 and 2 give two groups.
                    For tempColumn = 1 To GRD_Data.Cols - 1
                        If ColYRawDataIndex(tempColumn) > 0 Then
                            temp = temp + 1
                        End If
                    Next tempColumn

                    With RawDataObj
                        .ClearAllXYData()
                        .ResetNumYGroups(temp)
                        Call TransferUnitsToRawDataObj()

                        With GRD_Data
                            ' The array is sized by column count, so any positive raw-data index
                            ' up to Cols fits.
                            ReDim tempArrayY(GRD_Data.Cols)
                            For tempRow = FirstDataRowOffset + 1 To .Rows - 1
                                If Len(.TextMatrix(tempRow, 1)) > 0 Then
                                    For tempColumn = 1 To .Cols - 1
                                        NewYRawDataIndex = ColYRawDataIndex(tempColumn)
                                        ' The column mapped to 0 supplies the X value and the
                                        ' positive ones supply Y values. Columns with a negative
                                        ' index are left out of the raw data.
                                        If NewYRawDataIndex = 0 Then
                                            newxvalue = CSingle(.TextMatrix(tempRow, tempColumn), False, False)
                                        ElseIf NewYRawDataIndex > 0 Then
                                            If Len(.TextMatrix(tempRow, tempColumn)) = 0 Then
                                                newyvalue = GetSpecialOutputFlags(3, False)
                                            Else
                                                newyvalue = CSingle(.TextMatrix(tempRow, tempColumn), False, False)
                                            End If
                                            tempArrayY(NewYRawDataIndex) = newyvalue
                                        End If
                                    Next tempColumn
                                    ' The Y values are added in group order, not grid column
                                    ' order. A column mapped to group 2 is therefore added second
                                    ' wherever it sits in the grid.
                                    For tempColumn = 1 To RawDataObj.NumYGroups
                                        If tempColumn = 1 Then
                                            matchconfig = RawDataObj.AddXYData(newxvalue, tempArrayY(tempColumn), 1, -2, False)
                                        Else
                                            tNY = RawDataObj.AddXYData(newxvalue, tempArrayY(tempColumn), tempColumn, matchconfig, False)
                                        End If
                                    Next tempColumn
                                End If
                            Next tempRow
                        End With
                    End With
                End If

            Case formusageEnum.formusageReliefValve
                If PumpConfigDataStatus = ConfigStatus.statusEditing Then
                    mvarDontShowGraph = True
                    Call BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
                    mvarDontShowGraph = False
                    If PumpConfigDataStatus = ConfigStatus.statusEditing Then Exit Sub
                End If

                ' Set the raw data and then exit
                If Not RawDataObj Is Nothing Then
                    With RawDataObj
                        .ClearAllXYData()
                        .ResetNumYGroups(1)

                        Call TransferUnitsToRawDataObj()

                        With GRD_Data
                            For tempRow = FirstDataRowOffset + 1 To .Rows - 1
                                If Len(.TextMatrix(tempRow, 1)) > 0 Then
                                    newxvalue = CSingle(CStr(.TextMatrix(tempRow, 1)), False, False)
                                    ' Every column from 2 onward is a Y value. For example, column
                                    ' 2 goes to group 1 and starts the row, and column 4 goes to
                                    ' group 3.
                                    For tempColumn = 2 To .Cols - 1
                                        ' Will add the XY data point on this row now
                                        If Len(.TextMatrix(tempRow, tempColumn)) = 0 Then
                                            newyvalue = GetSpecialOutputFlags(3, False)
                                        Else
                                            newyvalue = CSingle(.TextMatrix(tempRow, tempColumn), False, False)
                                        End If
                                        ' Column 2 is always the first Y of the row here, so no
                                        ' IsFirstXYPair flag is needed.
                                        If tempColumn = 2 Then
                                            matchconfig = RawDataObj.AddXYData(newxvalue, newyvalue, 1, -2, False)
                                        Else
                                            tNY = RawDataObj.AddXYData(newxvalue, newyvalue, tempColumn - 1, matchconfig, False)
                                        End If
                                    Next tempColumn
                                End If
                            Next tempRow
                        End With
                    End With
                End If

            Case formusageEnum.formusageSolidProperties
                If PumpConfigDataStatus = ConfigStatus.statusEditing Then
                    mvarDontShowGraph = True
                    Call BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
                    mvarDontShowGraph = False
                    If PumpConfigDataStatus = ConfigStatus.statusEditing Then Exit Sub
                End If

                If Not RawDataObj Is Nothing Then
                    With RawDataObj
                        .ClearAllXYData()
                        ' Columns 0 and 1 are not Y data, so a grid with 5 columns gives 3 groups,
                        ' filled from columns 2, 3 and 4.
                        .ResetNumYGroups(GRD_Data.Cols - 2)
                        Call TransferUnitsToRawDataObj()
                        With GRD_Data
                            For tempRow = FirstDataRowOffset + 1 To .Rows - 1
                                If Len(.TextMatrix(tempRow, 1)) > 0 Then
                                    newxvalue = CSingle(.TextMatrix(tempRow, 1), False, False)
                                    For tempColumn = 2 To .Cols - 1
                                        If Len(.TextMatrix(tempRow, tempColumn)) = 0 Then
                                            newyvalue = GetSpecialOutputFlags(3, False)
                                        Else
                                            newyvalue = CSingle(.TextMatrix(tempRow, tempColumn), False, False)
                                        End If
                                        If tempColumn = 2 Then
                                            ' Unlike the other branches, this one passes 0 for the
                                            ' first column and -1 for the rest, and the returned
                                            ' values are not used.
                                            tNY = RawDataObj.AddXYData(newxvalue, newyvalue, 1, 0, False)
                                        Else
                                            tNY = RawDataObj.AddXYData(newxvalue, newyvalue, tempColumn - 1, -1, False)
                                        End If
                                    Next tempColumn
                                End If
                            Next tempRow
                        End With
                    End With
                End If

        End Select
        ' In multiple mode, the tree is rebuilt to show the accepted entry and the editor is
        ' cleared. mvarCurrentConfig returns to 0 and the tabs are disabled until Create or
        ' another selection. Once two or more configurations exist, the simple method can no
        ' longer be chosen.
        If mvarConfigType = pumpconfigtype.configMultiple Then
            Call BuildConfigTree()
            Call ClearPumpConfig()
            mvarCurrentConfig = 0
            Call EnableTabs(False)
            If mvarNumPumpConfigs > 1 Then
                OPT_ConfigurationMethod_Simple.Enabled = False
            End If
            PumpConfigDataStatus = ConfigStatus.statusNONE

        ElseIf mvarConfigType = pumpconfigtype.configSimple Then
            ' Simple mode keeps a single configuration, so index 1 stays selected.
            Call BuildConfigTree()
            mvarCurrentConfig = 1
            PumpConfigDataStatus = ConfigStatus.statusNONE
        Else
            ' Other configuration types only return the status to none, which makes further Accept
            ' clicks do nothing.
            PumpConfigDataStatus = ConfigStatus.statusNONE
        End If

    End Sub
    Private Sub BTN_Cancel_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' The result is set before Close so that the code that opened the form sees Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ' Resets the grid for a new pump configuration.  It also clears any data entered into
    '  the configuration data fields on the form.
    Private Sub BTN_Create_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_Create.Click
        If EXE_Mode Then On Error Resume Next
        ' Errors are handled the same way as in Accept when EXE_Mode is set.
        Call ButtonFlash(False)

        If PumpConfigDataStatus = ConfigStatus.statusEditing Or PumpConfigDataStatus = ConfigStatus.statusCurveDone Then
        End If

        Call EnableTabs(True)
        Call ClearPumpConfig()

        'initialize rawdata in order to handle empty grid problem
        RawDataObj = Nothing
        ' A new instance with three Y groups replaces the old one, so the grid works on an empty
        ' data set. An entry saved earlier keeps its own instance.
        RawDataObj = New CRawDataSet
        RawDataObj.ResetNumYGroups(3)

        ' The status is set to editing so that Accept will run the fit and store the entry.
        PumpConfigDataStatus = ConfigStatus.statusEditing
        ' Setting mvarCurrentConfig to 0 makes the next Accept in the pump branch add a new
        ' configuration instead of overwriting one.
        mvarCurrentConfig = 0
        ' mvarMaxGraphX starts at -1 for the new entry. Accept copies it into the configuration's
        ' MaxGraphX.
        mvarMaxGraphX = -1
        Call FillComboImpellerDia()
        Call FillComboRPM()
        ' In multiple mode, focus moves to the RPM box, but only when it can take focus, that is,
        ' when it is enabled and visible.
        If mvarConfigType = pumpconfigtype.configMultiple Then
            With CMB_RPM
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
        End If
    End Sub
#End Region
End Class
