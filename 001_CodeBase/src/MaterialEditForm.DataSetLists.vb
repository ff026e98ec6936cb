' Manages the pipe material editor's tree of materials, sizes and types, and the friction and
' insulation data-set lists shown for the selected node. Every handler first turns the selected
' tree node's Tag into material, size and type indexes through GetMaterialIndex, GetSizeIndex and
' GetTypeIndex. It then reads or writes PipeMaterialList at the deepest level whose index is
' nonzero. The list selection handlers enable the edit, delete and set-default buttons from each
' data set's origin level and its source database type. The set-default handlers write the chosen
' name at one level or push it down to every level below, redraw through LoadMaterialInListView
' and set DBChanged. Loading the form builds the tree, selects its root and fills the
' property-type combo.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1Chart

Partial Friend Class MaterialEditForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Writes the selected friction data set name as the default at the selected level and at every
    ''' level beneath it. The level is chosen by testing the deepest index first: a type index above
    ''' zero means a type node, then size, then material. The root node yields all zeros, so nothing
    ''' is written, but the list is still redrawn and DBChanged is still set.
    ''' </summary>
    Private Sub BTN_SetAsDefaultFrictionAll_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_SetAsDefaultFrictionAll.Click
        ' SelectedItems(0) needs a selected row. The list's selection handler disables this button
        ' when no row is selected, which keeps this line from running with an empty selection.
        Dim NewDefault As String = LVW_FrictionDataSets.SelectedItems(0).Text
        Dim MaterialIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()

        If TypeIndex > 0 Then
            'type is selected, set default for just this type - should not be able to get here because button is disabled
            PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).FrictionDataSetDefault = NewDefault
        ElseIf SizeIndex > 0 Then
            'set default for this size and all types in it
            With PipeMaterialList(MaterialIndex).PipeSize(SizeIndex)
                .FrictionDataSetDefault = NewDefault
                ' TypeIndex is reused here as the loop counter. Its earlier value is no longer
                ' needed because the branch has already been chosen. Lists are 1-based, and a size
                ' with NumTypes = 0 runs no iterations.
                For TypeIndex = 1 To .NumTypes
                    .PipeType(TypeIndex).FrictionDataSetDefault = NewDefault
                Next TypeIndex
            End With
        ElseIf MaterialIndex > 0 Then
            'set default for this material and all sizes and types in it
            With PipeMaterialList(MaterialIndex)
                .FrictionDataSetDefault = NewDefault
                ' Each size of the material gets the new default, and then each type within that
                ' size. For example, a material with 3 sizes holding 2 types each ends with 1 + 3
                ' + 6 = 10 fields set to the same name.
                For SizeIndex = 1 To .NumSizes
                    With .PipeSize(SizeIndex)
                        .FrictionDataSetDefault = NewDefault
                        For TypeIndex = 1 To .NumTypes
                            .PipeType(TypeIndex).FrictionDataSetDefault = NewDefault
                        Next TypeIndex
                    End With
                Next SizeIndex
            End With
        End If

        'show the defaults
        LoadMaterialInListView(New TreeViewEventArgs(TVW_Materials.SelectedNode))

        DBChanged = True
    End Sub

    ''' <summary>
    ''' Sets the selected friction data set as the default only on the single selected node, with no
    ''' cascade. The level is chosen the same way as in the cascading handler: the deepest nonzero
    ''' index wins.
    ''' </summary>
    Private Sub BTN_SetAsDefaultFrictionDataSet_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_SetAsDefaultFrictionDataSet.Click
        Dim NewDefault As String = LVW_FrictionDataSets.SelectedItems(0).Text
        Dim MaterialIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()

        If TypeIndex > 0 Then
            'type is selected
            PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).FrictionDataSetDefault = NewDefault
        ElseIf SizeIndex > 0 Then
            'size is selected
            PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).FrictionDataSetDefault = NewDefault
        ElseIf MaterialIndex > 0 Then
            'material is selected
            PipeMaterialList(MaterialIndex).FrictionDataSetDefault = NewDefault
        End If

        'show the new default
        LoadMaterialInListView(New TreeViewEventArgs(TVW_Materials.SelectedNode))

        ' Marks the in-memory material list as changed so that it is written back later.
        DBChanged = True
    End Sub

    ''' <summary>
    ''' Insulation counterpart of the friction cascade. It writes InsulationDataSetDefault at the
    ''' selected level and on every size and type below it.
    ''' </summary>
    Private Sub BTN_SetAsDefaultInsulationAll_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_SetAsDefaultInsulationAll.Click
        Dim NewDefault As String = LVW_InsulationDataSets.SelectedItems(0).Text
        Dim MaterialIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()

        If TypeIndex > 0 Then
            'type is selected, set default for just this type - should not be able to get here because button is disabled
            PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationDataSetDefault = NewDefault
        ElseIf SizeIndex > 0 Then
            'set default for this size and all types in it
            With PipeMaterialList(MaterialIndex).PipeSize(SizeIndex)
                .InsulationDataSetDefault = NewDefault
                For TypeIndex = 1 To .NumTypes
                    .PipeType(TypeIndex).InsulationDataSetDefault = NewDefault
                Next TypeIndex
            End With
        ElseIf MaterialIndex > 0 Then
            'set default for this material and all sizes and types in it
            With PipeMaterialList(MaterialIndex)
                .InsulationDataSetDefault = NewDefault
                ' For each size, the size itself and then all of its types receive the default.
                ' Sizes and types are counted from 1 up to NumSizes and NumTypes.
                For SizeIndex = 1 To .NumSizes
                    With .PipeSize(SizeIndex)
                        .InsulationDataSetDefault = NewDefault
                        For TypeIndex = 1 To .NumTypes
                            .PipeType(TypeIndex).InsulationDataSetDefault = NewDefault
                        Next TypeIndex
                    End With
                Next SizeIndex
            End With
        End If

        'show the defaults
        LoadMaterialInListView(New TreeViewEventArgs(TVW_Materials.SelectedNode))

        ' Marks the material list as changed after the cascade has been written.
        DBChanged = True
    End Sub

    ''' <summary>
    ''' Insulation counterpart of the single-level default. Only the node at the deepest nonzero
    ''' index changes.
    ''' </summary>
    Private Sub BTN_SetAsDefaultInsulationDataSet_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_SetAsDefaultInsulationDataSet.Click
        Dim NewDefault As String = LVW_InsulationDataSets.SelectedItems(0).Text
        Dim MaterialIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()

        If TypeIndex > 0 Then
            'type is selected
            PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationDataSetDefault = NewDefault
        ElseIf SizeIndex > 0 Then
            'size is selected
            PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).InsulationDataSetDefault = NewDefault
        ElseIf MaterialIndex > 0 Then
            'material is selected
            PipeMaterialList(MaterialIndex).InsulationDataSetDefault = NewDefault
        End If

        'show the new default
        LoadMaterialInListView(New TreeViewEventArgs(TVW_Materials.SelectedNode))

        DBChanged = True
    End Sub

    ''' <summary>
    ''' Opens the curve-fit configuration dialog for the selected material's physical properties. If
    ''' the user confirms, the dialog's values are copied back into PipeMaterialList. The error trap
    ''' is armed only when EXE_Mode is true.
    ''' </summary>
    Private Sub BTN_SpecifyPhysicalProperties_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_SpecifyPhysicalProperties.Click
        If EXE_Mode Then On Error GoTo ErrFrm
        Dim DialogResult As System.Windows.Forms.DialogResult

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The getter returns an Object. CInt turns an unset result, which is what the root node
        ' gives, into 0, and that 0 triggers the early exit two lines below.
        Dim LocalMaterialIndex As Integer = CInt(GetMaterialIndex())
        Dim QDFrm As New CurveFitConfigurationForm
        ' Only a material-level index is used, so a size or type node edits its parent material's
        ' properties.
        If LocalMaterialIndex = 0 Then Exit Sub


        'collect data for the form - the form will select the appropriate property tab and use it
        QDFrm.ShowPipeMaterialData(Me, PipeMaterialList(LocalMaterialIndex))

        'show the form - wait for OK
        DialogResult = QDFrm.ShowDialog(Me)
        ' Brings the editor back to the front once the modal dialog has closed, before any results
        ' are applied.
        Me.BringToFront()

        'get data from the form
        If DialogResult = System.Windows.Forms.DialogResult.OK Then
            'get the settings for the property pages that are located in the dataset
            QDFrm.XferPipeMaterialDataFromForm(Me, PipeMaterialList(LocalMaterialIndex))

            'show the new property
            ShowPhysicalProperties()
            ' Changes are copied back only on OK. Cancel leaves the material and DBChanged
            ' untouched.
            DBChanged = True 'to make sure that changes to data sets are written to database
        End If

        Exit Sub

