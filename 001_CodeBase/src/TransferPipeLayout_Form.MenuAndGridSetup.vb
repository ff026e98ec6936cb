' Drives the object grid on the layout form. MenuClick only ticks column-0 checkboxes.
' MenuClickChange then reads those checks and the menu item's Tag to decide which rows get a new
' junction-type override, and both handlers finish by calling CheckSelections.
' TranslatePCFObjectType produces the type names shown in the grid, and GrdPCFObjectsSetup lays
' out the grid's columns for the current FormUsage. SetCnodePoints, FindNextNodes and
' FindNextNodeOrphans fill in missing coordinates on the Cnode entries in the shared nodes
' collection by walking node connections recursively.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class TransferPipeLayout_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The clicked item's Text names the junction type to assign, and its Tag names the grid object
    ''' type it applies to. The text becomes a JunctionTypeEnum, or the sentinels 999 for "None" and
    ''' 888 for "Pipe". Each qualifying row then gets PCFObjectTypeOverride set and column 3
    ''' rewritten to show the choice.
    ''' </summary>
    Public Sub MenuClickChange(ByVal o As Object, ByVal e As System.EventArgs)

        Dim MenuTextString As String = CType(o, ToolStripMenuItem).Text
        Dim MenuTag As String = CType(o, ToolStripMenuItem).Tag.ToString

        ' Text that matches no case leaves this local at its default of zero, and that zero is
        ' what every matching row receives.
        Dim AFTObjectType As JunctionTypeEnum
        Dim PCFObjType As String
        Dim PCFObj As PCFObject
        Select Case MenuTextString
            Case "None"
                AFTObjectType = 999
            Case "Area Change"
                AFTObjectType = JunctionTypeEnum.AREA_CHANGE
            Case "Bend"
                AFTObjectType = JunctionTypeEnum.ELBOW
            Case "Branch"
                AFTObjectType = JunctionTypeEnum.BRANCH
            Case "Check Valve"
                AFTObjectType = JunctionTypeEnum.CHECK_VALVE
            Case "Control Valve"
                AFTObjectType = JunctionTypeEnum.CONTROL_VALVE
            Case "Dead End"
                AFTObjectType = JunctionTypeEnum.DEAD_END
            Case "General Component"
                AFTObjectType = JunctionTypeEnum.GENCOMP
            Case "Heat Exchanger"
                AFTObjectType = JunctionTypeEnum.HEAT_EXCH
            Case "Orifice"
                AFTObjectType = JunctionTypeEnum.ORIFICE
            Case "Pump"
                AFTObjectType = JunctionTypeEnum.PUMP
            Case "Spray"
                AFTObjectType = JunctionTypeEnum.SPRAY
            Case "Tank"
                AFTObjectType = JunctionTypeEnum.TANK
            Case "Tee"
                AFTObjectType = JunctionTypeEnum.TEE_AND_WYE
            Case "Valve"
                AFTObjectType = JunctionTypeEnum.VALVE
            Case "Venturi"
                AFTObjectType = JunctionTypeEnum.VENTURI
            Case "Pipe"
                AFTObjectType = 888
        End Select
        ' ChosenType keeps the mapped value because the per-row cases below may rewrite
        ' AFTObjectType to NONE. Resetting it at the top of each pass keeps one row's rewrite from
        ' carrying into the next row.
        Dim ChosenType As JunctionTypeEnum = AFTObjectType
        ' Row 0 is the fixed header row, so data rows start at 1.
        For I = 1 To grdPCFObjects.Rows - 1
            AFTObjectType = ChosenType
            PCFObj = grdPCFObjects.RowData(I)
            ' Column 2 holds the object type text. "Generated Pipe" rows are renamed "PIPE" so
            ' that a Tag of "PIPE" reaches them in the trimmed, case-sensitive comparison below.
            PCFObjType = grdPCFObjects.Cell(0, I, 2)
            If PCFObjType = "Generated Pipe" Then
                PCFObjType = "PIPE"
            End If
            ' Under the "xx" tag, a checked row of one of the listed kinds has its type text
            ' replaced by "xx", so it matches the Tag. Unchecked rows and other kinds keep their
            ' own text and are left untouched.
            If (MenuTag = "xx") And (grdPCFObjects.GetCellCheck(I, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked) Then 'zero value is provided for xx. anything with a report tag of xx should enter here
                If ((PCFObj.PCFObjectType = PCFObjectTypeEnum.Bend) Or (PCFObj.PCFObjectType = PCFObjectTypeEnum.Branch) Or (PCFObj.PCFObjectType = PCFObjectTypeEnum.Elbow) Or (PCFObj.PCFObjectType = PCFObjectTypeEnum.Filter) Or (PCFObj.PCFObjectType = PCFObjectTypeEnum.Reducer) Or (PCFObj.PCFObjectType = PCFObjectTypeEnum.Tee) Or (PCFObj.PCFObjectType = PCFObjectTypeEnum.Valve) Or (PCFObj.PCFObjectType = PCFObjectTypeEnum.Pipe)) Then PCFObjType = "xx"
            End If
            ' The "Pipe" choice skips the Tag test altogether: every Pipe row gets override -1 and
            ' column 3 shows "Pipe", whatever the Tag or the check state.
            If AFTObjectType = 888 Then
                If (PCFObj.PCFObjectType = PCFObjectTypeEnum.Pipe) Then
                    PCFObj.PCFObjectTypeOverride = -1
                    grdPCFObjects.Cell(0, I, 3) = MenuTextString
                End If
            Else
                ' Only rows whose type text equals the Tag after trimming are changed. A matching
                ' row of a kind the Select below does not list, such as Elbow or Filter, keeps its
                ' override and its column 3.
                If (PCFObjType.Trim = MenuTag.Trim) Then
                    Select Case PCFObj.PCFObjectType
                        Case PCFObjectTypeEnum.Bend
                            ' Picking the junction type that matches the component's own kind
                            ' stores NONE rather than that type; the Branch, Reducer, Tee
                            ' and Valve cases follow the same rule.
                            If AFTObjectType = JunctionTypeEnum.ELBOW Then
                                AFTObjectType = JunctionTypeEnum.NONE
                            End If
                            ' Example: giving a Bend row "Bend" turns ELBOW into NONE, so NONE is
                            ' stored while column 3 still reads "Bend". Giving it "Pump" stores
                            ' PUMP.
                            PCFObj.PCFObjectTypeOverride = AFTObjectType
                            grdPCFObjects.Cell(0, I, 3) = MenuTextString
                        Case PCFObjectTypeEnum.Branch
                            If AFTObjectType = JunctionTypeEnum.BRANCH Then
                                AFTObjectType = JunctionTypeEnum.NONE
                            End If
                            PCFObj.PCFObjectTypeOverride = AFTObjectType
                            grdPCFObjects.Cell(0, I, 3) = MenuTextString
                        Case PCFObjectTypeEnum.Reducer
                            If AFTObjectType = JunctionTypeEnum.AREA_CHANGE Then
                                AFTObjectType = JunctionTypeEnum.NONE
                            End If
                            PCFObj.PCFObjectTypeOverride = AFTObjectType
                            grdPCFObjects.Cell(0, I, 3) = MenuTextString
                        Case PCFObjectTypeEnum.Tee
                            If AFTObjectType = JunctionTypeEnum.TEE_AND_WYE Then
                                AFTObjectType = JunctionTypeEnum.NONE
                            End If
                            PCFObj.PCFObjectTypeOverride = AFTObjectType
                            grdPCFObjects.Cell(0, I, 3) = MenuTextString
                        Case PCFObjectTypeEnum.Valve
                            If AFTObjectType = JunctionTypeEnum.VALVE Then
                                AFTObjectType = JunctionTypeEnum.NONE
                            End If
                            PCFObj.PCFObjectTypeOverride = AFTObjectType
                            grdPCFObjects.Cell(0, I, 3) = MenuTextString
                        Case PCFObjectTypeEnum.Pipe
                            ' A pipe keeps 999 only for "None"; any other choice stores
                            ' NONE and shows "Pipe" in column 3, not the menu text.
                            If AFTObjectType = 999 Then
                                AFTObjectType = 999
                                grdPCFObjects.Cell(0, I, 3) = "None"
                            Else
                                AFTObjectType = JunctionTypeEnum.NONE
                                grdPCFObjects.Cell(0, I, 3) = "Pipe"
                            End If
                            PCFObj.PCFObjectTypeOverride = AFTObjectType
                    End Select
                End If
            End If
        Next
        ' Runs once, after every row has been updated.
        CheckSelections()
    End Sub

    ''' <summary>
    ''' Ticks, and never clears, the column-0 box of each row whose column-2 type equals the menu
    ''' text, ignoring case and surrounding spaces. Text of exactly "ALL" ticks every row, and
    ''' "Pipe" also ticks rows whose type is blank. Earlier ticks stay in place.
    ''' </summary>
    Public Sub MenuClick(ByVal o As Object, ByVal e As System.EventArgs)

        Dim MenuTextString As String = CType(o, ToolStripMenuItem).Text
        Dim PCFObjType As String = ""
        For I = 1 To grdPCFObjects.Rows - 1
            PCFObjType = grdPCFObjects.Cell(0, I, 2)
            If (MenuTextString.Trim.ToUpper = PCFObjType.Trim.ToUpper) Or (MenuTextString = "ALL") Or (MenuTextString.Trim.ToUpper = "PIPE" And PCFObjType.Trim = "") Then
                grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, I, 0) = CellCheckedSettings.flexChecked
            End If
        Next
        CheckSelections()
    End Sub

    ''' <summary>
    ''' Gives the display name for a component type. Some kinds share a name: Bend and Elbow both
    ''' give "Bend", and Coupling and None both give "None". Any kind not listed falls back to its
    ''' enum member name. EPANetType defaults to -1, so it only matters for Tank when a caller
    ''' passes it.
    ''' </summary>
    Friend Function TranslatePCFObjectType(ByVal OType As PCFObjectTypeEnum, Optional ByVal EPANetType As TransferEPA_Form.EPA_JunctionTypes = -1) As String
        Dim S As String
        Select Case OType
            Case PCFObjectTypeEnum.Bend
                TranslatePCFObjectType = "Bend"
            Case PCFObjectTypeEnum.Branch
                TranslatePCFObjectType = "Branch"
            Case PCFObjectTypeEnum.Coupling
                TranslatePCFObjectType = "None"
            Case PCFObjectTypeEnum.Elbow
                TranslatePCFObjectType = "Bend"
            Case PCFObjectTypeEnum.Filter
                TranslatePCFObjectType = "Filter"
            Case PCFObjectTypeEnum.Instrument
                TranslatePCFObjectType = "Instrument"
            Case PCFObjectTypeEnum.ItemCode
                TranslatePCFObjectType = "ItemCode"
            Case PCFObjectTypeEnum.None
                TranslatePCFObjectType = "None"
            Case PCFObjectTypeEnum.Outlet
                TranslatePCFObjectType = "Outlet"
            Case PCFObjectTypeEnum.Pipe
                TranslatePCFObjectType = "Pipe"
            Case PCFObjectTypeEnum.Reducer
                TranslatePCFObjectType = "Area Change"
            Case PCFObjectTypeEnum.Tee
                TranslatePCFObjectType = "Tee"
            Case PCFObjectTypeEnum.Valve
                TranslatePCFObjectType = "Valve"
            Case PCFObjectTypeEnum.AssignedPressure
                TranslatePCFObjectType = "Assigned Flow"
            Case PCFObjectTypeEnum.CheckValve
                TranslatePCFObjectType = "Check Valve"
            Case PCFObjectTypeEnum.ControlValve
                TranslatePCFObjectType = "Control Valve"
            Case PCFObjectTypeEnum.DeadEnd
                TranslatePCFObjectType = "Dead End"
            Case PCFObjectTypeEnum.HeatExch
                TranslatePCFObjectType = "Heat Exch"
            Case PCFObjectTypeEnum.Pump
                TranslatePCFObjectType = "Pump"
            Case PCFObjectTypeEnum.ReliefValve
                TranslatePCFObjectType = "Relief Valve"
            Case PCFObjectTypeEnum.Tank
                S = ""
                ' And binds tighter than Or, so this reads as (the app-number test passes And
                ' XTSEnabled is False) Or EPANetType is Reservoir. Either condition alone yields
                ' "Reservoir".
                If GetAppNumber(S) = appNumbers.appNumberFathom And XTSEnabled = False Or EPANetType = TransferEPA_Form.EPA_JunctionTypes.Reservoir Then
                    TranslatePCFObjectType = "Reservoir"
                Else
                    TranslatePCFObjectType = "Tank"
                End If
            Case Else
                TranslatePCFObjectType = OType.ToString
        End Select
    End Function

    ''' <summary>
    ''' Toggles a floating window that holds pnlProps: a call made while the window is visible just
    ''' hides it. The window is created once and reused. Each showing re-adds the panel and places
    ''' the window beside this form, owned by it and kept out of the taskbar.
    ''' </summary>
    Private Sub propsClick()
        If frmProps Is Nothing Then
            frmProps = New Form
        End If
        If frmProps.Visible = True Then
            frmProps.Hide()
            Exit Sub
        End If

        frmProps.Padding = New Padding(1)
        frmProps.Controls.Add(pnlProps)
        pnlProps.Visible = True
        pnlProps.Dock = DockStyle.Fill
        frmProps.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        frmProps.MinimizeBox = False
        frmProps.MaximizeBox = False
        frmProps.ControlBox = False
        ' The height runs from the grid's top edge on screen down to this form's bottom edge, so
        ' the window lines up with the grid.
        frmProps.Height = Me.Bottom - grdPCFObjects.PointToScreen(New Point(0, 0)).Y
        ' Keeps the window at least 400 wide, and that width also fixes its left position below.
        If frmProps.Width < 400 Then
            frmProps.Width = 400
        End If
        frmProps.StartPosition = FormStartPosition.Manual
        frmProps.TopMost = False
        frmProps.Top = grdPCFObjects.PointToScreen(New Point(0, 0)).Y
        ' Puts the window's right edge at the left edge of this form's client area.
        frmProps.Left = Me.PointToScreen(New Point(0, 0)).X - frmProps.Width
        frmProps.ShowInTaskbar = False
        frmProps.Show(Me)
    End Sub

    ''' <summary>
    ''' When pt.X exceeds DiagramWS.Bounds.X, the workspace is set at location 0,0 with width pt.X
    ''' plus 10%, and Bounds.Y is passed as the height; for example, pt.X = 500 gives a width of
    ''' 550. The Y test then does the same for height, using the bounds as they stand after the
    ''' first call.
    ''' </summary>
    Public Sub CheckBounds(ByVal pt As PointF)
        If pt.X > FORMWorkspace.DiagramWS.Bounds.X Then
            FORMWorkspace.DiagramWS.SetBounds(0, 0, CInt(pt.X + 0.1 * pt.X), FORMWorkspace.DiagramWS.Bounds.Y)
        End If
        If pt.Y > FORMWorkspace.DiagramWS.Bounds.Y Then
            FORMWorkspace.DiagramWS.SetBounds(0, 0, FORMWorkspace.DiagramWS.Bounds.X, CInt(pt.Y + 0.1 * pt.Y))
        End If
    End Sub

    ''' <summary>
    ''' Resets the grid to a single header row and seven columns, so existing data rows are dropped
    ''' and the grid must be filled after this call. Column 0 is the editable checkbox column that
    ''' the menu handlers read and write. Column 2's header depends on FormUsage.
    ''' </summary>
    Public Sub GrdPCFObjectsSetup()
        With grdPCFObjects
            .Rows = 1
            .Cols = 7

            Dim I As Integer
            I = 0
            .TextMatrix(I, 0) = ""
            .TextMatrix(I, 1) = ""
            Select Case FormUsage
                Case FormUsageEnum.FormUsageENumCNF
                    .TextMatrix(I, 2) = "CAESAR II Object"
                Case FormUsageEnum.FormUsageENumPCF
                    .TextMatrix(I, 2) = "PCF Object"
                Case FormUsageEnum.FormUsageENumEPA
                    .TextMatrix(I, 2) = "EPA Net Object"
                Case FormUsageEnum.FormUsageENumGIS
                    .TextMatrix(I, 2) = "GIS Object"
            End Select
            .TextMatrix(I, 3) = "AFT Object"
            .TextMatrix(I, 4) = "Points"
            .TextMatrix(I, 5) = "Node"
            .TextMatrix(I, 6) = "To Node"

            CType(grdPCFObjects.ColumnCollection(0), C1.Win.C1FlexGrid.RowCol).AllowEditing = True
            CType(grdPCFObjects.ColumnCollection(1), C1.Win.C1FlexGrid.RowCol).AllowEditing = False
            CType(grdPCFObjects.ColumnCollection(2), C1.Win.C1FlexGrid.RowCol).AllowEditing = False
            CType(grdPCFObjects.ColumnCollection(3), C1.Win.C1FlexGrid.RowCol).AllowEditing = True 'Give the user the option of overriding the AFT component type assignment (I'm reserving column 3 as a user editable column)
            CType(grdPCFObjects.ColumnCollection(4), C1.Win.C1FlexGrid.RowCol).AllowEditing = False
            CType(grdPCFObjects.ColumnCollection(5), C1.Win.C1FlexGrid.RowCol).AllowEditing = False
            CType(grdPCFObjects.ColumnCollection(6), C1.Win.C1FlexGrid.RowCol).AllowEditing = False

            ' One fixed row makes row 0 the header, which is why the loops in the menu handlers
            ' start at row 1.
            .FixedRows = 1
            .FixedCols = 0
            For I = 0 To 6
                .FixedAlignment(I) = AlignmentSettings.flexAlignCenterTop
                .ColAlignment(I) = AlignmentSettings.flexAlignLeftCenter
            Next
            .ColAlignment(0) = AlignmentSettings.flexAlignCenterCenter
            .ColWidth(0) = 18
            .ColWidth(0) = 18
            .ColWidth(1) = 30
            .ColHidden(1) = True
            .ColHidden(4) = True
            ' Column 5 stays visible only in CNF mode. Every listed mode hides column 6.
            Select Case FormUsage
                Case FormUsageEnum.FormUsageENumCNF
                    .ColHidden(6) = True
                    'caesar points are DIR/DIS, so no concept of a Node and a To-Node in a caesar formula point definition. at least not like there is in Bentley Formula files.
                Case FormUsageEnum.FormUsageENumPCF
                    .ColHidden(5) = True
                    .ColHidden(6) = True
                Case FormUsageEnum.FormUsageENumEPA
                    .ColHidden(5) = True
                    .ColHidden(6) = True
                Case FormUsageEnum.FormUsageENumGIS
                    .ColHidden(5) = True
                    .ColHidden(6) = True
            End Select
            .ColWidth(2) = 200
            .AutoSizeCols(3, 7, 20)
            .SelectionMode = SelModeSettings.flexSelectionByRow
        End With
    End Sub

    ''' <summary>
    ''' Fills in missing start and end points across connected Cnodes from their PointDelta offsets.
    ''' A node with no start is placed at the origin, and its end is start plus delta; a start of
    ''' (0,0,0) with delta (10,0,5) gives an end of (10,0,5). Each recursive call happens only after
    ''' filling a slot that was Nothing, so the recursion ends once no empty slots remain on the
    ''' connected nodes.
    ''' </summary>
    Friend Sub SetCnodePoints(ByVal nd As Cnode)
        If nd.PointStart Is Nothing Then
            nd.PointStart = New PCFPoint("END-POINT", 0!, 0!, 0!, 0!, nd.FromNode)
        End If
        If nd.PointEnd Is Nothing Then
            nd.PointEnd = New PCFPoint("END-POINT", CSng(nd.PointStart.X + nd.PointDelta.X), CSng(nd.PointStart.Y + nd.PointDelta.Y), CSng(nd.PointStart.Z + nd.PointDelta.Z), 0!, nd.ToNode)
        End If
        ' Nodes that begin where this one ends and have no start yet take this node's end as their
        ' start, then are walked in turn.
        For Each ndNext In FindNextNodes(nd)
            If ndNext.PointStart Is Nothing Then
                ndNext.PointStart = New PCFPoint("END-POINT", CSng(nd.PointEnd.X), CSng(nd.PointEnd.Y), CSng(nd.PointEnd.Z), 0!, nd.ToNode)
                SetCnodePoints(ndNext)
            End If
        Next
        ' Nodes that end at the same ToNode and have no end yet take this node's end as theirs.
        ' Their start is worked back as end minus delta.
        For Each ndNext In FindNextNodeOrphans(nd)
            If ndNext.PointEnd Is Nothing Then
                ndNext.PointEnd = New PCFPoint("END-POINT", CSng(nd.PointEnd.X), CSng(nd.PointEnd.Y), CSng(nd.PointEnd.Z), 0!, nd.ToNode)
                ndNext.PointStart = New PCFPoint("END-POINT", CSng(ndNext.PointEnd.X - ndNext.PointDelta.X), CSng(ndNext.PointEnd.Y - ndNext.PointDelta.Y), CSng(ndNext.PointEnd.Z - ndNext.PointDelta.Z), 0!, ndNext.FromNode)
                SetCnodePoints(ndNext)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Scans all of nodes and returns every Cnode whose FromNode equals nd.ToNode, or an empty list
    ''' if there are none. nd itself is included when its FromNode equals its ToNode.
    ''' </summary>
    Friend Function FindNextNodes(ByVal nd As Cnode) As List(Of Cnode)
        Dim T As New List(Of Cnode)
        For Each c As Cnode In nodes.Values
            If nd.ToNode = c.FromNode Then
                T.Add(c)
            End If
        Next
        Return T
    End Function

    ''' <summary>
    ''' Returns the other Cnodes that end at the same ToNode as nd. The reference check keeps nd
    ''' itself out of the list.
    ''' </summary>
    Friend Function FindNextNodeOrphans(ByVal nd As Cnode) As List(Of Cnode)
        Dim T As New List(Of Cnode)
        For Each c As Cnode In nodes.Values
            If nd Is c Then Continue For
            If nd.ToNode = c.ToNode Then
                T.Add(c)
            End If
        Next
        Return T
    End Function

End Class
