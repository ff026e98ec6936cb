' Runs the database manager dialog: choosing source and target engineering databases, listing
' their sections and items, deleting a target file or section, disconnecting connected databases,
' reading or writing user defaults, and committing everything when the form closes. SwitchFlag is
' shared by the handlers; while it is True, the section-combo and target-list handlers return
' early, so filling controls from code does not trigger reloads. TempSourceDBObj and
' TempTargetDBObj hold the databases being browsed and are released on close. Handlers set
' DataChangedFlag when something changes, and the close handler uses it to decide whether output
' windows are cleared. The load handler sizes ReadPref, which TransferDB later walks to pull
' preference sections from connected databases.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.math
Imports System.drawing.color
Imports Microsoft.win32
Imports System.IO
Imports System.Runtime.InteropServices


Partial Friend Class DatabaseManagerForm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Picks the source database in one of two ways. A library pick goes through the selection
	''' dialog and is looked up in the available list. Any other file goes through the shared
	''' open-file dialog and is wrapped in a fresh temporary database object, which is validated
	''' before its sections are shown.
	''' </summary>
	Private Sub BTN_SelectSourceDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectSourceDB.Click
		
		Dim SelectedDBFilename As String
		
		Dim TempDB As New DatabaseSelectionForm
		
		Dim ErrString As String
		Dim DBName As String
		Dim result As System.Windows.Forms.DialogResult
		Dim TempDBName As String
        Dim UseLoadedDatabasesOnly As Boolean
        Dim TempDBForm As DatabaseSelectionForm

        If OPT_SourceDBType_AvailableExt.Checked Then

            'Select External Database
            TempDBForm = TempDB
            With TempDBForm
                .DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
                .ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork
                .LoadBDListFromExisting(NumEngDBs, EngDBFilename, EngDBDescription, EngDBSourceType)
            End With

            TempDB.ShowDialog(Me)
            ' Closing the selection dialog any other way than OK leaves the labels and the source
            ' state unchanged.
            If Not TempDB.DialogResult = Windows.Forms.DialogResult.OK Then Exit Sub

            SelectedDBFilename = TempDBForm.SelectedDBFilename
            TempDBForm = Nothing

            ' An OK result with no file chosen is treated like a cancel.
            If SelectedDBFilename = "" Then Exit Sub

            LBL_SourceDBFileName.Text = SelectedDBFilename
            DBName = CUSTOM.GetDBName(SelectedDBFilename, False)
            LBL_SourceDBTitle.Text = DBName

            ' The index found by name is stored in SourceDBNum for LoadSourceDBInfo, which fills
            ' the source controls from it.
            SourceDBNum = GetAvailableDBIndex(DBName)
            LoadSourceDBInfo()


        ElseIf OPT_SourceDBType_Other.Checked Then


            ' Reuses the open-file dialog owned by FORMMDI, so every property is set again here
            ' rather than trusted from an earlier use.
            With FORMMDI.CMDialogOpen
                .ShowReadOnly = False
                .CheckPathExists = True
                .ShowHelp = True
                .Title = "Select External Database"
                .Filter = "Database (*.dat)|*.dat|All (*.*)|*.*"
                .FilterIndex = 1
                .DefaultExt = "dat"
                .FileName = "*.dat"
                result = .ShowDialog(Me)
            End With

            If result = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

            ' A pending error number is reported through CMDialogErrorCheck, and the file is not
            ' loaded.
            If Err.Number Then

                ErrString = "The following error occurred while selecting database:" & vbCrLf & vbCrLf
                ErrString = ErrString & VB.Space(6) & CMDialogErrorCheck(Err.Number)

                MsgBox(ErrString, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)

            Else

                SelectedDBFilename = FORMMDI.CMDialogOpen.FileName
                LBL_SourceDBFileName.Text = SelectedDBFilename
                DBName = CUSTOM.GetDBName(SelectedDBFilename, False)
                LBL_SourceDBTitle.Text = DBName
                ' -1 marks the source as a file that is not part of the available database list.
                SourceDBNum = -1

                'Create a temp object
                TempSourceDBObj = Nothing
                TempSourceDBObj = New CDatabaseObject

                'Parse data line
                TempDBName = "0"
                ' Builds the comma-separated info line that ParseDBInfo expects. For a database
                ' named Pipes, the line starts with "0,Pipes,", followed by two ToSTR(1) fields
                ' and ",None".
                TempDBName = TempDBName & "," & DBName
                TempDBName = TempDBName & "," & ToSTR(1)
                TempDBName = TempDBName & "," & ToSTR(1)
                TempDBName = TempDBName & "," & "None"

                TempSourceDBObj.ParseDBInfo(TempDBName, SelectedDBFilename)

                'Read in the database information and put it in the sections array
                If Not TempSourceDBObj.IsValidDBFile(False) Then

                    'For now just throw up an error message and return
                    ErrString = "This is not a valid engineering database. It does not contain any database sections."
                    ' On a file with no sections, the source side is cleared and the add button
                    ' state is rechecked before the temporary object is dropped, so nothing
                    ' half-loaded stays behind.
                    MsgBox(ErrString, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)

                    ClearSourceDBInfo()
                    CheckAddEnable()

                    TempSourceDBObj = Nothing
                    Exit Sub

                End If

                'Bring in LOADED databases info on the screen
                SwitchFlag = True
                ' SwitchFlag, raised just above, makes CMB_SourceSection_SelectedIndexChanged
                ' return at once while the combo is refilled. Passing True restricts the combo to
                ' sections of loaded databases.
                UseLoadedDatabasesOnly = True
                TempSourceDBObj.FillDBSections_Combo(CMB_SourceSection, -1, "", UseLoadedDatabasesOnly)
                SwitchFlag = False

                ' After the flag is lowered, the first section is selected and the handler is
                ' called directly, so the item list is filled for that section.
                If CMB_SourceSection.AFTList.Count > 0 Then
                    CMB_SourceSection.SelectedIndex = 0
                    CMB_SourceSection_SelectedIndexChanged(CMB_SourceSection, New System.EventArgs())
                End If

            End If

        End If

    End Sub
    ''' <summary>
    ''' Commits the dialog. It copies each database object's temporary fields to its main fields,
    ''' saves the cost settings, and rewrites the library file if the available list changed. It
    ''' then transfers the flagged preference sections, rebuilds indexes and clears the output if
    ''' anything changed.
    ''' </summary>
    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click

        Dim Result As Boolean
        Dim i As Integer

        ' In EXE_Mode, any error in the rest of the close sequence is skipped so the form still
        ' closes.
        If EXE_Mode Then On Error Resume Next

        'Need to transfer the temp fields in the database object to the main
        For i = 1 To COMPDATA.NumDatabases
            ' Results are combined with Or, so one changed database is enough to mark the whole
            ' session as changed.
            Result = COMPDATA.DatabaseObj(i).TransferTempFields
            DataChangedFlag = DataChangedFlag Or Result
        Next i

        'Save the cost multipliers back to the Cost Database object
        SaveUserCostMultipliers(ActiveCostDBIndex)
        ' Both the multipliers and the scale-table flags are written back into the cost database
        ' object at ActiveCostDBIndex.
        SaveScaleTableFlags(ActiveCostDBIndex)

        ' The database library is rewritten only when the available list was edited;
        ' AvailableChanged is cleared on load for this reason.
        If AvailableChanged Then
            CUSTOM.WriteDatabaseLib(NumEngDBs, EngDBFilename, EngDBSourceType, NumCostDBs, CostDBFilename, CostDBEngLinkFilename, CostDBEngLinkDesc, CostDBSourceType, NumEnergyCostDBs, EnergyDBFilename, EnergyDBSourceType)
        End If

        ' The transfer runs before RebuildIndexes, so any data it reads in is covered by the
        ' rebuilt indexes.
        TransferDB()

        CUSTOM.RebuildIndexes()

        If DataChangedFlag Then ClearOutputWindows(False, True, False, False, True)

        ' The model is marked unsaved on every close through this button, whether or not anything
        ' changed.
        ModelSavedFlag = False

        'Free the temp objects. Same with the temp DB object
        TempSourceDBObj = Nothing
        TempTargetDBObj = Nothing

        DialogResult = System.Windows.Forms.DialogResult.OK

        Close()

    End Sub
    ''' <summary>
    ''' For each section code from 4 up to UBound(ReadPref) whose ReadPref flag is set, it finds the
    ''' default database for that section with GetDBDefault. It opens that file shared for input and
    ''' reads the section into the current model settings. Codes with no matching Case open and
    ''' close the file without reading anything.
    ''' </summary>
    Public Sub TransferDB()

        Dim SectionCode As Integer
        Dim TempSection As Integer
        Dim DBIndex As Integer

        Dim WorkspaceValues As WorkspaceInfo
        ' Case 5 overwrites WorkspaceValues with the current workspace preferences, so
        ' UpdateViewSettings can compare old and new values.
        WorkspaceValues.Initialize()

        'read data transfer
        For SectionCode = 4 To UBound(ReadPref)

            If ReadPref(SectionCode) Then

                'Check the targetted DB for availability
                GetDBDefault(SectionCode, TempSection, DBIndex)
                ' A DBIndex of zero or less means no database is the default for this section, and
                ' the section is skipped.
                If DBIndex > 0 Then

                    Dim SourceDBName As String
                    SourceDBName = COMPDATA.DatabaseObj(DBIndex).FileName
                    ' A default database whose file no longer exists is skipped without a message.
                    If FileExists(SourceDBName) Then


                        'Hold on a second
                        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                        'transfer data
                        Dim DBFileNum As Integer = FreeFile
                        ' The Try/Finally closes the file even when a read throws, so a file
                        ' number is never left open across loop passes.
                        FileOpen(DBFileNum, SourceDBName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                        Try

                        Dim DataLine As String
                        Dim SecID As Integer
                        Dim NumDataLines As Integer

                        Select Case SectionCode

                            Case 4

                                ' Section headers always come from the first database object,
                                ' whatever DBIndex is. NumDataLines greater than zero means the
                                ' header was found in the file.
                                LoadHeadingData(DBFileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(4, False), NumDataLines, False, False)


                                If NumDataLines > 0 Then
                                    SecID = 0
                                    IOFILES.BuildOutputData(-1, COMPDATA.OutputData, DataLine)
                                End If

                            Case 5

                                LoadHeadingData(DBFileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(5, False), NumDataLines, False, False)

                                If NumDataLines > 0 Then
                                    SecID = 0
                                    ' The snapshot must be taken before WorkspacePrefRead replaces
                                    ' COMPDATA.WorkspacePref. Otherwise UpdateViewSettings would
                                    ' receive the new values as the old ones.
                                    WorkspaceValues = COMPDATA.WorkspacePref
                                    IOFILES.WorkspacePrefRead(SecID, DataLine)
                                    IOFILES.WorkspaceFlowSymbolRead(SecID, DataLine)
                                    UpdateViewSettings(COMPDATA.WorkspacePref, FORMWorkspace.DiagramWS, WorkspaceValues, True)
                                End If


                            Case 6

                                LoadHeadingData(DBFileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(6, False), NumDataLines, False, False)

                                If NumDataLines > 0 Then
                                    SecID = 0
                                    IOFILES.ToolboxPrefRead(SecID, DataLine)
                                End If

                            ' Case order does not matter in Select Case, so section 23 can sit
                            ' between 6 and 7.
                            Case 23

                                LoadHeadingData(DBFileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(23, False), NumDataLines, False, False)

                                If NumDataLines > 0 Then
                                    SecID = 0
                                    IOFILES.PrintPageConfigRead(DataLine)
                                End If

                            Case 7

                                LoadHeadingData(DBFileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(7, False), NumDataLines, False, False)

                                If NumDataLines > 0 Then
                                    SecID = 0
                                    IOFILES.ParamPrefRead(SecID, DataLine)
                                End If

                            Case 8

                                LoadHeadingData(DBFileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(8, False), NumDataLines, False, False)

                                If NumDataLines > 0 Then
                                    SecID = 0
                                    IOFILES.UnitPrefRead(SecID, DataLine, False)
                                End If

                            Case 9

                                LoadHeadingData(DBFileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(9, False), NumDataLines, False, False)

                                If NumDataLines > 0 Then
                                    SecID = 0
                                    ' The preference reader is given the current application
                                    ' number and 0.0 as its last two arguments.
                                    IOFILES.MDPrefRead(SecID, DataLine, appNumbers.appNumberCurrent, 0.0!)
                                End If

                            Case 10

                                LoadHeadingData(DBFileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(10, False), NumDataLines, False, False)

                                If NumDataLines > 0 Then
                                    SecID = 0
                                    IOFILES.BuildVRControlData(-1, VisualOutput, "", DataLine)
                                End If

                        End Select

                        Finally
                        'Close the file
                        FileClose(DBFileNum)
                        End Try


                    End If 'Check for file existance
                End If 'Check if section is loaded
            End If 'Check if read data from

        Next SectionCode

        ' The wait cursor is reset once, after all sections are done, including when nothing was
        ' transferred.
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' After a Yes confirmation, it deletes from disk the file named in the target label, then
    ''' clears the target side.
    ''' </summary>
    Private Sub BTN_DeleteDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteDB.Click

        Dim ErrString As String
        Dim Response As Integer

        ErrString = "Are you sure you want to delete the selected database?"
        ErrString = ErrString & vbCrLf & vbCrLf & LBL_TargetDBTitle.Text & vbCrLf & LBL_TargetDBFileName.Text

        Response = MsgBox(ErrString, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)

        If Response = MsgBoxResult.No Then Exit Sub

        ' Kill removes the file permanently; nothing in this form can restore it.
        Kill(LBL_TargetDBFileName.Text)

        ClearTargetDBInfo()

        DataChangedFlag = True

    End Sub
    ''' <summary>
    ''' Deletes every item of the selected target section from the target file, after confirmation.
    ''' </summary>
    Private Sub BTN_DeleteSection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteSection.Click

        If EXE_Mode Then On Error Resume Next

        Dim Response As Integer
        Dim ErrString As String

        ' Returns when the combo is empty or nothing is selected, so no section code is read from
        ' an empty selection.
        If CMB_TargetSection.AFTList.Count = 0 Or CMB_TargetSection.SelectedIndex < 0 Then Exit Sub

        ErrString = "Are you sure you want to delete the following section?" & vbCrLf & vbCrLf
        ErrString = ErrString & CMB_TargetSection.Text

        Response = MsgBox(ErrString, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)

        If Response = MsgBoxResult.No Then Exit Sub

        Dim DBFileName As String = LBL_TargetDBFileName.Text
        ' The selected combo value is the section code, which can be above 200 for the coded
        ' variants decoded in CMB_TargetSection_SelectedIndexChanged.
        Dim SectionCode As Integer = CMB_TargetSection.AFTListSelectedValue()
        ChangeDBSectionItems(dbmChangeMode.dbmDeleteAllSectionItems, DBFileName, SectionCode)

        DataChangedFlag = True

    End Sub
    ''' <summary>
    ''' Removes the selected connected database and its child cost databases. In the tree, a node's
    ''' Tag holds the database index and its Text holds the name. Source types 1 and 2 count as
    ''' internal: such a database is kept, and only its children can be removed, after the user
    ''' agrees.
    ''' </summary>
    Private Sub BTN_DisconnectDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DisconnectDB.Click


        If EXE_Mode Then On Error Resume Next

        Dim MsgResult As Microsoft.VisualBasic.MsgBoxResult
        Dim msgText As String

        Dim DeleteAllLinkedCDBs As Boolean
        Dim KeepEngDB As Boolean
        Dim tnode As TreeNode
        Dim subNode As TreeNode
        Dim DBName As String
        Dim SubDBName As String
        Dim i As Integer
        Dim DBIndex As Integer
        Dim SubDBIndex As Integer
        Dim j As Integer

        ' This flag is always True here, so the child cost databases are always removed once the
        ' checks above pass.
        DeleteAllLinkedCDBs = True

        With TVW_ConnectedDB
            tnode = .SelectedNode
            DBName = tnode.Tag
            ' The index is read from the Tag before DBName is replaced by the node's text, which
            ' is the name the remove calls use.
            DBIndex = CInteger(DBName, False)
            DBName = tnode.Text

            If COMPDATA.DatabaseObj(DBIndex).DBSourceType = 1 Or COMPDATA.DatabaseObj(DBIndex).DBSourceType = 2 Then

                If tnode.Nodes.Count = 0 Then
                    msgText = "You cannot disconnect from an internal database."
                    MsgBox(msgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
                    Exit Sub
                End If

                msgText = "You cannot disconnect from an internal database."
                msgText = msgText & " However, there are cost databases associated with the database. Do you want to disconnect from all the cost databases?"

                MsgResult = MsgBox(msgText, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)

                If MsgResult = MsgBoxResult.No Then Exit Sub

                KeepEngDB = True
            End If

        End With

        'First delete all linked Cost DatabaseObjects if necessary
        If DeleteAllLinkedCDBs Then

            With TVW_ConnectedDB

                ' Always takes node 0, because each pass removes that node; this empties the
                ' children without an index shifting under the loop.
                While tnode.Nodes.Count <> 0

                    subNode = tnode.Nodes(0)
                    SubDBName = subNode.Text
                    SubDBIndex = subNode.Tag
                    ' The info item is removed by index before the object is removed by name,
                    ' while the Tag index still points to that database.
                    RemoveCostDBInfoItem(SubDBIndex)

                    RemoveDatabaseObject(SubDBName)
                    subNode.Remove()
                End While

            End With
        End If

        ' The engineering database itself goes only when it is not internal; for internal ones,
        ' only the children were removed.
        If DeleteAllLinkedCDBs And Not KeepEngDB Then

            'Remove the engineering database object
            RemoveCostDBInfoItem(DBIndex)
            RemoveDatabaseObject(DBName)
            tnode.Remove()
        End If

        'Reindex the tree
        With TVW_ConnectedDB
            ' Removing objects can shift database indexes, so every tree Tag is refreshed by
            ' looking up its name with GetDBIndex.
            For i = 0 To .Nodes.Count - 1
                DBName = .Nodes(i).text
                DBIndex = GetDBIndex(DBName)
                .Nodes(i).tag = DBIndex
                For j = 0 To .Nodes(i).Nodes.Count - 1
                    DBName = .Nodes(i).Nodes(j).text
                    DBIndex = GetDBIndex(DBName)
                    .Nodes(i).Nodes(j).tag = DBIndex
                Next j
            Next i
        End With

        'Reindex the list
        With LST_CostDatabases
            ' The cost database list stores indexes in Value, so it is refreshed in the same way
            ' as the tree.
            For i = 0 To .AFTList.Count - 1
                DBName = LST_CostDatabases.AFTList(i).Name
                DBIndex = GetDBIndex(DBName)
                LST_CostDatabases.AFTList(i).Value = DBIndex
            Next i
        End With

        ' The selection is cleared and the cost info fields disabled, because the selected cost
        ' database may have just been removed.
        LST_CostDatabases.SelectedIndex = -1
        EnableCostDBInfoFields(False)

        LST_ConnectedDB.BindStart()
        LST_ConnectedDB.BindEnd()
        DataChangedFlag = True

    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(511)
    End Sub
    ''' <summary>
    ''' Chooses the target database from the selection dialog at the local-user level and loads it
    ''' into the target side. It refuses a file the library lists as network or external.
    ''' </summary>
    Private Sub BTN_SelectTargetDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectTargetDB.Click


        Dim SelectedDBFilename As String
        Dim TempDB As New DatabaseSelectionForm

        Dim DBName As String
        Dim i As Integer
        Dim TempDBForm As DatabaseSelectionForm

        If EXE_Mode Then On Error Resume Next

        'Select External Database
        TempDBForm = TempDB
        With TempDBForm
            .DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
            .ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
            .LoadBDListFromExisting(NumEngDBs, EngDBFilename, EngDBDescription, EngDBSourceType)
        End With

        TempDB.ShowDialog(Me)
        If Not TempDB.DialogResult = System.Windows.Forms.DialogResult.OK Then Exit Sub

        SelectedDBFilename = TempDBForm.SelectedDBFilename
        TempDBForm = Nothing

        If SelectedDBFilename = "" Then Exit Sub

        'Do not let external databases listed in the network database to be edited
        DBName = CUSTOM.GetDBName(SelectedDBFilename, False)

        ' The check compares exact filename strings, so the same file reached through a
        ' differently written path is not caught.
        For i = 1 To NumEngDBs

            If (SelectedDBFilename = EngDBFilename(i)) Then
                If EngDBSourceType(i) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork Or EngDBSourceType(i) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeExternal Then
                    MsgBox("You cannot edit an external database listed in the network shared Database.lib file.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
                    Exit Sub
                End If
            End If

        Next i

        LBL_TargetDBFileName.Text = SelectedDBFilename
        LBL_TargetDBTitle.Text = DBName

        ' Loads the target object first, then rechecks the add button state against the new
        ' target.
        LoadTargetDBObj(False)

        CheckAddEnable()

    End Sub
    ''' <summary>
    ''' Refills the source item list for the selected section.
    ''' </summary>
    Private Sub CMB_SourceSection_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SourceSection.SelectedIndexChanged

        If EXE_Mode Then On Error Resume Next
        ' Returns while SwitchFlag is set, so filling the combo from code does not run this
        ' repeatedly.
        If SwitchFlag Then Exit Sub

        Dim FirstError As Integer

        LST_SourceDBItems.BindStart()
        LST_SourceDBItems.BindEnd()
        Dim SectionCode As Integer = CMB_SourceSection.AFTListSelectedValue()
        Dim VStopUse As Integer

        ' Codes above 200 stand for section 2 with a VStopUse value. For example, code 203 becomes
        ' section 2 with VStopUse 3, and code 150 stays 150 with VStopUse 0.
        If SectionCode > 200 Then
            VStopUse = SectionCode - 200
            SectionCode = 2
        Else
            VStopUse = 0
        End If

        Select Case SectionCode

            ' Only these sections are listed item by item. Every other section shows one checked
            ' "All Data" entry with value -1, and the item count is set to zero.
            Case 1, 2, 3, 19, 20
                CUSTOM.ListDBSectionItems(LST_SourceDBItems, TempSourceDBObj.FileName, 0, SectionCode, VStopUse, NumSourceDBItems, SourceDBDataLine, SourceDBItemName, FirstError, True)
            Case Else

                With LST_SourceDBItems
                    .AFTListAdd("All Data", -1)
                    .SetItemChecked(.AFTListGetIndex("All Data"), True)
                End With

                NumSourceDBItems = 0

        End Select

    End Sub
    ''' <summary>
    ''' Works like the source handler but for the target. It also enables section deletion, and
    ''' enables item deletion only when the section has items.
    ''' </summary>
    Private Sub CMB_TargetSection_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_TargetSection.SelectedIndexChanged


        If EXE_Mode Then On Error Resume Next
        If SwitchFlag Then Exit Sub

        Dim FirstError As Integer

        LST_TargetDBItems.BindStart()
        LST_TargetDBItems.BindEnd()
        Dim SectionCode As Integer = CMB_TargetSection.AFTListSelectedValue()
        Dim VStopUse As Integer

        If SectionCode > 200 Then
            VStopUse = SectionCode - 200
            SectionCode = 2
        Else
            VStopUse = 0
        End If

        ' Any selected target section can be deleted, including the sections shown only as "All
        ' Data".
        BTN_DeleteSection.Enabled = True

        Select Case SectionCode

            Case 1, 2, 3, 19, 20
                CUSTOM.ListDBSectionItems(LST_TargetDBItems, TempTargetDBObj.FileName, 0, SectionCode, VStopUse, NumTargetDBItems, TargetDBDataLine, TargetDBItemName, FirstError, True)
                ' Item deletion is enabled only when the listing found at least one item.
                BTN_DeleteTargetItem.Enabled = (NumTargetDBItems > 0)
            Case Else

                With LST_TargetDBItems
                    .AFTListAdd("All Data", -1)
                    .SetItemChecked(.AFTListGetIndex("All Data"), True)
                End With

                NumTargetDBItems = 0
                BTN_DeleteTargetItem.Enabled = False
        End Select


    End Sub
    Private Sub LST_SourceDBItems_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_SourceDBItems.SelectedIndexChanged
        CheckAddEnable()
    End Sub
    ''' <summary>
    ''' Unlike the source list handler, this one is skipped while SwitchFlag is set.
    ''' </summary>
    Private Sub LST_TargetDBItems_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_TargetDBItems.SelectedIndexChanged
        If SwitchFlag Then Exit Sub
        CheckAddEnable()
    End Sub
    ''' <summary>
    ''' After confirmation, commits each database object's temporary fields and writes the current
    ''' connections to the INI file as the user defaults.
    ''' </summary>
    Private Sub BTN_SetDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetDefaults.Click


        Dim result As MsgBoxResult
        Dim Changed As Boolean

        Dim msgText As String
        Dim DBIndex As Integer


        If EXE_Mode Then On Error Resume Next

        msgText = "Setting current connected database selections as the default will erase all previous user default settings."
        msgText = msgText & " Are you sure you want to change the user defaults?"

        result = MsgBox(msgText, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)

        If result = MsgBoxResult.No Then Exit Sub

        'Need to transfer the temp fields in the database object to the main
        For DBIndex = 1 To COMPDATA.NumDatabases
            ' Changed is overwritten on each pass and never read, and DataChangedFlag is not
            ' updated here.
            Changed = COMPDATA.DatabaseObj(DBIndex).TransferTempFields
        Next DBIndex

        IOFILES.Write_INI_Database()

    End Sub

    ''' <summary>
    ''' Reloads the saved default connections from the INI file and rebuilds the connected lists
    ''' from them.
    ''' </summary>
    Private Sub BTN_UserDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UserDefaults.Click

        If EXE_Mode Then On Error Resume Next

        IOFILES.Read_INI_Database()

        LoadConnectedDB()

    End Sub
    ''' <summary>
    ''' Fills the database image list once, in three groups of three: engineering at 0 to 2, cost at
    ''' 3 to 5 and energy at 6 to 8, each group in the same variant order. Tree and list items pick
    ''' their icons by these positions.
    ''' </summary>
    Private Sub SetDBImageList()

        Dim localImageList As ImageList

        localImageList = IML_Databases
        ' The Count check keeps a repeated load from appending a second set and shifting the
        ' positions.
        If localImageList.Images.Count = 0 Then
            localImageList.Images.Add(My.Resources.DB_Eng_AFT)
            localImageList.Images.Add(My.Resources.DB_Eng_Network)
            localImageList.Images.Add(My.Resources.DB_Eng_User)
            localImageList.Images.Add(My.Resources.DB_Cost_AFT)
            localImageList.Images.Add(My.Resources.DB_Cost_Network)
            localImageList.Images.Add(My.Resources.DB_Cost_User)
            localImageList.Images.Add(My.Resources.DB_Energy_AFT)
            localImageList.Images.Add(My.Resources.DB_Energy_Network)
            localImageList.Images.Add(My.Resources.DB_Energy_User)

        End If

        localImageList = Nothing


    End Sub
    ''' <summary>
    ''' Sets up the dialog in a fixed order: styles and images first, then cost-tab visibility, then
    ''' the available and connected lists, and then the ReadPref array. Flags are reset at the end
    ''' so that setup itself does not count as a change.
    ''' </summary>
    Private Sub DatabaseManagerForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim FullCostInfo As Boolean

        If EXE_Mode Then On Error Resume Next

        'Set the common controls
        SetFonts(Me)
        SetFormStyles(Me, 0)

        SetDBImageList()

        'Override names for the check boxes. Make them more General then station
        CHK_ScaleTableFlags_PumpPower.Text = "Compressor &Power Scale Tables"

        FullCostInfo = ShowFullCostInfo()

        'determine whether this form will be the user form or the designer form
        TAB_CostDatabaseInfo.TabVisible = FullCostInfo
        ' Cost info fields start disabled until a cost database is selected.
        EnableCostDBInfoFields(False)

        TAB_Associations.TabVisible = False


        BTN_ExpandTree_AvailableDB.Visible = FullCostInfo
        BTN_ExpandNode_AvailableDB.Visible = FullCostInfo
        BTN_CollapseTree_AvailableDB.Visible = FullCostInfo

        BTN_ExpandTree_ConnectedDB.Visible = FullCostInfo
        BTN_ExpandNode_ConnectedDB.Visible = FullCostInfo
        BTN_CollapseTree_ConnectedDB.Visible = FullCostInfo

        'load available database library
        LoadAvailableDB()

        ' Cleared right after loading, so only later user edits make the close handler rewrite the
        ' library file.
        AvailableChanged = False

        'set up grid formatting
        If FullCostInfo Then SetupGridsAndTables()

        'load lists from connected database object
        LoadConnectedDB()

        'set database enabling
        EnableConnectionButtons(0)

        'Size the read preferences check box controls
        If NumDatabases > 0 Then
            ' ReadPref has one flag per database field, indexed up to NumberOfFields. When no
            ' database is connected, a temporary object supplies the count.
            ReDim ReadPref(COMPDATA.DatabaseObj(1).NumberOfFields)
        Else
            Dim TempDB As New CDatabaseObject
            ReDim ReadPref(TempDB.NumberOfFields)
            TempDB = Nothing
        End If

        TAB_Databases.SelectedIndex = 0

        'Turn on the ability to see  library databases or find other databases.
        SwitchFlag = True
        ' SwitchFlag, raised just above, keeps handlers guarded by it from running while the
        ' default source option is checked from code.
        OPT_SourceDBType_AvailableExt.Checked = True
        SwitchFlag = False

        ' In scenario number 1, the same-as-parent button and its image are turned off.
        If ScenarioMgr.CurrentNumber = 1 Then
            PIC_ButtonImage.Visible = False
            BTN_SameAsParent.Enabled = False
        End If

        ' Reset after all setup steps, so the list loading above does not count as a user change.
        DataChangedFlag = False

        Cursor.Current = System.Windows.Forms.Cursors.Default

        'If there is data in the output window, give the user a heads up that it will be cleared if they
        'continue.
        If (OutputData.IsThereOutput And GeneralPref.ConfirmClearOutput) <> CByte(0) Then
            ' The values are combined with a bitwise And, so the warning appears only when both
            ' have at least one set bit in common.
            MsgBox("If you make any changes to the Database Manager then the Output window results will be cleared.", MsgBoxStyle.Information, AFTAppName)
        End If

    End Sub
	''' <summary>
	''' Fills the three rows of the global multiplier grid from the user cost multipliers of the
	''' given cost database. Each row is a consecutive range of the enum, placed from column 1
	''' onward; for example, row 1 puts globalmultPipeMaterial in column 1 and each following enum
	''' value one column further right. It does nothing when full cost info is hidden.
	''' </summary>
	Private Sub LoadUserCostMultipliers(ByRef LocalCostDBIndex As Integer)
		
		Dim GlobalMult As globalmultEnum
		Dim Row As Integer
		Dim Col As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		If ShowFullCostInfo = False Then Exit Sub
		
		With GRD_GlobalMultipliers
			
			Row = 1
			Col = 0
			For GlobalMult = globalmultEnum.globalmultPipeMaterial To globalmultEnum.globalmultFlangeMaterial
				' Col is incremented before each write, so column 0 is left untouched and the
				' values start in column 1.
				Col = Col + 1
				.set_TextMatrix(Row, Col, CStr(COMPDATA.DatabaseObj(LocalCostDBIndex).UserCostMultiplier(GlobalMult)))
			Next GlobalMult
			
			Row = 2
			Col = 0
			For GlobalMult = globalmultEnum.globalmultJctMaterial To globalmultEnum.globalmultPenReinforMaterial
				Col = Col + 1
				.set_TextMatrix(Row, Col, CStr(COMPDATA.DatabaseObj(LocalCostDBIndex).UserCostMultiplier(GlobalMult)))
			Next GlobalMult
			
			Row = 3
			Col = 0
			For GlobalMult = globalmultEnum.globalmultAddLossMaterial To globalmultEnum.globalmultElbowLossMaterial
				Col = Col + 1
				.set_TextMatrix(Row, Col, CStr(COMPDATA.DatabaseObj(LocalCostDBIndex).UserCostMultiplier(GlobalMult)))
			Next GlobalMult
			
		End With
		
	End Sub
End Class
