' Edits an energy cost database held in a CCostManager through a Windows form. The form shows two
' things: a grid of named cost items, and a list of scale tables whose numbers are edited in a
' second grid. Each cost item is priced per energy or per time, with optional start and stop times
' and an optional time scaling table. Opening a file reads a description line, a [GENERAL] section
' whose DatabaseType must be 5, then the cost items and the scale tables into CostDB, and then
' copies CostDB into the grids. Saving runs the other way: DataOK checks the grid,
' TransferEnergyCosts and UpdateScaleTable copy the grids back into CostDB, and the same file
' layout is written out. Form-level flags track unsaved work, whether a database is open, and
' whether the table grid holds edits not yet pushed into CostDB.
Option Strict Off
Option Explicit On
Friend Class EnergyCostForm
    Inherits System.Windows.Forms.Form
    '===================================================general constants
    Dim CostDBSaved As Boolean   'true if property db is currently saved
    ''' <summary>
    ''' True once a new or opened database is on the form; only then do New, Open and Open Any route
    ''' through CloseFile.
    ''' </summary>
    Dim CostDBLoaded As Boolean
    ''' <summary>
    ''' True when the data came from a file; Save then skips its duplicate-description check, so an
    ''' opened database can be saved again under its own description.
    ''' </summary>
    Dim CostDBFromFile As Boolean
    ''' <summary>
    ''' Set by new rows and by each save. CloseFile clears output windows only when it is set, and
    ''' Save asks ClearOutputWindows for permission only when it is not.
    ''' </summary>
    Dim DataChangedFlag As Boolean   'Flag to determine if data has been changed
    ''' <summary>
    ''' An empty value makes BTN_Save_Click ask for a path; New sets it to "None".
    ''' </summary>
    Dim CostDBFilename As String   'name of comp db program is working on
    ''' <summary>
    ''' Holds the cost items and scale tables; it is replaced with a fresh instance on New and
    ''' before each file is read.
    ''' </summary>
    Dim CostDB As CCostManager
    Dim ColOnFocus As Integer
    Dim RowOnFocus As Integer
    ''' <summary>
    ''' Set by any change to GRD_ScaleTable or its units combo. While it is set, the grid holds data
    ''' that exists only on screen, so UpdateScaleTable must run before the grid is rebuilt for
    ''' another table or the file is written.
    ''' </summary>
    Dim ScaleTableGridChanged As Boolean   'Scale table grid data changed
    ''' <summary>
    ''' Index in CostDB of the table shown in GRD_ScaleTable, or 0 when none; UpdateScaleTable does
    ''' nothing while it is 0.
    ''' </summary>
    Dim ActiveScaleTable As Integer
    ''' <summary>
    ''' Text shown in the Cost Per column. TransferEnergyCosts and ComboCloseUp compare against
    ''' these exact strings, and the BeforeEdit combo list spells the same two words.
    ''' </summary>
    Const PerEnergyConst As String = "Energy"
    Const PerTimeConst As String = "Time"
    ''' <summary>
    ''' Shown in the scale table column to mean no table. CostDB stores the word "None" instead, and
    ''' LoadEnergyCostGrid and TransferEnergyCosts translate between the two.
    ''' </summary>
    Const NullConstant As String = "(None)"
    ''' <summary>
    ''' Column indexes of GRD_EnergyCosts. BTN_NewCostItem_Click and BTN_DuplicateCost_Click use the
    ''' same positions as bare numbers 0 to 7, so reordering here means changing those too.
    ''' </summary>
    Private Enum grdcolEnum
        grdcolName = 0
        grdcolCostValue = 1
        grdcolCostPerType = 2
        grdcolCostPerUnits = 3
        grdcolScaleTable = 4
        grdcolStart = 5
        grdcolStop = 6
        grdcolTimeUnits = 7
        grdcolMax = 7
    End Enum

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    '=============================================================================
    Private Sub CloseFile()
        Dim Msg As String
        If Not CostDBSaved Then
            Msg = "The Cost database has been modified. Do you want to save it?"
            ' OkCancel (1) Or AbortRetryIgnore (2) gives style 3, the Yes/No/Cancel button set, so
            ' Case Else is the Yes answer and starts a save.
            Select Case MsgBox(Msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question, AFTAppName)
            Case MsgBoxResult.Cancel
                Exit Sub
            Case MsgBoxResult.No
                ' Marking the data as saved lets the caller go on and discard the edits.
                CostDBSaved = True
                Exit Sub
            Case Else
                Call BTN_Save_Click(BTN_Save, New System.EventArgs())
                If Not CostDBSaved Then Exit Sub
            End Select
        End If
        'rebuilds and compute are tied together
        'This hopefully can avoid negative time steps between
        'old and new data on load of an existing dataset
        CUSTOM.RebuildIndexes()
        ' Output windows are cleared only after a session that added rows or saved data.
        If DataChangedFlag Then
            Call GRAPHICS.ClearOutputWindows(False, True, False, False, True)
        End If
        ' Empties the scale table list and grid and drops pending grid edits without writing them
        ' to CostDB.
        Call ClearScaleTableInfo()
    End Sub
    ''' <summary>
    ''' Checks every cost row in grid order and stops at the first problem, showing one message and
    ''' returning False. It only reads the grid, so CostDB is unchanged whatever the outcome; a grid
    ''' holding only the header row passes.
    ''' </summary>
    Private Function DataOK() As Boolean
        If EXE_Mode Then On Error Resume Next

        'initialize as OK
        Dim k As Integer
        Dim i As Integer
        DataOK = True

        'Existing Cost Items
        Dim StartTime As String
        Dim StopTime As String
        With GRD_EnergyCosts
            For i = 1 To .Rows - 1
                'check item name
                If Len(.get_TextMatrix(i, grdcolEnum.grdcolName)) = 0 Then
                    Dim msg As String = "Please give each energy cost item a name."
                    MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
                    DataOK = False
                    Exit Function
                End If
                'check for duplicity
                For k = i - 1 To 1 Step -1
                    ' Each row is compared with every row above it after trimming and
                    ' upper-casing. So "Peak" and " PEAK " count as the same name, and the check
                    ' stops at the later of the two rows.
                    If Trim(UCase(.get_TextMatrix(i, grdcolEnum.grdcolName))) = Trim(UCase(.get_TextMatrix(k, grdcolEnum.grdcolName))) Then
                        Dim msg As String = "The names of the cost items must be unique."
                        MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
                        DataOK = False
                        Exit Function
                    End If
                Next k

                'check cost value
                If Not IsNumeric(.get_TextMatrix(i, grdcolEnum.grdcolCostValue)) Then
                    Dim msg As String = "The cost value must be a number."
                    MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
                    DataOK = False
                    Exit Function
                End If
                ' The value must parse and be strictly greater than zero; 0 is rejected as well as
                ' negative values.
                If CommonNumbers.CSingle(.get_TextMatrix(i, grdcolEnum.grdcolCostValue)) <= 0 Then
                    Dim msg As String = "The cost value must be positive."
                    MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
                    DataOK = False
                    Exit Function
                End If

                ' Start and stop are optional but go together: both blank passes, and only one
                ' blank fails. When both are given they must be numbers with the start not after
                ' the stop, so equal times such as 5 and 5 are accepted.
                StartTime = .get_TextMatrix(i, grdcolEnum.grdcolStart)
                StopTime = .get_TextMatrix(i, grdcolEnum.grdcolStop)

                'check start time and stop time
                If Len(StartTime) = 0 And Len(StopTime) = 0 Then
                    'ok
                ElseIf Len(StartTime) = 0 And Len(StopTime) > 0 Then
                    Dim msg As String = "Please enter a starting time."
                    MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
                    DataOK = False
                    Exit Function
                ElseIf Len(StartTime) > 0 And Len(StopTime) = 0 Then
                    Dim msg As String = "Please enter an ending time."
                    MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
                    DataOK = False
                    Exit Function
                Else
                    If Not IsNumeric(StartTime) Then
                        Dim msg As String = "The start time must be a number."
                        MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
                        DataOK = False
                        Exit Function
                    End If
                    If Not IsNumeric(StopTime) Then
                        Dim msg As String = "The stop time must be a number."
                        MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
                        DataOK = False
                        Exit Function
                    End If
                    If CommonNumbers.CSingle(StartTime) > CommonNumbers.CSingle(StopTime) Then
                        Dim msg As String = "The stop time must be later than the start time."
                        MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
                        DataOK = False
                        Exit Function
                    End If
                End If
            Next i
        End With

    End Function

    ''' <summary>
    ''' Appends one grid row per CostDB item, in item order, after SetupCostGrid has left only the
    ''' header row; it relies on each new row being the last one (Rows - 1).
    ''' </summary>
    Sub LoadEnergyCostGrid()
        If EXE_Mode Then On Error Resume Next
        Dim ItemNum As Integer
        Dim ItemRow As Integer
        Dim WasSaved As Boolean = CostDBSaved
        Dim WasChanged As Boolean = DataChangedFlag

        ' Rows are created through the new-item handler so that they get the same default cell
        ' data and optional-cell colours as hand-made rows. Each call also clears CostDBSaved and
        ' sets DataChangedFlag. Both are restored after the loop.
        For ItemNum = 1 To CostDB.NumberOfCostItems
            'Call New Cost Sub to create a new row
            Call BTN_NewCostItem_Click(BTN_NewCostItem, New System.EventArgs())
            With GRD_EnergyCosts
                ItemRow = .Rows - 1
                .set_TextMatrix(ItemRow, grdcolEnum.grdcolName, CostDB.CostItem(ItemNum).Name)
                .set_TextMatrix(ItemRow, grdcolEnum.grdcolCostValue, CommonStrings.ToSTR(CostDB.CostItem(ItemNum).CostValue))
                ' A CostPer value that matches neither case leaves the "Energy" text that
                ' BTN_NewCostItem_Click put in the row.
                Select Case CostDB.CostItem(ItemNum).CostPer
                    Case costperEnum.costperEnergy
                        .set_TextMatrix(ItemRow, grdcolEnum.grdcolCostPerType, PerEnergyConst)
                    Case costperEnum.costperTime
                        .set_TextMatrix(ItemRow, grdcolEnum.grdcolCostPerType, PerTimeConst)
                End Select
                .set_TextMatrix(ItemRow, grdcolEnum.grdcolCostPerUnits, CostDB.CostItem(ItemNum).DependentUnits)
                ' Negative times are shown as empty cells, including the -9999 that
                ' TransferEnergyCosts stores for a blank cell, so a row without times comes back
                ' without times.
                If CostDB.CostItem(ItemNum).StartTime >= 0 Then
                    .set_TextMatrix(ItemRow, grdcolEnum.grdcolStart, CommonStrings.ToSTR(CostDB.CostItem(ItemNum).StartTime))
                Else
                    .set_TextMatrix(ItemRow, grdcolEnum.grdcolStart, "")
                End If
                If CostDB.CostItem(ItemNum).StopTime >= 0 Then
                    .set_TextMatrix(ItemRow, grdcolEnum.grdcolStop, CommonStrings.ToSTR(CostDB.CostItem(ItemNum).StopTime))
                Else
                    .set_TextMatrix(ItemRow, grdcolEnum.grdcolStop, "")
                End If
                .set_TextMatrix(ItemRow, grdcolEnum.grdcolTimeUnits, CostDB.CostItem(ItemNum).Dependent2Units)
                ' The stored name "None" becomes the "(None)" display text.
                If CostDB.CostItem(ItemNum).TimeScaleTable <> "None" Then
                    .set_TextMatrix(ItemRow, grdcolEnum.grdcolScaleTable, CostDB.CostItem(ItemNum).TimeScaleTable)
                Else
                    .set_TextMatrix(ItemRow, grdcolEnum.grdcolScaleTable, NullConstant)
                End If

            End With
        Next ItemNum
        CostDBSaved = WasSaved
        DataChangedFlag = WasChanged
        'automatically adjust positions of the columns
        GRD_EnergyCosts.AutoSizeCols(20)
    End Sub


    ''' <summary>
    ''' Resets GRD_EnergyCosts to the header row alone. The Cost Value header embeds the monetary
    ''' unit showing in CMB_MonetaryUnit at the time of the call.
    ''' </summary>
    Private Sub SetupCostGrid()
        If EXE_Mode Then On Error Resume Next
        Dim col As Integer
        'set up the grid and the column titles
        With GRD_EnergyCosts
            .Clear()
            .Rows = 1
            .set_TextMatrix(0, grdcolEnum.grdcolName, "Item Name")
            .set_TextMatrix(0, grdcolEnum.grdcolCostValue, "Cost Value" & vbCrLf & CommonStrings.AddParen(CMB_MonetaryUnit.Text))
            .set_TextMatrix(0, grdcolEnum.grdcolCostPerType, "Cost" & vbCrLf & "Per")
            .set_TextMatrix(0, grdcolEnum.grdcolCostPerUnits, "Cost Per" & vbCrLf & "Units")
            .set_TextMatrix(0, grdcolEnum.grdcolStart, "Start" & vbCrLf & "Time")
            .set_TextMatrix(0, grdcolEnum.grdcolStop, "Stop" & vbCrLf & "Time")
            .set_TextMatrix(0, grdcolEnum.grdcolTimeUnits, "Start/Stop" & vbCrLf & "Time Units")
            .set_TextMatrix(0, grdcolEnum.grdcolScaleTable, "Cost Scaling" & vbCrLf & "Table")
            For col = 0 To .Cols - 1
                .set_FixedAlignment(col, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
            Next col
            .AutoSizeCols(20)
        End With
    End Sub

    ''' <summary>
    ''' Copies every grid row into CostDB through AddEnergyCost, in row order, after the group call
    ''' below. Save calls this just before writing, so the file reflects the grid; values are
    ''' converted here without checks, which is why DataOK runs first in both save handlers.
    ''' </summary>
    Private Sub TransferEnergyCosts(ByRef DBFilename As String, ByRef DBFileDesc As String)

        If EXE_Mode Then On Error Resume Next
        Dim errorcode As Integer
        Dim GridRow As Integer
        Dim Description As String
        Dim MonetaryUnits As String
        Dim UID As Integer
        Dim costvalue As Single
        Dim CostType As Integer
        Dim CostPer As costperEnum
        Dim PowerTimeUnits As String
        Dim TimeScaleTable As String
        Dim StartTime As Single
        Dim StopTime As Single
        Dim CostUnits As String
        Dim UseTimeScaleTable As Integer
        With CostDB
            'set all existing cost items to inactive
            Call .RemoveAllCostItemsFromGroup(1)
            MonetaryUnits = CMB_MonetaryUnit.Text
            For GridRow = 1 To GRD_EnergyCosts.Rows - 1
                'add cost items to the collection
                UID = 10090010
                Description = Trim(GRD_EnergyCosts.get_TextMatrix(GridRow, grdcolEnum.grdcolName))
                costvalue = CommonNumbers.CSingle(GRD_EnergyCosts.get_TextMatrix(GridRow, grdcolEnum.grdcolCostValue))
                Select Case GRD_EnergyCosts.get_TextMatrix(GridRow, grdcolEnum.grdcolCostPerType)
                    Case PerEnergyConst
                        CostPer = costperEnum.costperEnergy
                        UID += 700
                    Case PerTimeConst
                        CostPer = costperEnum.costperTime
                        UID += 200
                End Select
                PowerTimeUnits = GRD_EnergyCosts.get_TextMatrix(GridRow, grdcolEnum.grdcolCostPerUnits)
                ' A blank start or stop cell is stored as -9999; LoadEnergyCostGrid turns any
                ' negative time back into a blank cell.
                If Len(GRD_EnergyCosts.get_TextMatrix(GridRow, grdcolEnum.grdcolStart)) = 0 Then
                    StartTime = -9999
                Else
                    StartTime = CommonNumbers.CSingle(GRD_EnergyCosts.get_TextMatrix(GridRow, grdcolEnum.grdcolStart))
                End If
                If Len(GRD_EnergyCosts.get_TextMatrix(GridRow, grdcolEnum.grdcolStop)) = 0 Then
                    StopTime = -9999
                Else
                    StopTime = CommonNumbers.CSingle(GRD_EnergyCosts.get_TextMatrix(GridRow, grdcolEnum.grdcolStop))
                End If
                CostUnits = GRD_EnergyCosts.get_TextMatrix(GridRow, grdcolEnum.grdcolTimeUnits)
                ' The display text "(None)" maps to the stored name "None" with a use flag of 0.
                ' Any other cell text is taken as a table name with a flag of 1.
                If GRD_EnergyCosts.get_TextMatrix(GridRow, grdcolEnum.grdcolScaleTable) = NullConstant Then
                    TimeScaleTable = "None"
                    UseTimeScaleTable = 0
                Else
                    TimeScaleTable = GRD_EnergyCosts.get_TextMatrix(GridRow, grdcolEnum.grdcolScaleTable)
                    UseTimeScaleTable = 1
                End If
                CostType = 1    'always a cost and not a benefit
                errorcode = .AddEnergyCost(DBFilename, 8, CostType, DBFileDesc, Description, UID, MonetaryUnits, PowerTimeUnits, CostUnits, UseTimeScaleTable, costvalue, StartTime, StopTime, "None", TimeScaleTable)
            Next GridRow
        End With

    End Sub

    ''' <summary>
    ''' Asks for a unique name in a loop, creates an empty time-based multiplier table in CostDB,
    ''' and adds it to the list as the only selected item before showing it. The current grid edits
    ''' are written to the previously active table first, because showing the new table rebuilds the
    ''' grid.
    ''' </summary>
    Private Sub BTN_AddScaleTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddScaleTable.Click
        If EXE_Mode Then On Error Resume Next
        Dim msg As String
        Dim NewTableType As scaletableEnum
        Dim NewTableFormat As tableUsageEnum
        Dim TableName As String
        Dim Index As Integer
        Dim ScaleTableData As CRawDataSet
        Dim GoodName As Boolean
        Dim ItemX As System.Windows.Forms.ListViewItem

        ' There is nothing to add to before a database has been created or opened.
        If CostDB Is Nothing Then Exit Sub

        If ScaleTableGridChanged Then UpdateScaleTable()
        Do
            Dim fr As New NameForm
            With fr
                .Text = "Energy Cost Scale Table"
                .LBL_Header.Text = "New Table &Name:"
            End With
            fr.ShowDialog(Me)
            If Not fr.DialogResult = System.Windows.Forms.DialogResult.OK Then Exit Sub
            TableName = Trim(fr.TXT_Name.Text)
            ' New tables are always time scale multipliers, the only kind that the cost grid's
            ' scale table combo offers.
            NewTableType = scaletableEnum.scaletableTime
            NewTableFormat = tableUsageEnum.tableUsageMultiplier
            If Len(TableName) > 0 Then
                ' The lookup runs only for a non-empty name; an index above 0 means a table of
                ' that name exists, and the user is asked again.
                Index = CostDB.GetScaleTableIndex(, TableName)
            End If
            If Len(TableName) = 0 Then
                msg = "You did not enter a name for the table. Please enter a name."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                GoodName = False
            ElseIf CommonStrings.EmptyString((TableName)) Then
                msg = "Invalid name. Please enter a different name."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                GoodName = False
            ElseIf Index > 0 Then
                msg = "That name already exists. Please enter a different name."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                GoodName = False
            Else
                GoodName = True
            End If
        Loop Until GoodName
        ' The table starts with an empty data set; its rows come from the grid once
        ' UpdateScaleTable writes the grid back.
        ScaleTableData = New CRawDataSet
        Index = CostDB.AddUpdateScaleTable(, TableName, NewTableType, NewTableFormat, ScaleTableData)

        With LVW_ScaleTables
            .SelectedItems.Clear()
            ItemX = New System.Windows.Forms.ListViewItem
            With ItemX
                .Text = TableName
                .Tag = NewTableType
                .SubItems.Add(CostDB.TableTypeText(NewTableType))
                .SubItems.Add(CostDB.TableFormatText(NewTableFormat))
                .Selected = True
            End With
            .Items.Add(ItemX)
        End With

        ' Selecting and showing the new table sets ActiveScaleTable to it, so later grid edits go
        ' into this table.
        Call LVW_ScaleTables_Click(LVW_ScaleTables, New System.EventArgs())

        LVW_ScaleTables.Focus()
        ' Marked as changed so that the new table's grid, including the chosen units, is written
        ' to CostDB on the next switch or save even if the user types nothing.
        ScaleTableGridChanged = True

    End Sub
    ''' <summary>
    ''' With the list emptied, SetupScaleTable takes its branch that clears and hides the table grid
    ''' and its controls. Clearing the flag afterwards discards unsaved grid edits instead of
    ''' writing them.
    ''' </summary>
    Public Sub ClearScaleTableInfo()
        If EXE_Mode Then On Error Resume Next
        LVW_ScaleTables.Items.Clear()
        Call SetupScaleTable()
        ScaleTableGridChanged = False
    End Sub
    ''' <summary>
    ''' Rebuilds the active table's data set from GRD_ScaleTable and hands it to CostDB, then marks
    ''' the database unsaved and the grid as matching CostDB. Column 1 holds the X value and columns
    ''' 2 onwards hold one Y group each; rows with a blank X cell are skipped.
    ''' </summary>
    Private Sub UpdateScaleTable()

        If EXE_Mode Then On Error Resume Next

        Dim ScaleTableData As CRawDataSet
        Dim i As Integer
        Dim j As Integer
        Dim Index As Integer
        Dim XYIndex As Integer
        Dim NullValue As Integer

        Dim SizeTime As Single
        Dim CostValue As Single

        Dim XUnitsNew As String
        Dim TableTypeNew As scaletableEnum
        Dim TableFormatNew As tableUsageEnum

        'If not active scale table then there is nothing to do
        If ActiveScaleTable = 0 Then Exit Sub

        ScaleTableData = New CRawDataSet

        'Determine the Number of Y data groups on highest col
        Dim YDataGroups As Integer = 1
        ' Scans columns from the last down to 2 and stops at the rightmost column holding any
        ' number; that column j gives j - 1 groups. Example: with 5 columns and numbers only in
        ' columns 2 and 3, column 4 has none and column 3 has some, so YDataGroups = 2. With data
        ' only in column 2 the count stays 1.
        With GRD_ScaleTable
            For j = .Cols - 1 To 2 Step -1
                For i = 1 To .Rows - 1
                    If IsNumeric(.get_TextMatrix(i, j)) Then
                        YDataGroups = j - 1
                        Exit For
                    End If
                Next i
                If YDataGroups > 1 Then Exit For
            Next j

            With ScaleTableData
                .ClearAllXYData()
                .ResetNumYGroups(YDataGroups)
                .XUnits = CMB_ScaleTableUnits.Text
                ' Only the first Y group's units are set.
                .YUnits(1) = "Decimal"

            End With


            'Add data in order to the table
            For i = 1 To .Rows - 1
                ' Points are added in grid row order, so the table keeps the order the grid shows.
                If Len(.get_TextMatrix(i, 1)) > 0 Then
                    SizeTime = CommonNumbers.CSingle(.get_TextMatrix(i, 1))
                    For j = 2 To YDataGroups + 1
                        ' A blank Y cell is stored as the value returned by
                        ' COMMON.GetSpecialOutputFlags(3), not as zero.
                        If Len(.get_TextMatrix(i, j)) = 0 Then
                            CostValue = COMMON.GetSpecialOutputFlags(3)
                        Else
                            CostValue = CommonNumbers.CSingle(.get_TextMatrix(i, j))
                        End If
                        ' The first group's AddXYData call passes -2 and returns XYIndex. The
                        ' later groups in the same row pass that index back in.
                        If j = 2 Then
                            XYIndex = ScaleTableData.AddXYData(SizeTime, CostValue, 1, -2)
                        Else
                            NullValue = ScaleTableData.AddXYData(SizeTime, CostValue, j - 1, XYIndex)
                        End If
                    Next j
                End If

            Next i
        End With


        ' The table's current name, type and format are read back from CostDB and passed with the
        ' new data, so the update goes to the table under its existing name.
        XUnitsNew = CostDB.GetScaleTableName(ActiveScaleTable)
        TableTypeNew = CostDB.GetScaleTableType(ActiveScaleTable)
        TableFormatNew = CostDB.GetScaleTableFormat(ActiveScaleTable)
        Index = CostDB.AddUpdateScaleTable(, XUnitsNew, TableTypeNew, TableFormatNew, ScaleTableData)
        If Index <> ActiveScaleTable Then
        End If
        CostDBSaved = False
        ScaleTableGridChanged = False

    End Sub

    ''' <summary>
    ''' The form stays open when CloseFile leaves CostDBSaved False, meaning the user cancelled or
    ''' the save did not finish.
    ''' </summary>
    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
        'save existing data first
        CloseFile()
        If Not CostDBSaved Then Exit Sub
        'unload the form
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cutting the grid to one row keeps the header and drops every cost row. CostDB is not touched
    ''' until the next save rebuilds it from the grid.
    ''' </summary>
    Private Sub BTN_DeleteAllCosts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteAllCosts.Click
        With GRD_EnergyCosts
            Dim response As Integer
            Dim msg As String
            If .Rows > 1 Then
                msg = "Delete all energy costs?"
                response = MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, AFTAppName)
                If response = MsgBoxResult.Yes Then
                    .Rows = 1
                    CostDBSaved = False
                End If
            End If
        End With
    End Sub

    Private Sub BTN_DeleteCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteCost.Click
        With GRD_EnergyCosts
            Dim msg As String
            Dim response As Integer
            ' Row 0 is the header, so a value above 0 means a data row is current.
            If .Row > 0 Then
                msg = "Delete Energy Cost " & .get_TextMatrix(.Row, grdcolEnum.grdcolName) & "?"
                response = MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, AFTAppName)
                If response = MsgBoxResult.Yes Then
                    .RemoveItem(.Row)
                    CostDBSaved = False
                End If
            Else
                msg = "No row is selected for deletion."
                MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Deletes the selected table from CostDB and from the list, then points every cost item and
    ''' grid cell that used it at no table. The two prompts differ only in wording; a table that is
    ''' in use can still be deleted.
    ''' </summary>
    Private Sub BTN_DeleteScaleTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteScaleTable.Click
        If EXE_Mode Then On Error Resume Next
        Dim SelectedTable As String
        Dim Index As Integer
        Dim Msg As String
        Dim i As Integer

        'Get Table to be deleted
        If LVW_ScaleTables.SelectedItems.Count <> 1 Then Exit Sub
        SelectedTable = LVW_ScaleTables.SelectedItems(0).Text

        If CostDB.TableIsUsed(SelectedTable) Then
            'table is being used
            Msg = "Table '" & SelectedTable & "' is currently being used."
            Msg = Msg & " Delete table?"
            Index = MsgBox(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, AFTAppName)
        Else
            'table is not currently being used
            Msg = "Delete '" & SelectedTable & "' table?"
            Index = MsgBox(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, AFTAppName)
        End If
        ' Index holds the MsgBox answer here; any answer other than Yes leaves everything
        ' unchanged.
        If Index <> vbYes Then Exit Sub
        'delete table
        Call CostDB.DeleteScaleTable(, SelectedTable)
        CostDBSaved = False

        'change elements in Cost Items
        LVW_ScaleTables.Items.Remove(LVW_ScaleTables.SelectedItems(0))
        With CostDB
            For i = 1 To .NumberOfCostItems
                ' Size and time references are both cleared in CostDB; the grid shows only time
                ' tables and is updated separately at the end.
                If .CostItem(i).SizeScaleTable = SelectedTable Then .CostItem(i).SizeScaleTable = "None"
                If .CostItem(i).TimeScaleTable = SelectedTable Then .CostItem(i).TimeScaleTable = "None"
            Next i
        End With

        ' With no active table, the UpdateScaleTable call inside LVW_ScaleTables_Click returns at
        ' once, so pending grid edits for the deleted table are not written back.
        ActiveScaleTable = 0   'reset since just deleted
        ' An empty list hides the table grid; otherwise the first remaining item is selected and
        ' shown.
        If LVW_ScaleTables.Items.Count = 0 Then
            Call SetupScaleTable()
        Else
            With LVW_ScaleTables
                .Items.Item(0).Selected = True
            End With
            Call LVW_ScaleTables_Click(LVW_ScaleTables, New System.EventArgs())
        End If

        'Change corresponding elements in the grid to none
        Call ReplaceTextInGrid(GRD_EnergyCosts, SelectedTable, NullConstant)

    End Sub

    ''' <summary>
    ''' Appends a copy of the current row, or of the only row when none is selected and exactly one
    ''' exists. The copy is created through BTN_NewCostItem_Click so the unsaved flags are set, then
    ''' each column's text and cell data are copied over.
    ''' </summary>
    Private Sub BTN_DuplicateCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DuplicateCost.Click

        Dim i As Integer
        Dim RowFrom As Integer
        Dim RowTo As Integer
        Dim n As Integer
        Dim NewText As Integer
        Dim found As Boolean
        Dim str1 As String
        Dim WorkStr As String

        With GRD_EnergyCosts
            If .Rows = 1 Then
                MsgBox("Nothing to duplicate!", MsgBoxStyle.Information, AFTAppName)
            ElseIf .Row = 0 And .Rows > 2 Then
                MsgBox("Please first select a row to duplicate.", MsgBoxStyle.Information, AFTAppName)
            Else
                If .Row = 0 And .Rows = 2 Then
                    RowFrom = 1
                Else
                    RowFrom = .Row
                End If
                Call BTN_NewCostItem_Click(BTN_NewCostItem, New System.EventArgs())
                RowTo = .Rows - 1
                For n = 0 To 7
                    If n = 0 Then
                        'Search for unique name
                        str1 = .get_TextMatrix(RowFrom, n)
                        ' Tries the suffixes (2) to (1000) on the source name until one matches no
                        ' row's name exactly. Duplicating "Peak" when "Peak(2)" exists gives
                        ' "Peak(3)", and duplicating "Peak(2)" gives "Peak(2)(2)"; if every suffix
                        ' is taken, the candidate ending in "(1000)" is written.
                        For NewText = 2 To 1000
                            WorkStr = str1 & "(" & CommonStrings.ToSTR(NewText) & ")"
                            found = True   'asume new string found
                            For i = 1 To .Rows - 1
                                If .get_TextMatrix(i, n) = WorkStr Then
                                    found = False
                                    Exit For
                                End If
                            Next i
                            If found Then Exit For   'new string found
                        Next NewText
                        .set_TextMatrix(RowTo, n, WorkStr)
                    Else
                        .set_TextMatrix(RowTo, n, .get_TextMatrix(RowFrom, n))
                    End If
                    ' This runs after the new-row defaults were set, so the source cell's data
                    ' replaces them column by column.
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, RowTo, n, RowTo, n) = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, RowFrom, n, RowFrom, n) ' set rowto to complete attributes such as combobox
                Next n
            End If
        End With

    End Sub

    ''' <summary>
    ''' Opens the edit menu below the button's lower-left corner.
    ''' </summary>
    Private Sub BTN_EditTableGrid_Click(Sender As Object, eventArgs As System.EventArgs) Handles BTN_EditTableGrid.Click
        Call mEditGrid.Show(CType(Sender, Windows.Forms.Control), 0, CType(Sender, Windows.Forms.Button).Height)
    End Sub
    
    
    ''' <summary>
    ''' Paste, Clear and Import change the grid, so they mark it for UpdateScaleTable. Copy only
    ''' reads the grid and then moves the cursor to the top-left cell.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Cursor = Cursors.WaitCursor
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(GRD_ScaleTable)
                ScaleTableGridChanged = True
            Case mClear.Name
                ' Clear rebuilds the grid empty for the selected table; the flag makes the empty
                ' grid replace the table's data at the next write-back.
                Call SetupScaleTable()
                ScaleTableGridChanged = True
            Case mImport.Name
                SpecWindowImportMultipliers(GRD_ScaleTable)
                ScaleTableGridChanged = True
            Case mCopy.Name
                SpecWindowCopyMultipliers(GRD_ScaleTable)
                GRD_ScaleTable.Col = 0
                GRD_ScaleTable.Row = 0
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Cursor = Cursors.Default
    End Sub


    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(599)
    End Sub

    ''' <summary>
    ''' Replaces whatever is open with an empty database. It offers to save the current work, resets
    ''' every text field and grid, creates a fresh CostDB, and marks the result as loaded, saved and
    ''' not read from a file.
    ''' </summary>
    Private Sub BTN_New_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_New.Click

        Dim msg As String
        Dim response As Integer
        Dim NullValue As Integer

        'save existing data first if property file already exists
        If CostDBLoaded Then
            ' If the user cancels in CloseFile, the no-database label is shown and nothing else is
            ' reset.
            Call CloseFile()
            If Not CostDBSaved Then
                LBL_NoDBMessage.Visible = True
                Exit Sub
            End If
        End If

        If Not CostDBSaved Then
            msg = "The Cost database has been modified. Do you want to save it?"
            ' The style is the same Yes/No/Cancel set (1 Or 2 = 3) as in CloseFile. vbCancel is 2
            ' and vbYes is 6, and a No answer falls through and discards the data.
            response = MsgBox(msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question, AFTAppName)
            If response = vbCancel Then Exit Sub
            If response = vbYes Then
                Call BTN_Save_Click(BTN_Save, New System.EventArgs())
                If Not CostDBSaved Then Exit Sub
            End If
        End If

        Call SetFrameEnable(True)

        LBL_NoDBMessage.Visible = False
        LBL_CostFilename.Text = ""
        TXT_Description.Text = ""
        Call EnableTextBox(TXT_Description, True)
        TXT_Notes.Text = ""
        TXT_Association.Text = ""

        'assign monetary units combo
        NullValue = Change_ComboBox_ListIndex(CMB_MonetaryUnit, ParameterData.PreferredUnits(cPreferredUnitEnum.PREFMoney))
        Call SetupCostGrid()
        Call ClearScaleTableInfo()
        ' SetupGridsAndTables recreates the list's three columns, which LoadScaleTables then
        ' sizes, so it must run first.
        Call SetupGridsAndTables()

        'reset the data type to a new energy cost database
        CostDB = Nothing
        CostDB = New CCostManager
        Call LoadScaleTables()
        TAB_Specs.SelectedIndex = 0

        If TXT_Description.Enabled And TXT_Description.Visible Then TXT_Description.Focus()
        CostDBFilename = "None"
        ' A brand-new database counts as saved until the first edit, so closing it straight away
        ' asks nothing.
        CostDBSaved = True
        CostDBLoaded = True   'now loaded
        CostDBFromFile = False
    End Sub

    ''' <summary>
    ''' Appends a row of defaults: Energy pricing in the preferred power unit, blank optional start
    ''' and stop cells shaded with OptionalColor, the preferred time unit and no scale table. The
    ''' New Item button, LoadEnergyCostGrid and BTN_DuplicateCost_Click all use it and rely on the
    ''' new row being the last.
    ''' </summary>
    Private Sub BTN_NewCostItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewCostItem.Click
        If EXE_Mode Then On Error Resume Next
        Dim CostRow As Integer

        CostDBSaved = False
        DataChangedFlag = True
        With GRD_EnergyCosts
            .Rows = .Rows + 1
            CostRow = .Rows - 1
            ' The cell data values written here stay with the row, and BTN_DuplicateCost_Click
            ' copies them to duplicates.
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, CostRow, 0, CostRow, 0) = "0"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, CostRow, 1, CostRow, 1) = "0"
            .set_TextMatrix(CostRow, 2, PerEnergyConst)
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, CostRow, 2, CostRow, 2) = "1"
            .set_TextMatrix(CostRow, 3, ParameterData.PreferredUnits(cPreferredUnitEnum.PREFPower))
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, CostRow, 3, CostRow, 3) = "1"
            .set_TextMatrix(CostRow, 5, "")
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, CostRow, 5, CostRow, 5) = "0"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, CostRow, 5, CostRow, 5) = OptionalColor
            .set_TextMatrix(CostRow, 6, "")
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, CostRow, 6, CostRow, 6) = "0"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, CostRow, 6, CostRow, 6) = OptionalColor
            .set_TextMatrix(CostRow, 7, ParameterData.PreferredUnits(cPreferredUnitEnum.PREFTime))
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, CostRow, 7, CostRow, 7) = "1"
            .set_TextMatrix(CostRow, 4, NullConstant)
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, CostRow, 4, CostRow, 4) = "1"
            Call .AutoSizeCols(20)
        End With

    End Sub
    ''' <summary>
    ''' Fills the table list from CostDB in index order and stores each table's type in the item's
    ''' Tag for the units combo handler. It then calls Sort, which orders the items by the list's
    ''' current Sorting setting; the column widths assume the three columns made by
    ''' SetupGridsAndTables.
    ''' </summary>
    Private Sub LoadScaleTables()
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim ItemX As System.Windows.Forms.ListViewItem
        With LVW_ScaleTables
            .Items.Clear()
            For i = 1 To CostDB.NumberOfScaleTables
                ItemX = New System.Windows.Forms.ListViewItem
                With ItemX
                    .Text = CostDB.GetScaleTableName(i)
                    .Tag = CostDB.GetScaleTableType(i)
                    .SubItems.Add(CostDB.TableTypeText(CostDB.GetScaleTableType(i)))
                    .SubItems.Add(CostDB.TableFormatText(CostDB.GetScaleTableFormat(i)))
                End With
                .Items.Add(ItemX)
            Next i
            .Columns(0).Width = 250
            .Columns(1).Width = 80
            .Columns(2).Width = 80
            .Sort()
        End With

    End Sub
    ''' <summary>
    ''' Renames the selected table in CostDB, in the list and in every matching cost grid cell. A
    ''' name that already belongs to another table is rejected, while keeping the same name passes
    ''' because both lookups return the same index.
    ''' </summary>
    Private Sub BTN_RenameScaleTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_RenameScaleTable.Click

        If EXE_Mode Then On Error Resume Next

        Dim SelectedTable As String
        Dim NewTableName As String

        If LVW_ScaleTables.SelectedItems.Count <> 1 Then Exit Sub
        SelectedTable = LVW_ScaleTables.SelectedItems(0).Text


        Dim fr As New NameForm
        With fr
            .Text = "Rename Table"
            With .TXT_Name
                .Text = SelectedTable
                .SelectionStart = 0
                .SelectionLength = Len(SelectedTable)
            End With
            .LBL_Header.Text = "New Table &Name:"
        End With

        fr.ShowDialog(Me)
        If Not fr.DialogResult = System.Windows.Forms.DialogResult.OK Then Exit Sub

        NewTableName = Trim(fr.TXT_Name.Text)
        If CommonStrings.EmptyString(NewTableName) Then
            MsgBox("Invalid name. Please enter a different name.", MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If
        Dim ExistingIndex As Integer = CostDB.GetScaleTableIndex(, NewTableName)
        If ExistingIndex > 0 And ExistingIndex <> CostDB.GetScaleTableIndex(, SelectedTable) Then
            MsgBox("That name already exists. Please enter a different name.", MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        Call CostDB.RenameScaleTable(, SelectedTable, NewTableName)
        LVW_ScaleTables.SelectedItems(0).Text = NewTableName

        'change corresponding in grid
        Call ReplaceTextInGrid(GRD_EnergyCosts, SelectedTable, NewTableName)
        ' The grid cells and CostDB now carry the new name, but the file still has the old one
        ' until the next save.
        CostDBSaved = False

    End Sub
    ''' <summary>
    ''' Clears the scale table list and recreates its Table, Type and Format columns;
    ''' LoadScaleTables sizes columns 0 to 2, so this must run before it.
    ''' </summary>
    Private Sub SetupGridsAndTables()
        With LVW_ScaleTables
            .Items.Clear()
            .Columns.Clear()
            .Columns.Add("Table")
            .Columns.Add("Type")
            .Columns.Add("Format")
        End With
    End Sub
    ''' <summary>
    ''' Rewrites the X column header with the selected table's type and the chosen unit, and marks
    ''' the grid as changed so UpdateScaleTable stores the unit as XUnits. It reads the Tag of the
    ''' first selected list item, so it expects a table to be selected.
    ''' </summary>
    Private Sub CMB_ScaleTableUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ScaleTableUnits.SelectedIndexChanged
        Dim TableType As scaletableEnum
        TableType = CType(LVW_ScaleTables.SelectedItems(0).Tag, scaletableEnum)
        With GRD_ScaleTable
            .set_TextMatrix(0, 1, CostDB.TableTypeText(TableType) & vbCrLf & "(" & CMB_ScaleTableUnits.Text & ")")
            .AutoSizeRow(0)
        End With
        ScaleTableGridChanged = True
    End Sub

    ''' <summary>
    ''' Starts with no database: the data frames are hidden, the no-database label is shown, and the
    ''' flags are set so that closing asks nothing. Viewer builds also hide the New, Save and Save
    ''' As buttons.
    ''' </summary>
    Private Sub EnergyCostForm_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If EXE_Mode Then On Error Resume Next

        Call SetFonts(Me)

        'set up the form
        Call SetFormStyles(Me, 0)
        Me.LBL_OptionalColor.BackColor = OptionalColor
        TAB_Specs.SelectedIndex = 0

        If ViewerVersion Then
            BTN_New.Visible = False
            BTN_Save.Visible = False
            BTN_SaveAs.Visible = False
        End If

        Call SetupGridsAndTables()

        Call Load_Monetary_Units(CMB_MonetaryUnit)

        'no grid multipliers
        LBL_Global.Visible = False
        GRD_GlobalMultipliers.Visible = False
        BTN_NoneGlobal.Visible = False


        'Set the frames to be not enabled
        Call SetFrameEnable(False)

        'Put up message that no database is active
        LBL_NoDBMessage.Visible = True

        CostDBLoaded = False
        CostDBSaved = True
        DataChangedFlag = False

        'Rows number for data
        Call SizeGridGeneric(GRD_EnergyCosts, 10, , False)
        Call SizeGridGeneric(GRD_GlobalMultipliers, 10, , False)

    End Sub
    ''' <summary>
    ''' Shows or hides the frames on the three tab pages; False leaves the data areas hidden.
    ''' </summary>
    Private Sub SetFrameEnable(ByRef State As Boolean)
        _FRM_TabFolder_0.Visible = State
        _FRM_TabFolder_1.Visible = State
        _FRM_TabFolder_2.Visible = State

    End Sub

    ''' <summary>
    ''' Any finished cell edit marks the database unsaved and refits the columns to the new text.
    ''' </summary>
    Private Sub GRD_EnergyCosts_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_EnergyCosts.AfterEdit
        RowOnFocus = 0
        ColOnFocus = 0
        With GRD_EnergyCosts
            Call .AutoSizeCols(20)
        End With
        'data has changed
        CostDBSaved = False
    End Sub

    ''' <summary>
    ''' Chooses the drop-down list for the cell about to be edited. ComboList is cleared first, so
    ''' name, value, start and stop cells edit as plain text; the header row and cells holding "NA"
    ''' keep it cleared.
    ''' </summary>
    Private Sub GRD_EnergyCosts_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_EnergyCosts.BeforeEdit
        'Set up combo box status
        Dim costper As String
        With GRD_EnergyCosts
            .ComboList = ""
            If eventArgs.Row = 0 Then Exit Sub
            If .get_TextMatrix(eventArgs.Row, eventArgs.Col) = "NA" Then Exit Sub

            Select Case eventArgs.Col
                Case grdcolEnum.grdcolName
                Case grdcolEnum.grdcolCostValue
                Case grdcolEnum.grdcolCostPerType
                    .ComboList = "Energy|Time"
                ' The unit list follows the row's Cost Per type: power units for Energy and time
                ' units for Time.
                Case grdcolEnum.grdcolCostPerUnits
                    costper = .get_TextMatrix(eventArgs.Row, grdcolEnum.grdcolCostPerType)
                    Select Case costper
                        Case PerEnergyConst
                            .ComboList = GetGridComboUnitString(cPreferredUnitEnum.PREFPower)
                        Case PerTimeConst
                            .ComboList = GetGridComboUnitString(cPreferredUnitEnum.PREFTime)
                    End Select
                Case grdcolEnum.grdcolStart
                Case grdcolEnum.grdcolStop
                Case grdcolEnum.grdcolTimeUnits
                    .ComboList = GetGridComboUnitString(cPreferredUnitEnum.PREFTime)
                Case grdcolEnum.grdcolScaleTable
                    ' Only time-based multiplier tables are offered, matching what
                    ' BTN_AddScaleTable_Click creates.
                    .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletableTime, tableUsageEnum.tableUsageMultiplier)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Writes the chosen combo value straight into the cell. When Cost Per changes, the units cell
    ''' is reset to the preferred unit of the new kind, so switching a row to Time writes the
    ''' preferred time unit in place of its power unit.
    ''' </summary>
    Private Sub GRD_EnergyCosts_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_EnergyCosts.ComboCloseUp
        If EXE_Mode Then On Error Resume Next

        Dim TypeCostPer As String
        With GRD_EnergyCosts
            ' Picking the value that is already there changes nothing and leaves the saved flag
            ' alone.
            If .EditText = .get_TextMatrix(eventArgs.Row, eventArgs.Col) Then Exit Sub
            TypeCostPer = .EditText
            .set_TextMatrix(eventArgs.Row, eventArgs.Col, .EditText)
            Select Case eventArgs.Col
                Case grdcolEnum.grdcolCostPerType
                    Select Case TypeCostPer
                        Case PerEnergyConst
                            .set_TextMatrix(eventArgs.Row, grdcolEnum.grdcolCostPerUnits, ParameterData.PreferredUnits(cPreferredUnitEnum.PREFPower))
                        Case PerTimeConst
                            .set_TextMatrix(eventArgs.Row, grdcolEnum.grdcolCostPerUnits, ParameterData.PreferredUnits(cPreferredUnitEnum.PREFTime))
                    End Select
            End Select
            'automatically adjust positions of the columns
            GRD_EnergyCosts.AutoSizeCols(20)
        End With
        'data has been changed
        CostDBSaved = False

    End Sub

    ''' <summary>
    ''' Rebuilds GRD_ScaleTable empty for the selected list item and loads the units combo for that
    ''' table's type. The grid gets a row-number column, an X column headed by the table type, and
    ''' one value column headed by the format, with the monetary unit added for cost tables. When
    ''' the list has no items it clears and hides the grid and its controls instead; table data is
    ''' filled in separately by FillScaleTableGrid.
    ''' </summary>
    Private Sub SetupScaleTable()
        'clears and sets up scale table grid
        Dim ScaleTableIndex As Integer

        Dim ScaleTableType As scaletableEnum
        Dim ScaleTableFormat As Optimization.tableUsageEnum
        Dim i As Integer
        Dim TABLE_COL_WIDTH As Single = 80

        If LVW_ScaleTables.Items.Count = 0 Then
            With GRD_ScaleTable
                .Clear()
                .Visible = False
            End With
            CMB_ScaleTableUnits.Visible = False
            LBL_TableUnits.Visible = False
            BTN_EditTableGrid.Visible = False
            PIC_ButtonImage.Visible = False
        Else
            With CostDB
                ' This branch needs a selected item whenever the list is not empty.
                ScaleTableIndex = .GetScaleTableIndex(, LVW_ScaleTables.SelectedItems(0).Text)
                ScaleTableType = .GetScaleTableType(ScaleTableIndex)
                ScaleTableFormat = .GetScaleTableFormat(ScaleTableIndex)
            End With
            With GRD_ScaleTable
                .Clear()
                .Visible = True
                CMB_ScaleTableUnits.Visible = True
                LBL_TableUnits.Visible = True
                BTN_EditTableGrid.Visible = True
                PIC_ButtonImage.Visible = True

                ' Three columns give one value group; UpdateScaleTable counts groups from the
                ' columns that hold numbers.
                .Cols = 3   'Time, value1, value2, ...
                Call SetGridMaxRows(GRD_ScaleTable, 1)

                'put row numbers in the first column
                i = 0
                ' ScaleTableIndex is reused here as the row counter; the type and format it was
                ' needed for were already read.
                For ScaleTableIndex = 1 To .Rows - 1
                    .set_TextMatrix(ScaleTableIndex, i, CommonStrings.ToSTR(ScaleTableIndex))
                Next ScaleTableIndex


                i = 1



                .set_TextMatrix(0, i, CostDB.TableTypeText(ScaleTableType))

                i = 2
                .set_TextMatrix(0, i, CostDB.TableFormatText(ScaleTableFormat))
                If ScaleTableFormat = tableUsageEnum.tableUsageCost Then
                    .set_TextMatrix(0, i, .get_TextMatrix(0, i) & vbCrLf & "(" & CMB_MonetaryUnit.Text & ")")
                End If

                ' The units list follows the table type; a type outside these four leaves the
                ' combo's previous list in place.
                Select Case ScaleTableType
                    Case scaletableEnum.scaletableSize
                        Call Load_Diameter_Units(CMB_ScaleTableUnits)
                    Case scaletableEnum.scaletablePower
                        Call Load_Power_Units(CMB_ScaleTableUnits)
                    Case scaletableEnum.scaletableTime
                        Call Load_Time_Long_Units(CMB_ScaleTableUnits)
                    Case scaletableEnum.scaletableCv
                        Call Load_Cv_Units(CMB_ScaleTableUnits)
                End Select
                .set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter)
                For ScaleTableIndex = 0 To .Cols - 1
                    .set_FixedAlignment(ScaleTableIndex, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterTop)
                    If ScaleTableIndex > 0 Then
                        .set_ColAlignment(ScaleTableIndex, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter)
                    End If
                Next ScaleTableIndex
                .AutoSizeCols(1, 2, 35)
            End With
        End If

    End Sub

    ''' <summary>
    ''' Any edit in the table grid must be written to CostDB before switching tables or saving.
    ''' </summary>
    Private Sub GRD_ScaleTable_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScaleTable.AfterEdit
        ScaleTableGridChanged = True
    End Sub

    Private Sub GRD_ScaleTable_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScaleTable.BeforeEdit
    End Sub

    ''' <summary>
    ''' Passes the edit button as sender, so the menu opens under the button and not under the
    ''' picture.
    ''' </summary>
    Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
        Call BTN_EditTableGrid_Click(BTN_EditTableGrid, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Lets the user pick a registered energy cost database and loads it. The file is read in the
    ''' order BTN_Save_Click writes it: the description line, the [GENERAL] keys, the cost items,
    ''' then the scale tables. The grids are cleared and CostDB replaced before reading starts, and
    ''' a file whose DatabaseType is not 5 is rejected with the data frames hidden.
    ''' </summary>
    Private Sub BTN_Open_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Open.Click
        If EXE_Mode Then On Error Resume Next

        If CostDBLoaded Then
            Call CloseFile()
            If Not CostDBSaved Then Exit Sub
        End If

        Dim Msg As String
        Dim Answer As Integer
        ' Reached after CloseFile only when no database was loaded; it uses the same Yes/No/Cancel
        ' prompt as CloseFile.
        If Not CostDBSaved Then
            Msg = "The Cost database has been modified. Do you want to save it?"
            Answer = MsgBox(Msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question, AFTAppName)
            If Answer = MsgBoxResult.Cancel Then Exit Sub
            If Answer = MsgBoxResult.Yes Then
                Call BTN_Save_Click(BTN_Save, New System.EventArgs())
                If Not CostDBSaved Then Exit Sub
            End If
        End If
        ' By this point the previous data has been saved or deliberately discarded.
        CostDBSaved = True

        Dim filee As Integer
        Dim EOFile As Boolean
        Dim TempStr As String
        Dim BatchNum As Integer
        Dim Found As Boolean

        Dim VersionNum As Integer
        Dim NoteType As Integer
        Dim Note As String
        Dim TempLine As String
        Dim choice As Integer

        ' determine which file to load
        Dim DBForm As DatabaseSelectionForm
        DBForm = New DatabaseSelectionForm
        With DBForm
            .DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost
            .ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
            .LoadDBList()

            .DatabasesLoaded = True
        End With
        DBForm.ShowDialog(Me)
        If DBForm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            CostDBFilename = DBForm.SelectedDBFilename
        Else
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call ClearScaleTableInfo()
        Call SetupCostGrid()

        Call SetupGridsAndTables()

        'reset the data type to a new cost database
        CostDB = Nothing
        CostDB = New CCostManager

        'assign a file number
        filee = FreeFile()
        'Display the filename on the form.  Filename could be shortened
        LBL_CostFilename.Text = TrimFileName(CostDBFilename)
        'Open specified cost file to see if it is proper type
        EOFile = False
        ' 5 is the value BTN_Save_Click writes after "DatabaseType=", and it is the only value
        ' accepted here.
        BatchNum = 5
        FileOpen(filee, CostDBFilename, OpenMode.Input, , OpenShare.Shared)
        TempLine = LineInput(filee)
        TXT_Description.Text = Trim(TempLine)
        EnableTextBox(TXT_Description)
        'Load notes only for file
        Found = False
        TempStr = "[GENERAL]"
        ' The first line read became the description; the [GENERAL] section that follows must
        ' carry the DatabaseType key.
        Call LoadHeadingData(filee, TempStr, NoteType, False, EOFile)
        If NoteType > 0 Then  'process line only if data exists
            TempStr = "DatabaseType"
            Call GetInputLine(TempStr, VersionNum, Note, TempLine)
            If VersionNum > 0 Then
                If CommonNumbers.CInteger(Note) = BatchNum Then Found = True
            End If
        End If
        ' The frames become visible only for a valid file.
        Call SetFrameEnable(Found)
        If Not Found Then
            Msg = "This is not a valid energy cost database."
            MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
            'close database file since not energy cost database
            FileClose(filee)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            LBL_NoDBMessage.Visible = True
            Exit Sub
        End If
        LBL_NoDBMessage.Visible = False
        'Get associated information
        TempStr = "Association"
        ' Association, MonetaryUnits and Notes are read in the order BTN_Save_Click writes them.
        ' AddNotesCRLF reverses the RemoveNotesCRLF applied to the notes on save.
        Call GetInputLine(TempStr, VersionNum, Note, TempLine)
        TXT_Association.Text = Note
        TempStr = "MonetaryUnits"
        Call GetInputLine(TempStr, VersionNum, Note, TempLine)
        choice = Change_ComboBox_ListIndex(CMB_MonetaryUnit, Note)
        TempStr = "Notes"
        Call GetInputLine(TempStr, VersionNum, Note, TempLine)
        TXT_Notes.Text = CommonStrings.AddNotesCRLF(Note)
        If ViewerVersion Then LBL_ReadOnly.Visible = True

        ' Cost items come first in the file, and the grid is filled from CostDB only after they
        ' are read. Scale tables are then read from the same open file number.
        Call CostDB.ReadAllEnergyCosts(CostDBFilename, filee, , EOFile)
        Call LoadEnergyCostGrid()     'loads the cost grids which are part of cost data
        Call CostDB.ReadAllScaleTables(CostDBFilename, filee, EOFile)
        Call LoadScaleTables()

        ' close file
        Dim FileVariable() As Integer
        FileVariable = New Integer() {filee}
        FileClose(FileVariable)

        CostDBLoaded = True   'data loaded from file
        CostDBFromFile = True  'data has been loaded from a file

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Follows the same loading steps as BTN_Open_Click, but the path comes from a file prompt
    ''' instead of the registered database list, and the two read calls get extra arguments.
    ''' </summary>
    Private Sub BTN_OpenAny_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_OpenAny.Click
        If EXE_Mode Then On Error Resume Next
        'save existing data first if property file already exists
        If CostDBLoaded Then
            Call CloseFile()
            If Not CostDBSaved Then Exit Sub
        End If

        Dim Msg As String
        Dim Answer As Integer
        If Not CostDBSaved Then
            Msg = "The Cost database has been modified. Do you want to save it?"
            Answer = MsgBox(Msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question, AFTAppName)
            If Answer = MsgBoxResult.Cancel Then Exit Sub
            If Answer = MsgBoxResult.Yes Then
                Call BTN_Save_Click(BTN_Save, New System.EventArgs())
                If Not CostDBSaved Then Exit Sub
            End If
        End If

        'get path name from user
        Dim NewFilename As String
        ' An empty result leaves the current data as it is.
        NewFilename = PromptForFileName(5)
        If CommonStrings.EmptyString(NewFilename) Then Exit Sub
        CostDBFilename = NewFilename

        Dim filee As Integer
        Dim EOFile As Boolean
        Dim TempStr As String
        Dim BatchNum As Integer
        Dim Found As Boolean

        Dim VersionNum As Integer
        Dim NoteType As Integer
        Dim Note As String
        Dim TempLine As String
        Dim choice As Integer


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call ClearScaleTableInfo()
        Call SetupCostGrid()

        Call SetupGridsAndTables()

        'reset the data type to a new cost database
        CostDB = Nothing
        CostDB = New CCostManager

        'assign a file number
        filee = FreeFile()
        'Display the filename on the form.  Filename could be shortened
        LBL_CostFilename.Text = TrimFileName(CostDBFilename)
        'Open specified cost file to see if it is proper type
        EOFile = False
        BatchNum = 5
        FileOpen(filee, CostDBFilename, OpenMode.Input, , OpenShare.Shared)
        TempLine = LineInput(filee)
        TXT_Description.Text = Trim(TempLine)
        EnableTextBox(TXT_Description)
        'Load notes only for file
        Found = False
        TempStr = "[GENERAL]"
        Call LoadHeadingData(filee, TempStr, NoteType, False, EOFile)
        If NoteType > 0 Then  'process line only if data exists
            TempStr = "DatabaseType"
            Call GetInputLine(TempStr, VersionNum, Note, TempLine)
            If VersionNum > 0 Then
                If CommonNumbers.CInteger(Note) = BatchNum Then Found = True
            End If
        End If
        Call SetFrameEnable(Found)
        If Not Found Then
            Msg = "This is not a valid energy cost database."
            MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
            'close database file since not energy cost database
            FileClose(filee)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            LBL_NoDBMessage.Visible = True
            Exit Sub
        End If
        LBL_NoDBMessage.Visible = False
        'Get associated information
        TempStr = "Association"
        Call GetInputLine(TempStr, VersionNum, Note, TempLine)
        TXT_Association.Text = Note
        TempStr = "MonetaryUnits"
        Call GetInputLine(TempStr, VersionNum, Note, TempLine)
        choice = Change_ComboBox_ListIndex(CMB_MonetaryUnit, Note)
        TempStr = "Notes"
        Call GetInputLine(TempStr, VersionNum, Note, TempLine)
        TXT_Notes.Text = CommonStrings.AddNotesCRLF(Note)
        If ViewerVersion Then LBL_ReadOnly.Visible = True

        Call CostDB.ReadAllEnergyCosts(CostDBFilename, filee, False, EOFile)
        Call LoadEnergyCostGrid()     'loads the cost grids which are part of cost data
        Call CostDB.ReadAllScaleTables(CostDBFilename, filee, EOFile, 0)
        Call LoadScaleTables()

        ' close file
        Dim FileVariable() As Integer
        FileVariable = New Integer() {filee}
        FileClose(FileVariable)

        CostDBLoaded = True   'data loaded from file
        CostDBFromFile = True  'data has been loaded from a file

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Checks the data, asks for a path when none is set, copies the grids into CostDB and rewrites
    ''' the whole file, then offers to register a new description in the database library. Callers
    ''' that call it to keep work check CostDBSaved afterwards; it becomes True only after the file
    ''' is closed.
    ''' </summary>
    Private Sub BTN_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Save.Click

        Dim filee As Integer
        Dim Msg As String
        Dim Answer As MsgBoxResult
        Dim Description As String
        Dim DBList As String() = Nothing
        Dim DescriptionList As String() = Nothing
        Dim DBTypeList As CDatabaseObject.dbcategoryEnum() = Nothing
        Dim NotesList As String() = Nothing
        Dim DBIDList As String() = Nothing
        Dim ctr As Integer
        Dim ParseDBInfoStr As String
        Dim NOTOK As Boolean


        'No Data
        If Not DataOK() Then Exit Sub
        ' When the session has not yet added rows or saved, ClearOutputWindows is asked first and
        ' may set NOTOK to stop the save.
        If Not DataChangedFlag Then
            Call ClearOutputWindows(False, True, True, NOTOK, False)
            If NOTOK Then Exit Sub
        End If

        'Get a name
        With TXT_Description
            ' A new database (not read from a file) may not reuse a description that already names
            ' another database; a database opened from a file may keep its own.
            Description = Clean_String(.Text)
            If Len(Description) = 0 Then
                TAB_Specs.SelectedIndex = 0
                Call MsgBox("Please enter a description for the database.", MsgBoxStyle.Exclamation, AFTAppName)
                If .Visible And .Enabled Then .Focus()
                Exit Sub
            ElseIf Not CostDBFromFile Then
                If DBExists(Description) Then
                    'database already exists
                    TAB_Specs.SelectedIndex = 0
                    Call MsgBox("The description entered for this database is already being used for another database. Please enter a new description.", MsgBoxStyle.Exclamation, AFTAppName)
                    If .Visible And .Enabled Then .Focus()
                    Exit Sub
                End If
            End If
        End With

        'Open a file
        If CommonStrings.EmptyString(CostDBFilename) Then
            With FORMMDI.CMDialogSave
                .OverwritePrompt = True
                .CheckPathExists = True
                .ShowHelp = True
                .Title = "Save Energy Cost Database As"
                .Filter = "Database (*.ecd)|*.ecd|All Files (*.*)|*.*"
                .FilterIndex = 1
                .DefaultExt = "ecd"
                .FileName = "*.ecd"
                Dim result As System.Windows.Forms.DialogResult
                result = FORMMDI.CMDialogSave.ShowDialog()
                If result = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
                ' Err.Number is checked after the dialog, and CMDialogErrorCheck turns any
                ' recorded dialog error into text.
                If Err.Number Then
                    Msg = "The following error occurred while creating database:" _
                     + vbCrLf _
                     + vbCrLf _
                     + Space(6) _
                     + CMDialogErrorCheck(Err.Number)
                    Call MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
                    Exit Sub
                End If
                CostDBFilename = FORMMDI.CMDialogSave.FileName
            End With
        End If

        'Write Data in Standard Form
        'This involves saving data in grid to collections and collections to file
        Call TransferEnergyCosts(CostDBFilename, Description)
        ' Grid rows go into CostDB and any pending scale table edits are written back before the
        ' file is written, so the printed data matches the screen.
        If ScaleTableGridChanged Then UpdateScaleTable()

        'Write entries to DB file
        filee = FreeFile()
        ' OpenMode.Output replaces any existing file content; the header lines below are exactly
        ' what BTN_Open_Click checks and reads back.
        FileOpen(filee, CostDBFilename, OpenMode.Output)
        PrintLine(filee, Description)
        PrintLine(filee, "")
        PrintLine(filee, "[GENERAL]")
        PrintLine(filee, "DatabaseType=" & CommonStrings.ToSTR(5))
        PrintLine(filee, "CostType=" & CommonStrings.ToSTR(10))
        PrintLine(filee, "Association=" & TXT_Association.Text)
        PrintLine(filee, "MonetaryUnits=" & CMB_MonetaryUnit.Text)
        PrintLine(filee, "Notes=" & CommonStrings.RemoveNotesCRLF(TXT_Notes.Text))

        'Print out all cost items
        If CostDB.NumberOfCostItems > 0 Then CostDB.PrintAllCosts(filee)
        'Print out all scale tables
        If CostDB.NumberOfScaleTables > 0 Then CostDB.PrintAllScaleTables(filee)

        'Display filename on the form
        LBL_CostFilename.Text = CostDBFilename
        FileClose(filee)

        ' Set only after the file is closed, so a failure before this keeps the data marked
        ' unsaved.
        CostDBSaved = True

        ' Offered only when no database is registered under this description yet.
        If Not DBExists(Description) Then 'check for duplicate names
            Msg = "Do you want to make this energy cost database available and connected? (This can also be done using the Database Manager)"
            Answer = MsgBox(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, AFTAppName)
            If Answer = MsgBoxResult.Yes Then

                'Add to LIB
                ctr = 1
                ' ReDim (1) gives arrays with indexes 0 and 1; the single entry goes in index 1,
                ' and ctr passes the count of 1.
                ReDim DBList(ctr)
                ReDim DescriptionList(ctr)
                ReDim DBTypeList(ctr)
                ReDim NotesList(ctr)
                ReDim DBIDList(ctr)
                DBList(ctr) = CostDBFilename
                DescriptionList(ctr) = Description
                DBTypeList(ctr) = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost
                Call AddFilesToDatabaseLib(ctr, DBList, DescriptionList, DBTypeList, NotesList, DBIDList)
                NumDatabases = NumDatabases + 1
                ' The global database array grows by one. The new slot is filled from a
                ' comma-separated info string built from enum values, the description and the file
                ' path.
                ReDim Preserve DatabaseObj(NumDatabases)
                DatabaseObj(NumDatabases) = New CDatabaseObject
                'note that for new databases, the ID will always be 1 since they are stored in local folder
                ParseDBInfoStr = "2," & CommonStrings.ToSTR(CType(CDatabaseObject.dbtypeEnum.dbtypeBuiltIn, Integer)) & "," & CommonStrings.ToSTR(CType(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, Integer)) & "," & CommonStrings.ToSTR(CType(CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost, Integer)) & "," & CommonStrings.ToSTR(CDatabaseObject.DatabaseIDEnum.dbidLocalMachineFolder)
                ParseDBInfoStr = ParseDBInfoStr & "," & Description & "," & CommonStrings.ToSTR(5) & "," & CommonStrings.ToSTR(4) & "," & ""
                ParseDBInfoStr = ParseDBInfoStr & "," & CostDBFilename
                Call DatabaseObj(NumDatabases).ParseDBInfo(ParseDBInfoStr, CostDBFilename)
            End If
        End If

        ' Records that this session has written data, which makes CloseFile clear the output
        ' windows and lets later saves skip the ClearOutputWindows question.
        DataChangedFlag = True
    End Sub

    ''' <summary>
    ''' Works like BTN_Save_Click, except that the save dialog always appears so the data can go to
    ''' a new path. The table grid is written back before the description checks, so the second
    ''' UpdateScaleTable call finds the flag already cleared.
    ''' </summary>
    Private Sub BTN_SaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SaveAs.Click

        Dim filee As Integer
        Dim Msg As String
        Dim Answer As MsgBoxResult
        Dim Description As String
        Dim DBList As String() = Nothing
        Dim DescriptionList As String() = Nothing
        Dim DBTypeList As CDatabaseObject.dbcategoryEnum() = Nothing
        Dim NotesList As String() = Nothing
        Dim DBIDList As String() = Nothing
        Dim ctr As Integer
        Dim ParseDBInfoStr As String
        Dim NOTOK As Boolean

        'No Data
        If Not DataOK() Then Exit Sub
        If Not DataChangedFlag Then
            Call ClearOutputWindows(False, True, True, NOTOK, False)
            If NOTOK Then Exit Sub
        End If

        If ScaleTableGridChanged Then UpdateScaleTable()

        'Get a name
        With TXT_Description
            Description = Clean_String(.Text)
            If Len(Description) = 0 Then
                TAB_Specs.SelectedIndex = 0
                Call MsgBox("Please enter a description for the database.", MsgBoxStyle.Exclamation, AFTAppName)
                If .Visible And .Enabled Then .Focus()
                Exit Sub
            ElseIf Not CostDBFromFile Then
                If DBExists(Description) Then
                    'database already exists
                    TAB_Specs.SelectedIndex = 0
                    Call MsgBox("The description entered for this database is already being used for another database. Please enter a new description.", MsgBoxStyle.Exclamation, AFTAppName)
                    If .Visible And .Enabled Then .Focus()
                    Exit Sub
                End If
            End If
        End With

        'Open a file
        With FORMMDI.CMDialogSave
            .OverwritePrompt = True
            .CheckPathExists = True
            .ShowHelp = True
            .Title = "Save Energy Cost Database As"
            .Filter = "Database (*.ecd)|*.ecd|All Files (*.*)|*.*"
            .FilterIndex = 1
            .DefaultExt = "ecd"
            .FileName = "*.ecd"

            Dim result As System.Windows.Forms.DialogResult
            result = FORMMDI.CMDialogSave.ShowDialog()
            If result = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

            If Err.Number Then
                Msg = "The following error occurred while creating database:" _
                 + vbCrLf _
                 + vbCrLf _
                 + Space(6) _
                 + CMDialogErrorCheck(Err.Number)
                Call MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
            End If

            CostDBFilename = FORMMDI.CMDialogSave.FileName
        End With

        'Write Data in Standard Form
        'This involves saving data in grid to collections and collections to file
        Call TransferEnergyCosts(CostDBFilename, Description)
        If ScaleTableGridChanged Then UpdateScaleTable()

        'Write entries to DB file
        filee = FreeFile()
        FileOpen(filee, CostDBFilename, OpenMode.Output)
        PrintLine(filee, Description)
        PrintLine(filee, "")
        PrintLine(filee, "[GENERAL]")
        PrintLine(filee, "DatabaseType=" & CommonStrings.ToSTR(5))
        PrintLine(filee, "CostType=" & CommonStrings.ToSTR(10))
        PrintLine(filee, "Association=" & TXT_Association.Text)
        PrintLine(filee, "MonetaryUnits=" & CMB_MonetaryUnit.Text)
        PrintLine(filee, "Notes=" & CommonStrings.RemoveNotesCRLF(TXT_Notes.Text))

        'Print out all cost items
        If CostDB.NumberOfCostItems > 0 Then CostDB.PrintAllCosts(filee)
        'Print out all scale tables
        If CostDB.NumberOfScaleTables > 0 Then CostDB.PrintAllScaleTables(filee)

        'Display filename on the form
        LBL_CostFilename.Text = CostDBFilename
        FileClose(filee)

        CostDBSaved = True

        If Not DBExists(Description) Then 'check for duplicate names
            Msg = "Do you want to make this energy cost database available and connected? (This can also be done using the Database Manager)"
            Answer = MsgBox(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, AFTAppName)
            If Answer = MsgBoxResult.Yes Then
                'Add to LIB
                ctr = 1
                ReDim DBList(ctr)
                ReDim DescriptionList(ctr)
                ReDim DBTypeList(ctr)
                ReDim NotesList(ctr)
                ReDim DBIDList(ctr)
                DBList(ctr) = CostDBFilename
                DescriptionList(ctr) = Description
                DBTypeList(ctr) = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost
                Call AddFilesToDatabaseLib(ctr, DBList, DescriptionList, DBTypeList, NotesList, DBIDList)
                NumDatabases = NumDatabases + 1
                ReDim Preserve DatabaseObj(NumDatabases)
                DatabaseObj(NumDatabases) = New CDatabaseObject
                'note that for new databases, the ID will always be 1 since they are stored in local folder
                ParseDBInfoStr = "2," & CommonStrings.ToSTR(CType(CDatabaseObject.dbtypeEnum.dbtypeBuiltIn, Integer)) & "," & CommonStrings.ToSTR(CType(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, Integer)) & "," & CommonStrings.ToSTR(CType(CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost, Integer)) & "," & CommonStrings.ToSTR(CDatabaseObject.DatabaseIDEnum.dbidLocalMachineFolder)
                ParseDBInfoStr = ParseDBInfoStr & "," & Description & "," & CommonStrings.ToSTR(5) & "," & CommonStrings.ToSTR(4) & "," & ""
                ParseDBInfoStr = ParseDBInfoStr & "," & CostDBFilename
                Call DatabaseObj(NumDatabases).ParseDBInfo(ParseDBInfoStr, CostDBFilename)
            End If
        End If

        DataChangedFlag = True
    End Sub

    ''' <summary>
    ''' Switches the grid to the clicked table. Pending edits are first written to the previously
    ''' active table, the grid is rebuilt for the new selection, and ActiveScaleTable moves to it
    ''' before its data is filled in.
    ''' </summary>
    Private Sub LVW_ScaleTables_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LVW_ScaleTables.Click

        If EXE_Mode Then On Error Resume Next

        Dim NullValue As Integer
        Dim TableName As String

        If ScaleTableGridChanged Then UpdateScaleTable()
        Call SetupScaleTable()

        'NOTE that table name is unique regardless of type
        TableName = Trim(LVW_ScaleTables.SelectedItems(0).Text)
        'this point should only turn to zero if there are no scale tables
        ActiveScaleTable = CostDB.GetScaleTableIndex(, TableName)
        If ActiveScaleTable = 0 Then Exit Sub

        'fill the grid with contents of table
        Call CostDB.FillScaleTableGrid(GRD_ScaleTable, ActiveScaleTable)
        GRD_ScaleTable.Select(1, 1)
        'set selected items in remaining combos to active names
        NullValue = Change_ComboBox_ListIndex(CMB_ScaleTableUnits, CostDB.ScaleTableData(ActiveScaleTable).XUnits)

        ScaleTableGridChanged = False

    End Sub

    ''' <summary>
    ''' Each header click flips between ascending and descending order; assigning Sorting makes the
    ''' ListView sort its items again.
    ''' </summary>
    Private Sub LVW_ScaleTables_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles LVW_ScaleTables.ColumnClick
        If LVW_ScaleTables.Sorting = Windows.Forms.SortOrder.Ascending Then
            LVW_ScaleTables.Sorting = Windows.Forms.SortOrder.Descending
        Else
            LVW_ScaleTables.Sorting = Windows.Forms.SortOrder.Ascending
        End If
    End Sub
    ''' <summary>
    ''' A right-click opens the edit menu at the pointer and cancels the grid's own handling of that
    ''' mouse press.
    ''' </summary>
    Private Sub GRD_ScaleTable_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_ScaleTable.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(sender, Windows.Forms.Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Gives the in-cell editor the same edit menu, so right-clicking while typing in a cell shows
    ''' it too.
    ''' </summary>
    Private Sub GRD_ScaleTable_SetupEditor(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScaleTable.SetupEditor
        CType(sender, C1.Win.C1FlexGrid.C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub LBL_MonetaryUnit_Click(sender As Object, e As EventArgs) Handles LBL_MonetaryUnit.Click

    End Sub
End Class
