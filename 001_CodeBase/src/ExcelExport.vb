' Lets the user choose which grids and list boxes from the active model-data or output window are
' written to one Excel workbook. On load, a tree gets one checked node per tab, with checked child
' nodes built recursively from each ExportControl's Children, and every node's Tag holds its
' ExportControl. On export, the user picks a file, and if it exists chooses overwrite, append or
' cancel. Each checked child directly under a checked tab is then saved as its own worksheet. The
' shared save dialog always ends with CheckFileExists set back to True.
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Public Class ExcelExport

    Friend Property ExpControls As New ExportControls

    Private Sub btnExcelPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim cmdlg As SaveFileDialog = FORMMDI.CMDialogSave
        With cmdlg
            .Title = "Save to Excel"
            .Filter = "Excel Workbook (*.xlsx)|*.xlsx|All (*.*)|*.*"
            .DefaultExt = ".xlsx"
            .FilterIndex = 1
            ' A new file name must be accepted, and the built-in overwrite prompt is off because
            ' the Yes/No/Cancel prompt below decides overwrite versus append.
            .CheckFileExists = False
            .OverwritePrompt = False
        End With
        Dim result As DialogResult = cmdlg.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            If IO.File.Exists(cmdlg.FileName) Then
                Dim msg As String
                msg = "File already exists. Do you want to overwrite the existing file or append to the existing file?" & ControlChars.NewLine & ControlChars.NewLine
                msg &= "Select 'Yes' to overwrite the existing file." & ControlChars.NewLine
                msg &= "Select 'No' to append to the existing file." & ControlChars.NewLine
                msg &= "Select 'Cancel' to cancel this process." & ControlChars.NewLine

                ' MsgBox returns a MsgBoxResult, stored here in a DialogResult. Yes, No and Cancel
                ' have the same numeric values in both enums, so the cases below match.
                result = MsgBox(msg, MsgBoxStyle.YesNoCancel, AFTAppName)
                Select Case result
                    Case Windows.Forms.DialogResult.Yes
                        Try
                            ' Deleting first makes the export start a new workbook. If the delete
                            ' fails, the export is abandoned so that nothing is mixed into the old
                            ' file.
                            IO.File.Delete(cmdlg.FileName)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                            cmdlg.CheckFileExists = True
                            Exit Sub
                        End Try
                    ' No leaves the file in place for the append choice the prompt offers.
                    Case Windows.Forms.DialogResult.No
                    Case Windows.Forms.DialogResult.Cancel
                        cmdlg.CheckFileExists = True
                        Exit Sub
                End Select
            End If
            Try
                For Each tabNode As TreeNode In TreeView1.Nodes
                    'Exports each <TAB> to the Excel file, one worksheet per child
                    For Each childNode As TreeNode In tabNode.Nodes
                        ' Only direct children of the tab nodes are written. Deeper nodes that
                        ' addNodes creates are not visited here, and unchecking a tab skips all of
                        ' its children.
                        If Not tabNode.Checked OrElse Not childNode.Checked Then Continue For
                        Dim child As ExportControl = CType(childNode.Tag, ExportControl)
                        If TypeOf (child.CTRL) Is C1FlexGridClassic Then
                            Dim grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = CType(child.CTRL, Classic.C1FlexGridClassic)
                            ' Names carry doubled ampersands, which are collapsed for the sheet
                            ' name, so "Pipes && Junctions" becomes "Pipes & Junctions".
                            grid.SaveExcel(cmdlg.FileName, child.Name.Replace("&&", "&"), FileFlags.IncludeFixedCells)
                        ElseIf TypeOf (child.CTRL) Is ListBox Then
                            Dim listBox As ListBox = CType(child.CTRL, ListBox)
                            ' A list box is copied into a temporary one-column grid, with item i
                            ' in row i, column 0, so it can use the same SaveExcel call. An empty
                            ' list gives a grid with zero rows.
                            Dim selectListgrid As New C1FlexGridClassic
                            selectListgrid.Rows = listBox.Items.Count
                            For i As Integer = 0 To listBox.Items.Count - 1
                                selectListgrid.Cell(CellPropertySettings.flexcpText, i, 0) = listBox.Items.Item(i).ToString()
                            Next
                            selectListgrid.SaveExcel(cmdlg.FileName, child.Name.Replace("&&", "&"), FileFlags.IncludeFixedCells)
                        End If
                    Next
                Next
                ' This is reached only if every sheet saved. An exception stops the remaining
                ' sheets, and sheets already written stay in the file.
                ShowStatus("Export Complete")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        With cmdlg
            .CheckFileExists = True
        End With
