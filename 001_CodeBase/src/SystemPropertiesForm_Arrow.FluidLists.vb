' Loads the stored system settings from COMPDATA.SystemData into the form's controls, and runs its
' two fluid lists: the available-fluid list view and the project-fluid tree. LoadFluidsIntoList
' fills the list view for one database type. Load_SystemData selects the database option and
' rebuilds the project fluid for that source; for GPSA it calls LoadArrowFluidCombos, which offers
' only the models the first project fluid's data supports. Click, selection and tree handlers then
' enable Add, Remove, Edit Mixture and the alias controls, based on the option from GetOption and
' on ChempakStatus. Aliases live in the parallel arrays CPFluidName and CPFluidNameAlias, counted
' by NumFluidAlias. Option Compare Text makes each string equality and InStr here ignore case, so
' fluid names that differ only in case match.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class SystemPropertiesForm_Arrow
    Inherits System.Windows.Forms.Form

    Private Sub Load_SystemData()

        Dim bTempResponse As Boolean
        Dim j As Integer


        ' In EXE_Mode each failing line is skipped and the rest still runs, so one bad stored
        ' value does not stop the other controls from loading, and LoadFlag is still reset at the
        ' end.
        If EXE_Mode Then On Error Resume Next

        ' LoadFlag stays True while every control below is set from code and goes back to False
        ' only at the end of the method.
        LoadFlag = True

        'Load database
        Select Case COMPDATA.SystemData.DatabaseSource
            ' Setting Checked on a radio button can raise its CheckedChanged event, so the
            ' database option's handler may run here before the project fluids are built below.
            Case DataBaseSourceGPSA : OPT_Database_RENVEVIAStandard.Checked = True
            Case DataBaseSourceChempak : OPT_Database_Chempak.Checked = True
            Case DataBaseSourceASME : OPT_Database_ASME.Checked = True
        End Select

        'make a temporary list of project fluids
        Select Case COMPDATA.SystemData.DatabaseSource
            Case DataBaseSourceChempak
                ' Only the Chempak source keeps a nonzero TempNumChempakFluids, taken from the
                ' stored project-fluid count before the tree is loaded; the GPSA and ASME branches
                ' set it to zero.
                TempNumChempakFluids = COMPDATA.SystemData.NumberOfProjectFluids
                LoadChempakIntoTree()

            Case DataBaseSourceGPSA
                TempNumChempakFluids = 0
                With COMPDATA.SystemData
                    ' GPSA holds a single fluid: only ProjectFluid(1) is put in the tree, as node
                    ' key "n1", and nothing is added when the count is zero or its name is empty.
                    If .NumberOfProjectFluids > 0 Then
                        If Not EmptyString(.ProjectFluid(1).FluidName) Then
                            Dim tvwNode As System.Windows.Forms.TreeNode = AddNodeToTreeView(Me.TVW_ProjectFluids, "", "n1", .ProjectFluid(1).FluidName, -1, Nothing)
                            ' The model combos depend on which data ProjectFluid(1) carries, so
                            ' they are refilled before the Z value is shown.
                            LoadArrowFluidCombos()
                            ' The user Z is written only when the Z-constant model is the selected
                            ' one and the stored factor is positive; a zero or negative stored
                            ' value leaves the text box as it was.
                            If CMB_EquationOfState.AFTListSelectedValue = StateModelEnum.StateModelZConstant And COMPDATA.SystemData.CompressibilityFactorUser > 0 Then
                                Me.TXT_Z.Text = CStr(.CompressibilityFactorUser)
                            End If
                            ' Clears the selection of the first available fluid, so that none is
                            ' picked once the project fluid is loaded.
                            Me.LVW_AvailableFluids.Items(0).Selected = False
                        End If
                    End If
                End With

            Case DataBaseSourceASME
                TempNumChempakFluids = 0
                ' With an empty tree, the ASME option handler is called directly to fill it,
                ' because Nodes(0) is read right after and needs at least one node.
                If Me.TVW_ProjectFluids.Nodes.Count = 0 Then
                    Call OPT_Database_ASME_CheckedChanged(OPT_Database_ASME, New System.EventArgs())
                End If
                ' The first tree node gets its own alias entry, which AddNewAlias first sets to
                ' the fluid name and which is then overwritten with the stored FluidNameAlias.
                Call AddNewAlias((Me.TVW_ProjectFluids.Nodes(0).Text))
                Call SetAliasName((Me.TVW_ProjectFluids.Nodes(0).Text), COMPDATA.SystemData.ProjectFluid(1).FluidNameAlias)
        End Select

        'Show Atm. Pressure Units
        bTempResponse = Change_ComboBox_ListIndex(Me.CMB_AtmosphericPressureUnits, Trim(COMPDATA.SystemData.AmbientPressureUnits), False, False, False)
        ' The stored pressure is shown only when its units were found in the combo; unlike the STP
        ' values below, there is no converted fallback, so the box keeps its earlier text.
        If bTempResponse Then
            TXT_AtmosphericPressure.Text = CStr(COMPDATA.SystemData.AmbientPressure)
        End If

        'Show Gravity 
        Me.TXT_Gravity.Text = CStr(COMPDATA.SystemData.Gravity)

        'Set Gravitation type
        Select Case COMPDATA.SystemData.AccelerationSource
            Case AccelerationSourceGravitational : OPT_AccerelerationType_Gravitational.Checked = True
            Case AccelerationSourceRotational : OPT_AccerelerationType_Rotational.Checked = True
        End Select

        'Set Interpolation Variables
        Select Case COMPDATA.SystemData.InterpolationAccuracy
            Case SystemPropertiesHighAccuracy : OPT_PropertyAccuracy_High.Checked = True
            Case SystemPropertiesStandardAccuracy : OPT_PropertyAccuracy_Standard.Checked = True
        End Select

        'Set Gamma Accuracy
        Select Case COMPDATA.SystemData.GammaAccuracy
            Case SystemPropertiesHighAccuracy : OPT_GammaAccuracy_High.Checked = True
            Case SystemPropertiesStandardAccuracy : OPT_GammaAccuracy_Standard.Checked = True
        End Select

        'Set Sonic Speed Accuracy
        Select Case COMPDATA.SystemData.SonicSpeedAccuracy
            Case SystemPropertiesHighAccuracy : OPT_SonicAccuracy_High.Checked = True
            Case SystemPropertiesStandardAccuracy : OPT_SonicAccuracy_Standard.Checked = True
        End Select

        'Set Composition Units
        Select Case COMPDATA.SystemData.FractionUnitsType
            Case SystemFractionMass : Me.OPT_MixtureFraction_Mass.Checked = True
            Case SystemFractionMole : Me.OPT_MixtureFraction_Mole.Checked = True
        End Select

        'Set Gamma Source
        Select Case COMPDATA.SystemData.GammaSource
            Case SpecificHeatRatioSourceDatabase : OPT_SpecificHeatRatioSource_Database.Checked = True
            Case SpecificHeatRatioSourceUser : OPT_SpecificHeatRatioSource_User.Checked = True
        End Select

        ' A user ratio below 1 is not shown and the text box keeps what it had; a value of exactly
        ' 1 is shown.
        If COMPDATA.SystemData.GammaSource = SpecificHeatRatioSourceUser And COMPDATA.SystemData.GammaUser >= 1 Then
            TXT_SpecificHeatRatio.Text = CStr(COMPDATA.SystemData.GammaUser)
        End If

        'Set STP Pressure
        bTempResponse = Change_ComboBox_ListIndex(Me.CMB_STPPressureUnits, Trim(COMPDATA.SystemData.STPPressureUnits), False, False, False)
        If bTempResponse Then
            TXT_STPPressure.Text = CStr(COMPDATA.SystemData.STPPressure)
        Else
            ' When the stored units are not in the list, the value is converted from the stored
            ' units into whatever units the combo currently shows; if the combo text is not a
            ' known unit, nothing is written.
            If UnitsExist(CMB_STPPressureUnits.Text) Then
                TXT_STPPressure.Text = CStr(ConvertPressure(COMPDATA.SystemData.STPPressure, COMPDATA.SystemData.STPPressureUnits, CMB_STPPressureUnits.Text, -1))
            End If
        End If

        'Set STP Temperature
        bTempResponse = Change_ComboBox_ListIndex(Me.CMB_STPTemperatureUnits, Trim(COMPDATA.SystemData.STPTemperatureUnits), False, False, False)
        If bTempResponse Then
            TXT_STPTemperature.Text = CStr(COMPDATA.SystemData.STPTemperature)
        Else
            If UnitsExist(CMB_STPTemperatureUnits.Text) Then
                ' Same fallback as the STP pressure, converting from the stored temperature units
                ' to the combo's current units.
                TXT_STPTemperature.Text = CStr(ConvertTemperature(COMPDATA.SystemData.STPTemperature, COMPDATA.SystemData.STPTemperatureUnits, CMB_STPTemperatureUnits.Text))
            End If
        End If

        'Show  Laminar
        TXT_Laminar.Text = CStr(COMPDATA.SystemData.ReTransLam)

        'Show  Turbulent
        TXT_Turbulent.Text = CStr(COMPDATA.SystemData.ReTransTurb)

        LoadFlag = False

    End Sub

    ''' <summary>
    ''' DBType picks which branch refills the list, and LoadLDB decides whether Chempak indexes 601
    ''' to 755 are listed. Each branch clears the list and re-adds its items; after that the first
    ''' item is selected and the columns are sized to their content. A DBType that matches no branch
    ''' leaves the list empty.
    ''' </summary>
    Private Sub LoadFluidsIntoList(ByVal DBType As Integer, ByRef LocalListView As System.Windows.Forms.ListView, ByRef LoadLDB As Boolean)

        Dim lvwItem As System.Windows.Forms.ListViewItem
        Dim lvwChempakItem As System.Windows.Forms.ListViewItem
        Dim lvwUserItem As System.Windows.Forms.ListViewItem
        Dim lvwBayerItem As System.Windows.Forms.ListViewItem
        Dim ChemPakFluidNum As Integer
        Dim x As Integer

        If EXE_Mode Then On Error Resume Next

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
            WriteDebugLineToFile("In LoadFluidsIntoList", 0, "", 1, 0, False)
        End If

        'Clear all items from listview
        LocalListView.Items.Clear()

        ' User-specified fluids need no database, so the list holds one fixed entry keyed "n1".
        If DBType = FluidPureUser Then
            lvwItem = New System.Windows.Forms.ListViewItem
            lvwItem.Text = "User Specified"
            lvwItem.Tag = "n1"
            LocalListView.Items.Add(lvwItem)

        ElseIf DBType = FluidPureAFT Then
            ' The columns are rebuilt on the form's own available-fluids list: one Name column, as
            ' wide as the client area minus a vertical scroll bar, so no horizontal scroll appears
            ' when the bar shows.
            Me.LVW_AvailableFluids.Columns.Clear()
            Me.LVW_AvailableFluids.Columns.Add("Name", Me.LVW_AvailableFluids.ClientRectangle.Width - SystemInformation.VerticalScrollBarWidth)
            For x = 1 To COMPDATA.NumCustomFluids
                With COMPDATA.CustomFluidObj(x)
                    If .FluidType = FluidPureAFT Then
                        lvwUserItem = New System.Windows.Forms.ListViewItem()
                        lvwUserItem.Text = .FluidName
                        lvwUserItem.Tag = .DBSourceNum
                        ' The tag is "n" plus the item count before the add, so custom fluids are
                        ' keyed "n0", "n1" and so on in the order they are found, not in display
                        ' order.
                        lvwUserItem.Tag = "n" & ToSTR(LocalListView.Items.Count())
                        LocalListView.Items.Add(lvwUserItem)
                    End If
                End With
            Next x
            LocalListView.Sort()

        ElseIf DBType = FluidPureChempak Or DBType = FluidMixPureMixture Then
            If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Fluid type is Chemkpak", 0, "", 1, 0, False)

            ' Hiding the list while items are added one by one keeps it from redrawing on each
            ' add; it is shown again after the loop.
            LocalListView.Visible = False
            LocalListView.Columns.Clear()
            LocalListView.Columns.Add("Name")
            LocalListView.Columns.Add("Synonym #1")
            LocalListView.Columns.Add("Synonym #2")
            LocalListView.Columns.Add("Formula")
            LocalListView.Columns.Add("Structure")

            ' Only a present Chempak gives real entries; otherwise a single placeholder row says
            ' none are available.
            If ChempakStatus = AvailablePresent Then
                ' The Chempak table is read from disk only when NumChempakFluids is zero; once it
                ' is in memory, later calls reuse it.
                If NumChempakFluids = 0 Then
                    If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
                        WriteDebugLineToFile("Calling LoadChempakFluidsFromDisk", 0, "", 1, 0, False)
                    End If

                    LoadChempakFluidsFromDisk()

                    If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
                        WriteDebugLineToFile("Back from LoadChempakFluidsFromDisk", 0, "", 1, 0, False)
                    End If

                End If

                If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
                    WriteDebugLineToFile("There are " & NumChempakFluids.ToString & " fluids", 0, "", 1, 0, False)
                End If
                x = 0
                For ChemPakFluidNum = 1 To NumChempakFluids

                    'Add Chempak fluids to listview only if they are not included in Ldatabase

                    If Len(ChempakFluid(ChemPakFluidNum).Name) > 0 Then
                        ' With LoadLDB False, indexes 601 through 755 are left out: fluids 600 and
                        ' 756 are listed, 601 is not. With LoadLDB True every named fluid is
                        ' listed.
                        If LoadLDB Or (ChemPakFluidNum <= 600 Or ChemPakFluidNum > 755) Then
                            'Fluid is not part of LDatabase or there is no LDatabase
                            x += 1

                            lvwChempakItem = New System.Windows.Forms.ListViewItem()
                            With lvwChempakItem
                                .Text = ChempakFluid(ChemPakFluidNum).Name
                                ' Name and Tag both hold the mix key followed by the Chempak
                                ' index, so a selected item can be traced back to its ChempakFluid
                                ' entry even after the list is re-sorted.
                                .Name = FLUID.MixKey(0, 0) & ToSTR(ChemPakFluidNum)
                                .Tag = FLUID.MixKey(0, 0) & ToSTR(ChemPakFluidNum)

                                'Add sub text
                                .SubItems.Add(FLUID.ChempakFluid(ChemPakFluidNum).Synonym1)
                                .SubItems.Add(FLUID.ChempakFluid(ChemPakFluidNum).Synonym2)
                                .SubItems.Add(FLUID.ChempakFluid(ChemPakFluidNum).Formula)
                                .SubItems.Add(FLUID.ChempakFluid(ChemPakFluidNum).FluidStructure)
                                ' Only in the two Chempak demo modes are demo fluids given image 1
                                ' and a leading space in their text, so their displayed text no
                                ' longer equals the plain fluid name.
                                If DemoType = DemoChempakOnly Or DemoType = DemoChempakAndLDB Then
                                    If IsChempakDemoFluid(FLUID.ChempakFluid(ChemPakFluidNum).Name) Then
                                        'Make Locked
                                        lvwChempakItem.ImageIndex = 1
                                        .Text = " " & .Text
                                    End If
                                End If
                                If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
                                    WriteDebugLineToFile("Adding to list (" & x.ToString() & "): " & lvwChempakItem.Text, 0, "", 1, 0, False)
                                End If
                                LocalListView.Items.Add(lvwChempakItem)
                            End With
                        End If
                    End If
                Next ChemPakFluidNum

            Else
                lvwChempakItem = New System.Windows.Forms.ListViewItem()
                lvwChempakItem.Text = "No Chempak Fluids Available"
                LocalListView.Items.Add(lvwChempakItem)
            End If
            If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Done adding to list", 0, "", 1, 0, False)

            LocalListView.Visible = True

        ElseIf DBType = FluidPureBayer Then

            LocalListView.Columns.Clear()
            LocalListView.Columns.Add("Name")

            ' The Bayer list always starts with a user-specified liquor entry keyed "n0", ahead of
            ' any custom Bayer fluids.
            lvwBayerItem = New System.Windows.Forms.ListViewItem()
            lvwBayerItem.Text = "(User Specified Bayer Liquor)"
            lvwBayerItem.Tag = 0
            lvwBayerItem.Tag = "n0"
            LocalListView.Items.Add(lvwBayerItem)
            For x = 1 To COMPDATA.NumCustomFluids
                With COMPDATA.CustomFluidObj(x)
                    If .FluidType = FluidPureBayer Then
                        lvwBayerItem = New System.Windows.Forms.ListViewItem()
                        lvwBayerItem.Text = .FluidName
                        lvwBayerItem.Tag = .DBSourceNum
                        lvwBayerItem.Tag = "n" & ToSTR(LocalListView.Items.Count() - 1)
                        LocalListView.Items.Add(lvwBayerItem)
                    End If
                End With
            Next x
        End If
        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
            WriteDebugLineToFile("List count = " & LocalListView.Items.Count.ToString, 0, "", 1, 0, False)
        End If
        ' Selecting item 0 gives the list a current fluid right away; an empty list gets no
        ' selection.
        If LocalListView.Items.Count > 0 Then
            LocalListView.Items(0).Selected = True
        End If
        With LocalListView
            ' Focus is given only to an enabled, visible list; the Chempak branch has just made it
            ' visible again.
            If .Enabled And .Visible Then
                .Focus()
            End If
        End With

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
            WriteDebugLineToFile("Resizing list", 0, "", 1, 0, False)
        End If
        ' Columns are sized to their longest content, which also gives a width to the five Chempak
        ' columns added without one.
        LocalListView.AutoResizeColumns(System.Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Under database option 2 the Add button follows ChempakStatus; for any other option a click
    ''' leaves it unchanged.
    ''' </summary>
    Private Sub LVW_AvailableFluids_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LVW_AvailableFluids.Click

        Dim DatabaseOption As Integer

        DatabaseOption = GetOption(FRM_DatabaseOptions, -1)
        If DatabaseOption = 2 Then
            If ChempakStatus <> AvailablePresent Then
                BTN_Add.Enabled = False
            Else
                BTN_Add.Enabled = True
            End If
        End If

    End Sub

    Private Sub LVW_AvailableFluids_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles LVW_AvailableFluids.ColumnClick

        ' The shared sorter is attached on each click, so header sorting always goes through
        ' lvwColumnSorter.
        Me.LVW_AvailableFluids.ListViewItemSorter = lvwColumnSorter

        'Toggle the sort order when the same column is clicked again
        If eventArgs.Column = lvwColumnSorter.Column Then
            If lvwColumnSorter.SortOrder = System.Windows.Forms.SortOrder.Ascending Then
                lvwColumnSorter.SortOrder = System.Windows.Forms.SortOrder.Descending
            Else
                lvwColumnSorter.SortOrder = System.Windows.Forms.SortOrder.Ascending
            End If
        Else
            lvwColumnSorter.Column = eventArgs.Column
            lvwColumnSorter.SortOrder = System.Windows.Forms.SortOrder.Ascending
        End If

        Me.LVW_AvailableFluids.Sort()

    End Sub

    Private Sub LVW_AvailableFluids_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LVW_AvailableFluids.DoubleClick

        ' Double-click adds only when Add is enabled, so it follows the same rules as the button.
        If BTN_Add.Enabled Then
            Call BTN_Add_Click(BTN_Add, New System.EventArgs())
        End If

    End Sub

    Private Sub LVW_AvailableFluids_ItemClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LVW_AvailableFluids.SelectedIndexChanged

        ' Option 1 needs no change here; under option 2 Add is enabled only while Chempak is
        ' present, and any other option leaves Add unchanged.
        Select Case GetOption(FRM_DatabaseOptions, -1)
            Case 1
            Case 2
                If ChempakStatus = AvailablePresent Then
                    BTN_Add.Enabled = True
                Else
                    BTN_Add.Enabled = False
                End If
        End Select

    End Sub

    Private Sub LVW_AvailableFluids_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LVW_AvailableFluids.MouseDown

        With Me.LVW_AvailableFluids
            ' A press on a list that already has a selection reruns the click logic, so Add is
            ' checked again even when the selection does not change.
            If .SelectedItems.Count <> 0 Then
                Call LVW_AvailableFluids_ClickEvent(LVW_AvailableFluids, New System.EventArgs())
            End If
        End With

    End Sub

    Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click

        ' The picture works as a second face of the same-as-parent button.
        Call BTN_SameAsParent_Click(BTN_SameAsParent, New System.EventArgs())

    End Sub

    Private Sub SSTab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab.SelectedIndexChanged

        ' Static keeps PreviousTab across calls; it is read from SelectedIndex only on the first
        ' call and updated at the end of each call.
        Static PreviousTab As Integer = SSTab.SelectedIndex

        'Disable the frame of the previous tab
        Select Case PreviousTab
            ' Only tabs 0 and 1 have frames to toggle; other indexes change nothing, so just the
            ' current tab's frame accepts input.
            Case 0
                _FRM_TabFolder_0.Enabled = False
            Case 1
                _FRM_TabFolder_1.Enabled = False
        End Select

        'Enable the frame of the current tab
        Select Case SSTab.SelectedIndex
            Case 0
                _FRM_TabFolder_0.Enabled = True
            Case 1
                _FRM_TabFolder_1.Enabled = True
        End Select

        PreviousTab = SSTab.SelectedIndex

    End Sub

    Public Sub TVW_ProjectFluids_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVW_ProjectFluids.NodeMouseClick

        ' Database option 4 never allows removal; otherwise only top-level nodes can be removed,
        ' and RemoveFluid takes their child nodes with them.
        If GetOption(FRM_DatabaseOptions, -1) = 4 Then
            BTN_Remove.Enabled = False
        ElseIf eventArgs.Node.Parent Is Nothing Then
            BTN_Remove.Enabled = True
        Else
            BTN_Remove.Enabled = False
        End If

        ' Adding to the database is allowed only under option 1.
        If GetOption(FRM_DatabaseOptions, -1) = 1 Then
            BTN_AddToDatabase.Enabled = True
        Else
            BTN_AddToDatabase.Enabled = False
        End If

        ' SysPropFluidType reads the node tag; type 1 enables Edit Mixture, and it is also the
        ' type whose name FluidAlreadyInProject trims.
        If SysPropFluidType(CStr(eventArgs.Node.Tag)) = 1 Then
            BTN_EditMixture.Enabled = True
        Else
            BTN_EditMixture.Enabled = False
        End If

        ' Nodes whose text contains "(mixture)", in any case, get no alias. For other nodes, the
        ' name without its ending parenthetical is kept in TXT_Alias.Tag as the key for the alias
        ' lookup.
        If InStr(eventArgs.Node.Text, "(mixture)") = 0 Then
            TXT_Alias.Enabled = True
            LBL_Alias.Enabled = True
            BTN_ResetAlias.Enabled = True
            TXT_Alias.Tag = RemoveEndParentheticalString(eventArgs.Node.Text)
            TXT_Alias.Text = GetAliasName(CStr(TXT_Alias.Tag))
        Else
            TXT_Alias.Enabled = False
            LBL_Alias.Enabled = False
            BTN_ResetAlias.Enabled = False
            TXT_Alias.Tag = ""
            TXT_Alias.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' An empty name or "None" counts as available, so a setting with no fluid always passes. Any
    ''' other name is available only when a top-level node has that exact text, compared without
    ''' case; both branches of the option test read the same node text.
    ''' </summary>
    Private Function FluidAvailable(ByRef Fluidname As String) As Boolean

        If Len(Fluidname) = 0 Or Fluidname = "None" Then
            FluidAvailable = True
        Else
            FluidAvailable = False
            If Not EmptyString(Fluidname) And TVW_ProjectFluids.Nodes.Count > 0 Then
                For Each tvwNode As System.Windows.Forms.TreeNode In TVW_ProjectFluids.Nodes
                    Dim NodeName As String
                    If GetOption(FRM_DatabaseOptions, -1) = 2 Then
                        NodeName = tvwNode.Text
                    Else
                        NodeName = tvwNode.Text
                    End If
                    If Fluidname = NodeName And tvwNode.Parent Is Nothing Then
                        FluidAvailable = True
                        Exit For
                    End If
                Next
            End If
        End If

    End Function

    ''' <summary>
    ''' Mixture nodes are compared with their ending parenthetical removed and other nodes by their
    ''' full text; when nothing matches, the function returns its default False.
    ''' </summary>
    Public Function FluidAlreadyInProject(ByRef Fluidname As String) As Boolean

        For Each tvwNode As System.Windows.Forms.TreeNode In TVW_ProjectFluids.Nodes
            Dim NodeName As String
            If tvwNode.Parent Is Nothing Then
                If SysPropFluidType(CStr(tvwNode.Tag)) = 1 Then
                    NodeName = RemoveEndParentheticalString(tvwNode.Text)
                Else
                    NodeName = tvwNode.Text
                End If
                If NodeName = Fluidname Then
                    FluidAlreadyInProject = True
                    Exit For
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Returns the smallest free number, not one past the highest: with "New Mixture 2" present but
    ''' not 1 it gives "New Mixture 1", and with 1 and 2 both present it gives "New Mixture 3".
    ''' </summary>
    Private Function GetNewMixtureDefaultName() As String

        Dim MixtureIndex As Integer
        Dim BaseName As String = "New Mixture "

        MixtureIndex = 1
        Do While FluidAlreadyInProject(BaseName & CStr(MixtureIndex))
            MixtureIndex = MixtureIndex + 1
        Loop

        GetNewMixtureDefaultName = BaseName & CStr(MixtureIndex)

    End Function

    ''' <summary>
    ''' Prepares a new mixture dialog with a free default name and the Chempak list loaded without
    ''' indexes 601 to 755. Its grid and label captions come from the fraction basis option, 1 for
    ''' mass and 2 for mole; any other option leaves the captions as designed.
    ''' </summary>
    Private Sub SetupMixtureForm(ByVal frm As CreateMixtureForm)

        With frm
            .TXT_NewMixtureName.Text = GetNewMixtureDefaultName()
            LoadFluidsIntoList(FluidPureChempak, .LVW_AvailableFluids, False)
            Select Case GetOption(FRM_MixFractionBasis, -1)
                Case 1
                    .GRD_Data.TextMatrix(0, 2) = "Mass" & vbCrLf & "Fraction (%)"
                    .LBL_Fraction.Text = "Mass &Fraction:"
                Case 2
                    .GRD_Data.TextMatrix(0, 2) = "Mole" & vbCrLf & "Fraction (%)"
                    .LBL_Fraction.Text = "Mole &Fraction:"
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Needs a selected node. Its children are removed last first, each with its alias, and then
    ''' the node itself. Under option 1 the stored project fluid is reset to zero fluids named
    ''' "None", which FluidAvailable treats as available.
    ''' </summary>
    Public Sub RemoveFluid()

        With TVW_ProjectFluids
            'Remove child nodes first
            Do While .SelectedNode.Nodes.Count <> 0
                Call RemoveAlias(.SelectedNode.LastNode.Text)
                .Nodes.Remove(.SelectedNode.LastNode)
            Loop
            Call RemoveAlias(.SelectedNode.Text)
            TXT_Alias.Text = ""
            .Nodes.Remove(.SelectedNode)
            ' Once the tree is empty, Remove and Edit Mixture are disabled because no node remains
            ' to act on.
            If .Nodes.Count = 0 Then
                BTN_Remove.Enabled = False
                BTN_EditMixture.Enabled = False
            End If
        End With

        If GetOption(FRM_DatabaseOptions, -1) = 1 Then
            COMPDATA.SystemData.NumberOfProjectFluids = 0
            COMPDATA.SystemData.ProjectFluid(1).FluidName = "None"
        End If

    End Sub

    ''' <summary>
    ''' Offers only the models that the data of ProjectFluid(1) supports, then selects the stored
    ''' models by their display text; nothing happens when ProjectFluid has an upper bound of 0.
    ''' </summary>
    Private Sub LoadArrowFluidCombos()

        Dim bTempResponse As Boolean
        Dim StateModelText As String

        If UBound(COMPDATA.SystemData.ProjectFluid, 1) <> 0 Then

            'Equation of state
            With CMB_EquationOfState
                ' BindStart and BindEnd bracket the adds, and a model whose display text is empty
                ' is left out.
                .BindStart()
                StateModelText = GetStateModelText(StateModelEnum.StateModelZConstant)
                If Len(StateModelText) > 0 Then
                    .AFTListAdd(StateModelText, StateModelEnum.StateModelZConstant)
                End If
                StateModelText = GetStateModelText(StateModelEnum.StateModelIdealGas)
                If Len(StateModelText) > 0 Then
                    .AFTListAdd(StateModelText, StateModelEnum.StateModelIdealGas)
                End If
                ' Redlich-Kwong and the three-parameter model need both critical pressure and
                ' temperature units; the table model needs a first density pressure point above
                ' zero.
                If UnitsExist(COMPDATA.SystemData.ProjectFluid(1).PcUnits) And UnitsExist(COMPDATA.SystemData.ProjectFluid(1).TcUnits) Then
                    StateModelText = GetStateModelText(StateModelEnum.StateModelRedlichKwong)
                    If Len(StateModelText) > 0 Then
                        .AFTListAdd(StateModelText, StateModelEnum.StateModelRedlichKwong)
                    End If
                    StateModelText = GetStateModelText(StateModelEnum.StateModelThreeParameter)
                    If Len(StateModelText) > 0 Then
                        .AFTListAdd(StateModelText, StateModelEnum.StateModelThreeParameter)
                    End If
                End If
                If COMPDATA.SystemData.ProjectFluid(1).DensityPressurePoint(1) > 0 Then
                    StateModelText = GetStateModelText(StateModelEnum.StateModelTable)
                    If Len(StateModelText) > 0 Then
                        .AFTListAdd(StateModelText, StateModelEnum.StateModelTable)
                    End If
                End If
                .BindEnd()
            End With

            'Enthalpy model
            With CMB_EnthalpyModel
                .BindStart()
                ' A fluid named "Steam Library", in any case, is offered only the steam tables.
                If COMPDATA.SystemData.ProjectFluid(1).FluidName = "Steam Library" Then
                    .AFTListAdd(GetEnthalpyModelText(EnthalpyModelEnum.EnthalpyModelSteamTables), EnthalpyModelEnum.EnthalpyModelSteamTables)
                Else
                    ' A reference enthalpy at or below -1E30 gives no reference model. The
                    ' generalized model also needs a nonzero acentric factor and both critical
                    ' units.
                    If COMPDATA.SystemData.ProjectFluid(1).RefEnthalpy > -1.0E+30 Then
                        .AFTListAdd(GetEnthalpyModelText(EnthalpyModelEnum.EnthalpyModelReference), EnthalpyModelEnum.EnthalpyModelReference)
                        If Not (COMPDATA.SystemData.ProjectFluid(1).AcentricFactor = 0) And UnitsExist(COMPDATA.SystemData.ProjectFluid(1).PcUnits) And UnitsExist(COMPDATA.SystemData.ProjectFluid(1).TcUnits) Then
                            .AFTListAdd(GetEnthalpyModelText(EnthalpyModelEnum.EnthalpyModelGeneralized), EnthalpyModelEnum.EnthalpyModelGeneralized)
                        End If
                    End If
                    If COMPDATA.SystemData.ProjectFluid(1).EnthalpyTablePressurePoint(1) > 0 Then
                        .AFTListAdd(GetEnthalpyModelText(EnthalpyModelEnum.EnthalpyModelTable), EnthalpyModelEnum.EnthalpyModelTable)
                    End If
                End If
                .BindEnd()
            End With

            ' A stored model that was not added above has no matching text in the list; the
            ' returned flag is not checked.
            bTempResponse = Change_ComboBox_ListIndex(CMB_EquationOfState, GetStateModelText(COMPDATA.SystemData.StateModel), False, False, False)
            bTempResponse = Change_ComboBox_ListIndex(CMB_EnthalpyModel, GetEnthalpyModelText(COMPDATA.SystemData.EnthalpyModel), False, False, False)
        End If

    End Sub

    ''' <summary>
    ''' Appends one pair to the parallel arrays, growing both with ReDim Preserve, and puts it at
    ''' the incremented NumFluidAlias with the alias first equal to the name. Names are not checked
    ''' for duplicates, so adding the same fluid twice makes two entries.
    ''' </summary>
    Public Sub AddNewAlias(ByRef Fluidname As String)

        NumFluidAlias = NumFluidAlias + 1
        ReDim Preserve CPFluidName(NumFluidAlias)
        ReDim Preserve CPFluidNameAlias(NumFluidAlias)
        CPFluidName(NumFluidAlias) = Fluidname
        CPFluidNameAlias(NumFluidAlias) = CPFluidName(NumFluidAlias)

    End Sub

End Class
