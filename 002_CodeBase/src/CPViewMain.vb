''' <summary>
''' The viewer's main window: the project fluid, the two input properties, the results grid, and
''' the menus and toolbar that reach the program's jobs. The work itself is done in CPViewWork,
''' IOFiles, Dialog and Common; this form holds the controls and the project state they read.
''' </summary>
Friend Class CPViewMain

#Region "Project state"

    ''' <summary>
    ''' Set while controls are changed in code, so their change handlers skip. It stays set from
    ''' InitializeComponent to the end of Load.
    ''' </summary>
    Friend Loading As Boolean = True

    ' Alias table of the project fluids, filled by AddNewAlias and read by GetAliasName.
    Friend NumFluidAlias As Integer
    Friend CPFluidName() As String
    Friend CPFluidNameAlias() As String

    ' Print content settings. Index 0 is the input data section and index 1 the results.
    Friend PrintSectionsOnNewPages As Boolean
    ''' <summary>
    ''' Load sizes this array to two entries with ReDim PrintFormats(1), names them and sets Use to
    ''' True on both, so any index other than 0 or 1 is outside it.
    ''' </summary>
    Friend PrintFormats() As FlagNameType

    ''' <summary>
    ''' OPT_InputMode_CheckedChanged writes this field directly rather than through InputMode, so
    ''' the option buttons that raised the change are not set again from inside their own handler.
    ''' </summary>
    Private mvarInputMode As inputmodeEnum

    ' The four recent-file items of the File menu, indexed as LastFile.
    Private LastFileMenus() As ToolStripMenuItem

    ''' <summary>
    ''' Setting the mode only checks the matching option button. Loading is held True meanwhile, so
    ''' OPT_InputMode_CheckedChanged returns at once, and nothing here clears the output or marks
    ''' the project unsaved.
    ''' </summary>
    Friend Property InputMode() As inputmodeEnum
        Get
            Return mvarInputMode
        End Get
        Set(ByVal value As inputmodeEnum)
            ' Loading is put back to its earlier value, not to False. A caller that has already
            ' set Loading, as Load does, keeps its handlers muted after this setter returns.
            Dim WasLoading As Boolean = Loading
            mvarInputMode = value

            ' Only the option buttons are set here. The value boxes follow in SetInputControls.
            Loading = True
            ' A value outside the three cases checks no button and leaves the option buttons as
            ' they were, while mvarInputMode still takes the new value.
            Select Case mvarInputMode
                Case inputmodeEnum.inputmodeSingle
                    OPT_InputMode_Single.Checked = True
                Case inputmodeEnum.inputmodeTwoPoints
                    OPT_InputMode_TwoPoints.Checked = True
                Case inputmodeEnum.inputmode2ndRange
                    OPT_InputMode_Range.Checked = True
            End Select
            Loading = WasLoading
        End Set
    End Property

    ''' <summary>
    ''' Only the first node of the project tree decides the type. An empty tree gives None, a
    ''' SysPropFluidType of 1 for that node's Name gives Mixture, and any other result gives Pure.
    ''' </summary>
    Friend ReadOnly Property FluidType() As Fluid.FluidTypes
        Get
            If TVW_ProjectFluids.Nodes.Count = 0 Then Return Fluid.FluidTypes.None
            If Fluid.SysPropFluidType(TVW_ProjectFluids.Nodes(0).Name) = 1 Then Return Fluid.FluidTypes.Mixture
            Return Fluid.FluidTypes.Pure
        End Get
    End Property

    ''' <summary>
    ''' The selected value of CMB_Property1 is cast to propertyEnum, so this follows whatever
    ''' LoadInputStateSelections last put into that combo.
    ''' </summary>
    Friend ReadOnly Property Property1Type() As propertyEnum
        Get
            Return CType(CMB_Property1.AFTListSelectedValue, propertyEnum)
        End Get
    End Property

    Friend ReadOnly Property Property2Type() As propertyEnum
        Get
            Return CType(CMB_Property2.AFTListSelectedValue, propertyEnum)
        End Get
    End Property

    ''' <summary>
    ''' The Name properties read the text of the selected combo entries, and the Units properties
    ''' read the unit combos filled by LoadStateUnits.
    ''' </summary>
    Friend ReadOnly Property Property1Name() As String
        Get
            Return CMB_Property1.AFTListSelectedNameText
        End Get
    End Property

    Friend ReadOnly Property Property2Name() As String
        Get
            Return CMB_Property2.AFTListSelectedNameText
        End Get
    End Property

    Friend ReadOnly Property Property1Units() As String
        Get
            Return CMB_Property1Units.AFTListSelectedNameText
        End Get
    End Property

    Friend ReadOnly Property Property2Units() As String
        Get
            Return CMB_Property2Units.AFTListSelectedNameText
        End Get
    End Property

    ' The values are read from the boxes as typed; an empty box reads as 0.
    Friend ReadOnly Property Property1Value1() As Double
        Get
            Return CDouble(TXT_Property1Value1.Text)
        End Get
    End Property

    Friend ReadOnly Property Property1Value2() As Double
        Get
            Return CDouble(TXT_Property1Value2.Text)
        End Get
    End Property

    Friend ReadOnly Property Property1Increment() As Double
        Get
            Return CDouble(TXT_Property1Inc.Text)
        End Get
    End Property

    Friend ReadOnly Property Property2Value1() As Double
        Get
            Return CDouble(TXT_Property2Value1.Text)
        End Get
    End Property

    Friend ReadOnly Property Property2Value2() As Double
        Get
            Return CDouble(TXT_Property2Value2.Text)
        End Get
    End Property

    Friend ReadOnly Property Property2Increment() As Double
        Get
            Return CDouble(TXT_Property2Inc.Text)
        End Get
    End Property

