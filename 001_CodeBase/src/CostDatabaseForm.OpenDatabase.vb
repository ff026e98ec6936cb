' Loads a cost database into the form and provides the tree-expand buttons on its tree views. Two
' open handlers share one sequence, and they differ only in how the file is picked: a database
' selection dialog or a plain file prompt. The sequence offers to save pending edits, clears every
' tree and grid, and creates a fresh CostDB. It then opens the file on a FreeFile number and
' checks the [GENERAL] heading against the category implied by the extension. If the engineering
' database it refers to is missing, it relocates it. It then sets read-only controls and reads
' materials, junctions, losses and scale tables in that order before closing the file. Shared form
' state such as CostDBLoaded, CostDBSaved and CostDB carries the result to the rest of the form.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Management
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports RENVEVIALibrary.CodeBase.CDatabaseObject
Imports RENVEVIALibrary.CodeBase.CCostDatabase
Imports C1.Win.C1Report
Imports RENVEVIALibrary.CodeBase.CAFTModule

Partial Friend Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

#Region "Treeview related"

#Region "Tree expand buttons"
    Private Sub BTN_ExpandTree_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ExpandTree_Summary.Click

        ' When EXE_Mode is set, any runtime error in this handler is skipped and execution
        ' continues with the next statement, so a failing expand cannot stop the UI; otherwise
        ' errors propagate normally.
        If EXE_Mode Then On Error Resume Next

        ' The Summary tree has two buttons: this one goes through ExpandEntireTree, while
        ' BTN_ExpandNode_Summary_Click below goes through ExpandTreeView with the same first
        ' argument.
        Call ExpandEntireTree(True, TVW_Summary)
        ' Focus is returned to the tree only when it is both enabled and visible, because only
        ' then can it take focus after the button click.
        If TVW_Summary.Enabled And TVW_Summary.Visible Then TVW_Summary.Focus()

    End Sub

    Private Sub BTN_ExpandNode_FittingsLosses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ExpandNode_FittingsLosses.Click

        If EXE_Mode Then On Error Resume Next

        ' The expand-node handlers below repeat this one pattern, each passing its own tree to
        ' ExpandTreeView and then refocusing that tree.
        Call ExpandTreeView(True, TVW_AddLoss)
        If TVW_AddLoss.Enabled And TVW_AddLoss.Visible Then TVW_AddLoss.Focus()

    End Sub

    Private Sub BTN_ExpandNode_Junctions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ExpandNode_Junctions.Click

        If EXE_Mode Then On Error Resume Next

        Call ExpandTreeView(True, TVW_Junctions)
        If TVW_Junctions.Enabled And TVW_Junctions.Visible Then TVW_Junctions.Focus()

    End Sub

    Private Sub BTN_ExpandNode_PipeMaterials_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ExpandNode_PipeMaterials.Click

        If EXE_Mode Then On Error Resume Next

        Call ExpandTreeView(True, TVW_Materials)
        If TVW_Materials.Enabled And TVW_Materials.Visible Then TVW_Materials.Focus()

    End Sub

    Private Sub BTN_ExpandNode_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ExpandNode_Summary.Click

        If EXE_Mode Then On Error Resume Next

        Call ExpandTreeView(True, TVW_Summary)
        If TVW_Summary.Enabled And TVW_Summary.Visible Then TVW_Summary.Focus()

    End Sub

#End Region

#End Region

