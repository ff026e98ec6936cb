Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Drawing2D

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports EGIS.ShapeFileLib

Imports AFTSQL
Imports RENVEVIATypeColl

Partial Public Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl

    Private Enum sizegroupEnum
        sizegroupPipes = 0
        sizegroupBasis
        sizegroupNone
        sizegroupRegular
        sizegroupDependent
        sizegroupGroup
        sizegroupErr
    End Enum

    ''' <summary>
    ''' Column indices of GRD_DesignRequirements. grdDRColMax equals grdDRColValueUnits (6), the
    ''' last column.
    ''' </summary>
    Private Enum grdDRColEnum
        grdDRColFixed = 0
        grdDRColName
        grdDRColParameter
        grdDRParamLocation
        grdDRParamMaxMin
        grdDRColValue
        grdDRColValueUnits
        grdDRColMax = grdDRColValueUnits

    End Enum

    ''' <summary>
    ''' constraintPipes must stay 0. MouseEnterCell finds pipe section head rows by comparing
    ''' RowData with it, while the Selected click compares RowData with a literal 0.
    ''' </summary>
    Private Enum constraintTypeEnum
        constraintPipes = 0
        constraintPumps
        constraintCVs
        constraintJcts
    End Enum

    Private Enum ActionEnum
        ActionDelete = 1
        ActionRename
        ActionSave
        ActionSaveAll
        ActionLoad

    End Enum

    ''' <summary>
    ''' optbuttonNothing is -1, so the remaining members run 0 to 3 in the same order as
    ''' constraintTypeEnum.
    ''' </summary>
    Private Enum optbuttonIconsEnum
        optbuttonNothing = -1
        optbuttonPipeParameters
        optbuttonPumpParameters
        optbuttonControlValveParameters
        optbuttonGeneralJctParameters
    End Enum

    'integer, used to navigate the Design requirements grid

    'integer, used to navigate the Design requirements grid

    'integer, used in mouse enter cell event for the Design requirements application grid

    'integer, used in mouse enter cell event for the Design requirements application grid

    Private Sub OPT_DisplayDRApplication_Selected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DisplayDRApplication_Selected.Click

        'show all selected rows in the design requirements application grid
        'if nothing is selected then show a blank grid
        Dim SelectedRow As Integer
        Dim SelectedDiameterRow As Boolean
        Dim LastSectionHasSelection As Boolean
        Dim SectionFirstAndLastRows() As Integer
        Dim SectionFirstRow() As Integer
        Dim SectionLastRow() As Integer
        Dim SectionHasSelection() As Boolean
        Dim SectionCount As Integer
        Dim LastSectionNumberShown As Integer
        Dim SelectedColumn As Integer

        With GRD_DesignReqApplication

            Select Case ActiveDesignReqObjType

                Case constraintTypeEnum.constraintPipes  'Pipes

                    'size arrays
                    ReDim SectionFirstAndLastRows(.Rows)
                    ReDim SectionFirstRow(.Rows)
                    ReDim SectionLastRow(.Rows)
                    ReDim SectionHasSelection(.Rows)
                    SectionCount = 0

                    'default setting for loop
                    LastSectionHasSelection = False

                    For SelectedRow = 1 To .Rows - 1

                        'if the current row is a pipe diameter row
                        If .RowData(SelectedRow) = 0 Then

                            'set diameter row to true
                            SelectedDiameterRow = True

                            'increment the counter
                            SectionCount = SectionCount + 1

                            'reset the last section has selection to false
                            LastSectionHasSelection = False

                            'initialize the section has selection to false
                            'for the current section counter
                            SectionHasSelection(SectionCount) = False

                            'store the diameter row position in the
                            'section first and last rows position
                            SectionFirstAndLastRows(SectionCount) = SelectedRow

                        ElseIf SelectedDiameterRow Then

                            'store the first row position for the section
                            SectionFirstRow(SectionCount) = SelectedRow
                            SectionLastRow(SectionCount) = SelectedRow

                            'test if any checkboxes in this section are selected
                            If Not LastSectionHasSelection Then

                                ' Starts at column 1, skipping the fixed column 0.
                                For SelectedColumn = 1 To .Cols - 1

                                    'if a checkbox is checked
                                    'set the control flag to true in the section
                                    If .Cell(CellPropertySettings.flexcpChecked, SelectedRow, SelectedColumn) = CellCheckedSettings.flexChecked Then

                                        LastSectionHasSelection = True
                                        'set the section has selection to true
                                        SectionHasSelection(SectionCount) = True

                                    End If

                                Next SelectedColumn

                            End If

                            'set diameter to false so that the following rows
                            'are stored as last rows
                            SelectedDiameterRow = False

                        Else

                            'store the last row position for the section
                            SectionLastRow(SectionCount) = SelectedRow

                            'test if any checkboxes in this section are selected
                            If Not LastSectionHasSelection Then

                                For SelectedColumn = 1 To .Cols - 1

                                    'if a checkbox is checked
                                    'set the control flag to true in the section
                                    If .Cell(CellPropertySettings.flexcpChecked, SelectedRow, SelectedColumn) = CellCheckedSettings.flexChecked Then

                                        LastSectionHasSelection = True
                                        'set the section has selection to true
                                        SectionHasSelection(SectionCount) = True

                                    End If

                                Next SelectedColumn

                            End If

                        End If

                    Next SelectedRow

                    'show any rows the user made a selection for
                    'collapse all the other rows
                    'search the checkboxes for a selection
                    For SelectedRow = 1 To SectionCount

                        If SectionHasSelection(SelectedRow) Then

                            .IsCollapsed(SectionFirstRow(SelectedRow)) = False

                            For LastSectionNumberShown = SectionFirstRow(SelectedRow) To SectionLastRow(SelectedRow)

                                .IsCollapsed(LastSectionNumberShown) = False

                                For SelectedColumn = 1 To GRD_DesignReqApplication.Cols - 1

                                    If GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, LastSectionNumberShown, SelectedColumn) = CellCheckedSettings.flexChecked Then

                                        'if a checkbox is checked show the row and exit
                                        .RowHidden(LastSectionNumberShown) = False
                                        ' Leaving the loop here keeps the row shown. Without it, a
                                        ' later unchecked column would run the Else branch and
                                        ' hide the row again. The net rule is that a row is shown
                                        ' only if at least one column from 1 on is checked.
                                        Exit For

                                    Else

                                        'if no boxes are checked then hide the row 
                                        .RowHidden(LastSectionNumberShown) = True

                                    End If

                                Next SelectedColumn

                            Next LastSectionNumberShown

                        Else

                            ' Only the section is collapsed. The RowHidden state of its rows is
                            ' left as it was.
                            .IsCollapsed(SectionFirstRow(SelectedRow)) = True

                        End If

                    Next SelectedRow

                Case Else

                    'show any rows the user made a selection for
                    'collapse all the other rows
                    'search the checkboxes for a selection
                    For SelectedRow = 1 To .Rows - 1

                        ' Every row is hidden first and shown again only at its first checked
                        ' column, so with nothing checked the grid shows no rows.
                        .RowHidden(SelectedRow) = True

                        For SelectedColumn = 1 To GRD_DesignReqApplication.Cols - 1

                            If GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, SelectedRow, SelectedColumn) = CellCheckedSettings.flexChecked Then

                                'if a checkbox is checked show the row and exit
                                .RowHidden(SelectedRow) = False
                                Exit For

                            End If

                        Next SelectedColumn

                    Next SelectedRow

            End Select

        End With

        ' Called after every row is set, so it runs on the final hidden and collapsed state.
        UpdateNumberShownLabel()

    End Sub

    Private Sub OPT_DisplayDRApplication_CollapseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DisplayDRApplication_CollapseAll.Click

        'collapse all rows
        Dim IndexRow As Integer

        With GRD_DesignReqApplication

            ' Starts at 1 so the fixed header row 0 is left alone.
            For IndexRow = 1 To .Rows - 1

                .IsCollapsed(IndexRow) = True

            Next IndexRow

        End With

        UpdateNumberShownLabel()

    End Sub

    ''' <summary>
    ''' The four branches below are near-identical, one per constraint manager. A change to one
    ''' type's handling has to be repeated in the other three.
    ''' </summary>
    Private Sub CMB_DesignReqEditor_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_DesignReqEditor.DropDownClosed
        'store data and update grid when parameter selected from combobox


        Dim ParameterType As Integer
        Dim LocalFilledRow As Integer
        Dim LocalFilledCol As Integer
        Dim GlobalConstraintBaseObjectDRIndex As Integer
        Dim GlobalComplexObjectDRTypeIndex As Integer
        Dim ConstraintType As Integer
        Dim NewParameterTypeName As Boolean

        NewParameterTypeName = False
        LocalFilledCol = FilledCol
        LocalFilledRow = FilledRow


        With GRD_DesignRequirements

            ' Row 0 is the header row, so with no data row being edited there is nothing to store.
            If FilledRow > 0 Then

                GlobalConstraintBaseObjectDRIndex = FilledRow

            Else

                Exit Sub

            End If

        End With

        Select Case ActiveDesignReqObjType

            Case constraintTypeEnum.constraintPipes  'Pipes

                Select Case FilledCol

                    Case grdDRColEnum.grdDRColParameter   'parameter type column

                        With GRD_DesignRequirements
                            'exit if the selected parameter did not change
                            If CMB_DesignReqEditor.SelectedItem = PreviousParameterSelection Then Exit Sub

                            ' The placeholder text means the row has no parameter yet. In that
                            ' case a constraint parameter is added before its type and units are
                            ' set, while a row that already had one keeps it.
                            If PreviousParameterSelection = "<select parameter>" Then

                                NewParameterTypeName = True

                            End If

                            ' These run before the lookup below, which reads the row's location
                            ' and max/min cells.
                            SetLocationComboList(FilledRow, True)

                            SetMaxMinComboList(FilledRow, True)

                            ParameterType = DetermineNewParameterTypeIndex(PipeConstraints, FilledCol)

                            'create a new parameter
                            ConstraintType = PipeConstraints.ConstraintType(ParameterType)

                            ' Units are set right after the parameter is added: "None" when the
                            ' unit type is negative, otherwise the preferred units for the chosen
                            ' type.
                            If NewParameterTypeName Then

                                With PipeConstraints.ConstraintSet(FilledRow)

                                    .AddConstraintParam(ConstraintType, "", _
                                              GetSpecialOutputFlags(3, False), "")

                                    If .ConstraintUnitType(1) < 0 Then

                                        PipeConstraints.ConstraintSet(FilledRow).ConstraintUnits(1) = "None"

                                    Else

                                        PipeConstraints.ConstraintSet(FilledRow). _
                                            ConstraintUnits(1) = _
                                            ParameterData.PreferredUnits( _
                                                    PipeConstraints.ConstraintUnitType(ParameterType))

                                    End If

                                End With

                            End If

                            'clear the value column
                            GRD_DesignRequirements.TextMatrix(FilledRow, grdDRColEnum.grdDRColValue) = ""
                            ' The stored value is zeroed along with the cell, so a value entered
                            ' for the previous parameter is not kept under the new one.
                            PipeConstraints.ConstraintSet(FilledRow).ConstraintValue(1) = 0

                            'update the parameter type
                            CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, ParameterType, FilledRow, grdDRColEnum.grdDRColParameter)

                            'change the value units combo box
                            SetValueUnitList(FilledRow, True)

                        End With

                    Case grdDRColEnum.grdDRParamLocation  'parameter location

                        ParameterType = DetermineNewParameterTypeIndex(PipeConstraints, FilledCol)

                    Case grdDRColEnum.grdDRParamMaxMin   'parameter maximum and minimum setting

                        ParameterType = DetermineNewParameterTypeIndex(PipeConstraints, FilledCol)

                    Case grdDRColEnum.grdDRColValueUnits  'value units

                        ' A units change leaves the type as it is, so the type is read back from
                        ' the parameter cell's data instead of being looked up.
                        ParameterType = CommonControls.GetGridCellDataInteger(GRD_DesignRequirements, FilledRow, grdDRColEnum.grdDRColParameter)

                End Select

                ' For a parameter change, this overwrites the units set above with the text now in
                ' the row's units cell, unless the unit type is negative.
                UpdateConstraintData(PipeConstraints, GlobalConstraintBaseObjectDRIndex, ParameterType, FilledCol)
                CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, ParameterType, GlobalConstraintBaseObjectDRIndex, grdDRColEnum.grdDRColParameter)

            Case constraintTypeEnum.constraintPumps  'Pumps

                Select Case FilledCol

                    Case grdDRColEnum.grdDRColParameter   'parameter type column

                        With GRD_DesignRequirements
                            'exit if the selected parameter did not change
                            If CMB_DesignReqEditor.SelectedItem = PreviousParameterSelection Then Exit Sub

                            If PreviousParameterSelection = "<select parameter>" Then

                                NewParameterTypeName = True

                            End If

                            SetLocationComboList(FilledRow, True)

                            SetMaxMinComboList(FilledRow, True)

                            ParameterType = DetermineNewParameterTypeIndex(PumpConstraints, FilledCol)

                            'create a new parameter
                            ConstraintType = PumpConstraints.ConstraintType(ParameterType)

                            If NewParameterTypeName Then

                                With PumpConstraints.ConstraintSet(FilledRow)

                                    .AddConstraintParam(ConstraintType, "", _
                                              GetSpecialOutputFlags(3, False), "")

                                    If .ConstraintUnitType(1) < 0 Then

                                        PumpConstraints.ConstraintSet(FilledRow).ConstraintUnits(1) = "None"

                                    Else

                                        PumpConstraints.ConstraintSet(FilledRow). _
                                            ConstraintUnits(1) = _
                                            ParameterData.PreferredUnits( _
                                                    PumpConstraints.ConstraintUnitType(ParameterType))

                                    End If

                                End With

                            End If

                            'clear the value column
                            GRD_DesignRequirements.TextMatrix(FilledRow, grdDRColEnum.grdDRColValue) = ""
                            PumpConstraints.ConstraintSet(FilledRow).ConstraintValue(1) = 0

                            'update the parameter type
                            CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, ParameterType, FilledRow, grdDRColEnum.grdDRColParameter)

                            'change the value units combo box
                            SetValueUnitList(FilledRow, True)

                        End With

                    Case grdDRColEnum.grdDRParamLocation  'parameter location

                        ParameterType = DetermineNewParameterTypeIndex(PumpConstraints, FilledCol)

                    Case grdDRColEnum.grdDRParamMaxMin   'parameter maximum and minimum setting

                        ParameterType = DetermineNewParameterTypeIndex(PumpConstraints, FilledCol)

                    Case grdDRColEnum.grdDRColValueUnits  'value units

                        ParameterType = CommonControls.GetGridCellDataInteger(GRD_DesignRequirements, FilledRow, grdDRColEnum.grdDRColParameter)

                End Select

                UpdateConstraintData(PumpConstraints, GlobalConstraintBaseObjectDRIndex, ParameterType, FilledCol)
                CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, ParameterType, GlobalConstraintBaseObjectDRIndex, grdDRColEnum.grdDRColParameter)

            Case constraintTypeEnum.constraintCVs  'Control Valves

                Select Case FilledCol

                    Case grdDRColEnum.grdDRColParameter   'parameter type column

                        With GRD_DesignRequirements
                            'exit if the selected parameter did not change
                            If CMB_DesignReqEditor.SelectedItem = PreviousParameterSelection Then Exit Sub

                            If PreviousParameterSelection = "<select parameter>" Then

                                NewParameterTypeName = True

                            End If

                            SetLocationComboList(FilledRow, True)

                            SetMaxMinComboList(FilledRow, True)

                            ParameterType = DetermineNewParameterTypeIndex(CVConstraints, FilledCol)

                            'create a new parameter
                            ConstraintType = CVConstraints.ConstraintType(ParameterType)

                            If NewParameterTypeName Then

                                With CVConstraints.ConstraintSet(FilledRow)

                                    .AddConstraintParam(ConstraintType, "", _
                                              GetSpecialOutputFlags(3, False), "")

                                    If .ConstraintUnitType(1) < 0 Then

                                        CVConstraints.ConstraintSet(FilledRow).ConstraintUnits(1) = "None"

                                    Else

                                        CVConstraints.ConstraintSet(FilledRow). _
                                            ConstraintUnits(1) = _
                                            ParameterData.PreferredUnits( _
                                                    CVConstraints.ConstraintUnitType(ParameterType))

                                    End If

                                End With

                            End If

                            'clear the value column
                            GRD_DesignRequirements.TextMatrix(FilledRow, grdDRColEnum.grdDRColValue) = ""
                            CVConstraints.ConstraintSet(FilledRow).ConstraintValue(1) = 0

                            'update the parameter type
                            CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, ParameterType, FilledRow, grdDRColEnum.grdDRColParameter)

                            'change the value units combo box
                            SetValueUnitList(FilledRow, True)

                        End With

                    Case grdDRColEnum.grdDRParamLocation  'parameter location

                        ParameterType = DetermineNewParameterTypeIndex(CVConstraints, FilledCol)

                    Case grdDRColEnum.grdDRParamMaxMin   'parameter maximum and minimum setting

                        ParameterType = DetermineNewParameterTypeIndex(CVConstraints, FilledCol)

                    Case grdDRColEnum.grdDRColValueUnits  'value units

                        ParameterType = CommonControls.GetGridCellDataInteger(GRD_DesignRequirements, FilledRow, grdDRColEnum.grdDRColParameter)

                End Select

                UpdateConstraintData(CVConstraints, GlobalConstraintBaseObjectDRIndex, ParameterType, FilledCol)
                CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, ParameterType, GlobalConstraintBaseObjectDRIndex, grdDRColEnum.grdDRColParameter)

            Case constraintTypeEnum.constraintJcts  'Junctions

                Select Case FilledCol

                    Case grdDRColEnum.grdDRColParameter   'parameter type column

                        With GRD_DesignRequirements
                            'exit if the selected parameter did not change
                            If CMB_DesignReqEditor.SelectedItem = PreviousParameterSelection Then Exit Sub

                            If PreviousParameterSelection = "<select parameter>" Then

                                NewParameterTypeName = True

                            End If

                            SetLocationComboList(FilledRow, True)

                            SetMaxMinComboList(FilledRow, True)

                            ParameterType = DetermineNewParameterTypeIndex(JctConstraints, FilledCol)

                            'create a new parameter
                            ConstraintType = JctConstraints.ConstraintType(ParameterType)

                            If NewParameterTypeName Then

                                With JctConstraints.ConstraintSet(FilledRow)

                                    .AddConstraintParam(ConstraintType, "", _
                                              GetSpecialOutputFlags(3, False), "")

                                    If .ConstraintUnitType(1) < 0 Then

                                        JctConstraints.ConstraintSet(FilledRow).ConstraintUnits(1) = "None"

                                    Else

                                        JctConstraints.ConstraintSet(FilledRow). _
                                            ConstraintUnits(1) = _
                                            ParameterData.PreferredUnits( _
                                                    JctConstraints.ConstraintUnitType(ParameterType))

                                    End If

                                End With

                            End If

                            'clear the value column
                            GRD_DesignRequirements.TextMatrix(FilledRow, grdDRColEnum.grdDRColValue) = ""
                            JctConstraints.ConstraintSet(FilledRow).ConstraintValue(1) = 0

                            'update the parameter type
                            CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, ParameterType, FilledRow, grdDRColEnum.grdDRColParameter)

                            'change the value units combo box
                            SetValueUnitList(FilledRow, True)

                        End With

                    Case grdDRColEnum.grdDRParamLocation  'parameter location

                        ParameterType = DetermineNewParameterTypeIndex(JctConstraints, FilledCol)

                    Case grdDRColEnum.grdDRParamMaxMin   'parameter maximum and minimum setting

                        ParameterType = DetermineNewParameterTypeIndex(JctConstraints, FilledCol)

                    Case grdDRColEnum.grdDRColValueUnits  'value units

                        ParameterType = CommonControls.GetGridCellDataInteger(GRD_DesignRequirements, FilledRow, grdDRColEnum.grdDRColParameter)

                End Select

                UpdateConstraintData(JctConstraints, GlobalConstraintBaseObjectDRIndex, ParameterType, FilledCol)
                CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, ParameterType, GlobalConstraintBaseObjectDRIndex, grdDRColEnum.grdDRColParameter)

        End Select

        UpdateDRApplicationGridHeaders()
        If ActiveDesignReqObjType = constraintTypeEnum.constraintJcts Then
            ShowHideCheckboxes(FilledRow + 1, True)
        Else
            ShowHideCheckboxes(FilledRow, True)
        End If
        SetDRGridRowColors(FilledRow)

        GRD_DesignRequirements.AutoSizeCols(20)

    End Sub

    ''' <summary>
    ''' Only Enter is marked as handled.
    ''' </summary>
    Private Sub CMB_DesignReqEditor_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CMB_DesignReqEditor.KeyDown

        'disable the enter behavior
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Finds the constraint type whose family name, location and max/min all match the row. The
    ''' value of the column being edited comes from the combobox, and the other two come from
    ''' GRD_DesignRequirements at FilledRow. The first match in 1 To NumConstraintTypes wins. With
    ''' no match the result is -1.
    ''' </summary>
    Private Function DetermineNewParameterTypeIndex(ByRef LocalConstraintObject As CConstraintManager, _
                                                    ByRef SelectedColumn As grdDRColEnum) As Integer
        'used to retrieve index value for the constraint type selected


        Dim IndexCounter As Integer
        Dim TempString As String
        Dim NewParameterTypeIndex As Integer

        NewParameterTypeIndex = -1
        'trim the text in parentheses from the combobox selection
        TempString = CStr(CMB_DesignReqEditor.SelectedItem)
        ' Cuts from one character before "(" to the end, expecting a single space in front of it.
        ' Example: "Name (x)" has "(" at index 5, so Remove(4) leaves "Name". A "(" at index 0
        ' would pass -1 to Remove and throw.
        If TempString.Contains("(") = True Then TempString = TempString.Remove(TempString.IndexOf("(") - 1)

        Select Case SelectedColumn

            Case grdDRColEnum.grdDRColParameter   'if the parameter was changed

                With LocalConstraintObject

                    For IndexCounter = 1 To .NumConstraintTypes

                        If .ConstraintTypeFamilyName(IndexCounter) = TempString Then

                            If .ConstraintTypeLocation(IndexCounter) = _
                                GetConstraintLocationValueFromText(GRD_DesignRequirements.TextMatrix(FilledRow, grdDRColEnum.grdDRParamLocation)) Then

                                If .ConstraintMinMax(IndexCounter) = GetConstraintMaxMinValueFromText(GRD_DesignRequirements.TextMatrix(FilledRow, grdDRColEnum.grdDRParamMaxMin)) Then

                                    NewParameterTypeIndex = IndexCounter
                                    Exit For

                                End If

                            End If

                        End If

                    Next IndexCounter

                End With

            Case grdDRColEnum.grdDRParamLocation  'if the parameter location was changed

                With LocalConstraintObject

                    For IndexCounter = 1 To .NumConstraintTypes

                        If .ConstraintTypeFamilyName(IndexCounter) = GRD_DesignRequirements.TextMatrix(FilledRow, grdDRColEnum.grdDRColParameter) Then

                            If .ConstraintTypeLocation(IndexCounter) = _
                                GetConstraintLocationValueFromText(CMB_DesignReqEditor.SelectedItem) Then

                                If .ConstraintMinMax(IndexCounter) = GetConstraintMaxMinValueFromText(GRD_DesignRequirements.TextMatrix(FilledRow, grdDRColEnum.grdDRParamMaxMin)) Then

                                    NewParameterTypeIndex = IndexCounter
                                    Exit For

                                End If

                            End If

                        End If

                    Next IndexCounter

                End With

            Case grdDRColEnum.grdDRParamMaxMin   'if the parameter maximum or minimum was changed

                With LocalConstraintObject

                    For IndexCounter = 1 To .NumConstraintTypes

                        If .ConstraintTypeFamilyName(IndexCounter) = GRD_DesignRequirements.TextMatrix(FilledRow, grdDRColEnum.grdDRColParameter) Then

                            If .ConstraintTypeLocation(IndexCounter) = _
                                GetConstraintLocationValueFromText(GRD_DesignRequirements.TextMatrix(FilledRow, grdDRColEnum.grdDRParamLocation)) Then

                                If .ConstraintMinMax(IndexCounter) = GetConstraintMaxMinValueFromText(CMB_DesignReqEditor.SelectedItem) Then

                                    NewParameterTypeIndex = IndexCounter
                                    Exit For

                                End If

                            End If

                        End If

                    Next IndexCounter

                End With

        End Select

        ' Written even when the result is -1, so a failed lookup replaces the type stored in the
        ' parameter cell.
        CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, NewParameterTypeIndex, FilledRow, grdDRColEnum.grdDRColParameter)
        DetermineNewParameterTypeIndex = NewParameterTypeIndex

    End Function

    ''' <summary>
    ''' Writes the type index into parameter 1 of set LocalDRIndex, then its units. Units are "None"
    ''' when the unit type is negative, the combobox choice when the units column was edited, and
    ''' otherwise the text already in that row's units cell.
    ''' </summary>
    Private Sub UpdateConstraintData(ByRef LocalConstraintObject As CConstraintManager, _
                                     ByRef LocalDRIndex As Integer, _
                                     ByRef LocalDRTypeIndex As Integer, _
                                     ByRef SelectedColumn As grdDRColEnum)

        'always update the parameter name
        LocalConstraintObject.ConstraintSet(LocalDRIndex)(1) = LocalDRTypeIndex

        'always update the units of measurement
        If LocalConstraintObject.ConstraintSet(LocalDRIndex).ConstraintUnitType(1) < 0 Then

            LocalConstraintObject.ConstraintSet(LocalDRIndex).ConstraintUnits(1) = "None"

        Else

            'take the units from the combobox or from the grid
            Select Case SelectedColumn

                Case grdDRColEnum.grdDRColValueUnits  'if the units combobox was changed

                    LocalConstraintObject.ConstraintSet(LocalDRIndex).ConstraintUnits(1) = CMB_DesignReqEditor.SelectedItem

                Case Else

                    LocalConstraintObject.ConstraintSet(LocalDRIndex).ConstraintUnits(1) = GRD_DesignRequirements.TextMatrix(LocalDRIndex, grdDRColEnum.grdDRColValueUnits)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Puts the grid cursor back on the edited cell and gives the grid focus. This ends the
    ''' combobox edit after a mouse pick without needing Enter.
    ''' </summary>
    Private Sub CMB_DesignReqEditor_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_DesignReqEditor.SelectionChangeCommitted
        'update grid when the selected value of the combobox is changed
        'used to exit the combobox when the user selects a value by selecting with the mouse button

        With GRD_DesignRequirements
            .Row = FilledRow
            .Col = FilledCol
            .AutoSizeCol(FilledCol, 20)

            .Focus()

        End With

    End Sub

    ''' <summary>
    ''' Empty text passes, so a value can be cleared. IsNumeric also accepts forms such as "1E3" and
    ''' thousands separators of the current culture.
    ''' </summary>
    Private Sub GRD_DesignRequirements_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_DesignRequirements.ValidateEdit
        'do not allow alphabetic characters to be entered in the values column
        'do this by looking for alphabetic characters when the user attempts to
        'exit a cell before the cell update routine fires

        ''only editing the values column is allowed
        If e.Row = 0 Or e.Col <> grdDRColEnum.grdDRColValue Then Exit Sub

        Dim LocalGrid As RENVEVIAGrid = GRD_DesignRequirements
        Dim ErrorMessageToUser As String

        'check that the value is numeric if the string length is greater than zero
        With LocalGrid

            If Len(.EditText) > 0 AndAlso Not IsNumeric(.EditText) Then

                'if not numeric then notify the user
                ErrorMessageToUser = "Only real numbers are allowed for Design Requirement values."
                ErrorMessageToUser &= " Please enter a new value."
                ' After the message, the text is cleared and the edit is cancelled, so the user
                ' stays in the cell with empty text.
                MsgBox(ErrorMessageToUser, MsgBoxStyle.Exclamation, AFTAppName)

                'clear the invalid data
                .EditText = ""

                'cancel the edit
                e.Cancel = True

            Else
                'accept the edit

                e.Cancel = False

            End If

        End With

        LocalGrid = Nothing

    End Sub

    'mouse enter cell event merely stores the cell position
    'user can click a checkbox without selecting the cell
    'without this event, the cell position may not be stored
    Private Sub GRD_DesignReqApplication_MouseEnterCell(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DesignReqApplication.MouseEnterCell
        'store the current cell position

        Dim LocalRow As Integer
        Dim LocalScalar As Integer
        Dim SectionRow As Integer

        MouseRow = e.Row
        MouseCol = e.Col

        'the following is used to capture if the parent row is selected or not when a child
        'Excludes the fixed column
        'This toggles the section 'Select All' checkbox
        With GRD_DesignReqApplication

            ' This exit comes only after MouseRow and MouseCol are stored, so the position is kept
            ' even over cells without a checkbox.
            If .Cell(CellPropertySettings.flexcpChecked, MouseRow, MouseCol) = CellCheckedSettings.flexNoCheckbox Then

                'If there is no checkbox, nothing needs to be done
                Exit Sub

            End If

            'Search for and find the diameter row for the current row
            'increments backwards, and stop when found or 0th row
            For LocalRow = MouseRow To 1 Step -1

                'This works for pipes, the only Design Parameter that has a sizing sub section
                'The diameter row is the first row of the section
                LocalScalar = CInt(.RowData(LocalRow))

                ' CInt of an empty RowData gives 0, the value of constraintPipes, so a row with no
                ' RowData is also taken as a section head row.
                If LocalScalar = constraintTypeEnum.constraintPipes Then

                    ' The search includes MouseRow itself, so on a head row SectionRow is that
                    ' row. If no head row is found, SectionRow stays 0 and the state is read from
                    ' the fixed row 0.
                    SectionRow = LocalRow
                    Exit For

                End If

            Next LocalRow

            ' Taken on entry, before any click in this cell. It therefore holds the head row's
            ' checkbox state in this column as it was before the click.
            SectionCheckBoxSetting = CType(.Cell(CellPropertySettings.flexcpChecked, SectionRow, MouseCol), CellCheckedSettings)

        End With

    End Sub


End Class