#End Region

#Region "Recent files on the File menu"

    ''' <summary>
    ''' Text of recent-file item Index (0 to 3), as Update_LastFileOnMenus builds it.
    ''' </summary>
    Default Friend Property Item(ByVal Index As Integer) As String
        Get
            ' Index is used directly on LastFileMenus, which exists only after Load has built it.
            ' Before Load the array is Nothing, and an index outside 0 to 3 throws
            ' IndexOutOfRangeException.
            Return LastFileMenus(Index).Text
        End Get
        Set(ByVal value As String)
            LastFileMenus(Index).Text = value
        End Set
    End Property

    ''' <summary>
    ''' The recent item and the separator above the list are both made visible, and this file never
    ''' hides them again.
    ''' </summary>
    Friend Sub ShowRecentFile(ByVal Index As Integer)
        LastFileMenus(Index).Visible = True
        MNU_File_Sep3.Visible = True
    End Sub

    Private Sub MNU_File_LastFile_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles MNU_File_LastFile0.Click, MNU_File_LastFile1.Click, MNU_File_LastFile2.Click, MNU_File_LastFile3.Click

        Dim Index As Integer
        Dim ErrorFlag As Boolean

        ' One handler serves all four recent-file items, so the position of sender in
        ' LastFileMenus gives the LastFile index. A sender not in the array gives -1, and an empty
        ' or Nothing entry gives Len 0; both end the click.
        Index = Array.IndexOf(LastFileMenus, sender)
        If Index < 0 OrElse Len(LastFile(Index)) = 0 Then Exit Sub
        ' When CancelAction returns True, the click stops before any project state is reset.
        If CancelAction(True) Then Exit Sub

        ' The same steps as OpenProjectDialog, with the path taken from the list.
        Dim FilePath As String = LastFile(Index)
        ' The reset order matches MNU_File_New_Click: InitializeProjectObjects, then NewProject,
        ' then the path and name are set for OpenBuildFile to read.
        InitializeProjectObjects()
        Call NewProject()
        ProjectPathName = FilePath
        ProjectName = System.IO.Path.GetFileNameWithoutExtension(FilePath)
        ErrorFlag = False
        OpenBuildFile(ErrorFlag)

    End Sub

#End Region

#Region "Form events"

    ''' <summary>
    ''' Load builds LastFileMenus before ReadApplicationInitializationFile, because Item and
    ''' ShowRecentFile index that array. The input lists are filled before their unit lists, and
    ''' NewProject runs last, once every list it may read is filled.
    ''' </summary>
    Private Sub CPViewMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Loading is set again here so the change handlers stay muted through the whole Load,
        ' whatever its value was before.
        Loading = True
        SetFonts(Me)

        LastFileMenus = New ToolStripMenuItem() {MNU_File_LastFile0, MNU_File_LastFile1, MNU_File_LastFile2, MNU_File_LastFile3}

        ReDim PrintFormats(1)
        PrintFormats(0).Name = "Input Data"
        PrintFormats(0).Use = True
        PrintFormats(1).Name = "Results"
        PrintFormats(1).Use = True
        PrintSectionsOnNewPages = False

        ' The wait cursor covers the fluid database load and the INI reads, and is set back to
        ' Default just before Loading is cleared.
        Cursor.Current = Cursors.WaitCursor

        ' Load the fluid data base into the engine
        CP_Setup()

        ' Default output and unit preferences, then the user's from the INI file
        InitializeProjectObjects()

        ' Last files on the File menu and the printer font
        ReadApplicationInitializationFile()

        ' Recent fluids list
        Read_INI_RecentFluids()

        ' Input property lists with their units
        LoadInputStateSelections(1, True)
        ' Both property lists are loaded before either unit list, because LoadStateUnits takes
        ' each property combo together with its unit combo.
        LoadInputStateSelections(2, True)
        LoadStateUnits(CMB_Property1, CMB_Property1Units)
        LoadStateUnits(CMB_Property2, CMB_Property2Units)

        Call NewProject()

        Cursor.Current = Cursors.Default
        Loading = False

    End Sub

    Private Sub CPViewMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled when Quit returns False. The Exit menu item and the window's close
        ' box both end here, so both go through Quit.
        If Not IOFiles.Quit() Then e.Cancel = True
    End Sub

