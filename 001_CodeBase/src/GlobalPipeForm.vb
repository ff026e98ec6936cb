' Lets the user change many pipes at once by editing one template pipe and copying chosen
' parameters onto every pipe checked in a list. The user checks pipes in LST_Pipes, then opens the
' pipe specification window on a fresh CPipe held in PipeObj(0), which fills
' GRD_SpecificPipeChanges with outlined parameter rows. The user ticks rows in column 1, and Apply
' copies the ticked data from PipeObj(0) onto each checked pipe and collects any error strings.
' The first Apply backs up all pipes through ObjectBackup; Cancel restores that backup, OK
' releases it, and both clear slot 0 when MaxPipeIndex is at least 1. Option Compare Text makes
' every string comparison here case-insensitive, including the Select Case on combo text.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Collections.Generic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

''' <summary>
''' Throughout the form PipeObj(0) holds the template pipe the user edits, while real pipes are
''' reached through the Value of each LST_Pipes item.
''' </summary>
Friend Class GlobalPipeForm
    Inherits System.Windows.Forms.Form

    'Local form vars which are only used in this module.
    Dim ChangesMade As Boolean 'True if changes have been made to pipes.
    ''' <summary>
    ''' Set True while the grid select buttons and the All-pipes option run their updates, and set
    ''' back to False afterwards.
    ''' </summary>
    Dim LoadFlag As Boolean
    ''' <summary>
    ''' Grid focus column and row. The AfterEdit handler and the column-1 branch of BeforeEdit reset
    ''' both to 0, and no other code in this form assigns them.
    ''' </summary>
    Dim ColOnFocusGEHT As Integer
    Dim RowOnFocusGEHT As Integer


    ''' <summary>
    ''' Opens help topic 521, the same topic the error list in Change_Pipe_Data falls back to; F1 on
    ''' the form also routes here.
    ''' </summary>
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(521)
    End Sub
    Private Sub GRD_SpecificPipeChanges_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificPipeChanges.AfterEdit
        'Handler to deal with grid checkboxes getting out of sync because of collapsed categories.
        ColOnFocusGEHT = 0
        RowOnFocusGEHT = 0
        With Me.GRD_SpecificPipeChanges
            Dim i, NextIndex As Integer
            NextIndex = 0
            i = eventArgs.Row
            If i < 0 Then Exit Sub 'if only one row, then GE_GetNextRowHT returns -1.
            ' Only a newly checked box spreads to other rows. GetGlobalEditGridDependents is
            ' called for row i, first with 0 and then with each row it returned, and every row it
            ' names is checked in the same column until it returns 0. Unchecking a row leaves its
            ' dependents as they are.
            If .Cell(CellPropertySettings.flexcpChecked, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col) = CellCheckedSettings.flexChecked Then
                Do
                    NextIndex = PipeObj(0).GetGlobalEditGridDependents(Me.GRD_SpecificPipeChanges, i, NextIndex)
                    If NextIndex > 0 Then
                        .Cell(CellPropertySettings.flexcpChecked, NextIndex, eventArgs.Col, NextIndex, eventArgs.Col) = CellCheckedSettings.flexChecked
                    End If
                Loop Until NextIndex = 0
            End If
        End With
    End Sub
    ''' <summary>
    ''' Decides whether a cell may be edited and which drop-down it offers, keyed on the combo kind
    ''' stored in the cell's flexcpData.
    ''' </summary>
    Private Sub GRD_SpecificPipeChanges_BeforeEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificPipeChanges.BeforeEdit
        Dim pType As Integer

        eventArgs.Cancel = False

        With Me.GRD_SpecificPipeChanges
            ' Cleared first so a list built for a previous cell is not offered in this one; a cell
            ' that gets no new list below edits with no drop-down.
            .ComboList = ""
            ' Column 1 holds the checkboxes, so it stays editable and only resets the focus
            ' fields.
            If eventArgs.Col = 1 Then
                ColOnFocusGEHT = 0
                RowOnFocusGEHT = 0
            Else
                ' In this branch the column is never 1, so every column other than 2 is cancelled.
                ' From here on Cancel is only ever set to True, so a later test cannot undo an
                ' earlier cancel.
                If eventArgs.Col <> 1 And eventArgs.Col <> 2 Then
                    eventArgs.Cancel = True
                End If
                If .RowData(eventArgs.Row) = 0 Then 'if header row then don't allow edit.
                    eventArgs.Cancel = True
                End If
                ' A cell marked gePipeNoCombo has nothing to choose and is cancelled; every other
                ' kind gets a list from FillGEPipeGridComboLists.
                If .Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col) <> geEditGridComboBoxesEnum.gePipeNoCombo Then

                    ' pType is 1 when the template pipe holds no data of this cell's kind, and 0
                    ' otherwise. That covers no show-on-workspace items, no design alerts, no
                    ' constraints or empty notes, and for cost databases either all selected or
                    ' none used. For example, a template with NumConstraints = 0 gives pType 1 on
                    ' a constraints cell.
                    pType = 0

                    Select Case .Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                        Case geEditGridComboBoxesEnum.gePipeShowOnWorkspaceCombo
                            If PipeObj(0).ShowNameNum = 0 Then
                                pType = 1
                            End If
                        Case geEditGridComboBoxesEnum.gePipeDesignLimitsCombo
                            If PipeObj(0).NumDesignAlerts = 0 Then
                                pType = 1
                            End If
                        Case geEditGridComboBoxesEnum.gePipeConstraintsCombo
                            If PipeObj(0).NumConstraints = 0 Then
                                pType = 1
                            End If
                        Case geEditGridComboBoxesEnum.gePipeNotesCombo
                            If EmptyString(PipeObj(0).Notes) Then
                                pType = 1
                            End If
                        Case geEditGridComboBoxesEnum.gePipeCostDBCombo
                            If PipeObj(0).IsAllCostDBsSelected Or PipeObj(0).NumCostDBsUsed = 0 Then
                                pType = 1
                            End If
                    End Select
                    .ComboList = FillGEPipeGridComboLists(CInt(.Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)), pType)
                Else
                    eventArgs.Cancel = True
                End If
            End If
        End With

    End Sub
    ''' <summary>
    ''' Runs while the user changes a combo selection and writes a preview of what will be applied
    ''' into column 4 of the same row, read from the template pipe PipeObj(0). The outer Select
    ''' matches the edit text against numbered entries from GetGEPipeGridComboListText. The inner
    ''' Select picks the heat transfer layer from the cell's combo kind.
    ''' </summary>
    Private Sub GRD_SpecificPipeChanges_ChangeEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_SpecificPipeChanges.ChangeEdit
        With Me.GRD_SpecificPipeChanges
            ' A text that matches none of the listed entries leaves column 4 unchanged.
            Select Case .EditText
                Case GetGEPipeGridComboListText(1)
                    Select Case .Cell(CellPropertySettings.flexcpData, .Row, .Col, .Row, .Col)
                        Case geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo : .TextMatrix(.Row, 4) = "Replace Existing Fluid Internal Data"
                        Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo : .TextMatrix(.Row, 4) = "Replace Existing Pipe Wall Data"
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo : .TextMatrix(.Row, 4) = "Replace Existing Insulation #1 Data"
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo : .TextMatrix(.Row, 4) = "Replace Existing Insulation #2 Data"
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo : .TextMatrix(.Row, 4) = "Replace Existing Insulation #3 Data"
                        Case geEditGridComboBoxesEnum.gePipeHTExternalCombo : .TextMatrix(.Row, 4) = "Replace Existing External Data"
                    End Select
                ' Entry 2 offers an add-where-missing preview only for the three insulation
                ' layers; for any other layer column 4 keeps its old text.
                Case GetGEPipeGridComboListText(2)
                    Select Case .Cell(CellPropertySettings.flexcpData, .Row, .Col, .Row, .Col)
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo : .TextMatrix(.Row, 4) = "Add Insul. #1 Where Does Not Exist"
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo : .TextMatrix(.Row, 4) = "Add Insul. #2 Where Does Not Exist"
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo : .TextMatrix(.Row, 4) = "Add Insul. #3 Where Does Not Exist"
                    End Select
                ' HTResistance indices follow one order in every branch: 1 fluid internal, 2 pipe
                ' wall, 3 to 5 insulation #1 to #3, 6 external. Applied is compared with -1, the
                ' value VB gives True, so any other value shows the do-not-apply text.
                Case GetGEPipeGridComboListText(5)
                    Select Case .Cell(CellPropertySettings.flexcpData, .Row, .Col, .Row, .Col)
                        Case geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                            If PipeObj(0).HTResistance(1).Applied = -1 Then
                                .TextMatrix(.Row, 4) = "Apply Fluid Internal Data"
                            Else
                                .TextMatrix(.Row, 4) = "Do Not Apply Fluid Internal Data"
                            End If
                        Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                            If PipeObj(0).HTResistance(2).Applied = -1 Then
                                .TextMatrix(.Row, 4) = "Apply Pipe Wall Data"
                            Else
                                .TextMatrix(.Row, 4) = "Do Not Apply Pipe Wall Data"
                            End If
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                            If PipeObj(0).HTResistance(3).Applied = -1 Then
                                .TextMatrix(.Row, 4) = "Apply Insulation #1 Data"
                            Else
                                .TextMatrix(.Row, 4) = "Do Not Apply Insulation #1 Data"
                            End If
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                            If PipeObj(0).HTResistance(4).Applied = -1 Then
                                .TextMatrix(.Row, 4) = "Apply Insulation #2 Data"
                            Else
                                .TextMatrix(.Row, 4) = "Do Not Apply Insulation #2 Data"
                            End If
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                            If PipeObj(0).HTResistance(5).Applied = -1 Then
                                .TextMatrix(.Row, 4) = "Apply Insulation #3 Data"
                            Else
                                .TextMatrix(.Row, 4) = "Do Not Apply Insulation #3 Data"
                            End If
                        Case geEditGridComboBoxesEnum.gePipeHTExternalCombo
                            If PipeObj(0).HTResistance(6).Applied = -1 Then
                                .TextMatrix(.Row, 4) = "Apply External Data"
                            Else
                                .TextMatrix(.Row, 4) = "Do Not Apply External Data"
                            End If
                    End Select
                ' Entry 9 applies only to the two convective layers. Fluid internal with source
                ' type 1 shows a correlation name, chosen by whether ConvectionCoeff is 0; with
                ' any other source type it shows the coefficient, so a coefficient of 5 reads "5 "
                ' followed by U_Units. External always shows its coefficient.
                Case GetGEPipeGridComboListText(9)
                    Select Case .Cell(CellPropertySettings.flexcpData, .Row, .Col, .Row, .Col)
                        Case geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                            If PipeObj(0).HTResistance(1).ConductivitySourceType = 1 Then
                                If PipeObj(0).HTResistance(1).ConvectionCoeff = 0 Then
                                    .TextMatrix(.Row, 4) = "Dittus-Boelter"
                                Else
                                    .TextMatrix(.Row, 4) = "Gnielinski"
                                End If
                            Else
                                .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(1).ConvectionCoeff) & " " & PipeObj(0).U_Units
                            End If
                        Case geEditGridComboBoxesEnum.gePipeHTExternalCombo : .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(6).ConvectionCoeff) & " " & PipeObj(0).U_Units
                    End Select
                ' Entry 10 covers the conducting layers: source type 0 shows the stored
                ' conductivity with ConductivityUnits, and any other source type shows
                ' ConductivitySourceName instead.
                Case GetGEPipeGridComboListText(10)
                    Select Case .Cell(CellPropertySettings.flexcpData, .Row, .Col, .Row, .Col)
                        Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                            If PipeObj(0).HTResistance(2).ConductivitySourceType = 0 Then
                                .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(2).Conductivity) & " " & PipeObj(0).ConductivityUnits
                            Else
                                .TextMatrix(.Row, 4) = PipeObj(0).HTResistance(2).ConductivitySourceName
                            End If
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                            If PipeObj(0).HTResistance(3).ConductivitySourceType = 0 Then
                                .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(3).Conductivity) & " " & PipeObj(0).ConductivityUnits
                            Else
                                .TextMatrix(.Row, 4) = PipeObj(0).HTResistance(3).ConductivitySourceName
                            End If
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                            If PipeObj(0).HTResistance(4).ConductivitySourceType = 0 Then
                                .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(4).Conductivity) & " " & PipeObj(0).ConductivityUnits
                            Else
                                .TextMatrix(.Row, 4) = PipeObj(0).HTResistance(4).ConductivitySourceName
                            End If
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                            If PipeObj(0).HTResistance(5).ConductivitySourceType = 0 Then
                                .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(5).Conductivity) & " " & PipeObj(0).ConductivityUnits
                            Else
                                .TextMatrix(.Row, 4) = PipeObj(0).HTResistance(5).ConductivitySourceName
                            End If
                    End Select
                ' Entry 11 shows layer thickness with each layer's own ThicknessUnits, so
                ' different layers can show different units.
                Case GetGEPipeGridComboListText(11)
                    Select Case .Cell(CellPropertySettings.flexcpData, .Row, .Col, .Row, .Col)
                        Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                            .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(2).Thickness) & " " & PipeObj(0).HTResistance(2).ThicknessUnits
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                            .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(3).Thickness) & " " & PipeObj(0).HTResistance(3).ThicknessUnits
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                            .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(4).Thickness) & " " & PipeObj(0).HTResistance(4).ThicknessUnits
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                            .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(5).Thickness) & " " & PipeObj(0).HTResistance(5).ThicknessUnits
                    End Select
                ' Entry 12 shows the bare HTAreaRatio, with no units, for all six layers.
                Case GetGEPipeGridComboListText(12)
                    Select Case .Cell(CellPropertySettings.flexcpData, .Row, .Col, .Row, .Col)
                        Case geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                            .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(1).HTAreaRatio)
                        Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                            .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(2).HTAreaRatio)
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                            .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(3).HTAreaRatio)
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                            .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(4).HTAreaRatio)
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                            .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(5).HTAreaRatio)
                        Case geEditGridComboBoxesEnum.gePipeHTExternalCombo
                            .TextMatrix(.Row, 4) = CStr(PipeObj(0).HTResistance(6).HTAreaRatio)
                    End Select
                ' Entry 13 moves the combo back to index 0 and then writes the same
                ' replace-existing text that entry 1 gives.
                Case GetGEPipeGridComboListText(13)
                    .ComboIndex = 0
                    Select Case .Cell(CellPropertySettings.flexcpData, .Row, .Col, .Row, .Col)
                        Case geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                            .TextMatrix(.Row, 4) = "Replace Existing Fluid Internal Data"
                        Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                            .TextMatrix(.Row, 4) = "Replace Existing Pipe Wall Data"
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                            .TextMatrix(.Row, 4) = "Replace Existing Insulation #1 Data"
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                            .TextMatrix(.Row, 4) = "Replace Existing Insulation #2 Data"
                        Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                            .TextMatrix(.Row, 4) = "Replace Existing Insulation #3 Data"
                        Case geEditGridComboBoxesEnum.gePipeHTExternalCombo
                            .TextMatrix(.Row, 4) = "Replace Existing External Data"
                    End Select
            End Select
        End With
    End Sub
    Private Sub GRD_SpecificPipeChanges_ComboCloseUp(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificPipeChanges.ComboCloseUp

        Dim editText As String 'note trying to work with C1FlexGrid.

        With Me.GRD_SpecificPipeChanges
            ' When the closed-up selection already equals the cell's text, there is nothing to
            ' store and the handler returns before any resizing.
            If .EditText = .TextMatrix(eventArgs.Row, eventArgs.Col) Then
                Exit Sub 'this is causing a error when selecting from list -> double click on last column cell.
            End If
            editText = .EditText 'does not equal what's in the cell so set it.
            ' The selection is written into the cell first, so the flexcpText reads below return
            ' the new choice and not the old one.
            .TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText

            'Update module level strings to save state of grid combo box selection.
            'Note: need to replace VB constant string in editText with user selection....returns <Constant Text>
            Select Case .Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                ' Each combo kind keeps its last choice in its own variable defined outside this
                ' class; kinds not listed here store nothing.
                Case geEditGridComboBoxesEnum.gePipeInitialFlowCombo : gePipeInitialFlowComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
                Case geEditGridComboBoxesEnum.gePipeShowOnWorkspaceCombo : gePipeShowOnWorkspaceComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
                Case geEditGridComboBoxesEnum.gePipeNotesCombo : gePipeNotesComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
                Case geEditGridComboBoxesEnum.gePipeDesignLimitsCombo : gePipeDesignLimitsComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
                Case geEditGridComboBoxesEnum.gePipeConstraintsCombo : gePipeConstraintsComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
                Case geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo : gePipeHTFluidInternalComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
                Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo : gePipeHTPipeWallComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
                Case geEditGridComboBoxesEnum.gePipeHTExternalCombo : gePipeHTExternalComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
                Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo : gePipeHTInsulation1ComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
                Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo : gePipeHTInsulation2ComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
                Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo : gePipeHTInsulation3ComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
                Case geEditGridComboBoxesEnum.gePipeCostDBCombo : gePipeCostDBComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
            End Select

            ' Column 1 is sized by itself, then columns 3 through the last, so the new preview
            ' text in column 4 fits; column 2 keeps its width.
            .AutoSize(1, 1, False, 50)
            .AutoSize(3, .Cols - 1)
            Me.GRD_SpecificPipeChanges.Refresh()
        End With
    End Sub
    ''' <summary>
    ''' Double-click toggles the outline node at the current row between collapsed and expanded.
    ''' </summary>
    Private Sub GRD_SpecificPipeChanges_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_SpecificPipeChanges.DoubleClick
        With Me.GRD_SpecificPipeChanges
            Dim i As Integer
            i = .Row
            If .IsCollapsed(i) Then
                .IsCollapsed(i) = False
            Else
                .IsCollapsed(i) = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' F1 opens help by calling the Help button's handler directly. A Ctrl+K press is matched first
    ''' and does nothing in this form.
    ''' </summary>
    Private Sub GlobalPipeForm_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
            'CF Key handler processes ctrl key combos.
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            'Show help.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0 ' KLUDGE to prevent beeping...not sure why this works...Click event of help calls F1 again!
        End If
    End Sub
    Private Sub GlobalPipeForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim MessageString As String

        ' In EXE_Mode any runtime error in this handler is skipped and execution resumes at the
        ' next statement.
        If EXE_Mode Then On Error Resume Next

        Call SetFonts(Me)
        Call AddOrRemoveControlBox(Me, False) 'remove control box until release ready.
        Me.ForeColor = System.Drawing.SystemColors.WindowText

        ' ChangesMade stays False until the first Apply. That is what makes Apply take only one
        ' backup, and it is what Cancel checks before asking and restoring.
        ChangesMade = False

        ' Fills LST_Pipes before the option below is set, so the option handler's reload has a
        ' list whose selection it can save and restore.
        Call LoadPipesIntoList(Me.LST_Pipes, True, False, False)

        'Initially hide parameter stuff....force user to pick pipes...note display of parameters is based on pipe type.
        MessageString = "1. Select the pipes you want to change in the 'Pipe List' at the left."
        MessageString = MessageString & vbNewLine & "2. Click the 'Select Pipe Data' button to specify parameters you want to change."
        MessageString = MessageString & vbNewLine & "3. Select the parameters you want to change in the 'Parameters to Change' list at the right."
        MessageString = MessageString & vbNewLine & "4. Click the 'Apply Selections' button to actually change the pipe data."

        Me.LBL_Notes.Text = MessageString
        Me.LBL_Notes.Visible = False

        ' The parameter controls stay hidden until the specification window returns OK in
        ' BTN_OpenSpecWindow_Click1 and the grid has been filled.
        Me.OPT_ShowGEParams_All.Visible = False
        Me.OPT_ShowGEParams_Selected.Visible = False
        Me.OPT_ShowGEParams_CollapseAll.Visible = False
        Me.BTN_SelectData_All.Visible = False
        Me.BTN_SelectData_None.Visible = False
        Me.BTN_SelectData_Invert.Visible = False

        Me.LBL_Parameters.Visible = False
        Me.GRD_SpecificPipeChanges.Visible = False

        Cursor.Current = System.Windows.Forms.Cursors.Default  'Toggle back to the default mouse pointer

        ' Checking the All option raises its CheckedChanged handler when it was not already
        ' checked, which reloads the list through LoadPipesIntoListAndSelect. Checking the
        ' parameter option likewise expands the grid rows.
        Me.OPT_DisplayPipes_All.Checked = True
        Me.OPT_ShowGEParams_All.Checked = True

    End Sub
    ''' <summary>
    ''' Rebuilds LST_Pipes while keeping the user's selection: the selected items are saved into
    ''' SelectedItems, the list is reloaded, and the saved items are selected again in the new list.
    ''' </summary>
    Private Sub LoadPipesIntoListAndSelect()
        If EXE_Mode Then On Error Resume Next

        'Make sure at least one pipe has been placed on the workspace.
        If MaxPipeIndex = 0 Then Exit Sub

        'Save currently selected list items indexes
        Dim ListCount As Integer
        ' The item count from before the reload is passed with the saved array to
        ' SelectItemsInListFromArray, since the reloaded list can hold a different number of
        ' pipes.
        ListCount = Me.LST_Pipes.AFTList.Count
        Dim SelectedItems(1) As Integer
        Call SaveItemsInListToArray(Me.LST_Pipes, SelectedItems, True)

        'Repopulate the list.  This is necessary so that pipes placed on the workspace with undo/redo are accurately reflected.
        Call LoadPipesIntoList(Me.LST_Pipes, False, False, False)

        'Restore selected indexes.
        Call SelectItemsInListFromArray(Me.LST_Pipes, SelectedItems, ListCount, False)
        'Clear selected items if none of these items were selected.
        Me.LST_Pipes.SelectedItems.Clear()

        ' The count label is recomputed with MaxPipeIndex as the total, as every list-changing
        ' handler in this form does.
        Me.LBL_PipeCount.Text = BuildSelectedItemCountDescription(Me.LST_Pipes, MaxPipeIndex, "Selected:")
    End Sub
    ''' <summary>
    ''' Any change in the list's selection refreshes the "Selected:" count label.
    ''' </summary>
    Private Sub LST_Pipes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Pipes.SelectedIndexChanged
        Me.LBL_PipeCount.Text = BuildSelectedItemCountDescription(Me.LST_Pipes, MaxPipeIndex, "Selected:")
    End Sub

#Region "Button Specific Code"
    Private Sub BTN_ApplyChanges_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ApplyChanges.Click
        If EXE_Mode Then On Error Resume Next

        Dim ChangeFlag As Boolean
        Dim MessageString As String
        Dim eflag As Boolean

        ChangeFlag = False
        MessageString = ""

        ' Only checked items count as chosen pipes, here and in Change_Pipe_Data.
        If Me.LST_Pipes.CheckedItems.Count = 0 Then
            MessageString = "No pipes are selected. First select at least one pipe before making changes."
        ElseIf Not ChangeFlag Then
            'If its Global Pipe Edit then we only need one pipe to be true.
            With Me.GRD_SpecificPipeChanges
                Dim t1 As Integer
                t1 = 0
                ' Scans column 1 from row 0 and stops at the first checked row, so one ticked
                ' parameter anywhere in the grid is enough to go on.
                Do Until ChangeFlag Or t1 > .Rows - 1
                    If .Cell(CellPropertySettings.flexcpChecked, t1, 1, t1, 1) = CellCheckedSettings.flexChecked Then
                        ChangeFlag = True
                    End If
                    t1 = t1 + 1
                Loop
                If Not ChangeFlag Then
                    MessageString = "No parameters are selected. First select at least one parameter before making changes."
                End If
            End With
        End If

        'If no parameters have been selected, then give an error message to the user.
        If Len(MessageString) > 0 Then
            MessageString = MessageString & " No changes were made."
            MsgBox(MessageString, vbExclamation, AFTAppName)
            Exit Sub
        End If

        eflag = False
        ' UserCancelCheck can stop the apply after validation but before any backup or change is
        ' made.
        If UserCancelCheck(eflag) Then Exit Sub

        ' Only the first Apply in a session of this form backs up the pipes, so Cancel restores
        ' their state from before any Apply, not just from before the last one.
        If Not ChangesMade Then
            ChangesMade = True
            ObjectBackup.SaveObjects(backupEnum.backupPipes)
        End If

        ' The wait cursor covers the copy itself; Change_Pipe_Data puts the default cursor back
        ' before showing any error list.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call Change_Pipe_Data() 'make changes to pipe data.

        Cursor.Current = System.Windows.Forms.Cursors.Default 'Toggle back to the default mouse pointer

        MessageString = "Changes completed."
        MsgBox(MessageString, MsgBoxStyle.Information, AFTAppName)

        ' OK is enabled here once an apply has completed.
        Me.BTN_OK.Enabled = True

    End Sub
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Dim Response As Integer
        Dim Msg As String

        If EXE_Mode Then On Error Resume Next

        ' With no apply made there is nothing to restore, and no question is asked.
        If ChangesMade Then
            Msg = "Are you sure you want to cancel all global changes to pipes?"
            Response = MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
            If Response = MsgBoxResult.No Then
                ' Setting DialogResult to None keeps the form open when the user answers No.
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            ' Restores the pipe backup taken at the first Apply, undoing every apply made in this
            ' session.
            ObjectBackup.RestoreObjects(backupEnum.backupPipes)
        End If

        'if any workspace connections were made, then clear temp global edit pipe.
        If MaxPipeIndex >= 1 Then
            ' Slot 0 holds the template pipe; it is set to Nothing only when MaxPipeIndex is at
            ' least 1.
            PipeObj(0) = Nothing
        End If

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        If EXE_Mode Then On Error Resume Next

        Dim tRowChange As Boolean
        Dim SolvedFlag As Boolean = False
        Dim DownstreamMovePipes As Boolean = True
        Dim DownstreamMoveJcts As Boolean = True
        Dim StatusModeCheck As Boolean = False

        ' ClearOutputWindows is given the flag variables; if tRowChange is True after the call,
        ' the form stays open and nothing is committed.
        Call ClearOutputWindows(SolvedFlag, DownstreamMovePipes, DownstreamMoveJcts, tRowChange, StatusModeCheck)
        If tRowChange Then
            Exit Sub
        End If
        ' Marks the model as unsaved, then reconnects all objects when the object status toolbar
        ' button is pressed.
        ModelSavedFlag = False
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
            StatusModeCheck = True
            AutoConnectAll(StatusModeCheck)
        End If

        'Update active model status of loaded object.
        Call SetModelStatus(False, False, True)
        'Update Workspace Labels
        Call UpdateWorkspaceLabels(0)

        'if any workspace connections were made, then commit temp global edit pipe changes.
        ObjectBackup.ReleaseObjects(backupEnum.backupPipes)
        If MaxPipeIndex >= 1 Then
            PipeObj(0) = Nothing
        End If

        Me.Close()
    End Sub

    Private Sub BTN_OpenSpecWindow_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OpenSpecWindow.Click
        Dim SpecForm As PipeForm
        Dim resultFlag As Boolean

        ' Setting slot 0 to Nothing and then to a new CPipe means each opening starts from an
        ' empty template, with nothing kept from an earlier one.
        PipeObj(0) = Nothing
        PipeObj(0) = New CPipe
        My.Forms.PipeForm.CurrentPipeIndex = 0

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        SpecForm = New PipeForm
        ' The window opens in global-edit usage. Any result other than OK exits here, leaving the
        ' new template in slot 0 and the parameter controls unchanged.
        SpecForm.FormUsage = specwinUsageEnum.specwinUsageGlobalEdit
        If SpecForm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        Me.BTN_SelectData_All.Enabled = True
        Me.BTN_SelectData_None.Enabled = True
        Me.BTN_SelectData_Invert.Enabled = True
        Me.LBL_Parameters.Enabled = True
        Me.BTN_ApplyChanges.Enabled = True
        Me.OPT_ShowGEParams_All.Enabled = True
        Me.OPT_ShowGEParams_Selected.Enabled = True
        Me.OPT_ShowGEParams_CollapseAll.Enabled = True
        Me.OPT_ShowGEParams_All.Checked = True
        Me.BTN_SelectData_All.Visible = True
        Me.BTN_SelectData_None.Visible = True
        Me.BTN_SelectData_Invert.Visible = True
        Me.LBL_Parameters.Visible = True

        ' FillEditGrid fills the grid from the template pipe. The handlers above read the combo
        ' kind in each cell's flexcpData and treat a RowData of 0 as a header row.
        resultFlag = PipeObj(0).FillEditGrid(Me.GRD_SpecificPipeChanges)

        With Me.GRD_SpecificPipeChanges
            ' Column 0 carries the outline tree with symbols, which the IsCollapsed calls in the
            ' double-click and option handlers act on. Columns 1, 2 and the rest are then sized
            ' with different padding.
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            .MergeCells = MergeSettings.flexMergeOutline
            .GridLines = GridStyleSettings.flexGridFlatHorz
            .OutlineCol = 0
            .OutlineBar = OutlineBarSettings.flexOutlineBarSymbols
            .ColWidth(0) = 20
            .AutoSizeCols(1, 1, 10)
            .AutoSizeCols(2, 2, 20)
            .AutoSizeCols(3, .Cols - 1, 5)
        End With

        Me.OPT_ShowGEParams_All.Visible = True
        Me.OPT_ShowGEParams_Selected.Visible = True
        Me.OPT_ShowGEParams_CollapseAll.Visible = True
        Me.GRD_SpecificPipeChanges.Visible = True
        Me.GRD_SpecificPipeChanges.ColAlignment(3) = AlignmentSettings.flexAlignLeftCenter
        Me.GRD_SpecificPipeChanges.ColAlignment(4) = AlignmentSettings.flexAlignLeftCenter
        Me.GRD_SpecificPipeChanges.Select(0, 0)
    End Sub

    Private Sub BTN_Select_All_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select_All.Click
        ' The All button passes -1 to ListSelect, None passes 0, Invert 1 and Workspace 2, and
        ' each then refreshes the count label.
        Call ListSelect(-1, Me.LST_Pipes, True)
        Me.LBL_PipeCount.Text = BuildSelectedItemCountDescription(Me.LST_Pipes, MaxPipeIndex, "Selected:")
    End Sub

    Private Sub BTN_Select_Invert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select_Invert.Click
        Call ListSelect(1, Me.LST_Pipes, True)
        Me.LBL_PipeCount.Text = BuildSelectedItemCountDescription(Me.LST_Pipes, MaxPipeIndex, "Selected:")
    End Sub

    Private Sub BTN_Select_None_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select_None.Click
        Call ListSelect(0, Me.LST_Pipes, True)
        Me.LBL_PipeCount.Text = BuildSelectedItemCountDescription(Me.LST_Pipes, MaxPipeIndex, "Selected:")
    End Sub

    Private Sub BTN_Select_Special_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select_Special.Click
        Dim SpecialForm As SelectSpecialForm
        Dim ListIndex As Integer
        Dim Index As Integer
        Dim t As Integer

        Cursor.Current = Cursors.WaitCursor
        SpecialForm = New SelectSpecialForm
        With SpecialForm
            .AllowOnlyObjType = 2
            ' Pre-checks the Select Special list from this form. Each of its items carries a pipe
            ' number in Value, which AFTListGetIndex maps to that pipe's position in LST_Pipes,
            ' because the two lists need not share positions.
            For Index = 0 To .LST_ShowPipes.AFTList.Count - 1
                ListIndex = .LST_ShowPipes.AFTList.Item(Index).Value
                t = Me.LST_Pipes.AFTListGetIndex(ListIndex)
                If Me.LST_Pipes.GetItemChecked(t) = True Then
                    .LST_ShowPipes.SetItemChecked(Index, True)
                End If
            Next
        End With

        Cursor.Current = Cursors.Default
        SpecialForm.ShowDialog(Me)

        ' A cancelled dialog changes nothing here and is disposed before returning.
        If FormWasCancelled(SpecialForm) Then
            SpecialForm.Dispose()
            Exit Sub
        End If

        ' The list is hidden while its checks are rewritten, and shown again after the loop with
        ' the selection highlight cleared.
        Me.LST_Pipes.Visible = False

        With SpecialForm
            ' Copies both checked and unchecked states back through the same Value-to-position
            ' mapping, so pipes cleared in the dialog are unchecked here too.
            For Index = 0 To .LST_ShowPipes.AFTList.Count - 1
                ListIndex = .LST_ShowPipes.AFTList.Item(Index).Value
                t = Me.LST_Pipes.AFTListGetIndex(ListIndex)
                If .LST_ShowPipes.GetItemChecked(Index) = True Then
                    Me.LST_Pipes.SetItemChecked(t, True)
                Else
                    Me.LST_Pipes.SetItemChecked(t, False)
                End If
            Next
            Me.LST_Pipes.SelectedItems.Clear()
            Me.LST_Pipes.Visible = True
        End With
        SpecialForm.Dispose()

        Me.LBL_PipeCount.Text = BuildSelectedItemCountDescription(Me.LST_Pipes, MaxPipeIndex, "Selected:")

    End Sub

    Private Sub BTN_SelectData_All_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectData_All.Click
        ' LoadFlag is raised around the grid select call. GridSelect gets -1 from the All button,
        ' 0 from None and 1 from Invert, and the grid is made visible afterwards.
        LoadFlag = True
        Call GridSelect(-1, Me.GRD_SpecificPipeChanges, True)
        Me.GRD_SpecificPipeChanges.Visible = True
        LoadFlag = False

    End Sub

    Private Sub BTN_SelectData_Invert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectData_Invert.Click
        LoadFlag = True
        Call GridSelect(1, Me.GRD_SpecificPipeChanges, True)
        Me.GRD_SpecificPipeChanges.Visible = True
        LoadFlag = False
    End Sub

    Private Sub BTN_SelectData_None_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectData_None.Click
        LoadFlag = True
        Call GridSelect(0, Me.GRD_SpecificPipeChanges, True)
        Me.GRD_SpecificPipeChanges.Visible = True
        LoadFlag = False
    End Sub
#End Region

#Region "Option Specific Code"

    Private Sub OPT_DisplayPipes_All_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DisplayPipes_All.CheckedChanged

        If EXE_Mode Then On Error Resume Next
        LoadFlag = True
        ' CheckedChanged fires on both check and uncheck; only the check reloads the full pipe
        ' list, keeps the saved selection and leaves no item highlighted.
        If Me.OPT_DisplayPipes_All.Checked = False Then Exit Sub
        Call LoadPipesIntoListAndSelect()
        Me.LST_Pipes.SelectedIndex = -1
        Me.LBL_PipeCount.Text = BuildSelectedItemCountDescription(Me.LST_Pipes, MaxPipeIndex, "Selected:")
        LoadFlag = False

    End Sub

    Private Sub OPT_DisplayPipes_Selected_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DisplayPipes_Selected.CheckedChanged

        If EXE_Mode Then On Error Resume Next

        If Me.OPT_DisplayPipes_Selected.Checked = False Then
            Exit Sub
        End If
        ' Checking this option narrows LST_Pipes by removing its unselected items; checking the
        ' All option reloads every pipe.
        Call RemoveListBoxUnselectedItems(Me.LST_Pipes)
        Me.LST_Pipes.SelectedIndex = -1
        Me.LBL_PipeCount.Text = BuildSelectedItemCountDescription(Me.LST_Pipes, MaxPipeIndex, "Selected:")
    End Sub

    Private Sub OPT_ShowGEParams_All_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ShowGEParams_All.CheckedChanged
        Dim i As Integer
        With Me.GRD_SpecificPipeChanges
            ' Expands each outline row from row 1 down; row 0 is left alone.
            For i = 1 To .Rows - 1
                .IsCollapsed(i) = False
            Next
        End With
    End Sub

    Private Sub OPT_ShowGEParams_CollapseAll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ShowGEParams_CollapseAll.CheckedChanged
        Dim i As Integer

        With Me.GRD_SpecificPipeChanges
            ' Collapses each outline row from row 1 down; row 0 is left alone.
            For i = 1 To .Rows - 1
                .IsCollapsed(i) = True
            Next
        End With
    End Sub

    Private Sub OPT_ShowGEParams_Selected_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ShowGEParams_Selected.CheckedChanged
        Dim CheckFlag As Boolean
        Dim EndingRow, SelectedStartingRow, i, j As Integer
        Dim LastItemReached As Boolean

        'Loop through each row until we find out of sync case.  This case is determined when
        '  a row is checked (selected), but it's not visible.  When we find this case, we can set the 
        '  previous IsCollapsed to true.

        With Me.GRD_SpecificPipeChanges
            LastItemReached = False
            SelectedStartingRow = 1
            ' Walks the rows in groups, each starting at SelectedStartingRow and ending just
            ' before a header row (RowData 0) or at the last row. A group with any checked row
            ' shows its checked rows and hides its unchecked ones. For example, with headers at
            ' rows 1 and 4, row 2 checked and row 3 not, reaching row 4 closes the group of rows 2
            ' to 3: row 2 stays shown, row 3 is hidden, and the next group starts at row 5.
            For i = 1 To .Rows - 1
                If .Cell(CellPropertySettings.flexcpChecked, i, 1, i, 1) = CellCheckedSettings.flexChecked Then
                    CheckFlag = True
                    If i = .Rows - 1 Then 'last item checked also ends the final group.
                        EndingRow = i
                        LastItemReached = True
                    End If
                ' A group ends at a header row, or at the last row. At a header, the group runs
                ' up to the row before it; at the last row, it includes that row.
                ElseIf .RowData(i) = 0 Or i = .Rows - 1 Then 'end of collapsed category...look for selected to determine to expand or collapse from SelectedStartingRow
                    If i = .Rows - 1 Then 'special case for last item.
                        EndingRow = i
                    Else
                        EndingRow = i - 1
                    End If
                    LastItemReached = True
                End If
                If LastItemReached Then
                    'Now loop from SelectedStartingRow to EndingRow and set show and selected accordingly.
                    If CheckFlag Then
                        For j = SelectedStartingRow To EndingRow
                            If .Cell(CellPropertySettings.flexcpChecked, j, 1, j, 1) = CellCheckedSettings.flexUnchecked Then
                                .RowHidden(j) = True
                            Else
                                .RowHidden(j) = False
                            End If
                        Next
                    Else
                        ' With nothing checked in the group, the group's first row is collapsed
                        ' instead of hiding rows one by one.
                        .IsCollapsed(SelectedStartingRow) = True
                    End If
                    ' The next group starts on the row after the one that closed this group, and
                    ' the flags are cleared for it.
                    SelectedStartingRow = i + 1
                    LastItemReached = False
                    CheckFlag = False
                End If
            Next
        End With

    End Sub
#End Region

    Private Sub BTN_Select_Workspace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select_Workspace.Click
        Call ListSelect(2, Me.LST_Pipes, True)
        Me.LBL_PipeCount.Text = BuildSelectedItemCountDescription(Me.LST_Pipes, MaxPipeIndex, "Selected:")
    End Sub
    ''' <summary>
    ''' Each mouse click in the parameter grid is passed to GridClickCheck.
    ''' </summary>
    Private Sub GRD_SpecificJctChanges_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_SpecificPipeChanges.MouseClick
        Call GridClickCheck(Me.GRD_SpecificPipeChanges)
    End Sub
    ''' <summary>
    ''' Copies the checked parameters of the template pipe PipeObj(0) onto every checked pipe, then
    ''' refreshes each pipe's heat transfer order, label, scenario name and views. Error strings
    ''' from the copies are gathered into one list and shown at the end.
    ''' </summary>
    Private Sub Change_Pipe_Data()
        Dim i, ErrorCount, k, m As Integer
        Dim resultFlag, designflag As Boolean
        Dim ErrorArrayLength As Integer
        Dim ErrorArray(1) As String

        Dim mySaveCursor As Windows.Forms.Cursor
        ' The caller's cursor is saved so it can be put back after the optional error dialog.
        mySaveCursor = Cursor.Current 'save current mouse cursor.
        ErrorCount = 0

        ' ErrorArray is filled from index 1: ErrorArrayLength is the next free slot and ErrorCount
        ' the last used one.
        ErrorArrayLength = 1

        Dim InfoForm As InfoForm

        For k = 0 To Me.LST_Pipes.AFTList.Count - 1
            If Me.LST_Pipes.GetItemChecked(k) = True Then
                ' Value is the pipe's index in PipeObj, not its position in the list.
                m = Me.LST_Pipes.AFTList.Item(k).Value

                resultFlag = PipeObj(m).CopyDataFromGrid(PipeObj(0), Me.GRD_SpecificPipeChanges)

                'return temporary error string array populated by FillEditGridFromPipes if problems found.
                If resultFlag Then
                    ' Errors are appended after those already held, with GetErrorArray read from
                    ' 1. For example, a first pipe with 2 errors fills slots 1 and 2 and sets
                    ' ErrorArrayLength to 3; a second pipe with 1 error grows the array to 3 and
                    ' copies its error 1 into slot 3. A pipe with 0 errors leaves the inner loop
                    ' empty.
                    ErrorCount = ErrorCount + PipeObj(m).GetNumErrorArray
                    ReDim Preserve ErrorArray(ErrorCount)

                    For i = ErrorArrayLength To ErrorCount
                        ErrorArray(i) = PipeObj(m).GetErrorArray(i - (ErrorArrayLength - 1))
                    Next
                    ErrorArrayLength = ErrorCount + 1
                End If

                ' Runs for every checked pipe, whether or not errors were collected for it.
                PipeObj(m).UpdateHTResistanceOrder()

                'Make sure label is displaying latest info.
                PipeObj(m).UpdateLabel(True)

                'Update pipe scenario name.
                PipeObj(m).ScenarioName = ScenarioMgr.CurrentPathName

                ' IsPipeDefined is evaluated again after the copy, and the pipe's views are
                ' invalidated so the workspace redraws it with a reset color.
                designflag = PipeObj(m).IsPipeDefined(False)
                PipeObj(m).GoPipe.InvalidateViewsResetColor()

            End If
        Next k

        ' The model's defined status is updated once, after all pipes, not once per pipe.
        Call SetModelDefinedStatus(0, True)

        If ErrorCount > 0 Then

            Cursor.Current = System.Windows.Forms.Cursors.Default 'Toggle back to the default mouse pointer

            ' Duplicate messages from different pipes are removed before the list is shown.
            Call RemDupsInStrArray(ErrorArray, ErrorCount, True)
            InfoForm = New InfoForm
            With InfoForm
                ' Help topic 521 is used only when the info form has no topic set.
                If .HelpTopic = 0 Then .HelpTopic = 521
                .Text = "Pipe Data Change Errors"
                .LBL_Header.Text = "List of Problem Pipes:"
                Call .ShowDataWithArray(0, 0, ErrorArray, ErrorCount, True, True)
            End With
            InfoForm.ShowDialog(Me)
            InfoForm.Dispose()
        End If

        ' The saved cursor is restored whether or not errors were shown.
        Cursor.Current = mySaveCursor

    End Sub
End Class