ExitProc:
        Exit Sub
    End Sub
    Public Sub ShowStatus(ByVal txt As String)
        Label1.Text = txt
        ' DoEvents lets the label repaint at once while the handler is still running.
        Application.DoEvents()
    End Sub

    Private Sub ExportExcel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        C1ToolBar1.VisualStyle = FORMMenus.MDIStyle
        ' Clearing first keeps ExpControls(0) to (2) pointing at the three tabs added below, which
        ' the tree nodes rely on.
        ExpControls.Clear()
        Label1.Text = ""
        ' For any other active window nothing is added, so the tree stays empty and an export
        ' writes no sheets.
        Select Case FORMMDI.PrimaryWindowActive
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                ExpControls.AddTab("General Information", FORMInput.TAB_MDGeneral)
                ExpControls.AddTab("Pipes", FORMInput.TAB_MDPipes)
                ExpControls.AddTab("Junctions", FORMInput.TAB_MDJunctions)
                Dim nd As New TreeNode
                nd.Checked = True
                nd.Text = "General Information"
                nd.Tag = ExpControls(0)
                TreeView1.Nodes.Add(nd)
                addNodes(nd)
                Dim nd1 As New TreeNode
                nd1.Checked = True
                nd1.Text = "Pipes"
                nd1.Tag = ExpControls(1)
                TreeView1.Nodes.Add(nd1)
                addNodes(nd1)
                Dim nd2 As New TreeNode
                nd2.Checked = True
                nd2.Text = "Junctions"
                nd2.Tag = ExpControls(2)
                TreeView1.Nodes.Add(nd2)
                addNodes(nd2)
                TreeView1.Nodes.Item(0).Expand()
                TreeView1.Nodes.Item(1).Expand()
                TreeView1.Nodes.Item(2).Expand()
            Case PrimaryWindowEnum.OUTPUT_WINDOW
                ExpControls.AddTab("General Information", FORMOutput.TAB_GeneralOutput)
                ExpControls.AddTab("Pipes", FORMOutput.TAB_PipeOutput)
                ExpControls.AddTab("Junctions", FORMOutput.TAB_JunctionOutput)
                Dim nd As New TreeNode
                nd.Checked = True
                nd.Text = "General Information"
                nd.Tag = ExpControls(0)
                TreeView1.Nodes.Add(nd)
                addNodes(nd)
                Dim nd1 As New TreeNode
                nd1.Checked = True
                nd1.Text = "Pipes"
                nd1.Tag = ExpControls(1)
                TreeView1.Nodes.Add(nd1)
                addNodes(nd1)
                Dim nd2 As New TreeNode
                nd2.Checked = True
                nd2.Text = "Junctions"
                nd2.Tag = ExpControls(2)
                TreeView1.Nodes.Add(nd2)
                addNodes(nd2)
                TreeView1.Nodes.Item(0).Expand()
                TreeView1.Nodes.Item(1).Expand()
                TreeView1.Nodes.Item(2).Expand()
        End Select
    End Sub
    Public Sub addNodes(ByVal pNode As TreeNode)
        ' Tag is read late-bound, so it must hold an object with a Children member. The recursion
        ' makes the tree as deep as the Children nesting, and every node starts checked.
        For Each item As ExportControl In pNode.Tag.Children()
            Dim chnode As New TreeNode
            chnode.Text = item.Name
            chnode.Checked = True
            chnode.Tag = item
            pNode.Nodes.Add(chnode)
            addNodes(chnode)
        Next
    End Sub
    Public Sub CheckChecks(ByVal chklist As CheckedListBox)
        For i As Integer = 0 To chklist.Items.Count - 1
            ' Each item's check state is copied from its late-bound export member, so every item
            ' must expose one.
            chklist.SetItemChecked(i, chklist.Items(i).export)
        Next
    End Sub



End Class
