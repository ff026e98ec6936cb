' Handles the cost database form's buttons and its two cost grids, one for additional losses and
' one for junctions. The file button copies the summary tree into a list and writes each entry as
' a text line. The junction button builds a temporary junction in slot 0 of JctObj from the
' selected custom junction, shows it for review, then removes it. Each grid's ComboCloseUp handler
' commits the chosen value and rewrites dependent rows of the same column, based on the unit type
' in row 2, the table usage in row 6 and the CostPer in row 8. Both handlers then clear
' CostDBSaved, set their grid's changed flag, recolor the column and refresh the combo flags.
#Region "Imports"

Imports Northwoods.Go
Imports CodeBase.MathFunctions
Imports CodeBase.MathFunctions.CurveRoutines
Imports CodeBase.CommonVB
Imports CodeBase.CommonVB.PSMFileRoutines
Imports CodeBase.CommonVB.PSMDateTimeStringRoutines
Imports System.Math


#End Region

Partial Friend Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

#Region " Code Added By Visual Basic "

#End Region

    'Cost database form variables

#Region " Buttons "

    ''' <summary>
    ''' Saves the summary view as plain text, one line per entry. The chosen filter only changes the
    ''' extension offered, because the same text is written either way.
    ''' </summary>
    Private Sub BTN_File_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_File.Click

        Dim Filenum As Integer
        Dim I As Integer
        Dim S As String
        Dim DialogResult As System.Windows.Forms.DialogResult

        ' Every dialog property this save uses is set before the dialog is shown, so the result
        ' does not depend on how the shared dialog was last configured.
        With FORMMDI.CMDialogSave
            .OverwritePrompt = True
            .CheckPathExists = True
            .ShowHelp = True
            .Title = "Save Cost Database Summary As"
            .Filter = "Text (*.txt)|*.txt|Data (*.dat)|*.dat"
            .FilterIndex = 1
            .DefaultExt = ".txt"
            .FileName = "*.txt"
            DialogResult = .ShowDialog(Me)
        End With
        ' Cancel leaves before the file or the cursor is touched.
        If DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' A pending Err number is turned into a message through CMDialogErrorCheck, and nothing is
        ' written.
        If Err.Number <> False Then
            S = "The following error occurred while saving to file:" & vbCrLf & vbCrLf
            S = S & Space(6) & CMDialogErrorCheck(Err.Number)
            MsgBox(S, MsgBoxStyle.Exclamation, AFTAppName)
        Else
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The summary lives in the tree view. Flattening it into LST_Summary first gives a
            ' linear order for writing, one item per line.
            TransferTreeViewToListBox(TVW_Summary, LST_Summary)

            Filenum = FreeFile() ' Obtain an unused file number

            ' OpenMode.Output creates or truncates the file. OverwritePrompt has already asked the
            ' user before an existing file is replaced.
            FileOpen(Filenum, FORMMDI.CMDialogSave.FileName, OpenMode.Output)

            With LST_Summary
                ' Only each item's Name is written. An empty list produces an empty file.
                For I = 0 To (.AFTList.Count - 1)
                    PrintLine(Filenum, LST_Summary.AFTList(I).Name)
                Next I
            End With

            ' Releases the file number so FreeFile can hand it out again.
            FileClose(Filenum) 'close file
            Windows.Forms.Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        Get_Help(3005)
    End Sub

    ''' <summary>
    ''' Opens the junction specification form in review mode for the custom junction selected in
    ''' TVW_Junctions. Slot 0 of JctObj serves as a temporary junction: it is destroyed, recreated
    ''' with the custom junction's type, filled from TempCustomJct, shown, and destroyed again, so
    ''' nothing from the review stays in slot 0.
    ''' </summary>
    Private Sub BTN_JctEngData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_JctEngData.Click

        Dim JctIndices(MaxJctIndex) As Integer
        Dim CustomJct As Integer
        Dim JctInternal As Integer
        Dim JctNodeName As String
        Dim ObjNum As Integer
        Dim AllClicked As Boolean

        ' Errors are suppressed only in EXE_Mode. Otherwise errors in the steps below are raised
        ' normally.
        If EXE_Mode Then
            On Error Resume Next
        End If

        With TVW_Junctions
            If .SelectedNode Is Nothing Then Exit Sub
            JctNodeName = .SelectedNode.Tag
        End With

        ' Nodes whose Tag starts with "T" are ignored. Only other tags yield an index into
        ' TempCustomJct.
        If Strings.Left(JctNodeName, 1) = "T" Then Exit Sub

        'Get jct index
        CustomJct = CInteger(RightX(JctNodeName, 1), False)

        'Create internal jct object
        JctInternal = TempCustomJct(CustomJct).JctType 'write jct type
        ' Clearing slot 0 before CreateJctObject means an object left there earlier cannot linger.
        ' ObjNum is handed to both calls and then to SetUpCustomData.
        DestroyJctObject(0, False, ObjNum, True)
        ' Slot 0 is created with the custom junction's JctType, so the internal object has the
        ' matching type before SetInternalToCustomJct copies the data in.
        CreateJctObject("", 0, JctInternal, False, ObjNum)

        ' WorkspaceJctIndex is set to 0, the same slot just created.
        FORMWorkspace.WorkspaceJctIndex = 0

        'Initialize custom jct
        TempCustomJct(CustomJct).SetUpCustomData(ObjNum, "")

        'Transfer data from custom jct to internal jct
        JctObj(0).SetInternalToCustomJct(TempCustomJct(CustomJct))

        ' The custom name is copied separately, after the data transfer.
        JctObj(0).CustomName = TempCustomJct(CustomJct).CustomName
        AllClicked = False
        ' AllClicked starts False and is passed to the form. The usage value selects
        ' custom-junction review.
        ShowJctSpecForm(1, AllClicked, specwinUsageEnum.specwinUsageCustomJctReview, 0)

        ' Custom data loaded by SetUpCustomData is released once the form returns, so each set-up
        ' is paired with an unload.
        TempCustomJct(CustomJct).UnloadCustomData()

        'Destroy internal object
        DestroyJctObject(0, False, ObjNum, True)

        ' Restores the normal cursor at the end of the review.
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region " Grids "

    ''' <summary>
    ''' Runs when a combo in the additional-loss cost grid closes. Each column is one cost entry and
    ''' its rows hold that entry's fields. After committing the new value, the handler forces the
    ''' dependent rows into a consistent combination. It writes "NA" where a field does not apply,
    ''' and "(None)" or "1" where a field that was NA becomes active.
    ''' </summary>
    Private Sub GRD_AddLossCosts_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLossCosts.ComboCloseUp
        Dim CellText As String
        Dim TempString As String
        Dim I1 As Integer
        Dim CostTypeIndex As optobjCostTypeEnum
        Dim CostperIndex As costperEnum

        With GRD_AddLossCosts
            'Extra code is necessary to mimic OCX version GRD_AddLossCosts_Click event
            If .EditText = .TextMatrix(eventArgs.Row, eventArgs.Col) Then
                Exit Sub
            Else
                CellText = .EditText
                ' The edit text is written into the cell first, because the cases below read rows
                ' 2, 6 and 8 back from TextMatrix and must see the new value.
                .TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText
            End If

            Select Case eventArgs.Row

                ' When the unit type changes, IsValidObjCost checks whether the CostPer already in
                ' row 8 is still allowed for the new type.
                Case 2 'unit type (matl or instal)
                    TempString = .TextMatrix(2, eventArgs.Col)
                    CostTypeIndex = GetObjectiveCostTypeFromName(TempString, True)

                    'Unit type determines CostPer possibilities
                    TempString = .TextMatrix(8, eventArgs.Col)
                    CostperIndex = GetCostPerFromText(TempString)

                    Select Case CostTypeIndex
                        ' For material or installation, an invalid CostPer falls back to per-item
                        ' and row 9 is set to NA. Row 13 is set to NA whether or not CostPer was
                        ' valid.
                        Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
                            'Make sure CostPer value still valid
                            If Not IsValidObjCost(objtypesEnum.objtypeAddLoss, CostperIndex, CostTypeIndex, 0) Then
                                .TextMatrix(8, eventArgs.Col) = GetCostPerText(costperEnum.costperItem)
                                .TextMatrix(9, eventArgs.Col) = "NA"
                                If .TextMatrix(12, eventArgs.Col) = "NA" Then .TextMatrix(12, eventArgs.Col) = "(None)"
                            End If
                            .TextMatrix(13, eventArgs.Col) = "NA"
                        ' For maintenance, an invalid CostPer falls back to per-time, with row 9
                        ' set to the preferred unit at index 35 of PreferredUnits. Row 13 becomes
                        ' "(None)" if it was NA. Other cost types leave the column unchanged.
                        Case optobjCostTypeEnum.optobjCostTypeMaintenance
                            'Make sure CostPer value still valid
                            If Not IsValidObjCost(objtypesEnum.objtypeAddLoss, CostperIndex, CostTypeIndex, 0) Then
                                .TextMatrix(8, eventArgs.Col) = GetCostPerText(costperEnum.costperTime)
                                .TextMatrix(9, eventArgs.Col) = ParameterData.PreferredUnits(35)
                                If .TextMatrix(13, eventArgs.Col) = "NA" Then .TextMatrix(13, eventArgs.Col) = "(None)"
                            End If
                    End Select
                ' Table usage decides which rows apply. Example: for material with usage set to
                ' cost, an NA in row 11 becomes "1", an NA in row 12 becomes "(None)", and rows 7,
                ' 8 and 9 are marked NA.
                Case 6 'table usage [for total costs]
                    TempString = .TextMatrix(2, eventArgs.Col)
                    CostTypeIndex = GetObjectiveCostTypeFromName(TempString, True)

                    'Unit type determines CostPer possibilities
                    TempString = .TextMatrix(8, eventArgs.Col)
                    CostperIndex = GetCostPerFromText(TempString)

                    Select Case CostTypeIndex
                        Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
                            TempString = .TextMatrix(6, eventArgs.Col)
                            Select Case GetTableUsageFromText(TempString)
                                ' With no table, rows 11 and 12 are NA, and row 7 is reopened as
                                ' blank if it was NA. CostPer is reset only if it no longer
                                ' validates.
                                Case tableUsageEnum.tableUsageNone
                                    .TextMatrix(11, eventArgs.Col) = "NA"
                                    If .TextMatrix(7, eventArgs.Col) = "NA" Then .TextMatrix(7, eventArgs.Col) = ""
                                    .TextMatrix(12, eventArgs.Col) = "NA"
                                    'Make sure CostPer value still valid
                                    If Not IsValidObjCost(objtypesEnum.objtypeAddLoss, CostperIndex, CostTypeIndex, 0) Then
                                        .TextMatrix(8, eventArgs.Col) = GetCostPerText(costperEnum.costperItem)
                                        .TextMatrix(9, eventArgs.Col) = "NA"
                                    End If
                                ' A multiplier forces per-item CostPer unconditionally, unlike the
                                ' no-table case above.
                                Case tableUsageEnum.tableUsageMultiplier
                                    .TextMatrix(11, eventArgs.Col) = "NA"
                                    If .TextMatrix(7, eventArgs.Col) = "NA" Then .TextMatrix(7, eventArgs.Col) = ""
                                    .TextMatrix(8, eventArgs.Col) = GetCostPerText(costperEnum.costperItem)
                                    .TextMatrix(9, eventArgs.Col) = "NA"
                                    If .TextMatrix(12, eventArgs.Col) = "NA" Then .TextMatrix(12, eventArgs.Col) = "(None)"
                                Case tableUsageEnum.tableUsageCost
                                    If .TextMatrix(11, eventArgs.Col) = "NA" Then .TextMatrix(11, eventArgs.Col) = "1"
                                    If .TextMatrix(12, eventArgs.Col) = "NA" Then .TextMatrix(12, eventArgs.Col) = "(None)"
                                    .TextMatrix(7, eventArgs.Col) = "NA"
                                    .TextMatrix(8, eventArgs.Col) = "NA"
                                    .TextMatrix(9, eventArgs.Col) = "NA"
                            End Select
                        Case optobjCostTypeEnum.optobjCostTypeMaintenance
                            TempString = .TextMatrix(6, eventArgs.Col)
                            Select Case GetTableUsageFromText(TempString)
                                ' Maintenance follows the same pattern as material, but falls back
                                ' to per-time and the preferred unit at index 35 instead of
                                ' per-item and NA.
                                Case tableUsageEnum.tableUsageNone
                                    .TextMatrix(11, eventArgs.Col) = "NA"
                                    If .TextMatrix(7, eventArgs.Col) = "NA" Then .TextMatrix(7, eventArgs.Col) = ""
                                    .TextMatrix(12, eventArgs.Col) = "NA"
                                    'Make sure CostPer value still valid
                                    If Not IsValidObjCost(objtypesEnum.objtypeAddLoss, CostperIndex, CostTypeIndex, 0) Then
                                        .TextMatrix(8, eventArgs.Col) = GetCostPerText(costperEnum.costperTime)
                                        .TextMatrix(9, eventArgs.Col) = ParameterData.PreferredUnits(35)
                                    End If
                                ' Row 8 is always set to per-time here. Row 9 is replaced only if
                                ' the CostPer read before this change fails validation.
                                Case tableUsageEnum.tableUsageMultiplier
                                    .TextMatrix(11, eventArgs.Col) = "NA"
                                    If .TextMatrix(7, eventArgs.Col) = "NA" Then .TextMatrix(7, eventArgs.Col) = ""
                                    .TextMatrix(8, eventArgs.Col) = GetCostPerText(costperEnum.costperTime)
                                    'Make sure CostPer value still valid
                                    If Not IsValidObjCost(objtypesEnum.objtypeAddLoss, CostperIndex, CostTypeIndex, 0) Then
                                        .TextMatrix(9, eventArgs.Col) = ParameterData.PreferredUnits(35)
                                    End If
                                    If .TextMatrix(12, eventArgs.Col) = "NA" Then .TextMatrix(12, eventArgs.Col) = "(None)"
                                Case tableUsageEnum.tableUsageCost
                                    If .TextMatrix(11, eventArgs.Col) = "NA" Then .TextMatrix(11, eventArgs.Col) = "1"
                                    If .TextMatrix(12, eventArgs.Col) = "NA" Then .TextMatrix(12, eventArgs.Col) = "(None)"
                                    .TextMatrix(7, eventArgs.Col) = "NA"
                                    .TextMatrix(8, eventArgs.Col) = "NA"
                                    .TextMatrix(9, eventArgs.Col) = "NA"
                            End Select
                    End Select

                ' UnitTypeForCost maps the CostPer text to a unit family index, and -1 is treated
                ' as no unit, so row 9 becomes NA. Otherwise the unit in row 9 is kept if
                ' IsUnitsInFamily accepts it for that index, and replaced by the preferred unit
                ' for that index if not.
                Case 8 'costper
                    I1 = UnitTypeForCost(.TextMatrix(eventArgs.Row, eventArgs.Col))
                    If I1 = -1 Then
                        .TextMatrix(9, eventArgs.Col) = "NA"
                    Else 'filter to aproppriate unit name or set cost unit name to perferences
                        If Not IsUnitsInFamily(I1, .TextMatrix(9, eventArgs.Col)) Then
                            .TextMatrix(9, eventArgs.Col) = ParameterData.PreferredUnits(I1)
                        End If
                    End If
            End Select

        End With

        ' Marks the database unsaved and the grid changed. Because of the early exit above, this
        ' runs only when a value actually changed.
        CostDBSaved = False
        AddLossGridChanged = True
        'Set value for changed cell
        SetGridCellColors(GRD_AddLossCosts, eventArgs.Col)
        ' Combo flags are recomputed for the whole grid after the edit.
        SetAddLossComboBoxIndices()

    End Sub


    ''' <summary>
    ''' Junction-grid version of the handler above, with the same row layout. Its validity checks
    ''' pass objtypeJct and the junction's type, so the allowed CostPer values can differ by
    ''' junction type.
    ''' </summary>
    Private Sub GRD_JctCosts_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_JctCosts.ComboCloseUp
        Dim CellText As String
        Dim TempString As String
        Dim JctTypeIndex As Integer
        Dim I1 As Integer
        Dim CostTypeIndex As optobjCostTypeEnum
        Dim CostperIndex As costperEnum


        ' GetCustomJctIndex gives the selected custom junction. The variable is then overwritten
        ' with that junction's JctType, which IsValidObjCost and the exit-loss and cone-meter test
        ' below need.
        JctTypeIndex = GetCustomJctIndex()
        JctTypeIndex = TempCustomJct(JctTypeIndex).JctType

        With GRD_JctCosts
            'Extra code is necessary to mimic OCX version GRD_JctCosts_Click event
            If .EditText = .TextMatrix(eventArgs.Row, eventArgs.Col) Then
                Exit Sub
            Else
                CellText = .EditText
                .TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText
            End If

            Select Case eventArgs.Row

                Case 2 'unit type (matl or instal)

                    TempString = .TextMatrix(2, eventArgs.Col)
                    CostTypeIndex = GetObjectiveCostTypeFromName(TempString, True)

                    'Unit type determines CostPer possibilities
                    TempString = .TextMatrix(8, eventArgs.Col)
                    CostperIndex = GetCostPerFromText(TempString)

                    Select Case CostTypeIndex
                        Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
                            'Make sure CostPer value still valid
                            If Not IsValidObjCost(objtypesEnum.objtypeJct, CostperIndex, CostTypeIndex, JctTypeIndex) Then
                                .TextMatrix(8, eventArgs.Col) = GetCostPerText(costperEnum.costperItem)
                                .TextMatrix(9, eventArgs.Col) = "NA"
                                If .TextMatrix(12, eventArgs.Col) = "NA" Then .TextMatrix(12, eventArgs.Col) = "(None)"
                            End If
                            .TextMatrix(13, eventArgs.Col) = "NA"
                        ' Unlike the additional-loss grid, an invalid maintenance CostPer here
                        ' also sets row 12 to NA before the per-time fallback.
                        Case optobjCostTypeEnum.optobjCostTypeMaintenance
                            'Make sure CostPer value still valid
                            If Not IsValidObjCost(objtypesEnum.objtypeJct, CostperIndex, CostTypeIndex, JctTypeIndex) Then
                                .TextMatrix(12, eventArgs.Col) = "NA"
                                .TextMatrix(8, eventArgs.Col) = GetCostPerText(costperEnum.costperTime)
                                .TextMatrix(9, eventArgs.Col) = ParameterData.PreferredUnits(35)
                                If .TextMatrix(13, eventArgs.Col) = "NA" Then .TextMatrix(13, eventArgs.Col) = "(None)"
                            End If
                    End Select

                Case 6 'table usage [for total costs]

                    TempString = .TextMatrix(2, eventArgs.Col)
                    CostTypeIndex = GetObjectiveCostTypeFromName(TempString, True)

                    'Unit type determines CostPer possibilities
                    TempString = .TextMatrix(8, eventArgs.Col)
                    CostperIndex = GetCostPerFromText(TempString)

                    Select Case CostTypeIndex
                        Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
                            TempString = .TextMatrix(6, eventArgs.Col)
                            Select Case GetTableUsageFromText(TempString)
                                Case tableUsageEnum.tableUsageNone
                                    .TextMatrix(11, eventArgs.Col) = "NA"
                                    If .TextMatrix(7, eventArgs.Col) = "NA" Then .TextMatrix(7, eventArgs.Col) = ""
                                    .TextMatrix(12, eventArgs.Col) = "NA"
                                    'Make sure CostPer value still valid
                                    If Not IsValidObjCost(objtypesEnum.objtypeJct, CostperIndex, CostTypeIndex, JctTypeIndex) Then
                                        .TextMatrix(8, eventArgs.Col) = GetCostPerText(costperEnum.costperItem)
                                        .TextMatrix(9, eventArgs.Col) = "NA"
                                    End If
                                Case tableUsageEnum.tableUsageMultiplier
                                    .TextMatrix(11, eventArgs.Col) = "NA"
                                    If .TextMatrix(7, eventArgs.Col) = "NA" Then .TextMatrix(7, eventArgs.Col) = ""
                                    .TextMatrix(8, eventArgs.Col) = GetCostPerText(costperEnum.costperItem)
                                    .TextMatrix(9, eventArgs.Col) = "NA"
                                    If .TextMatrix(12, eventArgs.Col) = "NA" Then .TextMatrix(12, eventArgs.Col) = "(None)"
                                Case tableUsageEnum.tableUsageCost
                                    If .TextMatrix(11, eventArgs.Col) = "NA" Then .TextMatrix(11, eventArgs.Col) = "1"
                                    If .TextMatrix(12, eventArgs.Col) = "NA" Then .TextMatrix(12, eventArgs.Col) = "(None)"
                                    .TextMatrix(7, eventArgs.Col) = "NA"
                                    .TextMatrix(8, eventArgs.Col) = "NA"
                                    .TextMatrix(9, eventArgs.Col) = "NA"
                            End Select
                        Case optobjCostTypeEnum.optobjCostTypeMaintenance
                            TempString = .TextMatrix(6, eventArgs.Col)
                            Select Case GetTableUsageFromText(TempString)
                                Case tableUsageEnum.tableUsageNone
                                    .TextMatrix(11, eventArgs.Col) = "NA"
                                    If .TextMatrix(7, eventArgs.Col) = "NA" Then .TextMatrix(7, eventArgs.Col) = ""
                                    .TextMatrix(12, eventArgs.Col) = "NA"
                                    'Make sure CostPer value still valid
                                    If Not IsValidObjCost(objtypesEnum.objtypeJct, CostperIndex, CostTypeIndex, JctTypeIndex) Then
                                        .TextMatrix(8, eventArgs.Col) = GetCostPerText(costperEnum.costperTime)
                                        .TextMatrix(9, eventArgs.Col) = ParameterData.PreferredUnits(35)
                                    End If
                                Case tableUsageEnum.tableUsageMultiplier
                                    .TextMatrix(11, eventArgs.Col) = "NA"
                                    If .TextMatrix(7, eventArgs.Col) = "NA" Then .TextMatrix(7, eventArgs.Col) = ""
                                    .TextMatrix(8, eventArgs.Col) = GetCostPerText(costperEnum.costperTime)
                                    'Make sure CostPer value still valid
                                    If Not IsValidObjCost(objtypesEnum.objtypeJct, CostperIndex, CostTypeIndex, JctTypeIndex) Then
                                        .TextMatrix(9, eventArgs.Col) = ParameterData.PreferredUnits(35)
                                    End If
                                    If .TextMatrix(12, eventArgs.Col) = "NA" Then .TextMatrix(12, eventArgs.Col) = "(None)"
                                ' For maintenance with a cost table, the result depends on
                                ' junction type. Exit-loss and cone-meter junctions get
                                ' per-time-per-item in row 8, and row 9 is reset to the preferred
                                ' unit at index 35 only when the CostPer read earlier fails
                                ' validation. Every other junction type gets NA in rows 8 and 9.
                                Case tableUsageEnum.tableUsageCost
                                    If .TextMatrix(11, eventArgs.Col) = "NA" Then .TextMatrix(11, eventArgs.Col) = "1"
                                    If .TextMatrix(12, eventArgs.Col) = "NA" Then .TextMatrix(12, eventArgs.Col) = "(None)"
                                    .TextMatrix(7, eventArgs.Col) = "NA"
                                    If (JctTypeIndex = objjctintTypeEnum.objjctintTypeExitLoss) Or _
                                                                    (JctTypeIndex = objjctintTypeEnum.objjctintTypeConeMeter) Then
                                        .TextMatrix(8, eventArgs.Col) = GetCostPerText(costperEnum.costperTimeperItem)
                                        'Make sure CostPer value still valid
                                        If Not IsValidObjCost(objtypesEnum.objtypeJct, CostperIndex, CostTypeIndex, JctTypeIndex) Then
                                            .TextMatrix(9, eventArgs.Col) = ParameterData.PreferredUnits(35)
                                        End If
                                    Else
                                        .TextMatrix(8, eventArgs.Col) = "NA"
                                        .TextMatrix(9, eventArgs.Col) = "NA"
                                    End If
                            End Select
                    End Select

                ' Uses the same unit-family filtering as the additional-loss grid.
                Case 8 'costper
                    I1 = UnitTypeForCost(.TextMatrix(eventArgs.Row, eventArgs.Col))
                    If I1 = -1 Then
                        .TextMatrix(9, eventArgs.Col) = "NA"
                        'NOTE: Need this code or can get out of range error after change cost to caulk.
                        'If caulk selected and change back to "Cost" instead of "Volume" or "Area" then
                        'CostPer bumps us to control grid if area was selected, but grid cell still has
                        'the old cost bump settings in it for bump and cost and CostPer is set to these
                        'and is never set to "NA" automatically.
                    Else
                        'filter to aproppriate unit name or set cost unit name to perferences
                        If Not IsUnitsInFamily(I1, .TextMatrix(9, eventArgs.Col)) = True Then
                            .TextMatrix(9, eventArgs.Col) = ParameterData.PreferredUnits(I1)
                        End If
                    End If
            End Select

        End With

        ' Same bookkeeping as the additional-loss grid, but JctGridChanged is the flag set here.
        CostDBSaved = False
        JctGridChanged = True
        'Set value for changed cell
        SetGridCellColors(GRD_JctCosts, eventArgs.Col)
        SetJunctionComboBoxIndices()

    End Sub

    ''' <summary>
    ''' Stores 1 in the Data of each cell where IsJunctionCellCombo holds, and 0 elsewhere. Only
    ''' rows and columns from index 1 are visited, so row 0 and column 0 are left untouched. Every
    ''' visited cell is rewritten, so no flag from an earlier call survives. Example: a grid with 14
    ''' rows and 3 columns gets 13 × 2 = 26 cells set.
    ''' </summary>
    Private Sub SetJunctionComboBoxIndices()
        Dim ColIndex As Long
        Dim RowIndex As Long

        With GRD_JctCosts
            For ColIndex = 1 To .Cols - 1
                For RowIndex = 1 To .Rows - 1
                    If IsJunctionCellCombo(RowIndex, ColIndex) Then
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, RowIndex, ColIndex) = 1
                    Else
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, RowIndex, ColIndex) = 0
                    End If
                Next RowIndex
            Next ColIndex
        End With
    End Sub

#End Region

End Class
