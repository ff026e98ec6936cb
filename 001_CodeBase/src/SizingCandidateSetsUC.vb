' Manages the project's pipe candidate sets, held in the shared 1-based PipeSizeRange array with
' NumberOfProjectPipeSizeRanges entries, and lets the user assign them to pipes. GRD_CandidateSets
' lists each set as a collapsible row, with child rows for its discrete sizes. GRD_SetApplication
' is a matrix of common size groups and ungrouped pipes against set columns, with one radio button
' per cell. Each action that changes the set list (new, edit, delete, load) rebuilds both grids,
' set grid first, because row and column data hold array indexes that go stale. Assignments are
' written straight to PipeObj(...).PipeSizeRangeName, so pipes refer to sets by name, not index.
' Both grids' MouseEnterCell handlers fill the shared MouseRow and MouseCol fields, which the
' click, double-click and mouse handlers then read.
Imports C1.Win.C1FlexGrid.Classic
Public Class SizingCandidateSetsUC

#Region "Private Enumerators and Constants"
    ''' <summary>
    ''' Column indexes of GRD_CandidateSets; grdColSetMax equals the last column index and bounds
    ''' the alignment loop in SetupCandidateSetGrid.
    ''' </summary>
    Private Enum grdSetsCol
        grdColSetName = 0
        grdColSetMaterial = 1
        grdColSetType = 2
        grdColSetMax = 2
    End Enum
    Private Enum grdApplySetCol
        grdColPipes = 0
        grdColNotAssigned = 1
        grdColSetNameStart = 2
        grdColSetMax = 2
    End Enum
    ''' <summary>
    ''' Tells ShowRowSetAssignmentImages whether the row's RowData is a group index (write to every
    ''' pipe in the group) or a negated pipe index (write to one pipe).
    ''' </summary>
    Private Enum setAssignmentType
        byGroup
        byIndividualPipe
    End Enum
    Private Enum ActionEnum
        ActionDelete = 1
        ActionRename = 2
        ActionSave = 3
        ActionSaveAll = 4
        ActionLoad = 5
    End Enum
#End Region