#End Region

#Region "File menu"

    ''' <summary>
    ''' The New menu item and the toolbar button share this handler. Each runs CancelAction first,
    ''' so a project is reset only when CancelAction returns False.
    ''' </summary>
    Private Sub MNU_File_New_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_File_New.Click, TSB_New.Click
        If CancelAction(True) Then Exit Sub
        InitializeProjectObjects()
        Call NewProject()
    End Sub

    Private Sub MNU_File_Open_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_File_Open.Click, TSB_Open.Click
        If CancelAction(True) Then Exit Sub
        OpenProjectDialog()
    End Sub

    ''' <summary>
    ''' Unlike New and Open, the save handlers do not call CancelAction; they hand straight off to
    ''' the dialog routines.
    ''' </summary>
    Private Sub MNU_File_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_File_Save.Click, TSB_Save.Click
        SaveProjectDialog()
    End Sub

    Private Sub MNU_File_SaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_File_SaveAs.Click
        SaveProjectAsDialog()
    End Sub

    Private Sub MNU_File_PrintContent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_File_PrintContent.Click, TSB_PrintContent.Click
        PrintContentDialog()
    End Sub

    Private Sub MNU_File_ExportOutput_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_File_ExportOutput.Click
        ExportOutputDialog()
    End Sub

    Private Sub MNU_File_SaveOutput_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_File_SaveOutput.Click, TSB_SaveOutput.Click
        SaveOutputDialog()
    End Sub

    Private Sub MNU_File_SaveOutputAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_File_SaveOutputAs.Click, TSB_SaveOutputAs.Click
        SaveOutputAsDialog()
    End Sub

    Private Sub MNU_File_Exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_File_Exit.Click
        ' FormClosing runs Quit.
        Me.Close()
    End Sub

#End Region

