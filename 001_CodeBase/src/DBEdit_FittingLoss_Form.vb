' Lets the user browse, add, edit, delete and bulk-import fitting and loss items held by
' AddLossMgr. Items appear in a category tree and in an info area of combos and text boxes.
' Selecting a tree node loads the item read-only through LoadInfoArea, and BTN_New and BTN_Edit
' reload the same area for editing. BTN_Accept writes the values back to the manager and the
' custom database, then rebuilds the tree. WorkingLossIndex carries the mode between handlers: -1
' while a new item is entered, 0 when nothing is loaded, and a positive manager index for the
' loaded item; the tree and category handlers also read BTN_Accept.Enabled to tell whether an edit
' is in progress.
Option Strict Off
Option Explicit On

Friend Class DBEdit_FittingLoss_Form

    ''' <summary>
    ''' Raised while code fills or empties the combos, so the category, type and geometry
    ''' SelectedIndexChanged handlers skip their cascading refills and do not overwrite what the
    ''' loader is building; both ClearInfoArea and LoadInfoArea lower it again when they finish.
    ''' </summary>
    Dim LoadFlag As Boolean

    'represents the loss index number of the loss that is currently being edited/viewed on the form
    Dim WorkingLossIndex As Integer

    ''' <summary>
    ''' Empties the info area: each combo gets a bindStart/bindEnd pair with no entries added
    ''' between them, and the text boxes and database labels are blanked, all under LoadFlag so
    ''' emptying a combo does not trigger the refill handlers.
    ''' </summary>
    Private Sub ClearInfoArea()
        LoadFlag = True
        CMB_Source.bindStart()
        CMB_Source.bindEnd()
        CMB_Category.bindStart()
        CMB_Category.bindEnd()
        CMB_Type.bindStart()
        CMB_Type.bindEnd()
        CMB_SubType.bindStart()
        CMB_SubType.bindEnd()
        CMB_Geometry.bindStart()
        CMB_Geometry.bindEnd()
        TXT_GeometryValue.Text = ""
        CMB_LossModel.bindStart()
        CMB_LossModel.bindEnd()
        TXT_LossValue.Text = ""
        TXT_Reference.Text = ""
        LBL_DBDesc.Text = ""
        LBL_FileName.Text = ""
        LoadFlag = False

        ' Called with False as the third argument, where BTN_New and the tree selection handler
        ' pass True before they load an item.
        EnableControlsInContainer(Me, FRM_ItemInfo, False, False, True)

    End Sub

    ''' <summary>
    ''' Scans the tree's top-level Nodes collection in order and returns the position of the first
    ''' node whose tag parses, through GetAddLossIndex, to LossIndex; child nodes are not visited,
    ''' and when nothing matches the function's default value of 0 is returned.
    ''' </summary>
    Private Function GetNodeIndexForLossIndex(ByRef LossIndex As Integer) As Integer
        If EXE_Mode Then On Error Resume Next

        Dim nodeIndex As Integer

        'find node index
        With TVW_AddLosses.Nodes
            For nodeIndex = 0 To .Count - 1
                If GetAddLossIndex(.Item(nodeIndex).Tag) = LossIndex Then
                    GetNodeIndexForLossIndex = nodeIndex
                    Exit For
                End If
            Next
        End With
    End Function

    ''' <summary>
    ''' Fills the info area in one of two modes. With DisplayDataOnly each combo receives exactly
    ''' one entry, the stored value, which is selected and disabled. Otherwise the combos get the
    ''' choices the item's category allows and stay enabled; LossIndex &gt; 0 preselects the stored
    ''' item's values, and any other index (BTN_New passes -1) sets up a blank new user item.
    ''' </summary>
    Private Sub LoadInfoArea(ByRef LossIndex As Integer, ByRef DisplayDataOnly As Boolean)

        ' In EXE_Mode any runtime error in this routine is skipped and execution resumes at the
        ' next statement, so one failing step does not stop the rest of the load.
        If EXE_Mode Then On Error Resume Next
        Dim OK As Boolean
        Dim categoryIndex As Integer
        Dim typeIndex As Integer
        Dim dispValue As Integer
        Dim GeometryIndex As Integer
        Dim DBDesc As String
        Dim DBFileName As String
        Dim addlossItem As FittingLossItem

        ' Stays raised until the last line, so the handlers fired by the SelectedItem assignments
        ' below leave the combos alone.
        LoadFlag = True

        If DisplayDataOnly Then
            addlossItem = AddLossMgr.AddLossItem(LossIndex)

            ' Only a positive DBSourceNum is used to index DatabaseObj; otherwise both database
            ' labels are shown blank.
            If addlossItem.DBSourceNum > 0 Then
                DBDesc = DatabaseObj(addlossItem.DBSourceNum).Description
                DBFileName = DatabaseObj(addlossItem.DBSourceNum).FileName
            Else
                DBDesc = ""
                DBFileName = ""
            End If
            LBL_DBDesc.Text = DBDesc
            LBL_FileName.Text = DBFileName

            With CMB_Source
                .bindStart()
                ' In this mode the source, type, subtype and loss model entries carry -1 as their
                ' value, since only their text is shown; the category and geometry entries carry
                ' their stored numbers.
                .AFTListAdd(AddLossMgr.GetSourceTextFromNumber(addlossItem.Source), -1)
                .bindEnd()
                .SelectedItem = .AFTList.Item(0)
            End With
            EnableComboBox(CMB_Source, False, False)

            With CMB_Category
                .bindStart()
                .AFTListAdd(AddLossMgr.GetAddLossCatText(addlossItem.Category, 0), addlossItem.Category)
                .bindEnd()
                .SelectedItem = .AFTList.Item(0)
            End With
            EnableComboBox(CMB_Category, False, False)

            With CMB_Type
                .bindStart()
                .AFTListAdd(addlossItem.AddLossType, -1)
                .bindEnd()
                .SelectedItem = .AFTList.Item(0)
            End With
            EnableComboBox(CMB_Type, False, False)

            'at least for now, options are the same as for initial
            'category combo boxes

            If Len(addlossItem.AddLossSubType) Then 'there is a subtype

                With CMB_SubType
                    .bindStart()
                    .AFTListAdd(addlossItem.AddLossSubType, -1)
                    .bindEnd()
                    .SelectedItem = .AFTList.Item(0)
                End With
            Else 'not loss type
                ' An empty subtype leaves the subtype combo with no entries, and it is disabled
                ' like the other combos.
                CMB_SubType.bindStart()
                CMB_SubType.bindEnd()
            End If
            EnableComboBox(CMB_SubType, False, False)

            With CMB_Geometry
                .bindStart()
                .AFTListAdd(AddLossMgr.GetGeometryTextFromNumber(addlossItem.AddLossGeometry), addlossItem.AddLossGeometry)
                .bindEnd()
                .SelectedItem = .AFTList.Item(0)
            End With
            EnableComboBox(CMB_Geometry, False, False)

            ' Geometry none hides the geometry value box entirely; any other geometry shows the
            ' stored value in a read-only box.
            If addlossItem.AddLossGeometry = FittingLossItem.addlossGeometryEnum.addlossGeometryNone Then
                'hide value
                EnableTextBox(TXT_GeometryValue, False, False, True)
            Else
                TXT_GeometryValue.Text = ToSTR(addlossItem.AddLossGeometryValue)
                EnableTextBox(TXT_GeometryValue, False, False, False)
            End If

            'loss value
            If addlossItem.Category = FittingLossItem.addlossCatEnum.addlossCatFlange Then
                'lock to constant
                With CMB_LossModel
                    ' Flange items are shown as a constant-K model with value 0 and the model and
                    ' value controls hidden, matching how BTN_Accept and the import force
                    ' LossModelType and LossValue for this category.
                    .bindStart()
                    .AFTListAdd(AddLossMgr.GetLossModelTextFromNumber(lossModelEnum.lossModelKConstant), -1)
                    .bindEnd()
                    .SelectedItem = .AFTList.Item(0)
                End With
                TXT_LossValue.Text = "0"
                LBL_LossModel.Visible = False
                CMB_LossModel.Visible = False
                LBL_LossValue.Visible = False
                TXT_LossValue.Visible = False
            Else
                With CMB_LossModel
                    .bindStart()
                    .AFTListAdd(AddLossMgr.GetLossModelTextFromNumber(addlossItem.LossModelType), -1)
                    .bindEnd()
                    .SelectedItem = .AFTList.Item(0)
                End With
                EnableComboBox(CMB_LossModel, False, False)

                ' Only the K-constant and K/fT models have a single number to show; the other
                ' models listed hide the value box, and a model in no Case leaves the box as it
                ' was.
                Select Case addlossItem.LossModelType
                    Case lossModelEnum.lossModelKConstant, lossModelEnum.lossModelKdivfT
                        TXT_LossValue.Text = ToSTR(addlossItem.LossValue)
                        EnableTextBox(TXT_LossValue, False, False, False)

                    Case lossModelEnum.lossModelCraneSmthBend, lossModelEnum.lossModelKvsD, lossModelEnum.lossModelKvsDdivfT
                        'no value entry field
                        EnableTextBox(TXT_LossValue, False, False, True)

                    Case lossModelEnum.lossModelKVariable, lossModelEnum.lossModelPolynomial
                        EnableTextBox(TXT_LossValue, False, False, True)

                End Select
            End If

            TXT_Reference.Text = addlossItem.Reference
            'disable reference field
            EnableTextBox(TXT_Reference, False, False, False)

            addlossItem = Nothing
        Else 'load for editing


            ' The labels describe the item's own database for an existing item and DatabaseObj(2)
            ' for a new one, the same database number 2 that BTN_Accept and BTN_Import pass when
            ' saving new user items.
            If LossIndex > 0 Then
                If AddLossMgr.AddLossItem(LossIndex).DBSourceNum > 0 Then
                    DBDesc = DatabaseObj(AddLossMgr.AddLossItem(LossIndex).DBSourceNum).Description
                    DBFileName = DatabaseObj(AddLossMgr.AddLossItem(LossIndex).DBSourceNum).FileName
                Else
                    DBDesc = ""
                    DBFileName = ""
                End If
            Else
                DBDesc = DatabaseObj(2).Description
                DBFileName = DatabaseObj(2).FileName
            End If
            LBL_DBDesc.Text = DBDesc
            LBL_FileName.Text = DBFileName

            CMB_Source.bindStart()
            If LossIndex > 0 Then
                CMB_Source.AFTListAdd(AddLossMgr.GetSourceTextFromNumber(AddLossMgr.AddLossItem(LossIndex).Source), -1)
            Else
                ' A new item is always shown with the user source, the same source BTN_Accept
                ' assigns when it creates the item.
                CMB_Source.AFTListAdd(AddLossMgr.GetSourceTextFromNumber(FittingLossItem.addlossSourceEnum.addlossSourceUser), -1)
            End If
            CMB_Source.bindEnd()
            CMB_Source.SelectedItem = CMB_Source.AFTList.Item(0)
            EnableComboBox(CMB_Source, False, False)

            'fill category combo and select item
            CMB_Category.bindStart()
            ' An existing item keeps its category, so the combo holds only that entry and is
            ' disabled; a new item can pick from the categories counted from addlossCatElbow up to
            ' 7, the same upper bound LoadLossTree uses.
            If LossIndex > 0 Then
                CMB_Category.AFTListAdd(AddLossMgr.GetAddLossCatText(AddLossMgr.AddLossItem(LossIndex).Category, 0), AddLossMgr.AddLossItem(LossIndex).Category)
                EnableComboBox(CMB_Category, False, False)
            Else

                For categoryIndex = FittingLossItem.addlossCatEnum.addlossCatElbow To 7
                    CMB_Category.AFTListAdd(AddLossMgr.GetAddLossCatText(categoryIndex, 0), categoryIndex)
                Next
                EnableComboBox(CMB_Category, True, False)
            End If

            CMB_Category.bindEnd()
            CMB_Category.SelectedItem = CMB_Category.AFTList.Item(0)
            ' dispValue, the selected category's value, indexes AddLossMgr.Item for the type,
            ' subtype and geometry fills; for a new item this is the first listed category.
            dispValue = CMB_Category.SelectedItem.Value

            'fill type combo
            AddLossMgr.Item(dispValue).FillLossTypeCombo(CMB_Type, False)
            ' Change_ComboBox_ListIndex selects the stored type by matching its text in the
            ' freshly filled type list.
            If LossIndex > 0 Then
                OK = Change_ComboBox_ListIndex(CMB_Type, AddLossMgr.AddLossItem(LossIndex).AddLossType, False, False, False)
            End If
            EnableComboBox(CMB_Type, True, False)
            'save type
            typeIndex = CMB_Type.SelectedItem.Value

            ' The subtype list depends on the selected type's value, so it is filled only after
            ' the type selection above; an existing item with no stored subtype gets the first
            ' subtype entry selected.
            AddLossMgr.Item(dispValue).FillLossSubTypeCombo(CMB_SubType, typeIndex, True)
            If LossIndex > 0 Then
                If Len(AddLossMgr.AddLossItem(LossIndex).AddLossSubType) Then
                    OK = Change_ComboBox_ListIndex(CMB_SubType, AddLossMgr.AddLossItem(LossIndex).AddLossSubType, False, False, False)
                Else
                    CMB_SubType.SelectedIndex = 0
                End If
            End If
            EnableComboBox(CMB_SubType, True, False)

            'fill geometry combo and select item
            AddLossMgr.Item(dispValue).FillGeometryComboForCategory(CMB_Geometry, False)
            EnableComboBox(CMB_Geometry, True, False)
            If LossIndex > 0 Then
                ' AFTListGetIndex looks up the entry whose value equals the stored geometry
                ' number; -1 means no entry matches, and the default selection is kept.
                GeometryIndex = CMB_Geometry.AFTListGetIndex(AddLossMgr.AddLossItem(LossIndex).AddLossGeometry)
                If GeometryIndex > -1 Then CMB_Geometry.SelectedIndex = GeometryIndex
                If AddLossMgr.AddLossItem(LossIndex).AddLossGeometry = FittingLossItem.addlossGeometryEnum.addlossGeometryNone Then
                    'hide value
                    EnableTextBox(TXT_GeometryValue, False, False, True)
                Else
                    TXT_GeometryValue.Text = ToSTR(AddLossMgr.AddLossItem(LossIndex).AddLossGeometryValue)
                    EnableTextBox(TXT_GeometryValue, True, False, False)
                End If
            Else 'initial setup for new loss
                ' For a new item, whether the geometry value box is shown follows whichever
                ' geometry the fill selected by default.
                If CMB_Geometry.SelectedItem.Value = FittingLossItem.addlossGeometryEnum.addlossGeometryNone Then
                    'hide value
                    EnableTextBox(TXT_GeometryValue, False, False, True)
                Else
                    EnableTextBox(TXT_GeometryValue, True, False, False)
                End If
            End If

            'fill loss model combo and select item
            EnableComboBox(CMB_LossModel, True, False)
            With CMB_LossModel
                .bindStart()
                ' Editing offers only these two models, so an item saved with another model keeps
                ' the first entry selected because the lookup below then returns -1. The values
                ' given to the two entries are what the Select Case below and BTN_Accept read back
                ' as LossModelType. GeometryIndex is reused here to hold the model's position.
                .AFTListAdd(AddLossMgr.GetLossModelTextFromNumber(lossModelEnum.lossModelKConstant), 1)
                .AFTListAdd(AddLossMgr.GetLossModelTextFromNumber(lossModelEnum.lossModelKdivfT), -3)
                .bindEnd()
                .SelectedItem = .AFTList.Item(0)
                If LossIndex > 0 Then
                    GeometryIndex = .AFTListGetIndex(AddLossMgr.AddLossItem(LossIndex).LossModelType)
                    If GeometryIndex > -1 Then .SelectedIndex = GeometryIndex
                End If

                'set loss value control disposition
                Select Case CMB_LossModel.SelectedItem.Value
                    Case lossModelEnum.lossModelKdivfT, lossModelEnum.lossModelKConstant
                        ' An existing item shows its stored value; a new item starts with an empty
                        ' value box.
                        If LossIndex > 0 Then
                            TXT_LossValue.Text = ToSTR(AddLossMgr.AddLossItem(LossIndex).LossValue)
                        Else
                            TXT_LossValue.Text = ""
                        End If
                        EnableTextBox(TXT_LossValue, True, False, False)

                    Case lossModelEnum.lossModelCraneSmthBend, lossModelEnum.lossModelKvsDdivfT, lossModelEnum.lossModelKvsD
                        'no value entry field
                        EnableTextBox(TXT_LossValue, False, False, True)

                    Case lossModelEnum.lossModelKVariable, lossModelEnum.lossModelPolynomial
                        'allow but do not make available on screen
                        EnableTextBox(TXT_LossValue, False, False, True)

                End Select
            End With

            If LossIndex > 0 Then
                'display data
                TXT_Reference.Text = AddLossMgr.AddLossItem(LossIndex).Reference
                EnableTextBox(TXT_Reference, True, False, False)
            Else 'initial setup for new loss
                TXT_Reference.Text = ""
                EnableTextBox(TXT_Reference, True, False, False)
            End If

        End If
        LoadFlag = False
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree by clearing it and letting each of categories 1 to 7 add its own
    ''' branch through FillLossTree; it runs after every accept, delete and import, so the tree
    ''' always reflects AddLossMgr.
    ''' </summary>
    Private Sub LoadLossTree()
        If EXE_Mode Then On Error Resume Next
        Dim categoryIterator As Integer

        'clear loss tree
        With TVW_AddLosses
            .Nodes.Clear()

            'load loss items using loss settings in each category
            For categoryIterator = 1 To 7
                AddLossMgr.Item(categoryIterator).FillLossTree(TVW_AddLosses)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Extracts the loss index from a node tag of the form "I" followed by the number, the same
    ''' form BTN_Accept builds when it looks the node up again. A null or empty tag gives -1;
    ''' otherwise the position just after the first "I" is passed with the tag to RightX and its
    ''' text converted with CInteger. For "I12", IndexOf gives 0, so TagNum is 1.
    ''' </summary>
    Private Function GetAddLossIndex(ByVal LossTagString As String) As Integer

        Dim TagNum As Integer
        Dim TagValueString As String

        If String.IsNullOrEmpty(LossTagString) Then Return -1

        TagNum = LossTagString.IndexOf("I") + 1
        If TagNum = -1 Then
            Return -1
        Else
            TagValueString = RightX(LossTagString, TagNum)
            Return CInteger(TagValueString, False)
        End If
    End Function

    ''' <summary>
    ''' Saves the info area. A WorkingLossIndex of -1 builds a new FittingLossItem and adds it
    ''' through its serialized BuildData text; any other value updates the item already held by
    ''' AddLossMgr. Both paths then reset the buttons, reload the tree and highlight the saved item.
    ''' A negative loss value on either path shows a warning, focuses the value box and leaves
    ''' without saving.
    ''' </summary>
    Private Sub BTN_Accept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Accept.Click
        If EXE_Mode Then On Error Resume Next
        Dim dispValue As Integer
        Dim LossIndex As Integer
        Dim CancelAccept As Boolean
        Dim tempModelValue As Integer
        Dim LossDataList As String
        Dim NodeKey As String
        Dim node As TreeNode
        Dim LostItem As FittingLossItem
        Dim testVal As Single
        Dim dummystr As String
        Dim dummyRetVal As Object
        Dim TmpNodeText As String
        Dim addLossItem As FittingLossItem
        Dim DBSourceNum As Integer
        Dim LossID As Integer

        'Be sure to refresh combos before reading
        'default values
        If WorkingLossIndex = -1 Then
            ' The selected category becomes both the new item's Category and the argument GetNewID
            ' uses to hand out its ID.
            dispValue = CMB_Category.SelectedItem.Value

            'get new ID for new loss item
            LostItem = New FittingLossItem
            CancelAccept = False 'set success flag

            With LostItem
                ' A non-positive ID ends the click before anything is stored, leaving the form in
                ' edit mode.
                .ID = AddLossMgr.GetNewID(dispValue)
                'Unique ID is returned. Check to see if it is valid.
                If .ID <= 0 Then Exit Sub
                .Source = FittingLossItem.addlossSourceEnum.addlossSourceUser
                'can edit type
                'save type as category value
                .Category = dispValue
                .AddLossType = CMB_Type.Text.Trim
                .AddLossSubType = CMB_SubType.Text.Trim
                .AddLossGeometry = CMB_Geometry.SelectedItem.Value
                If .AddLossGeometry = FittingLossItem.addlossGeometryEnum.addlossGeometryNone Then
                    .AddLossGeometryValue = 0
                Else
                    .AddLossGeometryValue = CSingle(TXT_GeometryValue.Text, False, False)
                End If
                ' Flange items never read the model combo or value box: they are always stored as
                ' constant K with a value of 0.
                If .Category = FittingLossItem.addlossCatEnum.addlossCatFlange Then 'constant, no input
                    .LossModelType = lossModelEnum.lossModelKConstant
                    .LossValue = 0
                Else
                    .LossModelType = CMB_LossModel.SelectedItem.Value
                    Select Case .LossModelType
                        Case lossModelEnum.lossModelKConstant, lossModelEnum.lossModelKdivfT
                            ' Example: a loss text of "-0.5" gives -0.5, sets CancelAccept and
                            ' shows the warning; the new item is then dropped below and nothing
                            ' reaches the database.
                            .LossValue = CSingle(TXT_LossValue.Text, False, False)
                            If .LossValue < 0 Then
                                CancelAccept = True
                                dummystr = "The loss cannot be less than zero. Please enter a new loss value."
                                dummyRetVal = ShowMessage(dummystr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, CType(-1, HelpSource.HelpEnum), MessageBoxDefaultButton.Button1, Nothing)
                                TXT_LossValue.Focus()
                            End If
                        Case lossModelEnum.lossModelCraneSmthBend, lossModelEnum.lossModelKvsDdivfT, lossModelEnum.lossModelKvsD
                        Case lossModelEnum.lossModelKVariable

                        Case lossModelEnum.lossModelPolynomial

                    End Select
                End If
                .Reference = TXT_Reference.Text.Trim
            End With

            If CancelAccept Then
                LostItem = Nothing
                Exit Sub
            End If

            'added new loss item, so needs to be added to database and save
            LossDataList = LostItem.BuildData
            ' The item is added by serializing it with BuildData and parsing that text back
            ' through ParseDatabaseLineAndAdd, which returns the item's index in AddLossMgr; that
            ' index writes the custom record for database 2 and later finds the tree node.
            LossIndex = AddLossMgr.ParseDatabaseLineAndAdd(LossDataList, 1)

            AddCustomAddLoss(2, LossIndex, 0, -1)

            'destroy object
            LostItem = Nothing

            'NOTE: index is set by parse function

        Else
            'editing existing loss item
            'this loss item is already in the
            'loss database
            dispValue = CMB_Category.SelectedItem.Value
            'assume user want to accept edits
            'without validation
            CancelAccept = False

            'do validation at this point
            tempModelValue = CMB_LossModel.SelectedItem.Value
            ' Validation runs before the stored item is touched, so a rejected negative value
            ' leaves the item in AddLossMgr unchanged.
            Select Case tempModelValue
                Case lossModelEnum.lossModelKConstant, lossModelEnum.lossModelKdivfT
                    testVal = CSingle(TXT_LossValue.Text, False, False)
                    If testVal < 0 Then
                        'conflict
                        CancelAccept = True
                        dummystr = "The loss cannot be less than zero. Please enter a new loss value."
                        dummyRetVal = ShowMessage(dummystr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, CType(-1, HelpSource.HelpEnum), MessageBoxDefaultButton.Button1, Nothing)
                        TXT_LossValue.Focus()
                    End If
                Case lossModelEnum.lossModelCraneSmthBend, lossModelEnum.lossModelKvsDdivfT, lossModelEnum.lossModelKvsD
                Case lossModelEnum.lossModelKVariable

                Case lossModelEnum.lossModelPolynomial

            End Select

            If CancelAccept Then Exit Sub

            'assume user wants to accept edited edits
            addLossItem = AddLossMgr.AddLossItem(WorkingLossIndex)
            ' The item held by AddLossMgr is modified in place; its category, source and ID are
            ' not changed by an edit.
            With addLossItem
                'type & subtype
                'can edit type
                'save type as category value
                .AddLossType = CMB_Type.Text.Trim
                .AddLossSubType = CMB_SubType.Text.Trim
                'geometry
                .AddLossGeometry = CMB_Geometry.SelectedItem.Value
                If .AddLossGeometry = FittingLossItem.addlossGeometryEnum.addlossGeometryNone Then
                    .AddLossGeometryValue = 0
                Else
                    .AddLossGeometryValue = CSingle(TXT_GeometryValue.Text, False, False)
                End If

                'get values from text fields
                .LossModelType = CMB_LossModel.SelectedItem.Value
                Select Case .LossModelType
                    Case lossModelEnum.lossModelKConstant, lossModelEnum.lossModelKdivfT
                        .LossValue = CSingle(TXT_LossValue.Text, False, False)
                    Case lossModelEnum.lossModelCraneSmthBend, lossModelEnum.lossModelKvsDdivfT, lossModelEnum.lossModelKvsD
                    Case lossModelEnum.lossModelKVariable

                    Case lossModelEnum.lossModelPolynomial

                End Select

                .Reference = TXT_Reference.Text.Trim
            End With

            'update index
            LossIndex = WorkingLossIndex

            'delete record from custom data and re-add
            DBSourceNum = AddLossMgr.AddLossItem(WorkingLossIndex).DBSourceNum
            ' The custom record is deleted by the item's database number and ID and then written
            ' again from the updated in-memory item, so the saved record carries the new values.
            LossID = AddLossMgr.AddLossItem(WorkingLossIndex).ID
            DBCustom_Mod.DelCstmAddLoss(DBSourceNum, LossID)
            DBCustom_Mod.AddCustomAddLoss(DBSourceNum, LossIndex, 0, -1)

        End If

        'reload form
        'activate include all
        BTN_New.Enabled = True
        ' After either path nothing is loaded: WorkingLossIndex becomes 0 and only New stays
        ' enabled until a node is selected.
        BTN_Accept.Enabled = False
        BTN_Edit.Enabled = False
        BTN_CancelEdit.Enabled = False
        BTN_Delete.Enabled = False
        WorkingLossIndex = 0 'no working loss

        AddLossMgr.Item(dispValue).SetTypeInfo()

        LoadLossTree()

        'Highlight the new node in the treeview.
        node = New TreeNode
        ' The tag searched for is "I" plus the saved index, for example "I12" for index 12, the
        ' form GetAddLossIndex parses; the Name of the node found is passed to
        ' HighlightCurrentNode.
        TmpNodeText = "I" & LossIndex.ToString
        node = FindTreeNodebyTag(TVW_AddLosses, TmpNodeText, True)

        NodeKey = node.Name
        HighlightCurrentNode(TVW_AddLosses, NodeKey)
    End Sub

    ''' <summary>
    ''' A positive WorkingLossIndex means an existing item was being edited, so it is reloaded
    ''' read-only and the edits are discarded; a new item (-1) is dropped by clearing the area and
    ''' setting the index back to 0.
    ''' </summary>
    Private Sub BTN_CancelEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CancelEdit.Click
        'reload and display working loss without allowing editing
        If WorkingLossIndex > 0 Then
            LoadInfoArea(WorkingLossIndex, True)
        Else
            ClearInfoArea()
            LBL_ReadOnly.Visible = False
            WorkingLossIndex = 0
        End If

        BTN_New.Enabled = True
        BTN_Edit.Enabled = True
        BTN_Accept.Enabled = False
        BTN_CancelEdit.Enabled = False
        BTN_Delete.Enabled = True
    End Sub

    Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(False, TVW_AddLosses)
    End Sub

    ''' <summary>
    ''' Deletes the loaded item after a Yes/No prompt whose default button is No. The category,
    ''' database number and ID are read before DeleteAddLossItem is called, and catIndex keeps the
    ''' category so SetTypeInfo can still run for it afterwards; the custom record is removed first,
    ''' then the item, then the form is cleared and the tree reloaded.
    ''' </summary>
    Private Sub BTN_Delete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Delete.Click
        Dim catIndex As Integer
        Dim msgStr As String
        Dim retVal As DialogResult
        Dim DeleteFlag As Boolean = False

        'delete item
        If WorkingLossIndex > 0 Then
            msgStr = "Are you sure you want to delete this fitting/loss?" & vbNewLine & vbNewLine & AddLossMgr.AddLossItem(WorkingLossIndex).GetDisplayName(1, True)

            retVal = ShowMessage(msgStr, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, CType(-1, HelpSource.HelpEnum), MessageBoxDefaultButton.Button2, Nothing)

            If retVal = DialogResult.Yes Then
                DeleteFlag = True
            End If
        End If

        If DeleteFlag = True Then
            catIndex = AddLossMgr.AddLossItem(WorkingLossIndex).Category
            With AddLossMgr.AddLossItem(WorkingLossIndex)
                'delete record from custom data
                DBCustom_Mod.DelCstmAddLoss(.DBSourceNum, .ID)
            End With
            AddLossMgr.DeleteAddLossItem(WorkingLossIndex)

            'reload form
            BTN_New.Enabled = True
            BTN_Accept.Enabled = False
            BTN_Edit.Enabled = False
            BTN_CancelEdit.Enabled = False
            BTN_Delete.Enabled = False
            WorkingLossIndex = 0

            AddLossMgr.Item(catIndex).SetTypeInfo()
            ClearInfoArea()
            LoadLossTree()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the current item with editing enabled; disabling New, Edit and Delete and enabling
    ''' Accept and Cancel is the state the tree and category handlers read as editing.
    ''' </summary>
    Private Sub BTN_Edit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Edit.Click
        'reload and display working loss
        'allow editing
        LoadInfoArea(WorkingLossIndex, False)

        BTN_New.Enabled = False
        BTN_Edit.Enabled = False
        BTN_Accept.Enabled = True
        BTN_CancelEdit.Enabled = True
        BTN_Delete.Enabled = False
    End Sub

    Private Sub BTN_ExpandNode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click
        If EXE_Mode Then On Error Resume Next
        ExpandTreeView(True, TVW_AddLosses)
    End Sub

    Private Sub BTN_ExpandTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(True, TVW_AddLosses)
    End Sub

    ''' <summary>
    ''' -1 marks a new item: LoadInfoArea treats any index not above 0 as new, and BTN_Accept takes
    ''' its create path only for -1.
    ''' </summary>
    Private Sub BTN_New_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_New.Click
        WorkingLossIndex = -1
        EnableControlsInContainer(Me, FRM_ItemInfo, True, False, True)
        LoadInfoArea(WorkingLossIndex, False)
        LBL_ReadOnly.Visible = False
        If TVW_AddLosses.SelectedNode IsNot Nothing Then TVW_AddLosses.SelectedNode = Nothing

        BTN_New.Enabled = False
        BTN_Edit.Enabled = False
        BTN_Accept.Enabled = True
        BTN_CancelEdit.Enabled = True
        BTN_Delete.Enabled = False

    End Sub

    ''' <summary>
    ''' Refills the type and geometry combos only outside loading and while BTN_Accept is enabled.
    ''' When that guard fails, categoryIndex stays at its default 0, so the else branch below shows
    ''' the loss controls and empties the loss text; LoadInfoArea's display mode hides them for
    ''' flanges after its category combo is set, and that order keeps them hidden.
    ''' </summary>
    Private Sub CMB_Category_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Category.SelectedIndexChanged
        Dim categoryIndex As Integer

        If Not LoadFlag And BTN_Accept.Enabled Then
            categoryIndex = CMB_Category.SelectedItem.Value
            'fill loss type combo first
            'this forces type info to be load which must be available when
            'the loss type combo box is filled
            AddLossMgr.Item(categoryIndex).FillLossTypeCombo(CMB_Type, False)
            AddLossMgr.Item(categoryIndex).FillGeometryComboForCategory(CMB_Geometry, False)
        End If

        'loss value
        If categoryIndex = 7 Then 'flanges have a 0 loss so the loss value text boxwill be automatically "0" and not visible.
            LBL_LossModel.Visible = False
            CMB_LossModel.Visible = False
            LBL_LossValue.Visible = False
            TXT_LossValue.Visible = False
            ' Selects the first loss-model entry, which in edit mode is the constant-K entry that
            ' LoadInfoArea adds first.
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
    ''' Reacts only outside loading. Picking a geometry other than none empties the geometry value
    ''' box and enables it, so switching between geometries drops a value already typed; picking
    ''' none hides the box.
    ''' </summary>
    Private Sub CMB_Geometry_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Geometry.SelectedIndexChanged
        If Not LoadFlag Then
            If CMB_Geometry.AFTList.Count = 0 Then Exit Sub
            If CMB_Geometry.SelectedItem Is Nothing Then CMB_Geometry.SelectedItem = CMB_Geometry.AFTList.Item(0)

            'disable geometry value if no geometry
            If CMB_Geometry.SelectedItem.Value = FittingLossItem.addlossGeometryEnum.addlossGeometryNone Then
                EnableTextBox(TXT_GeometryValue, False, False, True)
            Else
                TXT_GeometryValue.Text = ""
                EnableTextBox(TXT_GeometryValue, True, False, False)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Keeps the subtype list in step with the selected type. Empty category or type selections are
    ''' first replaced by the first entry, and a category or type value of -1 ends the handler;
    ''' otherwise the category's manager refills the subtype combo for the type value, the same call
    ''' LoadInfoArea makes.
    ''' </summary>
    Private Sub CMB_Type_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Type.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next

        Dim categoryIndex As Integer
        Dim TypeIndex As Integer

        'insure combo box is not empty

        If CMB_Category.AFTList.Count = 0 Then Exit Sub
        If CMB_Category.SelectedItem Is Nothing Then CMB_Category.SelectedItem = CMB_Category.AFTList.Item(0)
        If CMB_Type.SelectedItem Is Nothing Then CMB_Type.SelectedItem = CMB_Type.AFTList.Item(0)

        If Not LoadFlag Then
            categoryIndex = CMB_Category.SelectedItem.Value
            TypeIndex = CMB_Type.SelectedItem.Value
            'At start up both count = -1
            If categoryIndex = -1 Or TypeIndex = -1 Then Exit Sub

            AddLossMgr.Item(categoryIndex).FillLossSubTypeCombo(CMB_SubType, TypeIndex, True)
        End If
    End Sub

    ''' <summary>
    ''' Disposes the form's controls as it closes; any exception from DisposeControls is caught and
    ''' ignored so closing continues.
    ''' </summary>
    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            DisposeControls(Me)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter is bound to the Import button only when GeneralPref.EnterToCloseForm is set. The tree
    ''' is built before the info area is cleared, so the form opens with no item loaded.
    ''' </summary>
    Private Sub AddLossEditForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If GeneralPref.EnterToCloseForm Then
            Me.AcceptButton = Me.BTN_Import
        Else
            Me.AcceptButton = Nothing
        End If

        SetFonts(Me)

        AddOrRemoveControlBox(Me, False)

        LoadLossTree()
        ClearInfoArea()
    End Sub

    ''' <summary>
    ''' Loads the clicked item read-only. Selection changes are ignored while BTN_Accept is enabled,
    ''' so unsaved edits in the info area are not replaced. A node whose tag gives no positive
    ''' index, such as an empty tag for which GetAddLossIndex returns -1, clears the area and sets
    ''' WorkingLossIndex to 0.
    ''' </summary>
    Private Sub TVW_AddLosses_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_AddLosses.AfterSelect
        If EXE_Mode Then On Error Resume Next

        Dim ToolLossTag As String
        Dim ToolLossIndex As Integer

        If BTN_Accept.Enabled Then Exit Sub 'do nothing if in middle of editing
        ToolLossTag = CStr(e.Node.Tag)

        ToolLossIndex = GetAddLossIndex(ToolLossTag)

        If ToolLossIndex > 0 Then
            'load loss into controls
            'disable all controls
            WorkingLossIndex = ToolLossIndex

            EnableControlsInContainer(Me, FRM_ItemInfo, True, False, True)

            LoadInfoArea(ToolLossIndex, True)
            'activate new and undo buttons
            BTN_New.Enabled = True
            BTN_Accept.Enabled = False
            BTN_CancelEdit.Enabled = False
            ' Read-only items show the read-only label and keep Edit and Delete disabled; other
            ' items enable both.
            If AddLossMgr.AddLossItem(ToolLossIndex).ReadOnly_AddLoss Then 'read only
                LBL_ReadOnly.Visible = True
                BTN_Edit.Enabled = False
                BTN_Delete.Enabled = False
            Else
                'enable edit
                LBL_ReadOnly.Visible = False
                BTN_Edit.Enabled = True
                BTN_Delete.Enabled = True
            End If
        Else 'not valid
            ClearInfoArea()
            LBL_ReadOnly.Visible = False
            WorkingLossIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Imports items from a CSV file. Each nonblank line is parsed into a FittingLossItem or
    ''' rejected with a line-numbered message. Nothing is added until the user confirms in a summary
    ''' dialog listing the errors and the accepted lines; on Yes each accepted item goes through the
    ''' same BuildData and ParseDatabaseLineAndAdd path BTN_Accept uses for a new item.
    ''' </summary>
    Private Sub BTN_Import_Click(sender As Object, e As EventArgs) Handles BTN_Import.Click
        Dim AddLossListtoAdd As New List(Of FittingLossItem)
        Dim AddLossListResults As New List(Of String)
        Dim AddLossListErrs As New List(Of String)
        Dim CSVLine As String = ""
        Dim LineCounter As Integer = 0
        Dim CSVVALs() As String
        Dim CommaTextValue As String = ""
        Dim startingIndex As Integer
        ' Imported items are written to database 2, the same database BTN_Accept uses for new user
        ' items.
        Dim DBID As Integer = 2
        Dim NewItemIndex As Integer = -1
        Dim TmpLossIndex As Integer
        Dim LossIndex As Integer
        Dim DummyRetVal As Object
        Dim DoImport As DialogResult
        Dim ResultsString As String
        Dim StrArgQpenfFileName As String
        Dim intArgNewfFileNumber As Integer
        Dim AddedVariableIndex As Integer

        Try
            DoImport = DisplayOpenFileDialog("Import Fittings & Losses", "Excel CSV (*.csv)|*.csv|All Files (*.*)|*.*", "csv", "*.csv", Me, Nothing)
            If DoImport = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            If Err.Number Then
                ResultsString = "The following error occured while opening Excel file:" & vbNewLine & vbNewLine & "".PadLeft(6) & CMDialogErrorCheck(Err.Number)
            End If
            ' The chosen path is read from FORMMDI.CMDialogOpen after the dialog, and the file is
            ' opened with the numbered file functions, so FileClose must later be called with the
            ' same number.
            StrArgQpenfFileName = FORMMDI.CMDialogOpen.FileName
            intArgNewfFileNumber = FreeFile()
            FileOpen(intArgNewfFileNumber, StrArgQpenfFileName, OpenMode.Input)
        Catch eX As Exception
            DummyRetVal = ShowMessage(eX, Nothing, "There was a problem opening the file.")
            Exit Sub
        End Try

        ' LineCounter counts every line, blank ones too, so the numbers in the log match line
        ' positions in the file.
        Do While EOF(intArgNewfFileNumber) = False
            LineCounter = LineCounter + 1
            FORMMDI.displayStatus("Reading Row " & ToSTR(LineCounter))
            CSVLine = LineInput(intArgNewfFileNumber)
            ' The Replace removes that fixed character sequence wherever it appears in the line,
            ' before any column is read.
            CSVLine = CSVLine.Replace("ï»¿", "")
            If String.IsNullOrEmpty(CSVLine) = True Then

            Else
                'If Line Contains a comma encapsulated text value then 
                'Must remove encapsulated comma before splitting line into columns.
                startingIndex = GetPosOfNthCharacter(CSVLine, ",", 7)
                ' Columns are category, type, subtype, geometry, geometry value, loss model and
                ' loss value, then everything after the seventh comma is the reference with its
                ' double quotes removed, so it may contain commas. For C,T,S,G,1.5,M,0.3,"a, b"
                ' seven fields are split and the reference is a, b. A line with fewer than seven
                ' commas is split whole and gets an empty reference.
                If startingIndex <> -1 Then
                    CommaTextValue = CSVLine.Substring(startingIndex + 1).Replace(Chr(34), "").Trim
                    CSVVALs = CSVLine.Substring(0, startingIndex).Trim().Split(",")
                Else
                    CommaTextValue = ""
                    CSVVALs = CSVLine.Trim().Split(",")
                End If

                Dim FittingLossAddItem As New FittingLossItem
                ' Reading a column the line lacks raises IndexOutOfRangeException, caught below
                ' and logged as missing columns. Columns are read only when needed: with geometry
                ' none column 4 is skipped, and flange lines never read columns 5 and 6.
                Try
                With FittingLossAddItem
                    .Category = AddLossMgr.GetAddLossCatIndexFromText(CSVVALs(0).Trim)

                    ' A category of -1 is logged as unknown and the line skipped; Continue Do
                    ' leaves both the With and the Try and moves to the next line.
                    If .Category = -1 Then
                        ResultsString = "Line " & ToSTR(LineCounter) & ": Unknown Category - """ & CSVVALs(0).Trim & """. Cannot Add"
                        AddLossListErrs.Add(ResultsString)
                        Continue Do
                    End If

                    ' The ID is requested before the item is added; a non-positive result is
                    ' logged as a full library and the line skipped.
                    .ID = AddLossMgr.GetNewID(.Category)
                    If .ID <= 0 Then
                        ResultsString = "Line " & ToSTR(LineCounter) & ": Library Full. Cannot Add"
                        AddLossListErrs.Add(ResultsString)
                        Continue Do
                    End If

                    .Source = FittingLossItem.addlossSourceEnum.addlossSourceUser
                    .AddLossType = CSVVALs(1).Trim
                    .AddLossSubType = CSVVALs(2).Trim
                    .AddLossGeometry = AddLossMgr.GetGeometryIndexFromText(CSVVALs(3).Trim)
                    If .AddLossGeometry = -1 Then 'bad value
                        ResultsString = "Line " & ToSTR(LineCounter) & ": Unknown Geometry - """ & CSVVALs(3).Trim & """. Cannot Add"
                        AddLossListErrs.Add(ResultsString)
                        Continue Do
                    End If

                    If .AddLossGeometry = FittingLossItem.addlossGeometryEnum.addlossGeometryNone Then
                        .AddLossGeometryValue = 0
                    Else
                        .AddLossGeometryValue = CSingle(CSVVALs(4).Trim, False, False)
                    End If

                    'done with non specialized fields
                    If .Category = FittingLossItem.addlossCatEnum.addlossCatFlange Then 'constant, no input
                        .LossModelType = lossModelEnum.lossModelKConstant
                        .LossValue = 0
                    Else
                        ' The loss value is read and checked against zero only for the constant-K
                        ' and K/fT models; for the other models listed column 6 is not read.
                        .LossModelType = AddLossMgr.GetModelTypeIndexFromText(CSVVALs(5).Trim)
                        Select Case .LossModelType
                            Case lossModelEnum.lossModelKVariable, lossModelEnum.lossModelPolynomial
                            Case lossModelEnum.lossModelKConstant, lossModelEnum.lossModelKdivfT

                                .LossValue = CSingle(CSVVALs(6).Trim, False, False)
                                If .LossValue < 0 Then
                                    ResultsString = "Line " & ToSTR(LineCounter) & ": Loss Less Than Zero. Cannot Add"
                                    AddLossListErrs.Add(ResultsString)

                                    Continue Do
                                End If

                            Case lossModelEnum.lossModelCraneSmthBend

                            Case lossModelEnum.lossModelKvsD, lossModelEnum.lossModelKvsDdivfT
                        End Select
                    End If

                    .Reference = CommaTextValue
                End With
                Catch ex As IndexOutOfRangeException
                    ResultsString = "Line " & ToSTR(LineCounter) & ": Missing Columns. Cannot Add"
                    AddLossListErrs.Add(ResultsString)
                    Continue Do
                End Try

                ' Each accepted line is logged with its number and its raw text, and the built
                ' item is queued for adding after confirmation.
                ResultsString = "Line " & ToSTR(LineCounter) & ": " & CSVLine

                AddLossListResults.Add(ResultsString)
                AddLossListtoAdd.Add(FittingLossAddItem)
                FittingLossAddItem = Nothing
            End If
        Loop

        FileClose(intArgNewfFileNumber)

        Dim DataForm As New General_Info_Form

        With DataForm
            ' The question text depends on whether any line failed; errors are listed ahead of the
            ' accepted lines.
            If AddLossListErrs.Count > 0 Then
                .LBL_Question.Text = "Errors found. Do you wish to add valid loss items?"
            Else
                .LBL_Question.Text = "No Errors found. Continue Import?"
            End If
            .Text = "Add Loss Log"
            .LBL_Header.Text = ""
            If AddLossListErrs.Count > 0 Then
                If .LST_Info.Items.Count > 0 Then
                    .LST_Info.AFTListAdd(" ")
                End If
                .LST_Info.AFTListAdd("The following " & ToSTR(AddLossListErrs.Count) & " ERROR(S) occurred reading the loss items.")
                .LST_Info.AFTListAdd(" ")
                For AddedVariableIndex = 0 To AddLossListErrs.Count - 1
                    .LST_Info.AFTListAdd(AddLossListErrs.Item(AddedVariableIndex))
                Next
                .LST_Info.AFTListAdd(" ")
            End If

            .LST_Info.AFTListAdd("The following " & ToSTR(AddLossListResults.Count) & " loss item(s) were successfully read.")
            .LST_Info.AFTListAdd(" ")
            If AddLossListResults.Count = 0 Then
                .LST_Info.AFTListAdd("***** NONE *****")
            End If
            For AddedVariableIndex = 0 To AddLossListResults.Count - 1
                .LST_Info.AFTListAdd(AddLossListResults.Item(AddedVariableIndex))
            Next

            .ShowData(0, 0, True)
            .FRM_QuestionControls.Visible = True

            .ShowYesNoCancel()
            .PNL_SecondayButtons.Dock = DockStyle.Bottom
            .BTN_Cancel.Enabled = False
            .BTN_Cancel.Visible = False
            ' Centres Yes and No in the button panel while keeping the gap between them. Example:
            ' panel width 300, Yes at 20 with width 75, No at 105 gives a gap of 10 and midpoint
            ' 150; No moves to 155 and Yes to 155 - 10 - 75 = 70, so the gap spans 145 to 155.
            Dim newMidpoint As Single = CSng(.PNL_YesNoOkCancel.Width / 2)
            Dim distanceBetwen As Single = (.BTN_No.Left - .BTN_Yes.Left - .BTN_Yes.Width)
            ' Update OK button's Left FormScaleWidth and OK buttons' Width.
            .BTN_No.Left = newMidpoint + (distanceBetwen / 2)
            .BTN_Yes.Left = .BTN_No.Left - distanceBetwen - .BTN_Yes.Width
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End With


        ' Only a Yes answer adds the queued items; any other result discards all of them.
        DoImport = DataForm.ShowDialog(FORMMDI)

        If DoImport = Windows.Forms.DialogResult.Yes Then
            For Each LossItem As FittingLossItem In AddLossListtoAdd
                LossIndex = AddLossMgr.ParseDatabaseLineAndAdd(LossItem.BuildData(), 1)
                ' NewItemIndex keeps the index of the first item added and LossIndex ends at the
                ' last, so AddCustomAddLoss gets the batch's first and last indexes with
                ' TmpLossIndex still 0; then RebuildIndexes runs, the tree is reloaded and the
                ' info area cleared.
                If NewItemIndex = -1 Then
                    NewItemIndex = LossIndex
                End If
            Next
            AddCustomAddLoss(DBID, NewItemIndex, TmpLossIndex, LossIndex)
            RebuildIndexes()
            LoadLossTree()
            ClearInfoArea()
        End If


    End Sub

    ''' <summary>
    ''' Opens a given item for editing by walking four tree levels, matching node text for category,
    ''' type, subtype and geometry in that order, and stopping at the first full match. Selecting
    ''' the node runs the AfterSelect handler, which loads the item and sets WorkingLossIndex; a
    ''' read-only item is left selected but not opened, otherwise the Edit click handler is called
    ''' directly.
    ''' </summary>
    Friend Sub EditFitting(Category As String, Type As String, SubType As String, Geometry As String)
        For Each data As TreeNode In TVW_AddLosses.Nodes
            If data.Text = Category Then
                For Each point01 As TreeNode In data.Nodes
                    If point01.Text = Type Then
                        For Each point02 As TreeNode In point01.Nodes
                            If point02.Text = SubType Then
                                For Each point03 As TreeNode In point02.Nodes
                                    If point03.Text = Geometry Then
                                        TVW_AddLosses.SelectedNode = point03
                                        If WorkingLossIndex > 0 AndAlso AddLossMgr.AddLossItem(WorkingLossIndex).ReadOnly_AddLoss Then Exit Sub
                                        BTN_Edit_Click(Nothing, Nothing)
                                        Exit Sub
                                    End If
                                Next
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub

End Class
