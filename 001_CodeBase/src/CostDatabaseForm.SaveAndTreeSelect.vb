' Saves the cost database edited in this form to a text file, and keeps the pipe material,
' junction, fittings/losses and scale table grids in step with the selections in their trees and
' list. Both save handlers first flush pending grid edits through the Update routines and require
' a description. They then choose a file and write a header, the global multipliers, the cost
' items and the scale tables, in that order, and may register the file as a new database. Each
' tree AfterSelect handler first flushes edits for the grid it is about to reload, guarded by that
' grid's changed flag. It then builds a reference string from the selection, loads the grid rows
' for that string, stores the string in the matching Active...RefersTo field and clears the flag.
' The remaining handlers record mouse-down cells, rebuild or re-sort lists, and set the expand and
' collapse buttons.
#Region "Imports"
Imports System.IO
Imports System.Windows.Forms
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.Menus
Imports C1.Win.C1FlexGrid
#End Region

Partial Friend Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

#Region "Events"
#Region "Common Events"

     ''' <summary>
     ''' Writes to CostDBFilename and shows the file dialog only when no filename is set yet.
     ''' SaveCanceled is reset on entry and set True on each early return, so after the handler its
     ''' value tells whether the save was abandoned.
     ''' </summary>
     Private Sub BTN_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Save.Click
        Dim tempPath As String, longestNodePath As String, ititle As Integer, text1 As String
        Dim msg As String
        Dim saveNow, eof As Boolean
        Dim NewDB As CDatabaseObject
        Dim sform As System.Windows.Forms.SaveFileDialog
        Dim fileIndex As Integer
        Dim CanceledFlag As Boolean, Response As MsgBoxResult
        Dim DatabaseType As CDatabaseObject.dbcategoryEnum
        Dim keepDoing As Boolean
        Dim line_string As String
        Dim newDBName(), newDBDesc(), newDBFilename(), EngDBFilename() As String
        Dim newDBCategory() As CDatabaseObject.dbcategoryEnum
        Dim NumNewDBs As Integer
        Dim CostCode As Integer

        Dim DialogResult As System.Windows.Forms.DialogResult
        Dim buffer As String
        Const ComboID As Integer = 11

        SaveCanceled = False

        ' ClearOutputWindows runs only while DataChangedFlag is False, and it can cancel the save.
        ' A completed save sets the flag True, so later saves skip this step.
        If DataChangedFlag = False Then
            ClearOutputWindows(False, True, True, CanceledFlag, False)
            If CanceledFlag = True Then
                SaveCanceled = True
                Exit Sub
            End If
        End If

        ' Each grid with unsaved edits is flushed through its own Update routine before anything
        ' is written, and a grid whose flag is clear is left alone.
        If MaterialGridChanged Then UpdatePipeMaterialCosts()
        If JctGridChanged Then UpdateJunctionCosts()
        If AddLossGridChanged Then UpdateAddLossCosts()
        If ScaleTableGridChanged Then UpdateScaleTable()

        With TXT_Description
            ' The cleaned description is required because it becomes the first line of the file
            ' and the name used for registration. When it is empty, the handler switches to the
            ' first tab, warns, and focuses the box only if the box is visible and enabled.
            longestNodePath = Clean_String(.Text)
            If Len(longestNodePath) = 0 Then
                TAB_Specs.SelectedIndex = 0
                msg = "Please enter a description for the database"
                MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, AFTAppName)
                If .Visible And .Enabled Then .Focus()
                SaveCanceled = True
                Exit Sub
            End If
        End With

        ' Only a database without a filename prompts for one. Otherwise the existing file is
        ' overwritten without asking.
        If EmptyString(CostDBFilename) Then
            With FORMMDI.CMDialogSave
                .OverwritePrompt = True
                .CheckPathExists = True
                .ShowHelp = True
                .Title = "Save Cost Database As"
                .Filter = "Database (*.cst)|*.cst|All Files (*.*)|*.*"
                .FilterIndex = 1
                .DefaultExt = "cst"
                .FileName = "*.cst"
                DialogResult = .ShowDialog(Me)
            End With

            ' Cancel returns before CostDBFilename is assigned, so no file is touched. Any other
            ' result still checks Err.Number and reports it through CMDialogErrorCheck before
            ' giving up.
            If DialogResult = Windows.Forms.DialogResult.Cancel Then
                SaveCanceled = True
                Exit Sub
            Else
                If Err.Number <> 0 Then
                    msg = "The following error occurred while creating database:" & vbCrLf & vbCrLf
                    msg = msg & Space(6) & CMDialogErrorCheck(Err.Number)
                    MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, AFTAppName)
                    SaveCanceled = True
                    Exit Sub
                End If
            End If
            CostDBFilename = FORMMDI.CMDialogSave.FileName
        End If

        ' Select Case True takes the first option that is checked. Monetary writes 10 and
        ' non-monetary writes 12, and when neither is checked the value falls back to 10.
        Select Case True
            Case OPT_CostType_Monetary.Checked
                CostCode = 10
            Case OPT_CostType_NonMonetary.Checked
                CostCode = 12
            Case Else
                CostCode = 10
        End Select

        ' FreeFile supplies an unused file number. OpenMode.Output creates or truncates the file,
        ' so the new contents fully replace the old ones.
        fileIndex = FreeFile()
        FileOpen(fileIndex, CostDBFilename, OpenMode.Output)


        'ouput file header
        PrintLine(fileIndex, longestNodePath)
        ' The layout is the description line, a blank line, then a [GENERAL] section of key=value
        ' lines. DatabaseType is written as 2 whatever the form shows.
        PrintLine(fileIndex, "")
        PrintLine(fileIndex, "[GENERAL]")
        PrintLine(fileIndex, "DatabaseType=" & ToSTR(2))
        PrintLine(fileIndex, "CostType=" & ToSTR(CostCode))
        PrintLine(fileIndex, "Association=" & TXT_Association.Text)
        PrintLine(fileIndex, "EngDataFileName=" & LBL_EngineeringFilename.Text)
        PrintLine(fileIndex, "EngDataDescription=" & EngDBDescription)
        PrintLine(fileIndex, "MonetaryUnits=" & CMB_MonetaryUnit.Text)
        PrintLine(fileIndex, "Notes=" & RemoveNotesCRLF(TXT_Notes.Text, "", True))

        ' After the header come the global multipliers, then the cost items, then the scale
        ' tables. Cost items and scale tables are each written only when CostDB holds at least
        ' one.
        WriteDBGlobalMultipliers(fileIndex)

        If CostDB.NumberOfCostItems > 0 Then
            CostDB.PrintAllCosts(fileIndex)
        End If

        If CostDB.NumberOfScaleTables > 0 Then
            CostDB.PrintAllScaleTables(fileIndex)
        End If

        ' The filename label is updated before the file is closed, and CostDBSaved is set only
        ' after FileClose.
        LBL_CostFilename.Text = CostDBFilename
        FileClose(fileIndex)
        CostDBSaved = True

        ' Registration is offered only when no database with this description exists and one with
        ' the engineering description does. VB's And evaluates both DBExists calls every time.
        If Not DBExists(longestNodePath) And DBExists(EngDBDescription) Then
            msg = "Do you want to make this cost database available and connected? (This can also be done using the Database Manager)"
            Response = MsgBox(msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton1, AFTAppName)
            If Response = MsgBoxResult.Yes Then
                ' With NumNewDBs = 1, each ReDim gives indices 0 and 1 and only index 1 is filled,
                ' matching the 1-based count passed to AddFilesToDatabaseLib.
                NumNewDBs = 1
                ReDim newDBName(NumNewDBs), newDBDesc(NumNewDBs), newDBCategory(NumNewDBs)
                ReDim newDBFilename(NumNewDBs), EngDBFilename(NumNewDBs)

                newDBFilename(NumNewDBs) = CostDBFilename
                newDBName(NumNewDBs) = longestNodePath
                newDBCategory(NumNewDBs) = CDatabaseObject.dbcategoryEnum.dbcategoryCost
                EngDBFilename(NumNewDBs) = EngineeringDBFilename
                newDBDesc(NumNewDBs) = EngDBDescription

                AddFilesToDatabaseLib(NumNewDBs, newDBFilename, newDBName, newDBCategory, EngDBFilename, newDBDesc)
                ' ReDim Preserve grows DatabaseObj by one slot and keeps the existing entries. The
                ' new object goes in the last slot, index NumDatabases.
                NumDatabases = NumDatabases + 1

                ReDim Preserve DatabaseObj(NumDatabases)
                DatabaseObj(NumDatabases) = New CDatabaseObject

                ' With ComboID = 11 and description "Steel", the buffer becomes
                ' "4,11,1,12,1,13,1,14,1,Steel,2,4," followed by the engineering description, cost
                ' filename and engineering filename, all comma-joined. ParseDBInfo receives this
                ' record together with the cost filename.
                buffer = "4," & ToSTR(ComboID) & "," & ToSTR(1) & "," & ToSTR(ComboID + 1) & "," & ToSTR(1) & "," _
                        & ToSTR(ComboID + 2) & "," & ToSTR(1) & "," & ToSTR(ComboID + 3) & "," & ToSTR(1)
                buffer = buffer & "," & longestNodePath
                buffer = buffer & "," & ToSTR(2)
                buffer = buffer & "," & ToSTR(4)
                buffer = buffer & "," & EngDBDescription
                buffer = buffer & "," & CostDBFilename
                buffer = buffer & "," & EngineeringDBFilename
                DatabaseObj(NumDatabases).ParseDBInfo(buffer, CostDBFilename)
            End If
        End If

        ' Set only when the save reaches the end, so the next save skips the ClearOutputWindows
        ' step.
        DataChangedFlag = True
NormalExit:
        Exit Sub

 End Sub

     ''' <summary>
     ''' Follows the same write sequence as BTN_Save but prompts for a filename every time. This
     ''' handler never sets SaveCanceled, so that field keeps whatever value it had.
     ''' </summary>
     Private Sub BTN_SaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SaveAs.Click
        Dim tempPath, longestNodePath, ititle, text1 As String, msg As String
        Dim saveNow, eof As Boolean
        Dim NewDB As CDatabaseObject
        Dim sform As System.Windows.Forms.SaveFileDialog
        Dim fileIndex As Integer, CanceledFlag As Boolean, Response As MsgBoxResult
        Dim DatabaseType As CDatabaseObject.dbcategoryEnum
        Dim keepDoing As Boolean, line_string As String
        Dim newDBName(), newDBDesc(), newDBFilename(), EngDBFilename() As String
        Dim newDBCategory() As CDatabaseObject.dbcategoryEnum
        Dim itrace As Integer
        Dim NumNewDBs As Integer
        Dim CostCode As Integer
        Dim DialogResult As System.Windows.Forms.DialogResult
        Dim buffer As String

        ' The ClearOutputWindows step can cancel here as well, and cancelling simply returns.
        If DataChangedFlag = False Then
            ClearOutputWindows(False, True, True, CanceledFlag, False)
            If CanceledFlag = True Then Exit Sub
        End If

        If MaterialGridChanged Then UpdatePipeMaterialCosts()
        If JctGridChanged Then UpdateJunctionCosts()
        If AddLossGridChanged Then UpdateAddLossCosts()
        If ScaleTableGridChanged Then UpdateScaleTable()

        With TXT_Description
            longestNodePath = Clean_String(.Text)
            If Len(longestNodePath) = 0 Then
                TAB_Specs.SelectedIndex = 0
                msg = "Please enter a description for the database"
                MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, AFTAppName)
                If .Visible And .Enabled Then .Focus()
                Exit Sub
            End If
        End With

        ' The condition is constant, so the dialog appears even when CostDBFilename is already
        ' set.
        If True Then
            With FORMMDI.CMDialogSave
                .OverwritePrompt = True
                .CheckPathExists = True
                .ShowHelp = True
                .Title = "Save Cost Database As"
                .Filter = "Database (*.cst)|*.cst|All Files (*.*)|*.*"
                .FilterIndex = 1
                .DefaultExt = "cst"
                .FileName = "*.cst"
                DialogResult = .ShowDialog(Me)
            End With

            ' Cancel or a dialog error returns before CostDBFilename changes, so the previous file
            ' stays current.
            If DialogResult = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                If Err.Number <> 0 Then
                    msg = "The following error occurred while creating database:" & vbCrLf & vbCrLf
                    msg = msg & Space(6) & CMDialogErrorCheck(Err.Number)
                    MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, AFTAppName)
                    Exit Sub
                End If
            End If
            ' The chosen name replaces CostDBFilename, so later plain saves go to this new file
            ' without a prompt.
            CostDBFilename = FORMMDI.CMDialogSave.FileName
        End If

        Select Case True
            Case OPT_CostType_Monetary.Checked
                CostCode = 10
            Case OPT_CostType_NonMonetary.Checked
                CostCode = 12
            Case Else
                CostCode = 10
        End Select

        fileIndex = FreeFile()

        ' Output mode truncates any existing file of this name, and the dialog's OverwritePrompt
        ' has already asked about that.
        FileOpen(fileIndex, CostDBFilename, OpenMode.Output)

        'ouput file header
        PrintLine(fileIndex, longestNodePath)
        PrintLine(fileIndex, "")
        PrintLine(fileIndex, "[GENERAL]")
        PrintLine(fileIndex, "DatabaseType=" & ToSTR(2))
        PrintLine(fileIndex, "CostType=" & ToSTR(CostCode))
        PrintLine(fileIndex, "Association=" & TXT_Association.Text)
        PrintLine(fileIndex, "EngDataFileName=" & LBL_EngineeringFilename.Text)
        PrintLine(fileIndex, "EngDataDescription=" & EngDBDescription)
        PrintLine(fileIndex, "MonetaryUnits=" & CMB_MonetaryUnit.Text)
        PrintLine(fileIndex, "Notes=" & RemoveNotesCRLF(TXT_Notes.Text, "", True))

        WriteDBGlobalMultipliers(fileIndex)

        ' The same section order as BTN_Save, so both handlers produce identical file layouts.
        If CostDB.NumberOfCostItems > 0 Then
            CostDB.PrintAllCosts(fileIndex)
        End If

        If CostDB.NumberOfScaleTables > 0 Then
            CostDB.PrintAllScaleTables(fileIndex)
        End If
        LBL_CostFilename.Text = CostDBFilename
        FileClose(fileIndex)
        CostDBSaved = True

        ' The same registration offer as in BTN_Save.
        If Not DBExists(longestNodePath) And DBExists(EngDBDescription) Then
            msg = "Do you want to make this cost database available and connected? (This can also be done using the Database Manager)"
            Response = MsgBox(msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton1, AFTAppName)
            If Response = MsgBoxResult.Yes Then
                NumNewDBs = 1
                ReDim newDBName(NumNewDBs), newDBDesc(NumNewDBs), newDBCategory(NumNewDBs)
                ReDim newDBFilename(NumNewDBs), EngDBFilename(NumNewDBs)

                newDBFilename(NumNewDBs) = CostDBFilename
                newDBName(NumNewDBs) = longestNodePath
                newDBCategory(NumNewDBs) = CDatabaseObject.dbcategoryEnum.dbcategoryCost
                EngDBFilename(NumNewDBs) = EngineeringDBFilename
                newDBDesc(NumNewDBs) = EngDBDescription

                AddFilesToDatabaseLib(NumNewDBs, newDBFilename, newDBName, newDBCategory, EngDBFilename, newDBDesc)
                NumDatabases = NumDatabases + 1

                ReDim Preserve DatabaseObj(NumDatabases)
                DatabaseObj(NumDatabases) = New CDatabaseObject

                ' The literals 11 to 14 are the values BTN_Save builds from ComboID, so both
                ' handlers pass ParseDBInfo the same record.
                buffer = "4," & ToSTR(11) & "," & ToSTR(1) & "," & ToSTR(12) & "," &
                         ToSTR(1) & "," & ToSTR(13) & "," & ToSTR(1) & "," & ToSTR(14) & "," & ToSTR(1)
                buffer = buffer & "," & longestNodePath
                buffer = buffer & "," & ToSTR(2)
                buffer = buffer & "," & ToSTR(4)
                buffer = buffer & "," & EngDBDescription
                buffer = buffer & "," & CostDBFilename
                buffer = buffer & "," & EngineeringDBFilename
                DatabaseObj(NumDatabases).ParseDBInfo(buffer, CostDBFilename)
            End If
        End If


        DataChangedFlag = True
NormalExit:
        Exit Sub
    End Sub


     ''' <summary>
     ''' CheckedChanged also fires on the option losing its check, so the tree is rebuilt only for
     ''' the option that became checked. Material-type-size order passes 1, and material-size-type
     ''' order (handled below) passes 0.
     ''' </summary>
     Private Sub OPT_Sort_MaterialTypeSize_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Sort_MaterialTypeSize.CheckedChanged
        If OPT_Sort_MaterialTypeSize.Checked = True Then
            FillPipeTree(1)
        End If
    End Sub
     Private Sub OPT_Sort_MaterialSizeType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Sort_MaterialSizeType.CheckedChanged
        If OPT_Sort_MaterialSizeType.Checked = True Then
            FillPipeTree(0)
        End If
    End Sub