#Region "Fluid"

    ''' <summary>
    ''' The pure-fluid choice reuses CreateMixtureForm in its pure mode. FluidChanged runs only on
    ''' OK, so Cancel leaves the tree, output and saved flag untouched.
    ''' </summary>
    Private Sub BTN_SelectFluid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_SelectFluid.Click, MNU_Fluid_SelectPure.Click
        Dim frm As New CreateMixtureForm
        frm.ShowPureData()
        If frm.ShowDialog() = DialogResult.OK Then FluidChanged()
    End Sub

    Private Sub BTN_CreateMixture_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_CreateMixture.Click, MNU_Fluid_CreateMixture.Click
        Dim frm As New CreateMixtureForm
        frm.ShowMixtureData()
        If frm.ShowDialog() = DialogResult.OK Then FluidChanged()
    End Sub

    ''' <summary>
    ''' CreateMixtureForm has put the new fluid into the tree. The working fluid is built from the
    ''' tree and the tree is loaded again from it, which also adds it to the recent fluids.
    ''' </summary>
    Private Sub FluidChanged()
        ' Loading covers the rebuild so the handlers that test it skip while the tree and lists
        ' change. AfterFluidChange runs only after Loading is cleared.
        Loading = True
        SetupWorkingFluid(1)
        LoadChempakIntoTree()
        Loading = False
        AfterFluidChange()
    End Sub

    Private Sub BTN_RemoveFluid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_RemoveFluid.Click, MNU_Fluid_Remove.Click
        ' After RemoveFluid, the alias box is emptied and disabled and its Tag set to Nothing, so
        ' BTN_SetAlias_Click and BTN_ResetAlias_Click exit early until a fluid is chosen again.
        RemoveFluid()
        TXT_Alias.Clear()
        TXT_Alias.Tag = Nothing
        TXT_Alias.Enabled = False
        LBL_Alias.Enabled = False
        BTN_SetAlias.Enabled = False
        BTN_ResetAlias.Enabled = False
        AfterFluidChange()
    End Sub

    ''' <summary>
    ''' AfterFluidChange is shared by the fluid handlers: it marks the project unsaved, clears the
    ''' results, and lets SetInputControls redo the input boxes for the new fluid.
    ''' </summary>
    Private Sub AfterFluidChange()
        ModelSavedFlag = False
        ClearOutput()
        SetInputControls()
    End Sub

    Private Sub CMB_RecentFluids_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles CMB_RecentFluids.SelectionChangeCommitted
        Dim Index As Integer = CMB_RecentFluids.SelectedIndex

        If Loading Then Exit Sub
        ' No selection (-1) and entries at or past NumRecentFluids are ignored, so only indexes 0
        ' to NumRecentFluids - 1 reach RecentFluids.
        If Index < 0 OrElse Index >= NumRecentFluids Then Exit Sub

        ' The chosen entry is copied into a new CFluid. That object becomes WorkingFluidObj only
        ' after RemoveFluid has run, and MixtureBasis is then taken from it.
        Dim RecentFluid As New CFluid
        RecentFluid.CopyMeFromFluidData(RecentFluids(Index))

        Loading = True
        RemoveFluid()
        WorkingFluidObj = RecentFluid
        MixtureBasis = WorkingFluidObj.MixtureFractionType
        LoadChempakIntoTree()
        Loading = False
        AfterFluidChange()
    End Sub

    Private Sub CM_MenuStrip_ClearRecentFluids_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CM_MenuStrip_ClearRecentFluids.Click
        ClearRecentFluids()
        AfterFluidChange()
    End Sub

    ''' <summary>
    ''' This handler does not test Loading, so a node selected in code during a tree reload also
    ''' runs TreeNodeClicked.
    ''' </summary>
    Private Sub TVW_ProjectFluids_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TVW_ProjectFluids.AfterSelect
        If e.Node IsNot Nothing Then TreeNodeClicked(e.Node)
    End Sub

    Private Sub BTN_SetAlias_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_SetAlias.Click
        ' Tag carries the fluid name the alias belongs to. Nothing, as left by
        ' BTN_RemoveFluid_Click, means there is no fluid to alias. The typed alias is trimmed
        ' before it is stored.
        If TXT_Alias.Tag Is Nothing Then Exit Sub
        SetAliasName(CStr(TXT_Alias.Tag), Trim(TXT_Alias.Text))
        AliasChanged()
    End Sub

    Private Sub BTN_ResetAlias_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ResetAlias.Click
        If TXT_Alias.Tag Is Nothing Then Exit Sub
        ' The alias of a fluid without one is its own name.
        SetAliasName(CStr(TXT_Alias.Tag), CStr(TXT_Alias.Tag))
        TXT_Alias.Text = CStr(TXT_Alias.Tag)
        AliasChanged()
    End Sub

    Private Sub AliasChanged()
        ' With an empty tree nothing is passed on. Otherwise the alias is moved into the fluid
        ' object first, so the recent fluids menu and the INI file are rebuilt from the updated
        ' name.
        If TVW_ProjectFluids.Nodes.Count = 0 Then Exit Sub
        TransferAliasToFluidObject()
        UpdateRecentFluidsMenu()
        Write_INI_RecentFluids()
        ModelSavedFlag = False
    End Sub

