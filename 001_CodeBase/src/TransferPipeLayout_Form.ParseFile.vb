' Loads the selected file into PCFObjs, prepares its geometry and scale, and fills grdPCFObjects
' with one row per object. When the same file is parsed again, each row's check mark and type
' override are carried over by row position. The grid is then filtered, and the Select and Convert
' context menus are rebuilt from the distinct original types of the visible rows. Because
' SetupContextMenus reads RowData and RowHidden, it must run only after the grid has been filled
' and filtered.
Option Strict Off
Option Explicit On

Imports System.IO
Imports EGIS.ShapeFileLib
Imports System.Math
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Partial Friend Class TransferPipeLayout_Form

    Inherits System.Windows.Forms.Form

    'Subroutines

    Sub ParseFile()
        ' Temporary objects are cleared before anything else, so the early exit below also leaves
        ' nothing on display.
        TempObjectsClear()

        ' With nothing selected, the import and selection buttons are disabled and the grid is cut
        ' back to its header row.
        If lstFiles.SelectedItem Is Nothing Then
            btn_Import.Enabled = False
            AftButtonSplit1.Enabled = False
            btnSelectInvert.Enabled = False
            btnSelectNone.Enabled = False
            grdPCFObjects.Rows = 1
            TempObjectsClear()
            Exit Sub
        End If

        ' CType throws if the selected list item is not a FileInfo.
        Dim CurrentFile As String = CType(lstFiles.SelectedItem, FileInfo).FullName

        SavedChanges.Clear()
        SavedSelected.Clear()


        ' State is kept by row index only when the same file is parsed again. Switching to another
        ' file leaves both collections empty because they were cleared above. If a reparse orders
        ' the rows differently, the restored values go to whatever object now sits at each index.
        If LastFile = CurrentFile Then
            For X = 1 To grdPCFObjects.Rows - 1
                Dim pcf As PCFObject = CType(grdPCFObjects.RowData(X), PCFObject)
                ' An override of -1 means no override, so nothing is saved for that row.
                If pcf.PCFObjectTypeOverride <> -1 Then
                    SavedChanges.Add(X, pcf.PCFObjectTypeOverride)
                End If
                Dim a = grdPCFObjects.GetCellCheck(X, 0)
                If a = CheckEnum.Checked Then SavedSelected.Add(X)
            Next
        End If

        LastFile = CurrentFile
        btn_Import.Enabled = True
        AftButtonSplit1.Enabled = True
        btnSelectInvert.Enabled = True
        btnSelectNone.Enabled = True


        Try

            Cursor = Cursors.WaitCursor

            ' PCF passes the path to the PCFObjects constructor, while CNF and EPA build an empty
            ' set and then run their own reader. GIS builds the set with EPA usage and reads no
            ' file.
            Select Case FormUsage
                Case FormUsageEnum.FormUsageENumCNF
                    PCFObjs = New PCFObjects(FormUsageEnum.FormUsageENumCNF)
                    ReadCNFFile(CurrentFile)

                Case FormUsageEnum.FormUsageENumPCF
                    PCFObjs = New PCFObjects(FormUsageEnum.FormUsageENumPCF, CurrentFile)

                Case FormUsageEnum.FormUsageENumEPA
                    PCFObjs = New PCFObjects(FormUsageEnum.FormUsageENumEPA)
                    ReadEPAFile(CurrentFile)

                Case FormUsageEnum.FormUsageENumGIS
                    PCFObjs = New PCFObjects(FormUsageEnum.FormUsageENumEPA)
            End Select

            PCFObjs.ImportBendsAsPipes = chk_ImportBendsAsPipes.Checked
            PCFObjs.IgnoreFittingLengths = chkIgnoreFittingLengths.Checked

            ' CNF and PCF get extra pipes, 3D lengths and Cartesian points, while EPA and GIS get
            ' only 2D lengths.
            If FormUsage = FormUsageEnum.FormUsageENumCNF Or FormUsage = FormUsageEnum.FormUsageENumPCF Then

                PCFObjs.MakeExtraPipes()

                PCFObjs.Make3DPipeLengths()

                PCFObjs.MakeCartesianPoints()
            Else
                PCFObjs.Make2DPipeLengths()
            End If

            ' A scale of -1 requests automatic scaling. Val returns 0 for non-numeric text, so
            ' "abc", "0" or "-3" all fall back to 100, while "2.5" gives 2.5.
            If chkAutoScale.Checked Then
                PCFObjs.CalcScaleNumber = -1
            Else
                If Val(txtScale.Text) <= 0 Then
                    PCFObjs.CalcScaleNumber = 100
                Else
                    PCFObjs.CalcScaleNumber = Val(txtScale.Text)
                End If
            End If

            ' Empty text boxes give 0 through Val.
            PCFObjs.CalcSmallestPipeLengthOverride = Val(txtSmallestPipeLength.Text)
            PCFObjs.CalcSmallestPipeDiameterOverride = Val(txtSmallestPipeDiameter.Text)

            PCFObjs.BoundsCalculate2D()

            ' For non-EPA usage, short pipes are removed here and again after the optional
            ' combining step, so the final list has been filtered after combining as well.
            If FormUsage <> FormUsageEnum.FormUsageENumEPA Then
                PCFObjs.RemoveShortPipes()
            End If

            ' These figures are read before combining, and txtScale is overwritten with whatever
            ' CalcScaleNumber holds at this point.
            txtMinPipe.Text = FormatNumber(PCFObjs.CalcPipeLengthMin, 2)
            txtMaxPipe.Text = FormatNumber(PCFObjs.CalcPipeLengthMax, 2)
            txtIgnoredPipeCount.Text = PCFObjs.CalcIgnoredPipeCount
            txtScale.Text = FormatNumber(PCFObjs.CalcScaleNumber, 2)

            lblMinMaxPipeUnits.Text = PCFObjs.CoordUnits
            lblSmallestPipeLengthUnits.Text = PCFObjs.CoordUnits
            lblSmallestPipeDiameterUnits.Text = PCFObjs.CoordUnits

            If chkCombinePipes.Checked Then
                If FormUsage <> FormUsageEnum.FormUsageENumEPA Then
                    PCFObjs.MakeCombinedPipes()
                End If
            End If

            If FormUsage <> FormUsageEnum.FormUsageENumEPA Then
                PCFObjs.RemoveShortPipes()
            End If

            ' Indexing runs after the last removal, so indexes refer to the final object list.
            PCFObjs.IndexObjects(FormUsage)

            'move label to top left
            TempGrp.Label.Location = New PointF(64, 64)

            ' Row 0 is the header, and objects fill rows 1 to Count.
            grdPCFObjects.Rows = PCFObjs.Count + 1

            ' ix is both the grid row and the number shown in column 1.
            Dim ix As Integer = 1
            For Each pcf As PCFObject In PCFObjs
                grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, ix, 0) = CellCheckedSettings.flexUnchecked
                grdPCFObjects.Cell(CellPropertySettings.flexcpText, ix, 1) = ix
                ' An empty original type is shown as "Generated " followed by the translated
                ' object type.
                If pcf.PCFOriginalType = "" Then
                    grdPCFObjects.Cell(CellPropertySettings.flexcpText, ix, 2) = "Generated " & TranslatePCFObjectType(pcf.PCFObjectType, CType(-1, TransferEPA_Form.EPA_JunctionTypes))
                Else
                    grdPCFObjects.Cell(CellPropertySettings.flexcpText, ix, 2) = pcf.PCFOriginalType
                End If

                ' When bends are imported as pipes, a bend's type column shows the translation of
                ' None. EPA objects with a junction pass its type; everything else passes -1.
                If chk_ImportBendsAsPipes.Checked And pcf.PCFObjectType = PCFObjectTypeEnum.Bend Then
                    grdPCFObjects.Cell(CellPropertySettings.flexcpText, ix, 3) = TranslatePCFObjectType(PCFObjectTypeEnum.None, CType(-1, TransferEPA_Form.EPA_JunctionTypes))
                Else
                    If FormUsage = FormUsageEnum.FormUsageENumEPA And pcf.EPAJct IsNot Nothing Then
                        grdPCFObjects.Cell(CellPropertySettings.flexcpText, ix, 3) = TranslatePCFObjectType(pcf.PCFObjectType, pcf.EPAJct.Type)
                    Else
                        grdPCFObjects.Cell(CellPropertySettings.flexcpText, ix, 3) = TranslatePCFObjectType(pcf.PCFObjectType, CType(-1, TransferEPA_Form.EPA_JunctionTypes))
                    End If
                End If
                ' Pipes show both nodes, for example from 12 to 13 gives "12-13", while other
                ' objects show only their from-node.
                If pcf.PCFObjectType = PCFObjectTypeEnum.Pipe Then
                    grdPCFObjects.Cell(CellPropertySettings.flexcpText, ix, 5) = pcf.PCFFromNode & "-" & pcf.PCFToNode
                Else
                    grdPCFObjects.Cell(CellPropertySettings.flexcpText, ix, 5) = pcf.PCFFromNode
                End If
                grdPCFObjects.Cell(CellPropertySettings.flexcpText, ix, 4) = pcf.PCFGetPoints()


                ' The object is stored on its row so that saved overrides and the context menus
                ' can read it back.
                grdPCFObjects.RowData(ix) = pcf
                ix += 1
            Next

            ' Saved checks beyond the new row count are dropped.
            For Each i In SavedSelected
                If i <= grdPCFObjects.Rows - 1 Then
                    grdPCFObjects.SetCellCheck(i, 0, CheckEnum.Checked)
                End If
            Next

            ' Each saved override is put back on the object, and column 3 is rewritten. A value of
            ' 999 shows "None", and any value not listed shows "Branch".
            For Each i In SavedChanges.Keys
                If i > grdPCFObjects.Rows - 1 Then Continue For
                Dim pcf As PCFObject = CType(grdPCFObjects.RowData(i), PCFObject)
                pcf.PCFObjectTypeOverride = SavedChanges(i)
                Dim text = ""
                Select Case pcf.PCFObjectTypeOverride
                    Case JunctionTypeEnum.ELBOW
                        text = "Elbow"
                    Case JunctionTypeEnum.BRANCH
                        text = "Branch"
                    Case JunctionTypeEnum.CHECK_VALVE
                        text = "Check Valve"
                    Case JunctionTypeEnum.CONTROL_VALVE
                        text = "Control Valve"
                    Case JunctionTypeEnum.DEAD_END
                        text = "Dead End"
                    Case JunctionTypeEnum.GENCOMP
                        text = "General Component"
                    Case JunctionTypeEnum.HEAT_EXCH
                        text = "Heat Exchanger"
                    Case JunctionTypeEnum.ORIFICE
                        text = "Orifice"
                    Case JunctionTypeEnum.PUMP
                        text = "Pump"
                    Case JunctionTypeEnum.AREA_CHANGE
                        text = "Area Change"
                    Case JunctionTypeEnum.SPRAY
                        text = "Spray"
                    Case JunctionTypeEnum.TANK
                        text = "Tank"
                    Case JunctionTypeEnum.TEE_AND_WYE
                        text = "Tee"
                    Case JunctionTypeEnum.VALVE
                        text = "Valve"
                    Case JunctionTypeEnum.RELIEF_VALVE
                        text = "Relief Valve"
                    Case JunctionTypeEnum.VENTURI
                        text = "Venturi"
                    Case 999
                        text = "None"
                    Case Else
                        text = "Branch"
                End Select
                grdPCFObjects.Cell(CellPropertySettings.flexcpText, i, 3) = text
            Next

            ' Filtering runs before SetupContextMenus, which skips hidden rows.
            grdPCFObjectsFilterObjectsWithPoints(True)

            SetupContextMenus()

            ' The current row is moved to the first visible row.
            For i = 1 To grdPCFObjects.Rows - 1
                If grdPCFObjects.RowIsVisible(i) Then
                    grdPCFObjects.Row = i
                    Exit For
                End If
            Next

        Catch ex As Exception
            ' On error the method returns after the message, and the Finally block still resets
            ' the cursor. Import and zoom are skipped.
            ShowMessage(ex, Me, "")
            Exit Sub
        Finally
            Cursor = Cursors.Default
        End Try

        'Now Create a group
        Import(False)

        ' After Import(False), Fit zoom is applied and DocScale is divided by 1.1 to leave a
        ' margin, for example 1.0 becomes about 0.909. A 100 by 100 area at Origin is then
        ' scrolled into view.
        If chkAutoZoom.Checked Then
            FORMMenus.DoZoom("Fit", FORMWorkspace.DiagramWS)
            FORMWorkspace.DiagramWS.DocScale /= 1.1
            FORMWorkspace.DiagramWS.ScrollRectangleToVisible(New RectangleF(Origin.X, Origin.Y, 100, 100))
            btn_CaesarProperties.Enabled = True
        End If

        ShowObjects()

    End Sub


    Sub SetupContextMenus()
        ' A SortedDictionary keyed by the trimmed type name keeps menu entries unique and in
        ' sorted order.
        Dim uniqueList As New SortedDictionary(Of String, String)
        Dim origType As String = ""
        Dim item As PCFObject

        ' cmSelect is rebuilt from scratch: "ALL", a separator, then one entry per distinct type.
        cmSelect.Items.Clear()
        cmSelect.Items.Add("ALL", Nothing, AddressOf MenuClick) 'Adds a menu item
        cmSelect.Items.Add("-") 'Adds a separator

        For X = 1 To grdPCFObjects.Rows - 1
            If grdPCFObjects.RowHidden(X) Then Continue For
            item = DirectCast(grdPCFObjects.RowData(X), PCFObject)
            origType = item.PCFOriginalType
            ' The empty branches act as filters, skipping objects of type None, blank original
            ' types and names already listed.
            If item.PCFObjectType = PCFObjectTypeEnum.None Then
            ElseIf origType.Trim = "" Then
            ElseIf uniqueList.ContainsKey(origType.Trim) Then
            Else
                uniqueList.Add(origType.Trim, origType.Trim)
            End If
        Next

        For Each ot In uniqueList.Keys
            cmSelect.Items.Add(ot, Nothing, AddressOf MenuClick) 'Adds a menu item
        Next


        AftButtonSplit1.SplitMenuStrip = cmSelect

        ' Items from index 4 up are removed from the end, so the first four items stay. For
        ' example, with 10 items, indexes 9 down to 4 are removed.
        For i As Integer = cmGrd.Items.Count - 1 To 4 Step -1 : cmGrd.Items.RemoveAt(i) : Next

        uniqueList.Clear()
        origType = ""

        For X = 1 To grdPCFObjects.Rows - 1
            If grdPCFObjects.RowHidden(X) Then Continue For
            item = DirectCast(grdPCFObjects.RowData(X), PCFObject)
            origType = item.PCFOriginalType
            If item.PCFObjectType = PCFObjectTypeEnum.None Then
            ElseIf origType.Trim = "" Then
            ElseIf uniqueList.ContainsKey(origType.Trim) Then
            Else
                ' The value becomes the caption, for example "Convert PIPEs to ".
                uniqueList.Add(origType.Trim, "Convert " & origType.Trim & "s to ")
            End If
        Next

        ' Since the dictionary is sorted, these two entries take their place by key among the type
        ' names. A type name that sorts after "x" would therefore appear below the separator.
        uniqueList.Add("x", "-")
        uniqueList.Add("xx", "Convert Selected Objects to")

        For Each ot In uniqueList.Keys
            ' The "-" text adds a separator item, which is why only the other branch casts the
            ' result to ToolStripMenuItem.
            If uniqueList(ot) = "-" Then
                cmGrd.Items.Add(uniqueList(ot))
            Else
                Dim item2 As ToolStripMenuItem
                item2 = DirectCast(cmGrd.Items.Add(uniqueList(ot)), ToolStripMenuItem)  ' Adds a menu item
                item2.DropDownItems.Add("None", Nothing, AddressOf MenuClickChange)
                ' Pipe-like types are offered only None and Pipe. The selected-objects entry
                ' ("xx") also gets Pipe, then the full component list. Heat Exchanger is left out
                ' when CurrentAppNumber is 9.
                If ot = "Element" Or ot = "PIPE" Or ot = "Generated Pipe" Then
                    item2.DropDownItems.Add("Pipe", Nothing, AddressOf MenuClickChange)
                Else
                    If ot = "xx" Then
                        item2.DropDownItems.Add("Pipe", Nothing, AddressOf MenuClickChange)
                    End If
                    item2.DropDownItems.Add("Area Change", Nothing, AddressOf MenuClickChange)
                    item2.DropDownItems.Add("Bend", Nothing, AddressOf MenuClickChange)
                    item2.DropDownItems.Add("Branch", Nothing, AddressOf MenuClickChange)
                    item2.DropDownItems.Add("Check Valve", Nothing, AddressOf MenuClickChange)
                    item2.DropDownItems.Add("Control Valve", Nothing, AddressOf MenuClickChange)
                    item2.DropDownItems.Add("Dead End", Nothing, AddressOf MenuClickChange)
                    item2.DropDownItems.Add("General Component", Nothing, AddressOf MenuClickChange)
                    If CurrentAppNumber <> 9 Then
                        item2.DropDownItems.Add("Heat Exchanger", Nothing, AddressOf MenuClickChange)
                    End If
                    item2.DropDownItems.Add("Orifice", Nothing, AddressOf MenuClickChange)
                    item2.DropDownItems.Add("Pump", Nothing, AddressOf MenuClickChange)
                    item2.DropDownItems.Add("Spray", Nothing, AddressOf MenuClickChange)
                    item2.DropDownItems.Add("Tank", Nothing, AddressOf MenuClickChange)
                    item2.DropDownItems.Add("Tee", Nothing, AddressOf MenuClickChange)
                    item2.DropDownItems.Add("Valve", Nothing, AddressOf MenuClickChange)
                    item2.DropDownItems.Add("Venturi", Nothing, AddressOf MenuClickChange)
                End If

                ' Every sub-item is tagged with its group key ("xx" for selected objects), so the
                ' click handler can tell which group a choice came from.
                For Each t As ToolStripMenuItem In item2.DropDownItems
                    t.Tag = ot
                Next
            End If
        Next

    End Sub

End Class
