' Lets the user pick one Chempak fluid or build a mixture of them, then writes the choice as nodes
' into MainForm.TVW_ProjectFluids. The mode is set by ShowPureData or ShowMixtureData, or by a Tag
' of "mixture" at load. Both fill the available-fluid list, and mixture mode also reloads any
' existing mixture from the tree. The composition grid and TempMixFluid are kept in step: grid row
' r holds the name and percent of TempMixFluid.CPMixture(r - 1). Every add, remove, edit, ratio,
' remainder and import action updates both and then calls UpdateTotalFraction, which enables OK
' and Export only when the percents sum to 100. Option Compare Text makes every string = and <>
' comparison here ignore case.
Option Compare Text

Friend Class CreateMixtureForm

#Region " Definitions "
    ''' <summary>
    ''' Usage modes stored in mvarFormUsageType; LVW_AvailableFluids_DoubleClick compares against
    ''' the literal 1, so formusagePure must stay 1.
    ''' </summary>
    Friend Enum formusageEnum As Integer
        formusagePure = 1
        formusageMixture = 2
    End Enum

    ' Column sorter for listview
    Private ColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Set True at the start of CreateMixtureForm_Load and False at its end.
    ''' </summary>
    Friend Loading As Integer
    ''' <summary>
    ''' Working mixture the form edits, its CPMixture list paired with grid rows 1 onward (row r
    ''' with index r - 1); CreateMixtureForm_Load replaces it with a fresh instance before any
    ''' mixture is loaded into it.
    ''' </summary>
    Friend TempMixFluid As New CFluid
    ''' <summary>
    ''' The methods here that save and restore grid focus declare locals with these same names, so
    ''' they never update these form-level fields.
    ''' </summary>
    Friend RowOnFocus As Integer
    Friend ColOnFocus As Integer
    ''' <summary>
    ''' Reset to False on load; BTN_OK_Click copies it into Editing.
    ''' </summary>
    Friend EditMode As Boolean
    ''' <summary>
    ''' Captured by SetupMixtureName after the name box is filled, so it holds the name shown when
    ''' the form opened.
    ''' </summary>
    Friend OriginalMixtureName As String

    ' this variable holds the value that was passed upon loading of this form
    Private mvarFormUsageType As Integer

    ''' <summary>
    ''' Names accepted by IsChempakDemoFluid; the array stays Nothing until SetupDemoChempakFluids
    ''' runs.
    ''' </summary>
    Friend DemoChempakFluids() As String
    ''' <summary>
    ''' ReDim with 5 gives indices 0 to 5, six entries; they are lower case, but matches against
    ''' them ignore case under Option Compare Text.
    ''' </summary>
    Private Sub SetupDemoChempakFluids()
        ReDim DemoChempakFluids(5)
        DemoChempakFluids(0) = "air"
        DemoChempakFluids(1) = "helium"
        DemoChempakFluids(2) = "hydrogen"
        DemoChempakFluids(3) = "nitrogen"
        DemoChempakFluids(4) = "oxygen"
        DemoChempakFluids(5) = "water"
    End Sub
#End Region

#Region " Form Entry Points "
    ''' <summary>
    ''' Sets the mode before SetupMixtureForm so that Help, OK and double-click branch for
    ''' single-fluid use; passing True lists the full index range. It then hides the mixture-only
    ''' controls, enables OK at once since only a list selection is needed, and shrinks the form to
    ''' 351 pixels high.
    ''' </summary>
    Friend Sub ShowPureData()
        If EXE_Mode Then On Error Resume Next
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        mvarFormUsageType = formusageEnum.formusagePure

        Call SetupMixtureForm(True)
        ' With no Chempak fluids after the list load nothing can be chosen, so the layout changes
        ' below are skipped.
        If Fluid.NumChempakFluids = 0 Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        GBX_MixtureProperties.Visible = False
        BTN_AddToMixture.Visible = False
        LBL_Fraction.Visible = False
        TXT_Fraction.Visible = False
        LBL_PercentSign_MassMole.Visible = False
        BTN_OK.Enabled = True

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.Text = "Select Fluid"
        Me.Height = 351
    End Sub

    ''' <summary>
    ''' Fills the name box with the default name and rebuilds the available-fluid list; ShowLDB
    ''' decides whether list entries 601 through 755 are included.
    ''' </summary>
    Friend Sub SetupMixtureForm(ByVal ShowLDB As Boolean)

        TXT_NewMixtureName.Text = GetNewMixtureDefaultName()

        Call LoadFluidsIntoList(LVW_AvailableFluids, ShowLDB)

        If Fluid.NumChempakFluids = 0 Then
            Exit Sub
        End If

    End Sub

    Private Function GetNewMixtureDefaultName() As String
        Return "New Mixture"
    End Function

    ''' <summary>
    ''' Rebuilds the list from scratch: items and columns are cleared, five columns added, then one
    ''' row per named Chempak fluid. Each item's Name key is Fluid.MixKey(0, 0) followed by the
    ''' 1-based fluid index; BTN_AddToMixture_Click passes that key to Fluid.SysPropGetIR, and
    ''' BTN_Search_Click rebuilds it to reselect an item.
    ''' </summary>
    Private Sub LoadFluidsIntoList(ByVal FluidList As System.Windows.Forms.ListView, Optional ByVal LoadLDB As Boolean = True)

        Try
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Call FluidList.Items.Clear()
            Call FluidList.Columns.Clear()
            Call FluidList.Columns.Add("Name", 150, HorizontalAlignment.Left)
            Call FluidList.Columns.Add("Synonym #1", 100, HorizontalAlignment.Left)
            Call FluidList.Columns.Add("Synonym #2", 100, HorizontalAlignment.Left)
            Call FluidList.Columns.Add("Formula", 50, HorizontalAlignment.Left)
            Call FluidList.Columns.Add("Structure", 125, HorizontalAlignment.Left)

            Call CheckChempakAvailability()

            Dim I As Integer, FluidItem As ListViewItem

            ' Only a ChempakStatus of 1 lists fluids; any other value leaves one placeholder row.
            ' If the loaded count is 0 a disk load is tried once, and an empty result exits, with
            ' the Finally block still restoring the cursor.
            If ChempakStatus = 1 Then

                If Fluid.NumChempakFluids = 0 Then
                    Call Fluid.LoadChempakFluidsFromDisk()
                    If Fluid.NumChempakFluids = 0 Then
                        Exit Sub
                    End If
                End If

                ' Indices run from 1, and entries whose name is empty or whitespace are skipped,
                ' so the list can have gaps in its index keys.
                For I = 1 To Fluid.NumChempakFluids
                    If Not String.IsNullOrWhiteSpace(Fluid.ChempakFluids(I).Name) Then

                        ' When LoadLDB is False indices 601 to 755 are left out; e.g. index 700 is
                        ' listed only when LoadLDB is True, while 42 and 800 are always listed.
                        If LoadLDB Or (I <= 600 Or I > 755) Then
                            FluidItem = New ListViewItem
                            FluidItem.Text = Fluid.ChempakFluids(I).Name
                            FluidItem.Name = Fluid.MixKey(0, 0) & I
                            With FluidItem
                                Call .SubItems.Add(Fluid.ChempakFluids(I).Synonym1)
                                Call .SubItems.Add(Fluid.ChempakFluids(I).Synonym2)
                                Call .SubItems.Add(Fluid.ChempakFluids(I).Formula)
                                Call .SubItems.Add(Fluid.ChempakFluids(I).Struct)
                            End With
                            Call FluidList.Items.Add(FluidItem)
                        End If

                    End If
                Next I

            Else
                Call FluidList.Items.Add("No Chempak Fluids Available")

            End If

            ' Preselects the first row so OK or Add works without a click; in the no-Chempak case
            ' that is the placeholder row. Focus is only set when the control can take it.
            If FluidList.Items.Count > 0 Then
                FluidList.Items(0).Selected = True
            End If
            If FluidList.Enabled AndAlso FluidList.Visible Then
                Call FluidList.Focus()
            End If

        Catch ex As Exception
            ' Any failure while filling the list is reported under this form and method name
            ' rather than raised to the caller.
            Call ShowErrorMessage(ex, "CreateMixtureForm", "LoadFluidsIntoList")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' True only when DemoType is 1 or 3 and the trimmed text equals one of DemoChempakFluids,
    ''' ignoring case, so " Water" matches "water". In those two modes DemoChempakFluids must
    ''' already be filled by SetupDemoChempakFluids, because its Count is read.
    ''' </summary>
    Friend Function IsChempakDemoFluid(ByVal FluidText As String) As Boolean

        If DemoType = 1 Or DemoType = 3 Then
            For I As Integer = 0 To DemoChempakFluids.Count - 1
                If Trim(FluidText) = DemoChempakFluids(I) Then
                    Return True
                End If
            Next
        End If
        IsChempakDemoFluid = False

    End Function

    ''' <summary>
    ''' Compares against column 1 from row 1 downward, ignoring case, and stops at the first empty
    ''' name. The scan moves CurrentCell, so the user's cell is restored on both the match and
    ''' no-match paths.
    ''' </summary>
    Private Function FluidAlreadyInMixture(ByVal FluidName As String) As Boolean

        With GRD_Composition
            Dim RowOnFocus As Integer, ColOnFocus As Integer
            RowOnFocus = .CurrentCell.RowIndex
            ColOnFocus = .CurrentCell.ColumnIndex

            .CurrentCell = .Item(1, 1)
            ' Tested before each step: the loop ends on an empty cell or once CurrentCell is the
            ' last (Total) row, so with 12 rows at most rows 1 to 10 are compared.
            Do Until .CurrentCell.Value Is Nothing OrElse .CurrentCell.RowIndex + 1 > .RowCount - 1
                If FluidName = .CurrentCell.Value Then
                    .CurrentCell = .Item(ColOnFocus, RowOnFocus)
                    FluidAlreadyInMixture = True
                    Exit Function
                End If
                .CurrentCell = .Item(.CurrentCell.ColumnIndex, .CurrentCell.RowIndex + 1)
            Loop
            .CurrentCell = .Item(ColOnFocus, RowOnFocus)
        End With
        FluidAlreadyInMixture = False

    End Function

    ''' <summary>
    ''' Column 1 takes the width left after columns 0 (25) and 2 (100) and a 20 pixel allowance;
    ''' e.g. a 400 wide grid gives column 1 a width of 255.
    ''' </summary>
    Private Sub SizeGrid()

        With GRD_Composition
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Item(0, 0).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Item(1, 0).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Item(2, 0).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(0).Width = 25
            .Columns(2).Width = 100
            .Columns(1).Width = .Width - .Columns(0).Width - .Columns(2).Width - 20
        End With

    End Sub

    ''' <summary>
    ''' Empties the name and fraction cells of rows 1 to RowCount - 2 and zeroes the Total row.
    ''' TempMixFluid is not touched, so callers clear it separately when both must be empty.
    ''' </summary>
    Private Sub ClearGrid()

        Dim I As Integer
        With GRD_Composition
            For I = 1 To .Rows.Count - 2
                .Item(1, I).Value = Nothing
                .Item(2, I).Value = Nothing
            Next I
            .Item(2, .Rows.Count - 1).Value = 0
            .CurrentCell = .Item(1, 1)
        End With
        TXT_Fraction.Clear()

    End Sub

    ''' <summary>
    ''' Sums column 2 over rows 1 to RowCount - 2, stopping at the first row with an empty name, so
    ''' components must sit in contiguous rows from row 1. OK and Export are enabled only when the
    ''' sum is within 0.001 of 100; e.g. 33.3 + 33.3 + 33.4 enables them, 60 + 39 disables them.
    ''' Callers write the returned sum into the Total row themselves.
    ''' </summary>
    Private Function UpdateTotalFraction() As Single
        Dim I As Integer, CurrentValue As Single
        CurrentValue = 0

        With GRD_Composition
            For I = 1 To .RowCount - 2
                If Len(.Item(1, I).Value) <= 0 Then Exit For
                CurrentValue = CurrentValue + CSingle(CStr(.Item(2, I).Value), False, False)
            Next I
        End With

        If Math.Abs(CSingle(CStr(CurrentValue), False, False) - 100) < 0.001 Then
            BTN_OK.Enabled = True
            BTN_ExportMixture.Enabled = True
        Else
            BTN_OK.Enabled = False
            BTN_ExportMixture.Enabled = False
        End If

        Return CurrentValue
    End Function

    ''' <summary>
    ''' Rebuilds the grid and TempMixFluid from the children of the first node in
    ''' MainForm.TVW_ProjectFluids. BTN_OK_Click makes those children with text "Name (x%)", a key
    ''' ending in the fluid's IR, and a Tag holding the fraction as 0 to 1.
    ''' </summary>
    Friend Sub SetupEditMixtures()

        With GRD_Composition

            Dim I As Integer, Item As System.Windows.Forms.TreeNode
            Dim RootNode As System.Windows.Forms.TreeNode

            Call ClearGrid()
            TempMixFluid.CPFluidIR = 0
            TempMixFluid.CPMixtureNumber = 1

            RootNode = MainForm.TVW_ProjectFluids.Nodes(0)

            For I = 1 To RootNode.Nodes.Count
                Item = RootNode.Nodes.Item(I - 1)
                TempMixFluid.AddMixtureItem()
                With TempMixFluid.CPMixture(I - 1)
                    ' The trailing percent in parentheses is stripped from the node text, the IR
                    ' comes from the node key, and the Tag fraction is shown times 100; e.g. Tag
                    ' 0.25 shows 25 in column 2.
                    .FluidName = RemoveEndParentheticalString(Item.Text)
                    .FluidIR = Fluid.SysPropGetIR(Item.Name)
                    .MixtureFraction = CSingle(CStr(Item.Tag), False, False)
                    GRD_Composition.Item(1, I).Value = .FluidName
                    GRD_Composition.Item(2, I).Value = .MixtureFraction * 100
                End With
            Next I
            ' The total is taken only after all rows are filled, so OK and Export become enabled
            ' when the loaded fractions add up to 100.
            .Item(2, .Rows.Count - 1).Value = UpdateTotalFraction()

        End With

    End Sub

    ''' <summary>
    ''' Selects the whole name so typing replaces it, and only sets focus when the box can take it.
    ''' </summary>
    Friend Sub SetupMixtureName()
        If TXT_NewMixtureName.Enabled AndAlso TXT_NewMixtureName.Visible Then
            TXT_NewMixtureName.SelectionStart = 0
            TXT_NewMixtureName.SelectionLength = Len(TXT_NewMixtureName.Text)
            TXT_NewMixtureName.Focus()
        End If
        OriginalMixtureName = TXT_NewMixtureName.Text

    End Sub

    ''' <summary>
    ''' Mixture-mode entry point; passing False leaves list entries 601 to 755 out. When the first
    ''' tree node already has children, the existing mixture, its basis and its name are loaded for
    ''' editing; otherwise the grid stays empty with the default name. The form grows to 727 pixels
    ''' high to show the composition controls.
    ''' </summary>
    Friend Sub ShowMixtureData()
        If EXE_Mode Then On Error Resume Next
        Cursor.Current = Cursors.WaitCursor

        mvarFormUsageType = formusageEnum.formusageMixture

        Call SetupMixtureForm(False)
        If Fluid.NumChempakFluids = 0 Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        If MainForm.TVW_ProjectFluids.Nodes.Count > 0 Then
            If MainForm.TVW_ProjectFluids.Nodes(0).Nodes.Count > 0 Then

                Call SetupEditMixtures()

                Select Case MixtureBasis
                    Case CCPMixture.CPMixtureBasisEnum.CPMixtureBasisMass
                        OPT_MixtureBasis_Mass.Checked = True
                    Case CCPMixture.CPMixtureBasisEnum.CPMixtureBasisMole
                        OPT_MixtureBasis_Mole.Checked = True
                End Select

                TXT_NewMixtureName.Text = WorkingFluidObj.FluidName

            End If
        End If

        Cursor.Current = Cursors.Default
        Me.Text = "Specify Mixture"
        Me.Height = 727

    End Sub
#End Region

#Region " Form Level Handlers "
    ''' <summary>
    ''' Builds the composition grid before anything reads it: 3 columns and 12 rows. Row 0 is the
    ''' header, rows 1 to 10 hold components numbered 1 to 10, and row 11 is the Total row. Rows 0
    ''' and 11 and columns 0 and 1 are read-only, so the user types only fractions in column 2,
    ''' while names come in through Add or Import.
    ''' </summary>
    Private Sub CreateMixtureForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If EXE_Mode Then On Error Resume Next

        Loading = True
        EditMode = False

        Call SetFonts(Me)

        ColumnSorter = New ListViewColumnSorter(0, SortOrder.Ascending)
        LVW_AvailableFluids.ListViewItemSorter = ColumnSorter

        Dim I As Integer
        With GRD_Composition
            .ColumnCount = 3
            .RowCount = 12
            .Rows(0).ReadOnly = True
            .Columns(0).ReadOnly = True
            .Rows(0).DefaultCellStyle.BackColor = Color.LightGray
            .Columns(0).DefaultCellStyle.BackColor = Color.LightGray
            .Rows(0).DefaultCellStyle.ForeColor = Color.Black
            .Columns(0).DefaultCellStyle.ForeColor = Color.Black
            ' Selection colours equal the normal colours, so the fixed header row and number
            ' column do not highlight when selected.
            .Rows(0).DefaultCellStyle.SelectionBackColor = .Rows(0).DefaultCellStyle.BackColor
            .Columns(0).DefaultCellStyle.SelectionBackColor = .Columns(0).DefaultCellStyle.BackColor
            .Rows(0).DefaultCellStyle.SelectionForeColor = .Rows(0).DefaultCellStyle.ForeColor
            .Columns(0).DefaultCellStyle.SelectionForeColor = .Columns(0).DefaultCellStyle.ForeColor
            .CurrentCell = .Item(0, 0)
            For I = 1 To .Rows.Count - 2
                .Item(0, I).Value = CStr(I)
            Next I
            .Item(1, 0).Value = "Components in Mixture"
            .Rows(.RowCount - 1).ReadOnly = True
            .Item(0, .RowCount - 1).Style.BackColor = Color.LightGray
            .Item(1, .RowCount - 1).Style.BackColor = Color.LightGray
            .Item(0, .RowCount - 1).Style.ForeColor = Color.Black
            .Item(1, .RowCount - 1).Style.ForeColor = Color.Black
            .Item(0, .RowCount - 1).Style.SelectionBackColor = .Item(0, .RowCount - 1).Style.BackColor
            .Item(1, .RowCount - 1).Style.SelectionBackColor = .Item(1, .RowCount - 1).Style.BackColor
            .Item(0, .RowCount - 1).Style.SelectionForeColor = .Item(0, .RowCount - 1).Style.ForeColor
            .Item(1, .RowCount - 1).Style.SelectionForeColor = .Item(1, .RowCount - 1).Style.ForeColor
            .Item(1, .RowCount - 1).Value = "Total (%)"
            .Item(1, .RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .Item(2, .RowCount - 1).Value = 0
            .Columns(1).ReadOnly = True
        End With

        Call SizeGrid()

        OPT_MixtureBasis_Mass.Checked = True
        BTN_ExportMixture.Enabled = False

        ' A fresh TempMixFluid must exist before ShowMixtureData fills it from the project tree.
        TempMixFluid = New CFluid

        ' A Tag of "mixture", in any case, opens the form in mixture mode and is then cleared;
        ' otherwise the usage mode is not set here.
        If Me.Tag = "mixture" Then
            Call ShowMixtureData()
            Me.Tag = Nothing
        End If
        Call SetupMixtureName()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Loading = False

    End Sub

#End Region

#Region " Controls "
    ''' <summary>
    ''' Appends the selected list fluid with the percent in TXT_Fraction. Checks run in order:
    ''' fraction text present, a fluid selected, fluid not already in the grid, and fraction passing
    ''' CheckParameterMagnitude. Each failure beeps or shows a message and exits before the grid is
    ''' touched.
    ''' </summary>
    Private Sub BTN_AddToMixture_Click() Handles BTN_AddToMixture.Click

        Dim NewFluidName As String, NewFluidFraction As Single, ListItem As String

        ' Ensure that a fraction has been specified, otherwise do nothing
        If TXT_Fraction.Text.Length = 0 Then
            Beep()
            Exit Sub
        End If

        ' Ensure that a new fluid has been selected
        With LVW_AvailableFluids
            If .SelectedItems.Count > 0 Then
                NewFluidName = .SelectedItems(0).Text
            Else
                Beep()
                Exit Sub
            End If
        End With

        If FluidAlreadyInMixture(NewFluidName) Then
            Beep()
            ListItem = "This fluid has already been added to the project."
            MsgBox(ListItem, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        ' The percent is parsed before the range check, and AllParametersPass decides whether to
        ' go on.
        NewFluidFraction = CSingle(TXT_Fraction.Text, False, False)
        Dim AllParametersPass As Boolean = True
        Call CheckParameterMagnitude(TXT_Fraction, "Fraction", 0, 1, 100, 0, AllParametersPass)

        If Not AllParametersPass Then Exit Sub

        With GRD_Composition
            Dim RowOnFocus As Integer, ColOnFocus As Integer
            RowOnFocus = .CurrentCell.RowIndex
            ColOnFocus = .CurrentCell.ColumnIndex

            ' Walks down column 1 to the first empty name; if the walk ends on the Total row, all
            ' ten component rows are full and focus is restored before leaving.
            .CurrentCell = .Item(1, 1)
            Do Until .CurrentCell.Value Is Nothing OrElse .CurrentCell.RowIndex + 1 > .RowCount - 1
                .CurrentCell = .Item(.CurrentCell.ColumnIndex, .CurrentCell.RowIndex + 1)
            Loop

            If .CurrentCell.RowIndex + 1 > .RowCount - 1 Then
                Beep()
                ListItem = "The maximum number of mixtures fluids has been reached. Cannot add any more fluids."
                Call MsgBox(ListItem, MsgBoxStyle.Information, AFTAppName)
                .CurrentCell = .Item(ColOnFocus, RowOnFocus)
                Exit Sub
            End If
            ' The name goes in column 1 and the percent in column 2 of the same row. TempMixFluid
            ' gets a matching entry with the fraction divided by 100 (25 becomes 0.25), keeping
            ' row r paired with CPMixture(r - 1).
            .CurrentCell.Value = NewFluidName
            .CurrentCell = .Item(2, .CurrentCell.RowIndex)
            .CurrentCell.Value = NewFluidFraction

            With TempMixFluid
                Call .AddMixtureItem()
                ' The IR comes from the selected list item's Name key built in LoadFluidsIntoList.
                .CPMixture(.CPNumFluidsInMixture - 1).FluidIR = Fluid.SysPropGetIR(LVW_AvailableFluids.SelectedItems(0).Name)
                .CPMixture(.CPNumFluidsInMixture - 1).FluidName = NewFluidName
                .CPMixture(.CPNumFluidsInMixture - 1).MixtureFraction = CSingle(TXT_Fraction.Text, False, False) / 100
            End With

            .CurrentCell = .Item(ColOnFocus, RowOnFocus)

        End With

        Dim NewFraction As Single
        NewFraction = UpdateTotalFraction()
        GRD_Composition.Item(2, GRD_Composition.Rows.Count - 1).Value = CStr(NewFraction)

        ' TXT_Fraction is refilled with what is left to reach 100; e.g. after adding 60 to an
        ' empty mixture it shows 40, and above 100 it shows 0. The remove, import, ratio and
        ' remainder handlers end with the same update.
        If NewFraction <= 100 Then
            TXT_Fraction.Text = CStr(100 - UpdateTotalFraction)
        Else
            TXT_Fraction.Text = CStr(0)
        End If

    End Sub

    Private Sub BTN_Cancel_Click() Handles BTN_Cancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the mixture as one comma-separated line to a .cpt file the user names; any dialog
    ''' result other than OK exits without writing.
    ''' </summary>
    Private Sub BTN_ExportMixture_Click() Handles BTN_ExportMixture.Click
        If EXE_Mode Then On Error Resume Next

        Dim [Error] As Boolean = False

        Dim SaveFileDialog As New SaveFileDialog
        SaveFileDialog.Title = "Export Chempak Mixture"
        SaveFileDialog.Filter = "Chempak Mixture Transfer (*.cpt)|*.cpt"
        SaveFileDialog.FilterIndex = 1
        SaveFileDialog.DefaultExt = "cpt"
        SaveFileDialog.FileName = TXT_NewMixtureName.Text & ".cpt"
        Select Case SaveFileDialog.ShowDialog
            Case Windows.Forms.DialogResult.Cancel
                [Error] = True
            Case Windows.Forms.DialogResult.OK
            Case Else
                Beep()
                Dim ListItem As String
                ListItem = "An error occurred while saving to file."
                MsgBox(ListItem, MsgBoxStyle.Exclamation, AFTAppName)
                [Error] = True
        End Select
        If [Error] Then Exit Sub

        ' FreeFile supplies an unused file number; opening for output replaces any existing file
        ' of that name.
        Dim FileID As Integer : FileID = FreeFile()
        FileOpen(FileID, SaveFileDialog.FileName, OpenMode.Output)

        Dim I As Integer, Line As String
        Dim MixBasisStr As String

        If OPT_MixtureBasis_Mass.Checked Then
            MixBasisStr = "Mass"
        Else
            MixBasisStr = "Mole"
        End If

        ' Field order: mixture name, the word Mass or Mole, component count, then for each
        ' component its name, IR and fraction as 0 to 1. E.g. a 60/40 mass mixture of fluids A and
        ' B writes "Name,Mass,2,A,<IR of A>,0.6,B,<IR of B>,0.4". BTN_ImportMixture_Click reads
        ' this same order back.
        Line = RemoveFluidComma(TXT_NewMixtureName.Text, Chr(21)) & "," & MixBasisStr & "," & TempMixFluid.CPNumFluidsInMixture
        With TempMixFluid
            For I = 0 To .CPNumFluidsInMixture - 1
                ' Commas inside fluid names are swapped for Chr(21) so they do not split fields.
                ' The import reverses this with AddFluidComma.
                Line = Line & "," & _
                        RemoveFluidComma(.CPMixture(I).FluidName, Chr(21)) & "," & _
                        .CPMixture(I).FluidIR & "," & _
                        .CPMixture(I).MixtureFraction
            Next I
        End With

        PrintLine(FileID, Line)

        FileClose(FileID)

    End Sub

    ''' <summary>
    ''' Asks first; on confirm empties the grid, disables OK and Export and clears TempMixFluid, so
    ''' grid and list are empty together. BTN_ImportMixture_Click calls this handler to clear an
    ''' existing mixture.
    ''' </summary>
    Private Sub BTN_ClearAllComponents_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles BTN_ClearAllComponents.Click
        Dim ListItem As String

        ListItem = "Clear all components in this mixture?"
        If MsgBox(ListItem, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, AppName) = MsgBoxResult.Cancel Then Exit Sub

        Call ClearGrid()
        BTN_OK.Enabled = False
        BTN_ExportMixture.Enabled = False
        Call TempMixFluid.ClearAllMixtures()

    End Sub

    ''' <summary>
    ''' Opens the help topic for the current mode; when no mode has been set neither case matches
    ''' and no help is shown.
    ''' </summary>
    Private Sub BTN_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Help.Click
        Select Case mvarFormUsageType
            Case Is = CreateMixtureForm.formusageEnum.formusagePure
                Call Help.ShowHelp(Me, HelpFilePath, HelpNavigator.Topic, "Selecting_a_Chempak_Fluid.html")
            Case Is = CreateMixtureForm.formusageEnum.formusageMixture
                Call Help.ShowHelp(Me, HelpFilePath, HelpNavigator.Topic, "Creating_Liquid_and_Gas_Mixtures.html")
        End Select
    End Sub

    ''' <summary>
    ''' Loads a mixture from a .cpt file written by BTN_ExportMixture_Click. GetStringData,
    ''' GetIntegerData and GetSingleData all advance the shared Position, so fields must be read in
    ''' exactly the file's order.
    ''' </summary>
    Private Sub BTN_ImportMixture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ImportMixture.Click
        If EXE_Mode Then On Error Resume Next

        Dim OpenFileDialog As New OpenFileDialog
        OpenFileDialog.Title = "Import Chempak Mixture"
        OpenFileDialog.Filter = "Chempak Mixture Transfer (*.cpt)|*.cpt"
        OpenFileDialog.DefaultExt = ".cpt"
        OpenFileDialog.FilterIndex = 1
        OpenFileDialog.FileName = "*.cpt"
        OpenFileDialog.Multiselect = False
        Select Case OpenFileDialog.ShowDialog
            Case Windows.Forms.DialogResult.Cancel
                Exit Sub
            Case Windows.Forms.DialogResult.OK
            Case Else
                Beep()
                Dim ListItem As String
                ListItem = "An error occurred while opening the file."
                MsgBox(ListItem, MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
        End Select

        ' A filled row 1 means the grid holds components; the clear handler asks before removing
        ' them, and if the user cancels, row 1 is still filled and the import stops.
        If GRD_Composition.Item(1, 1).Value <> "" Then
            Call BTN_ClearAllComponents_Click(sender, e)
            If GRD_Composition.Item(1, 1).Value <> "" Then Exit Sub
        End If

        Dim FileID As Integer : FileID = FreeFile()
        FileOpen(FileID, OpenFileDialog.FileName, OpenMode.Input)
        ' An empty file is closed and ignored.
        If EOF(FileID) Then
            FileClose(FileID)
            Exit Sub
        End If

        ' Only the first line of the file is read; every field comes from it.
        Dim Line As String : Line = LineInput(FileID)
        Dim SepType As sepTypeEnum : SepType = sepTypeEnum.sepTypeComma

        Dim Position As Integer : Position = 1
        Dim PropString As String : PropString = "" : Dim [Error] As Integer
        Dim NumFluids As Integer, FluidString As String
        Dim ItemIR As Integer
        Dim I As Integer, CurrentFraction As Single

        ' Extract the mixture name
        Call GetStringData(Line, Position, 0, PropString, [Error])
        PropString = AddFluidComma(PropString)
        TXT_NewMixtureName.Text = PropString

        ' Extract the mixture basis and set the options
        FluidString = ""
        Call GetStringData(Line, Position, 0, FluidString, [Error])
        ' The basis field may be the word Mass or Mole, in any case, or the number 1 or 2. It sets
        ' MixtureBasis, the option buttons, the grid header and the fraction label together; any
        ' other value leaves the current basis as it was.
        If FluidString = "Mass" OrElse (Integer.TryParse(FluidString, ItemIR) AndAlso ItemIR = 1) Then
            MixtureBasis = CCPMixture.CPMixtureBasisEnum.CPMixtureBasisMass
            OPT_MixtureBasis_Mass.Checked = True
            GRD_Composition.Item(2, 0).Value = "Mass Fraction (%)"
            LBL_Fraction.Text = "Mass &Fraction:"
        ElseIf FluidString = "Mole" OrElse (Integer.TryParse(FluidString, ItemIR) AndAlso ItemIR = 2) Then
            MixtureBasis = CCPMixture.CPMixtureBasisEnum.CPMixtureBasisMole
            OPT_MixtureBasis_Mole.Checked = True
            GRD_Composition.Item(2, 0).Value = "Mole Fraction (%)"
            LBL_Fraction.Text = "Mole &Fraction:"
        End If

        ' Determine the number of entries then extract the data
        NumFluids = 0
        Call GetIntegerData(Line, Position, 0, NumFluids, [Error])
        For I = 1 To NumFluids

            FluidString = ""
            Call GetStringData(Line, Position, 0, FluidString, [Error])
            FluidString = AddFluidComma(FluidString)
            ItemIR = 0
            Call GetIntegerData(Line, Position, 0, ItemIR, [Error])

            ' Each component must be found in the available list by IR and name. The first one
            ' that is not found clears the grid and TempMixFluid and ends the import, so no
            ' partial component list is kept. Its fraction field is read only after this check
            ' passes.
            If Fluid.IsFluidInChempakList(LVW_AvailableFluids, ItemIR, FluidString) Then

                CurrentFraction = 0
                Call GetSingleData(Line, Position, 0, CurrentFraction, [Error])

                With GRD_Composition
                    .Item(1, I).Value = FluidString
                    .Item(2, I).Value = CurrentFraction * 100
                    With TempMixFluid
                        Call .AddMixtureItem()
                        .CPMixture(.CPNumFluidsInMixture - 1).FluidIR = ItemIR
                        .CPMixture(.CPNumFluidsInMixture - 1).FluidName = FluidString
                        .CPMixture(.CPNumFluidsInMixture - 1).MixtureFraction = CurrentFraction
                    End With
                End With

            Else
                Call ClearGrid()
                Call TempMixFluid.ClearAllMixtures()
                FileClose(FileID)
                Exit Sub
            End If
        Next I

        Dim NewFraction As Single
        NewFraction = UpdateTotalFraction()
        GRD_Composition.Item(2, GRD_Composition.Rows.Count - 1).Value = CStr(NewFraction)

        If NewFraction <= 100 Then
            TXT_Fraction.Text = CStr(100 - UpdateTotalFraction)
        Else
            TXT_Fraction.Text = CStr(0)
        End If

        FileClose(FileID)

    End Sub

    ''' <summary>
    ''' Removes the component on the grid's current row, which must lie between row 1 and row
    ''' RowCount - 2 and have both name and fraction filled; otherwise it beeps and exits.
    ''' </summary>
    Private Sub BTN_RemoveComponent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RemoveComponent.Click
        If EXE_Mode Then On Error Resume Next
        Dim I As Integer, NewFraction As Single, J As Integer

        With GRD_Composition
            If .CurrentCell.RowIndex = 0 OrElse _
                    .CurrentCell.RowIndex >= .Rows.Count - 1 Then
                Beep()
                Exit Sub
            End If

            If .Item(1, .CurrentCell.RowIndex).Value Is Nothing OrElse _
                    .Item(2, .CurrentCell.RowIndex).Value Is Nothing Then
                Beep()
                Exit Sub
            End If
        End With

        I = 0
        With GRD_Composition
            I = .CurrentCell.RowIndex
            For J = 1 To .Columns.Count - 1
                .Item(J, I).Value = Nothing
            Next J

            ' Rows must stay contiguous because UpdateTotalFraction and the add scan both stop at
            ' the first empty name. Each row below the cleared one moves up one place. For
            ' example, with 3 components and row 2 removed, row 2 takes row 3 and row 3 is
            ' cleared.
            If I <= TempMixFluid.CPNumFluidsInMixture Then
                For J = I To TempMixFluid.CPNumFluidsInMixture - 1
                    .Item(1, J).Value = .Item(1, J + 1).Value
                    .Item(2, J).Value = .Item(2, J + 1).Value
                Next J
                .Item(1, TempMixFluid.CPNumFluidsInMixture).Value = Nothing
                .Item(2, TempMixFluid.CPNumFluidsInMixture).Value = Nothing
            End If
        End With

        ' Index I - 1 is the TempMixFluid entry paired with the cleared grid row.
        With TempMixFluid
            If I <= .CPNumFluidsInMixture Then
                Call .RemoveMixtureItem(I - 1)
            End If
        End With

        NewFraction = UpdateTotalFraction()
        GRD_Composition.Item(2, GRD_Composition.Rows.Count - 1).Value = CStr(NewFraction)

        If NewFraction <= 100 Then
            TXT_Fraction.Text = CStr(100 - UpdateTotalFraction)
        Else
            TXT_Fraction.Text = CStr(0)
        End If
    End Sub

    ''' <summary>
    ''' Writes the choice into MainForm.TVW_ProjectFluids and closes with OK; RemoveFluid runs first
    ''' in both modes. If no mode was set, neither case matches and the form still closes with OK.
    ''' </summary>
    Private Sub BTN_OK_Click() Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next
        Editing = EditMode

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim NodeName As String, NodeProp As String, NewNode As System.Windows.Forms.TreeNode
        Dim ItemNumber As Integer, ItemName As String, SubItem As System.Windows.Forms.TreeNode

        Select Case mvarFormUsageType
            Case Is = formusageEnum.formusagePure
                If LVW_AvailableFluids.SelectedItems.Count = 0 Then
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    Beep()
                    Exit Sub
                End If
                Call RemoveFluid()
                ItemNumber = 0
                ' Err.Number is cleared before each try; with EXE_Mode on, On Error Resume Next
                ' lets the loop repeat while Nodes.Add raises an error. The pure-fluid node takes
                ' the list item's Name as key and the fluid name as text.
                Do
                    Err.Number = 0
                    ItemNumber = ItemNumber + 1
                    ItemName = Fluid.MixKey(0, ItemNumber)
                    NewNode = MainForm.TVW_ProjectFluids.Nodes.Add(LVW_AvailableFluids.SelectedItems(0).Name, LVW_AvailableFluids.SelectedItems(0).Text)
                Loop While Err.Number <> 0
            Case Is = formusageEnum.formusageMixture
                With TempMixFluid
                    ' A mixture needs 2 to 10 components; outside that range a message is shown
                    ' and the form stays open.
                    If .CPNumFluidsInMixture <= 1 Then
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        Dim ListItem1
                        ListItem1 = "Mixture must have at least two components."
                        MsgBox(ListItem1, vbInformation, AFTAppName)
                        Exit Sub
                    End If

                    If .CPNumFluidsInMixture > 10 Then
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        Dim ListItem
                        ListItem = "Chempak can only handle mixtures with up to 10 components."
                        ListItem = ListItem & " You need to eliminate some of the components in this mixture."
                        MsgBox(ListItem, vbInformation, AFTAppName)
                        Exit Sub
                    End If

                    Call RemoveFluid()

                    ' The chosen basis goes into the shared MixtureBasis and onto TempMixFluid
                    ' before any nodes are built.
                    If OPT_MixtureBasis_Mass.Checked Then
                        MixtureBasis = CCPMixture.CPMixtureBasisEnum.CPMixtureBasisMass
                    Else
                        MixtureBasis = CCPMixture.CPMixtureBasisEnum.CPMixtureBasisMole
                    End If

                    .FluidName = TXT_NewMixtureName.Text
                    .MixtureFractionType = MixtureBasis

                    ItemNumber = 0
                    ' The mixture node key is Fluid.MixKey(1, ItemNumber), and ItemNumber goes up
                    ' by one each time the add raises an error; its final value is reused for the
                    ' child keys below.
                    Do
                        Err.Number = 0
                        ItemNumber = ItemNumber + 1
                        ItemName = Fluid.MixKey(1, ItemNumber)
                        NewNode = MainForm.TVW_ProjectFluids.Nodes.Add(ItemName, .FluidName & " " & MixString(True))
                    Loop While Err.Number <> 0

                    Dim I As Integer
                    For I = 0 To .CPNumFluidsInMixture - 1
                        ' Child text shows the percent, e.g. fraction 0.6 gives "Name (60%)". The
                        ' key is Fluid.MixKey(2, ItemNumber) plus the IR, and Tag keeps the raw
                        ' fraction; SetupEditMixtures reads these three back.
                        NodeName = .CPMixture(I).FluidName & " (" & (100 * .CPMixture(I).MixtureFraction) & "%)"
                        NodeProp = Fluid.MixKey(2, ItemNumber) & .CPMixture(I).FluidIR
                        SubItem = NewNode.Nodes.Add(NodeProp, NodeName)
                        SubItem.Tag = .CPMixture(I).MixtureFraction
                    Next I
                    NewNode.Expand()

                End With

        End Select

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Rescales the fractions so they total 100, writing each new value to both the grid cell and
    ''' the paired TempMixFluid entry.
    ''' </summary>
    Private Sub BTN_RatioFractions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RatioFractions.Click

        Dim OldTotal As Single, NewTotal As Single, NewFraction As Single, J As Integer
        Dim I As Integer, RowOnFocus As Integer, ColOnFocus As Integer

        OldTotal = UpdateTotalFraction()
        NewTotal = 0

        ' With a positive total each value is scaled by 100 / total, e.g. 30 and 20 (total 50)
        ' become 60 and 40.
        If OldTotal > 0 Then

            With GRD_Composition
                RowOnFocus = .CurrentCell.RowIndex
                ColOnFocus = .CurrentCell.ColumnIndex

                For I = 1 To .Rows.Count - 2
                    .CurrentCell = .Item(1, I)
                    If .CurrentCell.Value Is Nothing Then Exit For
                    .CurrentCell = .Item(2, .CurrentCell.RowIndex)
                    NewFraction = 100 * CSingle(CStr(.CurrentCell.Value), False, False) / OldTotal
                    .CurrentCell.Value = NewFraction
                    TempMixFluid.CPMixture(.CurrentCell.RowIndex - 1).MixtureFraction = NewFraction / 100
                Next I

                .CurrentCell = .Item(ColOnFocus, RowOnFocus)
            End With

        Else
            ' With a total of zero or less the components share 100 equally; e.g. 3 rows get
            ' 33.33333 each, whose sum is within 0.001 of 100 and so enables OK. With no
            ' components it exits before changing anything.
            J = 0
            With GRD_Composition
                RowOnFocus = .CurrentCell.RowIndex
                ColOnFocus = .CurrentCell.ColumnIndex

                For I = 1 To .Rows.Count - 2
                    .CurrentCell = .Item(1, I)
                    If .CurrentCell.Value Is Nothing Then Exit For
                    J = J + 1
                Next I

                If J = 0 Then Exit Sub
                NewFraction = 100 * CDbl(CStr(1 / J))

                For I = 1 To J
                    .CurrentCell = .Item(2, I)
                    .CurrentCell.Value = NewFraction
                    TempMixFluid.CPMixture(.CurrentCell.RowIndex - 1).MixtureFraction = NewFraction / 100
                Next I

                .CurrentCell = .Item(ColOnFocus, RowOnFocus)
            End With
        End If

        NewTotal = UpdateTotalFraction()
        GRD_Composition.Item(2, GRD_Composition.Rows.Count - 1).Value = CStr(NewTotal)

        If NewTotal <= 100 Then
            TXT_Fraction.Text = CStr(100 - UpdateTotalFraction)
        Else
            TXT_Fraction.Text = CStr(0)
        End If

    End Sub

    ''' <summary>
    ''' Sets the current row's fraction to whatever brings the total to 100.
    ''' </summary>
    Private Sub BTN_SetAsRemainder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SetAsRemainder.Click

        If EXE_Mode Then On Error Resume Next
        Dim NewTotal As Single, NewFraction As Single

        With GRD_Composition
            ' The current cell must hold a value and be outside the number column, the header
            ' row and the Total row.
            If .CurrentCell.Value Is Nothing OrElse .CurrentCell.ColumnIndex = 0 OrElse .CurrentCell.RowIndex = 0 OrElse .CurrentCell.RowIndex >= .Rows.Count - 1 Then
                Beep()
                Exit Sub
            End If

            Dim RowOnFocus As Integer, ColOnFocus As Integer
            RowOnFocus = .CurrentCell.RowIndex
            ColOnFocus = .CurrentCell.ColumnIndex

            ' The row's old fraction is cleared before summing, and the new value is 100 minus
            ' that sum; e.g. other rows totalling 70 give this row 30.
            .CurrentCell = .Item(2, .CurrentCell.RowIndex)
            .CurrentCell.Value = Nothing
            NewFraction = 100 - UpdateTotalFraction()
            .CurrentCell.Value = NewFraction
            TempMixFluid.CPMixture(.CurrentCell.RowIndex - 1).MixtureFraction = NewFraction / 100

            .CurrentCell = .Item(ColOnFocus, RowOnFocus)
        End With

        NewTotal = UpdateTotalFraction()
        GRD_Composition.Item(2, GRD_Composition.Rows.Count - 1).Value = CStr(NewTotal)

        If NewTotal <= 100 Then
            TXT_Fraction.Text = CStr(100 - UpdateTotalFraction)
        Else
            TXT_Fraction.Text = CStr(0)
        End If

    End Sub

    ''' <summary>
    ''' Asks for text through NameForm, then collects every list row whose name contains it,
    ''' ignoring case. For a row whose name does not match, each other column containing the text
    ''' adds its own result, shown as "column text (name)".
    ''' </summary>
    Private Sub BTN_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Search.Click
        If EXE_Mode Then On Error Resume Next

        Dim SearchText As New NameForm
        SearchText.Text = "Search Fluids"
        If SearchText.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim SrchName As String = SearchText.TXT_Name.Text

        Dim FoundMatch As Integer : FoundMatch = 0
        Dim SearchFrm As New SearchResultsForm
        With SearchFrm.LST_Results
            Call .BindStart()

            Dim I As Integer, J As Integer, PropString As String
            With LVW_AvailableFluids
                For I = 0 To .Items.Count - 1
                    If InStr(.Items(I).Text, SrchName, CompareMethod.Text) > 0 Then
                        FoundMatch = FoundMatch + 1
                        Call SearchFrm.LST_Results.AFTListAdd(.Items(I).Text, Fluid.SysPropGetIR(.Items(I).Name))
                    Else
                        For J = 1 To .Columns.Count - 1
                            If InStr(.Items(I).SubItems(J).Text, SrchName, CompareMethod.Text) > 0 Then
                                FoundMatch = FoundMatch + 1
                                PropString = .Items(I).SubItems(J).Text & " (" & .Items(I).Text & ")"
                                Call SearchFrm.LST_Results.AFTListAdd(PropString, Fluid.SysPropGetIR(.Items(I).Name))
                            End If
                        Next J
                    End If
                Next I
            End With
            Call .BindEnd()

            ' The chosen result carries the fluid's IR. The list key is rebuilt as Fluid.MixKey(0,
            ' 0) plus that value, the same form LoadFluidsIntoList gave each item's Name, and that
            ' item is selected and scrolled into view.
            If FoundMatch > 0 Then

                With SearchFrm
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim NextFluid As String
                        NextFluid = Fluid.MixKey(0, 0) & CStr(.LST_Results.AFTListSelectedValue())
                        With LVW_AvailableFluids
                            .SelectedIndices.Clear()
                            .Items(NextFluid).Selected = True
                            .Items(NextFluid).EnsureVisible()
                            If .Visible And .Enabled Then
                                .Focus()
                            End If
                        End With
                    End If
                End With

            Else

                Dim ListItem As String
                ListItem = "Could not find any matches for " & Chr(34) & SrchName & Chr(34) & "."
                MsgBox(ListItem, MsgBoxStyle.Information, AFTAppName)

            End If

        End With

    End Sub
#End Region

#Region " Listview Handlers "
    ''' <summary>
    ''' ColumnSorter, created in CreateMixtureForm_Load, keeps the sort column and direction between
    ''' clicks.
    ''' </summary>
    Private Sub LVW_AvailableFluids_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles LVW_AvailableFluids.ColumnClick
        ' Determine whether the column is the same as the last column clicked.
        If e.Column = ColumnSorter.Column Then
            ' Reverse the current sort direction for this column.
            If (ColumnSorter.SortOrder = SortOrder.Ascending) Then
                ColumnSorter.SortOrder = SortOrder.Descending
            Else
                ColumnSorter.SortOrder = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            ColumnSorter.Column = e.Column
            ColumnSorter.SortOrder = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        Me.LVW_AvailableFluids.Sort()
    End Sub

    ''' <summary>
    ''' In pure mode a double-click acts as OK; in mixture mode it adds the fluid, but only while
    ''' the Add button is enabled.
    ''' </summary>
    Private Sub LVW_AvailableFluids_DoubleClick() Handles LVW_AvailableFluids.DoubleClick
        If mvarFormUsageType = 1 Then
            BTN_OK_Click()
        ElseIf BTN_AddToMixture.Enabled = True Then
            BTN_AddToMixture_Click()
        End If
    End Sub
#End Region

#Region " Text Box Handlers "
    ''' <summary>
    ''' Keeps TempMixFluid's name equal to the text box after every change.
    ''' </summary>
    Private Sub TXT_NewMixtureName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_NewMixtureName.TextChanged
        TempMixFluid.FluidName = TXT_NewMixtureName.Text
    End Sub