#End Region

#Region "Input properties"

    Private Sub OPT_InputMode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles OPT_InputMode_Single.CheckedChanged, OPT_InputMode_TwoPoints.CheckedChanged, OPT_InputMode_Range.CheckedChanged

        ' CheckedChanged fires on both the button being cleared and the one being checked. For
        ' example, going from Single to Range raises it for Single (now unchecked, skipped) and
        ' Range (checked, runs), so the work runs once per switch.
        If Loading Then Exit Sub
        If Not CType(sender, RadioButton).Checked Then Exit Sub

        ' The mode is read from the button states rather than from sender; when neither TwoPoints
        ' nor Range is checked, Single is assumed.
        If OPT_InputMode_TwoPoints.Checked Then
            mvarInputMode = inputmodeEnum.inputmodeTwoPoints
        ElseIf OPT_InputMode_Range.Checked Then
            mvarInputMode = inputmodeEnum.inputmode2ndRange
        Else
            mvarInputMode = inputmodeEnum.inputmodeSingle
        End If

        ModelSavedFlag = False
        ClearOutput()
        SetInputControls()
    End Sub

    Private Sub CMB_Property1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles CMB_Property1.SelectionChangeCommitted
        If Loading Then Exit Sub
        Loading = True
        ' Changing property 1 reloads only the second property list, so the first keeps the user's
        ' pick. Both unit lists are then reloaded, the changed property's first, all with Loading
        ' set.
        LoadInputStateSelections(2, False)
        LoadStateUnits(CMB_Property1, CMB_Property1Units)
        LoadStateUnits(CMB_Property2, CMB_Property2Units)
        Loading = False
        InputChanged()
    End Sub

    Private Sub CMB_Property2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles CMB_Property2.SelectionChangeCommitted
        If Loading Then Exit Sub
        Loading = True
        ' This mirrors the handler for property 1: only list 1 is reloaded, and the units of
        ' property 2 are reloaded first.
        LoadInputStateSelections(1, False)
        LoadStateUnits(CMB_Property2, CMB_Property2Units)
        LoadStateUnits(CMB_Property1, CMB_Property1Units)
        Loading = False
        InputChanged()
    End Sub

    Private Sub CMB_PropertyUnits_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) _
        Handles CMB_Property1Units.SelectionChangeCommitted, CMB_Property2Units.SelectionChangeCommitted
        ' A unit change clears the results and marks the project unsaved, but it does not call
        ' SetInputControls, because the boxes and mode stay as they are.
        If Loading Then Exit Sub
        ModelSavedFlag = False
        ClearOutput()
    End Sub

    Private Sub TXT_PropertyValue_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles TXT_Property1Value1.TextChanged, TXT_Property1Value2.TextChanged, TXT_Property1Inc.TextChanged,
                TXT_Property2Value1.TextChanged, TXT_Property2Value2.TextChanged, TXT_Property2Inc.TextChanged
        ' Typing does not clear the results; it only marks the project unsaved and re-evaluates
        ' whether Calculate may be used.
        If Loading Then Exit Sub
        ModelSavedFlag = False
        CheckCalcButtonEnabled()
    End Sub

    Private Sub InputChanged()
        ModelSavedFlag = False
        ClearOutput()
        SetInputControls()
    End Sub

#End Region

