Option Strict Off
Option Explicit On
Partial Friend Class CreateMixtureForm
	Inherits System.Windows.Forms.Form

    Private mvarCancelled As Boolean
    Private lvwColumnSorter As ListViewColumnSorter
    Private _FORM_SystemProperties As SystemPropertiesForm_Arrow
    Public Property FORM_SystemProperties() As SystemPropertiesForm_Arrow
        Get
            Return Me._FORM_SystemProperties
        End Get
        Set(ByVal Value As SystemPropertiesForm_Arrow)
            Me._FORM_SystemProperties = Value
        End Set
    End Property

    Private LoadFlag As Boolean 'True during load
    Private _TempMixFluid As CFluid
    ''' <summary>
    ''' CPMixture indices 1 to CPNumFluidsInMixture are kept in the same order as grid rows 1 to N.
    ''' The fractions here are 0–1, while the grid holds percentages.
    ''' </summary>
    Public Property TempMixFluid() As CFluid
        Get
            Return Me._TempMixFluid
        End Get
        Set(ByVal Value As CFluid)
            Me._TempMixFluid = Value
        End Set
    End Property
    Private RowOnFocus As Integer
    Private ColOnFocus As Integer
    ''' <summary>
    ''' While true, OK replaces the existing project entry instead of requiring a new, unused name.
    ''' </summary>
    Public EditMode As Boolean    'True = in edit mixture mode
    Public OriginalMixtureName As String 'Original name of mixture (when in edit mode only)

    Private Sub BTN_ExportMixture_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_ExportMixture.Click

        Dim Cancel As Boolean
        With FORMMDI.CMDialogSave
            .OverwritePrompt = True
            .CheckPathExists = True
            .ShowHelp = True
            .Title = "Export Chempak Mixture"
            .Filter = "Chempak Mixture Transfer (*.cpt)|*.cpt"
            .FilterIndex = 1
            .DefaultExt = "cpt"
            ' The default file name is the mixture name with the .cpt extension.
            .FileName = TXT_NewMixtureName.Text + ".cpt"
            .InitialDirectory = CurDir()

            Dim result As System.Windows.Forms.DialogResult = .ShowDialog(Me)

            If result = Windows.Forms.DialogResult.Cancel Then
                Cancel = True
                Exit Sub
            End If

            If Err.Number Then
                Cancel = True
                Dim ErrorMessage As String = "The following error occurred while saving to file:" & vbCrLf & vbCrLf & Space(6) & CMDialogErrorCheck(Err.Number)
                MsgBox(ErrorMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Exit Sub
            End If

            Dim FileNumber As Integer = FreeFile()
            Dim PrintString As String
            Dim i As Integer

            FileOpen(FileNumber, FORMMDI.CMDialogSave.FileName, OpenMode.Output)

            ' The export writes one line: the name, the basis, and the count, then name, IR and
            ' fraction (0–1) for each component. For example, "Mix,1,2,A,10,0.7,B,20,0.3".
            PrintString = RemoveFluidComma(TXT_NewMixtureName.Text, "", True) & "," & CStr(GetOption(FORM_SystemProperties.FRM_MixFractionBasis, -1)) & "," & TempMixFluid.CPNumFluidsInMixture
            With TempMixFluid
                For i = 0 To .CPNumFluidsInMixture - 1
                    ' Names go through RemoveFluidComma here and AddFluidComma on import. The two
                    ' must stay paired for names to round-trip through the comma-separated line.
                    PrintString = PrintString & "," & RemoveFluidComma(.CPMixture(i).Fluidname, "", True) & "," & .CPMixture(i).FluidIR & "," & .CPMixture(i).MixtureFraction
                Next i
            End With

            PrintLine(FileNumber, PrintString)
            FileClose(FileNumber)

        End With
    End Sub

    Private Sub BTN_ImportMixture_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_ImportMixture.Click
        Dim books As Integer
        Dim FluidName, TmpStr As String
        Dim FluidIR As Integer
        Dim Fraction As Single
        Dim BasisType As Integer
        Dim NumberFluids As Integer
        Dim i As Integer
        Dim FileNumber As Integer
        Dim LineInputString As String
        Dim LinePointer As Integer
        Dim result As System.Windows.Forms.DialogResult

        With FORMMDI.CMDialogOpen
            .ShowReadOnly = False
            .CheckFileExists = True
            .CheckPathExists = True
            .ShowHelp = True
            .Title = "Import Chempak Mixture"
            .Filter = "Chempak Mixture Transfer (*.cpt)|*.cpt"
            .DefaultExt = ".cpt"
            .FilterIndex = 1
            .FileName = "*.cpt"

            result = .ShowDialog(Me)

        End With


        If result <> Windows.Forms.DialogResult.OK Then Exit Sub

        If Err.Number Then
            Dim ErrorMessage As String = "The following error occurred while opening the file:" & vbCrLf & vbCrLf & Space(6) & CMDialogErrorCheck(Err.Number)
            MsgBox(ErrorMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
            Exit Sub
        End If

        FileNumber = FreeFile()
        FileOpen(FileNumber, FORMMDI.CMDialogOpen.FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        ' Only the first line of the file is read.
        LineInputString = LineInput(FileNumber)
        FileClose(FileNumber)

        LinePointer = 1
        GetStringData(LineInputString, LinePointer, 0, FluidName, books, True)
        FluidName = AddFluidComma(FluidName, True)
        TXT_NewMixtureName.Text = FluidName


        GetIntegerData(LineInputString, LinePointer, sepTypeEnum.SepTypeComma, BasisType, books)

        ' Basis 1 selects mass and 2 selects mole. Any other value leaves both the option buttons
        ' and the headers as they were.
        Select Case BasisType
            Case 1
                FORM_SystemProperties.OPT_MixtureFraction_Mass.Checked = True
            Case 2
                FORM_SystemProperties.OPT_MixtureFraction_Mole.Checked = True
        End Select

        Select Case BasisType
            Case 1                        'MASS value    *****
                GRD_Data.Text = "Mass" & vbCrLf & "Fraction (%)"
                LBL_Fraction.Text = "Mass &Fraction:"
            Case 2    'MOLE value     *****
                GRD_Data.Text = "Mole" & vbCrLf & "Fraction (%)"
                LBL_Fraction.Text = "Mole &Fraction:"
        End Select


        GetIntegerData(LineInputString, LinePointer, sepTypeEnum.SepTypeComma, NumberFluids, books)

        ' Rows are written starting at 1 while components are appended to TempMixFluid. Grid row i
        ' matches CPMixture(i - 1) only when the mixture was empty before the import.
        For i = 1 To NumberFluids
            GetStringData(LineInputString, LinePointer, 0, FluidName, books, True)
            GetIntegerData(LineInputString, LinePointer, sepTypeEnum.SepTypeComma, FluidIR, books)

            If IsFluidInChempakList(LVW_AvailableFluids, FluidIR, FluidName) Then
                GetSingleData(LineInputString, LinePointer, sepTypeEnum.SepTypeComma, Fraction, books)
                GRD_Data.set_TextMatrix(i, 1, FluidName)
                ' The file holds 0–1 fractions, while the grid shows percentages.
                GRD_Data.set_TextMatrix(i, 2, ToSTR(Fraction * 100))
                With TempMixFluid
                    .AddMixtureItem()
                    .CPMixture(.CPNumFluidsInMixture - 1).FluidIR = FluidIR
                    .CPMixture(.CPNumFluidsInMixture - 1).Fluidname = FluidName
                    .CPMixture(.CPNumFluidsInMixture - 1).MixtureFraction = Fraction
                End With
            Else
                ' An unknown fluid clears both the grid and the mixture and stops the import. The
                ' name and basis already set from the file remain.
                Me.ClearGrid()
                TempMixFluid.ClearAllMixtures()
                Exit Sub
            End If
        Next i

        GRD_Data.Row = -1

        Dim MyLocalFraction As Single

        MyLocalFraction = UpdateTotalFraction()
        LBL_TotalFraction.Text = ToSTR(MyLocalFraction)

        ' The combo is preset to the remaining percentage, or to 0 when the total is over 100. The
        ' same rule is repeated after every change.
        If MyLocalFraction <= 100 Then
            CMB_Fraction.Text = ToSTR(100 - UpdateTotalFraction())
        Else
            CMB_Fraction.Text = CStr(0)
        End If

    End Sub

    Private Sub BTN_SameAs_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_SameAs.Click
        Dim TempDialog As New SameAsOtherMixture
        If TempDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim myTree As TreeView = FORM_SystemProperties.TVW_ProjectFluids

            Dim TmpIndex As TreeNode
            If EditMode Then
                TmpIndex = myTree.Nodes.Item(myTree.SelectedNode.Index)
            End If

            ' The chosen mixture's node is selected temporarily so that SetupEditMixtures loads
            ' its components. The original selection is restored afterwards in edit mode.
            Dim newKey As String = MixKey(1, CInt(TempDialog.LST_Mixtures.SelectedItem.value))
            myTree.SelectedNode = myTree.Nodes.Item(newKey)

            SetupEditMixtures()

            If Not TmpIndex Is Nothing Then
                myTree.SelectedNode = TmpIndex
            End If

        End If
        TempDialog.Close()
    End Sub

    Private Sub CreateMixtureForm_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        ' Ctrl+K is ignored here. F1 opens the same help as the Help button.
        If ((eventArgs.Modifiers = Keys.Control) And (eventArgs.KeyCode = Keys.K)) Then
        Else
            If KeyCode = System.Windows.Forms.Keys.F1 Then BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If


    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Help.Click
        Get_Help(609)
    End Sub
    Private Sub BTN_Ratio_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Ratio.Click
        Dim TotalFraction As Single
        Dim DefaultFraction As Single

        Dim i As Integer
        Dim NumberSteps As Integer
        Dim Row As Integer
        Dim Col As Integer

        'Adjust all fractions equally to achieve 100% total fraction

        TotalFraction = UpdateTotalFraction()
        ' With a positive total, each row is scaled to a share of 100. For example, 30 and 20
        ' (total 50) become 60 and 40.
        If TotalFraction > 0 Then

            With GRD_Data
                Row = .Row
                Col = .Col
                For i = 1 To .Rows - 1
                    .Col = 1
                    .Row = i
                    If Len(.Text) > 0 Then
                        .Col = 2

                        'CCPMixture modification
                        DefaultFraction = 100 * CommonNumbers.CSingle(CStr(.Text), False, False) / TotalFraction
                        .Text = ToSTR(DefaultFraction)
                        ' This assumes grid row i holds CPMixture(i - 1). The grid cursor is saved
                        ' before the loop and restored after it.
                        TempMixFluid.CPMixture(.Row - 1).MixtureFraction = DefaultFraction / 100
                    Else
                        Exit For
                    End If
                Next


                .Row = Row
                .Col = Col
            End With
        Else

            'Set fraction of all entered components equal
            'Count number of entered components

            NumberSteps = 0
            With GRD_Data

                Row = .Row
                Col = .Col

                For i = 1 To (.Rows - 1)
                    .Col = 1
                    .Row = i
                    If Len(.Text) > 0 Then
                        NumberSteps = NumberSteps + 1
                    Else
                        Exit For
                    End If
                Next i

                If NumberSteps = 0 Then Exit Sub

                DefaultFraction = 100 * CommonNumbers.CSingle(CStr(1 / NumberSteps), False, False)
                For i = 1 To NumberSteps
                    .Col = 2
                    .Row = i
                    .Text = ToSTR(DefaultFraction)

                    'CCPMixture modification
                    TempMixFluid.CPMixture(.Row - 1).MixtureFraction = DefaultFraction / 100

                Next i

                .Row = Row
                .Col = Col
            End With
        End If

        TotalFraction = UpdateTotalFraction()
        LBL_TotalFraction.Text = ToSTR(TotalFraction)
        If TotalFraction <= 100 Then
            CMB_Fraction.Text = ToSTR(100 - UpdateTotalFraction())
        Else
            CMB_Fraction.Text = CStr(0)
        End If
    End Sub
    Private Sub BTN_Remainder_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Remainder.Click
        If EXE_Mode Then On Error Resume Next

        ' The guard rejects the header row, column 0, and an empty current cell.
        If (GRD_Data.Col = 0) Or (Len(GRD_Data.Text) = 0) Or (GRD_Data.Row = 0) Then
            Exit Sub
        End If

        Dim PrevText As String
        Dim Fraction As Single
        With GRD_Data
            Dim Row, Col As Integer

            Row = .Row
            Col = .Col

            'Compute fraction
            .Col = 2
            PrevText = .Text
            .Text = ""

            'CCPMixture modification
            Fraction = (100 - UpdateTotalFraction())
            If Fraction < 0 Then
                MsgBox("The remainder will be less than zero.", MsgBoxStyle.Exclamation, AFTAppName)
                ' If the remainder would be negative, the previous text is put back and CPMixture
                ' is left unchanged.
                .Text = PrevText
            Else
                .Text = ToSTR(Fraction)
                TempMixFluid.CPMixture(.Row - 1).MixtureFraction = Fraction / 100
            End If

            .Row = Row
            .Col = Col
        End With

        Dim myFraction As Single
        myFraction = UpdateTotalFraction()
        LBL_TotalFraction.Text = ToSTR(myFraction)

        If myFraction <= 100 Then
            CMB_Fraction.Text = ToSTR(100 - UpdateTotalFraction())
        Else
            CMB_Fraction.Text = CStr(0)
        End If

    End Sub
    Private Sub BTN_Search_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Search.Click
        If EXE_Mode Then On Error Resume Next

        SearchChempak(LVW_AvailableFluids)
    End Sub
    Private Sub CreateMixtureForm_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Activated
        SetupMixtureName()
    End Sub
    Private Sub GRD_Data_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.AfterEdit
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub
    Private Sub GRD_Data_BeforeEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.BeforeEdit
        ' Only column 2 of rows that already hold a component can be edited. Any other cell
        ' cancels the edit and clears the remembered focus.
        If eventArgs.Col < 2 Or GRD_Data.Row > TempMixFluid.CPNumFluidsInMixture Then
            ColOnFocus = 0
            RowOnFocus = 0
            eventArgs.Cancel = True
        Else
            ' Records only the first cell of an edit. AfterEdit resets the pair to zero.
            If ColOnFocus = 0 And RowOnFocus = 0 Then
                ColOnFocus = eventArgs.Col
                RowOnFocus = eventArgs.Row
            End If
        End If
    End Sub
    Private Sub GRD_Data_ValidateEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Data.ValidateEdit
        If EXE_Mode Then On Error Resume Next
        'ACTION:        If cell is filled and viable, save cell value and shift to input
        '               cell to right. Maintain the same row in all cases.

        Dim FractionMass As Single
        With GRD_Data
            If .Row > TempMixFluid.CPNumFluidsInMixture Then Exit Sub

            Dim BadData As Boolean
            Dim Fraction As Single

            ' An empty or zero entry is accepted as a fraction of 0. Any other value must be
            ' greater than 0 and at most 100.
            If (Len(.EditText) = 0) Or (CommonNumbers.CSingle(.EditText, False, False) = 0) Then
                FractionMass = 0
            Else

                FractionMass = CommonNumbers.CSingle(.EditText, False, False)
                Fraction = 1

                BadData = False
                ' The hidden TXT_Check exists so that CheckParameterMagnitude, which works on a
                ' text box, can check the grid's edit text.
                TXT_Check.Text = .EditText
                CheckParameterMagnitude(TXT_Check, "Mixture Fraction", 0, magnitudeValueTypeEnum.ExclusiveMinimum, 100, magnitudeValueTypeEnum.Absolute, BadData, False)
                If BadData Then
                    ' On bad input the edit text is reset to 100 and the edit is cancelled, so
                    ' neither the cell nor CPMixture changes.
                    .EditText = ToSTR(Fraction * 100)
                    eventArgs.Cancel = True
                    Exit Sub
                End If

            End If


            'We use col 0 = line number and col 1 = fluid name and col 2 = fraction
            'If they enter a new value it is in col 2 so it does no good to check validity
            'of col 1

            .set_TextMatrix(eventArgs.Row, eventArgs.Col, .EditText)

        End With

        ' The cell is written before this call so that the total includes the new value.
        Dim TotalFraction As Single
        TotalFraction = UpdateTotalFraction()


        'TEMP FLUID FOR MIXTURE


        TempMixFluid.CPMixture(GRD_Data.Row - 1).MixtureFraction = FractionMass / 100

        LBL_TotalFraction.Text = ToSTR(TotalFraction)

        If TotalFraction <= 100 Then
            CMB_Fraction.Text = ToSTR(100 - TotalFraction)
        Else
            CMB_Fraction.Text = CStr(0)
        End If

    End Sub
    Private Sub LVW_AvailableFluids_DblClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LVW_AvailableFluids.DoubleClick
        'disallow double-click action if active button is disabled
        If Not BTN_AddtoMixture.Enabled Then Exit Sub

        BTN_AddtoMixture_Click(BTN_AddtoMixture, New System.EventArgs())
    End Sub
    Private Sub LVW_AvailableFluids_ColumnClick(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles LVW_AvailableFluids.ColumnClick
        'Sort by the clicked column
        If eventArgs.Column = lvwColumnSorter.Column Then
            'Reverse the current sort direction
            If lvwColumnSorter.SortOrder = Windows.Forms.SortOrder.Ascending Then
                lvwColumnSorter.SortOrder = Windows.Forms.SortOrder.Descending
            Else
                lvwColumnSorter.SortOrder = Windows.Forms.SortOrder.Ascending
            End If
        Else
            'Set the column number that is to be sorted and default to ascending.
            lvwColumnSorter.Column = eventArgs.Column
            lvwColumnSorter.SortOrder = Windows.Forms.SortOrder.Ascending
        End If

        'Perform the sort with these new sort options
        LVW_AvailableFluids.Sort()
    End Sub
    Public Property Cancelled() As Boolean
        Get
            Cancelled = mvarCancelled
        End Get
        Set(ByVal Value As Boolean)
            mvarCancelled = Value
        End Set
    End Property
    Private Sub BTN_AddtoMixture_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_AddtoMixture.Click
        Dim FluidName As String
        Dim FluidIR As String
        Dim MyMsg As String

        'Make sure fluid name was selected
        If LVW_AvailableFluids.SelectedItems.Count = 0 Then Exit Sub
        FluidName = Trim(LVW_AvailableFluids.SelectedItems.Item(0).Text)

        'CHECK FOR DUPLICATE ADD
        If FluidAlreadyInMixture(FluidName) Then
            MyMsg = "This fluid has already been added to the project."
            MsgBox(MyMsg, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        'Add the fluid to the mixture

        Dim Fraction As Single
        Fraction = CommonNumbers.CSingle(CMB_Fraction.Text, False, False)

        Dim FractionVal As Single
        FractionVal = 1 - UpdateTotalFraction()

        Dim InErr As Boolean
        InErr = False
        CheckParameterMagnitude(CMB_Fraction, "Fraction", 0, magnitudeValueTypeEnum.ExclusiveMinimum, 100, magnitudeValueTypeEnum.Absolute, InErr, False)
        If InErr = True Then Exit Sub

        'A new only entry here sould be the last entry in the list

        'save rows and cols
        Dim SaveRow, SaveCol As Integer
        With GRD_Data
            SaveRow = .Row
            SaveCol = .Col

            'search for last entry in table
            .Col = 1
            .Row = 1
            ' Scans down to the first row with an empty name. The last grid row is never filled;
            ' reaching it counts as a full table.
            Do While (Len(.Text) > 0) And .Row + 1 <= .Rows - 1
                .Row = .Row + 1
            Loop
            'make sure we've not run out of rows
            If .Row + 1 > .Rows - 1 Then
                MyMsg = "The maximum number of mixtures fluids has been reached. Cannot add any  more fluids."
                MsgBox(MyMsg, MsgBoxStyle.Information, AFTAppName)
                .Row = SaveRow
                .Col = SaveCol
                Exit Sub
            End If

            'If past the last (empty) entry, add entry to mixture cell
            .Text = FluidName

            'Add the fraction to the mixture
            .Col = 2
            .Text = ToSTR(Fraction)

            With TempMixFluid
                .AddMixtureItem()
                ' The IR comes from the selected list item's Tag, and the fraction is stored as a
                ' 0–1 value, for example 25 becomes 0.25.
                .CPMixture(.CPNumFluidsInMixture - 1).FluidIR = SysPropGetIR(CStr(LVW_AvailableFluids.SelectedItems.Item(0).Tag)) 'NOTE THIS CAN BE INCLUDED IN FLUID FRACTION
                .CPMixture(.CPNumFluidsInMixture - 1).Fluidname = FluidName
                .CPMixture(.CPNumFluidsInMixture - 1).MixtureFraction = CommonNumbers.CSingle(CMB_Fraction.Text, False, False) / 100
            End With


            'restore original rows and cols
            .Row = SaveRow
            .Col = SaveCol

        End With

        Dim TotalFraction As Single
        TotalFraction = UpdateTotalFraction()
        LBL_TotalFraction.Text = ToSTR(TotalFraction)
        If TotalFraction <= 100 Then
            CMB_Fraction.Text = ToSTR(100 - UpdateTotalFraction())
        Else
            CMB_Fraction.Text = CStr(0)
        End If

    End Sub
    Private Sub BTN_Cancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Cancel.Click
        ' Callers read Cancelled after the form closes. Load resets it to False.
        Cancelled = True

        Me.Close()
        Exit Sub
    End Sub
    Private Sub BTN_Clear_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Clear.Click
        Dim CustomMessage As String
        Dim Response As Integer
        CustomMessage = "Clear all components in this mixture?"
        Response = MsgBox(CustomMessage, CType(MsgBoxStyle.Question + MsgBoxStyle.OkCancel, MsgBoxStyle), AFTAppName)
        If Response = MsgBoxResult.Cancel Then Exit Sub

        Me.ClearGrid()
        TempMixFluid.ClearAllMixtures()
    End Sub
    Private Sub BTN_MixRemove_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_MixRemove.Click
        If EXE_Mode Then On Error Resume Next

        Dim remmix As Integer
        Dim i As Integer
        Dim TotalFraction As Single
        With GRD_Data
            'Tests to see if their is an item selected in the list
            If .Row = 0 Then Exit Sub

            'for existing row, Return if the Mixture Fraction is not
            'filled in for this row, or if the fluid name is not filled in
            If (Len(.get_TextMatrix(.Row, 1)) = 0) And (Len(.get_TextMatrix(.Row, 2)) = 0) Then Exit Sub


            'Remove the item
            remmix = .Row
            ' AddItem("") right after RemoveItem keeps the row count fixed, and column 0 is
            ' renumbered to match the new order.
            .RemoveItem(remmix)
            .AddItem("")

            'renumber the line items
            For i = 1 To (.Rows - 1)
                .set_TextMatrix(i, 0, ToSTR(i))
            Next i

            With TempMixFluid
                ' The CPMixture entry is removed only when the row index lies within the component
                ' count, which keeps row i aligned with CPMixture(i - 1).
                If remmix <= .CPNumFluidsInMixture Then .RemoveMixtureItem(remmix - 1)
            End With

            TotalFraction = UpdateTotalFraction()
            LBL_TotalFraction.Text = ToSTR(TotalFraction)

            If TotalFraction <= 100 Then
                CMB_Fraction.Text = ToSTR(100 - UpdateTotalFraction())
            Else
                CMB_Fraction.Text = CStr(0)
            End If
        End With
    End Sub
    Private Sub BTN_OK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_OK.Click
        Dim firstnode, lastnode As Integer
        Dim i As Integer
        Dim mixknode As TreeNode

        Dim linestring, FraxMoles, mixstring As String
        Dim iline As Integer

        'CPMixtureNumber holds the number of mixture in list
        'Fluidname holds the name of the mixture (set by form variable)
        'CPNumFluidsInMixture holds the number of NonMixture fluids in the
        'NonMixture number passed by CPMixItemSet

        'TEMP FLUID FOR MIXTURE

        TempMixFluid.FluidName = TXT_NewMixtureName.Text

        Dim newnamekey As String
        If EditMode = False Then
            If FORM_SystemProperties.FluidAlreadyInProject(TXT_NewMixtureName.Text) Then
                Dim CustomMessage As String
                CustomMessage = "The mixture name " & TXT_NewMixtureName.Text & " is already used in this project."
                CustomMessage = CustomMessage & " Please rename this mixture."
                MsgBox(CustomMessage, MsgBoxStyle.Information, AFTAppName)

                If TXT_NewMixtureName.Enabled And TXT_NewMixtureName.Visible Then TXT_NewMixtureName.Focus()
                TXT_NewMixtureName.SelectionStart = 0
                TXT_NewMixtureName.SelectionLength = Len(TXT_NewMixtureName.Text)

                Exit Sub
            End If
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' In edit mode the old tree entry is removed and then added again as a new entry. This is
        ' also why the duplicate-name check above is skipped in edit mode: the mixture's own name
        ' would always match.
        If EditMode Then FORM_SystemProperties.RemoveFluid()

        With TempMixFluid
            Dim MyMixtureNumber As Integer
            MyMixtureNumber = 0

            'find first available mixture location
            Do
                ' Cleared at the start of every pass so that an error code left from an earlier
                ' statement does not keep the loop running.
                Err.Clear()
                MyMixtureNumber = MyMixtureNumber + 1
                newnamekey = MixKey(1, MyMixtureNumber)

                mixknode = FORM_SystemProperties.TVW_ProjectFluids.Nodes.Add(newnamekey, .FluidName & " (mixture)")

                mixknode.Tag = newnamekey

            Loop Until Err.Number = 0
            'For the components in the mixture
            For i = 0 To .CPNumFluidsInMixture - 1
                'NonMixture number is an integer from 1 to n of the number of NonMixtures in the mixture
                'NonMixture number is the position indicator of this NonMixture in the input list of the available NonMixtures
                'Fluid_IR is the IR of the NonMixture with POSITION NUMBER "NonMixture number" in the mixture
                'Non mixture name is fluid name of "NonMixture number" of n NonMixture in the mixture
                'Mixture fraction is the (single) fraction of the .FluidIR NonMixture in the mixture
                'Make sure not to set "visible" to true for the mixture components or you'll have a mess
                'Create mixture fluid fluid names in the treeview
                mixstring = .CPMixture(i).Fluidname & " (" & ToSTR(100 * .CPMixture(i).MixtureFraction) & "%)"

                ' The child key is MixKey(2, n) followed by the component IR. SetupEditMixtures
                ' reads the IR back from this key through SysPropGetIR, so the two must stay in
                ' step.
                linestring = MixKey(2, (MyMixtureNumber)) & ToSTR(.CPMixture(i).FluidIR)

                Dim TmpNode As TreeNode
                TmpNode = mixknode.Nodes.Add(linestring, mixstring)
                ' The Tag holds the 0–1 fraction, not the percentage. SetupEditMixtures multiplies
                ' it by 100 for display.
                TmpNode.Tag = .CPMixture(i).MixtureFraction

                FORM_SystemProperties.AddNewAlias(.CPMixture(i).Fluidname)

            Next i


        End With

        mixknode.Expand()

        Me.Close()

        Exit Sub

    End Sub
    Private Function FluidAlreadyInMixture(ByRef FluidName As String) As Boolean
        'Used by AddtoMixture_click only!

        'Check to see if the fluid has already been added to the system
        FluidAlreadyInMixture = False

        'Record selected cell
        Dim Row, Col As Integer
        With GRD_Data
            Row = .Row
            Col = .Col

            .Col = 1
            .Row = 1
            ' Uses the same scan as the add, so the last grid row is never compared. The grid
            ' cursor is restored on both exit paths.
            Do While (Len(.Text) > 0) And .Row + 1 <= .Rows - 1
                If FluidName = .Text Then
                    FluidAlreadyInMixture = True
                    .Row = Row
                    .Col = Col
                    Exit Function
                Else
                    .Row = .Row + 1
                End If
            Loop

            .Row = Row
            .Col = Col
        End With
    End Function
    ''' <summary>
    ''' Returns True at the first column width or row height that differs from the fixed layout
    ''' values.
    ''' </summary>
    Private Function GridResize()
        ' If an error results from the tests below this branch will go true...
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        With GRD_Data
            GridResize = False
            If .get_ColWidth(0) <> 600 Then
                GridResize = True
                Exit Function
            End If
            If .get_ColWidth(1) <> 1100 Then
                GridResize = True
                Exit Function
            End If
            If .get_ColWidth(2) <> 1100 Then
                GridResize = True
                Exit Function
            End If
            If .get_RowHeight(0) <> 450 Then
                GridResize = True
                Exit Function
            End If

            For i = 1 To (.Rows - 1)
                If .get_RowHeight(i) <> 255 Then
                    GridResize = True
                    Exit Function
                End If
            Next i

        End With
    End Function
    Private Sub TXT_NewMixtureName_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TXT_NewMixtureName.TextChanged

    End Sub
    Private Sub SizeGrid()
        'called once on initialize

        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim TempHeight As Single

        SizeGridGeneric(GRD_Data, 10, 0, False, False)

        TempHeight = 16 * 15

        SetGridMaxRows(GRD_Data, 1)

        With GRD_Data

            For i = 1 To (.Rows - 1)
            Next i

            .set_FixedAlignment(0, 5)
            .set_FixedAlignment(1, 3)
            .set_FixedAlignment(2, 3)
            .set_ColAlignment(0, 5)
            .set_ColAlignment(1, 2)
            .set_ColAlignment(2, 5)
            .set_ColWidth(0, 40)
            .set_ColWidth(1, 180)

        End With
    End Sub
    Private Sub ClearGrid()
        Dim i As Integer

        'Clear the fluid name and fraction on the grid
        With GRD_Data
            For i = 1 To (.Rows - 1)
                .set_TextMatrix(i, 1, "")
                .set_TextMatrix(i, 2, "")
            Next i

            .Row = 1
            .Col = 1
        End With
    End Sub
    Private Sub CreateMixtureForm_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ' LoadFlag is true only between here and the end of the setup steps below.
        If EXE_Mode Then On Error Resume Next

        SetFonts(Me)

        Cancelled = False
        LoadFlag = True

        SetFormStyles(Me, 0)
        SizeGrid()

        GRD_Data.set_TextMatrix(0, 1, "Components in Mixture")


        Dim I As Integer
        For I = 1 To GRD_Data.Rows - 1
            GRD_Data.set_TextMatrix(I, 0, ToSTR(I))
        Next I

        Call LoadFractionCombo()

        ' Called directly because the label text does not change during load, so TextChanged would
        ' not fire. This sets the starting enabled state of OK and Export.
        Call LBL_TotalFraction_TextChanged(Nothing, Nothing)

        LoadFlag = False

        ' The list starts sorted ascending on the first column, matching the sorter's initial
        ' state in the constructor.
        lvwColumnSorter.Column = 0
        lvwColumnSorter.SortOrder = Windows.Forms.SortOrder.Ascending
        LVW_AvailableFluids.Sort()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    End Sub
    ''' <summary>
    ''' Returns a percentage sum on the 0–100 scale. It stops at the first row whose name cell is
    ''' empty, so rows after a gap are never counted.
    ''' </summary>
    Private Function UpdateTotalFraction() As Single
        'This function returns the total of the mixture fractions
        'in the mixture table

        Dim TotalFraction As Single
        TotalFraction = 0
        Dim i As Integer

        With GRD_Data

            For i = 1 To (.Rows - 1)
                If Len(.get_TextMatrix(i, 1)) > 0 Then
                    ' For example, rows of 30 and 20 return 50. CPMixture stores the same values
                    ' as 0.30 and 0.20.
                    TotalFraction = TotalFraction + CommonNumbers.CSingle(CStr(.get_TextMatrix(i, 2)), False, False)
                Else
                    Exit For
                End If
            Next i

        End With

        'CCPMixture modification
        UpdateTotalFraction = TotalFraction
    End Function
    ''' <summary>
    ''' Rebuilds TempMixFluid from the children of the selected tree node. This requires the
    ''' selected node to have at least one child, because FirstNode and LastNode are read.
    ''' </summary>
    Public Sub SetupEditMixtures()
        Dim j, jlast, i, ImixFluid As Integer
        Dim IrIn As String
        Dim Col, Row As Integer

        Col = GRD_Data.Col
        Row = GRD_Data.Row

        ClearGrid()

        Dim TotalFraction As Single
        Dim ParentNode As TreeNode

        'TEMP FLUID FOR MIXTURE

        TempMixFluid = New CFluid

        ParentNode = FORM_SystemProperties.TVW_ProjectFluids.Nodes.Item(FORM_SystemProperties.TVW_ProjectFluids.SelectedNode.Index)

        With TempMixFluid
            .CPFluidIR = 0
            .CPMixtureNumber = 1

            'ImixFluid is the NonMixture number of the fluid in the mixture, from 0 as CPMixture counts
            ImixFluid = -1
            ' Starting at row 0 means the first increment writes row 1. The caller's cell is
            ' restored after the loop.
            GRD_Data.Row = 0

            jlast = ParentNode.LastNode.Index
            For j = ParentNode.FirstNode.Index To jlast
                ImixFluid = ImixFluid + 1
                .AddMixtureItem()

                .CPMixture(ImixFluid).Fluidname = RemoveEndParentheticalString(ParentNode.Nodes.Item(j).Text)
                'fluid IR in not stored in mixture number list....in string
                .CPMixture(ImixFluid).FluidIR = SysPropGetIR(ParentNode.Nodes.Item(j).Name)
                ' The fraction is read from the node Tag as a 0–1 value and shown in the grid
                ' multiplied by 100.
                .CPMixture(ImixFluid).MixtureFraction = CommonNumbers.CSingle(CStr(ParentNode.Nodes.Item(j).Tag), False, False)

                GRD_Data.Row = GRD_Data.Row + 1
                GRD_Data.Col = 1
                GRD_Data.Text = .CPMixture(ImixFluid).Fluidname

                GRD_Data.Col = 2
                GRD_Data.Text = ToSTR(100 * CommonNumbers.CSingle(CStr(.CPMixture(ImixFluid).MixtureFraction), False, False))

            Next j

        End With


        GRD_Data.Col = Col
        GRD_Data.Row = Row

        TotalFraction = UpdateTotalFraction()

        LBL_TotalFraction.Text = ToSTR(TotalFraction)

        If TotalFraction <= 100 Then
            CMB_Fraction.Text = ToSTR(100 - UpdateTotalFraction())
        Else
            CMB_Fraction.Text = CStr(0)
        End If

    End Sub
    Private Sub LoadFractionCombo()
        'Used to load the mixture fraction boxes with singles
        Dim tadd, engscale, i, added As Integer

        With CMB_Fraction
            .BindStart()

            ' Fills the combo with 5, 10, up to 100; the default text is 100.
            For i = 1 To 20
                .AFTListAdd(ToSTR(5 * i), -1)
            Next i

            .BindEnd()

            .Text = "100"
        End With

    End Sub
    Private Function OtherMixturesExist() As Boolean
        '---------------------------------------------------------
        'Determines if there are other mixtures with which
        'to share components with the current mixture.
        '
        'INPUTS:
        'Uses: OriginalMixtureName
        'Called by: SetupMixtureName
        '
        'OUTPUTS:
        'Returns: OtherMixturesExist: True if there are other mixtures
        '                             in the project.
        '------------------------------------------------------------

        Dim tFluidName As String
        Dim Node As TreeNode

        OtherMixturesExist = False

        For Each Node In FORM_SystemProperties.TVW_ProjectFluids.Nodes
            ' Counts only nodes of fluid type 1 whose name differs from OriginalMixtureName, so
            ' the mixture being edited is not counted as another mixture.
            If SysPropFluidType(CStr(Node.Tag)) = 1 And CommonStrings.RemoveEndParentheticalString(Node.Text) <> OriginalMixtureName Then
                OtherMixturesExist = True
                Exit For
            End If
        Next

    End Function
    ''' <summary>
    ''' Runs on every activation, so OriginalMixtureName is re-captured from the text box each time.
    ''' </summary>
    Public Sub SetupMixtureName()
        'Set focus to the mixturename text box
        With TXT_NewMixtureName

            If .Enabled And .Visible Then
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                If .Enabled And .Visible Then .Focus()
            End If

            OriginalMixtureName = .Text

        End With

        'Determines if there are other mixtures with which
        'to share components with the current mixture.
        BTN_SameAs.Enabled = OtherMixturesExist()
    End Sub
    Private Function IsMixtureNameDuplicate() As Boolean
        Dim NewName As Boolean

        NewName = False

        Dim i As Integer
        For i = 1 To COMPDATA.SystemData.NumberOfProjectFluids
            With COMPDATA.SystemData.ProjectFluid(i)

                ' Matches only project fluids that have components, with an exact, case-sensitive
                ' name comparison.
                If .CPNumFluidsInMixture > 0 AndAlso .FluidName = TXT_NewMixtureName.Text Then
                    NewName = True
                    Exit For
                End If

            End With
        Next i

        Return NewName


    End Function
#Region "automaticFractions"
    ''' <summary>
    ''' OK and Export are enabled only while the total is within 0.001 of 100, so the mixture can be
    ''' saved or exported only when it balances. Every handler that changes fractions ends by
    ''' writing LBL_TotalFraction.Text, which re-runs this check.
    ''' </summary>
    Private Sub LBL_TotalFraction_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_TotalFraction.TextChanged
        'ckeck that new total fraction = 100%
        Dim MyDelta As Single
        MyDelta = 0.001
        If Math.Abs(CommonNumbers.CSingle(LBL_TotalFraction.Text, False, False) - 100) < MyDelta Then
            'make sure ok button is live and terminates edit mode
            BTN_OK.Enabled = True
            BTN_ExportMixture.Enabled = True
        Else
            'turn OK button off if total fraction is not correct
            BTN_OK.Enabled = False
            BTN_ExportMixture.Enabled = False
        End If

    End Sub
#End Region
End Class
