' Builds and edits the selection lists of the graph data form. Junctions come from the global
' junction objects and pipe stations from tree node tags. The selected items are added to the
' target list boxes, which can also be cleared or bulk-selected through a SelectSpecialForm
' dialog. Each edit sets the shared DirtySet, DirtyLegend or DirtyGraphTitle flags and then calls
' ValidateMe, so the form's state is re-checked after every change. Option Compare Text makes
' string comparisons such as the node tag prefix tests case-insensitive, so "PI" matches "pi".
Option Compare Text
#Region " Imports"
Imports C1.Win.C1Command
Imports System
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports System.Collections.Generic
Imports DevExpress.XtraEditors
Imports AdvancedDataTypes
Imports System.Drawing
Imports DevExpress.LookAndFeel
#End Region

Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls for picking pipe stations, flow units and groups in the PFA section; WithEvents
    ''' lets handlers bind to them with Handles clauses.
    ''' </summary>
    Public WithEvents btn_PFAPipeStationSelectRemoveAll As System.Windows.Forms.Button
    Public WithEvents btn_PFAPipeStationSelectRemove As System.Windows.Forms.Button
    Public WithEvents btn_PFAPipeStationSelectAdd As System.Windows.Forms.Button
    Public WithEvents lst_PFAPipeStationSelected As CodeBase.AFTListBox
    Public WithEvents cmb_PFAFlowUnits As CodeBase.AFTComboBox
    Public WithEvents lbl_PFAFlowUnits As System.Windows.Forms.Label
    Public WithEvents btn_PFAPipeStationSelectAddAll As System.Windows.Forms.Button
    Public WithEvents btn_PFA_Group As System.Windows.Forms.Button

    ''' <summary>
    ''' Controls for the unit selectors and composite pump and efficiency curve options in the PvS
    ''' section.
    ''' </summary>
    Public WithEvents lbl_PvSShowCompositePumpCurves As System.Windows.Forms.Label
    Public WithEvents cmb_PvSXUnits As CodeBase.AFTComboBox
    Public WithEvents cmb_PvSYUnits As CodeBase.AFTComboBox
    Public WithEvents lbl_PvSShowCompositeEfficiencyCurve As System.Windows.Forms.Label
    Public WithEvents chk_PvSShowCompositeEfficiencyCurve As System.Windows.Forms.CheckBox

    Friend Property GraphDataLoaded() As Boolean

    ''' <summary>
    ''' Read and written through the mFormUsageType field rather than an auto-property backing
    ''' field.
    ''' </summary>
    Friend Property FormUsageType() As formusageEnum
        Get
            Return mFormUsageType
        End Get
        Set(ByVal value As formusageEnum)
            mFormUsageType = value
        End Set
    End Property

    Friend Property DataGraphSet() As CGraphSet

#Region "INTERFACE"
    ''' <summary>
    ''' Collects the message into FORMGraph.ErrorMessages instead of displaying it; neither optional
    ''' argument is read.
    ''' </summary>
    Public Function MsgBoxtoErrorMsg(ByVal msg As String, Optional ByVal dummy As Object = Nothing, Optional ByVal dummy2 As Object = Nothing)
        FORMGraph.ErrorMessages.Add(msg)
    End Function


#Region " PROFILE Graph"

    ''---------------------------------------------------------------------------------------------
    ''	Show_ProfileSteady
    ''---------------------------------------------------------------------------------------------

    Private Sub Show_ProfileSteady(ByRef ErrorFlag As Boolean)
    End Sub

    Private Sub Show_ProfileSteadyGroups(ByRef ErrorFlag As Boolean)
        '''------------------------------------------------------------------------------
        '''   G R A P H   P R O F I L E   S T E A D Y
        '''
        '''------------------------------------------------------------------------------
    End Sub

    ''---------------------------------------------------------------------------------------------
    ''	Show_ProfileOnPathSteady
    ''---------------------------------------------------------------------------------------------

    Private Sub Show_ProfileOnPathSteady(ByRef ErrorFlag As Boolean)
    End Sub
#End Region

#Region "Transient"