#Region "Tools"

    Private Sub BTN_Calculate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Calculate.Click, MNU_Tools_Calculate.Click, TSB_Calculate.Click
        ' The Boolean from CheckCalcButtonEnabled gates the run, so the menu item and toolbar
        ' button go through the same check as the button.
        If Not CheckCalcButtonEnabled() Then Exit Sub
        CalculateOutput()
    End Sub

    Private Sub MNU_Tools_Graph_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_Tools_Graph.Click, TSB_Graph.Click
        ' GraphForm holds the dialog only while it is shown and is set back to Nothing after
        ' ShowDialog returns.
        GraphForm = New GraphPropertiesForm
        GraphForm.ShowDialog()
        GraphForm = Nothing
    End Sub

    Private Sub MNU_Tools_OutputControl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_Tools_OutputControl.Click, TSB_OutputControl.Click
        ShowOutputControl()
    End Sub

    Private Sub MNU_Tools_UnitPrefs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_Tools_UnitPrefs.Click, TSB_UnitPrefs.Click
        ShowUnitPrefs()
        CheckCalcButtonEnabled()
    End Sub

    ''' <summary>
    ''' A double click on a property's header cell changes the units of that property's values.
    ''' </summary>
    Private Sub GRD_Output_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles GRD_Output.CellDoubleClick
        Dim ParamIndex As Integer
        Dim RowColPos As rowcolEnum

        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

        ' RowColOrder(0) holds the layout for single-point mode and RowColOrder(1) the layout for
        ' the other two modes.
        If InputMode = inputmodeEnum.inputmodeSingle Then
            RowColPos = OutputData.RowColOrder(0)
        Else
            RowColPos = OutputData.RowColOrder(1)
        End If

        ' When parameters run down the rows, their header is column 0 and the row index is the
        ' parameter index; otherwise the header is row 0 and the column index is used. For
        ' example, column 3 of row 0 gives ParamIndex 3.
        If RowColPos = rowcolEnum.rowcolColData Then
            If e.ColumnIndex <> 0 Then Exit Sub
            ParamIndex = e.RowIndex
        Else
            If e.RowIndex <> 0 Then Exit Sub
            ParamIndex = e.ColumnIndex
        End If
        ' ParamIndex 0 is the corner cell and is rejected, as are indexes past the last shown
        ' parameter and any property without units.
        If ParamIndex < 1 OrElse ParamIndex > UBound(OutputData.ShownParameters) Then Exit Sub
        If Not PropOutputParams(OutputData.ShownParameters(ParamIndex).PropertyIndex).UsesUnits Then Exit Sub

        ' The clicked header cell becomes the current cell before the dialog opens.
        GRD_Output.CurrentCell = GRD_Output(e.ColumnIndex, e.RowIndex)

        Dim frm As New UnitChangeForm
        frm.OutputParameter = OutputData.ShownParameters(ParamIndex)
        frm.OutputParameterIndex = ParamIndex
        ' There is one object type here, so the apply-to choice is hidden.
        frm.ObjType = COutputParam.ObjectTypes.OBJTYPE_SINGLEPHASE
        ' Only OK marks the project unsaved; Cancel leaves the saved flag as it was.
        If frm.ShowDialog() = DialogResult.OK Then ModelSavedFlag = False
    End Sub

#End Region

#Region "Help menu"

    ''' <summary>
    ''' The Help menu's Contents item and the toolbar button share this handler, and the form is
    ''' passed to GetHelp.
    ''' </summary>
    Private Sub MNU_Help_Contents_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_Help_Contents.Click, TSB_Help.Click
        GetHelp(Me)
    End Sub

    Private Sub MNU_Help_LatestRelease_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_Help_LatestRelease.Click
        ShowLatestRelease()
    End Sub

    Private Sub MNU_Help_HomePage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_Help_HomePage.Click
        ShowHomePage()
    End Sub

    Private Sub MNU_Help_MailSupport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_Help_MailSupport.Click
        MailToSupport()
    End Sub

    Private Sub MNU_Help_Support_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_Help_Support.Click
        ShowSupportForm()
    End Sub

    Private Sub MNU_Help_SysInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_Help_SysInfo.Click
        StartSysInfo()
    End Sub

    Private Sub MNU_Help_LicenseManager_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_Help_LicenseManager.Click
        ShowLicenseManager()
    End Sub

    Private Sub MNU_Help_About_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MNU_Help_About.Click
        ShowAboutForm()
    End Sub

#End Region

End Class
