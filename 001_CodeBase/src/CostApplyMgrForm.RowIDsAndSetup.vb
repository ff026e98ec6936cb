' Manages the row identifiers and setup of the cost-apply grid form. Each grid row carries a
' dash-separated ID string in RowData, and the parsing functions pull out the pipe/junction type,
' object index, category symbol and item descriptor, so caption, category lookup and max-group
' refresh code can act on any row. Category symbols from GetCatSymbol are the link between an ID
' and a catEnum value. SetupForm must run first: it records the object type and index in
' mvarFormObjType and mvarFormObjIndex, fills the grid and takes a backup chosen by those values,
' which BTN_Cancel_Click restores and BTN_OK_Click releases through the same branching.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class CostApplyMgrForm
	Inherits System.Windows.Forms.Form

    'RETURNS INDEX OF FIRST ROW OF CATEGORY AT OR ABOVE CURRENT ROW
    Private Function FindFirstRowOfCategory() As Integer
        ' When EXE_Mode is set, any runtime error, for example from a bad RowData entry, is
        ' skipped and execution continues with the next statement; otherwise errors propagate to
        ' the caller.
        If EXE_Mode Then On Error Resume Next

        'INITIALIZE
        Dim CurCatType As catEnum
        Dim CurRow As Integer
        With GRD_CostApply
            CurRow = .Row
            CurCatType = GetCategoryFromID(.RowData(CurRow))

            Dim RowIndex As Integer
            ' Walks upward from the current row. A row whose item is "None" stops the walk on that
            ' row itself, while a row of another category stops it one row below, on the last
            ' matching row. Example: current row 5, rows 5 and 4 share its category and row 3 does
            ' not, so the result is 4.
            For RowIndex = CurRow To 1 Step -1
                If (GetItemStringFromID(.RowData(RowIndex)) = "None") Then
                    Exit For
                ElseIf (GetCategoryFromID(.RowData(RowIndex)) <> CurCatType) Then
                    RowIndex = RowIndex + 1
                    Exit For
                End If
            Next RowIndex
            ' If the loop finishes without Exit For, the counter ends at 0, so row 1 is returned
            ' instead.
            If (RowIndex = 0) Then RowIndex = 1
            FindFirstRowOfCategory = RowIndex
        End With

	End Function

    'RETURN EITHER THE LONG OR SHORT CATEGORY NAME
    Private Function GetCatName(ByRef CatType As catEnum, Optional ByRef ShortName As Boolean = False) As String

        ' Only the five listed categories have names; any other value, such as catNone, matches no
        ' case and the function returns Nothing.
        Select Case CatType
            Case catEnum.catCostDBs
                If ShortName Then
                    Return "Cost DBs"
                Else
                    Return "Cost Databases"
                End If
            Case catEnum.catEnergyCostDBs
                If ShortName Then
                    Return "Energy DBs"
                Else
                    Return "Energy Cost Databases"
                End If
            Case catEnum.catMultipliers
                If ShortName Then
                    Return "Multipliers"
                Else
                    Return "Multipliers"
                End If
            Case catEnum.catMaxCostGroups
                If ShortName Then
                    Return "Max Groups"
                Else
                    Return "Maximum Cost Groups"
                End If
            Case catEnum.catService
                If ShortName Then
                    Return "Service"
                Else
                    Return "Service Duration (optional)"
                End If
        End Select

    End Function

    'RETURNS THE SYMBOL FOR THE schCATEGORY (CD FOR SCHEMATIC COST DBs)
    Private Function GetCatSymbol(ByRef CatType As catEnum) As String

        ' GetCategoryFromID compares an ID's symbol text against these values in enum order and
        ' takes the first match, so the symbols must stay distinct for an ID to map back to a
        ' single category.
        Select Case CatType
            Case catEnum.catCostDBs
                Return CostDBFlag
            Case catEnum.catEnergyCostDBs
                Return EnergyCostDBFlag
            Case catEnum.catMultipliers
                Return "M" 'THE 'M' FLAG COMES FROM THE INITIALIZE MULTIPLIERS MANAGER
            Case catEnum.catMaxCostGroups
                Return MaxCostGroupFlag
            Case catEnum.catService
                Return "S" 'THE 'S' FLAG COMES FROM THE SERVICE MANAGER
        End Select

    End Function

    'RETURNS THE SCHEMATIC COST DB DESC FOR A SCHEMATIC OBJECT
    Private Function GetGridCostDBDesc(ByRef ObjectType As COMPDATA.objtypesEnum, ByRef Index As Integer) As String

        ' Index is 1-based into the arrays filled by LoadCostDBs and bounded by the matching
        ' count; 0 or an index past the count gives "None". Object types other than these three
        ' return Nothing.
        Select Case ObjectType
            Case COMPDATA.objtypesEnum.objtypePipe
                If (Index > 0 And Index <= mvarNumPipeCostDBs) Then
                    Return mvarPipeCostDBs(Index)
                Else
                    Return "None"
                End If
            Case COMPDATA.objtypesEnum.objtypeJct
                If (Index > 0 And Index <= mvarNumJctCostDBs) Then
                    Return mvarJctCostDBs(Index)
                Else
                    Return "None"
                End If
            Case COMPDATA.objtypesEnum.objtypeEnergy
                If (Index > 0 And Index <= mvarNumEnergyCostDBs) Then
                    Return mvarEnergyCostDBs(Index)
                Else
                    Return "None"
                End If
        End Select

    End Function

    'OBJECT INPUT, ONE STRING IS RETURNED FOR EACH CHOICE
    Private Function GetItemText(ByRef TempCat As catEnum, ByRef ItemDescriptor As String) As String
        Dim ItemText As String = ""

        ' ItemDescriptor is the fourth dash-separated field of a row ID. Database rows use "A",
        ' "S" or a database number; multiplier rows use "U", "0" or a numeric cost type; max group
        ' rows are read as a numeric cost type; service rows use "U", "S" or "E". Unmatched cases
        ' keep the empty string.
        Select Case TempCat
            Case catEnum.catCostDBs, catEnum.catEnergyCostDBs
                Select Case ItemDescriptor
                    Case "A"
                        ItemText = "All Databases Selection"
                    Case "S"
                        ItemText = "Select Databases Selection"
                    Case Else
                        ItemText = "Database #" & ItemDescriptor
                End Select
            Case catEnum.catMultipliers
                Select Case ItemDescriptor
                    Case "U"
                        ItemText = "Multiplier Units"
                    Case "0"
                        ItemText = "Fittings/Losses Multiplier"
                    Case Else
                        ' CType converts the descriptor text to the cost-type enum, so a
                        ' non-numeric descriptor reaching this branch raises a conversion error.
                        ItemText = GetObjectiveCostTypeName(CType(ItemDescriptor, optobjCostTypeEnum), False) & " Multiplier"
                End Select
            Case catEnum.catMaxCostGroups
                ItemText = GetObjectiveCostTypeName(CType(ItemDescriptor, optobjCostTypeEnum), False) & " Group"
            Case catEnum.catService
                Select Case ItemDescriptor
                    Case "U"
                        ItemText = "Service Units"
                    Case "S"
                        ItemText = "Service Start"
                    Case "E"
                        ItemText = "Service End"
                End Select
        End Select

        Return ItemText

    End Function

	'GIVEN A ROWID STRING, THIS FUNCTION RETURNS EITHER 0 FOR A PIPE, -1 FOR A PIPE SIZE RANGE SET, OR JUNCTION TYPE # FOR JUNCTIONS
    Private Function GetPipeOrJctTypeFromID(ByRef RowID As String) As Integer
		
		Dim StrValue As String
		Dim N As Integer

		'CHECK FIRST LETTER TO DETERMINE IF PIPE, PIPE RANGE SET, OR JUNCTION ROW
		If VB.Left(RowID, 1) = "P" Then 
            Return 0 'PIPE
        ElseIf VB.Left(RowID, 2) = RangeSetFlag Then 
            Return -1 'PIPE RANGE SET
		End If

		' For junctions the type number sits from character 3 up to the character before the first
		' dash, or to the end when there is no dash. Example: with the first dash at position 5, N
		' is 4 and Mid reads characters 3 and 4.
		N = GetPosOfNthCharacter(RowID, "-", 1) - 1
		If N < 0 Then N = Len(RowID)

		StrValue = Mid(RowID, 3, N - 2)
        Return CInteger(StrValue, False)

	End Function

    'RETURNS THE OBJECT INDEX FOR THE RowID STRING
    Private Function GetObjIndexFromID(ByRef RowID As String) As Integer

        ' Field two, between the first and second dashes, holds the object index; a position of
        ' zero or less counts as not found. With no first dash the result is -1. Example: for
        ' "P-3-M-U" the dashes are at 2 and 4, so Mid reads position 3 and returns 3.
        Dim Pos As Integer = GetPosOfNthCharacter(RowID, "-", 1)
        If Pos <= 0 Then
            Return -1
        Else
            Pos = Pos + 1
        End If

        Dim N As Integer = GetPosOfNthCharacter(RowID, "-", 2) - 1
        If N <= 0 Then N = Len(RowID)

        Dim Value As String = Mid(RowID, Pos, N - Pos + 1)
        Return CInteger(Value, False)

    End Function

    'RETURNS THE CATEGORY FOR THE RowID STRING
    Private Function GetCategoryFromID(ByRef RowID As String) As catEnum

        ' Field three holds the category symbol. Continuing the example "P-3-M-U", the second and
        ' third dashes are at 4 and 6, so the symbol is "M", which the loop below maps to
        ' catMultipliers. No second dash, or a symbol matching no category, gives catNone.
        Dim Pos As Integer = GetPosOfNthCharacter(RowID, "-", 2)
        If Pos <= 0 Then
            Return catEnum.catNone
        Else
            Pos = Pos + 1
        End If

        Dim N As Integer = GetPosOfNthCharacter(RowID, "-", 3) - 1
        If N <= 0 Then N = Len(RowID)

        Dim CatSyb As String = Mid(RowID, Pos, N - Pos + 1)

        'LOOP THROUGH ALL CATEGORIES TO DETERMINE THE CATEGORY
        GetCategoryFromID = catEnum.catNone
        ' Only enum values from catCostDBs through catService are tried, in order, and the first
        ' matching symbol wins.
        For CheckCat As catEnum = catEnum.catCostDBs To catEnum.catService
            If (CatSyb = GetCatSymbol(CheckCat)) Then
                GetCategoryFromID = CheckCat
                Exit For
            End If
        Next CheckCat

    End Function

    'RETURNS THE DESCRIPTOR FOR THE RowID STRING
    Private Function GetItemNumFromID(ByRef RowID As String) As Integer

        ' Field four is the item number. With no third dash, or when the field is not numeric, the
        ' negated AllJctFlag is returned instead of a number.
        Dim Pos As Integer = GetPosOfNthCharacter(RowID, "-", 3)
        If Pos <= 0 Then
            Return -AllJctFlag
        Else
            Pos = Pos + 1
        End If

        Dim N As Integer = GetPosOfNthCharacter(RowID, "-", 4) - 1
        If N <= 0 Then N = Len(RowID)

        Dim Value As String = Mid(RowID, Pos, N - Pos + 1)

        'IF THE VALUE IS NOT NUMERIC, THEN RETURN THE NEGATIVE ALL FLAG VALUE (-9999) SINCE
        'ONLY THE ALL FLAG VALUE IS NON-NUMERIC (THE ALL OPTION FOR COST DBS).
        If IsNumeric(Value) Then
            Return CInteger(Value, False)
        Else
            Return -AllJctFlag
        End If

    End Function

    'RETURNS THE DESCRIPTOR FOR THE RowID STRING
    Private Function GetItemStringFromID(ByRef RowID As String) As String

        ' Reads the same field as GetItemNumFromID but keeps it as text, so letter descriptors
        ' survive. In "P-3-M-U" no fourth dash exists, so the field runs to the end and yields
        ' "U"; an ID with fewer than three dashes yields "None", the marker FindFirstRowOfCategory
        ' and SetOptionCaptions test for.
        Dim Pos As Integer = GetPosOfNthCharacter(RowID, "-", 3)
        If Pos <= 0 Then
            Return "None"
        Else
            Pos = Pos + 1
        End If

        Dim N As Integer = GetPosOfNthCharacter(RowID, "-", 4) - 1
        If N <= 0 Then N = Len(RowID)

        Dim Value As String = Mid(RowID, Pos, N - Pos + 1)

        Return Value

    End Function

    'INITIALIZE COST DBS AVAILABLE IN THE MODEL. IF COST DBS FOR AN OBJECT HAS ANY INPUT, THEN
    'ONLY COUNT IT (FOR ALL DBS METHOD)
    Private Sub LoadCostDBs(ByRef ObjectType As COMPDATA.objtypesEnum)

        ' Each branch resets its count to zero and rebuilds its array from scratch, so repeated
        ' calls do not accumulate entries. Slot 0 stays unused and entries 1 to the count hold
        ' database descriptions in database order, the layout GetGridCostDBDesc reads.
        If (ObjectType = COMPDATA.objtypesEnum.objtypePipe) Then
            Dim DBIndex As Integer
            Dim MatchFound As Boolean
            mvarNumPipeCostDBs = 0
            ReDim mvarPipeCostDBs(mvarNumPipeCostDBs)
            For DBIndex = 1 To NumDatabases
                MatchFound = False
                ' A database qualifies for pipes when either the construction or the installation
                ' cost field is connected; the ElseIf only skips the second check once the first
                ' matches.
                If DatabaseObj(DBIndex).IsDBFieldConnected(pcstcntConstructionCost) Then
                    MatchFound = True
                ElseIf DatabaseObj(DBIndex).IsDBFieldConnected(pcstcntInstallationCost) Then
                    MatchFound = True
                End If
                If MatchFound Then
                    mvarNumPipeCostDBs = mvarNumPipeCostDBs + 1
                    ' ReDim Preserve grows the array by one slot per match while keeping the
                    ' earlier entries.
                    ReDim Preserve mvarPipeCostDBs(mvarNumPipeCostDBs)
                    mvarPipeCostDBs(mvarNumPipeCostDBs) = DatabaseObj(DBIndex).Description
                End If
            Next
        ElseIf (ObjectType = COMPDATA.objtypesEnum.objtypeJct) Then
            Dim DBIndex As Integer
            Dim MatchFound As Boolean
            mvarNumJctCostDBs = 0
            ReDim mvarJctCostDBs(mvarNumJctCostDBs)
            For DBIndex = 1 To NumDatabases
                MatchFound = False
                ' Junction databases qualify only through the purchase cost field.
                If DatabaseObj(DBIndex).IsDBFieldConnected(jctcntPurchaseCost) Then
                    MatchFound = True
                End If
                If MatchFound Then
                    mvarNumJctCostDBs = mvarNumJctCostDBs + 1
                    ReDim Preserve mvarJctCostDBs(mvarNumJctCostDBs)
                    mvarJctCostDBs(mvarNumJctCostDBs) = DatabaseObj(DBIndex).Description
                End If
            Next
        ElseIf (ObjectType = COMPDATA.objtypesEnum.objtypeEnergy) Then
            Dim DBIndex As Integer
            Dim MatchFound As Boolean
            mvarNumEnergyCostDBs = 0
            ReDim mvarEnergyCostDBs(mvarNumEnergyCostDBs)
            For DBIndex = 1 To NumDatabases
                MatchFound = False
                ' Energy databases qualify only through the enrgcntOMCost field.
                If DatabaseObj(DBIndex).IsDBFieldConnected(enrgcntOMCost) Then
                    MatchFound = True
                End If
                If MatchFound Then
                    mvarNumEnergyCostDBs = mvarNumEnergyCostDBs + 1
                    ReDim Preserve mvarEnergyCostDBs(mvarNumEnergyCostDBs)
                    mvarEnergyCostDBs(mvarNumEnergyCostDBs) = DatabaseObj(DBIndex).Description
                End If
            Next
        End If

    End Sub

	
	'UPDATES THE CAPTIONS FOR THE THREE OPTIONS GIVEN THE CURRENT GRID ROW
    Private Sub SetOptionCaptions()

        If EXE_Mode Then On Error Resume Next

        Dim JctIndex As Integer
        Dim PipeOrJctFlag As Integer
        Dim TempCat As catEnum
        Dim TempItemDescriptor As String
        With GRD_CostApply
            ' All four values come from the current row's ID, and every caption below is built
            ' from them.
            TempCat = GetCategoryFromID(.RowData(.Row))
            TempItemDescriptor = GetItemStringFromID(.RowData(.Row))
            PipeOrJctFlag = GetPipeOrJctTypeFromID(.RowData(.Row))
            JctIndex = GetObjIndexFromID(.RowData(.Row))
        End With

        ' Returning here leaves all option captions and enabled states as they were set for the
        ' previous row.
        If (PipeOrJctFlag = -1) Then Exit Sub 'RANGE SETS DO NOT SUPPORT APPLY OPTIONS

        ' The Current Item option needs both a real item and a known category; the Use Current
        ' button below applies the same test.
        If TempItemDescriptor = "None" Or TempCat = catEnum.catNone Then
            OPT_DataToChange_CurrentItem.Enabled = False
            OPT_DataToChange_CurrentItem.Text = "Current Item --"
        Else
            OPT_DataToChange_CurrentItem.Enabled = True
            OPT_DataToChange_CurrentItem.Text = "Current Item -- " & GetItemText(TempCat, TempItemDescriptor)
        End If

        If TempCat = catEnum.catNone Then
            OPT_DataToChange_CurrentCategory.Enabled = False
            OPT_DataToChange_CurrentCategory.Text = "Current Category --"
        Else
            OPT_DataToChange_CurrentCategory.Enabled = True
            OPT_DataToChange_CurrentCategory.Text = "Current Category -- " & GetCatName(TempCat, True)
        End If

        ' A -1 from GetObjIndexFromID means the row's ID has no object field, so the This Object
        ' option is disabled.
        If JctIndex < 0 Then
            OPT_ApplyTo_ThisObject.Enabled = False
            OPT_ApplyTo_ThisObject.Text = "This Object --"
        Else
            OPT_ApplyTo_ThisObject.Enabled = True
            If PipeOrJctFlag = 0 Then
                ' A flag of 0 means a pipe, so the index reads PipeObj; any other flag reads
                ' JctObj.
                OPT_ApplyTo_ThisObject.Text = "This Object -- Pipe P" & ToSTR(PipeObj(JctIndex).Number)
            Else
                OPT_ApplyTo_ThisObject.Text = "This Object -- Junction J" & ToSTR(JctObj(JctIndex).Number)
            End If
        End If

        If PipeOrJctFlag = 0 Then
            OPT_ApplyTo_AllObjectsInGroup.Text = "All Objects in Group -- Pipes"
        ElseIf PipeOrJctFlag = AllJctFlag Then
            OPT_ApplyTo_AllObjectsInGroup.Text = "All Objects in Group -- Junctions"
        Else
            OPT_ApplyTo_AllObjectsInGroup.Text = "All Objects in Group -- " & JunctionTypeText(PipeOrJctFlag) & "s"
        End If

        If TempItemDescriptor = "None" Or TempCat = catEnum.catNone Then
            BTN_ChangeData_UseCurrent.Enabled = False
        Else
            BTN_ChangeData_UseCurrent.Enabled = True
        End If

    End Sub

	
	Public Sub SetupForm(ByRef ObjectType As COMPDATA.objtypesEnum, ByRef ObjIndex As Integer)

        If EXE_Mode Then
            On Error Resume Next
            End If

        ' The list is filled here because the AFTListSetSelectedItem calls further down select
        ' entries by these exact texts.
        With CMB_ExpandCollapse
            .BindStart()
            .AFTListAdd("Main Groups", 0)
            .AFTListAdd("Objects Only", 1)
            .AFTListAdd("Objects and Categories", 2)
            .AFTListAdd("Expand All But Databases", 3)
            .AFTListAdd("Expand All", 4)
            .BindEnd()
        End With

		'SHOW HOURGLASS CURSOR WHILE MANAGER IS SET UP
		Cursor.Current = Cursors.WaitCursor

		' The OK and Cancel handlers branch on these fields to decide which backup to restore or
		' release.
		mvarFormObjType = ObjectType
		mvarFormObjIndex = ObjIndex

		'CHECK TO SEE IF THERE IS A PUMP. AN ENERGY COST FIELD SHOULD BE DISPLAYED EVEN WITHOUT A PUMP IN THE
		'CASE OF ADMIN SETTING PIPE/JUNCTION COSTS, FOR THE CASE WHERE AN ENERGY ROLLUP CODE CAN SUPPLY AN OPTIMIZED
		'ENERGY COST VALUES
        If (Not ShowFullCostInfo()) And NumberOfComponentTypes(pmpcompNumber) = 0 Then
			' On this early exit the cursor is reset, DialogResult becomes Cancel, and neither the
			' grid fill nor any backup happens.
			Cursor.Current = Cursors.Default
            Dim MsgText = "There is no pump to set the energy cost information."
			MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)
			Me.DialogResult = Windows.Forms.DialogResult.Cancel
			Exit Sub
		End If 

		'UNLESS A PIPE RANGE SET, MAKE SURE THERE ARE PIPES OR JUNCTIONS BEFORE PROCEEDING
        If (ObjectType = COMPDATA.objtypesEnum.objtypePipeRangeSet) Then
            'DO NOTHING
        ElseIf (MaxPipeIndex + MaxJctIndex) = 0 Then
			' Range sets skip this count check; for other types, a model with no pipes and no
			' junctions cancels the same way.
			Cursor.Current = Cursors.Default
            Dim MsgText = "There are no pipes or junctions to set costs."
			MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)
			Me.DialogResult = Windows.Forms.DialogResult.Cancel
			Exit Sub
		End If 

        ' The grid is filled before the expand/collapse selection below is applied to it.
        FillCostApplyGrid()

        'FOR PIPES AND JCTS, BACKUP THE OBJECTS BEING CONSIDERED SO THAT ON CANCEL, THEY CAN BE RESTORED
        If ObjIndex = -1 And ShowFullCostInfo() Then
            ' Three backup strategies follow, chosen by ObjIndex and ShowFullCostInfo: a bulk
            ' ObjectBackup when no single object was given, a private copy of one pipe or
            ' junction, or a saved list of range set database descriptions. BTN_Cancel_Click and
            ' BTN_OK_Click repeat this branching, so ShowFullCostInfo must give the same answer at
            ' close as here, and the three places must change together.
            CMB_ExpandCollapse.AFTListSetSelectedItem("Objects Only", True)
            If mvarFormObjType = COMPDATA.objtypesEnum.objtypeBoth Then
                ObjectBackup.SaveObjects(backupEnum.backupPipesAndJunctions)
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypePipe Then
                ObjectBackup.SaveObjects(backupEnum.backupPipes)
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypeJct Then
                ObjectBackup.SaveObjects(backupEnum.backupJunctions)
            End If
        ElseIf ObjIndex = -1 Then
            CMB_ExpandCollapse.AFTListSetSelectedItem("Expand All", True)
            ' Without full cost info only junctions are backed up, whatever the object type.
            ObjectBackup.SaveObjects(backupEnum.backupJunctions)
		Else
            CMB_ExpandCollapse.AFTListSetSelectedItem("Expand All", True)
            If mvarFormObjType = COMPDATA.objtypesEnum.objtypePipe Then
                LocalBackupPipeObj = New CPipe
                With LocalBackupPipeObj
                    .ThisIsATempObj = True
                    .CopyMeFrom(PipeObj(mvarFormObjIndex), COMPDATA.SaveCopyingEnum.scOtherVariables)
                End With
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypeJct Then
                LocalBackupJctObj = New CJctCommon
                With LocalBackupJctObj
                    .ThisIsATempObj = True
                    ' The backup is first given the source junction's type, then the other
                    ' variables are copied into it.
                    .InitializeJctType(JctObj(mvarFormObjIndex).JctType)
                    .CopyMeFrom(JctObj(mvarFormObjIndex), COMPDATA.SaveCopyingEnum.scOtherVariables)
                End With
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypePipeRangeSet Then
                With PipeSizeRange(mvarFormObjIndex)
                    ' Only the count and the descriptions are kept, in a 1-based array; cancel
                    ' rebuilds the range set from them.
                    mvarSaveNumCostDBs = .NumCostDBsUsed
                    ReDim mvarSaveCostDBDesc(mvarSaveNumCostDBs)
                    Dim CostDBIndex As Integer
                    For CostDBIndex = 1 To mvarSaveNumCostDBs
                        mvarSaveCostDBDesc(CostDBIndex) = .CostDBDesc(CostDBIndex)
                    Next
                End With
            End If
        End If

		'DON'T LET USER CHANGE JUNCTION GROUPS IF ALREADY SET.
        If ObjectType = COMPDATA.objtypesEnum.objtypePipe Or ObjIndex >= 0 Then FRM_SortJcts.Visible = False
		' The junction sorting frame stays visible only for calls with no single object, a type
		' other than pipe, and full cost info.
		If Not ShowFullCostInfo() Then FRM_SortJcts.Visible = False

		'DISPLAY THE DEFAULT CURSOR
		Cursor.Current = Cursors.Default

	End Sub
	
	'GIVEN A COST TYPE, UPDATE CURRENT GRID POINTER IN THE CASE OF A MAX GROUP CHANGE
    Private Sub UpdateMaxCostGroupInfo(ByRef MaxCostGrpType As optobjCostTypeEnum)

        'GO THROUGH EACH ROW IN THE GRID LOOKING FOR A MAXIMUM COST GROUP FOR THE CASH OR ENERGY COST TYPE
        Dim TempCat As catEnum
        Dim TempItemDescriptor As String
        Dim ObjIndex As Integer
        With GRD_CostApply
            Dim RowIndex As Integer
            ' Every row from 1 on is checked; only max cost group rows whose descriptor equals the
            ' numeric text of MaxCostGrpType are refreshed.
            For RowIndex = 1 To .Rows - 1
                TempCat = GetCategoryFromID(.RowData(RowIndex))
                Select Case TempCat
                    Case catEnum.catMaxCostGroups
                        TempItemDescriptor = GetItemStringFromID(.RowData(RowIndex))
                        If TempItemDescriptor = "None" Then
                            'DO NOTHING
                        ElseIf TempItemDescriptor = ToSTR(MaxCostGrpType) Then
                            ObjIndex = GetObjIndexFromID(.RowData(RowIndex))
                            ' Column 2 receives the group read from the junction at the row's
                            ' object index, so these rows are looked up in JctObj.
                            .TextMatrix(RowIndex, 2) = JctObj(ObjIndex).GetMaxCostGroup(MaxCostGrpType)
                        End If
                End Select
            Next
        End With

    End Sub
	
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        Dim CostDBIndex As Integer

        ' Mirrors the backup branching in SetupForm so that each saved state is restored by its
        ' matching call.
        If mvarFormObjIndex = -1 And ShowFullCostInfo() Then
            If mvarFormObjType = COMPDATA.objtypesEnum.objtypeBoth Then
                ObjectBackup.RestoreObjects(backupEnum.backupPipesAndJunctions)
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypePipe Then
                ObjectBackup.RestoreObjects(backupEnum.backupPipes)
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypeJct Then
                ObjectBackup.RestoreObjects(backupEnum.backupJunctions)
            End If
        ElseIf mvarFormObjIndex = -1 Then
            ObjectBackup.RestoreObjects(backupEnum.backupJunctions)
        Else
            If mvarFormObjType = COMPDATA.objtypesEnum.objtypePipe Then
                With PipeObj(mvarFormObjIndex)
                    .CopyMeFrom(LocalBackupPipeObj, COMPDATA.SaveCopyingEnum.scOtherVariables)
                End With
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypeJct Then
                With JctObj(mvarFormObjIndex)
                    .CopyMeFrom(LocalBackupJctObj, COMPDATA.SaveCopyingEnum.scOtherVariables)
                End With
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypePipeRangeSet Then
                ' The range set's database list is emptied and then rebuilt from the saved
                ' descriptions in their original order.
                ClearAllRangeSetCostDBs(mvarFormObjIndex)
                For CostDBIndex = 1 To mvarSaveNumCostDBs
                    AddRangeSetCostDB(mvarFormObjIndex, mvarSaveCostDBDesc(CostDBIndex))
                Next
            End If
        End If

        'DIRTY FLAG
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        'EXIT
        Me.Close()

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(3011)
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        ' Same branching as SetupForm, but here the backups are discarded because the edits are
        ' kept.
        If (mvarFormObjIndex = -1) And ShowFullCostInfo() Then
            If mvarFormObjType = COMPDATA.objtypesEnum.objtypeBoth Then
                ObjectBackup.ReleaseObjects(backupEnum.backupPipesAndJunctions)
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypePipe Then
                ObjectBackup.ReleaseObjects(backupEnum.backupPipes)
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypeJct Then
                ObjectBackup.ReleaseObjects(backupEnum.backupJunctions)
            End If
        ElseIf mvarFormObjIndex = -1 Then
            ObjectBackup.ReleaseObjects(backupEnum.backupJunctions)
        Else
            If (mvarFormObjType = COMPDATA.objtypesEnum.objtypePipe) Then
                LocalBackupPipeObj = Nothing
            ElseIf (mvarFormObjType = COMPDATA.objtypesEnum.objtypeJct) Then
                LocalBackupJctObj = Nothing
            ElseIf mvarFormObjType = COMPDATA.objtypesEnum.objtypePipeRangeSet Then
                mvarSaveCostDBDesc = Nothing
            End If
        End If

        'CLEAR THE OUTPUT WINDOWS SINCE COST CHANGES MADE IN THE COST APPLY MGR
        'MAKES THE RESULTS OBSELETE.  OFTEN THE RESULTS ARE OBSELETE SINCE OPTIMIZED
        'PIPE SIZES AND OTHER THINGS CHANGE (IF JCT TYPE CHANGED FROM OPTIMIZE TO NONOPTIMIZED)
        ClearOutputWindows(False, True, False, False, False)

        ' Clearing ModelSavedFlag marks the model as changed since it was last saved.
        ModelSavedFlag = False

        'DIRTY FLAG
        Me.DialogResult = Windows.Forms.DialogResult.OK

        'EXIT
        Me.Close()

    End Sub

End Class
