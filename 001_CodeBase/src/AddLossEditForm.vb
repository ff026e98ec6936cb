' Lets the user browse, add, edit and delete fitting/loss items held in COMPDATA.AddLossMgr, shown
' in a tree beside an information area of combos and text boxes. Tree nodes carry tags of the form
' "I" plus the item index; GetAddLossIndex turns a tag back into an index, and the tree's
' AfterSelect handler uses it to show that item read-only through LoadInfoArea. WorkingLossIndex
' holds the form's state: -1 while a new item is being entered, 0 when nothing is selected, and
' otherwise the index of the item being shown or edited. New or Edit reloads the area in editable
' form and arms Accept and Cancel. Accept writes the item into AddLossMgr and through CUSTOM,
' recomputes its category with SetTypeInfo and rebuilds the tree. LoadFlag is raised around
' programmatic fills so the combo change handlers skip their cascading refills.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Friend Class AddLossEditForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checked by the Category, Geometry and Type change handlers; ClearInfoArea and LoadInfoArea
    ''' raise it for their whole run and lower it at the end, so their fills do not start dependent
    ''' refills.
    ''' </summary>
    Private LoadFlag As Boolean  'Set when loading the information area so change events are ignored
    ''' <summary>
    ''' -1 while a new item is being entered (set by BTN_New), 0 when no item is selected, otherwise
    ''' the AddLossMgr index of the selected item; the Accept, Cancel and Delete handlers branch on
    ''' these ranges.
    ''' </summary>
    Private WorkingLossIndex As Integer  'Working Add-Loss Index

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Empties the information area. Each combo gets a BindStart/BindEnd pair with nothing added
    ''' between them, and text boxes and labels are blanked, all under LoadFlag so the change
    ''' handlers do nothing. Called on form load, after a delete, when a category node is clicked
    ''' and when a new entry is cancelled.
    ''' </summary>
    Private Sub ClearInfoArea()

        LoadFlag = True

        'Input Info

        CMB_Source.BindStart()
        CMB_Source.BindEnd()

        CMB_Category.BindStart()
        CMB_Category.BindEnd()

        CMB_Type.BindStart()
        CMB_Type.BindEnd()

        CMB_SubType.BindStart()
        CMB_SubType.BindEnd()

        CMB_Geometry.BindStart()
        CMB_Geometry.BindEnd()
        TXT_GeometryValue.Text = ""

        CMB_LossModel.BindStart()
        CMB_LossModel.BindEnd()

        TXT_LossValue.Text = ""
        TXT_Reference.Text = ""


        LBL_DBDesc.Text = ""
        LBL_FileName.Text = ""

        LoadFlag = False


        ' Runs after LoadFlag is lowered and disables the item-info container; BTN_New and the
        ' tree click handler call the same routine with True to open it again.
        CommonControls.EnableControlsInContainer(Me, FRM_ItemInfo, False, False, True)


    End Sub

    ''' <summary>
    ''' Searches only the top-level nodes of the tree, comparing each tag's decoded index with
    ''' LossIndex. The result is 0 both when the first node matches and when nothing matches, so a
    ''' caller cannot tell these apart.
    ''' </summary>
    Private Function GetNodeIndexForLossIndex(ByRef LossIndex As Integer) As Integer
        'Returns the index for the tree node associated with the given add-loss index

        If EXE_Mode Then On Error GoTo 0

        Dim i As Integer
        Dim NodeIndex As Integer
        Dim oNodes As System.Windows.Forms.TreeNodeCollection

        NodeIndex = 0
        oNodes = TVW_AddLosses.Nodes
        For i = 0 To oNodes.Count - 1
            If GetAddLossIndex(oNodes(i).Tag) = LossIndex Then
                'Found it
                NodeIndex = i
                Exit For
            End If
        Next i
        oNodes = Nothing
        GetNodeIndexForLossIndex = NodeIndex

    End Function

    ''' <summary>
    ''' Fills the information area for LossIndex. With DisplayDataOnly each combo gets only the
    ''' item's own entry and every control is disabled. Otherwise the area is set up for editing:
    ''' LossIndex &gt; 0 means an existing item, and anything else (BTN_New passes -1) means a new
    ''' one. Because LoadFlag is held throughout, the category and type handlers do not cascade, so
    ''' this routine does the cascade itself in the order category, type, subtype, geometry.
    ''' </summary>
    Private Sub LoadInfoArea(ByRef LossIndex As Integer, ByRef DisplayDataOnly As Boolean)

        Dim ListIndex As Integer
        Dim DBDesc As String
        Dim FileName As String
        Dim CurrentCategory As CAddLoss.addlossCatEnum
        Dim CategoryIndex As Integer
        Dim TypeIndex As Integer

        ' In EXE_Mode, On Error GoTo 0 turns error handling off, so a runtime error here
        ' propagates to the caller.
        If EXE_Mode Then On Error GoTo 0

        LoadFlag = True

        If DisplayDataOnly Then
            'Just output data to labels
            With COMPDATA.AddLossMgr.AddLossItem(LossIndex)
                ' A DBSourceNum of 0 or less means no database is linked, so both labels are
                ' blanked.
                If .DBSourceNum > 0 Then
                    DBDesc = COMPDATA.DatabaseObj(.DBSourceNum).Description
                    FileName = COMPDATA.DatabaseObj(.DBSourceNum).FileName
                Else
                    DBDesc = ""
                    FileName = ""
                End If
            End With
            LBL_DBDesc.Text = DBDesc
            LBL_FileName.Text = FileName

            'Input Info

            With COMPDATA.AddLossMgr.AddLossItem(LossIndex)

                CMB_Source.BindStart()
                CMB_Source.AFTListAdd(COMPDATA.AddLossMgr.GetSourceTextFromNumber(.Source), -1)
                CMB_Source.BindEnd()
                ' Each display-only combo holds a single entry, which is selected so the disabled
                ' combo still shows the item's value.
                CMB_Source.SelectedItem = CMB_Source.AFTList(0)
                CommonControls.EnableComboBox(CMB_Source, False, False)

                CMB_Category.BindStart()
                CMB_Category.AFTListAdd(COMPDATA.AddLossMgr.GetAddLossCatText(.Category, 0), .Category)
                CMB_Category.BindEnd()
                CMB_Category.SelectedItem = CMB_Category.AFTList(0)
                CommonControls.EnableComboBox(CMB_Category, False, False)

                CMB_Type.BindStart()
                ' Display-only type and source entries carry the value -1.
                ' CMB_Type_SelectedIndexChanged stops on a -1 type value, so these single entries
                ' cannot start a subtype refill.
                CMB_Type.AFTListAdd(.AddLossType, -1)
                CMB_Type.BindEnd()
                CMB_Type.SelectedItem = CMB_Type.AFTList(0)
                CommonControls.EnableComboBox(CMB_Type, False, False)


                ' When the subtype is empty the combo is not rebound, so it keeps whatever the
                ' last fill left; only its enabled state is set below.
                If (Len(.AddLossSubType) > 0) Then
                    CMB_SubType.BindStart()
                    CMB_SubType.AFTListAdd(.AddLossSubType, -1)
                    CMB_SubType.BindEnd()
                    CMB_SubType.SelectedItem = CMB_SubType.AFTList(0)
                End If

                CommonControls.EnableComboBox(CMB_SubType, False, False)


                CMB_Geometry.BindStart()
                CMB_Geometry.AFTListAdd(COMPDATA.AddLossMgr.GetGeometryTextFromNumber(.AddLossGeometry), .AddLossGeometry)
                CMB_Geometry.BindEnd()
                CMB_Geometry.SelectedItem = CMB_Geometry.AFTList(0)

                CommonControls.EnableComboBox(CMB_Geometry, False, False)
                ' With no geometry, the value box is disabled and left unwritten; otherwise the
                ' stored value is shown.
                If .AddLossGeometry = CAddLoss.addlossGeometryEnum.addlossGeometryNone Then
                    CommonControls.EnableTextBox(TXT_GeometryValue, False, False, True)
                Else
                    TXT_GeometryValue.Text = ToSTR(.AddLossGeometryValue)
                    CommonControls.EnableTextBox(TXT_GeometryValue, False, False, False)
                End If

                ' BTN_Accept saves flange items as constant K with a value of 0. Here they show
                ' that model and the text "0", and the loss-model and loss-value controls are
                ' hidden.
                If (.Category = CAddLoss.addlossCatEnum.addlossCatFlange) Then
                    CMB_LossModel.BindStart()
                    CMB_LossModel.AFTListAdd(COMPDATA.AddLossMgr.GetLossModelTextFromNumber(lossModelEnum.lossModelKConstant), -1)
                    CMB_LossModel.BindEnd()
                    CMB_LossModel.SelectedItem = CMB_LossModel.AFTList(0)
                    TXT_LossValue.Text = "0"
                    LBL_LossModel.Visible = False
                    CMB_LossModel.Visible = False
                    LBL_LossValue.Visible = False
                    TXT_LossValue.Visible = False
                Else
                    CMB_LossModel.BindStart()
                    CMB_LossModel.AFTListAdd(COMPDATA.AddLossMgr.GetLossModelTextFromNumber(.LossModelType), -1)
                    CMB_LossModel.BindEnd()
                    CMB_LossModel.SelectedItem = CMB_LossModel.AFTList(0)
                    CommonControls.EnableComboBox(CMB_LossModel, False, False)
                    ' Only the constant-K and K/fT models have a single number to show. The other
                    ' listed models leave the value box disabled and unwritten, and a model
                    ' outside these cases touches the box not at all.
                    Select Case .LossModelType
                        Case lossModelEnum.lossModelKConstant, lossModelEnum.lossModelKdivfT
                            'Setting Loss Value Enabled = False
                            TXT_LossValue.Text = ToSTR(.LossValue)
                            CommonControls.EnableTextBox(TXT_LossValue, False, False, False)
                        Case lossModelEnum.lossModelCraneSmthBend, lossModelEnum.lossModelKvsDdivfT, lossModelEnum.lossModelKvsD
                            CommonControls.EnableTextBox(TXT_LossValue, False, False, True)
                        Case lossModelEnum.lossModelPolynomial, lossModelEnum.lossModelKVariable
                            CommonControls.EnableTextBox(TXT_LossValue, False, False, True)
                    End Select
                End If

                TXT_Reference.Text = .Reference
                CommonControls.EnableTextBox(TXT_Reference, False, False, False)


            End With

        Else
            'Load fields in information area
            If LossIndex > 0 Then
                ' An existing item shows its own database, or blank labels when it has none.
                If COMPDATA.AddLossMgr.AddLossItem(LossIndex).DBSourceNum > 0 Then
                    DBDesc = COMPDATA.DatabaseObj(COMPDATA.AddLossMgr.AddLossItem(LossIndex).DBSourceNum).Description
                    FileName = COMPDATA.DatabaseObj(COMPDATA.AddLossMgr.AddLossItem(LossIndex).DBSourceNum).FileName
                Else
                    DBDesc = ""
                    FileName = ""
                End If
            Else
                ' A new item (LossIndex 0 or below) takes its description and file name from
                ' DatabaseObj(2).
                DBDesc = COMPDATA.DatabaseObj(2).Description
                FileName = COMPDATA.DatabaseObj(2).FileName
            End If

            LBL_DBDesc.Text = DBDesc
            LBL_FileName.Text = FileName

            'Input Info 
            CMB_Source.BindStart()
            ' Source cannot be edited: an existing item keeps its own, and a new one shows user
            ' source, which is the Source BTN_Accept gives new items.
            If (LossIndex > 0) Then
                CMB_Source.AFTListAdd(COMPDATA.AddLossMgr.GetSourceTextFromNumber(COMPDATA.AddLossMgr.AddLossItem(LossIndex).Source), -1)
            Else
                CMB_Source.AFTListAdd(COMPDATA.AddLossMgr.GetSourceTextFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser), -1)
            End If
            CMB_Source.BindEnd()
            CMB_Source.SelectedItem = CMB_Source.AFTList(0)
            CommonControls.EnableComboBox(CMB_Source, False, False)

            CMB_Category.BindStart()
            ' An existing item's category is locked to its single entry. A new item gets every
            ' category from addlossCatElbow through 7 with the combo enabled, and the first entry
            ' is preselected.
            If (LossIndex > 0) Then
                CMB_Category.AFTListAdd(COMPDATA.AddLossMgr.GetAddLossCatText(COMPDATA.AddLossMgr.AddLossItem(LossIndex).Category, 0), COMPDATA.AddLossMgr.AddLossItem(LossIndex).Category)
                CommonControls.EnableComboBox(CMB_Category, False, False)
            Else
                For CurrentCategory = CAddLoss.addlossCatEnum.addlossCatElbow To 7
                    CMB_Category.AFTListAdd(COMPDATA.AddLossMgr.GetAddLossCatText(CurrentCategory, 0), CurrentCategory)
                Next CurrentCategory
                CommonControls.EnableComboBox(CMB_Category, True, False)
            End If
            CMB_Category.BindEnd()
            CMB_Category.SelectedItem = CMB_Category.AFTList(0)

            ' This category value drives the type, subtype and geometry fills below; the category
            ' handler's refill is skipped while LoadFlag is set.
            CategoryIndex = CMB_Category.SelectedItem.value

            With COMPDATA.AddLossMgr.AddLossCategory(CategoryIndex)

                .FillLossTypeCombo(CMB_Type, False)
                If (LossIndex > 0) Then
                    CommonControls.Change_ComboBox_ListIndex(CMB_Type, COMPDATA.AddLossMgr.AddLossItem(LossIndex).AddLossType, False, False, False)
                End If

                CommonControls.EnableComboBox(CMB_Type, True, False)

                ' TypeIndex comes from whichever type entry is selected at this point, either the
                ' stored type of an existing item or the fill's choice for a new one, so the
                ' subtype list matches the type shown.
                TypeIndex = CMB_Type.SelectedItem.value

                .FillLossSubTypeCombo(CMB_SubType, TypeIndex, True)
                If (LossIndex > 0) Then
                    ' An empty stored subtype selects the first entry of the refilled subtype
                    ' list.
                    If (Len(COMPDATA.AddLossMgr.AddLossItem(LossIndex).AddLossSubType) > 0) Then
                        CommonControls.Change_ComboBox_ListIndex(CMB_SubType, COMPDATA.AddLossMgr.AddLossItem(LossIndex).AddLossSubType, False, False, False)
                    Else
                        CMB_SubType.SelectedIndex = 0
                    End If
                End If
                CommonControls.EnableComboBox(CMB_SubType, True, False)
                ' The geometry list depends only on the category, so it is filled once the
                ' category is known.
                .FillGeometryComboForCategory(CMB_Geometry, False)

            End With
            CommonControls.EnableComboBox(CMB_Geometry, True, False)

            If (LossIndex > 0) Then
                ' A result of -1 is treated as not found, and the selection made by the geometry
                ' fill is then left as it is.
                ListIndex = CMB_Geometry.AFTListGetIndex(COMPDATA.AddLossMgr.AddLossItem(LossIndex).AddLossGeometry)
                If (ListIndex > -1) Then CMB_Geometry.SelectedIndex = ListIndex
                If COMPDATA.AddLossMgr.AddLossItem(LossIndex).AddLossGeometry = CAddLoss.addlossGeometryEnum.addlossGeometryNone Then
                    CommonControls.EnableTextBox(TXT_GeometryValue, False, False, True)
                Else
                    TXT_GeometryValue.Text = ToSTR(COMPDATA.AddLossMgr.AddLossItem(LossIndex).AddLossGeometryValue)
                    CommonControls.EnableTextBox(TXT_GeometryValue, True, False, False)
                End If
            Else
                ' For a new item, the value box is enabled unless the preselected geometry is
                ' None.
                If CMB_Geometry.SelectedItem.Value = CAddLoss.addlossGeometryEnum.addlossGeometryNone Then
                    CommonControls.EnableTextBox(TXT_GeometryValue, False, False, True)
                Else
                    CommonControls.EnableTextBox(TXT_GeometryValue, True, False, False)
                End If
            End If


            'Edit Info Loss Model
            CommonControls.EnableComboBox(CMB_LossModel, True, False)
            ' In edit mode only constant K and K/fT are offered, tagged with 1 and -3. An existing
            ' item whose model is not in this list stays on the first entry, constant K.
            With CMB_LossModel
                .BindStart()
                .AFTListAdd(COMPDATA.AddLossMgr.GetLossModelTextFromNumber(lossModelEnum.lossModelKConstant), 1)
                .AFTListAdd(COMPDATA.AddLossMgr.GetLossModelTextFromNumber(lossModelEnum.lossModelKdivfT), -3)
                .BindEnd()
                .SelectedItem = .AFTList(0)
                If LossIndex > 0 Then
                    ListIndex = .AFTListGetIndex(COMPDATA.AddLossMgr.AddLossItem(LossIndex).LossModelType)
                    If (ListIndex > -1) Then .SelectedIndex = ListIndex
                End If

                ' The value box is editable only for constant K and K/fT. It shows the stored
                ' value for an existing item and starts empty for a new one, and BTN_Accept reads
                ' it only for these same two models.
                Select Case CMB_LossModel.SelectedItem.Value
                    Case lossModelEnum.lossModelKdivfT, lossModelEnum.lossModelKConstant
                        If LossIndex > 0 Then
                            TXT_LossValue.Text = ToSTR(COMPDATA.AddLossMgr.AddLossItem(LossIndex).LossValue)
                        Else
                            TXT_LossValue.Text = ""
                        End If
                        CommonControls.EnableTextBox(TXT_LossValue, True, False, False)
                    Case lossModelEnum.lossModelCraneSmthBend, lossModelEnum.lossModelKvsDdivfT, lossModelEnum.lossModelKvsD
                        'Setting Loss Value Enabled = false
                        CommonControls.EnableTextBox(TXT_LossValue, False, False, True)
                    Case lossModelEnum.lossModelPolynomial, lossModelEnum.lossModelKVariable
                        'Setting Loss Value Enabled = false
                        CommonControls.EnableTextBox(TXT_LossValue, False, False, True)
                End Select
            End With

            If LossIndex > 0 Then
                TXT_Reference.Text = COMPDATA.AddLossMgr.AddLossItem(LossIndex).Reference
            Else
                TXT_Reference.Text = ""
            End If
            CommonControls.EnableTextBox(TXT_Reference, True, False, False)

        End If

        LoadFlag = False

    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree. Clearing first keeps the fills from appending a second copy of the
    ''' nodes, and then categories 1 through 7 each add their own nodes through FillLossTree. Accept
    ''' and Delete both call this after changing AddLossMgr.
    ''' </summary>
    Private Sub LoadLossTree()
        'Fill Add Losses TV
        Dim CurrentCat As Integer
        With TVW_AddLosses

            If EXE_Mode Then On Error GoTo 0

            .Nodes.Clear()

            For CurrentCat = 1 To 7
                COMPDATA.AddLossMgr.AddLossCategory(CurrentCat).FillLossTree(TVW_AddLosses)
            Next CurrentCat

        End With

    End Sub

    ''' <summary>
    ''' Turns a node tag back into an item index. A tag with no "I" gives -1, which AfterSelect
    ''' treats like a category node; otherwise RightX and CInteger turn the rest of the tag into the
    ''' number. BTN_Accept builds the tags it searches for in the same form, e.g. "I12" for index
    ''' 12.
    ''' </summary>
    Private Function GetAddLossIndex(ByVal LossTagString As String) As Integer
        Dim ArrowPos As Integer
        Dim LossNumString As String
        ArrowPos = InStr(LossTagString, "I")
        If (ArrowPos = 0) Then
            GetAddLossIndex = -1
        Else
            LossNumString = RightX(LossTagString, ArrowPos)
            GetAddLossIndex = CInteger(LossNumString, False)
        End If
    End Function


    ''' <summary>
    ''' Saves the new or edited item to memory and to the custom database, then rebuilds the tree
    ''' and highlights the saved item. In EXE_Mode any runtime error ends the handler at ErrSection,
    ''' which shows the error message.
    ''' </summary>
    Private Sub BTN_Accept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Accept.Click

        Dim Category As Integer
        Dim ErrFlag As Boolean
        ' Passed to CUSTOM as the database selector: 2 for a new item, and the item's own
        ' DBSourceNum when an item is edited.
        Dim CustomAddLossFlag As Integer
        ' Never assigned in this handler, so CUSTOM.AddCustomAddLoss receives 0 for it.
        Dim SourceIndex As Integer
        Dim CurrentLossItem As CAddLoss
        Dim LossIndex As Integer
        Dim SelectedLossModel As Integer
        Dim LossID As Integer

        If (EXE_Mode = True) Then On Error GoTo ErrSection

        ' -1 is the marker set by BTN_New; any other value is handled as an edit of the item at
        ' WorkingLossIndex.
        If (WorkingLossIndex = -1) Then
            'This is a new addloss
            Category = CMB_Category.SelectedItem.value
            CurrentLossItem = New CAddLoss
            ErrFlag = False
            With CurrentLossItem

                ' A non-positive ID abandons the save without a message, and the form stays in its
                ' editing state.
                .ID = COMPDATA.AddLossMgr.GetNewID(Category)
                If (.ID <= 0) Then
                    Exit Sub
                End If

                .Source = CAddLoss.addlossSourceEnum.addlossSourceUser
                .Category = Category
                .AddLossType = Trim(CMB_Type.Text)
                .AddLossSubType = Trim(CMB_SubType.Text)
                .AddLossGeometry = CMB_Geometry.SelectedItem.Value

                ' The geometry value is read from the text box only when a geometry is chosen;
                ' None stores 0.
                If .AddLossGeometry = CAddLoss.addlossGeometryEnum.addlossGeometryNone Then
                    .AddLossGeometryValue = 0.0#
                Else
                    .AddLossGeometryValue = CSingle(TXT_GeometryValue.Text, False, False)
                End If


                ' Flange items ignore the hidden loss controls and are stored as constant K with
                ' zero loss.
                If .Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                    .LossModelType = lossModelEnum.lossModelKConstant
                    .LossValue = 0.0#
                Else
                    .LossModelType = CMB_LossModel.SelectedItem.Value

                    ' Only the constant-K and K/fT models take a number from the value box; the
                    ' other models store no loss value here.
                    Select Case .LossModelType
                        Case lossModelEnum.lossModelPolynomial
                            ' resume
                        Case lossModelEnum.lossModelKVariable
                            ' resume
                        Case lossModelEnum.lossModelKConstant, lossModelEnum.lossModelKdivfT
                            .LossValue = CSingle(TXT_LossValue.Text, False, False)
                            ' A negative loss sets ErrFlag, shows a warning and returns focus to
                            ' the box; the built item is then dropped before anything is added.
                            If (CurrentLossItem.LossValue < 0.0#) Then
                                ErrFlag = True
                                MsgBox("The loss cannot be less than zero. Please enter a new loss value.", MsgBoxStyle.Exclamation, AFTAppName)
                                Call TXT_LossValue.Focus()
                            End If
                        Case lossModelEnum.lossModelKvsD
                            ' resume
                        Case lossModelEnum.lossModelKvsDdivfT
                            ' resume
                        Case lossModelEnum.lossModelCraneSmthBend
                            ' resume
                    End Select
                End If


                .Reference = Trim(TXT_Reference.Text)

            End With

            ' Exiting here keeps Accept and Cancel enabled, so the user can correct the value and
            ' press Accept again.
            If (ErrFlag = True) Then Exit Sub

            ' The new item is serialized with BuildData and parsed back in. The returned index is
            ' then used for the custom-database entry and for the tree tag.
            LossIndex = COMPDATA.AddLossMgr.ParseDatabaseLineAndAdd(CurrentLossItem.BuildData, 1)

            CustomAddLossFlag = 2
            Call CUSTOM.AddCustomAddLoss(CustomAddLossFlag, LossIndex, SourceIndex)

        Else
            'Editing an existing loss
            Category = CMB_Category.SelectedItem.value
            ErrFlag = False

            ' Validation runs before the stored item is touched, so a rejected negative value
            ' leaves the existing item unchanged.
            SelectedLossModel = CMB_LossModel.SelectedItem.Value
            Select Case SelectedLossModel
                Case lossModelEnum.lossModelPolynomial
                    ' resume
                Case lossModelEnum.lossModelKVariable
                    ' resume
                Case lossModelEnum.lossModelKConstant, lossModelEnum.lossModelKdivfT

                    If (CSingle(TXT_LossValue.Text, False, False) < 0.0#) Then
                        ErrFlag = True
                        MsgBox("The loss cannot be less than zero. Please enter a new loss value.", MsgBoxStyle.Exclamation, AFTAppName)
                        Call TXT_LossValue.Focus()
                    End If
                Case lossModelEnum.lossModelKvsD
                    ' resume
                Case lossModelEnum.lossModelKvsDdivfT
                    ' resume
                Case lossModelEnum.lossModelCraneSmthBend
                    ' resume
            End Select
            If (ErrFlag = True) Then Exit Sub

            ' Only type, subtype, geometry, loss model, loss value and reference are rewritten;
            ' ID, Source and Category keep their stored values.
            With COMPDATA.AddLossMgr.AddLossItem(WorkingLossIndex)

                .AddLossType = Trim(CMB_Type.Text)
                .AddLossSubType = Trim(CMB_SubType.Text)
                .AddLossGeometry = CMB_Geometry.SelectedItem.Value
                If .AddLossGeometry = CAddLoss.addlossGeometryEnum.addlossGeometryNone Then
                    .AddLossGeometryValue = 0.0#
                Else
                    .AddLossGeometryValue = CSingle(TXT_GeometryValue.Text, False, False)
                End If

                .LossModelType = CMB_LossModel.SelectedItem.Value
                Select Case .LossModelType
                    Case lossModelEnum.lossModelPolynomial
                        ' resume
                    Case lossModelEnum.lossModelKVariable
                        ' resume
                    Case lossModelEnum.lossModelKConstant, lossModelEnum.lossModelKdivfT
                        .LossValue = CSingle(TXT_LossValue.Text, False, False)
                    Case lossModelEnum.lossModelKvsD
                        ' resume
                    Case lossModelEnum.lossModelKvsDdivfT
                        ' resume
                    Case lossModelEnum.lossModelCraneSmthBend
                        ' resume
                End Select
                .Reference = Trim(TXT_Reference.Text)

            End With

            'Replace old entry with new one
            LossIndex = WorkingLossIndex
            ' The custom entry is replaced by deleting it by DBSourceNum and ID and then adding it
            ' again from the updated item at the same index.
            CustomAddLossFlag = COMPDATA.AddLossMgr.AddLossItem(WorkingLossIndex).DBSourceNum
            LossID = COMPDATA.AddLossMgr.AddLossItem(WorkingLossIndex).ID
            Call CUSTOM.DelCstmAddLoss(CustomAddLossFlag, LossID)
            Call CUSTOM.AddCustomAddLoss(CustomAddLossFlag, LossIndex, SourceIndex)
        End If

	' Leaves the edit state: New and Close become usable again, and Edit and Delete stay off until
	' a node is clicked.
	BTN_New.Enabled = True
        BTN_Close.Enabled = True
        BTN_Accept.Enabled = False
        BTN_Edit.Enabled = False
        BTN_CancelEdit.Enabled = False
        BTN_Delete.Enabled = False
        WorkingLossIndex = 0

        'Perform calcs for addloss category to set up info
        With COMPDATA.AddLossMgr.AddLossCategory(Category)
            .SetTypeInfo()
        End With

        LoadLossTree()
        'Highlight tree node in new tree containing the newly added addloss
        Dim oNode As New System.Windows.Forms.TreeNode
        Dim NodeName As String
        Dim sTagString As String
        ' Built in the same "I" plus index form that GetAddLossIndex reads, e.g. index 12 gives
        ' "I12", so the saved item's node can be found in the rebuilt tree.
        sTagString = "I" + LossIndex.ToString
        oNode = FindTreeNodebyTag(TVW_AddLosses, sTagString, True)
        NodeName = oNode.Name
        HighlightCurrentNode(TVW_AddLosses, NodeName)

        ' Keeps the normal path from running into ErrSection.
        Exit Sub

ErrSection:
        MsgBox("The fitting/loss could not be saved." + ControlChars.NewLine + Err.Description, MsgBoxStyle.Exclamation, AFTAppName)

    End Sub

    ''' <summary>
    ''' A positive WorkingLossIndex means an existing item was being edited, so it is shown
    ''' read-only again. -1 (a new entry) or 0 clears the area and sets the index to 0. Edit and
    ''' Delete come back only when an item is still selected.
    ''' </summary>
    Private Sub BTN_CancelEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CancelEdit.Click

        If (WorkingLossIndex > 0) Then
            'Cancelling an edit after changing info on existing add loss
            Call LoadInfoArea(WorkingLossIndex, True)
        Else
            'Cancelling an edit after changing data on a blank new add loss
            Call ClearInfoArea()

            LBL_ReadOnly.Visible = False
            WorkingLossIndex = 0
        End If

	BTN_New.Enabled = True
        BTN_Close.Enabled = True
        BTN_Edit.Enabled = (WorkingLossIndex > 0)
        BTN_Accept.Enabled = False
        BTN_CancelEdit.Enabled = False
        BTN_Delete.Enabled = (WorkingLossIndex > 0)


    End Sub

    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
        Close()
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Dialog.Get_Help(602)
    End Sub


    ''' <summary>
    ''' Errors while collapsing are swallowed: ErrSection holds no statements, so the handler simply
    ''' returns.
    ''' </summary>
    Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click

        On Error GoTo ErrSection


        Call ExpandEntireTree(False, TVW_AddLosses)

        Exit Sub

ErrSection:

    End Sub


    ''' <summary>
    ''' Deletes only after a Yes, and DefaultButton2 makes No the default answer. Category,
    ''' DBSourceNum and ID are read from the item before DeleteAddLossItem removes it, because the
    ''' custom-database delete and the category recompute still need them.
    ''' </summary>
    Private Sub BTN_Delete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Delete.Click

        Dim WorkingCategory As Integer
        Dim YesNo As Microsoft.VisualBasic.MsgBoxResult
        Dim Message As String
        Dim ContinueDelete As Boolean

        ContinueDelete = False

        ' With no item selected (0 or -1), no question is asked and nothing is deleted.
        If (WorkingLossIndex > 0) Then
            Message = "Are you sure you want to delete this fitting/loss?" + ControlChars.NewLine + ControlChars.NewLine + COMPDATA.AddLossMgr.AddLossItem(WorkingLossIndex).GetDisplayName(1, True)
            YesNo = MsgBox(Message, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Delete Fitting/Loss")
            If (YesNo = MsgBoxResult.Yes) Then ContinueDelete = True
        End If


        If (ContinueDelete = True) Then
            WorkingCategory = COMPDATA.AddLossMgr.AddLossItem(WorkingLossIndex).Category
            With COMPDATA.AddLossMgr.AddLossItem(WorkingLossIndex)
                Call CUSTOM.DelCstmAddLoss(.DBSourceNum, .ID)
            End With

            COMPDATA.AddLossMgr.DeleteAddLossItem(WorkingLossIndex)

            BTN_New.Enabled = True
            BTN_Close.Enabled = True
            BTN_Accept.Enabled = False
            BTN_Edit.Enabled = False
            BTN_CancelEdit.Enabled = False
            BTN_Delete.Enabled = False
            WorkingLossIndex = 0

            'Perform calcs for addloss category to set up info
            With COMPDATA.AddLossMgr.AddLossCategory(WorkingCategory)
                .SetTypeInfo()
            End With

            ' The info area is cleared and the tree rebuilt, so neither the fields nor the tree
            ' still show the deleted item.
            Call ClearInfoArea()
            LoadLossTree()


        End If

    End Sub

    ''' <summary>
    ''' Turns the shown item into editable fields. New and Close are disabled, and tree clicks are
    ''' ignored while Accept is enabled, so the edit has to end with Accept or Cancel.
    ''' </summary>
    Private Sub BTN_Edit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Edit.Click

        Call LoadInfoArea(WorkingLossIndex, False)
	BTN_New.Enabled = False
        BTN_Close.Enabled = False
        BTN_Edit.Enabled = False
        BTN_Accept.Enabled = True
        BTN_CancelEdit.Enabled = True
        BTN_Delete.Enabled = False

    End Sub


    Private Sub BTN_ExpandNode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click

        If EXE_Mode Then On Error GoTo 0

        Call ExpandTreeView(True, TVW_AddLosses)

    End Sub

    Private Sub BTN_ExpandTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click

        If EXE_Mode Then On Error GoTo 0

        Call ExpandEntireTree(True, TVW_AddLosses)


    End Sub


    ''' <summary>
    ''' Starts a new entry. The -1 marks WorkingLossIndex for BTN_Accept, the container is enabled
    ''' before LoadInfoArea sets each control's state, and the tree selection is cleared so no
    ''' existing item appears chosen.
    ''' </summary>
    Private Sub BTN_New_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_New.Click

        WorkingLossIndex = -1

        CommonControls.EnableControlsInContainer(Me, FRM_ItemInfo, True, False, True)

        Call LoadInfoArea(WorkingLossIndex, False)

        LBL_ReadOnly.Visible = False

        If TVW_AddLosses.SelectedNode IsNot Nothing Then TVW_AddLosses.SelectedNode = Nothing

	BTN_New.Enabled = False

        BTN_Close.Enabled = False
        BTN_Edit.Enabled = False
        BTN_Accept.Enabled = True
        BTN_CancelEdit.Enabled = True
        BTN_Delete.Enabled = False


    End Sub

    ''' <summary>
    ''' Refills type and geometry only for user changes made while editing (LoadFlag down and Accept
    ''' enabled). When that guard fails, CategoryIndex keeps its default 0, so the flange check
    ''' below takes the Else branch, shows the loss controls again and empties the value box.
    ''' </summary>
    Private Sub CMB_Category_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Category.SelectedIndexChanged
        Dim CategoryIndex As Integer

        If (LoadFlag = False And BTN_Accept.Enabled = True) Then
            CategoryIndex = CMB_Category.SelectedItem.Value

            With COMPDATA.AddLossMgr.AddLossCategory(CategoryIndex)
                .FillLossTypeCombo(CMB_Type, False)
            End With

            With COMPDATA.AddLossMgr.AddLossCategory(CategoryIndex)
                .FillGeometryComboForCategory(CMB_Geometry, False)
            End With
        End If
        If CategoryIndex = 7 Then
            'If fitting is flange, hide loss value and loss model
            LBL_LossModel.Visible = False
            CMB_LossModel.Visible = False
            LBL_LossValue.Visible = False
            TXT_LossValue.Visible = False
            ' Entry 0 of the edit-mode loss-model list is constant K, the model BTN_Accept stores
            ' for flanges.
            CMB_LossModel.SelectedIndex = 0
            TXT_LossValue.Text = "0"
        Else
            LBL_LossModel.Visible = True
            CMB_LossModel.Visible = True
            LBL_LossValue.Visible = True
            TXT_LossValue.Visible = True
            TXT_LossValue.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Acts only on user changes. A None geometry disables the value box; any other choice empties
    ''' it, so a value typed for the previous geometry is not kept.
    ''' </summary>
    Private Sub CMB_Geometry_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Geometry.SelectedIndexChanged

        If (LoadFlag = False) Then
            If (CMB_Geometry.AFTList.Count = 0) Then Exit Sub
            If CMB_Geometry.SelectedItem Is Nothing Then CMB_Geometry.SelectedItem = CMB_Geometry.AFTList(0)

            If (CMB_Geometry.SelectedItem.Value = CAddLoss.addlossGeometryEnum.addlossGeometryNone) Then
                CommonControls.EnableTextBox(TXT_GeometryValue, False, False, True)
            Else
                TXT_GeometryValue.Text = ""
                CommonControls.EnableTextBox(TXT_GeometryValue, True, False, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Null selections are defaulted even while LoadFlag is set, but the subtype refill runs only
    ''' when it is not. A -1 category or type value, as carried by the single display-only entries,
    ''' stops the refill.
    ''' </summary>
    Private Sub CMB_Type_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Type.SelectedIndexChanged

        If EXE_Mode Then On Error GoTo 0

        Dim CategoryIndex As Integer
        Dim TypeIndex As Integer

        If CMB_Category.AFTList.Count = 0 Then Exit Sub
        If CMB_Category.SelectedItem Is Nothing Then CMB_Category.SelectedItem = CMB_Category.AFTList(0)
        If CMB_Type.SelectedItem Is Nothing Then CMB_Type.SelectedItem = CMB_Type.AFTList(0)

        If (LoadFlag = False) Then
            CategoryIndex = CMB_Category.SelectedItem.value
            TypeIndex = CMB_Type.SelectedItem.value
            If (CategoryIndex = -1 Or TypeIndex = -1) Then Exit Sub
            With COMPDATA.AddLossMgr.AddLossCategory(CategoryIndex)
                .FillLossSubTypeCombo(CMB_SubType, TypeIndex, True)
            End With

        End If
    End Sub


    ''' <summary>
    ''' Fonts and the control box are set first; then the tree is built, and the info area starts
    ''' empty and disabled.
    ''' </summary>
    Private Sub AddLossEditForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call SetFonts(Me)
        Call AddOrRemoveControlBox(Me, False)

        Call LoadLossTree()
        Call ClearInfoArea()

    End Sub


    ''' <summary>
    ''' Ignored while Accept is enabled, so a click during an entry or edit cannot replace the
    ''' fields being worked on. A node whose tag gives an index of 0 or less is treated as a
    ''' category node and clears the area; otherwise the item is shown read-only and becomes
    ''' WorkingLossIndex.
    ''' </summary>
    Private Sub TVW_AddLosses_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_AddLosses.AfterSelect

        If EXE_Mode Then On Error GoTo 0

        Dim ClickedLossIndex As Integer

        'added to avoid double clicking when canceling an edit Jan 2004
        If (BTN_Accept.Enabled = True) Then Exit Sub


        ClickedLossIndex = GetAddLossIndex(e.Node.Tag)
        If (ClickedLossIndex <= 0) Then
            'Must have clicked on a category name
            Call ClearInfoArea()
            LBL_ReadOnly.Visible = False
            WorkingLossIndex = 0
        Else
            WorkingLossIndex = ClickedLossIndex

            CommonControls.EnableControlsInContainer(Me, FRM_ItemInfo, True, False, True)

            Call LoadInfoArea(ClickedLossIndex, True)
            BTN_New.Enabled = True
            BTN_Close.Enabled = True

            BTN_Accept.Enabled = False


            BTN_CancelEdit.Enabled = False
            ' Read-only items can be viewed but not edited or deleted, and the label tells the
            ' user why.
            If (COMPDATA.AddLossMgr.AddLossItem(ClickedLossIndex).ReadOnly_AddLoss) Then
                LBL_ReadOnly.Visible = True
                BTN_Edit.Enabled = False
                BTN_Delete.Enabled = False
            Else
                LBL_ReadOnly.Visible = False
                BTN_Edit.Enabled = True
                BTN_Delete.Enabled = True
            End If


        End If



    End Sub
End Class
