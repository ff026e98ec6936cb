' Builds the right-click menu for the output grids by showing, hiding and relabelling menu items.
' What it shows depends on what was clicked (a table, row, column, single cell, or copy only), on
' the grid's name and Tag text, and, for a cell, on the output parameter behind the column. For a
' cell, SetNoteMenu runs first and stores the grid in each note item's Tag. The note click
' handlers later read that Tag and work on the grid's current Row and Col. In that cell's data, a
' NoteId below 1 means there is no note; adding writes the new note's id there, and deleting
' resets it to 0.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports System.Windows.Forms
Imports System.Drawing

Partial Friend Class Output_Form
    Inherits System.Windows.Forms.Form

#Region "Right Click Menu"
    ''' <summary>
    ''' CellType picks the branch, and any other value leaves the menu as it was. GridType is read
    ''' only in the "Cell" branch. Menu items that no branch touches keep whatever visibility they
    ''' had before the call.
    ''' </summary>
    Private Sub CreateRightClickMenu(ByVal CellType As String, ByVal GridType As String, ByRef grd As RENVEVIAGrid, ByVal MouseLocation As Point)
        'This sub sets up a customizable right click menu for the flexgrid it is passed in
        Dim ObjectType As ComponentData.objtypesEnum
        Dim TextOnlyOutput As Boolean
        Dim showQuickGraph As Boolean
        Dim showExcelLink As Boolean
        Dim showDesignAlert As Boolean
        Dim ObjectNumber As Integer
        Dim TypeIndex As Integer
        Dim Col As Integer

        ' The grid is recorded on FORMOutput before any branch runs, so even a copy-only menu
        ' updates QuickGrid.
        FORMOutput.QuickGrid = grd

        Select Case CellType
            Case Is = "Copy"
                'show only copy in the right click menu
                mCopy.Visible = True
            Case Is = "Row"
                'Show only for rows: Export to Excel, Find, Copy, Properties
                Select Case grd.Name
                    ' The transient pipe output and cost report grids get no Excel export items on
                    ' a row menu.
                    Case Is = GRD_TransientPipeOutput.Name, GRD_CostReport.Name
                        mExcelLinkAdd.Visible = False
                        mExcelManage.Visible = False
                        mSepFind.Visible = False
                    Case Else
                        Try
                            ' If building the wording throws, a fixed label is used so the menu
                            ' still opens.
                            mExcelLinkAdd.Text = GetWordingForExcelExportMenu(ExcelExportManager.ExportTypeEnum.grdExportTypeRow)
                        Catch ex As Exception
                            mExcelLinkAdd.Text = "Export Row to Excel..."
                        End Try
                        mExcelSep.Visible = False
                        mExcelLinkAdd.Visible = True
                        mExcelManage.Visible = True
                        mSepFind.Visible = True
                End Select
                mQuickGraph.Visible = False
                ' The Excel separator ends up hidden for every row menu, whichever grid it is.
                mExcelSep.Visible = False
                mFindOnWorkspace.Visible = True
                mCopySep.Visible = True
                mCopy.Visible = True
                mPropertiesSep.Visible = True
                mProperties.Visible = True
            Case Is = "Column"
                'Show Change Units, sort, ExportToExcel, Copy
                Select Case grd.Name
                    Case Is = GRD_TransientPipeOutput.Name, GRD_CostReport.Name
                        mExcelSep.Visible = False
                        mExcelLinkAdd.Visible = False
                        mExcelManage.Visible = False
                    Case Else
                        Try
                            mExcelLinkAdd.Text = GetWordingForExcelExportMenu(ExcelExportManager.ExportTypeEnum.grdExportTypeColumn)
                        Catch ex As Exception
                            mExcelLinkAdd.Text = "Export Column to Excel..."
                        End Try
                        mExcelSep.Visible = True
                        mExcelLinkAdd.Visible = True
                        mExcelManage.Visible = True
                End Select
                mQuickGraph.Visible = False
                'check if transient max min
                If grd.Tag.ToString.Contains("Transient Max/Min") Then
                    If ComponentData.OutputData.MaxMinTransientType = 1 Then
                        'for pipes in pipeID mode, only sort on ID unrestrained velocity
                        Select Case grd.Col Mod 6
                            Case 1, 4
                                'unrestrained velocity column only (max and min)
                                mChangeUnits.Visible = True
                                MSortSep.Visible = True
                                mSort.Visible = True
                            Case 2, 5
                                'Max/Min
                                mSort.Visible = True
                            Case 0, 3
                                'Pipe ID
                                mExcelSep.Visible = False
                        End Select
                    Else
                        'For Junctions and/or pipes in PipeLink mode, only allow unit changes
                        mChangeUnits.Visible = True
                    End If
                Else
                    ' The pipe transient table allows unit changes but never sorting.
                    If grd.Tag.ToString.Contains("Pipe Transient") Then 'Don't allow sorting on transient table
                        mChangeUnits.Visible = True
                    Else
                        mChangeUnits.Visible = True
                        MSortSep.Visible = True
                        mSort.Visible = True
                    End If
                End If

                mCopySep.Visible = True
                mCopy.Visible = True
            Case Is = "Table"
                'Show Export to Excel, Copy
                Select Case grd.Name
                    Case Is = GRD_TransientPipeOutput.Name
                        mExcelLinkAdd.Visible = False
                        mExcelManage.Visible = False
                        mCopySep.Visible = False
                    Case Else
                        Try
                            mExcelLinkAdd.Text = GetWordingForExcelExportMenu(ExcelExportManager.ExportTypeEnum.grdExportTypeTable)
                        Catch ex As Exception
                            mExcelLinkAdd.Text = "Export Table to Excel..."
                        End Try
                        mExcelLinkAdd.Visible = True
                        mExcelManage.Visible = True
                        mCopySep.Visible = True
                End Select
                mQuickGraph.Visible = False
                mExcelSep.Visible = False
                mCopy.Visible = True
            ' For a single cell, the flags below record which option groups were shown, so the
            ' separators can be decided at the end.
            Case Is = "Cell"
                'Show different menu depending on grid type
                SetNoteMenu(grd, MouseLocation)
                showQuickGraph = False 'indicates if the Quick Graph option should be included
                showExcelLink = False  'indicates if the Export to Excel option should be included
                showDesignAlert = False


                ' The grid code maps to an object type. An unmatched code leaves ObjectType at its
                ' default zero value.
                Select Case GridType
                    Case Is = "P"
                        ObjectType = ComponentData.objtypesEnum.objtypePipe
                    Case Is = "J"
                        ObjectType = ComponentData.objtypesEnum.objtypeJct
                    Case Is = "JO"
                        ObjectType = ComponentData.objtypesEnum.objtypeJctTransient
                    Case Is = "TMM"
                        ObjectType = ComponentData.objtypesEnum.objtypePipeTransientMaxMin
                    Case Is = "TO"
                        ObjectType = ComponentData.objtypesEnum.objtypePipeTransient
                End Select

                ' A return of 0 means the mouse row has no object number. The menu then falls to
                ' the content-copy branch further down.
                ObjectNumber = GridPipeNumber(grd, MouseLocation.Y)
                If ObjectNumber <> 0 Then
                    Col = grd.Col
                    ' A TypeIndex of -1 means the column is not tied to an output parameter, so no
                    ' graph, design alert or parameter lookup is offered.
                    TypeIndex = FORMOutput.GetOutputParameterIndex(ObjectType, Col)

                    If TypeIndex <> -1 Then
                        ' Junction codes J and JO share the junction parameter table, and TMM and
                        ' TO share the pipe transient table.
                        Select Case GridType
                            Case Is = "P"
                                TextOnlyOutput = ComponentData.PipeOutputParams(TypeIndex).TextOnlyOutput
                            Case Is = "J", "JO"
                                TextOnlyOutput = ComponentData.JctOutputParams(TypeIndex).TextOnlyOutput
                            Case Is = "TMM", "TO"
                                TextOnlyOutput = ComponentData.PipeTransOutputParams(TypeIndex).TextOnlyOutput
                        End Select
                    End If

                    ' A quick graph needs a mapped numeric parameter, and either MultiScenDisplay
                    ' is not 1 or the object is a transient type. For example, with
                    ' MultiScenDisplay = 1 a "P" grid gets no graph, but a "TO" grid can still get
                    ' one.
                    If TypeIndex <> -1 AndAlso TextOnlyOutput = False AndAlso (ComponentData.OutputData.MultiScenDisplay <> 1 Or (ObjectType = ComponentData.objtypesEnum.objtypePipeTransient Or (ObjectType = ComponentData.objtypesEnum.objtypeJctTransient))) Then
                        ' SetupQuickGraph must succeed as well. Even then, the transient max/min
                        ' grid never shows the graph item.
                        If FORMOutput.SetupQuickGraph(grd, ObjectType, ObjectNumber) Then
                            Select Case grd.Name
                                Case Is = GRD_TransientPipeOutput.Name
                                    mQuickGraph.Visible = True
                                    showQuickGraph = True
                                Case Is = GRD_TransientPipeMaxMin.Name
                                    mQuickGraph.Visible = False
                                    showQuickGraph = False
                                Case Else
                                    mQuickGraph.Visible = True
                                    showQuickGraph = True
                            End Select
                        Else
                            mQuickGraph.Visible = False
                            showQuickGraph = False
                        End If
                    Else
                        mQuickGraph.Visible = False
                        showQuickGraph = False
                    End If

                    ' Here the Excel items depend only on the grid name: the transient pipe output
                    ' grid hides them, and every other grid shows them with single-value wording.
                    If TypeIndex <> -1 Then
                        If TextOnlyOutput = False Then
                            'export to Excel is dependent on whether text only
                            Select Case grd.Name
                                Case Is = GRD_TransientPipeOutput.Name
                                    mExcelLinkAdd.Visible = False
                                    mExcelManage.Visible = False
                                Case Else
                                    Try
                                        mExcelLinkAdd.Text = GetWordingForExcelExportMenu(ExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue)
                                    Catch ex As Exception
                                        mExcelLinkAdd.Text = "Export Cell to Excel..."
                                    End Try
                                    mExcelLinkAdd.Visible = True
                                    mExcelManage.Visible = True
                                    showExcelLink = True

                            End Select
                        Else
                            Select Case grd.Name
                                Case Is = GRD_TransientPipeOutput.Name
                                    mExcelLinkAdd.Visible = False
                                    mExcelManage.Visible = False
                                    showExcelLink = False
                                Case Else
                                    Try
                                        mExcelLinkAdd.Text = GetWordingForExcelExportMenu(ExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue)
                                    Catch ex As Exception
                                        mExcelLinkAdd.Text = "Export Cell to Excel..."
                                    End Try
                                    mExcelLinkAdd.Visible = True
                                    mExcelManage.Visible = True
                                    showExcelLink = True

                            End Select
                        End If


                        'show design alert if type index is visible and not text only
                        If TypeIndex <> -1 AndAlso TextOnlyOutput = False Then
                            ' A design alert is offered only for numeric (not text-only) output in
                            ' a mapped column.
                            mCreateDesignAlert.Visible = True
                            showDesignAlert = True
                        Else
                            mCreateDesignAlert.Visible = False

                            showDesignAlert = False
                        End If

                        'show copy whether number or text
                        mCopy.Visible = True
                    Else
                        'type index is missing so will be content copy

                        Select Case grd.Name
                            Case Is = GRD_TransientPipeOutput.Name, GRD_CostReport.Name
                                mExcelLinkAdd.Visible = False
                                mExcelManage.Visible = False
                                showExcelLink = False
                            Case Else
                                mExcelLinkAdd.Visible = True
                                mExcelManage.Visible = True
                                showExcelLink = True
                        End Select
                        mQuickGraph.Visible = False

                        mCopy.Visible = True
                    End If
                Else

                    'Pipe number is missing so will be content copy
                    Select Case grd.Name
                        ' When there is no object row, the transient output and cost report grids
                        ' get copy only, and the max/min grid gets Excel items without their
                        ' separator.
                        Case Is = GRD_TransientPipeOutput.Name, GRD_CostReport.Name
                            mExcelSep.Visible = False
                            mExcelLinkAdd.Visible = False
                            mExcelManage.Visible = False
                            showExcelLink = False
                        Case Else
                            If grd.Name = GRD_TransientPipeMaxMin.Name Then
                                mExcelSep.Visible = False
                            Else
                                mExcelSep.Visible = True
                            End If
                            mExcelLinkAdd.Visible = True
                            mExcelManage.Visible = True
                            showExcelLink = True
                    End Select

                    mQuickGraph.Visible = False
                    mCopySep.Visible = True
                    mCopy.Visible = True
                End If

                ' The separators are decided from the flags rather than from the items' Visible
                ' state. For example, graph plus Excel shows mExcelSep, and a design alert plus
                ' Excel shows mSepDA.
                If showQuickGraph And showExcelLink Then
                    'If both excel link and graph options are shown then show separator
                    mExcelSep.Visible = True
                Else
                    mExcelSep.Visible = False
                End If

                If showDesignAlert And (showQuickGraph Or showExcelLink) Then
                    'If design alert and one of the other options are shown then show the design alert separator
                    mSepDA.Visible = True
                Else
                    mSepDA.Visible = False
                End If

                ' The copy separator is hidden only when none of the graph, Excel or design alert
                ' options were offered.
                If (showQuickGraph Or showExcelLink) = False And showDesignAlert = False Then
                    mCopySep.Visible = False
                Else
                    mCopySep.Visible = True
                End If


        End Select
    End Sub
    ''' <summary>
    ''' The note items are shown only when the row header in column 0 reads as a number once any "x"
    ''' is removed. For example, "12x" passes, while a header such as "Units" hides every note item
    ''' and returns early.
    ''' </summary>
    Sub SetNoteMenu(ByVal grd As RENVEVIAGrid, ByVal MouseLocation As Point)
        'Get cell data
        Dim aftCell As RENVEVIAGrid.AFTCellDataStruct
        Dim rowNumOk As Boolean = IsNumeric(grd.Cell(CellPropertySettings.flexcpText, grd.Row, 0).ToString.Replace("x", ""))
        If grd.Name = GRD_TransientPipeMaxMin.Name Or grd.Name = GRD_TransientPipeOutput.Name Or Not rowNumOk Then
            'Don't show note menus for transient output or if header isn't a number
            mNoteAdd.Visible = False
            mNoteEdit.Visible = False
            mNoteCopy.Visible = False
            mNoteDelete.Visible = False
            Exit Sub
        Else
            ' The cell's data object is read as AFTCellDataStruct. The add and delete handlers
            ' write the changed struct back with the same Cell call so that the grid holds the new
            ' NoteId.
            aftCell = grd.Cell(CellPropertySettings.flexcpData, grd.Row, grd.Col)
        End If

        'Tag grid for later reference
        mNoteAdd.Tag = grd 'NoteAdd click event looks at Tag
        mNoteEdit.Tag = grd 'NoteEdit click event looks at Tag
        mNoteCopy.Tag = grd
        mNoteDelete.Tag = grd

        mNoteSep.Visible = True

        ' Add is offered only when the cell has no note, and Edit, Copy and Delete only when it
        ' has one. The items not set here keep their earlier visibility.
        If aftCell.NoteId < 1 Then
            mNoteAdd.Visible = True
        Else
            mNoteEdit.Visible = True
            mNoteCopy.Visible = True
            mNoteDelete.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' The handler acts on the grid's current Row and Col, so it assumes the selection has not
    ''' moved since the menu opened. sender.tag is read late-bound.
    ''' </summary>
    Private Sub mAddNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mNoteAdd.Click
        Dim aftGrd As CodeBase.RENVEVIAGrid
        Dim aftCell As RENVEVIAGrid.AFTCellDataStruct
        Dim cellx As Single
        Dim celly As Single
        Dim cellWidth As Single
        If TypeOf sender.tag Is RENVEVIAGrid Then
            aftGrd = CType(sender.tag, RENVEVIAGrid)

            aftCell = aftGrd.Cell(CellPropertySettings.flexcpData, aftGrd.Row, aftGrd.Col)

            'Create note
            NoteForm.LoadNote(aftGrd)

            'Assign the note to the cell
            NoteForm.ActiveControl = NoteForm.txtNote
            ' LoadNote must run first, because the note's id is taken from the note that NoteForm
            ' now holds.
            aftCell.NoteId = NoteForm.Note.NoteUniqueID
            aftGrd.Cell(CellPropertySettings.flexcpData, aftGrd.Row, aftGrd.Col) = aftCell
            aftGrd.Invalidate()

            ' The cell position is in grid client coordinates. For example, left 150, width 80 and
            ' top 40 give the client point (230, 40) at the cell's right edge, which is then
            ' converted to screen coordinates.
            cellx = aftGrd.Cell(CellPropertySettings.flexcpLeft, aftGrd.Row, aftGrd.Col)
            celly = aftGrd.Cell(CellPropertySettings.flexcpTop, aftGrd.Row, aftGrd.Col)
            cellWidth = aftGrd.Cell(CellPropertySettings.flexcpWidth, aftGrd.Row, aftGrd.Col)

            'Show note
            NoteForm.Editing = True
            NoteForm.TopMost = True
            ' A new note always opens at 200 by 200.
            NoteForm.Size = New Size(200, 200)
            NoteForm.Show()
            ' The location is set after Show, which places the note beside the clicked cell.
            NoteForm.Location = aftGrd.PointToScreen(New Point(cellx + cellWidth, celly))
        End If
    End Sub

    Private Sub mNoteCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mNoteCopy.Click
        Dim aftGrd As CodeBase.RENVEVIAGrid
        Dim aftCell As RENVEVIAGrid.AFTCellDataStruct

        If TypeOf sender.tag Is RENVEVIAGrid Then
            aftGrd = CType(sender.tag, RENVEVIAGrid)
            aftCell = aftGrd.Cell(CellPropertySettings.flexcpData, aftGrd.Row, aftGrd.Col)
            ' The note is loaded into NoteForm by id, but the clipboard text is read separately
            ' from OutputNotesMgr for the same id.
            NoteForm.LoadNote(aftCell.NoteId)
            ' Clipboard.SetText throws on a null or empty string, so it is called only when the
            ' note has text.
            Dim noteText As String = OutputNotesMgr.NoteSelect(aftCell.NoteId).NoteText
            If Not String.IsNullOrEmpty(noteText) Then Clipboard.SetText(noteText)
        End If
    End Sub

    ''' <summary>
    ''' Editing reopens the note stored under the cell's NoteId, beside the cell, in the same way as
    ''' adding.
    ''' </summary>
    Private Sub mNoteEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mNoteEdit.Click
        Dim aftGrd As CodeBase.RENVEVIAGrid
        Dim aftCell As RENVEVIAGrid.AFTCellDataStruct
        Dim cellx As Single
        Dim celly As Single
        Dim cellWidth As Single
        If TypeOf sender.tag Is RENVEVIAGrid Then
            aftGrd = CType(sender.tag, RENVEVIAGrid)

            aftCell = aftGrd.Cell(CellPropertySettings.flexcpData, aftGrd.Row, aftGrd.Col)
            NoteForm.LoadNote(aftCell.NoteId)
            aftGrd.Invalidate()

            cellx = aftGrd.Cell(CellPropertySettings.flexcpLeft, aftGrd.Row, aftGrd.Col)
            celly = aftGrd.Cell(CellPropertySettings.flexcpTop, aftGrd.Row, aftGrd.Col)
            cellWidth = aftGrd.Cell(CellPropertySettings.flexcpWidth, aftGrd.Row, aftGrd.Col)

            'Show note
            NoteForm.Editing = True 'broadcast that note form display is for editing
            NoteForm.TopMost = True
            ' A saved size is used only when both sides are positive. For example, width 300 with
            ' height 0 falls back to 200 by 200.
            If NoteForm.Note.NoteWidth > 0 And NoteForm.Note.NoteHeight > 0 Then
                NoteForm.Size = New Size(NoteForm.Note.NoteWidth, NoteForm.Note.NoteHeight)
            Else
                NoteForm.Size = New Size(200, 200)
            End If
            NoteForm.Show()
            NoteForm.Location = aftGrd.PointToScreen(New Point(cellx + cellWidth, celly))
        End If
    End Sub

    Private Sub mNoteDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mNoteDelete.Click
        Dim aftGrd As CodeBase.RENVEVIAGrid
        Dim aftCell As RENVEVIAGrid.AFTCellDataStruct

        If TypeOf sender.tag Is RENVEVIAGrid Then
            aftGrd = CType(sender.tag, RENVEVIAGrid)
            aftCell = aftGrd.Cell(CellPropertySettings.flexcpData, aftGrd.Row, aftGrd.Col)
            ' The note is removed from the manager before the cell's NoteId is cleared.
            OutputNotesMgr.NoteDelete(aftCell.NoteId)
            ' Resetting the id to 0 makes SetNoteMenu offer Add again for this cell. Invalidate
            ' then repaints the grid without the note.
            aftCell.NoteId = 0
            aftGrd.Cell(CellPropertySettings.flexcpData, aftGrd.Row, aftGrd.Col) = aftCell
            aftGrd.Invalidate()
        End If
    End Sub
#End Region

End Class
