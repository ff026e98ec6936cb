' Copies the properties a user ticked in a global junction edit grid from a source junction onto
' this junction. Each grid row's RowData names one property, and only rows whose column 1 is
' checked are copied. Combo settings read through GetGEJctGridComboListEnum decide whether lists
' and notes are replaced, appended, left alone or deleted. Membership in a custom component is
' handled before any property is copied. Type-specific properties are then passed to the internal
' type object. The return value is True when any group or type-specific step reported a problem.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports C1.Win.C1Report
Imports C1.Win.C1FlexGrid.Classic


Partial Friend Class CJctCommon

    ' How a global junction edit may change junction types.
    Private Enum GlobalJctChangeTypeEnum
        ''' <summary>
        ''' Pumps keep their own design factor in this mode; every other junction type takes the
        ''' source's value.
        ''' </summary>
        ChangeAnyJunctionType = 0
        ''' <summary>
        ''' Every junction type, pumps included, takes the source's design factor; this is the
        ''' default for the optional parameter below.
        ''' </summary>
        ChangeAnyJunctionTypeForceEntity = 1
    End Enum

    ''' <summary>
    ''' Returns True if a group assignment failed or the type-specific copy returned True, and False
    ''' otherwise. SourceJct holds the values to apply. GEGrid supplies which properties were chosen
    ''' and, through its combo texts, how list-like properties are merged. Errors are gathered in
    ''' the error array, which is cleared before the property loop starts.
    ''' </summary>
    Function CopyDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, Optional ByRef GlobalJctChangeType As Integer = 1) As Boolean

        'this function copies data from GeJunctionsForm.GEGrid to shared COMMON junction

        Dim i As Integer
        Dim result As Boolean
        ' A one-slot array used from index 1, holding this junction's index for UpdateCustomJcts.
        Dim SaveItems() As Integer
        ReDim SaveItems(1)

        Dim CustomIndex As Integer
        Dim CustomChecked As Boolean
        Dim GroupIndex As Integer
        Dim GroupChecked As Boolean
        Dim ErrorInGroup As Boolean
        Dim SaveMsg As String
        Dim CurrentVersion As Integer
        Dim OldConfiguration As Integer
        Dim ValueToConvert As Single
        Dim SourceIndex As Integer
        Dim ObjectIndex As Integer
        Dim ObjIndexInGroup As Integer
        Dim OldUnit As Single
        Dim NewIconIndex As Integer
        Dim tempColor As System.Drawing.Color
        Dim UseIconIndex As Integer

        ' In EXE mode a failing step is skipped and the rest of the copy goes on, so a partly
        ' applied edit is possible.
        If EXE_Mode Then On Error Resume Next

        ErrorInGroup = False
        CustomChecked = False

        With GEGrid
            'See if junction is in a Custom Component
            For i = 0 To .Rows - 1
                ' Scans until the custom name row is found, whether or not it is checked, so only
                ' that row's checkbox decides CustomChecked.
                Select Case .RowData(i)
                    Case CJctCommon.jctcomlistItems.jctcomlistCustomName
                        If .Cell(CellPropertySettings.flexcpChecked, i, 1) = CellCheckedSettings.flexChecked Then
                            CustomChecked = True
                        End If
                        Exit For
                End Select
            Next i
        End With

        If CustomChecked Then
            'remove junction from custom component
            If SourceJct.JctType = JunctionTypeEnum.PUMP Then
                ' The source pump's current configuration is saved because the custom component
                ' update below can change it.
                OldConfiguration = SourceJct.JPump.CurrentConfig
            End If
            ' Builds the single-item list of junction indexes that UpdateCustomJcts takes.
            SaveItems(1) = JctIndexFromTag(mvarNumber)
            CustomIndex = GetCustomCompIndex(SourceJct.CustomName)
            CustomName = SourceJct.CustomName
            'add to custom component
            UpdateCustomJcts(CustomIndex, 1, SaveItems, False, False)
            If SourceJct.JctType = JunctionTypeEnum.PUMP Then
                ' The saved configuration is put back only when it still falls within the pump's
                ' configuration count. For example, a saved configuration 3 is restored when
                ' NumConfigs is 4 but not when it is 2.
                If OldConfiguration <= SourceJct.JPump.NumConfigs Then SourceJct.JPump.CurrentConfig = OldConfiguration
            End If
        End If

        ' Clears earlier messages so that the array holds only the errors from this copy.
        ClearErrorArray()

        With SourceJct
            For i = 0 To GEGrid.Rows - 1
                ' Column 1 holds the per-property checkbox, and unchecked rows leave this
                ' junction's value untouched.
                If (GEGrid.Cell(CellPropertySettings.flexcpChecked, i, 1) = CellCheckedSettings.flexChecked) Then
                    Select Case GEGrid.RowData(i)
                        Case CJctCommon.jctcomlistItems.jctcomlistName
                            Name = .Name
                        Case CJctCommon.jctcomlistItems.jctcomlistCustomName
                            CustomName = .CustomName
                            CustomChecked = True
                        Case CJctCommon.jctcomlistItems.jctcomlistShow
                            ' Flag 1 of the source's workspace text settings is the number and
                            ' flag 2 is the name; these match bits 1 and 2 used with PutBit below.
                            IsNumberShown = .IsTextShownOnWksp(1)
                            IsNameShown = .IsTextShownOnWksp(2)
                            Select Case GetGEJctGridComboListEnum(geJctShowOnWorkspaceComboText)
                                ' In this mode the whole show word is copied, so both bits follow
                                ' the source.
                                Case jctShowOnWorkspaceNumber
                                    ShowNameNum = .ShowNameNum
                                Case jctShowOnWorkspaceBoth
                                    ' Bits are only set here, never cleared, so a label shown on
                                    ' this junction stays shown even if the source hides it.
                                    If IsNumberShown Then PutBit(1, 1, ShowNameNum)
                                    If IsNameShown Then PutBit(1, 2, ShowNameNum)
                                Case jctShowOnWorkspaceNeither
                                    ' Clears only the bits whose label the source shows; bits for
                                    ' labels the source hides keep their present state.
                                    If IsNumberShown Then PutBit(0, 1, ShowNameNum)
                                    If IsNameShown Then PutBit(0, 2, ShowNameNum)
                            End Select
                        Case CJctCommon.jctcomlistItems.jctcomlistElevation
                            Elevation = .Elevation
                            ' Units are trimmed so later comparisons with other unit strings are
                            ' not upset by padding.
                            ElevationUnits = Trim(.ElevationUnits)
                        Case CJctCommon.jctcomlistItems.jctcomlistElevationOut
                            ' GENCOMP junctions skip the outlet elevation; all other types copy it
                            ' and its use flag.
                            If SourceJct.JctType = JunctionTypeEnum.GENCOMP Then
                            Else
                                SecondElevationUsed = .SecondElevationUsed
                                ElevationOut = .ElevationOut
                                ' The outlet elevation is copied without conversion, so a units
                                ' mismatch is only reported to the user through a message box.
                                If mvarElevationUnits <> Trim(.ElevationUnits) Then
                                    SaveMsg = "There is an inconsistent units for the outlet elevation at junction J" & ToSTR(Number)
                                    MsgBox(SaveMsg, MsgBoxStyle.Exclamation, AFTAppName)
                                End If
                            End If
                        Case CJctCommon.jctcomlistItems.jctcomlistUseInElev
                            If SourceJct.JctType = JunctionTypeEnum.GENCOMP Then
                            Else
                                SecondElevationUsed = .SecondElevationUsed
                                ' The outlet elevation is set equal to this junction's own inlet
                                ' elevation, not to the source's outlet value.
                                ElevationOut = Elevation
                            End If
                        Case CJctCommon.jctcomlistItems.jctcomlistDesignFactor
                            ' Any GlobalJctChangeType other than 0 or 1 leaves the design factor
                            ' unchanged.
                            Select Case GlobalJctChangeType
                                Case GlobalJctChangeTypeEnum.ChangeAnyJunctionType
                                    If JctType <> JunctionTypeEnum.PUMP Then DesignFactor = .DesignFactor
                                Case GlobalJctChangeTypeEnum.ChangeAnyJunctionTypeForceEntity
                                    DesignFactor = .DesignFactor
                            End Select
                        Case CJctCommon.jctcomlistItems.jctcomlistInitialPressure
                            ' GENCOMP and ELBOW junctions take no initial pressure, and the same
                            ' holds for initial temperature below.
                            If SourceJct.JctType = JunctionTypeEnum.GENCOMP Or SourceJct.JctType = JunctionTypeEnum.ELBOW Then
                            Else
                                Select Case GetGEJctGridComboListEnum(geJctInitialPressureComboText)
                                    ' This mode copies the pressure type, the value and the units
                                    ' together.
                                    Case jctInitialPressureComputeElevation
                                        InitialPressureType = .InitialPressureType
                                        InitialPressure = .InitialPressure
                                        InitialPressureUnits = Trim(.InitialPressureUnits)
                                    Case jctInitialPressureOnlyIfZero
                                        ' In "only if zero" mode the value is copied only when
                                        ' this junction has no pressure units yet; a junction that
                                        ' already has a pressure keeps it.
                                        If Not UnitsExist(InitialPressureUnits) Then
                                            InitialPressure = .InitialPressure
                                            InitialPressureUnits = Trim(.InitialPressureUnits)
                                        End If
                                End Select
                            End If
                        Case CJctCommon.jctcomlistItems.jctcomlistInitialTemp
                            If SourceJct.JctType = JunctionTypeEnum.GENCOMP Or SourceJct.JctType = JunctionTypeEnum.ELBOW Then
                            Else
                                Select Case GetGEJctGridComboListEnum(geJctInitialTemperatureComboText)
                                    ' Copies the temperature value and units but not a type; in
                                    ' this mode they replace whatever the junction already holds.
                                    Case jctInitialTemperatureComputeUsingHeatExchange
                                        InitialTemperature = .InitialTemperature
                                        InitialTemperatureUnits = Trim(.InitialTemperatureUnits)
                                    Case jctInitialTemperatureOnlyIfZero
                                        ' As with pressure, a junction that already has
                                        ' temperature units keeps its temperature.
                                        If Not UnitsExist(InitialTemperatureUnits) Then
                                            InitialTemperature = .InitialTemperature
                                            InitialTemperatureUnits = Trim(.InitialTemperatureUnits)
                                        End If
                                End Select
                            End If
                        Case CJctCommon.jctcomlistItems.jctcomlistIcon
                            NewIconIndex = .IconIndex
                            IconIndex = .IconIndex
                            ' The workspace image is rebuilt only when the junction already has an
                            ' image (ImageIndex above 0).
                            If ImageIndex > 0 Then
                                tempColor = SourceJct.WSLabelColor
                                ' An empty label colour falls back to the user's default colour
                                ' for the source's junction type in ToolboxData.
                                If tempColor.IsEmpty Then tempColor = ToolboxData(SourceJct.JctType).UserDefaultColor
                                UseIconIndex = SourceJct.IconIndex
                                ' A negative icon index means no icon was chosen, so the toolbox
                                ' default icon is used. For example, an IconIndex of -1 on a
                                ' source pump draws the pump's UserDefaultIcon.
                                If UseIconIndex < 0 Then UseIconIndex = ToolboxData(SourceJct.JctType).UserDefaultIcon
                                ' The icon is drawn with the source's rotation, which is cast to
                                ' the RotateFlipType that GetJunctionIcon takes.
                                GoJunction.Image.Image = GetJunctionIcon(CType(SourceJct.JctType, JunctionTypeEnum), UseIconIndex,
                                                                        CType(.IconRotation, System.Drawing.RotateFlipType), tempColor, False)
                                IconIndex = SourceJct.IconIndex
                                ' IconIndex is assigned again from the source, and the label
                                ' colour is copied too, so the stored values match the image just
                                ' drawn.
                                WSLabelColor = SourceJct.WSLabelColor
                            End If
                        Case CJctCommon.jctcomlistItems.jctcomlistIconSize
                            ImageSize = .ImageSize
                        Case CJctCommon.jctcomlistItems.jctcomlistNotes
                            Select Case GetGEJctGridComboListEnum(geJctNotesComboText)
                                Case jctNotesReplaceExisting
                                    Notes = .Notes
                                Case jctNotesAppendToExisting
                                    ' Appended notes are joined with a blank line and the combined
                                    ' text is passed through RemoveNotesCRLF. When the junction
                                    ' has no notes, the source's notes are taken as they are, so
                                    ' the result never starts with blank lines.
                                    If Not EmptyString(Notes) Then
                                        Notes = RemoveNotesCRLF(Notes & vbCrLf & vbCrLf & .Notes, "", True)
                                    Else
                                        Notes = .Notes
                                    End If
                                Case Else
                                    ' An unknown notes mode changes nothing and is only logged.
                                    WriteLog()
                            End Select
                        Case CJctCommon.jctcomlistItems.jctcomlistSpecialCondition
                            SpecialCondition = .SpecialCondition
                        Case CJctCommon.jctcomlistItems.jctcomlistDesignAlert
                            Select Case GetGEJctGridComboListEnum(geJctDesignLimitsComboText)
                                Case jctDesignAlertsReplaceExisting
                                    ' Replace mode clears all alerts first and then adds the
                                    ' source's alerts with their versions, so the final list
                                    ' equals the source's.
                                    ClearAllDesignAlerts()
                                    For ObjectIndex = 1 To .NumDesignAlerts
                                        AddDesignAlert(.DesignAlertSetID(ObjectIndex), .DesignAlertVersion(ObjectIndex), objtypesEnum.objtypeJct)
                                    Next ObjectIndex
                                Case jctDesignAlertsAppendToExisting
                                    For ObjectIndex = 1 To .NumDesignAlerts
                                        ' An index of 0 means this junction does not yet have the
                                        ' alert set, so append mode never adds the same set ID
                                        ' twice.
                                        If GetDesignAlertIndexInObject(.DesignAlertSetID(ObjectIndex)) = 0 Then
                                            AddDesignAlert(.DesignAlertSetID(ObjectIndex), .DesignAlertVersion(ObjectIndex), objtypesEnum.objtypeJct)
                                        End If
                                    Next ObjectIndex
                                Case jctDesignAlertsLeaveExisting
                                    'do nothing
                                Case jctDesignAlertsDeleteExisting
                                    For ObjectIndex = 1 To .NumDesignAlerts
                                        ' Holds the alert's index within this junction. Only
                                        ' alerts that the source has and this junction also has
                                        ' are removed.
                                        CurrentVersion = GetDesignAlertIndexInObject(.DesignAlertSetID(ObjectIndex))
                                        If CurrentVersion > 0 Then
                                            RemoveDesignAlert(.DesignAlertSetID(ObjectIndex))
                                        End If
                                    Next ObjectIndex
                                Case Else
                                    WriteLog()
                            End Select
                        Case CJctCommon.jctcomlistItems.jctcomlistCostDBsUsed
                            Select Case GetGEJctGridComboListEnum(geJctCostDBComboText)
                                Case jctCostDBReplaceExisting
                                    ' The False argument selects the ordinary cost database list;
                                    ' the energy list below passes True to the same routines.
                                    ClearAllCostDBs(False)
                                    For ObjectIndex = 1 To .NumCostDBsUsed
                                        AddCostDB(.CostDBDesc(ObjectIndex), False)
                                    Next
                                Case jctCostDBAppendToExisting
                                    For SourceIndex = 1 To .NumCostDBsUsed
                                        GroupChecked = False
                                        ' A linear search by description decides whether this
                                        ' junction already uses the source's database. For
                                        ' example, if the source uses A and B and this junction
                                        ' uses B, only A is added.
                                        For ObjectIndex = 1 To NumCostDBsUsed
                                            If CostDBDesc(ObjectIndex) = .CostDBDesc(SourceIndex) Then
                                                GroupChecked = True
                                                Exit For
                                            End If
                                        Next ObjectIndex
                                        'add this junction's cost db if it has not yet been added
                                        If GroupChecked = False Then
                                            AddCostDB(.CostDBDesc(SourceIndex), False)
                                        End If
                                    Next SourceIndex
                                Case jctCostDBDeleteExisting
                                    For SourceIndex = 1 To .NumCostDBsUsed
                                        For ObjectIndex = 1 To NumCostDBsUsed
                                            ' Only databases present on both junctions are
                                            ' removed; the source's databases that this junction
                                            ' lacks are ignored.
                                            If CostDBDesc(ObjectIndex) = .CostDBDesc(SourceIndex) Then
                                                RemoveCostDB(.CostDBDesc(SourceIndex), False)
                                                Exit For
                                            End If
                                        Next ObjectIndex
                                    Next SourceIndex
                            End Select
                        Case CJctCommon.jctcomlistItems.jctcomlistEnergyCostDBsUsed
                            Select Case GetGEJctGridComboListEnum(geJctEnergyCostDBComboText)
                                Case jctCostDBReplaceExisting
                                    ' Same replace, append and delete rules as for cost databases,
                                    ' applied to the energy cost database list.
                                    ClearAllCostDBs(True)
                                    For ObjectIndex = 1 To .NumEnergyCostDBsUsed
                                        AddCostDB(.EnergyCostDBDesc(ObjectIndex), True)
                                    Next
                                Case jctCostDBAppendToExisting
                                    For SourceIndex = 1 To .NumEnergyCostDBsUsed
                                        GroupChecked = False
                                        For ObjectIndex = 1 To NumEnergyCostDBsUsed
                                            If EnergyCostDBDesc(ObjectIndex) = .EnergyCostDBDesc(SourceIndex) Then
                                                GroupChecked = True
                                                Exit For
                                            End If
                                        Next ObjectIndex
                                        'add this junction's cost db if it has not yet been added
                                        If GroupChecked = False Then
                                            AddCostDB(.EnergyCostDBDesc(SourceIndex), True)
                                        End If
                                    Next SourceIndex
                                Case jctCostDBDeleteExisting
                                    For SourceIndex = 1 To .NumEnergyCostDBsUsed
                                        For ObjectIndex = 1 To NumEnergyCostDBsUsed
                                            ' The inner loop stops at the first match, so each
                                            ' source description causes at most one removal.
                                            If EnergyCostDBDesc(ObjectIndex) = .EnergyCostDBDesc(SourceIndex) Then
                                                RemoveCostDB(.EnergyCostDBDesc(SourceIndex), True)
                                                Exit For
                                            End If
                                        Next ObjectIndex
                                    Next SourceIndex
                            End Select
                        Case CJctCommon.jctcomlistItems.jctcomlistCostMultMaterial
                            ' All of this junction's multipliers share one units value, so when
                            ' units differ every multiplier, of every cost type, is first
                            ' converted to the source's units. The new value is old ×
                            ' Convert_To_Decimal(old units) × Convert_From_decimal(new units); for
                            ' example, with factors 0.01 and 1, a stored 150 becomes 1.5.
                            If .CostMultUnits <> mvarCostMultUnits Then
                                For ObjectIndex = 1 To mvarNumCostMults
                                    OldUnit = GetCostMult(mvarCostMultType(ObjectIndex))
                                    ValueToConvert = OldUnit * Convert_To_Decimal(mvarCostMultUnits) * Convert_From_decimal(.CostMultUnits)
                                    SetCostMult(mvarCostMultType(ObjectIndex), ValueToConvert)
                                Next ObjectIndex
                                mvarCostMultUnits = .CostMultUnits
                            End If
                            ' After conversion only multipliers of the material cost type take the
                            ' source's values; other types keep their converted values.
                            For ObjectIndex = 1 To mvarNumCostMults
                                If mvarCostMultType(ObjectIndex) = optobjCostTypeEnum.optobjCostTypeMaterial Then
                                    SetCostMult(mvarCostMultType(ObjectIndex), .GetCostMult(mvarCostMultType(ObjectIndex)))
                                End If
                            Next ObjectIndex
                        Case CJctCommon.jctcomlistItems.jctcomlistCostMultInstallation
                            ' Same units conversion as for material, so installation values are
                            ' copied into a consistent units setting.
                            If .CostMultUnits <> mvarCostMultUnits Then
                                For ObjectIndex = 1 To mvarNumCostMults
                                    OldUnit = GetCostMult(mvarCostMultType(ObjectIndex))
                                    ValueToConvert = OldUnit * Convert_To_Decimal(mvarCostMultUnits) * Convert_From_decimal(.CostMultUnits)
                                    SetCostMult(mvarCostMultType(ObjectIndex), ValueToConvert)
                                Next ObjectIndex
                                mvarCostMultUnits = .CostMultUnits
                            End If
                            For ObjectIndex = 1 To mvarNumCostMults
                                ' Only the installation multipliers are overwritten with the
                                ' source's values.
                                If mvarCostMultType(ObjectIndex) = optobjCostTypeEnum.optobjCostTypeInstallation Then
                                    SetCostMult(mvarCostMultType(ObjectIndex), .GetCostMult(mvarCostMultType(ObjectIndex)))
                                End If
                            Next ObjectIndex
                        Case CJctCommon.jctcomlistItems.jctcomlistCostMultMaintenance
                            ' Converts every multiplier to the source's units before the
                            ' maintenance values are copied.
                            If .CostMultUnits <> mvarCostMultUnits Then
                                For ObjectIndex = 1 To mvarNumCostMults
                                    OldUnit = GetCostMult(mvarCostMultType(ObjectIndex))
                                    ValueToConvert = OldUnit * Convert_To_Decimal(mvarCostMultUnits) * Convert_From_decimal(.CostMultUnits)
                                    SetCostMult(mvarCostMultType(ObjectIndex), ValueToConvert)
                                Next ObjectIndex
                                mvarCostMultUnits = .CostMultUnits
                            End If
                            For ObjectIndex = 1 To mvarNumCostMults
                                ' Only the maintenance multipliers take the source's values.
                                If mvarCostMultType(ObjectIndex) = optobjCostTypeEnum.optobjCostTypeMaintenance Then
                                    SetCostMult(mvarCostMultType(ObjectIndex), .GetCostMult(mvarCostMultType(ObjectIndex)))
                                End If
                            Next ObjectIndex
                        Case CJctCommon.jctcomlistItems.jctcomlistCostMultOperation
                            ' Converts every multiplier to the source's units before the operation
                            ' values are copied.
                            If .CostMultUnits <> mvarCostMultUnits Then
                                For ObjectIndex = 1 To mvarNumCostMults
                                    OldUnit = GetCostMult(mvarCostMultType(ObjectIndex))
                                    ValueToConvert = OldUnit * Convert_To_Decimal(mvarCostMultUnits) * Convert_From_decimal(.CostMultUnits)
                                    SetCostMult(mvarCostMultType(ObjectIndex), ValueToConvert)
                                Next ObjectIndex
                                mvarCostMultUnits = .CostMultUnits
                            End If
                            For ObjectIndex = 1 To mvarNumCostMults
                                ' Only the operation multipliers take the source's values.
                                If mvarCostMultType(ObjectIndex) = optobjCostTypeEnum.optobjCostTypeOperation Then
                                    SetCostMult(mvarCostMultType(ObjectIndex), .GetCostMult(mvarCostMultType(ObjectIndex)))
                                End If
                            Next ObjectIndex
                        Case CJctCommon.jctcomlistItems.jctcomlistMaxGroupMaterial
                            ' Only pumps and check valves have max cost groups; other types get
                            ' group index 0 and so are handled by the membership test below.
                            Select Case JctType
                                Case JunctionTypeEnum.PUMP
                                    GroupIndex = WkspGroups.GetGroupNameIndex(.GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                                Case JunctionTypeEnum.CHECK_VALVE
                                    GroupIndex = WkspGroups.GetGroupNameIndex(.GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial), CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                                Case Else
                                    GroupIndex = 0
                            End Select
                            ' A positive result means this junction belongs to the group named by
                            ' the source, and only then is the group name copied.
                            ObjIndexInGroup = WkspGroups.GetObjIndexInGroup(GroupIndex, objtypesEnum.objtypeJct, JctIndex, False, True)
                            If ObjIndexInGroup > 0 Then
                                SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial))
                            Else
                                ' When the junction is not in the group, the reason is recorded in
                                ' the error array and the function will return True.
                                mvarErrorString = "Junction " & ToSTR(mvarNumber) & ", error setting Max Cost Group to '" & .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial) & "'. Junction not in specified group."
                                AddStringToErrorArray(mvarErrorString)
                                ErrorInGroup = True
                            End If
                        Case CJctCommon.jctcomlistItems.jctcomlistMaxGroupInstallation
                            Select Case JctType
                                Case JunctionTypeEnum.PUMP
                                    GroupIndex = WkspGroups.GetGroupNameIndex(.GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation), CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                                Case JunctionTypeEnum.CHECK_VALVE
                                    GroupIndex = WkspGroups.GetGroupNameIndex(.GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation), CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                                Case Else
                                    GroupIndex = 0
                            End Select
                            ' Unlike the material case, a junction outside the group here is left
                            ' unchanged and no error is recorded.
                            ObjIndexInGroup = WkspGroups.GetObjIndexInGroup(GroupIndex, objtypesEnum.objtypeJct, JctIndex, False, True)
                            If ObjIndexInGroup > 0 Then
                                SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation))
                            End If
                        Case CJctCommon.jctcomlistItems.jctcomlistMaxGroupMaintenance
                            Select Case JctType
                                Case JunctionTypeEnum.PUMP
                                    GroupIndex = WkspGroups.GetGroupNameIndex(.GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                                Case JunctionTypeEnum.CHECK_VALVE
                                    GroupIndex = WkspGroups.GetGroupNameIndex(.GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance), CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                                Case Else
                                    GroupIndex = 0
                            End Select
                            ' As with installation, the maintenance group is set only for a member
                            ' junction, and no error is recorded otherwise.
                            ObjIndexInGroup = WkspGroups.GetObjIndexInGroup(GroupIndex, objtypesEnum.objtypeJct, JctIndex, False, True)
                            If ObjIndexInGroup > 0 Then
                                SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance))
                            End If
                        Case CJctCommon.jctcomlistItems.jctcomlistServiceStart
                            If .ServiceUnits <> ServiceUnits Then
                                ' -9999 marks an unset service time and is never converted. When
                                ' units change, the end time, which is not being copied, is
                                ' converted through seconds into the source's units. For example,
                                ' with factors 60 to seconds and 1/3600 from seconds, an end of
                                ' 120 becomes 2.
                                If ServiceEnd <> -9999 Then
                                    OldUnit = ServiceEnd
                                    ServiceEnd = OldUnit * Convert_To_seconds(ServiceUnits) * Convert_From_seconds(.ServiceUnits)
                                End If
                            End If
                            ' Units are taken from the source whether or not they differed, so the
                            ' start value below is stored in the source's units.
                            ServiceUnits = .ServiceUnits
                            ServiceStart = .ServiceStart
                        Case CJctCommon.jctcomlistItems.jctcomlistServiceEnd
                            If .ServiceUnits <> ServiceUnits Then
                                ' Mirror of the start case: the start time, unless it is -9999, is
                                ' converted so that both times share the source's units.
                                If ServiceStart <> -9999 Then
                                    OldUnit = ServiceStart
                                    ServiceStart = OldUnit * Convert_To_seconds(ServiceUnits) * Convert_From_seconds(.ServiceUnits)
                                End If
                            End If
                            ServiceUnits = .ServiceUnits
                            ServiceEnd = .ServiceEnd
                    End Select
                End If
            Next i
        End With

        'now do type specific properties.
        If GEGrid.Cell(CellPropertySettings.flexcpText, 0, 0) <> "Common Data" Then
            ' The type-specific copy runs only when the grid's top-left cell does not read "Common
            ' Data", and its True result is treated like a group error.
            result = mvarInternalType.CopyJctTypeDataFromGrid(SourceJct, GEGrid)
            If result Then ErrorInGroup = True
        End If

        ' Returns the accumulated error flag; a caller can read the error array for the messages.
        CopyDataFromGrid = ErrorInGroup

    End Function

End Class
