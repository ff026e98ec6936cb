' Drives the design-requirements grid. It decides which cells may be edited, fills the one shared
' combo editor with the choices allowed for the parameter, location, max/min and units columns,
' toggles row selection, and flags empty requirement cells. MouseDown records the cell under the
' pointer in MouseRow and MouseCol, and Click then uses them to toggle selection and start
' editing. SetupEditor stores the cell being edited in FilledRow and FilledCol, then calls the
' Set...List helpers. With OnlySetDefaultText those helpers write a default into FilledRow,
' otherwise they fill CMB_DesignReqEditor. Choices depend on ActiveDesignReqObjType and the
' parameter text in column 2. While LoadFlag is set, editor setup and the edit checks are skipped.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Drawing.Graphics
Imports System.ComponentModel
Imports System.Collections.Generic

Partial Public Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Vetoes inline edits: the header row, all of column 1, and columns 3 and beyond while column
    ''' 2 still holds the placeholder; during loading nothing is vetoed.
    ''' </summary>
    Private Sub GRD_DesignRequirements_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DesignRequirements.BeforeEdit
        If LoadFlag Then Exit Sub
        If e.Row = 0 Then Exit Sub 'never can edit the header
        With GRD_DesignRequirements
            ' A new row showing "<select parameter>" blocks a click in column 4 but not in column
            ' 2, so the parameter has to be chosen before its location, limit, value or units.
            If .TextMatrix(e.Row, 2) = "<select parameter>" And e.Col >= 3 Then
                'can only edit the parameter or row name if a parameter has not been selected
                e.Cancel = True
            End If
            ' This runs after the placeholder test, so column 1 is refused even on rows that
            ' already have a parameter.
            Select Case e.Col
                Case 1
                    e.Cancel = True 'can not bypass the use of the rename button to do this
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Fills or defaults column 6 (units) for row irow. The column-2 cell is read as an integer and
    ''' used as the constraint index into the constraint set for the active object type. A negative
    ''' unit type means the parameter has no units, so only a not-applicable entry is offered.
    ''' Otherwise the preferred unit is the default and LoadUnitsInCombo supplies the full list. The
    ''' default text is written to FilledRow, not irow, so FilledRow must already point at the
    ''' target row.
    ''' </summary>
    Private Function SetValueUnitList(ByVal irow As Integer, Optional ByVal OnlySetDefaultText As Boolean = False) As Boolean
        Dim Constraint As Integer
        Dim ActiveCol As Integer

        ' The grid's current column is saved and column 6 made current while the list is built; it
        ' is restored before returning so the caller's column is unchanged.
        ActiveCol = GRD_DesignRequirements.Col
        GRD_DesignRequirements.Col = 6

        'find the corresponding constraint
        Constraint = GetGridCellDataInteger(GRD_DesignRequirements, irow, 2)

        ' The four branches differ only in which constraint set is asked for the unit type; any
        ' other object type leaves both the cell and the combo untouched.
        Select Case ActiveDesignReqObjType
            Case constraintTypeEnum.constraintPipes
                If OnlySetDefaultText Then
                    ' Example: a unit type of -1 puts the not-applicable location text in column
                    ' 6; a unit type of 4 puts ParameterData.PreferredUnits(4) there.
                    If PipeConstraints.ConstraintUnitType(Constraint) < 0 Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = GetParamLocationText(ParamLocationEnum.NA) 'need to set for un-assigned parameters
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = ParameterData.PreferredUnits(PipeConstraints.ConstraintUnitType(Constraint))
                    End If
                Else
                    ' Cleared so units from a previously edited row do not linger in the shared
                    ' combo.
                    Me.CMB_DesignReqEditor.Items.Clear()
                    If PipeConstraints.ConstraintUnitType(Constraint) < 0 Then
                        Me.CMB_DesignReqEditor.Items.Add(NAConstant) 'need to set for un-assigned parameters
                    Else
                        LoadUnitsInCombo(Me.CMB_DesignReqEditor, PipeConstraints.ConstraintUnitType(Constraint))
                    End If
                End If
            Case constraintTypeEnum.constraintPumps
                If OnlySetDefaultText Then
                    If PumpConstraints.ConstraintUnitType(Constraint) < 0 Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = GetParamLocationText(ParamLocationEnum.NA) 'need to set for un-assigned parameters
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = ParameterData.PreferredUnits(PumpConstraints.ConstraintUnitType(Constraint))
                    End If
                Else
                    Me.CMB_DesignReqEditor.Items.Clear()
                    If PumpConstraints.ConstraintUnitType(Constraint) < 0 Then
                        Me.CMB_DesignReqEditor.Items.Add(NAConstant) 'need to set for un-assigned parameters
                    Else
                        LoadUnitsInCombo(Me.CMB_DesignReqEditor, PumpConstraints.ConstraintUnitType(Constraint))
                    End If
                End If
            Case constraintTypeEnum.constraintCVs
                If OnlySetDefaultText Then
                    If CVConstraints.ConstraintUnitType(Constraint) < 0 Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = GetParamLocationText(ParamLocationEnum.NA) 'need to set for un-assigned parameters
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = ParameterData.PreferredUnits(CVConstraints.ConstraintUnitType(Constraint))
                    End If
                Else
                    Me.CMB_DesignReqEditor.Items.Clear()
                    If CVConstraints.ConstraintUnitType(Constraint) < 0 Then
                        Me.CMB_DesignReqEditor.Items.Add(NAConstant) 'need to set for un-assigned parameters
                    Else
                        LoadUnitsInCombo(Me.CMB_DesignReqEditor, CVConstraints.ConstraintUnitType(Constraint))
                    End If
                End If
            Case constraintTypeEnum.constraintJcts
                If OnlySetDefaultText Then
                    If JctConstraints.ConstraintUnitType(Constraint) < 0 Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = GetParamLocationText(ParamLocationEnum.NA) 'need to set for un-assigned parameters
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = ParameterData.PreferredUnits(JctConstraints.ConstraintUnitType(Constraint))
                    End If
                Else
                    Me.CMB_DesignReqEditor.Items.Clear()
                    If JctConstraints.ConstraintUnitType(Constraint) < 0 Then
                        Me.CMB_DesignReqEditor.Items.Add(NAConstant) 'need to set for un-assigned parameters
                    Else
                        LoadUnitsInCombo(Me.CMB_DesignReqEditor, JctConstraints.ConstraintUnitType(Constraint))
                    End If
                End If
        End Select

        ' Restores the column saved at entry.
        GRD_DesignRequirements.Col = ActiveCol

    End Function

    ''' <summary>
    ''' Fills or defaults column 3 (location) for row irow. The choices come from an exact match on
    ''' the parameter name in column 2, so a name not listed below falls to the widest choice. As
    ''' with the units helper, default text goes to FilledRow.
    ''' </summary>
    Private Function SetLocationComboList(ByVal irow As Integer, Optional ByVal OnlySetDefaultText As Boolean = False) As Boolean
        Dim ActiveCol As Integer
        Dim ConstraintFamily As String

        ActiveCol = GRD_DesignRequirements.Col
        GRD_DesignRequirements.Col = 3

        Select Case ActiveDesignReqObjType
            Case constraintTypeEnum.constraintPipes
                If OnlySetDefaultText Then
                    ' For pipes, the ten listed parameters have no location and default to
                    ' not-applicable. Every other pipe parameter, the temperature and enthalpy
                    ' ones included, defaults to Inlet.
                    ConstraintFamily = GRD_DesignRequirements.TextMatrix(irow, 2)
                    Select Case ConstraintFamily
                        Case "Head Gradient", "Mass Flow Rate", "Pressure Gradient", "Pressure Drop Stagnation", "Pressure Drop Static", _
                                "Velocity", "Volumetric Flow Rate", "Margin Above Vapor Pressure", "MOP / MAOP Ratio", "OD/Wall Thickness Ratio"
                            ' Example: "Velocity" gets not-applicable here, while "Temperature
                            ' Static" falls to Case Else and gets Inlet.
                            GRD_DesignRequirements.TextMatrix(FilledRow, 3) = GetParamLocationText(ParamLocationEnum.NA)
                        Case Else
                            GRD_DesignRequirements.TextMatrix(FilledRow, 3) = GetParamLocationText(ParamLocationEnum.Inlet)
                    End Select

                Else
                    Me.CMB_DesignReqEditor.Items.Clear()
                    ConstraintFamily = GRD_DesignRequirements.TextMatrix(irow, 2)
                    Select Case ConstraintFamily
                        Case "Head Gradient", "Mass Flow Rate", "Pressure Gradient", "Pressure Drop Stagnation", "Pressure Drop Static", _
                                "Velocity", "Volumetric Flow Rate", "Margin Above Vapor Pressure", "MOP / MAOP Ratio", "OD/Wall Thickness Ratio"
                            Me.CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.NA))
                        ' Temperature and enthalpy can be taken at either end but have no Overall
                        ' choice; any name not in the two lists gets Inlet, Outlet and Overall.
                        Case "Temperature Stagnation", "Temperature Static", "Enthalpy Stagnation", "Enthalpy Static"
                            Me.CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Inlet))
                            Me.CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Outlet))
                        Case Else
                            Me.CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Inlet))
                            Me.CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Outlet))
                            Me.CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.Overall))
                    End Select
                End If
            ' Pumps, control valves and junctions never carry a location, so the only default and
            ' the only choice is not-applicable.
            Case constraintTypeEnum.constraintPumps, constraintTypeEnum.constraintCVs, constraintTypeEnum.constraintJcts
                If OnlySetDefaultText Then
                    GRD_DesignRequirements.TextMatrix(FilledRow, 3) = GetParamLocationText(ParamLocationEnum.NA)
                Else
                    Me.CMB_DesignReqEditor.Items.Clear()
                    Me.CMB_DesignReqEditor.Items.Add(GetParamLocationText(ParamLocationEnum.NA))
                End If
        End Select

        GRD_DesignRequirements.Col = ActiveCol

    End Function

    ''' <summary>
    ''' Fills or defaults column 4 (max or min limit) for row irow, chosen by exact match on the
    ''' parameter name in column 2. In each list that offers both, Max comes first, so SetupEditor's
    ''' fallback to index 0 picks Max. Default text goes to FilledRow.
    ''' </summary>
    Private Function SetMaxMinComboList(ByVal irow As Integer, Optional ByVal OnlySetDefaultText As Boolean = False) As Boolean
        Dim ActiveCol As Integer
        Dim ConstraintFamily As String

        ActiveCol = GRD_DesignRequirements.Col
        GRD_DesignRequirements.Col = 4

        Select Case ActiveDesignReqObjType
            Case constraintTypeEnum.constraintPipes
                If OnlySetDefaultText Then
                    ConstraintFamily = GRD_DesignRequirements.TextMatrix(irow, 2)
                    ' For pipes only "Margin Above Vapor Pressure" defaults to a minimum; every
                    ' other pipe parameter defaults to a maximum.
                    If ConstraintFamily = "Margin Above Vapor Pressure" Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin)
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax)
                    End If
                Else
                    Me.CMB_DesignReqEditor.Items.Clear()
                    ConstraintFamily = GRD_DesignRequirements.TextMatrix(irow, 2)
                    ' The two ratio parameters may only be maximums and the vapor-pressure margin
                    ' only a minimum; all other pipe parameters offer both.
                    If ConstraintFamily = "MOP / MAOP Ratio" OrElse ConstraintFamily = "OD/Wall Thickness Ratio" Then
                        Me.CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax))
                    ElseIf ConstraintFamily = "Margin Above Vapor Pressure" Then
                        Me.CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                    Else
                        Me.CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax))
                        Me.CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                    End If
                End If
            Case constraintTypeEnum.constraintPumps
                If OnlySetDefaultText Then
                    ConstraintFamily = GRD_DesignRequirements.TextMatrix(irow, 2)
                    ' The three pump suction-margin parameters are minimum-only, both by default
                    ' and in the list; other pump parameters default to Max and offer both.
                    If ConstraintFamily = "NPSH Margin" OrElse ConstraintFamily = "NPSP Margin" OrElse ConstraintFamily = "% NPSH Margin" Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin)
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax)
                    End If
                Else
                    Me.CMB_DesignReqEditor.Items.Clear()
                    ConstraintFamily = GRD_DesignRequirements.TextMatrix(irow, 2)
                    If ConstraintFamily = "NPSH Margin" OrElse ConstraintFamily = "NPSP Margin" OrElse ConstraintFamily = "% NPSH Margin" Then
                        Me.CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                    Else
                        Me.CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax))
                        Me.CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                    End If
                End If
            Case constraintTypeEnum.constraintCVs
                If OnlySetDefaultText Then
                    ConstraintFamily = GRD_DesignRequirements.TextMatrix(irow, 2)
                    ' Control valves follow the pipe rule for the vapor-pressure margin, but have
                    ' no max-only parameters.
                    If ConstraintFamily = "Margin Above Vapor Pressure" Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin)
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax)
                    End If
                Else
                    Me.CMB_DesignReqEditor.Items.Clear()
                    ConstraintFamily = GRD_DesignRequirements.TextMatrix(irow, 2)
                    If ConstraintFamily = "Margin Above Vapor Pressure" Then
                        Me.CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                    Else
                        Me.CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax))
                        Me.CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                    End If
                End If
            Case constraintTypeEnum.constraintJcts
                If OnlySetDefaultText Then
                    ConstraintFamily = GRD_DesignRequirements.TextMatrix(irow, 2)
                    ' Junction names carry the " (type)" suffix that SetupEditor appends in column
                    ' 2, which is why the comparisons here include "(Multiple)" and "(Valve)". The
                    ' shutoff branch and the final Else give the same default, Max.
                    If ConstraintFamily = "Margin Above Vapor Pressure (Multiple)" Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin)
                    ElseIf ConstraintFamily = "Shutoff Delta Pressure (Valve)" OrElse ConstraintFamily = "Shutoff Delta Head (Valve)" Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax)
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 4) = GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax)
                    End If
                Else
                    Me.CMB_DesignReqEditor.Items.Clear()
                    ConstraintFamily = GRD_DesignRequirements.TextMatrix(irow, 2)
                    ' In the list, the two valve shutoff parameters are max-only, the multiple
                    ' vapor-pressure margin is min-only, and the rest offer both.
                    If ConstraintFamily = "Margin Above Vapor Pressure (Multiple)" Then
                        Me.CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                    ElseIf ConstraintFamily = "Shutoff Delta Pressure (Valve)" OrElse ConstraintFamily = "Shutoff Delta Head (Valve)" Then
                        Me.CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax))
                    Else
                        Me.CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMax))
                        Me.CMB_DesignReqEditor.Items.Add(GetConstraintMaxMinText(ConstraintMinMaxEnum.ConstraintMin))
                    End If
                End If
        End Select

        ' Restores the column saved at entry.
        GRD_DesignRequirements.Col = ActiveCol

    End Function

    ''' <summary>
    ''' Toggles single-row selection from the cell that MouseDown recorded just before this event.
    ''' Example with PreviouslySelectedRow = 3: clicking row 3 while it is selected clears it,
    ''' clicking it again reselects it, and clicking row 5 clears 3 and selects 5. Afterwards the
    ''' row buttons are enabled to match, and editing starts when the click was in column 2 or
    ''' beyond.
    ''' </summary>
    Private Sub GRD_DesignRequirements_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GRD_DesignRequirements.Click

        With GRD_DesignRequirements
            'turn off existing selection
            If PreviouslySelectedRow > .Rows - 1 Then PreviouslySelectedRow = 0
            If PreviouslySelectedRow > 0 Then
                If PreviouslySelectedRow = MouseRow Then
                    If .IsSelected(MouseRow) Then
                        .IsSelected(PreviouslySelectedRow) = False 'turn off existing selection
                    Else
                        .IsSelected(PreviouslySelectedRow) = True
                    End If
                Else
                    .IsSelected(PreviouslySelectedRow) = False 'turn off existing selection
                End If
                ' Row colours are refreshed after every change to a row's selection state.
                SetDRGridRowColors(PreviouslySelectedRow)
            End If
            'set new selection
            If PreviouslySelectedRow <> MouseRow Then
                .IsSelected(MouseRow) = True
                SetDRGridRowColors(MouseRow)
            End If
            PreviouslySelectedRow = MouseRow

            ' Delete, rename and duplicate act on selected rows, so they are enabled only while at
            ' least one data row is selected.
            If RowsAreSelected() Then
                Me.BTN_DeleteDR.Enabled = True
                Me.BTN_RenameDR.Enabled = True
                Me.BTN_DuplicateDR.Enabled = True
            Else
                Me.BTN_DeleteDR.Enabled = False
                Me.BTN_RenameDR.Enabled = False
                Me.BTN_DuplicateDR.Enabled = False
            End If

            ' Clicks in columns 0 and 1 only select the row; BeforeEdit separately refuses column
            ' 1.
            If MouseCol > 1 Then .StartEditing()
            .RowSel = MouseRow 'this stupid thing has to be done after we call StartEditing() again!
        End With
    End Sub

    ''' <summary>
    ''' Returns the first selected data row. If no row is selected the loop runs to completion and
    ''' the result is .Rows, one past the last row, so callers must treat a value of .Rows as no
    ''' selection.
    ''' </summary>
    Private Function FindSelectedRow() As Integer
        Dim irow As Integer

        With GRD_DesignRequirements
            For irow = 1 To .Rows - 1
                If .IsSelected(irow) Then Exit For
            Next
            FindSelectedRow = irow
        End With
    End Function

    ''' <summary>
    ''' Stops at the first selected data row; the header row is never checked.
    ''' </summary>
    Private Function RowsAreSelected() As Boolean
        Dim irow As Integer
        RowsAreSelected = False
        With GRD_DesignRequirements
            For irow = 1 To .Rows - 1
                If .IsSelected(irow) Then
                    RowsAreSelected = True
                    Exit For
                End If
            Next irow
        End With
    End Function

    Private Sub GRD_DesignRequirements_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_DesignRequirements.DoubleClick
        'Has to be enabled to respond to the event
    End Sub

    ''' <summary>
    ''' Column 5 is the only column validated: an empty cell shows the "Design Requirement
    ''' Undefined" marker and any text clears it. For row 0 the first line clears the text, but in
    ''' column 5 the length test still runs and decides it.
    ''' </summary>
    Private Sub GRD_DesignRequirements_GetCellErrorInfo(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.GetErrorInfoEventArgs) Handles GRD_DesignRequirements.GetCellErrorInfo
        If e.Row = 0 Then e.ErrorText = ""
        If e.Col = 5 Then
            If Len(GRD_DesignRequirements.TextMatrix(e.Row, e.Col)) > 0 Then
                e.ErrorText = ""
            Else
                e.ErrorText = "Design Requirement Undefined"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs before Click and before the editor opens, so MouseRow and MouseCol describe the clicked
    ''' cell when those handlers run.
    ''' </summary>
    Private Sub GRD_DesignRequirements_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_DesignRequirements.MouseDown
        ' Get current mouse position on mouse click.
        MouseCol = GridColForX(GRD_DesignRequirements, e.X)
        MouseRow = GridRowForY(GRD_DesignRequirements, e.Y)
        If MouseCol = 2 Then 'must set this here to get the initial value before it is changed
            PreviousParameterSelection = GRD_DesignRequirements.TextMatrix(MouseRow, 2)
        End If
    End Sub

    ''' <summary>
    ''' Prepares the shared combo editor just before it opens over cell (e.Row, e.Col). Only columns
    ''' that use CMB_DesignReqEditor are handled, and the wait cursor is shown while the list is
    ''' built and sized.
    ''' </summary>
    Private Sub GRD_DesignRequirements_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DesignRequirements.SetupEditor
        If LoadFlag Then Exit Sub

        Dim OldCursor As Cursor

        OldCursor = System.Windows.Forms.Cursor.Current 'setup the hour glass
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Stored before the helpers are called, because in default-text mode they write into
        ' FilledRow.
        FilledRow = e.Row
        FilledCol = e.Col

        'setup the combobox to list the correct class of constraints that can be selected
        If GRD_DesignRequirements.ColumnCollection(e.Col).Editor Is CMB_DesignReqEditor Then
            Me.CMB_DesignReqEditor.Items.Clear()
            Select Case FilledCol
                Case 2
                    Dim MyNewConstraint As String
                    Dim SelectedConstraintTypeName As String
                    Dim SelectedConstraintJunctionType As String


                    ' Offers every parameter family name in ConstraintFamilyNameList. For
                    ' junctions, a matching junction constraint type adds its valid junction type
                    ' in parentheses; for example, with a valid type of "Valve", "Shutoff Delta
                    ' Pressure" is listed as "Shutoff Delta Pressure (Valve)". A name with no
                    ' matching type is added unchanged.
                    For Each SelectedConstraintTypeName In ConstraintFamilyNameList.Keys  'make new constraint families for display in the combo box

                        'special check for Junction generic constraint families
                        If ActiveDesignReqObjType = constraintTypeEnum.constraintJcts Then
                            MyNewConstraint = SelectedConstraintTypeName
                            'add the indicator of the required type to the constraint type
                            For iConstraint As Integer = 1 To JctConstraints.NumConstraintTypes
                                If SelectedConstraintTypeName = JctConstraints.ConstraintTypeFamilyName(iConstraint) Then
                                    SelectedConstraintJunctionType = JctConstraints.ValidJunctionType(JctConstraints.ConstraintType(iConstraint))
                                    MyNewConstraint = MyNewConstraint & " (" & SelectedConstraintJunctionType & ")"
                                    ' Only the first matching constraint type supplies the suffix.
                                    Exit For
                                End If
                            Next
                            'Then add that constraint name to the combo list
                            CMB_DesignReqEditor.Items.Add(MyNewConstraint)
                        Else
                            CMB_DesignReqEditor.Items.Add(SelectedConstraintTypeName) 'add all constraint families allowed to be selected from the combobox to the combobox
                        End If


                    Next SelectedConstraintTypeName
                ' Columns 3, 4 and 6 build their lists with the helpers in list mode, reading the
                ' parameter from column 2 of the row being edited.
                Case 6
                    SetValueUnitList(FilledRow)
                Case 3
                    SetLocationComboList(FilledRow)
                Case 4
                    SetMaxMinComboList(FilledRow)
                ' Any other column that uses this editor leaves the combo cleared and returns at
                ' once.
                Case Else
                    Exit Sub
            End Select

            'if the item is already in the combo box, select it
            If CMB_DesignReqEditor.Items.Contains(GRD_DesignRequirements(e.Row, e.Col).ToString) Then
                CMB_DesignReqEditor.SelectedItem = GRD_DesignRequirements(e.Row, e.Col).ToString 'select the current value if it exists in the combobox
            Else
                CMB_DesignReqEditor.SelectedIndex = 0  'otherwise select the first item
            End If

            ' Set the maximum DropDownWidth of the Combobox
            If CMB_DesignReqEditor.Items.Count > 0 Then
                Dim ComboBoxWidth As Integer
                Dim MyGraphics As System.Drawing.Graphics
                Dim mystring As String

                ' The Graphics object is created only for measuring and is disposed once all items
                ' are measured.
                MyGraphics = Me.CMB_DesignReqEditor.CreateGraphics
                CMB_DesignReqEditor.DropDownWidth = 1
                For Each mystring In CMB_DesignReqEditor.Items
                    ComboBoxWidth = CInt(MyGraphics.MeasureString(mystring, CMB_DesignReqEditor.Font).Width + 10) 'make room for scroll bar
                    If CMB_DesignReqEditor.DropDownWidth < ComboBoxWidth Then
                        CMB_DesignReqEditor.DropDownWidth = ComboBoxWidth
                    End If
                Next
                MyGraphics.Dispose()
            End If
        End If
        ' Puts back the cursor saved at entry.
        System.Windows.Forms.Cursor.Current = OldCursor
    End Sub


End Class
