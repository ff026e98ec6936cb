' Lets the user pick the unit system and a preferred unit for each unit family, keeping both in
' ParameterData. On load the grid gets one row per in-use family, with the family index in
' RowData, and is sorted by name. LoadOptionsUnitSystem then sets the option buttons and the unit
' column from ParameterData. BeforeEdit fills a combo list for the row's family, and AfterEdit
' writes the chosen unit back. The option handlers and the button change UnitSystem and SIDefault,
' and some paths call ResetUnitSystem before the grid is reloaded.
Imports C1.Win.C1FlexGrid.Classic

Friend Class OptionsUnitSystem
    'Handles Unit System Options settings

    Private Sub OptionsUnitSystem_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim sFamilyString As String

        SetFonts(Me)

        'Load up the grid with the possible units for each family
        With GRD_PreferredUnits
            .Visible = False
            ' A single header row means AddItem appends data rows starting at row 1.
            .Rows = 1
            .Cols = 2
            .FixedRows = 1
            .FixedCols = 1
            .TextMatrix(0, 0) = "Unit Family"
            .TextMatrix(0, 1) = "Preferred Unit"

            ' Family indices run from 0 to 40, the same range AfterEdit checks before writing.
            For i = 0 To 40
                'Add unit family item to list if it has at least one unit in the system being checked
                '***WARNING***Note this will work regardless of which system is being checked as the unit families are the same
                '           but if ANSYS Ever adds a family, you will need to add CheckSystem Parameter to lines as below
                If UnitFamily(i).FamilyStatus = UnitsGlobal.unitStatusEnum.unitStatusInUse Then
                    sFamilyString = UnitFamily(i).FamilyName
                    sFamilyString = sFamilyString.Replace(" Units", "")
                    ' AddItem splits the text on the tab into the two columns, so a family named
                    ' "Length Units" shows "Length" in column 0 and its preferred unit in column
                    ' 1.
                    sFamilyString = sFamilyString & vbTab & (ParameterData.PreferredUnits(i))
                    ' The new row is always the last one, so Rows - 1 addresses it; the family
                    ' index is stored in RowData so it stays with the row after the sort.
                    .AddItem(sFamilyString)

                    'Set rowdata to be index into families
                    .RowData(.Rows - 1) = i
                End If
            Next i

            'Sort the unit families by name
            .Col = 0
            ' After sorting, a row number no longer matches a family index, so all later code
            ' reads RowData.
            .Sort = C1.Win.C1FlexGrid.Classic.SortSettings.flexSortStringNoCaseAscending
            .Row = 0
            .Visible = True
        End With

        'Size the grid
        SizeGridGeneric(GRD_PreferredUnits, 10, 0, False, False)

        ' Passing True sets the option button that matches the stored system. Its CheckedChanged
        ' handler then reaches the branch that rewrites the same values, so no reset happens
        ' during load.
        LoadOptionsUnitSystem(True)

    End Sub

    Friend Sub AdjustControlLocationAfterDock()
        ' Stretches the grid to fill the form below the label, leaving a 20-unit margin.
        GRD_PreferredUnits.Height = Me.Height - LBL_PreferredUnits.Top - LBL_PreferredUnits.Height - 20
    End Sub
    Private Sub LoadOptionsUnitSystem(ByVal SetSystem As Boolean)
        'Loads up the option buttons and grid with current values
        Dim Family As Integer
        Dim iRow As Integer


        'Set Unit System
        If SetSystem Then
            Select Case ParameterData.UnitSystem
                Case UNITS.unitsystemEnum.unitsystemBoth
                    If ParameterData.SIDefault Then
                        OPT_UnitSystem_BothMetric.Checked = True
                    Else
                        OPT_UnitSystem_BothUS.Checked = True
                    End If
                Case UNITS.unitsystemEnum.unitsystemEnglish
                    OPT_UnitSystem_US.Checked = True
                Case UNITS.unitsystemEnum.unitsystemSI
                    OPT_UnitSystem_Metric.Checked = True
            End Select
        End If

        With GRD_PreferredUnits
            .Visible = False
            For iRow = 1 To .Rows - 1
                Family = .RowData(iRow)
                ' Rows start at 1 to skip the header, and the check skips any row without a valid
                ' family index.
                If Family >= 0 Then
                    .Cell(CellPropertySettings.flexcpText, iRow, 1) = (ParameterData.PreferredUnits(Family))
                End If
            Next iRow
            .Visible = True
        End With

    End Sub
    ''' <summary>
    ''' Cancel comes from eventArgs.Cancel ByRef, so setting it to True stops the edit.
    ''' </summary>
    Private Sub LoadUnitCombos(ByRef Cancel As Boolean)
        'Load Combo
        Dim Family As Integer
        With GRD_PreferredUnits
            Family = .RowData(.Row)
            If Family < 0 Then
                Cancel = True
            Else
                ' Each row's dropdown offers only the units of that row's family.
                .ComboList = GetGridComboUnitString(Family)
            End If
        End With

    End Sub
    Private Sub GRD_PreferredUnits_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PreferredUnits.AfterEdit

        Dim Family As Integer

        With GRD_PreferredUnits
            Family = .RowData(.Row)
            ' The family index is checked against the same 0 to 40 range used when loading.
            If (Family >= 0) And (Family <= 40) Then
                ParameterData.PreferredUnits(Family) = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)
            End If
        End With

    End Sub

    Private Sub GRD_PreferredUnits_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PreferredUnits.BeforeEdit

        ' Only the preferred-unit column of data rows can be edited; the header and the
        ' family-name column are cancelled.
        If (eventArgs.Col = 1) And (eventArgs.Row > 0) Then
            LoadUnitCombos(eventArgs.Cancel)
        Else
            eventArgs.Cancel = True
        End If

    End Sub
    Private Sub BTN_SetCustomUnits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetCustomUnits.Click
        Dim uSystem As UNITS.unitsystemEnum
        Dim SIDefault As Boolean

        ' In EXE mode, errors here are skipped so the grid refresh below still runs.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        ' Each option maps to a system plus an SI default, and the two "Both" options differ only
        ' in SIDefault. If no option is checked, nothing is reset, but the grid is still reloaded.
        If OPT_UnitSystem_US.Checked Then
            uSystem = UNITS.unitsystemEnum.unitsystemEnglish
            SIDefault = False
            ResetUnitSystem(uSystem, SIDefault)
        ElseIf OPT_UnitSystem_Metric.Checked Then
            uSystem = UNITS.unitsystemEnum.unitsystemSI
            SIDefault = True
            ResetUnitSystem(uSystem, SIDefault)
        ElseIf OPT_UnitSystem_BothUS.Checked Then
            uSystem = UNITS.unitsystemEnum.unitsystemBoth
            SIDefault = False
            ResetUnitSystem(uSystem, SIDefault)
        ElseIf OPT_UnitSystem_BothMetric.Checked Then
            uSystem = UNITS.unitsystemEnum.unitsystemBoth
            SIDefault = True
            ResetUnitSystem(uSystem, SIDefault)
        End If

        ' Passing False leaves the option buttons unchanged and reads PreferredUnits back into the
        ' grid after the reset.
        LoadOptionsUnitSystem(False)

    End Sub
    Private Sub OPT_UnitSystem_US_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_UnitSystem_US.CheckedChanged
        Dim uSystem As UNITS.unitsystemEnum
        Dim SIDefault As Boolean

        If Not OPT_UnitSystem_US.Checked Then Exit Sub

        ' The units are reset only when leaving SI, or leaving Both with the SI default. For
        ' example, going from Both with the US default to US only records the new system and keeps
        ' the current preferred units.
        If ParameterData.UnitSystem = UNITS.unitsystemEnum.unitsystemSI Then
            uSystem = UNITS.unitsystemEnum.unitsystemEnglish
            SIDefault = False
            ResetUnitSystem(uSystem, SIDefault)
            LoadOptionsUnitSystem(False)
        ElseIf ParameterData.UnitSystem = UNITS.unitsystemEnum.unitsystemBoth And ParameterData.SIDefault Then
            uSystem = UNITS.unitsystemEnum.unitsystemEnglish
            SIDefault = False
            ResetUnitSystem(uSystem, SIDefault)
            LoadOptionsUnitSystem(False)
        Else
            ParameterData.UnitSystem = UNITS.unitsystemEnum.unitsystemEnglish
            ParameterData.SIDefault = False
        End If

    End Sub

    Private Sub OPT_UnitSystem_Metric_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_UnitSystem_Metric.CheckedChanged
        Dim uSystem As UNITS.unitsystemEnum
        Dim SIDefault As Boolean

        If Not OPT_UnitSystem_Metric.Checked Then Exit Sub

        ' This mirrors the US handler: a reset happens only when leaving English, or leaving Both
        ' with the US default.
        If ParameterData.UnitSystem = UNITS.unitsystemEnum.unitsystemEnglish Then
            uSystem = UNITS.unitsystemEnum.unitsystemSI
            SIDefault = True
            ResetUnitSystem(uSystem, SIDefault)
            LoadOptionsUnitSystem(False)
        ElseIf ParameterData.UnitSystem = UNITS.unitsystemEnum.unitsystemBoth And Not ParameterData.SIDefault Then
            uSystem = UNITS.unitsystemEnum.unitsystemSI
            SIDefault = True
            ResetUnitSystem(uSystem, SIDefault)
            LoadOptionsUnitSystem(False)
        Else
            ParameterData.UnitSystem = UNITS.unitsystemEnum.unitsystemSI
            ParameterData.SIDefault = True
        End If

    End Sub
    Private Sub OPT_UnitSystem_BothUS_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_UnitSystem_BothUS.CheckedChanged

        If Not OPT_UnitSystem_BothUS.Checked Then Exit Sub
        ' The Both options only record the choice. They never call ResetUnitSystem or reload the
        ' grid.
        ParameterData.UnitSystem = UNITS.unitsystemEnum.unitsystemBoth
        ParameterData.SIDefault = False

    End Sub
    Private Sub OPT_UnitSystem_BothMetric_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_UnitSystem_BothMetric.CheckedChanged

        If Not OPT_UnitSystem_BothMetric.Checked Then Exit Sub
        ParameterData.UnitSystem = UNITS.unitsystemEnum.unitsystemBoth
        ParameterData.SIDefault = True

    End Sub

End Class
