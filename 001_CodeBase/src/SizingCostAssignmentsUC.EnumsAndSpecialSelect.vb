Option Strict Off
Option Explicit On


Partial Public Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

#Region "enums, Constants and Module-Wide Variables"
    ''' <summary>
    ''' First grid row below the two fixed header rows.
    ''' </summary>
    Private Const GRDRowPipe As Integer = 2
    Private Const numheaderrows As Integer = 2

    Private Enum groupNameListUseType
        Rename = 0
        Delete = 1
        MoveTo = 2
    End Enum
    Private Enum optbuttonIconsEnum
        optbuttonNothing = -1
        optbuttonPipeParameters = 0
        optbuttonPumpParameters = 1
        optbuttonControlValveParameters = 2
        optbuttonGeneralJctParameters = 3
    End Enum
    Private Enum grdRows
        ''' <summary>
        ''' Three header rows come before the data, so object rows start at FirstDataRow = 3.
        ''' </summary>
        Header1 = 0
        Header2 = 1
        Header3 = 2
        FirstDataRow = 3
    End Enum
    Private Enum sizecostTypeEnum
        sizecostPipes = 0
        sizecostPumps = 1
        sizecostCVs = 2
        sizecostJcts = 3
    End Enum

#End Region

#Region "Select Buttons Controls"

    Private Sub BTN_Select_Workspace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Select_Workspace.Click
        Dim RowNum As Integer
        Dim SelectExists As Boolean
        Dim CurrentObjTag As Integer

        With GRD_SizeCostAssignments
            Try
                ' Rows are matched on selection state only for the active object type. Grid rows
                ' hold object tags in RowData, which index PipeObj or JctObj.
                Select Case CType(ActiveSizeCostObjType, sizecostTypeEnum)
                    Case sizecostTypeEnum.sizecostPipes
                        For RowNum = GRDRowPipe To .Rows - 1
                            CurrentObjTag = CType(.RowData(RowNum), Integer)
                            GridSelectionArray(RowNum) = PipeObj(CurrentObjTag).Selected
                            SetGridRowColors(ActiveSizeCostObjType, RowNum)
                        Next RowNum
                    ' This case has no body, and VB does not fall through to the next Case, so
                    ' pump rows are left unchanged.
                    Case sizecostTypeEnum.sizecostPumps
                    Case sizecostTypeEnum.sizecostJcts
                        For RowNum = GRDRowPipe To .Rows - 1
                            CurrentObjTag = CType(.RowData(RowNum), Integer)
                            GridSelectionArray(RowNum) = JctObj(CurrentObjTag).Selected
                            SetGridRowColors(ActiveSizeCostObjType, RowNum)
                        Next RowNum
                    Case Else
                        'can put code in for other object types.

                End Select
            Finally
                ' Refresh runs in Finally so the grid repaints even if a lookup fails part way.
                .Refresh()
            End Try
        End With

        UpdateSelectionCount()
        SetButtonsSelected()
    End Sub

    Private Sub BTN_Select_Special_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Select_Special.Click
        Dim OptionSelect As Short
        Dim TempForm As SelectSpecialForm
        Dim RowNum As Integer
        Dim ListRowNum As Integer
        Dim CurrentObjTag As Integer
        Cursor.Current = Cursors.WaitCursor

        TempForm = New SelectSpecialForm
        With TempForm

            Select Case CType(ActiveSizeCostObjType, sizecostTypeEnum)
                Case sizecostTypeEnum.sizecostPipes
                    .AllowOnlyObjType = PIPEOBJECT

                    ' Pre-checks the dialog list with the rows already selected in the grid, so
                    ' the dialog opens showing the current selection.
                    For RowNum = GRDRowPipe To GRD_SizeCostAssignments.Rows - 1
                        If GridSelectionArray(RowNum) Then
                            CurrentObjTag = CType(GRD_SizeCostAssignments.RowData(RowNum), Integer)
                            ListRowNum = .LST_ShowPipes.AFTListGetIndex(CurrentObjTag)
                            .LST_ShowPipes.SetItemChecked(ListRowNum, True)
                        End If
                    Next RowNum
                    ' The wait cursor is reset before the modal dialog opens.
                    Cursor.Current = Cursors.Default

                    TempForm.ShowDialog(Me)
                    ' On cancel, the grid selection is left as it was, but the buttons are still
                    ' refreshed at ExitPart.
                    If FormWasCancelled(CType(TempForm, Form)) Then GoTo ExitPart

                    'select rows and update counters
                    ClearGridSelections()
                    ' The grid selection was cleared first, so rows unchecked in the dialog become
                    ' deselected. Only rows checked there are reselected.
                    For RowNum = GRDRowPipe To GRD_SizeCostAssignments.Rows - 1
                        CurrentObjTag = CType(GRD_SizeCostAssignments.RowData(RowNum), Integer)
                        ListRowNum = .LST_ShowPipes.AFTListGetIndex(CurrentObjTag)
                        If .LST_ShowPipes.GetItemChecked(ListRowNum) Then
                            GridSelectionArray(RowNum) = True
                            SetGridRowColors(ActiveSizeCostObjType, RowNum)
                        End If
                    Next RowNum
                    GRD_SizeCostAssignments.Refresh()
                    UpdateSelectionCount() 'update status line.

                Case sizecostTypeEnum.sizecostPumps
                    'Sizing special for pumps not yet defined

                Case sizecostTypeEnum.sizecostCVs
                    'Sizing special for Control valves not yet defined

                Case sizecostTypeEnum.sizecostJcts
                    'Sizing special for jcts not yet defined


            End Select