#Region "Cost Database Loading"

    ''' <summary>
    ''' Opens a database chosen from the database selection dialog; BTN_OpenAny_Click repeats the
    ''' same load sequence for a file picked by name.
    ''' </summary>
    Private Sub BTN_Open_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Open.Click

        If EXE_Mode Then On Error Resume Next

        Dim OKflag, i, Response, FileNum, TestVal As Integer
        Dim Source, Read, ErrStr As String
        Dim CostFileType As Integer
        Dim MeansFile As Boolean
        Dim GoodFile As Boolean
        Dim SearchDBName As String
        Dim Msg, Key As String
        Dim Ans As System.Windows.Forms.DialogResult
        Dim DBSelectForm As DatabaseSelectionForm

        'check for save. Only save if changes have been made (CostDBSaved)
        If CostDBLoaded Then
            ' The prompt appears when either the saved flag is down or the scale table grid has
            ' unsaved edits, and never while the read-only label is showing, since read-only
            ' databases cannot be saved from this form.
            If (Not CostDBSaved Or ScaleTableGridChanged) And Not LBL_ReadOnly.Visible Then
                Msg = "The Cost database has been modified. Do you want to save it?"
                Ans = MsgBox(Msg, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, AFTAppName)
                If Ans = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                ElseIf Ans = System.Windows.Forms.DialogResult.Yes Then
                    ' The save handler is called directly; if it leaves CostDBSaved False or sets
                    ' SaveCanceled, the open stops here and the current database stays loaded.
                    Call BTN_Save_Click(BTN_Save, New System.EventArgs())
                    If Not CostDBSaved Then Exit Sub
                    If SaveCanceled Then Exit Sub
                End If
            End If
            ' The grid-changed flag is cleared whether the user saved or answered No, so the
            ' discarded grid edits do not trigger another prompt.
            ScaleTableGridChanged = False
        End If 'loaded and changes have been made

        ' The incoming database starts out as saved; later in the load only the
        ' engineering-database relocation sets it back to False.
        CostDBSaved = True

        'have the user select a database
        DBSelectForm = New DatabaseSelectionForm
        With DBSelectForm
            ' The list is restricted to the cost category and LoadDBList must run before the
            ' dialog is shown so it has entries to offer.
            .DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryCost
            .ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeKBase
            Call .LoadDBList()
            .DatabasesLoaded = True
            Call DBSelectForm.ShowDialog(Me)
            ' Cancelling the dialog returns before anything is cleared, so the previously loaded
            ' data remains on screen.
            If FormWasCancelled(DBSelectForm) Then Exit Sub
            CostDBFilename = .SelectedDBFilename
        End With

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'clear data
        Call ClearPipeMatsAndTree()
        Call ClearCustJctsAndTree()
        Call ClearAddLossAndTree()
        Call ClearScaleTableInfo()
        TVW_Summary.Nodes.Clear()
        Call SetupGridsAndTables()

        CostDB = Nothing
        CostDB = New CCostManager
        LoadFlag = False

        'open database file
        FileNum = FreeFile()
        LBL_CostFilename.Text = TrimFileName(CostDBFilename, 100)
        ' InStr returns the match position, which is truthy under Option Strict Off, so the text
        ' ".mcd" anywhere in the path selects the Means branch; it is tested before ".kbc", and
        ' any other name falls to the plain cost category.
        If InStr(CostDBFilename, ".mcd") Then
            If Not MeansCostDataAvailable Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                ' Without the Means license the open is abandoned before the file is opened, and
                ' the filename label is blanked because it was already set.
                MsgBox("You do not have a license to use Means Cost Database files.", MsgBoxStyle.Exclamation, AFTAppName)
                LBL_CostFilename.Text = ""
                Exit Sub
            Else
                MeansFile = True
                CostFileType = CDatabaseObject.dbcategoryEnum.dbcategoryMeansCost
                FileOpen(FileNum, CostDBFilename, OpenMode.Input, , OpenShare.Shared)
                ' Means files have an encoded first line and are read through GetEncryptLine; the
                ' other formats take their first line as plain text. Either way that first line is
                ' the description.
                Read = GetEncryptLine(FileNum, 1, Response)
            End If
        ElseIf InStr(CostDBFilename, ".kbc") Then
            MeansFile = False
            CostFileType = CDatabaseObject.dbcategoryEnum.dbcategoryKBaseCost
            FileOpen(FileNum, CostDBFilename, OpenMode.Input, , OpenShare.Shared)
            Read = LineInput(FileNum)
        Else
            MeansFile = False
            CostFileType = CDatabaseObject.dbcategoryEnum.dbcategoryCost
            FileOpen(FileNum, CostDBFilename, OpenMode.Input, , OpenShare.Shared)
            Read = LineInput(FileNum)
        End If
        TXT_Description.Text = Trim(Read)
        Call EnableTextBox(TXT_Description, False, False, False)

        GoodFile = False

        ' LoadHeadingData looks for the [GENERAL] section, and the keys are read only when it
        ' reports a positive TestVal.
        Call LoadHeadingData(FileNum, "[GENERAL]", TestVal, False, MeansFile)

        If TestVal > 0 Then
            Key = "DatabaseType"
            Call GetInputLine(Key, OKflag, Source, ErrStr)
            If OKflag > 0 Then
                'this check is to make sure .mdf files do not get read in as cost databases
                If CInteger(Source, False) = CostFileType Then
                    GoodFile = True
                End If
            End If
        End If

        ' The frames are enabled or disabled from the validity result before the message, so an
        ' invalid file leaves the form disabled with the no-database label showing.
        Call SetFrameEnable(GoodFile)
        If Not GoodFile Then
            Msg = "This is not a valid cost database."
            MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            LBL_NoDBMessage.Visible = True
            ' The file is closed on this early exit because it was opened above.
            FileClose(FileNum)
            Exit Sub
        Else
            LBL_NoDBMessage.Visible = False
        End If

        Key = "CostType"
        Call GetInputLine(Key, OKflag, Source, ErrStr)
        ' A missing CostType key (OKflag 0) defaults to monetary; any value other than the
        ' non-monetary code also ends up selecting the monetary option.
        If OKflag = 0 Then
            'assume monetary if not defined
            Source = ToSTR(CDatabaseObject.costtypeEnum.costtypeMonetary)
            ErrStr = ""
        End If
        i = CInteger(Source, False)
        ' The option group is cleared first so that exactly one cost-type option ends up checked.
        Call ClearOptions(_FRM_TabFolder_0)
        If i = CDatabaseObject.costtypeEnum.costtypeNonMonetary Then
            OPT_CostType_NonMonetary.Checked = True
        Else
            OPT_CostType_Monetary.Checked = True
        End If

        Key = "Association"
        Call GetInputLine(Key, OKflag, Source, ErrStr)
        TXT_Association.Text = Source

        Key = "EngDataFileName"
        Call GetInputLine(Key, OKflag, Source, ErrStr)
        EngineeringDBFilename = Source
        LBL_EngineeringFilename.Text = TrimFileName(EngineeringDBFilename, 100)

        Key = "EngDataDescription"
        ' The description is kept separately in SearchDBName because it is the key used to
        ' relocate a missing engineering database further down.
        Call GetInputLine(Key, OKflag, SearchDBName, ErrStr)
        EngDBDescription = SearchDBName
        LBL_EngineeringDescription.Text = SearchDBName
        EngDBSourceNum = GetDBIndex(EngDBDescription)

        Key = "MonetaryUnits"
        Call GetInputLine(Key, OKflag, Source, ErrStr)
        ' Ans is reused here to hold the combo helper's return value; it is not read again in this
        ' handler.
        Ans = Change_ComboBox_ListIndex(CMB_MonetaryUnit, Source, False, False, False)

        Key = "Notes"
        Call GetInputLine(Key, OKflag, Source, ErrStr)
        TXT_Notes.Text = AddNotesCRLF(Source, "", True)

        ' Means files have no global multiplier table, so its label, grid and button are hidden
        ' instead of being loaded.
        If MeansFile Then
            LBL_Global.Visible = False
            GRD_GlobalMultipliers.Visible = False
            BTN_NoneGlobal.Visible = False
        Else
            LBL_Global.Visible = True
            BTN_NoneGlobal.Visible = True
            ' The global multiplier reader is given the filename rather than FileNum, and the grid
            ' is filled from CostDB afterwards.
            Call CostDB.ReadDBGlobalMultipliers(CostDBFilename, 0)
            Call LoadGlobalMultiplierTable()
        End If

        ' Relocation runs only when the stored engineering path does not exist and the file is not
        ' a KBase cost file. The first registered database whose Description matches the stored
        ' description wins, and CostDBSaved goes False so the new path gets saved.
        If Not FileExists(EngineeringDBFilename) And CostFileType <> CDatabaseObject.dbcategoryEnum.dbcategoryKBaseCost Then
            GoodFile = False
            For i = 1 To NumDatabases
                If DatabaseObj(i).Description = SearchDBName Then
                    EngineeringDBFilename = DatabaseObj(i).FileName
                    LBL_EngineeringFilename.Text = TrimFileName(EngineeringDBFilename, 100)
                    EngDBDescription = GetDBName(EngineeringDBFilename, False)
                    LBL_EngineeringDescription.Text = EngDBDescription
                    EngDBSourceNum = GetDBIndex(EngDBDescription)
                    CostDBSaved = False
                    GoodFile = True
                    Exit For
                End If
            Next i

            ' When no registered database matches, the user must pick the engineering file; a
            ' positive Response or an empty filename aborts the load after closing the file.
            If Not GoodFile Then
                Msg = "The parent engineering database cannot be found."
                Msg = Msg & vbCrLf & "Filename: " & EngineeringDBFilename
                Msg = Msg & vbCrLf & "Description: " & SearchDBName
                Msg = Msg & vbCrLf & "Please select the engineering database associated with this cost database."
                MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)

                Call PromptForEngDB(EngineeringDBFilename, False, Response)

                If Response > 0 Or EmptyString(EngineeringDBFilename) Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    FileClose(FileNum)
                    Exit Sub
                Else
                    ' The labels and source index are rebuilt from the chosen file, which mirrors
                    ' the registered-match branch above.
                    LBL_EngineeringFilename.Text = TrimFileName(EngineeringDBFilename, 100)
                    EngDBDescription = GetDBName(EngineeringDBFilename, False)
                    LBL_EngineeringDescription.Text = EngDBDescription
                    EngDBSourceNum = GetDBIndex(EngDBDescription)
                End If
            End If
        End If

        ' Means and KBase cost files are opened read-only: save, copy, file and scale-table
        ' editing controls are disabled, and the read-only label also suppresses the save prompt
        ' on the next open.
        If MeansFile Or CostFileType = CDatabaseObject.dbcategoryEnum.dbcategoryKBaseCost Then
            BTN_Save.Enabled = False
            BTN_SaveAs.Enabled = False
            LBL_ReadOnly.Visible = True
            BTN_Copy.Enabled = False
            BTN_File.Enabled = False

            BTN_EditTableGrid.Enabled = False
            PIC_ButtonImage.Enabled = False
            PIC_ButtonImage.Visible = False

            BTN_AddScaleTable.Enabled = False
            BTN_DeleteScaleTable.Enabled = False
            BTN_RenameScaleTable.Enabled = False
        Else
            BTN_Save.Enabled = True
            BTN_SaveAs.Enabled = True
            LBL_ReadOnly.Visible = False
            BTN_Copy.Enabled = True
            BTN_File.Enabled = True

            BTN_EditTableGrid.Enabled = True
            PIC_ButtonImage.Enabled = True

            BTN_AddScaleTable.Enabled = True
            BTN_DeleteScaleTable.Enabled = True
            BTN_RenameScaleTable.Enabled = True
        End If

        ' KBase cost files are loaded entirely by LoadKBaseFile and the handler returns here, so
        ' the tab reset and the section readers below never run for them.
        If CostFileType = CDatabaseObject.dbcategoryEnum.dbcategoryKBaseCost Then
            Call LoadKBaseFile(FileNum, CostFileType)
            FileClose(FileNum)
            CostDBLoaded = True
            System.Windows.Forms.Cursor.Current = Cursors.Default
            FileClose(FileNum)
            Exit Sub
        Else
            ' Tabs from index 1 onward are made visible again before HideTabs applies its own
            ' hiding, so a tab hidden for an earlier file does not stay hidden.
            For i = 1 To TAB_Specs.TabPages.Count - 1
                TAB_Specs.TabPages(i).TabVisible = True
            Next i
            Call HideTabs()
        End If

        ' In the viewer build only the read-only label is shown; the button states set above are
        ' left as they are.
        If ViewerVersion Then
            LBL_ReadOnly.Visible = True
        End If

        'load material costs
        Call LoadPipeMaterials()
        ' The sort options are reset so that material-size-type is the one checked after every
        ' load.
        Call ClearOptions(FRM_Sort)
        OPT_Sort_MaterialSizeType.Checked = True
        Call CostDB.ReadAllPipeMaterialCosts(TempMaterials, NumTempMaterials, CostDBFilename, FileNum, False, CostFileType)

        'load junction costs
        Call LoadJctsInDB()
        Call FillJctTree()
        Call CostDB.ReadAllJctCosts(TempCustomJct, NumTempCustomJcts, CostDBFilename, FileNum, False, CostFileType)

        'load additional loss costs
        Call LoadAddLosses()
        Call FillAddLossTree()
        ' Additional losses are read with MeansFile rather than CostFileType, unlike the material
        ' and junction readers.
        Call CostDB.ReadAllAddLossCosts(CostDBFilename, FileNum, False, MeansFile)

        'read scale tables
        Call CostDB.ReadAllScaleTables(CostDBFilename, FileNum, MeansFile, 0)

        ' LoadScaleTables runs after ReadAllScaleTables so the form shows the tables CostDB has
        ' just read.
        Call LoadScaleTables()

        ' The file stays open through all the section reads and is closed only here, after which
        ' the database counts as loaded.
        FileClose(FileNum)
        CostDBLoaded = True

        TAB_Specs.SelectedTab = TAB_General
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Offers to save like BTN_Open_Open_Click, but picks the file with a file prompt; from the
    ''' clearing step onward it runs the same load sequence.
    ''' </summary>
    Private Sub BTN_OpenAny_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OpenAny.Click

        ' As in the other handlers, EXE_Mode makes runtime errors skip to the next statement.
        If EXE_Mode Then On Error Resume Next

        Dim OKflag, i, Response, FileNum, TestVal As Integer
        Dim Source, Read, ErrStr As String
        Dim CostFileType As Integer
        Dim MeansFile As Boolean
        Dim GoodFile As Boolean
        Dim SearchDBName As String
        Dim Msg, Key As String
        Dim Ans As System.Windows.Forms.DialogResult

        'check for save. Only save if changes have been made (CostDBSaved)
        If CostDBLoaded Then
            If (Not CostDBSaved Or ScaleTableGridChanged) And Not LBL_ReadOnly.Visible Then
                Msg = "The Cost database has been modified. Do you want to save it?"
                Ans = MsgBox(Msg, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, AFTAppName)
                If Ans = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                ElseIf Ans = System.Windows.Forms.DialogResult.Yes Then
                    Call BTN_Save_Click(BTN_Save, New System.EventArgs())
                    If Not CostDBSaved Then Exit Sub
                    If SaveCanceled Then Exit Sub
                End If
            End If
            ScaleTableGridChanged = False
        End If 'loaded and changes have been made

        'select a database
        Source = PromptForFileName(2)
        'check for valid file
        If EmptyString(Source) Then Exit Sub
        CostDBFilename = Source
        ' Here the saved flag is raised only once a file name has been chosen.
        CostDBSaved = True

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        'clear data
        Call ClearPipeMatsAndTree()
        Call ClearCustJctsAndTree()
        Call ClearAddLossAndTree()
        Call ClearScaleTableInfo()
        TVW_Summary.Nodes.Clear()
        Call SetupGridsAndTables()

        CostDB = Nothing
        CostDB = New CCostManager
        LoadFlag = False

        'newly added code that lets the user load any of the 3 formats for a KBC file
        'open database file
        FileNum = FreeFile()
        LBL_CostFilename.Text = TrimFileName(CostDBFilename, 100)
        ' The same extension tests apply, so any of the three formats can be opened by file name,
        ' not only those listed in the selection dialog.
        If InStr(CostDBFilename, ".mcd") Then
            If Not MeansCostDataAvailable Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                MsgBox("You do not have a license to use Means Cost Database files.", MsgBoxStyle.Exclamation, AFTAppName)
                LBL_CostFilename.Text = ""
                Exit Sub
            Else
                MeansFile = True
                CostFileType = CDatabaseObject.dbcategoryEnum.dbcategoryMeansCost
                FileOpen(FileNum, CostDBFilename, OpenMode.Input, , OpenShare.Shared)
                Read = GetEncryptLine(FileNum, 1, Response)
            End If
        ElseIf InStr(CostDBFilename, ".kbc") Then
            MeansFile = False
            CostFileType = CDatabaseObject.dbcategoryEnum.dbcategoryKBaseCost
            FileOpen(FileNum, CostDBFilename, OpenMode.Input, , OpenShare.Shared)
            Read = LineInput(FileNum)
        Else
            MeansFile = False
            CostFileType = CDatabaseObject.dbcategoryEnum.dbcategoryCost
            FileOpen(FileNum, CostDBFilename, OpenMode.Input, , OpenShare.Shared)
            Read = LineInput(FileNum)
        End If
        TXT_Description.Text = Trim(Read)
        Call EnableTextBox(TXT_Description, False, False, False)

        GoodFile = False

        Call LoadHeadingData(FileNum, "[GENERAL]", TestVal, False, MeansFile)

        If TestVal > 0 Then
            Key = "DatabaseType"
            Call GetInputLine(Key, OKflag, Source, ErrStr)
            If OKflag > 0 Then
                'this check is to make sure .mdf files do not get read in as cost databases
                If CInteger(Source, False) = CostFileType Then
                    GoodFile = True
                End If
            End If
        End If

        Call SetFrameEnable(GoodFile)
        If Not GoodFile Then
            Msg = "This is not a valid cost database."
            MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            LBL_NoDBMessage.Visible = True
            FileClose(FileNum)
            Exit Sub
        Else
            LBL_NoDBMessage.Visible = False
        End If

        Key = "CostType"
        Call GetInputLine(Key, OKflag, Source, ErrStr)
        If OKflag = 0 Then
            'assume monetary if not defined
            Source = ToSTR(CDatabaseObject.costtypeEnum.costtypeMonetary)
            ErrStr = ""
        End If
        i = CInteger(Source, False)
        Call ClearOptions(_FRM_TabFolder_0)
        If i = CDatabaseObject.costtypeEnum.costtypeNonMonetary Then
            OPT_CostType_NonMonetary.Checked = True
        Else
            OPT_CostType_Monetary.Checked = True
        End If

        Key = "Association"
        Call GetInputLine(Key, OKflag, Source, ErrStr)
        TXT_Association.Text = Source

        Key = "EngDataFileName"
        Call GetInputLine(Key, OKflag, Source, ErrStr)
        EngineeringDBFilename = Source
        LBL_EngineeringFilename.Text = TrimFileName(EngineeringDBFilename, 100)

        Key = "EngDataDescription"
        Call GetInputLine(Key, OKflag, SearchDBName, ErrStr)
        EngDBDescription = SearchDBName
        LBL_EngineeringDescription.Text = SearchDBName
        EngDBSourceNum = GetDBIndex(EngDBDescription)

        Key = "MonetaryUnits"
        Call GetInputLine(Key, OKflag, Source, ErrStr)
        Ans = Change_ComboBox_ListIndex(CMB_MonetaryUnit, Source, False, False, False)

        Key = "Notes"
        Call GetInputLine(Key, OKflag, Source, ErrStr)
        TXT_Notes.Text = AddNotesCRLF(Source, "", True)

        If MeansFile Then
            LBL_Global.Visible = False
            GRD_GlobalMultipliers.Visible = False
            BTN_NoneGlobal.Visible = False
        Else
            LBL_Global.Visible = True
            BTN_NoneGlobal.Visible = True
            Call CostDB.ReadDBGlobalMultipliers(CostDBFilename, 0)
            Call LoadGlobalMultiplierTable()
        End If

        ' Relocation matches by stored description against the registered databases exactly as in
        ' the dialog-based handler.
        If Not FileExists(EngineeringDBFilename) And CostFileType <> CDatabaseObject.dbcategoryEnum.dbcategoryKBaseCost Then
            GoodFile = False
            For i = 1 To NumDatabases
                If DatabaseObj(i).Description = SearchDBName Then
                    EngineeringDBFilename = DatabaseObj(i).FileName
                    LBL_EngineeringFilename.Text = TrimFileName(EngineeringDBFilename, 100)
                    EngDBDescription = GetDBName(EngineeringDBFilename, False)
                    LBL_EngineeringDescription.Text = EngDBDescription
                    EngDBSourceNum = GetDBIndex(EngDBDescription)
                    CostDBSaved = False
                    GoodFile = True
                    Exit For
                End If
            Next i
            'if not a standard engineering database, have the user open the associated file
            If Not GoodFile Then
                Msg = "The parent engineering database cannot be found."
                Msg = Msg & vbCrLf & "Filename: " & EngineeringDBFilename
                Msg = Msg & vbCrLf & "Description: " & SearchDBName
                Msg = Msg & vbCrLf & "Please select the engineering database associated with this cost database."
                MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)

                Call PromptForEngDB(EngineeringDBFilename, False, Response)

                If Response > 0 Or EmptyString(EngineeringDBFilename) Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    FileClose(FileNum)
                    Exit Sub
                Else
                    LBL_EngineeringFilename.Text = TrimFileName(EngineeringDBFilename, 100)
                    EngDBDescription = GetDBName(EngineeringDBFilename, False)
                    LBL_EngineeringDescription.Text = EngDBDescription
                    EngDBSourceNum = GetDBIndex(EngDBDescription)
                End If
            End If
        End If

        ' Means and KBase files become read-only here as well, with the same set of controls
        ' disabled.
        If MeansFile Or CostFileType = CDatabaseObject.dbcategoryEnum.dbcategoryKBaseCost Then
            BTN_Save.Enabled = False
            BTN_SaveAs.Enabled = False
            LBL_ReadOnly.Visible = True
            BTN_Copy.Enabled = False
            BTN_File.Enabled = False

            BTN_EditTableGrid.Enabled = False
            PIC_ButtonImage.Enabled = False
            PIC_ButtonImage.Visible = False

            BTN_AddScaleTable.Enabled = False
            BTN_DeleteScaleTable.Enabled = False
            BTN_RenameScaleTable.Enabled = False
        Else
            BTN_Save.Enabled = True
            BTN_SaveAs.Enabled = True
            LBL_ReadOnly.Visible = False
            BTN_Copy.Enabled = True
            BTN_File.Enabled = True

            BTN_EditTableGrid.Enabled = True
            PIC_ButtonImage.Enabled = True

            BTN_AddScaleTable.Enabled = True
            BTN_DeleteScaleTable.Enabled = True
            BTN_RenameScaleTable.Enabled = True
        End If

        ' KBase files are again loaded by LoadKBaseFile alone, and the file is closed once before
        ' returning.
        If CostFileType = CDatabaseObject.dbcategoryEnum.dbcategoryKBaseCost Then
            Call LoadKBaseFile(FileNum, CostFileType)
            FileClose(FileNum)
            CostDBLoaded = True
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        Else
            For i = 1 To TAB_Specs.TabPages.Count - 1
                TAB_Specs.TabPages(i).TabVisible = True
            Next i
            Call HideTabs()
        End If

        If ViewerVersion Then
            LBL_ReadOnly.Visible = True
        End If

        'load material costs
        Call LoadPipeMaterials()
        Call ClearOptions(FRM_Sort)
        OPT_Sort_MaterialSizeType.Checked = True
        Call CostDB.ReadAllPipeMaterialCosts(TempMaterials, NumTempMaterials, CostDBFilename, FileNum, False, CostFileType)

        'load junction costs
        Call LoadJctsInDB()
        Call FillJctTree()
        Call CostDB.ReadAllJctCosts(TempCustomJct, NumTempCustomJcts, CostDBFilename, FileNum, False, CostFileType)

        'load additional loss costs
        Call LoadAddLosses()
        Call FillAddLossTree()
        Call CostDB.ReadAllAddLossCosts(CostDBFilename, FileNum, False, MeansFile)

        'read scale tables
        Call CostDB.ReadAllScaleTables(CostDBFilename, FileNum, MeansFile, 0)

        Call LoadScaleTables()

        ' Closing the file and raising CostDBLoaded come last, after every section has been read,
        ' and the general tab is then brought to the front.
        FileClose(FileNum)
        CostDBLoaded = True

        TAB_Specs.SelectedTab = TAB_General
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

#End Region

End Class