' Reached only when EXE_Mode armed the On Error jump. The error is reported under a fixed
' procedure and module name.
ErrFrm:
        HandleError("SpecifyPhysicalProperties_buttonClicked", "FormsCommon")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Keyboard handler for the form. F1 (key code 112) runs the Help button's click handler
    ''' directly, with a fresh EventArgs.
    ''' </summary>
    Private Sub MaterialEditForm_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
            'TESTING AREA


        ElseIf KeyCode = 112 Then
            'display program documentation 
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If
    End Sub


    ''' <summary>
    ''' Builds the form while it is hidden, so the user does not see the tree and tabs being filled.
    ''' The form is shown again at the end.
    ''' </summary>
    Private Sub MaterialEditForm_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Me.Visible = False

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        CommonControls.SetFormStyles(Me, 0)
        CommonControls.SetFonts(Me)

        ' Starts each editing session with no pending changes. The handlers in this file set the
        ' flag back to True.
        DBChanged = False


        Call SetMaterialIconImages()
        Call SetGeneralTabStyle(Me)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        ' The tree must be built before the property-type combo is filled. Building the tree also
        ' selects the root node and loads the lists for it.
        Call LoadUserMaterial()
        Call LoadPhysicalPropertyTypes()

        TAB_Specs.SelectedIndex = 0


        SizeGridGeneric(GRD_PhysicalProperties, 10, 0, False, False)


        Me.Visible = True
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the material tree from PipeMaterialList in three nested levels: material, size and
    ''' type. Each child's key includes its parent's key, giving for example "m1", then "s3 m1",
    ''' then "t2 s3 m1". The index getters read this space-separated layout back from the selected
    ''' node's Tag.
    ''' </summary>
    Private Sub LoadUserMaterial()

        If EXE_Mode Then On Error GoTo ErrFrm

        Dim NodeName As String
        Dim i1 As Integer

        TVW_Materials.Nodes.Clear()

        TVW_Materials.ImageList = MaterialIcons

        Dim MaterialLicenseNode As String = "PipeMaster"
        ' The root node's Tag starts with "P". None of the "t", "s" or "m" cases in the getters
        ' match it, so they all return 0 for the root.
        Dim TopNode As TreeNode = TVW_Materials.Nodes.Add(MaterialLicenseNode, "Pipe Materials", 0, 0)
        TopNode.Tag = MaterialLicenseNode


        Dim newNode As TreeNode
        For i1 = 1 To NumberOfPipeMaterials
            NodeName = "m" & ToSTR(i1)
            With PipeMaterialList(i1)
                ' MSTSourceDBIndex picks the icon. At each level the values 1, 2 and anything else
                ' map to a group of three image indexes: 1/3/2 for materials, 4/6/5 for sizes and
                ' 7/9/8 for types.
                Select Case .MSTSourceDBIndex
                    Case 1
                        newNode = AddNodeToTreeView(TVW_Materials, MaterialLicenseNode, NodeName, .Name, 1, Nothing)
                    Case 2
                        newNode = AddNodeToTreeView(TVW_Materials, MaterialLicenseNode, NodeName, .Name, 3, Nothing)
                    Case Else
                        newNode = AddNodeToTreeView(TVW_Materials, MaterialLicenseNode, NodeName, .Name, 2, Nothing)
                End Select

                Dim SizeNodeName As String
                Dim i2 As Integer
                For i2 = 1 To .NumSizes
                    With PipeMaterialList(i1).PipeSize(i2)
                        ' A size key is its own "s" field followed by the material key. This makes
                        ' keys unique across materials even when size numbers repeat.
                        SizeNodeName = "s" & ToSTR(i2) & " " & NodeName
                        Select Case .MSTSourceDBIndex
                            Case 1
                                newNode = AddNodeToTreeView(TVW_Materials, NodeName, SizeNodeName, .Name, 4, Nothing)
                            Case 2
                                newNode = AddNodeToTreeView(TVW_Materials, NodeName, SizeNodeName, .Name, 6, Nothing)
                            Case Else
                                newNode = AddNodeToTreeView(TVW_Materials, NodeName, SizeNodeName, .Name, 5, Nothing)
                        End Select

                        Dim TypeNodeName As String
                        Dim i3 As Integer
                        For i3 = 1 To .NumTypes
                            ' A type key holds all three fields. For "t2 s3 m1", field 1 is the
                            ' type, field 2 the size and field 3 the material.
                            TypeNodeName = "t" & ToSTR(i3) & " " & SizeNodeName
                            With .PipeType(i3)
                                Select Case .MSTSourceDBIndex
                                    Case 1
                                        newNode = AddNodeToTreeView(TVW_Materials, SizeNodeName, TypeNodeName, .Name, 7, Nothing)
                                    Case 2
                                        newNode = AddNodeToTreeView(TVW_Materials, SizeNodeName, TypeNodeName, .Name, 9, Nothing)
                                    Case Else
                                        newNode = AddNodeToTreeView(TVW_Materials, SizeNodeName, TypeNodeName, .Name, 8, Nothing)
                                End Select
                            End With
                        Next i3

                    End With
                Next i2

            End With
        Next i1
        TopNode = Nothing

        ' Expands the root and selects it. The list view is then loaded explicitly from a new
        ' TreeViewEventArgs, the same path the AfterSelect handler uses.
        With TVW_Materials.Nodes(0)
            .Expand()

            TVW_Materials.SelectedNode = TVW_Materials.Nodes(0)

            LoadMaterialInListView(New TreeViewEventArgs(TVW_Materials.SelectedNode))
        End With
        Exit Sub