ExitPart:
        End With
        TempForm.Dispose()
        TempForm = Nothing
        'AmbiguousSelect handled in selectspecialform
        SetButtonsSelected()
    End Sub
#End Region

#Region "Moving Groups between lists"

    ''' <summary>
    ''' Clicking the picture beside a button runs the same handler as the button.
    ''' </summary>
    Private Sub PIC_RenameGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_RenameGroup.Click
        BTN_RenameGroup_Click(Me.BTN_RenameGroup, New System.EventArgs())
    End Sub

    Private Sub PIC_DeleteGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_DeleteGroup.Click
        BTN_DeleteGroup_Click(Me.BTN_DeleteGroup, New System.EventArgs())
    End Sub

    Private Sub PIC_MoveSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_MoveSelected.Click
        BTN_MoveSelected_Click(Me.BTN_MoveSelected, New System.EventArgs())
    End Sub

    Private Sub UpdateChildScenarioGroups(ByVal GroupType As CGroup.grouptypeEnum, ByVal ObjType As COMPDATA.objtypesEnum, ByVal ObjTag As Integer, ByVal OldGroupIndex As Integer, ByVal NewGroupIndex As Integer)
        Dim ChildGroupIndex As Integer
        Dim NewChildGroupIndex As Integer
        Dim ChildNum As Integer
        Dim GroupNameToFind As String
        Dim DestinationGroupName As String
        Dim FoundChildHasGroupMember As Boolean
        Dim OldGroupName As String


        FoundChildHasGroupMember = False
        If OldGroupIndex > 0 Then OldGroupName = WkspGroups(OldGroupIndex).GroupName
        If NewGroupIndex > 0 Then DestinationGroupName = WkspGroups(NewGroupIndex).GroupName

        ' Only descendants of the active scenario are updated, and disconnected descendants are
        ' skipped.
        For ChildNum = 1 To ScenarioMgr.NumScenarios
            If ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario(ChildNum).FullPath, ScenarioMgr.ActiveScenario.FullPath) And ScenarioMgr.Scenario(ChildNum).DisconnectedFlag = False Then
                FoundChildHasGroupMember = False
                'if olddgroudindex=-1 then its the pseudo group "Ungroupped" move object from all scenario groups of the correct grouptype to 
                'new group.
                If OldGroupIndex = -1 Then
                    For ChildGroupIndex = 1 To ScenarioMgr.Scenario(ChildNum).NumScenarioGroups
                        If ScenarioMgr.Scenario(ChildNum).ScenarioGroup(ChildGroupIndex).GroupType = GroupType Then
                            Select Case GroupType
                                Case CGroup.grouptypeEnum.grouptypeCommonSize
                                    If ScenarioMgr.Scenario(ChildNum).ScenarioGroup(ChildGroupIndex).IsPipeInGroup(ObjTag) Then
                                        FoundChildHasGroupMember = True
                                        Exit For
                                    End If
                                Case Else
                                    If ScenarioMgr.Scenario(ChildNum).ScenarioGroup(ChildGroupIndex).IsJctInGroup(ObjTag) Then
                                        FoundChildHasGroupMember = True
                                        Exit For
                                    End If
                            End Select
                        End If
                    Next ChildGroupIndex
                    If Not FoundChildHasGroupMember Then ChildGroupIndex = 0

                Else
                    ' Child groups are matched by workspace group name and type, not by index,
                    ' because a child's group indexes can differ from the workspace's. Index 0
                    ' means the child has no such group (or the object was in no group).
                    ChildGroupIndex = ScenarioMgr.Scenario(ChildNum).GetScenarioGroupIndex(OldGroupName, GroupType)
                    Select Case GroupType
                        Case CGroup.grouptypeEnum.grouptypeCommonSize
                            If ChildGroupIndex > 0 AndAlso ScenarioMgr.Scenario(ChildNum).ScenarioGroup(ChildGroupIndex).IsPipeInGroup(ObjTag) Then
                                FoundChildHasGroupMember = True
                            End If
                        Case Else
                            If ChildGroupIndex > 0 AndAlso ScenarioMgr.Scenario(ChildNum).ScenarioGroup(ChildGroupIndex).IsJctInGroup(ObjTag) Then
                                FoundChildHasGroupMember = True
                            End If
                    End Select
                End If

                ' Selection into a group from the pseudo group leaves any child that already has
                ' the object in a group of this type unchanged.
                If OldGroupIndex = -1 And FoundChildHasGroupMember Then
                    'if old group ==-1 then selection was only added if no child had object in a group of right type.
                    '...so make sure none of fhte child scenarios descendants have object in any
                ElseIf OldGroupIndex > 0 And Not (FoundChildHasGroupMember) Then
                    'need to add object to group with same name in the child scenario. 
                    'This should not be a problem but the group might not have been created yet if a scenario is created between 
                    'when the group list in the workspace is loaded and enable parent/child group copy is checked as with the initial implementation.
                Else
                    ' The object is removed from the old child group before it is added to the new
                    ' one, so it ends up in only one group of the child.
                    If ChildGroupIndex > 0 Then
                        Select Case GroupType
                            Case CGroup.grouptypeEnum.grouptypeCommonSize
                                ScenarioMgr.Scenario(ChildNum).ScenarioGroup(ChildGroupIndex).RemovePipe(ObjTag, False)
                            Case Else
                                ScenarioMgr.Scenario(ChildNum).ScenarioGroup(ChildGroupIndex).RemoveJct(ObjTag, False)
                        End Select
                        ' Flags the child's group data as changed after each removal or addition.
                        ScenarioMgr.Scenario(ChildNum).ScenarioGroupDataIsDirty = True
                    End If
                    ' When NewGroupIndex is not positive, the object is only removed and no
                    ' destination group is looked up.
                    If NewGroupIndex > 0 Then
                        NewChildGroupIndex = ScenarioMgr.Scenario(ChildNum).GetScenarioGroupIndex(DestinationGroupName, GroupType)
                        ' A child without its own copy of the destination group (index 0) has no
                        ' group to add to.
                        If NewChildGroupIndex > 0 Then
                            Select Case GroupType
                                Case CGroup.grouptypeEnum.grouptypeCommonSize
                                    ScenarioMgr.Scenario(ChildNum).ScenarioGroup(NewChildGroupIndex).AddPipe(ObjTag)
                                Case Else
                                    ScenarioMgr.Scenario(ChildNum).ScenarioGroup(NewChildGroupIndex).AddJct(ObjTag)
                            End Select
                            ScenarioMgr.Scenario(ChildNum).ScenarioGroupDataIsDirty = True
                        End If
                    End If
                End If


            End If
        Next ChildNum
    End Sub

    Private Sub FRM_ButtonHolder_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles FRM_ButtonHolder.Paint
        'Fill a black line along the control's left edge, over the rows being repainted. Width is passed in here in pixels. 
        e.Graphics.FillRectangle(Brushes.Black, 0, e.Graphics.ClipBounds.Top, 3, e.Graphics.ClipBounds.Height)

    End Sub

#End Region
End Class
