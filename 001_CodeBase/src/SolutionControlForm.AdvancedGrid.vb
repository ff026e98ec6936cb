' Builds and runs the advanced solver parameters grid, together with buttons that reset it to
' factory defaults, load user defaults from the INI file, or save the window's values as the new
' user defaults. FillAdvancedGrid lays out the rows, tags each one with a grdAdvancedEnum value in
' RowData, and then reads COMPDATA.SolutionData into them. The other handlers find what a row
' means by that tag, not by its position. Each parameter row pairs a Use Default check box in
' column 1 with a value in column 2: checked greys the value cell with ButtonFace and locks it,
' while unchecked paints it Window and allows editing. BeforeEdit picks the editor, ValidateEdit
' rejects bad numbers, and AfterEdit keeps the value text in step with the check box.
Option Compare Text

#Region "Imports"
Imports System.Windows.Forms
Imports System.Math
Imports C1.Win.C1Ribbon
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
#End Region 'Imports

Partial Friend Class SolutionControlForm
    Inherits System.Windows.Forms.Form

#Region "Adavanced Parameters Grid"
    ''' <summary>
    ''' Row tags stored in each row's RowData; every handler below branches on these instead of on
    ''' row numbers, and grdAdvHeader marks the blue section rows.
    ''' </summary>
    Private Enum grdAdvancedEnum
        grdAdvHeader
        grdAdvCheckResRelax
        grdAdvResRelTol
        grdAdvDisableMassBal
        grdAdvDisableEnergyBal
        grdAdvDisableEnthalpyMatch
        grdAdvUseImprovedStagStatic
        grdAdvMinPressure
    End Enum

    ''' <summary>
    ''' Saves the advanced values now shown in the window as the user defaults in the INI file,
    ''' after a warning, and leaves the form's SolutionData as it was before the click.
    ''' </summary>
    Private Sub BTN_AdvSetAsDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_AdvSetAsDefault.Click
        Try
            'Give the user a chance to back out of accidental defaults setting
            Const DefaultsWarning = "Setting current window advanced parameter settings as the default will erase all " &
                  "previous user default settings. Are you sure you want to change the user defaults?"
            ' Button2 (No) is the default button, so pressing Enter on the warning does not
            ' overwrite the user defaults.
            Dim Response As DialogResult = ShowMessage(DefaultsWarning, MessageBoxButtons.YesNo,
                                                MessageBoxIcon.Warning, Me, , MessageBoxDefaultButton.Button2)
            If Response = DialogResult.No Then Exit Sub
            Cursor.Current = Cursors.WaitCursor

            'Save solver data
            Dim SolverParams As ComponentData.SolutionInfo = SolutionData
            ' TransferSolutionData copies the window's values into SolutionData, so it has to run
            ' before the INI write and after SolutionData is held aside. SolutionData is then
            ' assigned back from the held value. Keep these three steps in this order.
            TransferSolutionData()
            Write_INI_AdvancedSolutionParameters()
            SolutionData = SolverParams

            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ShowMessage(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch on each call and then loads COMPDATA.SolutionData into it;
    ''' each parameter ends either with Use Default checked and a greyed value cell, or unchecked
    ''' with the stored value in column 2.
    ''' </summary>
    Private Sub FillAdvancedGrid()

        '---------------------------------------------------------------------------------------
        ' procedure : FillAdvancedGrid
        ' Purpose   : Setup and populate the Advanced Set Grid.
        '---------------------------------------------------------------------------------------

        Dim RowIndex As Integer

        Dim GridName As RENVEVIAGrid

        GridName = GRD_AdvancedParams
        With GridName
            .Clear()
            ' Starting from one fixed title row, every AddItem below appends a row, so .Rows - 1
            ' is always the row just added.
            .Rows = 1
            .Cols = 3
            .FixedRows = 1
            .FixedCols = 1

            '--------------------------------
            ' set titles for the fixed cells
            '-------------------------------
            .set_TextMatrix(0, 0, "Parameter")
            ' vbNewLine splits this title over two lines; the 30-pixel row height set next leaves
            ' room for both.
            .set_TextMatrix(0, 1, "Use" & vbNewLine & "Default")
            .set_TextMatrix(0, 2, "Value")
            .set_RowHeight(0, 30)

            ' The two tabs spread the item text across the three columns, leaving columns 1 and 2
            ' empty for the check box and the value.
            .AddItem("Resistance Parameters ---" & vbTab & vbTab)
            ' Header rows are coloured across every column and carry grdAdvHeader, which
            ' BeforeEdit uses to refuse any edit on them.
            .Cell(CellPropertySettings.flexcpBackColor, .Rows - 1, 0, .Rows - 1, .Cols - 1) = System.Drawing.Color.LightSteelBlue
            .set_RowData(.Rows - 1, grdAdvancedEnum.grdAdvHeader)

            .AddItem("  Check Relaxation" & vbTab & vbTab)
            .set_RowData(.Rows - 1, grdAdvancedEnum.grdAdvCheckResRelax)

            ' Setting flexcpChecked puts a check box in the Use Default column; it starts
            ' unchecked, and the load code below checks it when the stored value counts as the
            ' default.
            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked
            ' Column 2 gets cell data 1 only on the Yes/No rows; the tolerance and minimum
            ' pressure rows skip this step.
            .set_Cell(CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2, 1)

            .AddItem("  Relative Tolerance" & vbTab & vbTab)
            .set_RowData(.Rows - 1, grdAdvancedEnum.grdAdvResRelTol)
            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked

            '==========
            ' Other calculation parameters
            '==========
            .AddItem("Other Calculation Parameters ---" & vbTab & vbTab)
            .Cell(CellPropertySettings.flexcpBackColor, .Rows - 1, 0, .Rows - 1, .Cols - 1) = System.Drawing.Color.LightSteelBlue
            .set_RowData(.Rows - 1, grdAdvancedEnum.grdAdvHeader)

            .AddItem("  Disable Global Mass Balance" & vbTab & vbTab)
            .set_RowData(.Rows - 1, grdAdvancedEnum.grdAdvDisableMassBal)
            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked
            .set_Cell(CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2, 1)

            .AddItem("  Disable Global Energy Balance" & vbTab & vbTab)
            .set_RowData(.Rows - 1, grdAdvancedEnum.grdAdvDisableEnergyBal)
            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked
            .set_Cell(CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2, 1)

            .AddItem("  Disable Enthalpy Match Logic" & vbTab & vbTab)
            .set_RowData(.Rows - 1, grdAdvancedEnum.grdAdvDisableEnthalpyMatch)
            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked
            .set_Cell(CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2, 1)

            .AddItem("  Use Improved Stag/Static Method" & vbTab & vbTab)
            .set_RowData(.Rows - 1, grdAdvancedEnum.grdAdvUseImprovedStagStatic)
            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked
            .set_Cell(CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2, 1)

            .AddItem("  Minimum Pressure Allowed" & vbTab & vbTab)
            .set_RowData(.Rows - 1, grdAdvancedEnum.grdAdvMinPressure)
            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked


            ' Column 2 is set to 80 after the generic sizing, so the sizing call does not override
            ' that width.
            Call CommonControls.SizeGridGeneric(GRD_AdvancedParams, 10, 0, False, False)
            .set_ColWidth(2, 80)

            '--------------------------------
            ' set Column Alignments
            '-------------------------------
            .set_FixedAlignment(0, AlignmentSettings.flexAlignLeftCenter)

            .set_ColAlignment(1, AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterCenter)
            .Cell(CellPropertySettings.flexcpPictureAlignment, 1, 1, .Rows - 1, 1) = AlignmentSettings.flexAlignCenterCenter

            .set_ColAlignment(2, AlignmentSettings.flexAlignLeftCenter)
            .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterCenter)
            ' Runs after the column alignments so the title row stays centred in every column,
            ' including the left-aligned column 0.
            .Cell(CellPropertySettings.flexcpAlignment, 0, 0, 0, .Cols - 1) = AlignmentSettings.flexAlignCenterCenter

        End With

        '+++++++++++++++++++++++++++++++
        ' Start Reading In Properties
        '+++++++++++++++++++++++++++++++


        '+++++++++++++++++++++++++++++++
        ' Resistance Parameters
        '+++++++++++++++++++++++++++++++
        RowIndex = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, grdAdvancedEnum.grdAdvCheckResRelax, 1)
        ' The default for Check Relaxation is Yes: True checks Use Default and greys the cell,
        ' while False leaves the box unchecked with No as an editable value.
        If COMPDATA.SolutionData.CheckRelaxResistance = True Then
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, RowIndex, 1) = CellCheckedSettings.flexChecked
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpBackColor, RowIndex, 2) = SystemColors.ButtonFace
            GRD_AdvancedParams.set_TextMatrix(RowIndex, 2, "Yes")
        Else
            GRD_AdvancedParams.set_TextMatrix(RowIndex, 2, "No")
        End If

        '----------------
        ' Relative Tolerance
        '----------------
        RowIndex = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, grdAdvancedEnum.grdAdvResRelTol, 1)
        ' The tolerance appears as a user value only when it lies in (0, 1] and NearRealNumbers
        ' does not match it to 0.001. For example, 0.01 is shown unchecked, while 0, a negative
        ' value or 2 takes the default branch and leaves the value cell empty.
        If COMPDATA.SolutionData.ResistanceTol > 0 And COMPDATA.SolutionData.ResistanceTol <= 1.0 And Not CommonNumbers.NearRealNumbers(COMPDATA.SolutionData.ResistanceTol, 0.001, 0.99999) Then
            GRD_AdvancedParams.set_TextMatrix(RowIndex, 2, COMPDATA.SolutionData.ResistanceTol.ToString)
        Else
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, RowIndex, 1) = CellCheckedSettings.flexChecked
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpBackColor, RowIndex, 2) = SystemColors.ButtonFace
        End If

        '+++++++++++++++++++++++++++++++
        ' Other Calculation Parameters
        '+++++++++++++++++++++++++++++++
        RowIndex = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, grdAdvancedEnum.grdAdvDisableMassBal, 1)
        ' The row asks whether to disable the balance, so its text is the inverse of FlowBalance:
        ' False shows Yes as a user setting, and True is the default and shows No.
        If COMPDATA.SolutionData.FlowBalance = False Then
            GRD_AdvancedParams.set_TextMatrix(RowIndex, 2, "Yes")
        Else
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, RowIndex, 1) = CellCheckedSettings.flexChecked
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpBackColor, RowIndex, 2) = SystemColors.ButtonFace
            GRD_AdvancedParams.set_TextMatrix(RowIndex, 2, "No")
        End If

        RowIndex = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, grdAdvancedEnum.grdAdvDisableEnergyBal, 1)
        ' Same inversion as the mass balance row, driven by EnergyBalance.
        If COMPDATA.SolutionData.EnergyBalance = False Then
            GRD_AdvancedParams.set_TextMatrix(RowIndex, 2, "Yes")
        Else
            GRD_AdvancedParams.set_TextMatrix(RowIndex, 2, "No")
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, RowIndex, 1) = CellCheckedSettings.flexChecked
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpBackColor, RowIndex, 2) = SystemColors.ButtonFace
        End If

        RowIndex = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, grdAdvancedEnum.grdAdvDisableEnthalpyMatch, 1)
        ' This property already means disable, so True shows Yes unchecked and False is the
        ' default No.
        If COMPDATA.SolutionData.DisableEnthalpyMatchLogic = True Then
            GRD_AdvancedParams.set_TextMatrix(RowIndex, 2, "Yes")
        Else
            GRD_AdvancedParams.set_TextMatrix(RowIndex, 2, "No")
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, RowIndex, 1) = CellCheckedSettings.flexChecked
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpBackColor, RowIndex, 2) = SystemColors.ButtonFace
        End If

        RowIndex = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, grdAdvancedEnum.grdAdvUseImprovedStagStatic, 1)
        ' The default is No; only a True UseImprovedStagStaticMethod appears as a user setting.
        If COMPDATA.SolutionData.UseImprovedStagStaticMethod = True Then
            GRD_AdvancedParams.set_TextMatrix(RowIndex, 2, "Yes")
        Else
            GRD_AdvancedParams.set_TextMatrix(RowIndex, 2, "No")
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, RowIndex, 1) = CellCheckedSettings.flexChecked
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpBackColor, RowIndex, 2) = SystemColors.ButtonFace
        End If

        RowIndex = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, grdAdvancedEnum.grdAdvMinPressure, 1)
        ' No upper bound applies here. Any positive value that NearRealNumbers does not match to
        ' 0.0001 is shown, so 5 shows as 5, while 0 or below leaves the default checked and the
        ' cell empty.
        If COMPDATA.SolutionData.PressureMinAllowed > 0 And Not CommonNumbers.NearRealNumbers(COMPDATA.SolutionData.PressureMinAllowed, 0.0001, 0.99999) Then
            GRD_AdvancedParams.set_TextMatrix(RowIndex, 2, COMPDATA.SolutionData.PressureMinAllowed.ToString)
        Else
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, RowIndex, 1) = CellCheckedSettings.flexChecked
            GRD_AdvancedParams.Cell(CellPropertySettings.flexcpBackColor, RowIndex, 2) = SystemColors.ButtonFace
        End If

    End Sub

#Region "Advanced Parameter Grid"

    ''' <summary>
    ''' Resets only the grid to factory defaults: every parameter row gets Use Default checked and a
    ''' grey value cell, with Yes for Check Relaxation, No for the four Yes/No rows after it, and an
    ''' empty cell for the two numeric rows. SolutionData is not touched here.
    ''' </summary>
    Private Sub BTN_Defaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AdvDefaults.Click

        '---------------------------------------------------------------------------------------------------
        ' procedure : BTN_Defaults_Click
        ' Purpose   : This allow the ability to reset all the solutions
        '            to the default values.
        '---------------------------------------------------------------------------------------

        Dim GridName As RENVEVIAGrid

        Dim tempAdvancedEnum As grdAdvancedEnum
        Dim RowIndex As Integer
        GridName = GRD_AdvancedParams

        With GridName
            ' Row 0 is the title row and is skipped; header rows carry grdAdvHeader, match no
            ' branch and are left as they are.
            For RowIndex = 1 To .Rows - 1
                tempAdvancedEnum = .get_RowData(RowIndex)
                If tempAdvancedEnum = grdAdvancedEnum.grdAdvResRelTol Or tempAdvancedEnum = grdAdvancedEnum.grdAdvMinPressure Then
                    .Cell(CellPropertySettings.flexcpChecked, RowIndex, 1) = CellCheckedSettings.flexChecked
                    .Cell(CellPropertySettings.flexcpBackColor, RowIndex, 2) = SystemColors.ButtonFace
                    .set_TextMatrix(RowIndex, 2, "")
                ElseIf tempAdvancedEnum = grdAdvancedEnum.grdAdvCheckResRelax Then
                    .Cell(CellPropertySettings.flexcpChecked, RowIndex, 1) = CellCheckedSettings.flexChecked
                    .Cell(CellPropertySettings.flexcpBackColor, RowIndex, 2) = SystemColors.ButtonFace
                    .set_TextMatrix(RowIndex, 2, "Yes")
                ElseIf tempAdvancedEnum = grdAdvancedEnum.grdAdvDisableMassBal Or _
                       tempAdvancedEnum = grdAdvancedEnum.grdAdvDisableEnergyBal Or _
                       tempAdvancedEnum = grdAdvancedEnum.grdAdvDisableEnthalpyMatch Or _
                       tempAdvancedEnum = grdAdvancedEnum.grdAdvUseImprovedStagStatic Then
                    .Cell(CellPropertySettings.flexcpChecked, RowIndex, 1) = CellCheckedSettings.flexChecked
                    .Cell(CellPropertySettings.flexcpBackColor, RowIndex, 2) = SystemColors.ButtonFace
                    .set_TextMatrix(RowIndex, 2, "No")
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Shows the user defaults from the INI file in the window, then puts the held
    ''' COMPDATA.SolutionData back so the shared data keeps its earlier values.
    ''' </summary>
    Private Sub BTN_AdvUserDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AdvUserDefault.Click

        '---------------------------------------------------------------------------------------
        ' procedure : BTN_AdvUserDefault_Click
        ' Purpose   : Load the user defined defaults into the grid
        '---------------------------------------------------------------------------------------

        Dim SaveSolutionData As COMPDATA.SolutionInfo
        Dim ITmp As Integer

        ' In EXE_Mode, Resume Next lets a failing INI read still reach the restore of SolutionData
        ' below; otherwise any error leaves the handler at once.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        Call WORKMOD.CheckINIFile(ITmp)
        ' An ITmp of -1 from CheckINIFile ends the handler before anything in the window changes.
        If ITmp = -1 Then Exit Sub  ' Use factory defaults

        Cursor.Current = Cursors.WaitCursor

        ' Save the current values
        SaveSolutionData = COMPDATA.SolutionData

        ' Read in the user defaults
        Call IOFILES.Read_INI_AdvancedSolutionParameters(COMPDATA.SolutionData)

        ' Set up the formset
        Call Load_SolutionData()

        ' Put back the current values
        COMPDATA.SolutionData = SaveSolutionData

        Cursor.Current = Cursors.Default

        ' Try to set the focus...
        With BTN_OK
            ' Focus moves to OK only when the button is both visible and enabled.
            If .Visible = True And .Enabled = True Then .Focus()
        End With

    End Sub

    ''' <summary>
    ''' Runs after the Use Default check box in column 1 is toggled and rewrites the value cell to
    ''' match; edits in the other columns leave this handler without changes.
    ''' </summary>
    Private Sub GRD_AdvancedParams_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AdvancedParams.AfterEdit

        '---------------------------------------------------------------------------------------
        ' procedure : GRD_AdvancedParams_AfterEdit
        ' Purpose   : Save the changes to the grid.
        '---------------------------------------------------------------------------------------

        Dim GRD_Adv As RENVEVIAGrid
        Dim tempAdvancedEnum As grdAdvancedEnum

        GRD_Adv = GRD_AdvancedParams

        If e.Col = 1 Then
            ' Unchecked means the user takes over: the cell gets a starting value (Yes, No, or
            ' 0.001 or 0.0001 passed through CDecimalRead) and is painted Window so it looks
            ' editable.
            If GRD_Adv.Cell(CellPropertySettings.flexcpChecked, e.Row, 1) = CellCheckedSettings.flexUnchecked Then
                tempAdvancedEnum = GRD_Adv.get_RowData(e.Row)
                If tempAdvancedEnum = grdAdvancedEnum.grdAdvCheckResRelax Then
                    GRD_Adv.set_TextMatrix(e.Row, 2, "Yes")
                ElseIf tempAdvancedEnum = grdAdvancedEnum.grdAdvResRelTol Then
                    GRD_Adv.set_TextMatrix(e.Row, 2, CDecimalRead("0.001"))
                ElseIf tempAdvancedEnum = grdAdvancedEnum.grdAdvDisableMassBal Then
                    GRD_Adv.set_TextMatrix(e.Row, 2, "No")
                ElseIf tempAdvancedEnum = grdAdvancedEnum.grdAdvDisableEnergyBal Then
                    GRD_Adv.set_TextMatrix(e.Row, 2, "No")
                ElseIf tempAdvancedEnum = grdAdvancedEnum.grdAdvDisableEnthalpyMatch Then
                    GRD_Adv.set_TextMatrix(e.Row, 2, "No")
                ElseIf tempAdvancedEnum = grdAdvancedEnum.grdAdvUseImprovedStagStatic Then
                    GRD_Adv.set_TextMatrix(e.Row, 2, "No")
                ElseIf tempAdvancedEnum = grdAdvancedEnum.grdAdvMinPressure Then
                    GRD_Adv.set_TextMatrix(e.Row, 2, CDecimalRead("0.0001"))
                Else
                    GRD_Adv.set_TextMatrix(e.Row, 2, "")
                End If
                GRD_Adv.Cell(CellPropertySettings.flexcpBackColor, e.Row, 2) = SystemColors.Window
            Else
                ' Checked again: the default text comes back, the two numeric rows fall to the
                ' Else branch and are blanked, and the cell is greyed, matching what
                ' FillAdvancedGrid and BTN_Defaults_Click produce.
                tempAdvancedEnum = GRD_Adv.get_RowData(e.Row)
                If tempAdvancedEnum = grdAdvancedEnum.grdAdvCheckResRelax Then
                    GRD_Adv.set_TextMatrix(e.Row, 2, "Yes")
                ElseIf tempAdvancedEnum = grdAdvancedEnum.grdAdvDisableMassBal Then
                    GRD_Adv.set_TextMatrix(e.Row, 2, "No")
                ElseIf tempAdvancedEnum = grdAdvancedEnum.grdAdvDisableEnergyBal Then
                    GRD_Adv.set_TextMatrix(e.Row, 2, "No")
                ElseIf tempAdvancedEnum = grdAdvancedEnum.grdAdvDisableEnthalpyMatch Then
                    GRD_Adv.set_TextMatrix(e.Row, 2, "No")
                ElseIf tempAdvancedEnum = grdAdvancedEnum.grdAdvUseImprovedStagStatic Then
                    GRD_Adv.set_TextMatrix(e.Row, 2, "No")
                Else
                    GRD_Adv.set_TextMatrix(e.Row, 2, "")
                End If
                GRD_Adv.Cell(CellPropertySettings.flexcpBackColor, e.Row, 2) = SystemColors.ButtonFace
            End If
        End If

    End Sub

    ''' <summary>
    ''' Decides whether a cell may be edited and which editor it gets. Only column 1 of parameter
    ''' rows, and column 2 of parameter rows whose Use Default box is unchecked, get through.
    ''' </summary>
    Private Sub GRD_AdvancedParams_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AdvancedParams.BeforeEdit

        '---------------------------------------------------------------------------------------------------
        ' procedure : GRD_AdvancedParams_BeforeEdit
        ' Purpose   : Handles the before edit code for the various grid cells.
        '---------------------------------------------------------------------------------------

        Dim GRD_Adv As RENVEVIAGrid
        Dim tempAdvancedEnum As grdAdvancedEnum

        If e.Row = 0 Then e.Cancel = True : Exit Sub

        GRD_Adv = GRD_AdvancedParams
        ' ComboList is cleared before the column checks, so a Yes/No list set for an earlier cell
        ' never carries over to a numeric cell.
        GRD_Adv.ComboList = ""
        If e.Col = 0 Then
            e.Cancel = True
            Exit Sub
        End If

        tempAdvancedEnum = GRD_Adv.get_RowData(e.Row)
        ' Section header rows are never editable in any column.
        If tempAdvancedEnum = grdAdvancedEnum.grdAdvHeader Then e.Cancel = True : Exit Sub

        If e.Col = 2 Then
            ' A checked Use Default locks the value; the user must uncheck it first, and AfterEdit
            ' then turns the cell into an editable one with a starting value.
            If GRD_Adv.Cell(CellPropertySettings.flexcpChecked, e.Row, 1) = CellCheckedSettings.flexChecked Then
                e.Cancel = True
                Exit Sub
            Else
                tempAdvancedEnum = GRD_Adv.get_RowData(e.Row)
                If tempAdvancedEnum = grdAdvancedEnum.grdAdvCheckResRelax _
                    Or tempAdvancedEnum = grdAdvancedEnum.grdAdvDisableMassBal Or _
                       tempAdvancedEnum = grdAdvancedEnum.grdAdvDisableEnergyBal Or _
                       tempAdvancedEnum = grdAdvancedEnum.grdAdvDisableEnthalpyMatch Or _
                       tempAdvancedEnum = grdAdvancedEnum.grdAdvUseImprovedStagStatic Then
                    ' Yes/No rows get a drop-down list; the tolerance and minimum pressure rows
                    ' keep the empty ComboList and get a plain text editor.
                    GRD_Adv.ComboList = "No|Yes"
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks column 2 text before the grid accepts it. Only the tolerance and minimum pressure
    ''' rows are checked, and setting e.Cancel keeps a rejected entry from being committed.
    ''' </summary>
    Private Sub GRD_AdvancedParams_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AdvancedParams.ValidateEdit

        '-----------------------------------------------------------------------------
        ' procedure : GRD_AdvancedParams_ValidateEdit
        ' Purpose   : This code check to make certain the input for the
        '             resistance relaxation tolerance and the minimum
        '             pressure is only numerical values greater than 0.
        '-----------------------------------------------------------------------------

        Dim LintLen As Integer
        Dim Warning As String
        Dim GRD_Adv As RENVEVIAGrid
        Dim tempAdvancedEnum As grdAdvancedEnum
        Dim TmpSng As Single

        GRD_Adv = GRD_AdvancedParams

        If e.Col = 2 Then
            tempAdvancedEnum = GRD_Adv.get_RowData(e.Row)
            If tempAdvancedEnum = grdAdvancedEnum.grdAdvResRelTol Then
                LintLen = Len(GRD_Adv.EditText)
                ' Empty text passes without checks, so a numeric cell can be left blank.
                If LintLen > 0 Then
                    If Not IsNumeric(GRD_Adv.EditText) Then
                        Warning = "Only real numbers are allowed for the tolerance."
                        Warning = Warning & " Please enter a new tolerance."
                        MsgBox(Warning, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                        e.Cancel = True
                        Exit Sub
                    End If
                    ' Only text that IsNumeric accepted reaches this conversion; only zero and
                    ' negatives are refused next. For example, -1 and 0 are rejected while 0.005
                    ' or 50 passes, since no upper bound is checked.
                    TmpSng = CSingle(GRD_Adv.EditText, False, False)
                    If TmpSng <= 0.0# Then
                        Warning = "The tolerance must be greater than 0."
                        Warning = Warning & " Please enter a new tolerance."
                        MsgBox(Warning, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            ElseIf tempAdvancedEnum = grdAdvancedEnum.grdAdvMinPressure Then
                ' Same two checks as the tolerance row, with pressure wording: blank passes, and
                ' non-numeric or non-positive text is refused.
                LintLen = Len(GRD_Adv.EditText)
                If LintLen > 0 Then
                    If Not IsNumeric(GRD_Adv.EditText) Then
                        Warning = "Only real numbers are allowed for the minimum pressure."
                        Warning = Warning & " Please enter a new pressure."
                        MsgBox(Warning, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                        e.Cancel = True
                        Exit Sub
                    End If
                    TmpSng = CSingle(GRD_Adv.EditText, False, False)
                    If TmpSng <= 0.0# Then
                        Warning = "The minimum pressure must be greater than 0."
                        Warning = Warning & " Please enter a new pressure."
                        MsgBox(Warning, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Else
                'no validation
            End If
        Else
            'no validation
        End If

    End Sub

    ''' <summary>
    ''' Sets the description label from the clicked row's RowData tag.
    ''' </summary>
    Private Sub GRD_AdvancedParams_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_AdvancedParams.Click

        Dim TempAdvEnum As grdAdvancedEnum
        ' The label is reset first, so the title row, header rows and any row with no matching
        ' branch show only the bare prefix.
        LBL_Description.Text = "Description:"

        TempAdvEnum = GRD_AdvancedParams.get_RowData(GRD_AdvancedParams.Row)

        If TempAdvEnum = grdAdvancedEnum.grdAdvCheckResRelax Then
            LBL_Description.Text = "Description: ."

        ElseIf TempAdvEnum = grdAdvancedEnum.grdAdvResRelTol Then
            LBL_Description.Text = "Description: ."

        ElseIf TempAdvEnum = grdAdvancedEnum.grdAdvDisableMassBal Then
            LBL_Description.Text = "Description: Disables the mass/flow balance in the system. ONLY to be used for troublesooting the model convergence."

        ElseIf TempAdvEnum = grdAdvancedEnum.grdAdvDisableEnergyBal Then
            LBL_Description.Text = "Description:Disables the energy balance in the system. ONLY to be used for troublesooting the model convergence."

        ElseIf TempAdvEnum = grdAdvancedEnum.grdAdvDisableEnthalpyMatch Then
            LBL_Description.Text = "Description: ."

        ElseIf TempAdvEnum = grdAdvancedEnum.grdAdvUseImprovedStagStatic Then
            LBL_Description.Text = "Description: ."

        ElseIf TempAdvEnum = grdAdvancedEnum.grdAdvMinPressure Then
            LBL_Description.Text = "Description: ."
        End If

    End Sub

#End Region 'Advanced Params Grid

#End Region

End Class