#Region "Transient Junction Check and add/remove buttons"
    '---------------------------------------------------------------------"'
    '   Button: Add
    '---------------------------------------------------------------------'
    Private Sub BTN_AddJunction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_TransientJunctionsAddJunction.Click
        ' JctIndex is the position in GlobalMod.JctObj, not the user-visible junction number that
        ' the list item carries.
        Dim JctIndex As Integer
        Dim Key As String

        ' With nothing selected in the source list there is nothing to add.
        If lst_TransientJunctionsSelect.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' The selected item's Value holds the junction number stored by LoadJctsIntoTree, which
        ' JctIndexFromTag maps back to an array index.
        JctIndex = JctIndexFromTag(lst_TransientJunctionsSelect.SelectedItem.Value)
        Key = GlobalMod.JctObj(JctIndex).NumberAndName(True, 1, False)
        ' A repeat add does not duplicate the entry; it only highlights the existing one, and no
        ' flags are set.
        If ItemIsInList(lst_TransientJunctions, Key) Then
            lst_TransientJunctions.AFTListSetSelectedItem(Key, True)
            Exit Sub
        End If
        ' The target list holds one junction type at a time, so adding a different type replaces
        ' the whole list, and the graph title is marked for rebuilding.
        If ListHasDifferentJctType(lst_TransientJunctions, JctIndex) Then
            lst_TransientJunctions.AFTList.Clear()
            DirtyGraphTitle = True
        End If
        ' The list item carries the junction number as its value, matching how the source list was
        ' filled.
        lst_TransientJunctions.AFTListAdd(Key, GlobalMod.JctObj(JctIndex).Number)
        DirtyLegend = True
        ' Clearing the source selection means a second click does nothing until the user picks
        ' again.
        lst_TransientJunctionsSelect.SelectedIndex = -1
        btn_TransientJunctionsRemoveJunction.Enabled = True

        ' Parameter choices depend on which junctions are listed, so both parameter combos are
        ' reloaded and reset to their first entry whenever one is available.
        LoadParameterListBoxes(formusageEnum.formusageTransientWHJctData)
        With cmb_TransientJunctionsParameter
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
        With cmb_TransientJunctionsParameterY2
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
        DirtySet = True
        ValidateMe()
    End Sub
#End Region

#Region "Transient Pipe Section Check and add/remove buttons"