#End Region

#Region "Pipe Materials Tab"
#Region "TreeView"
     ''' <summary>
     ''' Example reference strings: material "PVC", size "4 in" and type "Sch 40" give "PVC, 4 in,
     ''' Sch 40". A size without a type gives "PVC, 4 in, all types", a bare material gives "PVC,
     ''' all sizes, all types", and no material gives "NA" and disables the New button.
     ''' </summary>
     Private Sub TVW_Materials_AfterSelect(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles TVW_Materials.AfterSelect
        Dim itype, imaterial, Black100 As Integer
        Dim buffer As String

        ' Under EXE_Mode, runtime errors are stepped over so the handler runs to the end.
        ' Otherwise they propagate.
        If EXE_Mode Then On Error Resume Next

        ' Edits made for the previous selection are flushed before the grid is reloaded for the
        ' new one.
        If MaterialGridChanged Then UpdatePipeMaterialCosts()

        'store current selection
        itype = GetTypeIndexFromSelected()
        Black100 = GetSizeIndexFromSelected()
        imaterial = GetMaterialIndexFromSelected()

        'update cost data grid for material
        If imaterial > 0 Then
            buffer = TempMaterials(imaterial).Name
            If Black100 > 0 Then
                buffer = buffer & ", " & TempMaterials(imaterial).PipeSize(Black100).Name
                If itype > 0 Then
                    buffer = buffer & ", " & TempMaterials(imaterial).PipeSize(Black100).PipeType(itype).Name
                Else
                    buffer = buffer & ", all types"
                End If
            Else
                buffer = buffer & ", all sizes, all types"
            End If
            BTN_NewMaterialCost.Enabled = True
        Else
            buffer = "NA"
            BTN_NewMaterialCost.Enabled = False
        End If
        ' Delete is disabled on every reselection, while New follows whether a material is chosen.
        BTN_DeleteMaterialCost.Enabled = False

        ' In this form, category 2 loads pipe material costs, 1 loads junction costs and 5 loads
        ' fittings/losses costs.
        Call CostDB.LoadCostGrid(GRD_MaterialCosts, 2, buffer)
        SetGridCellColors(GRD_MaterialCosts, 0)

        SetPipeMaterialComboBoxIndices()

        ' Stores the reference string the grid was loaded with, and the flag is cleared only after
        ' the load.
        ActiveMaterialRefersTo = buffer

        MaterialGridChanged = False

        LBL_CurrentPipe.Text = "Current: " & buffer

        ' Moves the grid cursor to row 0 and collapses the selection to that single row.
        With GRD_MaterialCosts
            .Row = 0
            .RowSel = .Row
        End With

        ' The diameter is shown only when material, size and type are all selected. It is built
        ' from that type's ID and IDUnits, so an ID of 4.026 in "in" shows "Diameter = 4.026 in".
        If imaterial > 0 And Black100 > 0 And itype > 0 Then
            With TempMaterials(imaterial).PipeSize(Black100).PipeType(itype)
                LBL_Diameter.Text = "Diameter = " & ToSTR(.ID) & " " & .IDUnits
            End With
        Else
            LBL_Diameter.Text = ""
        End If

        ' Expand-node is enabled only when the selected node has children, and the other two
        ' buttons are always enabled.
        With TVW_Materials.SelectedNode
            If .Nodes.Count = 0 Then
                BTN_ExpandTree_PipeMaterials.Enabled = True
                BTN_ExpandNode_PipeMaterials.Enabled = False
                BTN_CollapseTree_PipeMaterials.Enabled = True
            Else
                BTN_ExpandTree_PipeMaterials.Enabled = True
                BTN_ExpandNode_PipeMaterials.Enabled = True
                BTN_CollapseTree_PipeMaterials.Enabled = True
            End If
        End With

    End Sub
#End Region
#Region "FlexGrid"
     ''' <summary>
     ''' Stores the cell under the pointer at mouse-down in the grid's MouseDownCol and MouseDownRow
     ''' properties.
     ''' </summary>
     Private Sub GRD_MaterialCosts_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_MaterialCosts.MouseDown
        With GRD_MaterialCosts
            .MouseDownCol = .MouseCol
            .MouseDownRow = .MouseRow
        End With
    End Sub
#End Region
#End Region

#Region "Junctions Tab"
#Region "TreeView"
     ''' <summary>
     ''' A root node loads the grid with "NA", disables New and leaves ActiveJctRefersTo and
     ''' JctGridChanged unchanged. A child node builds its reference from the junction type text and
     ''' the custom name.
     ''' </summary>
     Private Sub TVW_Junctions_AfterSelect(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles TVW_Junctions.AfterSelect
        Dim ijct As Integer
        Dim buffer As String

        If JctGridChanged Then UpdateJunctionCosts()
        With eventArgs.Node
            ' The engineering-data button is first enabled for leaves, but for child nodes the Tag
            ' test below overrides it. Only a root leaf keeps the value set here.
            If .Nodes.Count = 0 Then
                BTN_ExpandTree_Junctions.Enabled = True
                BTN_ExpandNode_Junctions.Enabled = False
                BTN_CollapseTree_Junctions.Enabled = True
                BTN_JctEngData.Enabled = True
            Else
                BTN_ExpandTree_Junctions.Enabled = True
                BTN_ExpandNode_Junctions.Enabled = True
                BTN_CollapseTree_Junctions.Enabled = True
                BTN_JctEngData.Enabled = False
            End If
        End With

        If eventArgs.Node.Parent Is Nothing Then
            Call CostDB.LoadCostGrid(GRD_JctCosts, 1, "NA")
            LBL_CurrentJunction.Text = "Current: "
            BTN_NewJctCost.Enabled = False
        Else
            ijct = GetCustomJctIndex()
            buffer = JunctionTypeText(TempCustomJct(ijct).JctType) & ", " & TempCustomJct(ijct).CustomName
            ' A Tag starting with "P" appends the node text after a space, not a comma. Type text
            ' "Tee", name "Main" and node "Branch" give "Tee, Main Branch".
            If Strings.Left(CStr(eventArgs.Node.Tag), 1) = "P" Then buffer = buffer & " " & eventArgs.Node.Text
            BTN_NewJctCost.Enabled = True
            BTN_DeleteJctCost.Enabled = False

            Call CostDB.LoadCostGrid(GRD_JctCosts, 1, buffer)
            SetGridCellColors(GRD_JctCosts, 0)
            SetJunctionComboBoxIndices()

            ActiveJctRefersTo = buffer
            JctGridChanged = False
            LBL_CurrentJunction.Text = "Current: " & buffer


            With GRD_JctCosts
                .Row = 0
                .RowSel = .Row
            End With
            ' Engineering data is available only for nodes whose Tag starts with "C".
            BTN_JctEngData.Enabled = (Strings.Left(CStr(eventArgs.Node.Tag), 1) = "C")
        End If

    End Sub
#End Region
#Region "FlexGrid"
     ''' <summary>
     ''' Stores the cell under the pointer at mouse-down, in the same way as the material grid.
     ''' </summary>
     Private Sub GRD_JctCosts_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_JctCosts.MouseDown
        With GRD_JctCosts
            .MouseDownCol = .MouseCol
            .MouseDownRow = .MouseRow
        End With
    End Sub
#End Region
#End Region

#Region "Scale Tables Tab"
#End Region

#Region "Scale Table ListView"
     ''' <summary>
     ''' Flushes pending edits, prepares the grid, then looks up the clicked table by its trimmed
     ''' item text with an empty first argument.
     ''' </summary>
     Private Sub LVW_ScaleTables_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LVW_ScaleTables.Click
        Dim iunit As Integer, fnd As Boolean
        Dim tempName As String
        Dim fileIndex As Integer

        If EXE_Mode Then On Error Resume Next

        If ScaleTableGridChanged Then Call UpdateScaleTable()

        Call SetupScaleTable()

        tempName = Trim(LVW_ScaleTables.SelectedItems(0).Text)

        ActiveScaleTable = CostDB.GetScaleTableIndex("", tempName)
        ' An index of 0 means no table matched, so the handler returns before the grid is filled.
        If ActiveScaleTable = 0 Then Exit Sub

        Call CostDB.FillScaleTableGrid(GRD_ScaleTable, ActiveScaleTable)

        ' Puts the cursor on row 1, column 1.
        GRD_ScaleTable.Select(1, 1)

        With CMB_ScaleTableUnits
            ' Change_ComboBox_ListIndex selects the units entry that matches the table's XUnits.
            iunit = CommonControls.Change_ComboBox_ListIndex(CMB_ScaleTableUnits, CostDB.ScaleTableData(ActiveScaleTable).XUnits, False, False, False)
        End With

        ' The flag is cleared only after the grid and combo are filled, so any change flagged
        ' while loading them is discarded.
        ScaleTableGridChanged = False
    End Sub

     ''' <summary>
     ''' A click on any column toggles the whole list between ascending and descending, whichever
     ''' column was clicked.
     ''' </summary>
     Private Sub LVW_ScaleTables_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles LVW_ScaleTables.ColumnClick
        If LVW_ScaleTables.Sorting = System.Windows.Forms.SortOrder.Ascending Then
            LVW_ScaleTables.Sorting = Windows.Forms.SortOrder.Descending
        Else
            LVW_ScaleTables.Sorting = Windows.Forms.SortOrder.Ascending
        End If
    End Sub
#End Region

#Region "Fittings & Losses Tab"
#Region "TreeView"
     ''' <summary>
     ''' A root (category) node loads "NA" and disables New. A child node looks up the item and uses
     ''' its ID as the reference.
     ''' </summary>
     Private Sub TVW_AddLoss_AfterSelect(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles TVW_AddLoss.AfterSelect
        Dim iunit, nunit As Integer
        Dim buffer, tempString As String

        If EXE_Mode Then On Error Resume Next


        If AddLossGridChanged Then UpdateAddLossCosts()

        If TVW_AddLoss.SelectedNode.Parent Is Nothing Then
            'a category of additional loss item is selected
            CostDB.LoadCostGrid(GRD_AddLossCosts, 5, "NA")
            LBL_CurrentAddLoss.Text = "Current: "
            BTN_NewAddLossCost.Enabled = False
        Else
            ' Returns before any grid or label change when CostDB is not set.
            If CostDB Is Nothing Then Exit Sub
            iunit = GetAddLossIndex()

            If iunit > 0 Then
                ' An item whose ID is 37 loads grid rows for the string "37", and an index of 0 or
                ' less gives "NA".
                buffer = ToSTR(TempAddLossMgr.AddLossItem(iunit).ID)
            Else
                buffer = "NA"
            End If
            BTN_NewAddLossCost.Enabled = True
            BTN_DeleteAddLossCost.Enabled = False

            CostDB.LoadCostGrid(GRD_AddLossCosts, 5, buffer)
            SetGridCellColors(GRD_AddLossCosts, 0)
            SetAddLossComboBoxIndices()

            ActiveAddLossRefersTo = buffer
            AddLossGridChanged = False

            tempString = "Current: "


            ' The label shows the category and item names, for example "Current: Valves - Gate".
            tempString = tempString & TVW_AddLoss.SelectedNode.Parent.Text & " - " & TVW_AddLoss.SelectedNode.Text

            LBL_CurrentAddLoss.Text = tempString

            With GRD_AddLossCosts
                .Row = 0
                .RowSel = .Row
            End With
        End If

        ' Expand-node is enabled only when the node has children, as in the other trees.
        With TVW_AddLoss.SelectedNode
            If .Nodes.Count = 0 Then
                BTN_ExpandTree_FittingsLosses.Enabled = True
                BTN_ExpandNode_FittingsLosses.Enabled = False
                BTN_CollapseTree_FittingsLosses.Enabled = True
            Else
                BTN_ExpandTree_FittingsLosses.Enabled = True
                BTN_ExpandNode_FittingsLosses.Enabled = True
                BTN_CollapseTree_FittingsLosses.Enabled = True
            End If
        End With

    End Sub
#End Region
#Region "FlexGrid"
     ''' <summary>
     ''' Stores the cell under the pointer at mouse-down, in the same way as the other cost grids.
     ''' </summary>
     Private Sub GRD_AddLossCosts_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_AddLossCosts.MouseDown
        With GRD_AddLossCosts
            .MouseDownCol = .MouseCol
            .MouseDownRow = .MouseRow
        End With
    End Sub
     Private Sub GRD_AddLossCosts_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub
#End Region
#End Region

#Region "Summary Tab"
#Region "TreeView"
     ''' <summary>
     ''' This tree only sets the button states: Expand-node is enabled when the node has children,
     ''' and the other two buttons are always enabled.
     ''' </summary>
     Private Sub TVW_Summary_AfterSelect(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles TVW_Summary.AfterSelect
        With eventArgs.Node
            If .Nodes.Count = 0 Then
                BTN_ExpandTree_Summary.Enabled = True
                BTN_ExpandNode_Summary.Enabled = False
                BTN_CollapseTree_Summary.Enabled = True
            Else
                BTN_ExpandTree_Summary.Enabled = True
                BTN_ExpandNode_Summary.Enabled = True
                BTN_CollapseTree_Summary.Enabled = True
            End If
        End With

    End Sub
#End Region
#End Region

    ''' <summary>
    ''' A right-click opens mEditGrid at the pointer. Setting Cancel stops the grid's own mouse-down
    ''' handling, so that click does not change the selection.
    ''' </summary>
    Private Sub GRD_ScaleTable_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_ScaleTable.BeforeMouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(eventSender, System.Windows.Forms.Control), eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

#End Region

#Region "Menus"
#End Region

End Class
