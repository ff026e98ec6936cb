' Builds the property-editing grid for a junction, keeps the junction's list of cost items, and
' passes solver-value and transient calls on to the junction's internal-type object. FillEditGrid
' clears the grid and then adds rows in a fixed order: the General Data section, the rows the
' internal type adds itself, the cost rows, Design Alerts, Notes, and last the column sizing.
' AddCost grows a 1-based cost item array and can replace an existing item that has the same
' CostID instead of adding it. The solver and transient methods call mvarInternalType directly
' with no Nothing check, so it must be set before any of them is called.
Partial Class CJctCommon

#Region "Custom Properties"
    ''' <summary>
    ''' Sets the error count back to zero and reallocates the array with indices 0 and 1, which
    ''' discards every earlier entry.
    ''' </summary>
    Private Function ClearErrorArray()
        mvarNumErrorArray = 0
        ReDim mvarErrorArray(1)
    End Function

    ''' <summary>
    ''' Each row goes through AddGEGridRow with a label, a display string, two numeric codes passed
    ''' unchanged, and the combo list text for that row (empty when the row has no list). Rows whose
    ''' value is unset still get a row showing "None" or similar text, so the set of rows stays
    ''' stable.
    ''' </summary>
    Public Function FillEditGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        ' In EXE_Mode a failing statement is skipped and the fill carries on, so a bad value can
        ' leave the grid partly filled.
        If EXE_Mode Then On Error Resume Next
        Dim Default_Renamed As String = "Unspecified"
        Dim i As Integer
        Dim OneItemChanged As Boolean

        Dim AutoJctName As String
        Dim ColType As Integer

        Dim GeneralDataAddedOK As Boolean
        Dim DesignAlertsAddedOK As Boolean
        Dim InternalTypeAddedOK As Boolean
        Dim NotesAddedOK As Boolean

        With GEGrid
            ' Clearing the rows first lets the method be called again to rebuild the grid rather
            ' than add to it.
            .Rows = 0
            GeneralDataAddedOK = AddGEGridSection(GEGrid, "General Data", 0, 0)
            OneItemChanged = AddGEGridRow(GEGrid, "Name", mvarName, 0, 2, "")
            'Database source information
            If Not EmptyString(CustomName) Then
                ' For junction type 8 the database source row appears only when the valve's source
                ' is the user value. Every other type shows it whenever CustomName is not empty.
                If JctType = 8 Then
                    If JValve.ValveSource = valveSourceEnum.valveSourceUser Then
                        OneItemChanged = AddGEGridRow(GEGrid, "Database Source", CustomName, 0, 3, "")
                    End If
                Else
                    OneItemChanged = AddGEGridRow(GEGrid, "Database Source", CustomName, 0, 3, "")
                End If
            End If

            If UnitsExist(mvarElevationUnits) = True Then
                ' Both elevation rows are added only when elevation units exist. Without a second
                ' elevation, the outlet row shows fixed text instead of a number and uses code 17
                ' rather than 16.
                If Not SecondElevationUsed Then
                    OneItemChanged = AddGEGridRow(GEGrid, "Inlet Elevation", ToSTR(mvarElevation) + " " + mvarElevationUnits, 0, 5, "")
                    OneItemChanged = AddGEGridRow(GEGrid, "Outlet Elevation", "Set Outlet Elev. Equal To Inlet", 0, 17, "")
                Else
                    OneItemChanged = AddGEGridRow(GEGrid, "Inlet Elevation", ToSTR(mvarElevation) + " " + mvarElevationUnits, 0, 5, "")
                    OneItemChanged = AddGEGridRow(GEGrid, "Outlet Elevation", ToSTR(mvarElevationOut) + " " + mvarElevationUnits, 0, 16, "")
                End If
            End If
            'then add the internal information
            If Not mvarInternalType Is Nothing Then InternalTypeAddedOK = mvarInternalType.FillJctTypeGrid(GEGrid, Me)

            'Add the cost databases if there are any
            If ShowFullCostInfo() = True Then
                'Costdatabases as needed
                geJctCostDBComboText = GetGEJctGridComboListText(0)
                ' The label summarises the selection: all selected gives "All Connected", for
                ' example 2 selected gives "2 Selected", and none gives "None".
                If IsAllCostDBsSelected(False) Then
                    OneItemChanged = AddGEGridRow(GEGrid, "Cost Database", "All Connected", 6, 19, geJctCostDBComboText)
                ElseIf mvarNumCostDBsUsed > 0 Then
                    OneItemChanged = AddGEGridRow(GEGrid, "Cost Database", ToSTR(mvarNumCostDBsUsed) & " Selected", 6, 19, geJctCostDBComboText)
                Else
                    OneItemChanged = AddGEGridRow(GEGrid, "Cost Database", "None", 6, 19, geJctCostDBComboText)
                End If
            End If
            ' The energy cost database row is not gated by ShowFullCostInfo; it depends only on
            ' junction type 17 and the pump energy cost calculation mode.
            If JctType = 17 And FORMMDI.costcalcMode = costcalcmodeEnum.costcalcPumpEnergy Then
                geJctEnergyCostDBComboText = GetGEJctGridComboListText(0)
                If IsAllCostDBsSelected(True) Then
                    OneItemChanged = AddGEGridRow(GEGrid, "Energy Cost Database", "All Connected", 7, 20, geJctEnergyCostDBComboText)
                ElseIf mvarNumEnergyCostDBsUsed > 0 Then
                    OneItemChanged = AddGEGridRow(GEGrid, "Energy Cost Database", ToSTR(mvarNumEnergyCostDBsUsed) & " Selected", 7, 20, geJctEnergyCostDBComboText)
                Else
                    OneItemChanged = AddGEGridRow(GEGrid, "Energy Cost Database", "None", 7, 20, geJctEnergyCostDBComboText)
                End If
            End If

            If ShowFullCostInfo() = True Then
                'The cost multipliers next
                For i = 1 To mvarNumCostMults
                    'Figure out what kind of cost we are listing
                    Select Case mvarCostMultType(i)
                        ' A multiplier type outside these four cases leaves ColType at its
                        ' previous value, or 0 on the first pass. A "Percent" unit appends "%" to
                        ' the shown value.
                        Case optobjCostTypeEnum.optobjCostTypeMaterial
                            ColType = 21
                        Case optobjCostTypeEnum.optobjCostTypeInstallation
                            ColType = 22
                        Case optobjCostTypeEnum.optobjCostTypeMaintenance
                            ColType = 23
                        Case optobjCostTypeEnum.optobjCostTypeOperation
                            ColType = 24
                    End Select
                    If mvarCostMultUnits = "Percent" Then
                        OneItemChanged = AddGEGridRow(GEGrid, GetObjectiveCostTypeName(mvarCostMultType(i), False) & " Cost Multiplier", ToSTR(mvarCostMultValue(i)) & "%", 0, ColType, "")
                    Else
                        OneItemChanged = AddGEGridRow(GEGrid, GetObjectiveCostTypeName(mvarCostMultType(i), False) & " Cost Multiplier", ToSTR(mvarCostMultValue(i)), 0, ColType, "")
                    End If
                Next i

                'Now the cost group constraints
                If JctType = 17 Or JctType = 9 Then
                    'Find the max Cost groups if any
                    Dim MaterialDone As Boolean = False
                    Dim InstallationDone As Boolean = False
                    Dim MaintenanceDone As Boolean = False

                    ' Each group entry adds one row for its type, so a type listed twice gives two
                    ' rows. Operation-type entries match no case and add nothing. The flags set
                    ' here drive the fallback rows below, so the material, installation and
                    ' maintenance types each get at least one row.
                    For i = 1 To mvarNumMaxCostGps
                        Select Case mvarMaxCostGroupType(i)
                            Case optobjCostTypeEnum.optobjCostTypeMaterial
                                If Not EmptyString(mvarMaxCostGroupName(i)) Then
                                    OneItemChanged = AddGEGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, False) & " Cost From Group", mvarMaxCostGroupName(i), 0, 25, "")
                                Else
                                    OneItemChanged = AddGEGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, False) & " Cost From Group", "None", 0, 25, "")
                                End If
                                MaterialDone = True
                            Case optobjCostTypeEnum.optobjCostTypeInstallation
                                If Not EmptyString(mvarMaxCostGroupName(i)) Then
                                    OneItemChanged = AddGEGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation, False) & " Cost From Group", mvarMaxCostGroupName(i), 0, 26, "")
                                Else
                                    OneItemChanged = AddGEGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation, False) & " Cost From Group", "None", 0, 26, "")
                                End If
                                InstallationDone = True
                            Case optobjCostTypeEnum.optobjCostTypeMaintenance
                                If Not EmptyString(mvarMaxCostGroupName(i)) Then
                                    OneItemChanged = AddGEGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance, False) & " Cost From Group", mvarMaxCostGroupName(i), 0, 27, "")
                                Else
                                    OneItemChanged = AddGEGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance, False) & " Cost From Group", "None", 0, 27, "")
                                End If
                                MaintenanceDone = True
                        End Select
                    Next i
                    'Handle the unspecified case
                    If Not MaterialDone Then
                        OneItemChanged = AddGEGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, False) & " Cost From Group", "None", 0, 25, "")
                    End If
                    If Not InstallationDone Then
                        OneItemChanged = AddGEGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation, False) & " Cost From Group", "None", 0, 26, "")
                    End If
                    If Not MaintenanceDone Then
                        OneItemChanged = AddGEGridRow(GEGrid, "Max " & GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance, False) & " Cost From Group", "None", 0, 27, "")
                    End If
                End If

                'THen the service duration
                If ServiceStart <> -9999 Then
                    ' A value of -9999 marks the start or end as unset; the row then reads "None"
                    ' instead of the number and units.
                    OneItemChanged = AddGEGridRow(GEGrid, "Service Duration Start", ToSTR(ServiceStart) + " " + ServiceUnits, 0, 28, "")
                Else
                    OneItemChanged = AddGEGridRow(GEGrid, "Service Duration Start", "None", 0, 28, "")
                End If
                If ServiceEnd <> -9999 Then
                    OneItemChanged = AddGEGridRow(GEGrid, "Service Duration End", ToSTR(ServiceEnd) + " " + ServiceUnits, 0, 29, "")
                Else
                    OneItemChanged = AddGEGridRow(GEGrid, "Service Duration End", "None", 0, 29, "")
                End If

            End If

            'Add the Design Limits
            DesignAlertsAddedOK = AddGEGridSection(GEGrid, "Design Alerts", 0, 0)
            geJctDesignLimitsComboText = GetGEJctGridComboListText(0)
            ' The row shows only a count of the alerts, for example "( 3 defined )". The alerts
            ' themselves are reached through the row's combo list.
            If NumDesignAlerts = 0 Then
                OneItemChanged = AddGEGridRow(GEGrid, "Design Alerts", "(none)", 3, 30, geJctDesignLimitsComboText)
            Else
                OneItemChanged = AddGEGridRow(GEGrid, "Design Alerts", "( " & ToSTR(NumDesignAlerts) & " defined )", 3, 30, geJctDesignLimitsComboText)
            End If

            'Then the notes
            NotesAddedOK = AddGEGridSection(GEGrid, "Notes", 0, 0)
            geJctNotesComboText = GetGEJctGridComboListText(0)
            ' Only whether the notes of JctObj(0) are empty is shown, not their text.
            If EmptyString(JctObj(0).Notes) Then
                AutoJctName = "No Notes"
            Else
                AutoJctName = "New Notes"
            End If
            OneItemChanged = AddGEGridRow(GEGrid, "Notes", AutoJctName, 2, 8, geJctNotesComboText)

            ' Column 0 gets a fixed width. Columns 1, 2 and the rest are auto-sized separately,
            ' and this runs after every row is in place so the sizes fit the final contents.
            .ColWidth(0) = 20
            .AutoSizeCols(1, 1, 10)
            .AutoSizeCols(2, 2, 20)
            .AutoSizeCols(3, .Cols - 1, 5)
        End With

    End Function

    ''' <summary>
    ''' Items are stored from index 1 and mvarNumCostItems holds the count. Without
    ''' AllowOnlyUniqueCosts every call appends, even when an item with the same CostID exists.
    ''' </summary>
    Public Sub AddCost(ByRef LocalCostItem As CCostItem, Optional ByRef AllowOnlyUniqueCosts As Boolean = False)
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim Index As Integer = 0    'Use this to eliminate duplicate items if user wants to.

        ' Only the first item with a matching CostID is found. For example, with IDs A, B and C
        ' stored, adding another B replaces slot 2 and the count stays 3.
        If AllowOnlyUniqueCosts Then
            For i = 1 To mvarNumCostItems
                If mvarCostItem(i).CostID = LocalCostItem.CostID Then
                    'Then they are essentially the same item
                    Index = i
                    Exit For
                End If
            Next i
        End If

        ' Index stays 0 when no match is found or the check was skipped. The array then grows by
        ' one, keeping its old items, and the new item goes in the last slot.
        If Index = 0 Then
            mvarNumCostItems += 1
            ReDim Preserve mvarCostItem(mvarNumCostItems)
            mvarCostItem(mvarNumCostItems) = LocalCostItem
        Else
            'Then just replace the original item with the new one
            mvarCostItem(Index) = LocalCostItem
        End If
    End Sub

    ''' <summary>
    ''' Omitted optional arguments arrive as 0 and False. Both are passed by reference to the
    ''' internal type unchanged.
    ''' </summary>
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = Nothing, Optional ByRef ResetFlag As Boolean = False)

        mvarInternalType.TransferSolverValuesToUser(solverValueType, GSCParameter, ResetFlag)

    End Sub
    ''' <summary>
    ''' An omitted ValueToSet reaches the internal type as 0, the same as an explicit zero.
    ''' </summary>
    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = Nothing, Optional ByRef ValueToSet As Single = Nothing)
        mvarInternalType.TransferXTSAndGSCValuesToSolver(solverValueType, GSCParameter, ValueToSet)
    End Sub
    ''' <summary>
    ''' The result comes entirely from the internal type. ReturnUnits and SolverValue are handed on
    ''' as given.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = Nothing, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = Nothing) As Single

        Return mvarInternalType.GetSolverValueInUserUnits(solverValueType, GSCParameter, ReturnUnits, SolverValue)

    End Function

    ''' <summary>
    ''' The internal type is updated first, so the copy below records SpecialConditionSolver as it
    ''' stands after that update.
    ''' </summary>
    Public Sub TransientUpdate()
        mvarInternalType.TransientUpdate()
        ' This keeps the solver's special condition as the condition for the current time step.
        SpecialConditionForTimeStep = SpecialConditionSolver
    End Sub
    Public Function TransientDataExists() As Boolean
        If EXE_Mode Then On Error Resume Next

    End Function

#End Region

End Class