#Region "DataSelect form Selections Populating"


    Private Sub LoadParameterListBoxes(Optional ByRef LoadType As formusageEnum = formusageEnum.formusageAll)
        '''----------------------------------------------------------------------------------------
        '''    LoadParameterListBoxes 
        '''         LoadType
        '''----------------------------------------------------------------------------------------

    End Sub


    Private Sub LoadJctsIntoTree()
        '''-----------------------------------------------------------------------------------
        ''' LoadJctsIntoTree
        '''  Loads all Junctions with TransientOutput>0 into LST_TransientJunctionsSelect
        '''  when the form is first opened.  Tag is set to junction number in LST 
        '''-----------------------------------------------------------------------------------

        Dim I As Integer
        Dim J As Integer
        ' JctList is filled by CommonSort.SortedObjects with junction indices in sort order and is
        ' read from index 1 to MaxJctIndex.
        Dim JctList(1) As Integer
        CommonSort.SortedObjects(objtypesEnum.objtypeJct, CommonSort.sortsetEnum.sortsetAll, GlobalMod.MaxJctIndex, JctList, 0)
        With lst_TransientJunctionsSelect
            .AFTList.Clear()
            For I = 1 To GlobalMod.MaxJctIndex
                J = JctList(I)
                ' Only junctions whose TransientOutput is nonzero are offered.
                If GlobalMod.JctObj(J).TransientOutput <> 0 Then
                    .AFTListAdd(GlobalMod.JctObj(J).NumberAndName(True, 1, False), GlobalMod.JctObj(J).Number)
                End If
            Next
            ' When no junction qualifies, two placeholder rows with value -1 are shown, and the
            ' Add button is disabled so they can never be added.
            If .Items.Count = 0 Then
                .AFTListAdd("No junction data saved.", -1)
                .AFTListAdd("  (See Transient Control window)", -1)
                btn_TransientJunctionsAddJunction.Enabled = False
            End If
        End With
    End Sub

    Private Sub LoadPipeSectionsIntoPFATree()
    End Sub

    Private Sub LoadPipeSectionsIntoTree()
        '''-----------------------------------------------------------------------------------
        ''' LoadPipeSectionsIntoTree
        '''-----------------------------------------------------------------------------------

    End Sub

    Private Sub BTN_AddPipe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_TransientPipeSelectAddPipe.Click

        ' The currently selected tree node is passed directly; AddNode returns without change when
        ' it is Nothing.
        AddNode(TVW_TransientPipeSelect.SelectedNode, lst_TransientPipeSections)
        btn_TransientPipeSelectRemovePipe.Enabled = True
        ValidateMe()
    End Sub

    Public Sub AddNode(ByVal node As TreeNode, ByVal list As AFTListBox)
        '''------------------------------------------------------------------------
        ''' AddNode - The Node tag is used to identify which section or junction 
        '''   is being selected.
        '''
        '''------------------------------------------------------------------------

        Dim Pipenum As Integer
        Dim PipeType As String
        Dim IStation As Integer
        Dim SectionType As String
        Dim Key As String

        If node Is Nothing Then Exit Sub
        ' Tags are a two-letter kind prefix followed by the pipe index in characters 3 to 8. For
        ' example, "pi000012" gives Pipenum 12, IStation 0 and the label "Inlet".
        Pipenum = CInt(Mid(CStr(node.Tag), 3, 6))
        PipeType = Strings.Left(CStr(node.Tag), 2)
        If PipeType = "pi" Then
            IStation = 0
            SectionType = "Inlet"
        ElseIf PipeType = "pe" Then
            ' The outlet is stored as the negative section count. With 10 sections, "pe" gives
            ' IStation -10 and the label "Outlet".
            IStation = -PipeObj(Pipenum).NSections
            SectionType = "Outlet"
        ElseIf PipeType = "po" Then
            ' A station tag must be longer than 9 characters; shorter "po" tags and unknown
            ' prefixes add nothing.
            If Len(node.Tag) > 9 Then
                IStation = CInt(RightX(CStr(node.Tag), 9))
                SectionType = ToSTR(IStation)
                ' Only the PFA station list renames the end stations. With 10 sections, station 10
                ' there is labelled "Outlet" but keeps the positive value 10.
                If list Is lst_PFAPipeStationSelected Then
                    If IStation = 0 Then
                        SectionType = "Inlet"
                    ElseIf IStation = GlobalMod.PipeObj(Pipenum).NSections Then
                        SectionType = "Outlet"
                    End If
                End If
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        ' The key is "P", the pipe number, a tab and the label. Two tags that produce the same
        ' label for the same pipe therefore yield one key and are not added twice.
        Key = "P" & ToSTR(GlobalMod.PipeObj(Pipenum).Number) & vbTab & SectionType
        If ItemIsInList(list, Key) Then
        Else
            list.AFTListAdd(Key, IStation)
            DirtyLegend = True
        End If
        ' Whether new or already present, the item ends up selected and the set is marked dirty.
        list.AFTListSetSelectedItem(Key, True)
        DirtySet = True
    End Sub
#End Region

#End Region

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        '''----------------------------------------------------------------------------------
        ''' BTN_Cancel_Click
        ''' Enabled for transient output form only
        ''' --> Cancels the request and closes the form
        '''''''----------------------------------------------------------------------------------

        SaveFormSet()
        ' The form set is saved before the transient output file is closed; the dialog then
        ' returns Cancel.
        TransOutFile.CloseFile(False)
        DialogResult = DialogResult.Cancel
        Close()
    End Sub


    Private Sub BTN_ClearJunctions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_TransientJunctionsClearJunctions.Click
        ' An empty list leaves nothing to remove, so the Remove button is disabled until something
        ' is added again.
        lst_TransientJunctions.AFTList.Clear()
        btn_TransientJunctionsRemoveJunction.Enabled = False
        DirtySet = True
        ValidateMe()
    End Sub

    Private Sub BTN_ClearPipes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_TransientPipeSelectClearPipes.Click
        ' Mirrors the junction clear: empty the list, disable Remove, mark dirty and revalidate.
        lst_TransientPipeSections.AFTList.Clear()
        btn_TransientPipeSelectRemovePipe.Enabled = False
        DirtySet = True
        ValidateMe()
    End Sub

    Private Sub BTN_ForceDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_ForcesComponentsDefault.Click
    End Sub


    ''' <summary>
    ''' Index selects the action: 0 all, 1 none, 2 invert, 3 one only, and 4 a pick through
    ''' SelectSpecialForm. Indexes 0 to 3 map to ListSelect codes -1, 0, 1 and 2, or 3 for junction
    ''' lists.
    ''' </summary>
    Private Sub SelectList(ByRef Index As Integer, ByRef List1 As AFTCheckedListBox, Optional ByRef IsJctListBox As Boolean = False)
        '''----------------------------------------------------------------------------------------
        ''' Select All, None, invert or show the one
        '''----------------------------------------------------------------------------------------

        Dim Value As Integer
        Dim I As Integer
        Dim J As Integer
        ' ListType starts False and is never changed here, so lookups always go through the
        ' object's Number rather than the raw dialog value.
        Dim ListType As Boolean = False
        Dim FRM As SelectSpecialForm

        Select Case Index
            Case 0 'select all
                ListSelect(-1, List1, ListType)
            Case 1 'none
                ListSelect(0, List1, ListType)
            Case 2 'invert
                ListSelect(1, List1, ListType)
            Case 3 'select one only (all but first one)
                If Not IsJctListBox Then ListSelect(2, List1, ListType) Else ListSelect(3, List1, ListType)

            Case 4 'select the ones checked on the list above
                ' The junction branch mirrors List1's highlight state (GetSelected and
                ' SetSelected), while the pipe branch below mirrors its check marks.
                If IsJctListBox Then
                    FRM = New SelectSpecialForm
                    With FRM
                        .AllowOnlyObjType = AllowOnlyTypeEnum.AllowOnlyJunctions
                        ' Pre-checks each dialog entry so the dialog opens showing List1's current
                        ' selection.
                        For I = 0 To .LST_ShowJcts.Items.Count - 1
                            Value = .LST_ShowJcts.Items(I).Value
                            If ListType Then
                                J = List1.AFTListGetIndex(Value)
                            Else
                                J = List1.AFTListGetIndex(JctObj(Value).Number)
                            End If
                            ' Any index outside List1's range is skipped, so dialog entries with
                            ' no matching list item are left unchanged.
                            If J >= 0 And J <= List1.Items.Count - 1 Then
                                If List1.GetSelected(J) Then
                                    .LST_ShowJcts.SetItemChecked(I, True)
                                Else
                                    .LST_ShowJcts.SetItemChecked(I, False)
                                End If
                            End If
                        Next I
                        ' Cancelling the dialog leaves List1 untouched; only OK copies the
                        ' dialog's checks back.
                        If FRM.ShowDialog() = DialogResult.OK Then
                            ' The list is hidden while each item is changed and is shown again
                            ' after the loop.
                            List1.Visible = False
                            For I = 0 To .LST_ShowJcts.Items.Count - 1
                                Value = .LST_ShowJcts.Items(I).Value
                                If ListType Then
                                    J = List1.AFTListGetIndex(Value)
                                Else
                                    J = List1.AFTListGetIndex(GlobalMod.JctObj(Value).Number)
                                End If
                                If J >= 0 And J <= List1.Items.Count - 1 Then
                                    If .LST_ShowJcts.GetItemChecked(I) Then
                                        List1.SetSelected(J, True)
                                    Else
                                        List1.SetSelected(J, False)
                                    End If
                                End If
                            Next I
                            List1.Visible = True
                        End If
                    End With
                Else
                    FRM = New SelectSpecialForm
                    With FRM
                        ' The same pre-check and copy-back as the junction branch, restricted to
                        ' pipes and using check marks.
                        .AllowOnlyObjType = AllowOnlyTypeEnum.AllowOnlyPipes
                        For I = 0 To .LST_ShowPipes.Items.Count - 1
                            Value = .LST_ShowPipes.Items(I).Value
                            If ListType Then
                                J = List1.AFTListGetIndex(Value)
                            Else
                                J = List1.AFTListGetIndex(GlobalMod.PipeObj(Value).Number)
                            End If
                            If J >= 0 And J <= List1.Items.Count - 1 Then
                                If List1.GetItemChecked(J) Then
                                    .LST_ShowPipes.SetItemChecked(I, True)
                                Else
                                    .LST_ShowPipes.SetItemChecked(I, False)
                                End If
                            End If
                        Next I
                        If FRM.ShowDialog() = DialogResult.OK Then
                            List1.Visible = False
                            For I = 0 To .LST_ShowPipes.Items.Count - 1
                                Value = .LST_ShowPipes.Items(I).Value
                                If ListType Then
                                    J = List1.AFTListGetIndex(Value)
                                Else
                                    J = List1.AFTListGetIndex(GlobalMod.PipeObj(Value).Number)
                                End If
                                If J >= 0 And J <= List1.Items.Count - 1 Then
                                    If .LST_ShowPipes.GetItemChecked(I) Then
                                        List1.SetItemChecked(J, True)
                                    Else
                                        List1.SetItemChecked(J, False)
                                    End If
                                End If
                            Next I
                            ' After the checks are copied back, any highlighted row is cleared,
                            ' leaving only the check state.
                            List1.SelectedIndex = -1
                            List1.Visible = True
                        End If
                    End With
                End If
                ' Reached from both branches of case 4, so the dialog is disposed whether or not
                ' OK was pressed.
                FRM.Dispose()
        End Select
    End Sub

    Private Sub BTN_IncludeFriction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub
#End Region

#End Region

End Class
