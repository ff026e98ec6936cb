' Manages the pipe-station selection on the PFA tab and the pump-versus-system tab of the graph
' data form. Pipe stations move from a tree into a selected list one node at a time, as all
' children of a node, or by workspace group; each change calls ValidateMe and sets the dirty
' flags. On the pump side, the multi-pump tree is kept in step with the checked list and the
' single-pump list, and option controls are shown or hidden to match their Enabled state.
' CheckMisaVoSetupOK fills PumpCalcList and, for corrected curves, PumpStationInfo; the AreAny…
' queries then read PumpCalcList. Option Compare Text makes the string comparisons here
' case-insensitive.
Option Compare Text
#Region "Namespaces"
Imports System.Math
Imports System
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports GraphDat
Imports FormDat
Imports System.Collections.Generic
Imports RTN_FORCE_SET = CodeBase.RTN_CMD
Imports System.Drawing
#End Region
Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Fields"
    ''' <summary>
    ''' Values run from formusagePumpSystemCurve = 0 to formusagePFA = 10. formusageGraphMax aliases
    ''' formusagePFA, so formusageAll takes the next value, 11. formusageNone and AddOnly are both
    ''' -1, and usePumpGraph is 0.
    ''' </summary>
    Friend Enum formusageEnum
        formusagePumpSystemCurve
        formusageGraphSystemCurve
        formusageTransientWHPipeData
        formusageTransientWHJctData
        formusageGraphProfile
        formusageGraphGradeline
        formusageGraphSolutions
        formusageTransientXTSData
        formusageGraphSlurrySystemCurve
        formusageTransientWHForceData
        formusagePFA
        formusageGraphMax = formusagePFA
        formusageAll
        ''' <summary>
        ''' A graph set with no graph type: its series were added to the graph (imported data,
        ''' multi-scenario graphs) rather than generated from a tab of this form.
        ''' </summary>
        formusageUNDEFINED = -1
        formusageNone = formusageUNDEFINED
        AddOnly = formusageUNDEFINED
        ''' <summary>The pump versus system graph, under the name the pump colour code uses.</summary>
        usePumpGraph = formusagePumpSystemCurve
    End Enum


    ''' <summary>
    ''' Column indexes of the force-set grid run from 0 to 9. grdForceSetGraphColMax is the last
    ''' index (9), so the grid has Max + 1 = 10 columns.
    ''' </summary>
    Private Enum grdForceSetGraphColEnum
        grdForceSetGraphPlot
        grdForceSetGraphPairDescription
        grdForceSetGraphColNodeType
        grdForceSetGraphColFromPipe
        grdForceSetGraphColFromLength
        grdForceSetGraphColFromStation
        grdForceSetGraphColToPipe
        grdForceSetGraphColToLength
        grdForceSetGraphColToStation
        grdForceSetGraphColAmbientPressure
        grdForceSetGraphColMax = grdForceSetGraphColAmbientPressure
    End Enum
    ''' <summary>
    ''' Per-pump entry in PumpData, which is indexed from 1. CheckGroupStatus and CheckMisaVoSetupOK
    ''' read GroupSelected as the name of the group chosen for the pump.
    ''' </summary>
    Friend Structure JctInfo
        Dim Number As String
        Dim JctName As String
        Dim Flow As String
        Dim FlowUnits As String
        Dim ListString As String
        Dim FlowEndOfCurve As Single 'Flow at end of full speed pump-curve (or min-speed curve)
        Dim Groups As List(Of CGroup)
        Dim GroupSelected As String
    End Structure

    Private Structure InternalPipeResultsInfo
        Dim Description As String
        Dim InletPipeOutputType As Integer
        Dim OutletPipeOutputType As Integer
    End Structure

#End Region