' Reached only when EXE_Mode armed the error jump. Whatever part of the tree was already built
' stays in place.
ErrFrm:
        HandleError("LoadUserMaterial", "CustomMaterialForm")
        Exit Sub
    End Sub

    Private Sub LVW_FrictionDataSets_ColumnClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LVW_FrictionDataSets.ColumnClick

    End Sub

    ''' <summary>
    ''' Decides which friction buttons apply to the newly selected data set. Editing and deleting
    ''' need two things. First, the data set's origin value must match the selected level: 0 for a
    ''' material, 1 for a size, 2 for a type. Second, its source database must have DBSourceType 2.
    ''' Setting defaults needs only the origin match.
    ''' </summary>
    Private Sub LVW_FrictionDataSets_ItemClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LVW_FrictionDataSets.ItemSelectionChanged

        Dim MaterialCanBeModified As Boolean
        Dim Ind1 As Integer

        Dim LocMaterialIndex As Integer = GetMaterialIndex()
        Dim LocSizeIndex As Integer = GetSizeIndex()
        Dim LocTypeIndex As Integer = GetTypeIndex()

        MaterialCanBeModified = False
        Dim AllowSaveOK As Boolean = False

        ' When nothing is selected, Ind1 stays 0 and both flags stay False. Every button below is
        ' then disabled, which protects the SelectedItems(0) reads in the click handlers.
        If LVW_FrictionDataSets.SelectedItems.Count > 0 Then
            'selected 
            Ind1 = GetFrictionIndex()
            If LocTypeIndex > 0 Then
                'material type
                With PipeMaterialList(LocMaterialIndex).PipeSize(LocSizeIndex).PipeType(LocTypeIndex)
                    Select Case .FrictionDataStructureOrigin(Ind1)
                        Case 2
                            MaterialCanBeModified = True
                            AllowSaveOK = True
                        Case Else
                            MaterialCanBeModified = False
                            AllowSaveOK = False
                    End Select
                    ' This check can only clear MaterialCanBeModified. AllowSaveOK keeps the value
                    ' set by the origin test, so a data set from another source type can still be
                    ' made the default.
                    Select Case DatabaseObj(.FrictionSourceDBIndex(Ind1)).DBSourceType
                        Case 2
                            'OK, use default value of MaterialCanBeModified
                        Case Else
                            MaterialCanBeModified = False
                    End Select
                End With
            ElseIf LocSizeIndex > 0 Then
                'material size
                With PipeMaterialList(LocMaterialIndex).PipeSize(LocSizeIndex)
                    ' At size level the editable origin value is 1, one step shallower than the
                    ' type case above.
                    Select Case .FrictionDataStructureOrigin(Ind1)
                        Case 1
                            MaterialCanBeModified = True
                            AllowSaveOK = True
                        Case Else
                            MaterialCanBeModified = False
                            AllowSaveOK = False
                    End Select
                    Select Case DatabaseObj(.FrictionSourceDBIndex(Ind1)).DBSourceType
                        Case 2
                            'OK, use default value of MaterialCanBeModified
                        Case Else
                            MaterialCanBeModified = False
                    End Select
                End With
            ElseIf LocMaterialIndex > 0 Then
                'material
                With PipeMaterialList(LocMaterialIndex)
                    ' At material level the editable origin value is 0.
                    Select Case .FrictionDataStructureOrigin(Ind1)
                        Case 0
                            MaterialCanBeModified = True
                            AllowSaveOK = True
                        Case Else
                            MaterialCanBeModified = False
                            AllowSaveOK = False
                    End Select
                    Select Case DatabaseObj(.FrictionSourceDBIndex(Ind1)).DBSourceType
                        Case 2
                            'OK, use default value of MaterialCanBeModified
                        Case Else
                            MaterialCanBeModified = False
                    End Select
                End With

            End If
        End If

        'enable modification buttons if the material can be modified
        BTN_EditFrictionDataSet.Enabled = MaterialCanBeModified
        BTN_DeleteFrictionDataSet.Enabled = MaterialCanBeModified

        'enable default button if there is an item selected and user can save material and data set revisions
        If Ind1 > 0 And AllowSaveOK Then
            BTN_SetAsDefaultFrictionDataSet.Enabled = True
            BTN_SetAsDefaultFrictionAll.Enabled = True
            If LocTypeIndex > 0 Then
                'type is selected 
                'available options are remove default for this type or set default for this whole sizeindex
                'can only set default for this type 
                BTN_SetAsDefaultFrictionAll.Enabled = False
            ElseIf LocSizeIndex > 0 Then
                'size is selected
                'available options are remove default for this size or set default for this whole size on all types
                'can set default for this size and all types
                BTN_SetAsDefaultFrictionAll.Text = "Set as Default for This Size and All Types"
                ' The longer caption needs a taller button (35). The material caption goes back to
                ' the shorter height (21), so each selection restores whichever size fits.
                BTN_SetAsDefaultFrictionAll.Height = 35
            ElseIf LocMaterialIndex > 0 Then
                'material is selected
                'AvailableOptions are remove default for this material or set default for this whole material
                'can do the set default for material and all sizes and all types in it
                BTN_SetAsDefaultFrictionAll.Text = "Set as Default for All"
                BTN_SetAsDefaultFrictionAll.Height = 21
            End If
        Else
            BTN_SetAsDefaultFrictionDataSet.Enabled = False
            BTN_SetAsDefaultFrictionAll.Enabled = False
        End If

    End Sub


    Private Sub LVW_InsulationDataSets_ColumnClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LVW_InsulationDataSets.ColumnClick

    End Sub
    ''' <summary>
    ''' Insulation counterpart of the friction selection handler. It uses the same origin-per-level
    ''' rule (0 material, 1 size, 2 type) and the same DBSourceType 2 test for editing and deleting.
    ''' </summary>
    Private Sub LVW_InsulationDataSets_ItemClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LVW_InsulationDataSets.ItemSelectionChanged

        Dim MaterialCanBeModified As Boolean
        Dim Ind1 As Integer

        Dim LocMaterialIndex As Integer = GetMaterialIndex()
        Dim LocSizeIndex As Integer = GetSizeIndex()
        Dim LocTypeIndex As Integer = GetTypeIndex()

        MaterialCanBeModified = False

        If LVW_InsulationDataSets.SelectedItems.Count > 0 Then
            'selected item
            Ind1 = GetInsulationIndex()
            If LocTypeIndex > 0 Then
                'material type
                With PipeMaterialList(LocMaterialIndex).PipeSize(LocSizeIndex).PipeType(LocTypeIndex)
                    Select Case .InsulationDataStructureOrigin(Ind1)
                        Case 2
                            MaterialCanBeModified = True
                        Case Else
                            MaterialCanBeModified = False
                    End Select
                    Select Case DatabaseObj(.InsulationSourceDBIndex(Ind1)).DBSourceType
                        Case 2
                            'OK, use default value of MaterialCanBeModified
                        Case Else
                            MaterialCanBeModified = False
                    End Select
                End With
            ElseIf LocSizeIndex > 0 Then
                'material size
                With PipeMaterialList(LocMaterialIndex).PipeSize(LocSizeIndex)
                    Select Case .InsulationDataStructureOrigin(Ind1)
                        Case 1
                            MaterialCanBeModified = True
                        Case Else
                            MaterialCanBeModified = False
                    End Select
                    Select Case DatabaseObj(.InsulationSourceDBIndex(Ind1)).DBSourceType
                        Case 2
                            'OK, use default value of MaterialCanBeModified
                        Case Else
                            MaterialCanBeModified = False
                    End Select
                End With
            ElseIf LocMaterialIndex > 0 Then
                'material
                With PipeMaterialList(LocMaterialIndex)
                    Select Case .InsulationDataStructureOrigin(Ind1)
                        Case 0
                            MaterialCanBeModified = True
                        Case Else
                            MaterialCanBeModified = False
                    End Select
                    Select Case DatabaseObj(.InsulationSourceDBIndex(Ind1)).DBSourceType
                        Case 2
                            'OK, use default value of MaterialCanBeModified
                        Case Else
                            MaterialCanBeModified = False
                    End Select
                End With

            End If
        End If

        'enable modification buttons if the material can be modified
        BTN_EditInsulationDataSet.Enabled = MaterialCanBeModified
        BTN_DeleteInsulationDataSet.Enabled = MaterialCanBeModified

        ' Unlike the friction handler, the default buttons here depend only on a selected
        ' insulation index. There is no origin check.
        If Ind1 > 0 Then
            BTN_SetAsDefaultInsulationDataSet.Enabled = True
            BTN_SetAsDefaultInsulationAll.Enabled = True
            If LocTypeIndex > 0 Then
                'type is selected 
                'available options are remove default for this type or set default for this whole sizeindex
                'can only set default for this type was done by the line above 
                BTN_SetAsDefaultInsulationAll.Enabled = False
            ElseIf LocSizeIndex > 0 Then
                'size is selected
                'available options are remove default for this size or set default for this whole size on all types
                'can set default for this size and all types
                BTN_SetAsDefaultInsulationAll.Text = "Set as Default for This Size and All Types"
                BTN_SetAsDefaultInsulationAll.Height = 35
            ElseIf LocMaterialIndex > 0 Then
                'material is selected
                'AvailableOptions are remove default for this material or set default for this whole material
                'can do the set default for material and all sizes and all types in it
                BTN_SetAsDefaultInsulationAll.Text = "Set as Default for All"
                BTN_SetAsDefaultInsulationAll.Height = 21
            End If
        Else
            BTN_SetAsDefaultInsulationDataSet.Enabled = False
            BTN_SetAsDefaultInsulationAll.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Runs the shared DisableTabs helper on the tab control every time the selected tab changes.
    ''' </summary>
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TAB_Specs.SelectedIndexChanged
        Call DisableTabs(TAB_Specs)
    End Sub

    ''' <summary>
    ''' Any selection in the tree reloads the data-set lists for the new node.
    ''' </summary>
    Private Sub TVW_Materials_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TVW_Materials.AfterSelect
        LoadMaterialInListView(e)
    End Sub


    ''' <summary>
    ''' Returns the DBSourceType of the database that the selected node came from. The node Tag's
    ''' first letter chooses the type, size or material record. For the root, LocDBIndex stays 0 and
    ''' DatabaseObj(0) is read.
    ''' </summary>
    Private Function GetMaterialSourceType() As Integer

        Dim LocMaterialIndex As Integer = CInt(GetMaterialIndex())
        Dim LocSizeIndex As Integer = GetSizeIndex()
        Dim LocTypeIndex As Integer = GetTypeIndex()
        Dim LocDBIndex As Integer
        If Strings.Left(CStr(TVW_Materials.SelectedNode.Tag), 1) = "t" Then
            LocDBIndex = PipeMaterialList(LocMaterialIndex).PipeSize(LocSizeIndex).PipeType(LocTypeIndex).MSTSourceDBIndex
        ElseIf Strings.Left(CStr(TVW_Materials.SelectedNode.Tag), 1) = "s" Then
            LocDBIndex = PipeMaterialList(LocMaterialIndex).PipeSize(LocSizeIndex).MSTSourceDBIndex
        ElseIf Strings.Left(CStr(TVW_Materials.SelectedNode.Tag), 1) = "m" Then
            LocDBIndex = PipeMaterialList(LocMaterialIndex).MSTSourceDBIndex
        End If
        GetMaterialSourceType = DatabaseObj(LocDBIndex).DBSourceType

    End Function
    ''' <summary>
    ''' Parses the material number from the selected node's Tag. The material field is third in a
    ''' type key, second in a size key and first in a material key. For "t2 s3 m1", field 3 is "m1",
    ''' and its last character gives 1. The return type is Object, so the root case returns Nothing,
    ''' and callers convert it to 0.
    ''' </summary>
    Private Function GetMaterialIndex() As Object
        'get material index
        Dim pos, ExtStart, ExtLen, FNum, PNum As Integer
        Dim sTemp As String
        PNum = 1 : pos = 1
        Select Case Strings.Left(CStr(TVW_Materials.SelectedNode.Tag), 1)
            Case "t"
                FNum = 3 : ExtLen = 1
                pos = GetFieldPosition(CStr(TVW_Materials.SelectedNode.Tag), PNum, FNum, ExtStart, ExtLen)
                GetStringData(CStr(TVW_Materials.SelectedNode.Tag), pos, PNum, sTemp, ExtStart, True)
                GetMaterialIndex = CInteger(RightX(sTemp, 1), False)
            Case "s"
                FNum = 2 : ExtLen = 1
                pos = GetFieldPosition(CStr(TVW_Materials.SelectedNode.Tag), PNum, FNum, ExtStart, ExtLen)
                GetStringData(CStr(TVW_Materials.SelectedNode.Tag), pos, PNum, sTemp, ExtStart, True)
                GetMaterialIndex = CInteger(RightX(sTemp, 1), False)
            Case "m"
                GetStringData(CStr(TVW_Materials.SelectedNode.Tag), pos, PNum, sTemp, ExtStart, True)
                GetMaterialIndex = CInteger(RightX(sTemp, 1), False)
            Case Else
                'leave blank
        End Select

    End Function
    ''' <summary>
    ''' Parses the size number in the same way: field 2 of a type key, field 1 of a size key. A
    ''' material node gives 0, so the handlers' size tests fail and they fall through to the
    ''' material level.
    ''' </summary>
    Private Function GetSizeIndex() As Integer
        'get size index
        Dim pos, ExtStart, ExtLen, FNum, PNum As Integer
        Dim sTemp As String
        PNum = 1 : pos = 1
        Select Case Strings.Left(CStr(TVW_Materials.SelectedNode.Tag), 1)
            Case "t"
                FNum = 2 : ExtLen = 1
                pos = GetFieldPosition(CStr(TVW_Materials.SelectedNode.Tag), PNum, FNum, ExtStart, ExtLen)
                GetStringData(CStr(TVW_Materials.SelectedNode.Tag), pos, PNum, sTemp, ExtStart, True)
                GetSizeIndex = CInteger(RightX(sTemp, 1), False)
            Case "s"
                GetStringData(CStr(TVW_Materials.SelectedNode.Tag), pos, PNum, sTemp, ExtStart, True)
                GetSizeIndex = CInteger(RightX(sTemp, 1), False)
            Case "m"
                GetSizeIndex = 0
            Case Else
                'leave blank
        End Select

    End Function
    ''' <summary>
    ''' The type number is always the first field of a type key, for example "t2" in "t2 s3 m1"
    ''' gives 2. Size and material nodes return 0.
    ''' </summary>
    Private Function GetTypeIndex() As Integer
        'get type index
        Dim pos, ExtStart, PNum As Integer
        Dim sTemp As String
        PNum = 1 : pos = 1

        Select Case Strings.Left(CStr(TVW_Materials.SelectedNode.Tag), 1)
            Case "t"
                GetStringData(CStr(TVW_Materials.SelectedNode.Tag), pos, PNum, sTemp, ExtStart, True)
                GetTypeIndex = CInteger(RightX(sTemp, 1), False)
            Case "s"
                GetTypeIndex = 0
            Case "m"
                GetTypeIndex = 0
            Case Else
                'leave blank
        End Select
    End Function


    ''' <summary>
    ''' Reads the friction index from the first field of the selected list item's Tag, using its
    ''' last character. It needs a selected item, just as the callers do.
    ''' </summary>
    Private Function GetFrictionIndex() As Integer
        Dim pos, ExtStart, PNum As Integer
        Dim sTemp As String
        PNum = 1 : pos = 1
        GetStringData(CStr(LVW_FrictionDataSets.SelectedItems(0).Tag), pos, PNum, sTemp, ExtStart, True)
        GetFrictionIndex = CInteger(RightX(sTemp, 1), False)
    End Function
    ''' <summary>
    ''' Like GetMaterialSourceType, but it reads the source database of the selected friction data
    ''' set at the node's level rather than that of the node itself.
    ''' </summary>
    Private Function GetFrictionSourceType() As Integer

        Dim LocMaterialIndex As Integer = CInt(GetMaterialIndex())
        Dim LocSizeIndex As Integer = GetSizeIndex()
        Dim LocTypeIndex As Integer = GetTypeIndex()
        Dim FrictionIndex As Integer = GetFrictionIndex()
        Dim LocDBIndex As Integer
        If Strings.Left(CStr(TVW_Materials.SelectedNode.Tag), 1) = "t" Then
            LocDBIndex = PipeMaterialList(LocMaterialIndex).PipeSize(LocSizeIndex).PipeType(LocTypeIndex).FrictionSourceDBIndex(FrictionIndex)
        ElseIf Strings.Left(CStr(TVW_Materials.SelectedNode.Tag), 1) = "s" Then
            LocDBIndex = PipeMaterialList(LocMaterialIndex).PipeSize(LocSizeIndex).FrictionSourceDBIndex(FrictionIndex)
        ElseIf Strings.Left(CStr(TVW_Materials.SelectedNode.Tag), 1) = "m" Then
            LocDBIndex = PipeMaterialList(LocMaterialIndex).FrictionSourceDBIndex(FrictionIndex)
        End If
        GetFrictionSourceType = DatabaseObj(LocDBIndex).DBSourceType


    End Function
    ''' <summary>
    ''' Insulation counterpart of GetFrictionSourceType. The node level and GetInsulationIndex
    ''' together pick the InsulationSourceDBIndex that is passed to DatabaseObj.
    ''' </summary>
    Private Function GetInsulationSourceType() As Integer

        Dim LocMaterialIndex As Integer = CInt(GetMaterialIndex())
        Dim LocSizeIndex As Integer = GetSizeIndex()
        Dim LocTypeIndex As Integer = GetTypeIndex()
        Dim InsulationIndex As Integer = GetInsulationIndex()
        Dim LocDBIndex As Integer
        If Strings.Left(CStr(TVW_Materials.SelectedNode.Tag), 1) = "t" Then
            LocDBIndex = PipeMaterialList(LocMaterialIndex).PipeSize(LocSizeIndex).PipeType(LocTypeIndex).InsulationSourceDBIndex(InsulationIndex)
        ElseIf Strings.Left(CStr(TVW_Materials.SelectedNode.Tag), 1) = "s" Then
            LocDBIndex = PipeMaterialList(LocMaterialIndex).PipeSize(LocSizeIndex).InsulationSourceDBIndex(InsulationIndex)
        ElseIf Strings.Left(CStr(TVW_Materials.SelectedNode.Tag), 1) = "m" Then
            LocDBIndex = PipeMaterialList(LocMaterialIndex).InsulationSourceDBIndex(InsulationIndex)
        End If
        GetInsulationSourceType = DatabaseObj(LocDBIndex).DBSourceType

    End Function
    ''' <summary>
    ''' Selects the tree node whose material, size and optional type texts match the given names.
    ''' Each level is searched by walking the child nodes in order. If any name is not found, the
    ''' method exits quietly without changing the selection. Empty size or type names stop the
    ''' search at the level above.
    ''' </summary>
    Private Sub SelectMST(ByRef MatName As String, Optional ByRef SizeName As String = "", Optional ByRef LocalTypeName As String = "")
        Dim Mindex, Tindex, Sindex As Integer
        Dim ParentName As String


        ' Clears the friction list before the search. It therefore stays empty even when no match
        ' is found and the selection does not change.
        LVW_FrictionDataSets.Items.Clear()
        With TVW_Materials.Nodes(0)
            'search for matcat name 
            Mindex = 0
            ' All siblings share one parent, so its text is read once from the first child. This
            ' assumes the node has at least one child, because Nodes(0) is read before the loop
            ' starts.
            If .Nodes(Mindex).Parent Is Nothing Then
                ParentName = ""
            Else
                ParentName = .Nodes(Mindex).Parent.Text
            End If
            ' With ParentName fixed to the root's text, the loop in effect matches only on the
            ' material name. Running past the last child ends the search.
            Do While Not (.Nodes(Mindex).Text = MatName And ParentName = "Pipe Materials")
                Mindex = Mindex + 1
                If Mindex > .Nodes.Count - 1 Then Exit Sub
            Loop
            ' With no size name, the material node is selected and the root is expanded.
            If Len(SizeName) = 0 Then
                'size name not provided
                .TreeView.SelectedNode = .Nodes(Mindex)
                .Expand()
                Exit Sub
            End If
            With .Nodes(Mindex)
                'search for size
                Sindex = 0
                If .Nodes(Sindex).Parent Is Nothing Then
                    ParentName = ""
                Else
                    ParentName = .Nodes(Sindex).Parent.Text
                End If
                ' Sizes are matched by text, and their parent must carry the material name.
                Do While Not (.Nodes(Sindex).Text = SizeName And ParentName = MatName)
                    Sindex = Sindex + 1
                    If Sindex > .Nodes.Count - 1 Then Exit Sub
                Loop
            End With

            If Len(LocalTypeName) = 0 Then
                'type not provided
                With .Nodes(Mindex)
                    ' Selects the found size. The enclosing With makes the next Expand apply to
                    ' the material node.
                    .TreeView.SelectedNode = .Nodes(Sindex)
                    .Expand()
                End With
            Else
                'search for type
                With .Nodes(Mindex).Nodes(Sindex)
                    Tindex = 0
                    If .Nodes(Tindex).Parent Is Nothing Then
                        ParentName = ""
                    Else
                        ParentName = .Nodes(Tindex).Parent.Text
                    End If
                    Do While Not (.Nodes(Tindex).Text = LocalTypeName And ParentName = SizeName)
                        Tindex = Tindex + 1
                        If Tindex > .Nodes.Count - 1 Then Exit Sub
                    Loop
                End With

                ' All three indexes are positions among siblings found by the searches above, not
                ' the 1-based numbers stored in the node keys.
                TVW_Materials.SelectedNode = TVW_Materials.Nodes(0).Nodes(Mindex).Nodes(Sindex).Nodes(Tindex)

                ' Expands the tree through the shared helper and repaints the form so the new
                ' selection shows at once.
                ExpandTreeView(True, TVW_Materials)
                Me.Refresh()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Returns the first friction data set name that is not already in use. For example, if "New
    ''' Friction Data Set" and "New Friction Data Set 1" both exist, the loop tries " 2" and returns
    ''' that. LocalMST is late-bound and only needs an IsDuplicateFrictionName method.
    ''' </summary>
    Private Function GetNewFrictionName(ByRef LocalMST As Object) As Object
        Dim DsetName As String = "New Friction Data Set"
        Dim AddIndex As Integer = 0
        Dim RetVal As String
        RetVal = DsetName
        Do While LocalMST.IsDuplicateFrictionName(RetVal) <> False
            AddIndex = AddIndex + 1
            RetVal = DsetName & " " & ToSTR(AddIndex)
        Loop
        GetNewFrictionName = RetVal
    End Function

    ''' <summary>
    ''' Fills the graph property combo with only those property indexes, 0 through 4, that a new
    ''' CPipeMaterial reports as polynomial. Each entry stores its index as the value alongside its
    ''' display text.
    ''' </summary>
    Private Sub LoadPhysicalPropertyTypes()
        Dim PhysicalPropertyIndex As Integer

        Dim pmattemp As New CPipeMaterial

        With CMB_GraphPropertyTypes
            ' BindStart and BindEnd bracket the additions to the combo list.
            .BindStart()

            For PhysicalPropertyIndex = 0 To 4
                If pmattemp.PhysicalPropertyIsPolynomial(PhysicalPropertyIndex) Then
                    .AFTListAdd(PIPEMod.GetPipeMaterialPropertyText(PhysicalPropertyIndex, False), PhysicalPropertyIndex)
                End If
            Next PhysicalPropertyIndex

            .BindEnd()

            ' Selects item 1 only when at least one property was added, so an empty list leaves
            ' nothing selected.
            If .AFTList.Count > 0 Then .AFTListSetSelectedItem(1, True)
        End With

        pmattemp = Nothing
    End Sub

    ''' <summary>
    ''' Gives the form's tab controls the look chosen for the program's windows (the MDI style
    ''' settings): the outer tabs take the main tab style, tabs inside a tab page the secondary
    ''' one, and all of them the MDI visual style.
    ''' </summary>
    Private Sub SetGeneralTabStyle(ByVal Frm As Control, Optional ByVal Nested As Boolean = False)
        ' Walks the whole control tree. Plain containers pass the current Nested flag on to their
        ' children, so a tab inside a panel on a tab page still counts as nested.
        For Each Ctrl As Control In Frm.Controls
            Dim Tabs As C1DockingTab = TryCast(Ctrl, C1DockingTab)
            If Tabs IsNot Nothing Then
                Tabs.VisualStyle = FORMMenus.MDIStyle
                If Nested Then
                    Tabs.TabStyle = FORMMenus.MDISecondaryTabStyle
                Else
                    Tabs.TabStyle = FORMMenus.MDIMainTabStyle
                End If
                ' Recursing into a tab control with True makes any tab control inside its pages
                ' take the secondary style.
                SetGeneralTabStyle(Tabs, True)
            ElseIf Ctrl.Controls.Count > 0 Then
                SetGeneralTabStyle(Ctrl, Nested)
            End If
        Next
    End Sub

End Class