#End Region

#Region " Option Handlers "

    ''' <summary>
    ''' Both option buttons share this handler; it relabels the grid's fraction header and the entry
    ''' label, and stored fractions are left unconverted.
    ''' </summary>
    Private Sub OPT_MixtureBasis_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_MixtureBasis_Mass.CheckedChanged, OPT_MixtureBasis_Mole.CheckedChanged
        With GRD_Composition

            If OPT_MixtureBasis_Mass.Checked Then
                .Item(2, 0).Value = "Mass Fraction (%)"
                LBL_Fraction.Text = "Mass &Fraction:"
            Else
                .Item(2, 0).Value = "Mole Fraction (%)"
                LBL_Fraction.Text = "Mole &Fraction:"
            End If

        End With
    End Sub

#End Region

#Region " Grid Handlers "
    ''' <summary>
    ''' Handles edits only on rows that hold components; rows past CPNumFluidsInMixture are ignored.
    ''' Column 1 is read-only, so the edited value is a fraction in column 2.
    ''' </summary>
    Private Sub GRD_Composition_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GRD_Composition.CellEndEdit
        If EXE_Mode Then On Error Resume Next
        Dim Fraction As Single = 0
        With GRD_Composition
            If .CurrentCell.RowIndex > TempMixFluid.CPNumFluidsInMixture Then Exit Sub

            ' Text that is no number (CSingle's conversion error) goes on to the check below.
            If .CurrentCell.Value Is Nothing OrElse (CSingle(CStr(.CurrentCell.Value), False, False) = 0 AndAlso Err().Number = 0) Then
                Fraction = 0
            Else
                ' A nonzero value must pass CheckParameterMagnitude, which takes a text box, so it
                ' is checked through TXT_Check. On failure the cell is set to 1 and the handler
                ' exits without updating the total or TempMixFluid.
                Fraction = CSingle(CStr(.CurrentCell.Value), False, False)
                Dim CurrentValue As Single = 1, PassFlag As Boolean = True
                TXT_Check.Text = .CurrentCell.Value
                Call CheckParameterMagnitude(TXT_Check, "Mixture Fraction", 0, 1, 100, 0, PassFlag)
                If Not PassFlag Then
                    .CurrentCell.Value = CurrentValue
                    Exit Sub
                End If
            End If

            .Item(e.ColumnIndex, e.RowIndex).Value = .CurrentCell.Value
        End With

        Dim NewFraction As Single
        NewFraction = UpdateTotalFraction()
        ' The row's paired TempMixFluid entry gets the percent divided by 100, e.g. 45 is stored
        ' as 0.45; an empty or zero cell stores 0.
        TempMixFluid.CPMixture(GRD_Composition.CurrentCell.RowIndex - 1).MixtureFraction = Fraction / 100
        GRD_Composition.Item(2, GRD_Composition.Rows.Count - 1).Value = CStr(NewFraction)

        ' The suggested remainder uses the total already computed, e.g. a total of 45 shows 55 in
        ' TXT_Fraction.
        If NewFraction <= 100 Then
            TXT_Fraction.Text = CStr(100 - NewFraction)
        Else
            TXT_Fraction.Text = CStr(0)
        End If
    End Sub
#End Region

End Class