#Region "Controls"
#End Region


    ''' <summary>
    ''' Enables Remove even when nothing in the list is selected; the list's SelectedIndexChanged
    ''' handler later corrects that state.
    ''' </summary>
    Private Sub btn_PFAPipeStationSelectAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_PFAPipeStationSelectAdd.Click
        AddNode(tvw_PFAPipeStationSelect.SelectedNode, lst_PFAPipeStationSelected)
        btn_PFAPipeStationSelectRemove.Enabled = True
        ValidateMe()
    End Sub

    ''' <summary>
    ''' Remove is available only while an item in the selected list is highlighted.
    ''' </summary>
    Private Sub lst_PFAPipeStationSelected_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lst_PFAPipeStationSelected.SelectedIndexChanged

        If lst_PFAPipeStationSelected.SelectedIndex >= 0 Then
            btn_PFAPipeStationSelectRemove.Enabled = True
        Else
            btn_PFAPipeStationSelectRemove.Enabled = False
        End If

        ValidateMe()
    End Sub

    ''' <summary>
    ''' DirtyLegend is set only when an item is actually removed, but DirtySet is always set.
    ''' SelectedIndex is read again after the removal, because the list can be left with no
    ''' selection.
    ''' </summary>
    Private Sub btn_PFAPipeStationSelectRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_PFAPipeStationSelectRemove.Click

        With lst_PFAPipeStationSelected

            If .SelectedIndex >= 0 Then
                .AFTList.Remove(CType(.SelectedItem, AFTListItem))
                DirtyLegend = True
            End If

            If .SelectedIndex < 0 Then btn_PFAPipeStationSelectRemove.Enabled = False

        End With

        ValidateMe()
        DirtySet = True
    End Sub


    ''' <summary>
    ''' Clears the whole list, so Remove is disabled without checking the selection.
    ''' </summary>
    Private Sub btn_PFAPipeStationSelectRemoveAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_PFAPipeStationSelectRemoveAll.Click
        lst_PFAPipeStationSelected.AFTList.Clear()
        btn_PFAPipeStationSelectRemove.Enabled = False
        DirtySet = True
        ValidateMe()
    End Sub
    ''' <summary>
    ''' The save dialog, with a comma separator, opens only if Generate reports success.
    ''' </summary>
    Private Sub mnuGenerateToCSVFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGenerateToCSVFile.Click

        If Generate(True) Then
            Dialog.SaveGraphDataDialog(",")
        End If

    End Sub


    ''' <summary>
    ''' With no tree selection nothing is added, but Remove is still enabled and the form is
    ''' revalidated. Otherwise it adds every child of the selected node's last child.
    ''' </summary>
    Private Sub btn_PFAPipeStationSelectAddAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_PFAPipeStationSelectAddAll.Click
        If tvw_PFAPipeStationSelect.SelectedNode Is Nothing Then
        Else
            ' The nodes are copied into a list first because the loop below reassigns
            ' SelectedNode, and AddNode takes its node from that property. Afterwards the tree
            ' selection rests on the last node added.
            Dim NodesToProcess As New List(Of TreeNode)
            For Each NodeToAdd As TreeNode In tvw_PFAPipeStationSelect.SelectedNode.LastNode.Nodes

                NodesToProcess.Add(NodeToAdd)

            Next NodeToAdd
            For Each NodetoProcess As TreeNode In NodesToProcess
                tvw_PFAPipeStationSelect.SelectedNode = NodetoProcess
                AddNode(tvw_PFAPipeStationSelect.SelectedNode, lst_PFAPipeStationSelected)
            Next NodetoProcess
        End If
        btn_PFAPipeStationSelectRemove.Enabled = True
        ValidateMe()

    End Sub

    ''' <summary>
    ''' Builds a pop-up menu listing only groups that hold at least one pipe. Each item's Tag holds
    ''' the 1-based group index that GroupMenuItemClick reads back. When no group qualifies, a
    ''' single inert "&lt;no groups&gt;" item is shown. The menu opens at the button's top-right
    ''' corner.
    ''' </summary>
    Private Sub btn_PFA_Group_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_PFA_Group.Click

        cmGroups.Items.Clear()
        For i As Integer = 1 To WkspGroups.NumGroups
            If WkspGroups.Group(i).NumPipes > 0 Then
                Dim tsm As New ToolStripMenuItem
                tsm.Text = WkspGroups.Group(i).GroupName
                tsm.Tag = i
                AddHandler tsm.Click, AddressOf GroupMenuItemClick
                cmGroups.Items.Add(tsm)
            End If
        Next
        If cmGroups.Items.Count = 0 Then cmGroups.Items.Add("<no groups>")
        cmGroups.Show(btn_PFA_Group.PointToScreen(New Point(0 + btn_PFA_Group.Width, 0)))
    End Sub

    ''' <summary>
    ''' Matches each pipe tag in the chosen group against the top-level tree nodes, then adds every
    ''' station under the last child of each matched node. The outer loop runs over the group's
    ''' pipes, so stations are added in the group's pipe order.
    ''' </summary>
    Private Sub GroupMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim tsm As ToolStripMenuItem
        tsm = sender
        Dim NodesToProcess As New List(Of TreeNode)
        For i = 1 To WkspGroups.Group(tsm.Tag).NumPipes
            For Each N As TreeNode In tvw_PFAPipeStationSelect.Nodes
                ' Each top-level node's text must begin with its pipe number and a space. For
                ' example, "12 Pipe A" splits to "12", which is compared with PipeTag(i). A first
                ' word that is not a number makes CInt throw.
                If CInt(N.Text.Split(" ")(0)) = WkspGroups.Group(tsm.Tag).PipeTag(i) Then
                    NodesToProcess.Add(N)
                End If
            Next
        Next
        For Each N As TreeNode In NodesToProcess
            For Each NodeToAdd As TreeNode In N.LastNode.Nodes
                tvw_PFAPipeStationSelect.SelectedNode = NodeToAdd
                AddNode(tvw_PFAPipeStationSelect.SelectedNode, lst_PFAPipeStationSelected)
            Next NodeToAdd
        Next
        btn_PFAPipeStationSelectRemove.Enabled = True
        ValidateMe()
    End Sub

    ''' <summary>
    ''' Here the menu item's Tag is used directly as a PumpData index, not as a junction tag. The
    ''' item's text becomes the pump's selected group name.
    ''' </summary>
    Public Sub GroupMenuItemClickBC(ByVal o As Object, ByVal e As EventArgs)
        Dim Tag As Integer
        Tag = CType(o, ToolStripMenuItem).Tag
        PumpData(Tag).GroupSelected = CType(o, ToolStripMenuItem).Text
        ValidateMe()
    End Sub

    ''' <summary>
    ''' Takes a junction tag and maps it to a PumpData entry. A tag with no match maps to index 0,
    ''' so entry 0's GroupSelected is what gets tested.
    ''' </summary>
    Public Function CheckGroupStatus(ByVal tag As Integer) As Boolean

        If PumpData(GetPumpDataIndexFromJctTag(tag)).GroupSelected = "" Then
            Return False
        Else
            Return True
        End If

    End Function


    ''' <summary>
    ''' Linear search over PumpData(1..NumPumpsWithFlow) by junction number. It returns 0 when no
    ''' pump matches, and callers such as CheckMisaVoSetupOK test for a value &gt; 0.
    ''' </summary>
    Private Function GetPumpDataIndexFromJctTag(ByVal JctTag As Integer) As Integer
        For i As Integer = 1 To NumPumpsWithFlow
            If PumpData(i).Number = JctTag Then
                GetPumpDataIndexFromJctTag = i
                Exit Function
            End If
        Next i
        Return 0
    End Function

    ''' <summary>
    ''' Returns the zero-based position in PumpStationInfo of the station built for the given pump
    ''' junction index. A miss also returns 0, the same value as a match on the first station.
    ''' </summary>
    Private Function GetPumpStationIndex(ByVal PumpJctIndex As Integer) As Integer
        Dim PumpStationIndex As Integer = -1
        For Each Station In PumpStationInfo
            PumpStationIndex = PumpStationIndex + 1
            If Station.PumpJctIndex = PumpJctIndex Then
                Return PumpStationIndex
            End If
        Next Station
        Return 0
    End Function

    ''' <summary>
    ''' Builds a comma-separated dump: a header of station indexes, then one row per flow point
    ''' (arrays indexed 1..NumFlowPoints). With ShowRawData it also adds the piping dP table, using
    ''' Y column 1. The text is written only when SaveToFile is True.
    ''' </summary>
    Private Sub dbgPrintPumpStationInfo(ByVal PumpStationIndex As Integer, ByVal SaveToFile As Boolean, ByVal ShowRawData As Boolean)

        Dim Info As PumpStationClass = PumpStationInfo(PumpStationIndex)
        Dim FormattedString As String
        FormattedString = "PumpJctIndex =" & Info.PumpJctIndex.ToString
        FormattedString = FormattedString & vbCrLf & "GroupIndex  =" & Info.GroupIndex.ToString
        FormattedString = FormattedString & vbCrLf & "InletJctIndex   =" & Info.InletJctIndex.ToString
        FormattedString = FormattedString & vbCrLf & "OutletJctIndex   =" & Info.OutletJctIndex.ToString
        FormattedString = FormattedString & vbCrLf & "NumFlowPoints   =" & Info.NumFlowPoints.ToString
        FormattedString = FormattedString & vbCrLf & "Flow, PipingdH, dEGL, PumpdH, SystemdH"
        For i As Integer = 1 To Info.NumFlowPoints
            FormattedString = FormattedString & vbCrLf & Info.FlowPoint(i).ToString
            FormattedString = FormattedString & "," & Info.PipingdH(i).ToString
            FormattedString = FormattedString & "," & Info.dEGL(i).ToString
            FormattedString = FormattedString & "," & Info.PumpdH(i).ToString
            FormattedString = FormattedString & "," & Info.SystemdH(i).ToString
        Next i

        If ShowRawData Then
            FormattedString = FormattedString & vbCrLf & "Flow (lbm/sec), dP (psid)"
            For i As Integer = 1 To Info.PumpStationPipingdP.NumDataPoints
                FormattedString = FormattedString & vbCrLf & Info.PumpStationPipingdP.XValue(i).ToString
                FormattedString = FormattedString & "," & Info.PumpStationPipingdP.YValue(i, 1).ToString
            Next i
        End If

        FormattedString = FormattedString & vbCrLf
        ' Clears only the local reference; the entry in PumpStationInfo is left in place.
        Info = Nothing

        If SaveToFile Then
            WriteDebugLineToFile("======")
            WriteDebugLineToFile(FormattedString)
        End If
    End Sub

    ''' <summary>
    ''' These display-option checkboxes do no work of their own; each change simply calls ValidateMe
    ''' again.
    ''' </summary>
    Private Sub chk_PVSShowUnCorrectedCurves_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ValidateMe()
    End Sub

    Private Sub chk_PVSShowPumpCurveAtFullSpeed_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ValidateMe()
    End Sub


    Private Sub chk_PVSShowPOR_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ValidateMe()
    End Sub

    Private Sub chk_PVSShowAOR_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ValidateMe()
    End Sub


    ''' <summary>
    ''' Each pump-versus-system option control, with its label, is made visible exactly when it is
    ''' enabled. Several checkboxes are also unchecked when hidden, so an invisible option cannot
    ''' stay active. Nothing changes while the form itself is disabled.
    ''' </summary>
    Private Sub ShowOrHidePVSControls()

        If Not Me.Enabled Then Exit Sub

        ' Called before the checks, which read pnl_PVSControlValves.Enabled afterwards.
        UpdateControlValveListBox()

        If pnl_PVSControlValves.Enabled Then
            If pnl_PvSControlValvesDDLeft.Visible Then
            Else
                pnl_PvSControlValvesDDLeft.Visible = True
                pnl_PVSControlValves.Visible = True
            End If
        Else
            If pnl_PvSControlValvesDDLeft.Visible Then
                pnl_PvSControlValvesDDLeft.Visible = False
                pnl_PVSControlValves.Visible = False
            End If
        End If


        If chk_PvSValveStateChanges.Enabled Then
            If chk_PvSValveStateChanges.Visible Then
            Else
                chk_PvSValveStateChanges.Visible = True
                lbl_PvSValveStateChanges.Visible = True
            End If
        Else
            If chk_PvSValveStateChanges.Visible Then
                chk_PvSValveStateChanges.Visible = False
                lbl_PvSValveStateChanges.Visible = False
            End If
        End If

        ' The individual and composite pump checkboxes follow their Enabled state only when these
        ' features are off. When the features are on, the block further down always hides and
        ' unchecks them.
        If Not EnableMisaVoFeatures Then
            If chk_PvSShowIndividualPumpCurves.Enabled Then
                If chk_PvSShowIndividualPumpCurves.Visible Then
                Else
                    chk_PvSShowIndividualPumpCurves.Visible = True
                    lbl_PvSShowIndividualPumpCurves.Visible = True
                End If
            Else
                If chk_PvSShowIndividualPumpCurves.Visible Then
                    chk_PvSShowIndividualPumpCurves.Visible = False
                    lbl_PvSShowIndividualPumpCurves.Visible = False
                    chk_PvSShowIndividualPumpCurves.Checked = False
                End If
            End If
            If chk_PvSShowCompositePumpCurves.Enabled Then
                If chk_PvSShowCompositePumpCurves.Visible Then
                Else
                    chk_PvSShowCompositePumpCurves.Visible = True
                    lbl_PvSShowCompositePumpCurves.Visible = True
                End If
            Else
                If chk_PvSShowCompositePumpCurves.Visible Then
                    chk_PvSShowCompositePumpCurves.Visible = False
                    lbl_PvSShowCompositePumpCurves.Visible = False
                    chk_PvSShowCompositePumpCurves.Checked = False
                End If
            End If
        End If

        If cmb_PvSGenerationMethod.Enabled Then
            If cmb_PvSGenerationMethod.Visible Then
            Else
                cmb_PvSGenerationMethod.Visible = True
                lbl_PvSGenerationMethod.Visible = True
            End If
        Else
            If cmb_PvSGenerationMethod.Visible Then
                cmb_PvSGenerationMethod.Visible = False
                lbl_PvSGenerationMethod.Visible = False
            End If
        End If

        If chk_PvSShowCompositeEfficiencyCurve.Enabled Then
            If chk_PvSShowCompositeEfficiencyCurve.Visible Then
            Else
                chk_PvSShowCompositeEfficiencyCurve.Visible = True
                lbl_PvSShowCompositeEfficiencyCurve.Visible = True
            End If
        Else
            If chk_PvSShowCompositeEfficiencyCurve.Visible Then
                chk_PvSShowCompositeEfficiencyCurve.Visible = False
                lbl_PvSShowCompositeEfficiencyCurve.Visible = False
                chk_PvSShowCompositeEfficiencyCurve.Checked = False
            End If
        End If

        If EnableMisaVoFeatures Then
            lbl_PvSShowIndividualPumpCurves.Visible = False
            chk_PvSShowIndividualPumpCurves.Visible = False
            chk_PvSShowCompositePumpCurves.Visible = False
            lbl_PvSShowCompositePumpCurves.Visible = False
            chk_PvSShowIndividualPumpCurves.Checked = False
            chk_PvSShowCompositePumpCurves.Checked = False
        End If

    End Sub


    Private Sub cmb_PVSFlowType_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub cmb_PvSXUnits_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub


    ''' <summary>
    ''' In multi-select mode, the checked pumps in the tree are compared in both directions with the
    ''' items checked in chklst_PvSMultiplePumps. If they differ, every item is unchecked, only
    ''' pumps whose show flag is set are checked again, and the list's MouseUp handler is run to
    ''' apply the new checks. In single mode, a selected tag greater than 0 is copied into
    ''' lst_PvSSinglePumps only if it differs.
    ''' </summary>
    Private Sub tvw_PVSMultiPump_Changed() Handles tvw_PVSMultiPump.Changed

        If tvw_PVSMultiPump.SelectMultiple Then
            Dim UpdateCheckedPumps As Boolean = False

            'first verify that currently selected pumps exist in chklst_PvSMultiplePumps
            Dim TempSelectedList As GraphMultiPumps = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Checked, True)
            For Each Old As AFTListItem In chklst_PvSMultiplePumps.CheckedItems
                If TempSelectedList.ContainsTag(Old.Value) Then Continue For
                UpdateCheckedPumps = True
            Next Old
            For Each item In TempSelectedList
                If chklst_PvSMultiplePumps.AFTListItemDataIsChecked(item.Tag) Then Continue For
                UpdateCheckedPumps = True
            Next item

            'if they don't exist, uncheck them
            If UpdateCheckedPumps Then
                For i As Integer = 0 To chklst_PvSMultiplePumps.Items.Count - 1
                    chklst_PvSMultiplePumps.SetItemCheckState(i, CheckState.Unchecked)
                Next i
                For Each item In tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.All, False)
                    If item.show Then
                        chklst_PvSMultiplePumps.AFTListSetCheckedItem(item.Tag, True)
                    End If
                Next item
                chklst_PvSMultiplePumps_MouseUp(Nothing, Nothing)
            End If

        Else
            Dim SelectedTag As Integer = tvw_PVSMultiPump.SelectedPumpTag

            If SelectedTag > 0 Then
                'when switching from multiple to single pump, lst_PvSSinglePumps may have a different value
                If SelectedTag <> lst_PvSSinglePumps.AFTListSelectedValue Then
                    lst_PvSSinglePumps.AFTListSetSelectedItem(SelectedTag, True)
                End If
            End If
        End If
    End Sub


    Private Sub txt_PvSFlowStart_TextChanged_1(ByVal sender As Object, ByVal e As EventArgs) Handles txt_PvSFlowStart.TextChanged
    End Sub


    Private Sub txt_PvSFlowEnd_TextChanged_1(ByVal sender As Object, ByVal e As EventArgs) Handles txt_PvSFlowEnd.TextChanged
    End Sub


    ''' <summary>
    ''' Fills PumpCalcList from the tree according to the curve type. If any shown pump or the
    ''' composite item asks for corrected curves, every pump must have a general group. Missing
    ''' groups are listed in one message box and the function returns False. Otherwise
    ''' PumpStationInfo is rebuilt, one entry per pump whose setup reports ErrID = 0. When no
    ''' corrected curve is requested, PumpStationInfo is left as it was.
    ''' </summary>
    Private Function CheckMisaVoSetupOK() As Boolean

        Dim strOutput As String = ""
        Dim GroupIndex As Integer
        Dim CorrectedCurveMessage As Boolean = False
        Dim msgbuttons As MsgBoxStyle

        Dim PumpIndex As Integer
        ' Curve type 0 uses the single selected pump. Types 1 and 2 use the checked pumps and also
        ' read the composite item's corrected flag.
        Select Case cmb_PvSCurveType.SelectedIndex
            Case 0
                'only 1 pump is shown
                PumpCalcList = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)
                PumpIndex = PumpCalcList(0).index
                If PumpCalcList(0).showCorrected Then CorrectedCurveMessage = True
            Case 1, 2
                PumpCalcList = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Checked, True)
                CompositeItem = tvw_PVSMultiPump.GetCompositeItem

                For Each item As GraphMultiPump In PumpCalcList
                    PumpIndex = item.index
                    If item.showCorrected Then CorrectedCurveMessage = True
                Next item
                If CompositeItem.showCorrected Then CorrectedCurveMessage = True

        End Select

        If CorrectedCurveMessage Then

            For Each item As GraphMultiPump In PumpCalcList
                ' A pump with no PumpData entry (index 0) is given group index 0, so it too is
                ' reported as not in a group.
                PumpIndex = GetPumpDataIndexFromJctTag(item.Tag)
                If PumpIndex > 0 Then
                    GroupIndex = WkspGroups.GetGroupNameIndex(PumpData(PumpIndex).GroupSelected, CGroup.grouptypeEnum.grouptypeGeneral)
                Else
                    GroupIndex = 0
                End If

                If GroupIndex = 0 Then
                    If strOutput.Length = 0 Then
                        strOutput = "The following pumps are not in a group:"
                    End If
                    strOutput = strOutput & vbCr & JctObj(item.index).NumberAndName(True, 1, False)
                End If
            Next item

            If strOutput.Length > 0 Then
                strOutput = strOutput & vbCr & vbCr & "Please select a group on the Pump Model tab of the Pump Properties window for each pump."
                strOutput = strOutput & vbCr & vbCr & "Groups are created by selecting the pipes and junctions associated with the pump. Then choose Groups from the Edit menu, then select Create to give the group a name."
                msgbuttons = MsgBoxStyle.OkOnly
                MsgBox(strOutput, msgbuttons, "Pump System Curve Error")
                Return False
            End If

            'Need the following info to solve each pump if there is a current change in flow in that pump
            PumpStationInfo = New List(Of PumpStationClass)
            ' By this point every pump in PumpCalcList has a PumpData index above 0 and a group,
            ' because any exception caused the function to return False above.
            For Each item As GraphMultiPump In PumpCalcList
                Dim TempClass As New PumpStationClass
                PumpIndex = GetPumpDataIndexFromJctTag(item.Tag)
                GroupIndex = WkspGroups.GetGroupNameIndex(PumpData(PumpIndex).GroupSelected, CGroup.grouptypeEnum.grouptypeGeneral)
                Dim ErrID As Integer
                SetPumpStationClassObj(GroupIndex, item.index, TempClass, ErrID)

                ' Pumps whose station setup fails are skipped quietly. PumpStationInfo can
                ' therefore hold fewer entries than PumpCalcList.
                If ErrID <> 0 Then Continue For

                PumpStationInfo.Add(TempClass)
            Next item
        End If

        Return True
    End Function

    ''' <summary>
    ''' With these features on, the answer comes from PumpCalcList, so CheckMisaVoSetupOK must have
    ''' filled that list first. Without them, the single checkbox covers catalog curves only, so
    ''' corrected curves always report False.
    ''' </summary>
    Private Function AreAnyIndividualPumpsShown(ByVal CheckCorrected As Boolean) As Boolean

        If EnableMisaVoFeatures Then

            For Each item As GraphMultiPump In PumpCalcList
                ' CheckCorrected chooses which per-pump flag is tested; the first pump with that
                ' flag set ends the search.
                If CheckCorrected Then
                    If item.showCorrected Then
                        Return True
                    End If
                Else
                    If item.showCatalog Then
                        Return True
                    End If
                End If
            Next item
        Else
            If chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked Then
                If CheckCorrected Then
                    Return False
                Else
                    Return True
                End If
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Always False unless these features are on. Otherwise it reads the PumpCalcList filled by
    ''' CheckMisaVoSetupOK.
    ''' </summary>
    Private Function AreAnyFullSpeedPumpsShown() As Boolean

        ' Returns True as soon as any pump in PumpCalcList has showFull set.
        If EnableMisaVoFeatures Then
            For Each item As GraphMultiPump In PumpCalcList
                If item.showFull Then
                    Return True
                End If
            Next item
        Else
            Return False
        End If

        Return False
    End Function
    ''' <summary>
    ''' Always False unless these features are on. Otherwise it reads the PumpCalcList filled by
    ''' CheckMisaVoSetupOK.
    ''' </summary>
    Private Function AreAnyMinSpeedPumpsShown() As Boolean
        ' Returns True as soon as any pump in PumpCalcList has ShowMin set.
        If EnableMisaVoFeatures Then
            For Each item As GraphMultiPump In PumpCalcList
                If item.ShowMin Then
                    Return True
                End If
            Next item
        Else
            Return False
        End If
        Return False
    End Function
End Class