#Region "Private Class Data Objects"
    Private Loaded As Boolean = False
    ''' <summary>
    ''' Shared set index where -1 means "no set". The application grid builder resets it per row
    ''' before passing it on, and the new and edit handlers set it before handing it to
    ''' PipeSizeSelectionForm.
    ''' </summary>
    Private CurrentCandidateSetIndex As Integer = -1
    ''' <summary>
    ''' Last cell the mouse entered. Both grids write these two fields, so they always describe
    ''' whichever grid the mouse entered most recently.
    ''' </summary>
    Private MouseRow As Integer
    Private MouseCol As Integer
    ''' <summary>
    ''' Bounds of the application-grid cell under the mouse, used only to work out the tooltip
    ''' anchor in MouseMenuX and MouseMenuY.
    ''' </summary>
    Private CellLeft As Integer
    Private CellWidth As Integer
    Private CellHeight As Integer
    Private CellTop As Integer
    ''' <summary>
    ''' Centre of the hovered application-grid cell, passed as the position to
    ''' PipesInGroupToolTip.Show.
    ''' </summary>
    Private MouseMenuX As Integer
    Private MouseMenuY As Integer
#End Region

#Region "DataSet Procedures"
    ''' <summary>
    ''' Removes the set at LocalCandidateSetIndex from PipeSizeRange. Pipes using it are first reset
    ''' to "None", but only after the user confirms.
    ''' </summary>
    Private Sub DeletePipeSizeRangeDataSet(Optional ByRef LocalCandidateSetIndex As Integer = 0)
        On Error Resume Next
        Dim DeleteIt As Double
        Dim PipeSizeRangeName As String
        Dim UsedByPipeList() As String
        Dim I As Long, J As Long
        Dim CloseIt As Integer
        Dim UseByPipeCount As Integer
        Dim NewPipeList As String
        Dim InfoForm As InfoForm

        ' The name is captured before the array is touched, because pipes are matched to the set
        ' by name, not index.
        PipeSizeRangeName = PipeSizeRange(LocalCandidateSetIndex).Name
        UseByPipeCount = 0
        ' Counts the pipes that reference the set and collects their labels into a 1-based list
        ' for the dialog; element 0 of UsedByPipeList stays unused.
        For I = 1 To MaxPipeIndex
            If PipeObj(I).PipeSizeRangeName = PipeSizeRangeName Then
                UseByPipeCount = UseByPipeCount + 1
                ReDim Preserve UsedByPipeList(UseByPipeCount)
                UsedByPipeList(UseByPipeCount) = PipeObj(I).NumberAndName(True, 3, False)
            End If
        Next I
        ' The confirmation dialog appears only when some pipe uses the set. A set no pipe
        ' references is deleted with no prompt.
        If UseByPipeCount > 0 Then
            InfoForm = New InfoForm
            With InfoForm
                If .HelpTopic = 0 Then .HelpTopic = 2515
                .Text = "Delete Pipe Size Range Set"
                .LBL_Header.Text = "Pipe Size Range Set Info:"
                .LBL_Question.Text = "Are you sure you want to delete the pipe size range set: " & PipeSizeRangeName & "?"
                If UseByPipeCount > 0 Then
                    With .LST_Info
                        If UseByPipeCount = 1 Then
                            NewPipeList = "This pipe size range is being used by 1 pipe."
                        Else
                            NewPipeList = "This pipe size range is being used by " & UseByPipeCount & " pipes."
                        End If
                        .AFTListAdd(NewPipeList)
                        .AFTListAdd("If you delete this pipe size range set, the pipes listed below will lose their pipe size range data.")
                        .AFTListAdd("")
                    End With
                    .ShowOKCancelWithArray(UsedByPipeList, UseByPipeCount, False)
                Else
                    .ShowOKCancel()
                End If

                ' Cancel leaves the set and every pipe untouched, because the exit comes before
                ' any write.
                DeleteIt = .ShowDialog(Me)
                If DeleteIt = DialogResult.Cancel Then Exit Sub
                ' Each pipe that used the deleted set is renamed to "None", and
                ' IsPipeDefined(True) is then called on it.
                For I = 1 To MaxPipeIndex
                    If PipeObj(I).PipeSizeRangeName = PipeSizeRangeName Then
                        PipeObj(I).PipeSizeRangeName = "None"
                        CloseIt = -PipeObj(I).IsPipeDefined(True)
                    End If
                Next I
            End With
        End If

        ' Removal by swap: the last set is copied over the deleted slot, then the count drops by
        ' one, so the remaining sets change order. Example: with sets 1 to 4, deleting set 2
        ' leaves slot 2 holding the former set 4 and a count of 3. Deleting the last set copies it
        ' onto itself and then trims it.
        PipeSizeRange(LocalCandidateSetIndex) = PipeSizeRange(NumberOfProjectPipeSizeRanges)
        NumberOfProjectPipeSizeRanges = NumberOfProjectPipeSizeRanges - 1
        ' When the count falls to zero the array is reset to a single element 0, keeping it
        ' allocated for the 1-based code that follows.
        If NumberOfProjectPipeSizeRanges > 0 Then
            ReDim Preserve PipeSizeRange(NumberOfProjectPipeSizeRanges)
        Else
            ReDim PipeSizeRange(0)
        End If

        ' Both grids are rebuilt because the swap changed the index of one set, and RowData and
        ' ColData hold those indexes.
        SetupCandidateSetGrid()
        SetupCandidateSetApplicationGrid()

    End Sub

    ''' <summary>
    ''' Asks for a .dat file and reads pipe size ranges from it through ReadPipeSizeRangesFromFile,
    ''' then refreshes both grids.
    ''' </summary>
    Private Sub LoadPipeSizeRangeDataSet()
        Dim Action As ActionEnum
        Dim LocalCandidateSetIndex As Integer
        Dim UpdateSet As Boolean = False
        Dim NewSetIndex As Integer
        Dim DataFileName As String
        Dim ReadError As Integer
        Dim FileNumber As Integer
        Dim MsgText As String
        Dim DlgResult As DialogResult
        ' With Resume Next, dialog failures do not raise; Err.Number is inspected right after the
        ' dialog instead.
        On Error Resume Next

        'GetDataFileName
        With FORMMDI.CMDialogOpen
            .ShowReadOnly = False
            .CheckPathExists = True
            .ShowHelp = False
            .Title = "Load Pipe Candidate Set"
            .Filter = "Data Files (*.dat)|*.dat|All Files (*.*)|*.*"
            .FilterIndex = 1
            .DefaultExt = "dat"
            .FileName = "*.dat"
            DlgResult = .ShowDialog(Me)
        End With
        ' Cancel exits before any file is opened.
        If DlgResult = DialogResult.Cancel Then Exit Sub

        ' A nonzero error after the dialog returns is reported through CMDialogErrorCheck, and no
        ' file is read.
        If Err.Number <> 0 Then
            MsgText = "The following error occurred while opening data file:" & vbCrLf & vbCrLf
            MsgText = MsgText & Space(6) & CMDialogErrorCheck(Err.Number)
            Beep()
            MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        'read new set from file....
        DataFileName = FORMMDI.CMDialogOpen.FileName
        ' newFreeFile and NewFileOpen obtain and open a shared, read-only input channel that
        ' NewFileClose releases at the end.
        FileNumber = newFreeFile()
        NewFileOpen(FileNumber, DataFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, Nothing)

        ' A file counts as a candidate set file only if NEWFindHeading finds "[PIPE SIZE RANGES]".
        ' Otherwise the file is closed and nothing is read.
        NEWFindHeading(FileNumber, "[PIPE SIZE RANGES]", ReadError, False, False)
        If ReadError <> 0 Then
            'Show invalid file error message
            Beep()
            MsgBox("This is not a valid Candidate Set file", MsgBoxStyle.Exclamation, AFTAppName)
            NewFileClose(FileNumber, Nothing, Nothing, Nothing, Nothing)
            Exit Sub
        End If
        'read new set from file
        ReadPipeSizeRangesFromFile(FileNumber, appNumbers.appNumberCurrent, 0)

        'Fix it for now......setup 2 grids if read data is ok....
        SetupCandidateSetGrid()
        ' The grids are rebuilt before the file is closed, so the newly read sets appear in both
        ' grids.
        SetupCandidateSetApplicationGrid()

        NewFileClose(FileNumber, Nothing, Nothing, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' localrow is a GRD_CandidateSets row; its RowData gives the PipeSizeRange index of the set
    ''' being renamed.
    ''' </summary>
    Private Sub RenamePipeSizeRangeDataSet(ByRef localrow As Integer)
        Dim UserName As New NameForm
        Dim OldName As String, NewName As String
        Dim RenameIt As Integer
        Dim I As Integer
        Dim RowIndex As Integer
        On Error Resume Next

        With UserName
            .Text = "Rename Candidate Set"
            .LBL_Header.Text = "Pipe Candidate Set Name:"
            With .TXT_Name
                .Text = PipeSizeRange(GRD_CandidateSets.RowData(localrow)).Name
                .Select(0, Len(.Text))
            End With
        End With
        RenameIt = UserName.ShowDialog(Me)
        ' Cancel, or a name that is blank after trimming, aborts with nothing changed.
        If RenameIt = DialogResult.Cancel Or Len(Trim(UserName.TXT_Name.Text)) = 0 Then Exit Sub
        ' The old name is kept so that pipes holding it can be moved to the new name; otherwise
        ' their by-name link would point at no set.
        OldName = PipeSizeRange(GRD_CandidateSets.RowData(localrow)).Name
        NewName = Trim(UserName.TXT_Name.Text)

        RowIndex = GRD_CandidateSets.RowData(localrow)
        PipeSizeRange(RowIndex).Name = NewName
        ' Every pipe whose PipeSizeRangeName equals the old name takes the new one, keeping the
        ' assignments intact.
        For I = 1 To MaxPipeIndex
            If PipeObj(I).PipeSizeRangeName = OldName Then
                PipeObj(I).PipeSizeRangeName = NewName
            End If
        Next I
        'Do grid stuff.....
        GRD_CandidateSets.TextMatrix(localrow, 0) = NewName

    End Sub

    ''' <summary>
    ''' Writes sets to a user-chosen file. Index &gt; 0 saves only that set; 0 or less saves all of
    ''' them.
    ''' </summary>
    Private Sub SavePipeSizeRangeDataSet(ByVal Index As Integer)
        On Error Resume Next
        Dim DlgResult As DialogResult
        Dim Action As ActionEnum
        Dim SetFileName As String
        Dim DataFileName As String
        Dim FileNumber As Integer
        Dim I As Long
        Dim J As Long
        Dim MsgText As String

        'GetDataFileName

        With FORMMDI.CMDialogSave
            ' The dialog asks before replacing an existing file, because FileOpen in Output mode
            ' below truncates it.
            .OverwritePrompt = True
            .CheckPathExists = True
            .ShowHelp = False
            .Title = "Save Pipe Candidate Set"
            .Filter = "Data Files (*.dat)|*.dat|All Files (*.*)|*.*"
            .FilterIndex = 1
            .DefaultExt = "dat"
            .FileName = "*.dat"
            DlgResult = .ShowDialog(Me)
        End With
        If DlgResult = DialogResult.Cancel Then Exit Sub

        ' As with loading, a dialog error is reported and nothing is written.
        If Err.Number <> 0 Then
            MsgText = "The following error occurred while saving data:" & vbCrLf & vbCrLf
            MsgText = MsgText & Space(6) & CMDialogErrorCheck(Err.Number)
            Beep()
            MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        SetFileName = FORMMDI.CMDialogSave.FileName

        ' Picks the inclusive range I..J handed to SavePipeOptParameters. Example: Index 3 gives I
        ' = J = 3; Index 0 with 5 sets gives 1..5.
        If Index > 0 Then
            I = CLng(Index)
            J = I
        Else
            I = 1
            J = NumberOfProjectPipeSizeRanges
        End If

        FileNumber = FreeFile()
        FileOpen(FileNumber, FORMMDI.CMDialogSave.FileName, OpenMode.Output)
        ' The first line of the file is the application name and version followed by " Pipe
        ' Candidate Set".
        PrintLine(FileNumber, AFTAppNameVer & " Pipe Candidate Set")

        SavePipeOptParameters(FileNumber, I, J, 0, 0)

        FileClose(FileNumber)

    End Sub
#End Region

#Region "LoadData"
    Private Sub ToolbarEnableItems()
        'Called for toolbar buttons that act on selected pipe rows

    End Sub

    ''' <summary>
    ''' On load, the set grid is built before the application grid, and the application grid is
    ''' brought to the front of its container.
    ''' </summary>
    Private Sub SizingCandidateSetsUC_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        'This loads the current set values for all constraints..
        Cursor.Current = Cursors.WaitCursor
        SetFonts(Me)

        SetupCandidateSetGrid()
        GRD_SetApplication.BringToFront()
        SetupCandidateSetApplicationGrid()

        mSaveSet.Image = My.Resources.tl_Common_1004_save
        mSaveAllSets.Image = My.Resources.SaveAs
        BTN_DeleteSet.Image = My.Resources.renvevia16_Delete
        BTN_RenameSet.Image = My.Resources.renvevia16_Label_Rename
        BTN_SaveSets.Image = My.Resources.tl_Common_1004_save
        BTN_LoadSets.Image = My.Resources.renvevia16_load2

        ' The error trap is set only after the grids are built, so it covers just the cursor
        ' reset.
        On Error Resume Next
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BTN_CreatePipeSizeRangeDataSet_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub BTN_EditRangeSet_Click(sender As Object, e As EventArgs)
        ToolbarEnableItems()
        ' Drops the mEditSets menu down from the button, placing its top at the button's height
        ' below the button's origin.
        mEditSets.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

    Private Sub BTN_SelectPipes_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub LST_PipeSizeRangeDataSets_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
    End Sub

#End Region

#Region "Candidate Sub Grid"

    ''' <summary>
    ''' Clears and rebuilds GRD_CandidateSets from PipeSizeRange: one level-0 row per set, with
    ''' level-1 rows for its sizes. It then refreshes the Rename, Edit and Delete buttons.
    ''' </summary>
    Private Sub SetupCandidateSetGrid()
        Dim I As Integer, J As Integer, R As Integer, Rsave As Integer

        With GRD_CandidateSets
            'Set up the grid
            .Visible = False
            ' The grid stays hidden while it is rebuilt and is shown again at the end.
            .Clear()

            ' Three columns (name, material, type), with the name column and the header row fixed.
            .Cols = 3
            .Rows = 1
            .FixedCols = 1
            .FixedRows = 1
            .AllowDragging = 0
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always

            'Headers
            R = 0
            .RowHeight(R) = 30    'Fix for now until we figure out why default in toolbar.....
            .TextMatrix(R, grdSetsCol.grdColSetName) = "Set Name"
            .TextMatrix(R, grdSetsCol.grdColSetMaterial) = "Pipe Material"
            .TextMatrix(R, grdSetsCol.grdColSetType) = "Discrete/Continuous"

            .Cell(CellPropertySettings.flexcpAlignment, 0, 0, 0, CType(.Cols - 1, Integer)) = AlignmentSettings.flexAlignCenterCenter

            ' Header cells are centred and data cells left-aligned for columns 0 through
            ' grdColSetMax (2).
            For I = 0 To grdSetsCol.grdColSetMax
                .FixedAlignment(I) = AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(I) = AlignmentSettings.flexAlignLeftCenter
            Next I


            ' Sets are added in array order, so grid row order matches index order, and each set
            ' row records its index in RowData.
            For J = 1 To NumberOfProjectPipeSizeRanges
                AddCandidateSetRowToGrid(PipeSizeRange, J, True)
            Next J

            ' Set rows (RowData > 0) start collapsed, which hides their size rows (RowData -1)
            ' beneath them.
            For R = 1 To .Rows - 1
                If .RowData(R) > 0 Then .IsCollapsed(R) = True
            Next R
            .GridLines = GridStyleSettings.flexGridNone
            ' The outline tree is drawn in column 0, which holds the set names.
            .OutlineCol = 0
            .OutlineBar = OutlineBarSettings.flexOutlineBarComplete
            .FocusRect = FocusRectSettings.flexFocusNone
            .AutoSizeCols(20)
            ' The first set row is made current if any exist; with no sets, the header row is.
            If .Rows > 1 Then
                .Row = 1
            Else
                .Row = 0
            End If
            .Col = 0
            .Focus()
            .Visible = True

            'Redraw the set buttons stuff.....
            SetCandidateSetButtons()

        End With

    End Sub

    ''' <summary>
    ''' Appends the grid rows for set setindex, reading its data from PipeSizeRange. Example: a set
    ''' with 3 discrete sizes adds a parent row (RowData = setindex) and 3 child rows (RowData -1);
    ''' the first child is labelled "Sizes in Set:".
    ''' </summary>
    Private Sub AddCandidateSetRowToGrid(ByRef LocalCandidateSet() As PipeSizeRangeData, ByVal setindex As Integer, ByVal AddNewRow As Boolean)
        Dim Index1 As Integer

        Dim SecondRow As Boolean

        Dim I As Integer

        With GRD_CandidateSets

            ' Every caller in this control passes AddNewRow True, which makes Index1 the newly
            ' added last row.
            If AddNewRow Then
                .AddItem("")
                Index1 = .Rows - 1
                .IsSubtotal(Index1) = True
                .RowOutlineLevel(Index1) = 0
            End If
            .TextMatrix(Index1, grdSetsCol.grdColSetName) = PipeSizeRange(setindex).Name
            .RowData(Index1) = setindex
            .TextMatrix(Index1, grdSetsCol.grdColSetMaterial) = PipeSizeRange(setindex).Material
            ' A new row always starts unselected in colour, since selection is shown by back
            ' colour.
            SetCandidateSetRowSelectedColor(False, Index1)
            ' Only the two DiameterVariation values shown produce a label; any other value leaves
            ' the type cell blank.
            Select Case PipeSizeRange(setindex).DiameterVariation
                Case DiameterVariationEnum.Discrete
                    .TextMatrix(Index1, grdSetsCol.grdColSetType) = "Discrete"
                Case DiameterVariationEnum.Continuous
                    .TextMatrix(Index1, grdSetsCol.grdColSetType) = "Continuous"
            End Select

            SecondRow = True
            ' A set with NumDiscreteSizes = 0 gets no child rows, and its outline node has nothing
            ' to expand.
            For I = 1 To PipeSizeRange(setindex).NumDiscreteSizes
                .AddItem("")
                Index1 = Index1 + 1
                .IsSubtotal(Index1) = False
                .RowOutlineLevel(Index1) = 1
                ' RowData -1 marks a size row; the selection, double-click and combo logic all
                ' treat it as not a set.
                .RowData(Index1) = -1
                If SecondRow Then
                    .TextMatrix(Index1, grdSetsCol.grdColSetName) = "Sizes in Set:"
                    .Cell(CellPropertySettings.flexcpAlignment, Index1, 0) = AlignmentSettings.flexAlignRightCenter
                    SecondRow = False
                End If
                ' Each size row shows "MSize, MType" in the material column.
                .TextMatrix(Index1, grdSetsCol.grdColSetMaterial) = PipeSizeRange(setindex).DiscreteSizeList(I).MSize & ", " & PipeSizeRange(setindex).DiscreteSizeList(I).MType
            Next I

        End With

    End Sub

    ''' <summary>
    ''' Rebuilds GRD_SetApplication. A "Common Size Groups" section comes first, with one row per
    ''' common size group, then a "Not in Group" section with one row per remaining pipe in
    ''' pipe-number order. Each row shows its current set as a checked radio button.
    ''' </summary>
    Private Sub SetupCandidateSetApplicationGrid()
        Dim C As Integer, R As Integer
        Dim CS As Integer, I As Integer
        Dim X As Integer, Y As Integer
        Dim GroupIndex As Integer, PipeIndex As Integer
        Dim cr As C1.Win.C1FlexGrid.CellRange
        ' Indexed by pipe index from 0 to MaxPipeIndex; True means the pipe is already covered by
        ' a group row or excluded, so it gets no individual row.
        Dim pipeused(MaxPipeIndex) As Boolean
        Dim CurGroupPipeList As String
        Dim NumCS As Integer
        Dim SortedPipeList As SortedList(Of Integer, Integer)
        Dim PipeTag As Integer
        Dim PipeWithSetAssignedExists As Boolean
        Dim R1 As Integer
        Dim D1 As Color
        Dim SCNum As Integer
        Dim R2 As Integer
        Dim C2 As Integer
        Dim withoutblanklines As String

        'Sort the pipes by pipe tag....
        SortedPipeList = New SortedList(Of Integer, Integer)
        ' Keys are pipe numbers and values are pipe indexes, so enumerating the values yields
        ' pipes in ascending number order. Pipe numbers must be unique, because SortedList.Add
        ' throws on a duplicate key.
        If MaxPipeIndex > 0 Then
            For PipeIndex = 1 To MaxPipeIndex
                SortedPipeList.Add(PipeObj(PipeIndex).Number, PipeIndex)
            Next PipeIndex
        End If

        'Now set up the grid......
        With GRD_SetApplication
            .InitAFTGrid(Me.Name, True)
            'Set up the grid
            .Visible = False
            ' The fixed row and column are set before Clear, and Clear runs before Cols and Rows
            ' are resized.
            .FixedCols = 1
            .FixedRows = 1
            .Clear()

            ' One column for names, one for "No Set", then one per set. Example: 4 sets give 6
            ' columns.
            .Cols = 2 + NumberOfProjectPipeSizeRanges
            .Rows = 1
            .AllowDragging = 0
            .MergeCells = 5
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .Cell(CellPropertySettings.flexcpAlignment, 0, 0, 0, CType(.Cols - 1, Integer)) = AlignmentSettings.flexAlignCenterCenter

            ' R is still 0 here, so this centres and bolds the header cells of the set columns.
            For C = grdApplySetCol.grdColSetNameStart To grdApplySetCol.grdColSetNameStart + NumberOfProjectPipeSizeRanges - 1
                CommonControls.SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, R, C)
                CommonControls.SetGridCellBold(GRD_SetApplication, True, R, C)
            Next C

            'Headers
            R = 0
            .RowHeight(R) = 30    'Fix for now until we figure out why default in toolbar.....
            .TextMatrix(R, grdApplySetCol.grdColPipes) = "Pipes"
            ' Row 0 is merged so that "Candidate Sets" spans column 1 through the last set column,
            ' above "No Set" and every set.
            .MergeRow(0) = True
            cr = .GetCellRange(0, 1, 0, 2 + NumberOfProjectPipeSizeRanges - 1)
            cr.Data = "Candidate Sets"
            .DrawLeftBorder(0, 1, 3)

            'Doing with groups....
            'Do common sizing groups first...

            NumCS = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

            ' The Common Size Groups section and its header row exist only when at least one
            ' common size group exists.
            If NumCS > 0 Then
                .AddItem("")
                R = R + 1
                .TextMatrix(R, grdApplySetCol.grdColPipes) = "    Common Size Groups"
                CommonControls.SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, R, 0)
                ' RowData 0 marks a section header row. Click ignores it, and only these rows
                ' expand or collapse on double-click and through the expand/collapse-all options.
                .RowData(R) = 0

                .TextMatrix(R, grdApplySetCol.grdColNotAssigned) = "No Set"
                ' ColData -1 on the "No Set" column matches the -1 "no set" index, so choosing
                ' that column clears the assignment.
                .ColData(grdApplySetCol.grdColNotAssigned) = -1
                CommonControls.SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, R, grdApplySetCol.grdColNotAssigned)
                .DrawLeftBorder(R, grdApplySetCol.grdColNotAssigned, 3)
                .DrawLeftBorder(R, grdApplySetCol.grdColSetNameStart, 1)
                .IsSubtotal(R) = True
                .RowOutlineLevel(R) = 0

                ' Each set column's ColData receives its set index, and this section header row
                ' shows the set names.
                For I = 1 To NumberOfProjectPipeSizeRanges
                    CS = grdApplySetCol.grdColSetNameStart + I - 1
                    .TextMatrix(R, CS) = PipeSizeRange(I).Name
                    .ColData(CS) = I
                    CommonControls.SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, R, CS)
                Next I
                CommonControls.SetGridCellColor(GRD_SetApplication, ControlPaint.Light(Color.LightSteelBlue), R, 0, R, .Cols - 1)
                CommonControls.SetGridFixedBackColor(GRD_SetApplication, ControlPaint.Light(Color.LightSteelBlue), R, 0)

                ' Only groups whose GroupType is common size get a row; RowData holds the group
                ' index.
                For GroupIndex = 1 To WkspGroups.NumGroups
                    If WkspGroups(GroupIndex).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                        .AddItem("")
                        R = R + 1
                        .TextMatrix(R, grdApplySetCol.grdColPipes) = "  " & WkspGroups(GroupIndex).GroupName
                        CommonControls.SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, R, 0)

                        .DrawLeftBorder(R, grdApplySetCol.grdColNotAssigned, 3)
                        .DrawLeftBorder(R, grdApplySetCol.grdColSetNameStart, 1)

                        .IsSubtotal(R) = True
                        .RowOutlineLevel(R) = 1
                        .RowData(R) = GroupIndex

                        ' A group's current set is read from its first pipe only: the first set
                        ' whose name matches that pipe's PipeSizeRangeName, or -1 if none matches
                        ' or the group is empty.
                        If WkspGroups(GroupIndex).NumPipes = 0 Then
                            CurrentCandidateSetIndex = -1
                        Else
                            PipeIndex = WkspGroups(GroupIndex)(1)
                            CurrentCandidateSetIndex = -1

                            For I = 1 To NumberOfProjectPipeSizeRanges
                                If PipeObj(PipeIndex).PipeSizeRangeName = PipeSizeRange(I).Name Then
                                    CurrentCandidateSetIndex = I
                                    Exit For
                                End If
                            Next
                        End If
                        ' This call also writes the chosen set name to every pipe in the group. A
                        ' rebuild therefore gives all members the first pipe's set name, or an
                        ' empty name.
                        ShowRowSetAssignmentImages(setAssignmentType.byGroup, CurrentCandidateSetIndex, R)

                        ' Group members are marked as used so they do not reappear under "Not in
                        ' Group".
                        For I = 1 To WkspGroups(GroupIndex).NumPipes
                            pipeused(WkspGroups(GroupIndex)(I)) = True
                        Next I
                    End If
                Next GroupIndex
            Else

                ' Without common size groups, ColData must still be set here, because individual
                ' pipe rows and clicks depend on it. R is 0, so the alignment applies to header
                ' cells.
                .ColData(grdApplySetCol.grdColNotAssigned) = -1
                CommonControls.SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, R, grdApplySetCol.grdColNotAssigned)


                For I = 1 To NumberOfProjectPipeSizeRanges
                    CS = grdApplySetCol.grdColSetNameStart + I - 1
                    .ColData(CS) = I
                    CommonControls.SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, R, CS)
                Next I

            End If
            'Now do everything else in a group that is not common size


            For PipeIndex = 1 To MaxPipeIndex
                ' A pipe whose OptimizeFlag differs from 5 is marked used and so never gets an
                ' individual row.
                If PipeObj(PipeIndex).OptimizeFlag <> 5 Then pipeused(PipeIndex) = True
            Next PipeIndex

            ' True when at least one pipe is still unlisted; it decides whether the "Not in Group"
            ' section is built.
            PipeWithSetAssignedExists = False
            For PipeIndex = 1 To MaxPipeIndex
                If pipeused(PipeIndex) = False Then
                    PipeWithSetAssignedExists = True
                    Exit For
                End If
            Next PipeIndex

            If PipeWithSetAssignedExists Then
                .AddItem("")
                R = R + 1
                .TextMatrix(R, grdApplySetCol.grdColPipes) = "    Not in Group"
                .RowData(R) = 0

                .TextMatrix(R, grdApplySetCol.grdColNotAssigned) = "No Set"
                CommonControls.SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, R, grdApplySetCol.grdColNotAssigned)
                .DrawLeftBorder(R, grdApplySetCol.grdColNotAssigned, 3)
                .DrawLeftBorder(R, grdApplySetCol.grdColSetNameStart, 1)
                .IsSubtotal(R) = True
                .RowOutlineLevel(R) = 0


                For I = 1 To NumberOfProjectPipeSizeRanges
                    CS = grdApplySetCol.grdColSetNameStart + I - 1
                    .TextMatrix(R, CS) = PipeSizeRange(I).Name
                    CommonControls.SetGridCellAlignment(GRD_SetApplication, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, R, CS)
                Next I
                CommonControls.SetGridCellColor(GRD_SetApplication, Color.LightBlue, R, 0, R, .Cols - 1)
                CommonControls.SetGridFixedBackColor(GRD_SetApplication, Color.LightBlue, R, 0)


                ' Walks the pipes in ascending number order. Values.Item(X - 1) is a pipe index
                ' even though it is stored in PipeTag. Example: pipes with numbers 10, 3 and 7 at
                ' indexes 1, 2 and 3 are visited as indexes 2, 3, 1.
                For X = 1 To MaxPipeIndex
                    PipeTag = SortedPipeList.Values.Item(X - 1)     'Items are now indexed by pipe tag
                    If pipeused(PipeTag) = False Then
                        pipeused(PipeTag) = True
                        .AddItem("")
                        R = R + 1
                        .IsSubtotal(R) = True
                        .RowOutlineLevel(R) = 1
                        .TextMatrix(R, 0) = "  " & PipeObj(PipeTag).NumberAndName(True, 1, True)  'Force name to be 45 limited
                        .DrawLeftBorder(R, grdApplySetCol.grdColNotAssigned, 3)
                        .DrawLeftBorder(R, grdApplySetCol.grdColSetNameStart, 1)
                        ' A pipe row stores its negated pipe index, so pipe 4 gets -4; the sign
                        ' separates pipe rows from group rows (> 0) and headers (0).
                        .RowData(R) = -1 * (PipeTag)

                        ' The pipe's set is the first set whose name equals its PipeSizeRangeName,
                        ' or -1 when none does.
                        CurrentCandidateSetIndex = -1
                        For Y = 1 To NumberOfProjectPipeSizeRanges
                            If PipeObj(PipeTag).PipeSizeRangeName = PipeSizeRange(Y).Name Then
                                CurrentCandidateSetIndex = Y
                                Exit For
                            End If
                        Next
                        ShowRowSetAssignmentImages(setAssignmentType.byIndividualPipe, CurrentCandidateSetIndex, R)
                    End If
                Next X
            End If

            ' Pictures, including the radio buttons, are centred in every cell below the first
            ' section header, in columns 1 and beyond.
            For R = 2 To GRD_SetApplication.Rows - 1
                .Row = R
                For C = 1 To .Cols - 1
                    .Col = C
                    .CellPictureAlignment = PictureAlignmentSettings.flexPicAlignCenterCenter
                Next C
            Next R

            .GridLines = GridStyleSettings.flexGridNone
            .OutlineCol = 0
            .OutlineBar = OutlineBarSettings.flexOutlineBarComplete
            .FocusRect = FocusRectSettings.flexFocusNone
            .AutoSizeCols(0, 1, 5)
            .AutoSizeCols(2, .Cols - 1, 20)

            ' The grid is scrolled back to its top-left corner, and row 0, column 0 becomes
            ' current.
            .Row = 0
            .Col = 0
            .TopRow = 0
            .LeftCol = 0
            .Focus()
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Assigns set CandidateSetIndex to the row's group or pipe, and updates the row's radio
    ''' buttons to match. The column whose ColData equals the index is checked and every other
    ''' column unchecked. If no column carries the index, no pipe is written and all buttons end
    ''' unchecked. Example: passing 2 writes the name of PipeSizeRange(2) and checks the column of
    ''' set 2.
    ''' </summary>
    Private Sub ShowRowSetAssignmentImages(ByVal AssignmentType As setAssignmentType, ByRef CandidateSetIndex As Integer, ByVal CurrentRow As Integer)
        'Sets the images when the CSG contents change.......
        Dim C As Integer, PipeIndex As Integer, GroupIndex As Integer
        Dim X As Integer, Y As Integer, I As Integer
        Dim SetName As String
        Dim NumCS As Integer

        'from groups or individual pipe....
        NumCS = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
        With GRD_SetApplication
            Select Case AssignmentType
                Case setAssignmentType.byGroup
                    ' For a group row, RowData is the group index, and every pipe in the group
                    ' receives the same set name.
                    GroupIndex = .RowData(CurrentRow)
                    Y = WkspGroups(GroupIndex).NumPipes
                    For C = 1 To .Cols - 1
                        X = .ColData(C)
                        If X = CandidateSetIndex Then
                            ' The "No Set" column (ColData -1) writes an empty name, not "None".
                            If CandidateSetIndex < 0 Then
                                SetName = ""
                            Else
                                SetName = PipeSizeRange(CandidateSetIndex).Name
                            End If

                            For I = 1 To Y
                                PipeIndex = WkspGroups(GroupIndex)(I)
                                PipeObj(PipeIndex).PipeSizeRangeName = SetName
                            Next I
                            CommonControls.SetGridRadioButtonState(GRD_SetApplication, CellCheckedSettings.flexChecked, CurrentRow, C)
                        Else
                            CommonControls.SetGridRadioButtonState(GRD_SetApplication, CellCheckedSettings.flexUnchecked, CurrentRow, C)

                        End If
                    Next C
                Case setAssignmentType.byIndividualPipe
                    For C = 1 To .Cols - 1
                        X = .ColData(C)
                        If X = CandidateSetIndex Then
                            If CandidateSetIndex < 0 Then
                                SetName = ""
                            Else
                                SetName = PipeSizeRange(CandidateSetIndex).Name
                            End If
                            ' For a pipe row, Abs turns the negated RowData back into the pipe
                            ' index; for example, -7 becomes 7.
                            PipeIndex = Math.Abs(.RowData(CurrentRow))      'can be negative for indiviudal piepe...
                            PipeObj(PipeIndex).PipeSizeRangeName = SetName
                            CommonControls.SetGridRadioButtonState(GRD_SetApplication, CellCheckedSettings.flexChecked, CurrentRow, C)
                        Else
                            CommonControls.SetGridRadioButtonState(GRD_SetApplication, CellCheckedSettings.flexUnchecked, CurrentRow, C)
                        End If
                    Next C
            End Select
            ' Rows without a set are tinted light pink across columns 1 to the last; assigned rows
            ' use the window colour.
            If CandidateSetIndex < 0 Then
                CommonControls.SetGridCellColor(GRD_SetApplication, Color.LightPink, CurrentRow, 1, CurrentRow, .Cols - 1)
            Else
                CommonControls.SetGridCellColor(GRD_SetApplication, SystemColors.Window, CurrentRow, 1, CurrentRow, .Cols - 1)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Editing is blocked on the header row and the name column. Only the type cell of a set row
    ''' gets the Discrete/Continuous list; other editable cells get an empty ComboList.
    ''' </summary>
    Private Sub GRD_CandidateSets_BeforeEdit(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CandidateSets.BeforeEdit
        If e.Row = 0 Or e.Col <= grdSetsCol.grdColSetName Then
            e.Cancel = True
        Else
            With GRD_CandidateSets
                If .RowData(e.Row) > 0 And e.Col = grdSetsCol.grdColSetType Then
                    .ComboList = "Discrete|Continuous"
                Else
                    .ComboList = ""
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Creates a set in two steps. First it asks for a name and appends a set with defaults; then
    ''' it opens PipeSizeSelectionForm to choose material and sizes.
    ''' </summary>
    Private Sub BTN_NewSet_Click(sender As Object, e As EventArgs) Handles BTN_NewSet.Click
        'This needs to add a new set if a knew name is given
        'and call the proper form to add data
        Dim PipeSizeSelection As New PipeSizeSelectionForm
        Dim PipeMaterialName As String
        Dim UserName As New NameForm
        Dim CreateIt As Integer
        Dim Left As Integer
        Dim I As Integer
        On Error Resume Next

        'preset some of default to NA......

        With UserName
            .Text = "New Candidate Set Name"
            .LBL_Header.Text = "Pipe Candidate Set Name:"
        End With
        CreateIt = UserName.ShowDialog(Me)
        ' Cancel or a blank name exits before the array grows.
        If CreateIt = DialogResult.Cancel Then Return

        'When get data back - then create it
        If UserName.TXT_Name.Text.Trim() = "" Then Exit Sub
        ' From here on the new set exists in PipeSizeRange, whatever PipeSizeSelectionForm
        ' returns.
        NumberOfProjectPipeSizeRanges = NumberOfProjectPipeSizeRanges + 1
        ReDim Preserve PipeSizeRange(NumberOfProjectPipeSizeRanges)
        PipeSizeRange(NumberOfProjectPipeSizeRanges).Name = UserName.TXT_Name.Text.Trim
        With PipeSizeRange(NumberOfProjectPipeSizeRanges)
            .DiameterVariation = 0 'default is discrete...
            .NumDiscreteSizes = 0
            'no defauilt pipe cost db's...so user must explicit add/asign....
            .PipeCostDBDesc = "NA"
            .AddLossCostDBDesc = "NA"
            .FlangeCostDBDesc = "NA"
        End With
        ' The set's cost database list is cleared and then given a single "%ALL%" entry.
        ClearAllRangeSetCostDBs(NumberOfProjectPipeSizeRanges)
        AddRangeSetCostDB(NumberOfProjectPipeSizeRanges, "%ALL%")

        CurrentCandidateSetIndex = NumberOfProjectPipeSizeRanges
        Left = 10000


        With PipeSizeSelection

            .CurrentCandidateSetIndex = CurrentCandidateSetIndex

            .LBL_ConstraintName.Text = PipeSizeRange(NumberOfProjectPipeSizeRanges).Name
            'Populate all materials - set to cw steel in box to start with.....
            .CMB_PipeMaterials.BindStart()
            ' Only Round, RectangularBox and Trapezoidal materials are listed; Continue For skips
            ' the rest. Each item's value is its PipeMaterialList index.
            For I = 1 To NumberOfPipeMaterials
                Select Case PipeMaterialList(I).Geometry
                    Case RENVEVIA.GeometryType.Round
                    Case RENVEVIA.GeometryType.RectangularBox
                    Case RENVEVIA.GeometryType.Trapezoidal
                    Case Else
                        Continue For
                End Select
                .CMB_PipeMaterials.AFTListAdd(PipeMaterialList(I).Name, I)
            Next I
            .CMB_PipeMaterials.BindEnd()
            ' The first listed material is preselected, and both MaterialName and
            ' PreviousMaterialName start as its name.
            .CMB_PipeMaterials.SelectedIndex = 0

            .MaterialName = .CMB_PipeMaterials.Text
            .PreviousMaterialName = .CMB_PipeMaterials.Text

            PipeSizeSelection.Text = "Select Diameters for New Pipe Size Range"

            CreateIt = PipeSizeSelection.ShowDialog(Me)
            If CreateIt = DialogResult.OK Then
                PipeMaterialName = .MaterialName
                'Setup and load the constraint on screen to start with.....
                SetupCandidateSetGrid()
                ' The grids are rebuilt only when the size form returns OK.
                SetupCandidateSetApplicationGrid()
            End If

        End With
    End Sub
    ''' <summary>
    ''' Paints an entire set-grid row: ActiveCaption when selected, Window otherwise.
    ''' </summary>
    Private Sub SetCandidateSetRowSelectedColor(ByRef Selected As Boolean, ByRef localrow As Integer)

        With GRD_CandidateSets
            If Selected Then
                .Cell(CellPropertySettings.flexcpBackColor, localrow, 0, localrow, CType(.Cols - 1, Integer)) = SystemColors.ActiveCaption
            Else
                .Cell(CellPropertySettings.flexcpBackColor, localrow, 0, localrow, CType(.Cols - 1, Integer)) = SystemColors.Window
            End If
        End With
    End Sub

    ''' <summary>
    ''' Copies the picked type back to the set given by the row's RowData. BeforeEdit offers this
    ''' list only on set rows, so that value is a set index. Text other than the two names changes
    ''' nothing.
    ''' </summary>
    Private Sub GRD_CandidateSets_ComboCloseUp(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CandidateSets.ComboCloseUp
        Dim SetIndex As Integer
        SetIndex = GRD_CandidateSets.RowData(e.Row)
        Select Case GRD_CandidateSets.EditText
            Case "Discrete"
                PipeSizeRange(SetIndex).DiameterVariation = DiameterVariationEnum.Discrete
            Case "Continuous"
                PipeSizeRange(SetIndex).DiameterVariation = DiameterVariationEnum.Continuous
        End Select
        GRD_CandidateSets.AutoSizeCol(grdSetsCol.grdColSetType, 20)

    End Sub

    ''' <summary>
    ''' Renames the set of the first selected row only.
    ''' </summary>
    Private Sub BTN_RenameSet_Click(sender As Object, e As EventArgs) Handles BTN_RenameSet.Click
        Dim localrow As Integer
        With GRD_CandidateSets
            For localrow = 1 To .Rows - 1
                If .IsSelected(localrow) Then
                    RenamePipeSizeRangeDataSet(localrow)
                    Exit For
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Toggles the collapsed state of the set row under the mouse; size rows (RowData -1) do
    ''' nothing.
    ''' </summary>
    Private Sub GRD_CandidateSets_DoubleClick(sender As Object, e As EventArgs) Handles GRD_CandidateSets.DoubleClick
        With GRD_CandidateSets
            If .RowData(MouseRow) > 0 Then
                If .IsCollapsed(MouseRow) Then
                    .IsCollapsed(MouseRow) = False
                Else
                    .IsCollapsed(MouseRow) = True
                End If
            Else
            End If
        End With

    End Sub

    Private Sub GRD_CandidateSets_MouseEnterCell(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CandidateSets.MouseEnterCell
        MouseRow = e.Row
        MouseCol = e.Col
    End Sub

    ''' <summary>
    ''' Selection is handled here, not by the grid. Only clicks in column 0 of a data row change it,
    ''' and size rows cannot be selected. Clicking a set row clears every selected set row, then
    ''' selects the clicked row unless it had been selected, so at most one set row is ever
    ''' selected. Example: with row 1 selected, clicking row 4 moves the selection to row 4;
    ''' clicking row 4 again leaves nothing selected.
    ''' </summary>
    Private Sub GRD_CandidateSets_MouseUp(sender As Object, e As MouseEventArgs) Handles GRD_CandidateSets.MouseUp
        Dim Selected As Boolean = False
        Dim R As Integer
        If MouseRow < 1 Then
        Else
            If MouseCol > grdSetsCol.grdColSetName Then
            Else
                With GRD_CandidateSets
                    'Toggle Selection - set selectedrow
                    If .RowData(MouseRow) < 0 Then
                        'Not selectable
                        .IsSelected(MouseRow) = False
                    Else
                        For R = 1 To .Rows - 1
                            If .RowData(R) > 0 Then
                                If .IsSelected(R) Then
                                    .IsSelected(R) = False
                                    SetCandidateSetRowSelectedColor(False, R)
                                    If R = MouseRow Then Selected = True
                                End If
                            End If
                        Next R
                        If Not Selected Then
                            .IsSelected(MouseRow) = True
                            SetCandidateSetRowSelectedColor(True, MouseRow)
                        End If
                    End If
                End With
            End If
            ' The buttons are refreshed after any click below the header, even one outside the
            ' name column.
            SetCandidateSetButtons()
        End If

    End Sub

    ''' <summary>
    ''' Rename, Edit and Delete are enabled together when any row is selected and disabled together
    ''' otherwise.
    ''' </summary>
    Private Sub SetCandidateSetButtons()
        'Enable/init the set selection toolbar items and label edit boxes
        'for the selected groups....
        If AreCandidateSetRowsSelected() Then
            BTN_RenameSet.Enabled = True
            BTN_EditSet.Enabled = True
            BTN_DeleteSet.Enabled = True
        Else
            BTN_RenameSet.Enabled = False
            BTN_EditSet.Enabled = False
            BTN_DeleteSet.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Scans rows from 1 down and stops at the first selected one.
    ''' </summary>
    Private Function AreCandidateSetRowsSelected() As Boolean
        Dim R As Integer
        AreCandidateSetRowsSelected = False
        With GRD_CandidateSets
            For R = 1 To .Rows - 1
                If .IsSelected(R) Then
                    AreCandidateSetRowsSelected = True
                    Exit For
                End If
            Next R
        End With
    End Function

    ''' <summary>
    ''' Returns the RowData of the first selected row. False converts to 0, so with nothing selected
    ''' the result is 0, which SavePipeSizeRangeDataSet treats as "all sets". BTN_SaveSets_Click
    ''' disables Save Set in that case.
    ''' </summary>
    Private Function GetSelectedSetIndex() As Integer
        Dim R As Integer
        GetSelectedSetIndex = False
        With GRD_CandidateSets
            For R = 1 To .Rows - 1
                If .IsSelected(R) Then
                    GetSelectedSetIndex = .RowData(R)
                    Exit For
                End If
            Next R
        End With

    End Function

    ''' <summary>
    ''' Opens PipeSizeSelectionForm for the first selected set, loaded with its material and current
    ''' sizes. Both grids are rebuilt only when the form returns OK.
    ''' </summary>
    Private Sub BTN_EditSet_Click(sender As Object, e As EventArgs) Handles BTN_EditSet.Click
        Dim PipeSizeSelection As New PipeSizeSelectionForm
        Dim PipeMaterialName As String
        Dim UpdateIt As Integer
        Dim PipeSet As PipeMaterialInfo
        Dim PipeID As String
        Dim I As Integer
        On Error Resume Next

        With GRD_CandidateSets
            For I = 1 To .Rows - 1
                If .IsSelected(I) Then
                    CurrentCandidateSetIndex = .RowData(I)
                    Exit For
                End If
            Next I
        End With

        UpdateIt = 10000

        With PipeSizeSelection
            .CurrentCandidateSetIndex = CurrentCandidateSetIndex
            .LBL_ConstraintName.Text = PipeSizeRange(CurrentCandidateSetIndex).Name

            PipeMaterialName = PipeSizeRange(CurrentCandidateSetIndex).Material
            ' The set's size count is read before the form opens and bounds the loop that lists
            ' its current sizes.
            Dim NumDOffset As Integer = PipeSizeRange(CurrentCandidateSetIndex).NumDiscreteSizes
            .CMB_PipeMaterials.BindStart()
            For I = 1 To NumberOfPipeMaterials
                Select Case PipeMaterialList(I).Geometry
                    Case RENVEVIA.GeometryType.Round
                    Case RENVEVIA.GeometryType.RectangularBox
                    Case RENVEVIA.GeometryType.Trapezoidal
                    Case Else
                        Continue For
                End Select
                .CMB_PipeMaterials.AFTListAdd(PipeMaterialList(I).Name, I)
            Next I
            .CMB_PipeMaterials.BindEnd()
            ' The set's stored material is selected in the combo by name.
            .CMB_PipeMaterials.AFTListSetSelectedItem(PipeMaterialName, True)

            .MaterialName = PipeMaterialName
            .PreviousMaterialName = PipeMaterialName

            .LST_PipeDataSet.BindStart()
            ' Each existing size is listed as "MSize, MType", keyed by the ID from
            ' CUSTOM.GetMaterialID_Feet times 10000, rounded by CInt. For example, an ID of 0.5
            ' gives the key 5000.
            For I = 1 To NumDOffset
                PipeSet = PipeSizeRange(CurrentCandidateSetIndex).DiscreteSizeList(I)
                PipeID = CUSTOM.GetMaterialID_Feet(PipeMaterialName, PipeSet.MSize, PipeSet.MType)
                .LST_PipeDataSet.AFTListAdd(PipeSet.MSize & ", " & PipeSet.MType, CInt(PipeID * 10000))
            Next I
            .LST_PipeDataSet.BindEnd()

            If PipeSizeSelection.ShowDialog(Me) = DialogResult.OK Then
                PipeMaterialName = .MaterialName
                SetupCandidateSetGrid()
                SetupCandidateSetApplicationGrid()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Deletes the set of the first selected row only.
    ''' </summary>
    Private Sub BTN_DeleteSet_Click(sender As Object, e As EventArgs) Handles BTN_DeleteSet.Click
        Dim I As Integer
        With GRD_CandidateSets
            For I = 1 To .Rows - 1
                If .IsSelected(I) Then
                    DeletePipeSizeRangeDataSet(.RowData(I))
                    Exit For
                End If
            Next I
        End With
    End Sub

    ''' <summary>
    ''' Assigns the clicked column's set to the row under the mouse. Header row 0 and the name
    ''' column are ignored, and so are section header rows (RowData 0). Negative RowData means a
    ''' single pipe and positive a group. Example: clicking "No Set" passes ColData -1 and clears
    ''' the assignment.
    ''' </summary>
    Private Sub GRD_SetApplication_Click(sender As Object, e As EventArgs) Handles GRD_SetApplication.Click
        Dim GroupIndex As Integer
        With GRD_SetApplication
            If MouseRow < 1 Or MouseCol < 1 Then
                Exit Sub
            Else
                GroupIndex = .RowData(MouseRow)
                If GroupIndex = 0 Then
                Else
                    If .RowData(MouseRow) < 0 Then
                        ShowRowSetAssignmentImages(setAssignmentType.byIndividualPipe, .ColData(MouseCol), MouseRow)
                    Else
                        ShowRowSetAssignmentImages(setAssignmentType.byGroup, .ColData(MouseCol), MouseRow)
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only section header rows (RowData 0) expand or collapse; group and pipe rows are left as
    ''' they are.
    ''' </summary>
    Private Sub GRD_SetApplication_DoubleClick(sender As Object, e As EventArgs) Handles GRD_SetApplication.DoubleClick
        'allows the user to "collapse/expand" groups
        With GRD_SetApplication
            If .RowData(MouseRow) = 0 Then
                If .IsCollapsed(MouseRow) Then
                    .IsCollapsed(MouseRow) = False       'reset from expanded state
                Else
                    .IsCollapsed(MouseRow) = True        'reset to collapsed state
                End If
            Else
            End If
        End With
    End Sub

    ''' <summary>
    ''' A right click on the name cell of a group row shows that group's pipes in a tooltip; the
    ''' matching MouseUp hides it.
    ''' </summary>
    Private Sub GRD_SetApplication_MouseDown(sender As System.Object, e As MouseEventArgs) Handles GRD_SetApplication.MouseDown
        'Used to show list of pipes in group when mouse over group row name
        Dim GroupIndex As Integer
        Dim GroupPipeList As String

        GroupIndex = GRD_SetApplication.RowData(MouseRow)

        If MouseCol = 0 And GroupIndex > 0 And e.Button = MouseButtons.Right Then
            GroupPipeList = ""
            UpdateGroupPipeList(GroupIndex, GroupPipeList)
            ' The position comes from MouseEnterCell as the centre of the hovered cell.
            PipesInGroupToolTip.Show(GroupPipeList, sender, MouseMenuX, MouseMenuY)

        End If

    End Sub

    ''' <summary>
    ''' Records the hovered cell and its bounds. The tooltip anchor is the cell centre; for example,
    ''' left 100 and width 60 give X = 130.
    ''' </summary>
    Private Sub GRD_SetApplication_MouseEnterCell(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SetApplication.MouseEnterCell
        MouseRow = e.Row
        MouseCol = e.Col
        CellLeft = CInt(GRD_SetApplication.Cell(CellPropertySettings.flexcpLeft, MouseRow, MouseCol))
        CellWidth = CInt(GRD_SetApplication.Cell(CellPropertySettings.flexcpWidth, MouseRow, MouseCol))
        CellTop = CInt(GRD_SetApplication.Cell(CellPropertySettings.flexcpTop, MouseRow, MouseCol))
        CellHeight = CInt(GRD_SetApplication.Cell(CellPropertySettings.flexcpHeight, MouseRow, MouseCol))
        MouseMenuX = CellLeft + CellWidth / 2
        MouseMenuY = CellTop + CellHeight / 2
    End Sub

    ''' <summary>
    ''' Expands every set row. CheckedChanged also fires when the option is cleared, so this runs on
    ''' that change too.
    ''' </summary>
    Private Sub OPT_CandidateSets_All_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_CandidateSets_All.CheckedChanged
        With GRD_CandidateSets
            Dim I As Integer
            For I = 1 To .Rows - 1
                If .RowData(I) > 0 Then .IsCollapsed(I) = False
            Next I
        End With
    End Sub
    ''' <summary>
    ''' Collapses every set row, hiding their size rows; like its partner, it also runs when the
    ''' option is cleared.
    ''' </summary>
    Private Sub OPT_CandidateSets_CollapseAll_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_CandidateSets_CollapseAll.CheckedChanged
        With GRD_CandidateSets
            Dim I As Integer
            For I = 1 To .Rows - 1
                If .RowData(I) > 0 Then .IsCollapsed(I) = True
            Next I
        End With
    End Sub

    ''' <summary>
    ''' Expands only the section header rows of the application grid; group and pipe rows keep their
    ''' state.
    ''' </summary>
    Private Sub OPT_SetApplication_All_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_SetApplication_All.CheckedChanged
        With GRD_SetApplication
            Dim I As Integer
            For I = 1 To .Rows - 1
                If .RowData(I) = 0 Then .IsCollapsed(I) = False
            Next I
        End With
    End Sub
    ''' <summary>
    ''' Collapses only the section header rows, which hides the group or pipe rows beneath them.
    ''' </summary>
    Private Sub OPT_SetApplication_CollapseAll_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_SetApplication_CollapseAll.CheckedChanged
        With GRD_SetApplication
            Dim I As Integer
            For I = 1 To .Rows - 1
                If .RowData(I) = 0 Then .IsCollapsed(I) = True
            Next I
        End With
    End Sub

    ''' <summary>
    ''' Builds the tooltip text for a group: its pipes' labels in pipe-tag order, separated by HTML
    ''' line-break tags. An empty group gives "No Pipes in Group".
    ''' </summary>
    Private Sub UpdateGroupPipeList(ByRef GroupIndex As Integer, ByRef GroupPipeList As String)
        'This updates the list of pipes in a group
        Dim I As Integer, J As Integer
        Dim PipeTags() As Integer
        Dim PipeIndexes() As Integer
        Dim SortedPipeList As SortedList(Of Integer, Integer)
        Dim PipeIndex As Integer
        Dim LineString As String = "|"

        GroupPipeList = ""
        If WkspGroups(GroupIndex).NumPipes > 0 Then
            ' Two parallel 1-based arrays, with element 0 unused, hold each member's tag and pipe
            ' index. Sort_Integer_Array_With_IntegerData is given both so that the indexes can be
            ' put in tag order.
            ReDim PipeTags(WkspGroups(GroupIndex).NumPipes)
            ReDim PipeIndexes(WkspGroups(GroupIndex).NumPipes)
            For I = 1 To WkspGroups(GroupIndex).NumPipes
                PipeTags(I) = WkspGroups(GroupIndex).PipeTag(I)
                PipeIndexes(I) = WkspGroups(GroupIndex)(I)
            Next I
            Call Sort_Integer_Array_With_IntegerData(PipeTags, PipeIndexes, WkspGroups(GroupIndex).NumPipes, False)
            'Sort the pipes by pipe tag....
            For I = 1 To WkspGroups(GroupIndex).NumPipes
                ' The break tag goes between entries only, never before the first.
                If I > 1 Then
                    GroupPipeList = GroupPipeList & "<br/>"
                End If
                PipeIndex = PipeIndexes(I)
                GroupPipeList = GroupPipeList & PipeObj(PipeIndex).NumberAndName(True, 1, True)          'Force name to be 45 limited

            Next I
        Else
            GroupPipeList = "No Pipes in Group"
        End If
    End Sub

    Private Sub GRD_SetApplication_MouseUp(sender As Object, e As MouseEventArgs) Handles GRD_SetApplication.MouseUp
        ' A right-button release over the name column hides the group tooltip opened by MouseDown.
        If MouseCol = 0 And e.Button = MouseButtons.Right Then
            PipesInGroupToolTip.Hide()
        End If
    End Sub
#End Region

#Region "Save Button"
    ''' <summary>
    ''' Save Set is enabled only when a set row is selected; Save All stays available. The menu then
    ''' drops down under the button.
    ''' </summary>
    Private Sub BTN_SaveSets_Click(sender As Object, e As EventArgs) Handles BTN_SaveSets.Click
        'Enable save selected....
        If AreCandidateSetRowsSelected() Then
            mSaveSet.Enabled = True
        Else
            mSaveSet.Enabled = False
        End If
        mEditSets.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's Name. Save Set passes the selected set's index, and Save
    ''' All passes 0 to save every set.
    ''' </summary>
    Private Sub mEditSets_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mEditSets.ItemClicked
        Dim EditItemName As String = e.ClickedItem.Name

        Select Case EditItemName
            Case mSaveSet.Name
                SavePipeSizeRangeDataSet(GetSelectedSetIndex())
            Case mSaveAllSets.Name
                SavePipeSizeRangeDataSet(0)
            Case mExportToExcel.Name
        End Select

    End Sub
#End Region

#Region "Load Button"
    ''' <summary>
    ''' Loading reads a chosen file and refreshes both grids through LoadPipeSizeRangeDataSet.
    ''' </summary>
    Private Sub BTN_LoadSets_Click(sender As Object, e As EventArgs) Handles BTN_LoadSets.Click
        LoadPipeSizeRangeDataSet()
    End Sub

#End Region

    ''' <summary>
    ''' Replaces the tooltip's location with the current screen cursor position.
    ''' </summary>
    Private Sub PipesInGroupToolTip_Popup(sender As Object, e As C1.Win.C1SuperTooltip.PopupEventArgs) Handles PipesInGroupToolTip.Popup
        'Set location of tooltip
        Dim mouselocation As Point = Cursor.Position

        With mouselocation
            e.Location = New Point(.X, .Y)
        End With
    End Sub
End Class
