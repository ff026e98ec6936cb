''' <summary>
''' Runs the options dialog, with a tree of option pages and a panel that shows one page control at
''' a time, each built the first time it is needed. On load it keeps copies of the workspace,
''' general, parameter and unit settings so that Cancel can write them back. OK and Set As Default
''' copy the opened pages into the global preference structures through TransferOptionsToStructures;
''' OK then checks the unit setup and writes the INI data. Page controls are kept in fields, so
''' edits survive switching pages, and ResetUserControls drops them so that pages are rebuilt after
''' defaults or a file are loaded. Pages the user never opened leave their globals as they were when
''' the dialog saves.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> _
Public Class UserOptionsForm
    ''' <summary>
    ''' Copy of WorkspacePref taken in Load; Cancel copies it back into WorkspacePref.
    ''' </summary>
    Private CurrentWorkspacePref As WorkspaceInfo
    ''' <summary>
    ''' Value of GeneralPref captured in Load and assigned back to GeneralPref by Cancel.
    ''' </summary>
    Private CurrentGeneralPref As GeneralPrefDef
    ''' <summary>
    ''' Value of ParameterData captured in Load and assigned back by Cancel after
    ''' ParameterData.Initialize.
    ''' </summary>
    Private CurrentParamterPref As ParameterSpecs

    ''' <summary>
    ''' One CUnitFamily copy per unit family, indices 0 to 40 (41 entries), filled by SaveUnitConifg
    ''' and copied back by RestoreUnitConfig.
    ''' </summary>
    Private mvarSaveUnitFamily() As CUnitFamily
    ''' <summary>
    ''' Preferred unit per family for the same 0 to 40 indices; UserChangedPreferredUnits compares
    ''' against it to see whether the user changed any preferred unit.
    ''' </summary>
    Private mvarSavePreferredUnits(40) As String

    ''' <summary>
    ''' Cached page controls, created by TVW_Options_AfterSelect on first selection and reused after
    ''' that. A field that is still Nothing marks a page the user has not opened since the last
    ''' reset, and TransferOptionsToStructures skips that page's settings.
    ''' </summary>
    Private UCGenShow As OptionsGenShow
    Private UCGenOther As OptionsGenOther
    Private UCUnitSystem As OptionsUnitSystem
    Private UCUnitItems As OptionsUnitItems
    Private UCDispVisual As OptionsDispVisual
    Private UCDispToolbars As OptionsDispToolbars
    Private UCWkspGrid As OptionsWkspGrid
    Private UCWkspPipe As OptionsWkspPipes
    Private UCWkspJcts As OptionsWkspJunctions
    Private UCWkspLabels As OptionsWkspLabels
    Private UCWkspColors As OptionsWkspColors
    Private UCWkspOther As OptionsWkspOther
    Private UCParamPipeJct As OptionsParamPipeJct
    Private UCParamTypes As OptionsParamTypes
    Private UCFileLocation As OptionsFileLocations_UC
    Private UCFileBackup As OptionsFileBackup
    Private UCWaterhammer As OptionsWaterhammer

    ''' <summary>
    ''' Builds the tree, records the pre-dialog state for Cancel, and reselects the page that was
    ''' last confirmed with OK.
    ''' </summary>
    Private Sub UserOptionsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Const DEFAULTFONTSIZE As Single = 12

        Dim NewFont As System.Drawing.Font 'to bold Nodes

        Dim NewNodeArray() As TreeNode
        Dim MainNode As TreeNode
        Dim SubNode As TreeNode

        'Load the form
        SetFonts(Me)

        NewFont = New System.Drawing.Font(TVW_Options.Font.FontFamily, DEFAULTFONTSIZE, FontStyle.Bold)
        'Set up Treeview for various options
        With TVW_Options
            ' The key strings given to the sub nodes are the same strings TVW_Options_AfterSelect
            ' switches on, so a page appears only when its key matches a Case there; top nodes
            ' match no Case and leave the panel empty.
            .Nodes.Clear()

            MainNode = .Nodes.Add("GeneralTopKey", "General (global)")
            MainNode.Tag = "GeneralTopKey"
            SubNode = AddNodeToTreeView(TVW_Options, MainNode.Tag.ToString, "GeneralShowKey", "Show", -1, Nothing)
            SubNode = AddNodeToTreeView(TVW_Options, MainNode.Tag.ToString, "DisplayVisualKey", "Visual Options", -1, Nothing)
            SubNode = AddNodeToTreeView(TVW_Options, MainNode.Tag.ToString, "GeneralOtherKey", "Other", -1, Nothing)

            MainNode = .Nodes.Add("UnitsTopKey", "Unit System")
            MainNode.Tag = "UnitsTopKey"
            SubNode = AddNodeToTreeView(TVW_Options, MainNode.Tag.ToString, "UnitsSystemKey", "Preferred Units", -1, Nothing)
            SubNode = AddNodeToTreeView(TVW_Options, MainNode.Tag.ToString, "UnitsItemsKey", "Show/Hide Unit Items", -1, Nothing)

            MainNode = .Nodes.Add("WorkspaceTopKey", "Workspace")
            MainNode.Tag = "WorkspaceTopKey"
            SubNode = AddNodeToTreeView(TVW_Options, MainNode.Tag.ToString, "WorkspaceGridKey", "Grid", -1, Nothing)
            SubNode = AddNodeToTreeView(TVW_Options, MainNode.Tag.ToString, "WorkspacePipesKey", "Pipes", -1, Nothing)
            SubNode = AddNodeToTreeView(TVW_Options, MainNode.Tag.ToString, "WorkspaceJunctionsKey", "Junctions", -1, Nothing)
            SubNode = AddNodeToTreeView(TVW_Options, MainNode.Tag.ToString, "WorkspaceLabelsKey", "Labels", -1, Nothing)
            SubNode = AddNodeToTreeView(TVW_Options, MainNode.Tag.ToString, "WorkspaceColorFontKey", "Colors and Fonts", -1, Nothing)
            SubNode = AddNodeToTreeView(TVW_Options, MainNode.Tag.ToString, "WorkspaceOtherKey", "Other", -1, Nothing)

            MainNode = .Nodes.Add("ParametersTopKey", "Parameters")
            MainNode.Tag = "ParametersTopKey"
            SubNode = AddNodeToTreeView(TVW_Options, MainNode.Tag.ToString, "ParametersPipeJctKey", "Pipes and Junctions", -1, Nothing)


            MainNode = .Nodes.Add("FilesTopKey", "Files (global)")
            MainNode.Tag = "FilesTopKey"
            SubNode = AddNodeToTreeView(TVW_Options, MainNode.Tag.ToString, "FilesLocationKey", "File Locations", -1, Nothing)
            SubNode = AddNodeToTreeView(TVW_Options, MainNode.Tag.ToString, "FilesBackupKey", "Backup Settings", -1, Nothing)

        End With
        'Load the options panel
        BTN_AppDefaults.Text = "Reset to " & AFTAppName & " Defaults"

        'assign paramter preferences (general temporarily, for cancel button)
        Call CurrentWorkspacePref.CopyMeFrom(WorkspacePref)
        ' These snapshots must be taken before any page can change the globals, because Cancel
        ' restores them without checking what changed.
        CurrentGeneralPref = GeneralPref
        CurrentParamterPref.Initialize()
        CurrentParamterPref = ParameterData

        ' Records all 41 unit families and preferred units; RestoreUnitConfig and
        ' UserChangedPreferredUnits both depend on this state as it was at open.
        SaveUnitConifg()

        ' Called with False here and with True in Cancel; that pairing is how Cancel returns the
        ' main window's style to what it was when the dialog opened.
        FORMMenus.SaveRestoreMDIStyle(False)
        'initialize the dialog
        If Not EmptyString(LastUserOptionSelected) Then
            ' LastUserOptionSelected holds the Tag of the page selected when OK was last pressed;
            ' Find searches every level of the tree for a node with that key, and selecting it
            ' raises AfterSelect, which shows that page.
            NewNodeArray = TVW_Options.Nodes.Find(LastUserOptionSelected, True)
            If (Not NewNodeArray Is Nothing) Then
                TVW_Options.SelectedNode = NewNodeArray(0)
            End If
        Else
            ' With no remembered page, the whole tree is expanded and the panel stays empty until
            ' the user picks a node.
            ExpandEntireTree(True, TVW_Options)
        End If

    End Sub


    ''' <summary>
    ''' Clearing the fields matters as much as clearing the panel: once a field is Nothing, the next
    ''' AfterSelect builds a new page control from the current globals, and
    ''' TransferOptionsToStructures ignores that page until it is shown again.
    ''' </summary>
    Private Sub ResetUserControls()
        'Removes all control from center panel and sets all usercontrols to nothing
        'This is used in reset to fathom or user defaults button operation
        Me.PNL_UserOptionControlFrame.Controls.Clear()
        UCGenShow = Nothing
        UCGenOther = Nothing
        UCUnitSystem = Nothing
        UCUnitItems = Nothing
        UCDispVisual = Nothing
        UCDispToolbars = Nothing
        UCWkspGrid = Nothing
        UCWkspPipe = Nothing
        UCWkspJcts = Nothing
        UCWkspLabels = Nothing
        UCWkspColors = Nothing
        UCWkspOther = Nothing
        UCParamPipeJct = Nothing
        UCParamTypes = Nothing
        UCFileLocation = Nothing
        UCFileBackup = Nothing
        UCWaterhammer = Nothing
    End Sub

    ''' <summary>
    ''' Undoes the dialog by writing back the load-time copies. Values written by other code while
    ''' the dialog was open are replaced for these structures.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Cancel.Click
        'Restores the original preferences if the cancel button is pressed
        'Does not change in memory preferences not changed by the options menus

        'restore original temporary workspace preferences from before dialog
        Call WorkspacePref.CopyMeFrom(CurrentWorkspacePref)
        'restore original temporary general preferences 
        GeneralPref = CurrentGeneralPref
        'restore original temporary paramter preferences
        Call ParameterData.Initialize()
        ' Initialize runs first and the saved copy is then assigned over it, so the final content
        ' is the copy taken in Load.
        ParameterData = CurrentParamterPref
        'this refreshes the MDI form and resets any changes user may have made
        'in size, shape, back color with settings
        Call FORMMenus.SaveRestoreMDIStyle(True)
        ' Reapplies the styles after the restored values are in place so the main window repaints
        ' with the pre-dialog look.
        Call FORMMenus.SetStyles()

        'restore unit congfiguration to what it was
        Call RestoreUnitConfig()
        'close the form
        Me.DialogResult = DialogResult.Cancel

        Me.Close() 'Finally close it
        ' Invalidate follows Close so the main window redraws with the restored settings after the
        ' dialog is gone.
        Call GlobalMod.FORMMDI.Invalidate()
    End Sub

    ''' <summary>
    ''' Each block runs only if its page control exists, meaning the user opened that page since the
    ''' last reset; settings on other pages keep their current global values. Some fields are
    ''' written as -1 or 0 rather than True or False, matching the VB convention that True converts
    ''' to -1.
    ''' </summary>
    Private Sub TransferOptionsToStructures()
        'This function takes all options saved by the user in the usercontrols
        'and saves them into the general preference, parameter defaults, 
        'workspace preferences, and output settings.
        'It is called when the user saves the options (BTN_OK_Click, BTN_SetAsDefault_Click).
        Const BLACKState As Short = -1
        ' Loop index for the 1-based folder and location arrays filled near the end.
        Dim mIdx As Integer

        'update general preferences
        If (Not UCGenShow Is Nothing) Then
            With GeneralPref
                .ShowStartUpWindow = IsCheckBoxChecked(UCGenShow.CHK_ShowStartup)
                .ShowTipAtStartup = IsCheckBoxChecked(UCGenShow.CHK_ShowTips)
                .ShowOrthoTips = IsCheckBoxChecked(UCGenShow.CHK_OrthogonalDrawingTips)
                .ConfirmClearOutput = IsCheckBoxChecked(UCGenShow.CHK_Confirm)
                .HighlightRequired = IsCheckBoxChecked(UCGenShow.CHK_Highlight)
                'Also update parameter preference to indicate that highlight 
                'option was changed here
                ParameterData.Highlight = GeneralPref.HighlightRequired

                If UCGenShow.CHK_SaveLastScenario.Checked Then
                    ' -1 means on and 0 means off, the integer form of a VB Boolean.
                    GeneralPref.SaveLastScenario = -1
                Else
                    GeneralPref.SaveLastScenario = 0
                End If

                If UCGenShow.CHK_ShowOpenPrompt.Checked Then
                    GeneralPref.PromptWhenOpening = -1
                Else
                    GeneralPref.PromptWhenOpening = 0
                End If

                If (UCGenShow.CHK_ActionForceSet.Checked) Then
                    GeneralPref.ShowForceSetSummaryMessage = True
                Else
                    GeneralPref.ShowForceSetSummaryMessage = False
                End If

            End With
        End If

        ' Nothing is read from the visual page here; SetStyles is called so that the style values
        ' in effect are the ones written to the INI afterwards.
        If (Not UCDispVisual Is Nothing) Then
            'Calls set styles so that the files are correctly saved with new values
            Call FORMMenus.SetStyles()
        End If

        If (Not UCGenOther Is Nothing) Then
            With GeneralPref
                ' Flash count is 0 whenever the flash box is unchecked, whatever the text box
                ' holds.
                .MaxDataPointsInTables = CInteger(UCGenOther.TXT_MaxTablePoints.Text, False)
                If (UCGenOther.CHK_Flash.Checked = False) Then
                    GeneralPref.NumFlashes = 0
                Else
                    GeneralPref.NumFlashes = CInteger(UCGenOther.TXT_Flash.Text, False)
                End If
            End With
        End If

        If (Not UCUnitSystem Is Nothing) Then
            'Nothing in this usercontrol
        End If

        If (Not UCUnitItems Is Nothing) Then
            'Nothing in this usercontrol
        End If

        'update workspace preferences 
        If Not UCWkspGrid Is Nothing Then
            ' With the grid turned off, snapping and grid display are cleared and pipe drawing
            ' falls back to straight lines; GridLineStyle is left as it was in this branch.
            If UCWkspGrid.CHK_UseGrid.Checked = False Then
                WorkspacePref.GridSizeIndex = 0
                WorkspacePref.ShowGrid = False
                WorkspacePref.SnapToGrid = 0
                WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Line
            Else
                WorkspacePref.GridSizeIndex = GetOption(UCWkspGrid.FRM_GridSize, -1)

                If (UCWkspGrid.CHK_ShowGrid.Checked) Then
                    WorkspacePref.ShowGrid = True
                    WorkspacePref.GridLineStyle = UCWkspGrid.CMB_GridStyle.AFTListSelectedValue()

                Else
                    WorkspacePref.ShowGrid = False
                    ' -1 is stored as the line style whenever the grid is hidden.
                    WorkspacePref.GridLineStyle = -1
                End If

                WorkspacePref.SnapToGrid = IsCheckBoxChecked(UCWkspGrid.CHK_SnapToGrid)

                ' Orthogonal drawing can only be turned on while the grid is in use; the
                ' unchecked-grid branch above always forces Line.
                If UCWkspGrid.CHK_Orthogonal.Checked Then
                    WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Orthogonal
                Else
                    WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Line
                End If

            End If

            ' Both calls run after either branch, so the workspace picks up the new grid and
            ' draw-mode state even when the grid was just turned off.
            Call WORKMOD.SetShowGrid(WorkspacePref.ShowGrid, True)

            Call WORKMOD.SetOrthogonalState(WorkspacePref.PipeDrawMode, True)
        End If

        'workspace pipes preferences

        If (Not UCWkspPipe Is Nothing) Then
            WorkspacePref.PipeLineThickness = CInteger(UCWkspPipe.CMB_PipeThickness.Text, False)

            ' VaryThickness selects one of three modes: 1 and 2 both call FindMaxMinDia, 2 also
            ' reads the user's diameter and thickness ranges, and any other value clears the
            ' ranges to 0 and sets the units to "None".
            WorkspacePref.VaryThickness = GetOption(UCWkspPipe.FRM_PipeThickness, -1)

            If (WorkspacePref.VaryThickness = 1) Then
                Call FindMaxMinDia()

            ElseIf (WorkspacePref.VaryThickness = 2) Then

                Call FindMaxMinDia()

                WorkspacePref.DiaThickUnits = CStr(UCWkspPipe.CMB_Units.SelectedItem.name)

                ' Diameters are stored after multiplying by Convert_To_Feet for the chosen units;
                ' thicknesses are stored as typed.
                WorkspacePref.DiaThickValues(1, 1) = Convert_To_Feet(WorkspacePref.DiaThickUnits) * CSingle(UCWkspPipe.TXT_MinDia.Text, False, False)
                WorkspacePref.DiaThickValues(1, 2) = Convert_To_Feet(WorkspacePref.DiaThickUnits) * CSingle(UCWkspPipe.TXT_MaxDia.Text, False, False)
                WorkspacePref.DiaThickValues(2, 1) = CSingle(UCWkspPipe.TXT_MinThick.Text, False, False)
                WorkspacePref.DiaThickValues(2, 2) = CSingle(UCWkspPipe.TXT_MaxThick.Text, False, False)

                'need to make sure max thickness is not less than or equal to min thickness here
                If (WorkspacePref.DiaThickValues(2, 2) - WorkspacePref.DiaThickValues(2, 1) <= 0) Then
                    WorkspacePref.VaryThickness = 0
                    WorkspacePref.DiaThickUnits = "None"
                End If
            Else
                WorkspacePref.DiaThickValues(1, 1) = 0
                WorkspacePref.DiaThickValues(1, 2) = 0
                WorkspacePref.DiaThickValues(2, 1) = 0
                WorkspacePref.DiaThickValues(2, 2) = 0
                WorkspacePref.DiaThickUnits = "None"
            End If

            'closed pipe style
            WorkspacePref.ClosedPipeStyle = UCWkspPipe.CMB_ClosedStyle.SelectedIndex

            If (UCWkspPipe.OPT_PipeArrow_None.Checked) Then
                WorkspacePref.ArrowsOnPipes = 0
            Else
                ' Any arrow value outside 100 to 500 is replaced by 150; for example a list value
                ' of 90 becomes 150, while 100 and 500 are kept.
                WorkspacePref.ArrowsOnPipes = UCWkspPipe.CMB_PipeArrow.AFTListSelectedValue

                If (WorkspacePref.ArrowsOnPipes < 100) Or (WorkspacePref.ArrowsOnPipes > 500) Then
                    WorkspacePref.ArrowsOnPipes = 150
                End If
            End If

            ' CheckState is a WinForms enumeration (Unchecked 0, Checked 1, Indeterminate 2), so
            ' AutoAdjust receives that number, not a -1/0 flag.
            WorkspacePref.AutoAdjust = (UCWkspPipe.CHK_PipeAdjust.CheckState)
        End If

        'workspace junctions preferences
        If (Not UCWkspJcts Is Nothing) Then

            If (UCWkspJcts.OPT_TransparentIcons.Checked) Then
                WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleTransparent
            Else
                WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleClassic
            End If

            WorkspacePref.JunctionIconSize = UCWkspJcts.CMB_IconSize.AFTListSelectedValue()

            WorkspacePref.JctLabelLoc = GetOption(UCWkspJcts.FRM_SizeAndLabelLocation, -1)

            ' BLACKState is -1, so the closed-border flag follows the same -1/0 convention as the
            ' other switches.
            If UCWkspJcts.CHK_ClosedJctOutline.Checked Then
                WorkspacePref.ShowClosedJctBorder = BLACKState
            Else
                WorkspacePref.ShowClosedJctBorder = 0
            End If

            'FREEHAND DRAW JUNCTIONS AND PIPES
            'Gives default size per orientation and order of toolbox items for preferences
            Call ArrangeWorkspaceToolbox()

        End If

        'workspace preferences labels

        If Not (UCWkspLabels Is Nothing) Then

            WorkspacePref.AutoIncPipeLabel = UCWkspLabels.CMB_PipeAutoInc.AFTListSelectedValue()

            WorkspacePref.AutoIncJctLabel = UCWkspLabels.CMB_JctAutoInc.AFTListSelectedValue()

            ' The three radio checks are separate Ifs: if none is checked, ShowNameNum keeps its
            ' old value (1 number only, 2 name only, 3 both).
            If (UCWkspLabels.OPT_ShowNameNum_NumberOnly.Checked) Then
                WorkspacePref.ShowNameNum = 1
            End If
            If (UCWkspLabels.OPT_ShowNameNum_NameOnly.Checked) Then
                WorkspacePref.ShowNameNum = 2
            End If
            If (UCWkspLabels.OPT_ShowNameNum_Both.Checked) Then
                WorkspacePref.ShowNameNum = 3
            End If

            ' True means label drags need the Shift key; any other choice of that option group
            ' stores False.
            WorkspacePref.UseShiftForLabelDrags = UCWkspLabels.OPT_LabelDrag_ShiftOnly.Checked
        End If

        'workspace preferences color and font

        If Not (UCWkspColors Is Nothing) Then
            ' The colors page writes its own values straight into WorkspacePref.
            UCWkspColors.TransferColorAndFontData(WorkspacePref)
        End If

        If Not (UCWkspOther Is Nothing) Then
            ' TransferWorkspaceSymbols reads UCWkspOther directly, so it has to stay inside this
            ' non-Nothing check.
            Call TransferWorkspaceSymbols()
            ' A scaling of zero or below, or text that parses to such a value, is replaced by 1.
            If CSingle(UCWkspOther.TXT_BackgroundScaling.Text, False, False) > 0 Then
                WorkspacePref.BackgroundPictureScaling = CSingle(UCWkspOther.TXT_BackgroundScaling.Text, False, False)
            Else
                WorkspacePref.BackgroundPictureScaling = 1
            End If
        End If

        'parameter preferences

        If (Not UCParamPipeJct Is Nothing) Then


            If (UCParamPipeJct.CHK_UseLastPipeData.Checked) Then
                ParameterData.UseLastPipeAsDefault = -1
            Else
                ParameterData.UseLastPipeAsDefault = 0
            End If

            ' The "(User Specified)" entry is stored as "None", and any other entry is stored by
            ' its displayed text.
            If UCParamPipeJct.CMB_DefaultMaterial.Text <> "(User Specified)" Then
                ParameterData.DefaultMaterial = UCParamPipeJct.CMB_DefaultMaterial.Text
            Else
                ParameterData.DefaultMaterial = "None"
            End If

            ParameterData.LossType = UCParamPipeJct.CMB_RoughnessType.AFTListSelectedValue

            ParameterData.ElevationSpecified = GetOption(UCParamPipeJct.FRM_Elevation, -1)
            ' When the elevation option is 1, units and value come from the page; for any other
            ' value the default elevation becomes 0 with units "None".
            If (ParameterData.ElevationSpecified = 1) Then

                ParameterData.DefaultElevationUnits = UCParamPipeJct.CMB_DefaultElevationUnits.Text
                ParameterData.DefaultElevation = CSingle(UCParamPipeJct.TXT_DefaultElevation.Text, False, False)
            Else
                ParameterData.DefaultElevationUnits = "None"
                ParameterData.DefaultElevation = 0
            End If


            ' Each design factor defaults to 1 when its box is empty; non-empty text is parsed
            ' with CSingle whatever it contains.
            If (Len(UCParamPipeJct.TXT_DesignFactorPipe.Text) > 0) Then
                ParameterData.DesignFactorPipe = CSingle(UCParamPipeJct.TXT_DesignFactorPipe.Text, False, False)
            Else
                ParameterData.DesignFactorPipe = 1
            End If
            If (Len(UCParamPipeJct.TXT_DesignFactorPipeLosses.Text) > 0) Then
                ParameterData.DesignFactorPipeLosses = CSingle(UCParamPipeJct.TXT_DesignFactorPipeLosses.Text, False, False)
            Else
                ParameterData.DesignFactorPipeLosses = 1
            End If
            If (Len(UCParamPipeJct.TXT_DesignFactorJct.Text) > 0) Then
                ParameterData.DesignFactorJct = CSingle(UCParamPipeJct.TXT_DesignFactorJct.Text, False, False)
            Else
                ParameterData.DesignFactorJct = 1
            End If
            If (Len(UCParamPipeJct.TXT_DesignFactorPump.Text) > 0) Then
                ParameterData.DesignFactorPump = CSingle(UCParamPipeJct.TXT_DesignFactorPump.Text, False, False)
            Else
                ParameterData.DesignFactorPump = 1
            End If
            If (Len(UCParamPipeJct.TXT_DesignFactorHeatTransfer.Text) > 0) Then
                ParameterData.DesignFactorHeatTransfer = CSingle(UCParamPipeJct.TXT_DesignFactorHeatTransfer.Text, False, False)
            Else
                ParameterData.DesignFactorHeatTransfer = 1
            End If
        End If

        ' Opening the types page sets pressure type and mass flow rate type; nothing is read from
        ' the page's controls.
        If Not (UCParamTypes Is Nothing) Then

            ParameterData.PressureType = PrsTypeEnum.prstypePressure
            ParameterData.FlowType = FlwTypeEnum.flowtypeMassFlowRate

        End If

        'file preferences

        If (Not UCFileLocation Is Nothing) Then


            GeneralPref.NumDefaultFolders = UCFileLocation.LST_DefaultFileLocations.AFTList.Count()

            ' With no list selection, a single listed folder becomes the default folder; zero or
            ' several listed folders give "None". A selection uses the selected text.
            If (UCFileLocation.LST_DefaultFileLocations.SelectedIndex < 0) Then
                If (UCFileLocation.LST_DefaultFileLocations.AFTList.Count = 1) Then
                    GeneralPref.DefaultFolder = UCFileLocation.LST_DefaultFileLocations.AFTList(0).Name
                Else
                    GeneralPref.DefaultFolder = "None"
                End If
            Else
                GeneralPref.DefaultFolder = UCFileLocation.LST_DefaultFileLocations.Text
            End If

            If Not EmptyString(GeneralPref.DefaultFolder) Then
                If System.IO.Directory.Exists(GeneralPref.DefaultFolder) Then
                    ' Changes the process working directory, which affects later relative file
                    ' paths anywhere in the application; it runs only when the folder exists.
                    System.Environment.CurrentDirectory = GeneralPref.DefaultFolder
                End If
            End If

            If GeneralPref.NumDefaultFolders = 0 Then
                GeneralPref.DefaultFolders = Nothing
            Else
                ' The folder, database and backup arrays are 1-based: for two list items, ReDim(2)
                ' makes slots 0 to 2, items 0 and 1 go to slots 1 and 2, and slot 0 stays empty.
                ' An empty list stores Nothing instead of an array.
                ReDim GeneralPref.DefaultFolders(GeneralPref.NumDefaultFolders)
                For mIdx = 1 To GeneralPref.NumDefaultFolders
                    GeneralPref.DefaultFolders(mIdx) = UCFileLocation.LST_DefaultFileLocations.AFTList(mIdx - 1).Name ' saves the current list
                Next
            End If
            GeneralPref.NumDatabaseLocations = UCFileLocation.LST_DatabaseLocations.AFTList.Count()

            If (GeneralPref.NumDatabaseLocations > 0) Then
                ReDim GeneralPref.DatabaseLocations(GeneralPref.NumDatabaseLocations)
            Else
                GeneralPref.DatabaseLocations = Nothing
            End If

            For mIdx = 1 To GeneralPref.NumDatabaseLocations
                GeneralPref.DatabaseLocations(mIdx) = UCFileLocation.LST_DatabaseLocations.AFTList(mIdx - 1).Name ' saves the current list
            Next

            GeneralPref.NumBackupLocations = UCFileLocation.LST_BackUpLocations.AFTList.Count()

            If (GeneralPref.NumBackupLocations > 0) Then
                ReDim GeneralPref.BackupLocations(GeneralPref.NumBackupLocations)
            Else
                GeneralPref.BackupLocations = Nothing
            End If

            For mIdx = 1 To GeneralPref.NumBackupLocations
                GeneralPref.BackupLocations(mIdx) = UCFileLocation.LST_BackUpLocations.AFTList(mIdx - 1).Name ' saves the current list
            Next

        End If


        If (Not UCFileBackup Is Nothing) Then
            ' Text that is not numeric, or a parsed count below 0, gives 3 backups; 0 is kept.
            If IsNumeric(UCFileBackup.CMB_NumBackups.Text) Then
                GeneralPref.NumBackups = CInteger(UCFileBackup.CMB_NumBackups.Text, False)
                If (GeneralPref.NumBackups < 0) Then
                    GeneralPref.NumBackups = 3
                End If
            Else
                GeneralPref.NumBackups = 3
            End If
            If UCFileBackup.CHK_AutoSave.Checked Then
                GeneralPref.AutoSave = True
            Else
                GeneralPref.AutoSave = False
            End If

            ' Autosave interval: text that is not numeric gives 10 minutes, and a parsed value
            ' below 1 is raised to 1, so "0" becomes 1.
            If IsNumeric(UCFileBackup.CMB_AutoSaveTime.Text) Then
                GeneralPref.AutoSaveMinutes = CInteger(UCFileBackup.CMB_AutoSaveTime.Text, False)
                If (GeneralPref.AutoSaveMinutes < 1) Then
                    GeneralPref.AutoSaveMinutes = 1
                End If
            Else
                GeneralPref.AutoSaveMinutes = 10
            End If

            'Start the autosave based on preference
            If GeneralPref.AutoSave Then
                AutoSaveObj.NumMinuesToAutoSave = GeneralPref.AutoSaveMinutes
                AutoSaveObj.StartAutoSave()
            Else
                AutoSaveObj.StopAutoSave()
            End If


        End If

        If (Not Me.UCWaterhammer Is Nothing) Then
            GeneralPref.WaterhammerAssistantEachRun = CommonControls.IsCheckBoxChecked(Me.UCWaterhammer.CHK_WaterhammerAssistant)

            ' Option values other than 0 and 1 leave ExtrapolateData unchanged.
            Select Case CommonControls.GetOption(Me.UCWaterhammer.FRM_TransientData, -1)
                Case 0
                    GeneralPref.ExtrapolateData = GeneralPrefDef.DisableOptionEnum.NoAllow
                Case 1
                    GeneralPref.ExtrapolateData = GeneralPrefDef.DisableOptionEnum.Allow
            End Select

            ' Any option other than the static button selects the stagnation type.
            If Me.UCWaterhammer.OPT_CavitateStatic.Checked Then
                GeneralPref.CavitationPressureType = StagStaticTypeEnum.StaticType
            Else
                GeneralPref.CavitationPressureType = StagStaticTypeEnum.StagnationType
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads rows 1 to 8 of the symbol grid: column 0 holds the check box and column 2 the symbol
    ''' text. An unchecked row stores a single space, which means no symbol; a checked row stores
    ''' the first character of the cell, since CChar keeps only that, so "AB" becomes "A". Needs
    ''' UCWkspOther to exist.
    ''' </summary>
    Private Sub TransferWorkspaceSymbols()
        Const closedJctRowIdx As Integer = 1
        Const closedPipeRowIdx As Integer = 2

        'Setting the transientExists symbol from Grid
        Const TransExistRowIdx As Integer = 3
        'Setting the TransientSpecialConditionSymbol from Grid
        Const TransCondRowIdx As Integer = 4
        Const ControlVariableSymIdx As Integer = 5
        Const ControlGoalSymIdx As Integer = 6
        Const InflowSymbolIdx As Integer = 7
        Const outflowSymbolIdx As Integer = 8

        ' Check if the closed symbol for JUNCTION key is checked
        ' If unchecked, no symbol is shown
        ' If checked, the symbol from the grid is used

        If (UCWkspOther.GRD_Symbols.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, closedJctRowIdx, 0, closedJctRowIdx, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked) Then
            WorkspacePref.ClosedJctSymbol = " "
        Else
            WorkspacePref.ClosedJctSymbol = CChar(UCWkspOther.GRD_Symbols.TextMatrix(closedJctRowIdx, 2))
        End If

        ' Check if the closed symbol for PIPE key is checked
        ' If unchecked, no symbol is shown
        ' If checked, the symbol from the grid is used
        If (UCWkspOther.GRD_Symbols.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, closedPipeRowIdx, 0, closedPipeRowIdx, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked) Then
            WorkspacePref.ClosedPipeSymbol = " "
        Else
            WorkspacePref.ClosedPipeSymbol = CChar(UCWkspOther.GRD_Symbols.TextMatrix(closedPipeRowIdx, 2))
        End If

        If (UCWkspOther.GRD_Symbols.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, TransExistRowIdx, 0, TransExistRowIdx, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked) Then
            WorkspacePref.TransientExistsSymbol = " "
        Else
            WorkspacePref.TransientExistsSymbol = CChar(UCWkspOther.GRD_Symbols.TextMatrix(TransExistRowIdx, 2))
        End If

        If (UCWkspOther.GRD_Symbols.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, TransCondRowIdx, 0, TransCondRowIdx, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked) Then
            WorkspacePref.TransientSpecialConditionSymbol = " "
        Else
            WorkspacePref.TransientSpecialConditionSymbol = CChar(UCWkspOther.GRD_Symbols.TextMatrix(TransCondRowIdx, 2))
        End If

        If (UCWkspOther.GRD_Symbols.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, ControlVariableSymIdx, 0, ControlVariableSymIdx, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked) Then
            WorkspacePref.GSCVariable = " "
        Else
            WorkspacePref.GSCVariable = CChar(UCWkspOther.GRD_Symbols.TextMatrix(ControlVariableSymIdx, 2))
        End If

        If (UCWkspOther.GRD_Symbols.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, ControlGoalSymIdx, 0, ControlGoalSymIdx, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked) Then
            WorkspacePref.GSCGoal = " "
        Else
            WorkspacePref.GSCGoal = CChar(UCWkspOther.GRD_Symbols.TextMatrix(ControlGoalSymIdx, 2))
        End If

        If (UCWkspOther.GRD_Symbols.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, InflowSymbolIdx, 0, InflowSymbolIdx, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked) Then
            WorkspacePref.InflowSymbol = " "
        Else
            WorkspacePref.InflowSymbol = CChar(UCWkspOther.GRD_Symbols.TextMatrix(InflowSymbolIdx, 2))
        End If

        If (UCWkspOther.GRD_Symbols.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, outflowSymbolIdx, 0, outflowSymbolIdx, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked) Then
            WorkspacePref.OutflowSymbol = " "
        Else
            WorkspacePref.OutflowSymbol = CChar(UCWkspOther.GRD_Symbols.TextMatrix(outflowSymbolIdx, 2))
        End If

    End Sub

    ''' <summary>
    ''' Applies the opened pages, checks units, and only then records the page and writes the INI
    ''' data. When CheckForUnitProblems returns True the dialog stays open, but the globals already
    ''' hold the page values.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        TransferOptionsToStructures()

        ' To Prevent from saving wrong unit preference configuration
        If (CheckForUnitProblems()) Then Exit Sub

        ' Remembered so the next Load reselects this page.
        LastUserOptionSelected = TVW_Options.SelectedNode.Tag.ToString

        ' OK writes only the general-preference and visual-style INI sections; workspace,
        ' parameter and unit INI data are written by Set As Default.
        Call IOFILES.Write_INI_GeneralPref()

        Call IOFILES.Write_INI_VisualStyle()

        Call FORMMDI.MNU_OptionsHighlight(False)


        Call FORMMDI.MNU_OptionsHighlight(False)

        Me.DialogResult = DialogResult.OK

        Me.Close()

        Call GlobalMod.FORMMDI.Invalidate()

        'Update MDI NFPA Mode (if connecting to server, server specified mode will overwrite this).
        Select Case GeneralPref.NFPAAccessMode
            ' Disable and Unavailable both put the main window in Disable mode; values not listed
            ' leave the main window's mode unchanged.
            Case NFPAmodeEnum.NFPAmodeDisable, NFPAmodeEnum.NFPAmodeUnavailable
                FORMMDI.NFPAMode = NFPAmodeEnum.NFPAmodeDisable
            Case NFPAmodeEnum.NFPAmodeExhaustive
                FORMMDI.NFPAMode = NFPAmodeEnum.NFPAmodeExhaustive
            Case NFPAmodeEnum.NFPAmodeQuickEasy
                FORMMDI.NFPAMode = NFPAmodeEnum.NFPAmodeQuickEasy
        End Select

    End Sub

    Private Sub BTN_ExpandTree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ExpandTree.Click
        ' Errors are ignored only when EXE_Mode is set; otherwise they propagate.
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(True, TVW_Options)
    End Sub

    Private Sub BTN_ExpandNode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ExpandNode.Click

        If EXE_Mode Then On Error Resume Next
        ExpandTreeView(True, TVW_Options)

    End Sub

    Private Sub BTN_CollapseTree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_CollapseTree.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(False, TVW_Options)
    End Sub

    ''' <summary>
    ''' Shows the page for the selected node, creating its control the first time. Buttons call this
    ''' with Nothing arguments; it reads TVW_Options.SelectedNode rather than e, so a node must be
    ''' selected at that point.
    ''' </summary>
    Private Sub TVW_Options_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_Options.AfterSelect

        'clear the control frame
        Me.PNL_UserOptionControlFrame.Controls.Clear()

        Dim SelectionKey As String

        'Get the key used for the selected option
        SelectionKey = CStr(TVW_Options.SelectedNode.Tag)

        Select Case SelectionKey
            Case "GeneralShowKey"   'General Preferences option selected

                If (UCGenShow Is Nothing) Then
                    UCGenShow = New OptionsGenShow
                End If
                UCGenShow.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(UCGenShow)

            Case "GeneralOtherKey"  'General Preferences option selected

                If (UCGenOther Is Nothing) Then
                    UCGenOther = New OptionsGenOther
                End If
                UCGenOther.Dock = DockStyle.Fill

                Me.PNL_UserOptionControlFrame.Controls.Add(UCGenOther)

            Case "UnitsSystemKey"  'Units option selected

                If (UCUnitSystem Is Nothing) Then
                    UCUnitSystem = New OptionsUnitSystem
                End If
                UCUnitSystem.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(UCUnitSystem)

                ' Called after Dock and Controls.Add so that it works on the control once it has
                ' been docked into the panel.
                UCUnitSystem.AdjustControlLocationAfterDock()

            Case "UnitsItemsKey"  'Units option selected

                If (UCUnitItems Is Nothing) Then
                    UCUnitItems = New OptionsUnitItems
                End If
                UCUnitItems.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(UCUnitItems)

            Case "DisplayVisualKey"  'Display option selected

                If (UCDispVisual Is Nothing) Then
                    UCDispVisual = New OptionsDispVisual
                End If
                UCDispVisual.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(UCDispVisual)

            Case "DisplayToolbarsKey"  'Display option selected

                If (UCDispToolbars Is Nothing) Then
                    UCDispToolbars = New OptionsDispToolbars
                End If
                UCDispToolbars.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(UCDispToolbars)
            Case "WorkspaceGridKey" 'workspace options selected

                If (UCWkspGrid Is Nothing) Then
                    UCWkspGrid = New OptionsWkspGrid
                End If
                UCWkspGrid.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(UCWkspGrid)
            Case "WorkspacePipesKey" 'workspace options selected

                If (UCWkspPipe Is Nothing) Then
                    UCWkspPipe = New OptionsWkspPipes
                End If
                UCWkspPipe.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(UCWkspPipe)

            Case "WorkspaceJunctionsKey" 'workspace options selected

                If (UCWkspJcts Is Nothing) Then
                    UCWkspJcts = New OptionsWkspJunctions
                End If
                UCWkspJcts.Dock = DockStyle.Fill

                Me.PNL_UserOptionControlFrame.Controls.Add(UCWkspJcts)

            Case "WorkspaceLabelsKey" 'workspace options selected

                If (UCWkspLabels Is Nothing) Then
                    UCWkspLabels = New OptionsWkspLabels
                End If
                UCWkspLabels.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(UCWkspLabels)

            Case "WorkspaceColorFontKey" 'workspace options selected

                If (UCWkspColors Is Nothing) Then
                    UCWkspColors = New OptionsWkspColors
                End If
                UCWkspColors.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(UCWkspColors)

            Case "WorkspaceOtherKey" 'workspace options selected

                If (UCWkspOther Is Nothing) Then
                    UCWkspOther = New OptionsWkspOther
                End If
                UCWkspOther.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(UCWkspOther)

            Case "ParametersPipeJctKey" 'parameter options selected

                If (UCParamPipeJct Is Nothing) Then
                    UCParamPipeJct = New OptionsParamPipeJct
                End If
                UCParamPipeJct.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(UCParamPipeJct)

            Case "ParametersTypesKey" 'parameter options selected

                If (UCParamTypes Is Nothing) Then
                    UCParamTypes = New OptionsParamTypes
                End If
                UCParamTypes.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(UCParamTypes)
            Case "FilesLocationKey" 'files options selected

                If (UCFileLocation Is Nothing) Then
                    UCFileLocation = New OptionsFileLocations_UC
                End If
                UCFileLocation.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(UCFileLocation)

            Case "FilesBackupKey" 'files options selected

                If (UCFileBackup Is Nothing) Then
                    UCFileBackup = New OptionsFileBackup
                End If
                UCFileBackup.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(UCFileBackup)

            Case "WaterhammerOptionsKey" 'waterhammer options selected

                If (Me.UCWaterhammer Is Nothing) Then
                    Me.UCWaterhammer = New OptionsWaterhammer()
                End If
                Me.UCWaterhammer.Dock = DockStyle.Fill
                Me.PNL_UserOptionControlFrame.Controls.Add(Me.UCWaterhammer)

        End Select


    End Sub


    ''' <summary>
    ''' Asks for confirmation, then reloads the built-in defaults into the globals and rebuilds the
    ''' current page from them. The dialog stays open, so OK still applies them and Cancel still
    ''' restores the state captured in Load.
    ''' </summary>
    Private Sub BTN_AppDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AppDefaults.Click
        Const LOADGSTYPE As Boolean = False
        Dim msgboxString As String
        Dim msgboxResponse As MsgBoxResult
        Dim NewFixedColColor As System.Drawing.Color, NewHeaderColor As System.Drawing.Color

        'set the message
        msgboxString = "This will reset ALL options to " & AFTAppName & " defaults. Do you want to reset all options?"
        'This button restores the TAH defaults for both parameter and
        'workspace defaults.
        msgboxResponse = MsgBox(msgboxString, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Reset options")
        If msgboxResponse = MsgBoxResult.Cancel Then Exit Sub

        'Remove all options
        ResetUserControls()

        ' The page caches are dropped before the defaults load, so no page shows or transfers
        ' values from before the reset.
        LoadGeneralPrefDefaults(LOADGSTYPE)
        LoadWorkspacePrefDefaults()
        LoadParamPrefDefaults()
        LoadUnitPrefDefaults()
        FORMMenus.SetMDIStyleDefaults()

        FORMMenus.SetStyles()

        ' Default header and fixed-column colors are written to both MDPref and OutputData so that
        ' the two stay the same.
        SetGridHeaderColorDefaults(NewHeaderColor, NewFixedColColor)
        MDPref.HeaderColor = NewHeaderColor
        MDPref.FixedColColor = NewFixedColColor

        OutputData.HeaderColor = NewHeaderColor
        OutputData.FixedColColor = NewFixedColColor

        ' Rebuilds the page that is still selected, since its cached control was just discarded.
        TVW_Options_AfterSelect(Nothing, Nothing)
    End Sub

    'Sub to reset preferences to last user preferences when form is opened
    Private Sub BTN_UserDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UserDefault.Click
        ' Reloads the INI defaults without a confirmation prompt; as in the app-defaults path,
        ' pages are dropped first and the selected page is rebuilt at the end.
        Const LOADGSTYPE As Integer = 0
        'remove all options from the control panel
        ResetUserControls()
        'load user saved defaults
        Call Read_INI_GeneralPref(LOADGSTYPE)
        Call Read_INI_WorkspacePref(LOADGSTYPE)
        Call Read_INI_ParameterPref(LOADGSTYPE)
        Call Read_INI_UnitPref(LOADGSTYPE)
        Call Read_INI_VisualStyle() 'mdi sizes, toolbar shapes.
        FORMMenus.SetStyles()


        TVW_Options_AfterSelect(Nothing, Nothing)

    End Sub
    'Sub to store current preferences as the user preferences
    Private Sub BTN_SetAsDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SetAsDefault.Click
        Dim msgboxString As String
        Dim msgboxResponse As MsgBoxResult
        'Setting a new default - first erase earlier default inits
        'now that we have a paramter data structure, we can just
        'write the ParameterData structure
        msgboxString = "Setting all preferences as the default will erase all previous user default settings."
        msgboxString &= " Are you sure you want to change the user defaults?"
        msgboxResponse = MsgBox(msgboxString, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
        If msgboxResponse = MsgBoxResult.No Then Exit Sub
        'transfer from control frames to data structure
        TransferOptionsToStructures()
        'write out new INI file data
        Call IOFILES.Write_INI_GeneralPref()
        Call IOFILES.Write_INI_WorkspacePref()
        Call IOFILES.Write_INI_ParamPref()
        Call IOFILES.Write_INI_UnitPref()
        Call Write_INI_VisualStyle()
    End Sub

    ''' <summary>
    ''' Reads parameter and optional unit preferences from a data file into the globals, then
    ''' rebuilds only the parameter and unit pages. The parameter section is required; a file
    ''' without it is closed and rejected with a message.
    ''' </summary>
    Private Sub BTN_LoadFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_LoadFromFile.Click
        'code adapted from IOFILES
        Const NOSIZE As Integer = 0
        ' declare vars
        Dim TempString As String
        Dim FileName As String
        Dim FileNum As Integer
        Dim msgboxResponse As DialogResult
        Dim getSizeStatus As Integer
        Dim UnitPrefHeadingFound As Boolean
        Dim ParamPrefHeadingFound As Boolean

        Dim GenPrefStr As String = ""

        TempString = ""
        FileName = ""
        UnitPrefHeadingFound = False
        ParamPrefHeadingFound = False

        ' Both flags are set to False just above, so the file dialog is always shown.
        If (UnitPrefHeadingFound = False) And (ParamPrefHeadingFound = False) Then
            With FORMMDI.CMDialogOpen
                .ShowReadOnly = False
                .CheckPathExists = True
                .ShowHelp = True
                .Title = "Recall Parameter Preferences"
                .Filter = "Data (*.dat)|*.dat|All (*.*)|*.*"
                .FilterIndex = 1
                .DefaultExt = "dat"
                .FileName = "*.dat"
                msgboxResponse = .ShowDialog()
            End With

            'if cancelled, exit
            If (msgboxResponse = DialogResult.Cancel) Then
                Exit Sub
            End If

            'proceed if successful
            If (Err.Number) Then

                GenPrefStr = "The following error occurred while reading file:" & vbCrLf & vbCrLf & Space(6)
                GenPrefStr = GenPrefStr & CMDialogErrorCheck(Err.Number)
                MsgBox(GenPrefStr, MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
            Else
                FileName = FORMMDI.CMDialogOpen.FileName
            End If
        End If

        ' A name that does not exist as a file ends the method with no message.
        If (FileExists(FileName) = True) Then
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            FileNum = FreeFile()
            FileOpen(FileNum, FileName, OpenMode.Input, , OpenShare.Shared)
        Else
            Exit Sub
        End If

        'read parameter settings if no option is set
        If (ParamPrefHeadingFound = False) Then

            ' LoadHeadingData looks for the section header fetched with index 7; a status of 0
            ' means the header was not found, which the message treats as missing parameter
            ' preferences.
            Dim tempSectionHeader As String = DatabaseObj(1).GetDBSectionHeader(7, False)
            LoadHeadingData(FileNum, tempSectionHeader, getSizeStatus, False, False)
            If getSizeStatus = 0 Then
                GenPrefStr = "The specified file does not contain Parameter Preferences"
                MsgBox(GenPrefStr, MsgBoxStyle.Exclamation, AFTAppName)
                FileClose(FileNum)
                Exit Sub
            End If
            'Postpone applying temperary units change until user wants to apply
            ParamPrefRead(NOSIZE, TempString)
        End If

        'read unit settings if no option is set
        If (UnitPrefHeadingFound = False) Then
            ' The unit section, fetched with index 8, is optional: its data is read only when the
            ' status is above 0.
            Dim tempSectionHeader As String = DatabaseObj(1).GetDBSectionHeader(8, False)
            LoadHeadingData(FileNum, tempSectionHeader, getSizeStatus, False, False)
            If getSizeStatus > 0 Then
                UnitPrefRead(NOSIZE, TempString, False)
            End If
        End If

        FileClose(FileNum)

        'drop the parameter and unit pages so they are rebuilt from the loaded values; the other
        'pages keep their unsaved edits
        UCUnitSystem = Nothing
        UCUnitItems = Nothing
        UCParamPipeJct = Nothing
        UCParamTypes = Nothing
        ' Rebuilds the visible page only if a node is selected, since AfterSelect reads
        ' SelectedNode.
        If (TVW_Options.SelectedNode IsNot Nothing) Then
            TVW_Options_AfterSelect(Nothing, Nothing)
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
        'don't let user push OK button twice
        With Me.BTN_OK
            If (.Visible And .Enabled) Then .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Makes a new CUnitFamily copy of every family 0 to 40 together with its preferred unit, so
    ''' that later edits to UNITS or ParameterData do not reach the saved state.
    ''' </summary>
    Private Sub SaveUnitConifg()
        Dim i As Integer

        ' Errors are ignored only when EXE_Mode is set.
        If EXE_Mode Then On Error Resume Next

        ReDim mvarSaveUnitFamily(40)
        For i = 0 To 40
            mvarSaveUnitFamily(i) = New CUnitFamily
            Call mvarSaveUnitFamily(i).CopyMeFrom(UNITS.UnitFamily(i))
            mvarSavePreferredUnits(i) = ParameterData.PreferredUnits(i)
        Next i
    End Sub

    ''' <summary>
    ''' Copies the saved families back into the existing UNITS.UnitFamily objects and restores the
    ''' preferred units; depends on SaveUnitConifg having run in Load.
    ''' </summary>
    Private Sub RestoreUnitConfig()
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next
        For i = 0 To 40
            Call UNITS.UnitFamily(i).CopyMeFrom(mvarSaveUnitFamily(i))
            ParameterData.PreferredUnits(i) = mvarSavePreferredUnits(i)
        Next i
    End Sub


    ''' <summary>
    ''' Returns True to stop OK from saving. It checks in order: every family has at least one unit
    ''' selected, and every family available in all editions has an available preferred unit; a
    ''' failure shows a message and selects the page to fix. After that, model units and changed
    ''' preferred units are handled with messages only.
    ''' </summary>
    Private Function CheckForUnitProblems() As Boolean

        Dim IDX As Integer
        Dim Result As Boolean
        Dim NodeArray() As TreeNode
        Dim BadUnitsTitle As String = "" ' string of bad unit names
        Dim TempUnit As String = ""
        Dim msgboxResponse As Integer
        Dim UnitFamilyName As String = ""

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer = -1
        ' A returned index of 0 or more names a family with no selected unit; -1 means all
        ' families pass.
        IDX = CheckForAtleastOne(i)
        If (IDX >= 0) Then
            UnitFamilyName = GetUnitFamilyName(IDX)
            BadUnitsTitle = "There must be at least one unit selected for:" & vbCrLf & UnitFamilyName
            MsgBox(BadUnitsTitle, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
            'Expand the tree view SelectedNode to get the Parent
            NodeArray = TVW_Options.Nodes.Find("UnitsItemsKey", True)
            ' Selects the Show/Hide Unit Items page, where units are turned on, before returning
            ' True.
            If (NodeArray(0) IsNot Nothing) Then
                TVW_Options.SelectedNode = NodeArray(0)
            End If
            Return True
        End If

        For IDX = 0 To 40
            ' Only families whose status equals ItemAlwaysAvailable are checked; others are
            ' skipped.
            If (UNITS.UnitFamily(IDX).FamilyStatus = ItemStatusEnum.ItemAlwaysAvailable) Then
                TempUnit = ParameterData.PreferredUnits(IDX)
                'Avoids warning messages when user tries to save Parameter/Units preferences.
                Result = Not (UnitsExist(TempUnit))
                i = GetUnitIndex(IDX, TempUnit)
                ' Fails when the preferred unit is unknown or the unit's own status is not
                ' ItemAlwaysAvailable; the Preferred Units page is then selected.
                If (Result Or GetUnitStatus(IDX, i) <> ItemStatusEnum.ItemAlwaysAvailable) Then
                    BadUnitsTitle = "The preferred unit for " & UNITS.UnitFamily(IDX).FamilyName & " is not currently available."
                    BadUnitsTitle &= vbCrLf & "Please choose another preferred unit."
                    MsgBox(BadUnitsTitle, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                    NodeArray = TVW_Options.Nodes.Find("UnitsSystemKey", True)
                    If (NodeArray IsNot Nothing) Then
                        TVW_Options.SelectedNode = NodeArray(0)
                    End If
                    Return True
                End If
            End If
        Next IDX
        Call CheckModelUnits(BadUnitsTitle)

        ' BadUnitsTitle is still empty here unless CheckModelUnits added text, and any nonzero
        ' length converts to True.
        If Len(BadUnitsTitle) Then
            BadUnitsTitle = "The following components had units which were not in your Unit Configuration." & vbCrLf & "The units found were added to your configuration." & vbCrLf & BadUnitsTitle
            MsgBox(BadUnitsTitle, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
        End If

        ' Check, if the preferred units are changed.
        If UserChangedPreferredUnits() Then
            BadUnitsTitle = "Do you want Output Control parameters to use the preferred units?"
            msgboxResponse = MsgBox(BadUnitsTitle, MsgBoxStyle.YesNo + MsgBoxStyle.Question, AFTAppName)
            If msgboxResponse = MsgBoxResult.Yes Then
                ' Output views are refreshed only when ChangeOutputControl(True) returns True and
                ' output exists; the wait cursor covers that refresh.
                If (ChangeOutputControl(True) And OutputData.IsThereOutput) Then
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Call UpdateTimeIndex()
                    Call UpdateTimeLabelTooltip(3)
                    Call UpdateTimeFormatting()
                    Call UpdateTimeLabelSize(3)
                    Call ViewResults(False, False, True, -1)
                    'arranges and positions the toolbars
                    Call ArrangeFormOutput()
                    ' Update Output Control form after resume
                    Call ClearOutputDependentWindows()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                End If
            End If
        End If

        ' A True Result would have returned inside the loop, so this returns False and the save
        ' goes ahead.
        Return Result
    End Function

    ' Purpose: Checks, if the preferred units are changed.
    ' Input:   None
    Private Function UserChangedPreferredUnits() As Boolean

        Dim IDX As Integer
        Dim retVal As Boolean = False

        If EXE_Mode Then On Error Resume Next
        ' Parameter.PreferredUnit & mvarSavePreferredUnits both start with Index '0'.
        For IDX = 0 To 40

            If (ParameterData.PreferredUnits(IDX) <> mvarSavePreferredUnits(IDX)) Then
                retVal = True
                Return retVal
            End If

        Next IDX

        Return retVal

    End Function

End Class

' The status of a unit family or unit type (UNITS.UnitFamily().FamilyStatus, GetUnitStatus):
' 1 is shown in every edition.
Friend Enum ItemStatusEnum
    ''' <summary>
    ''' CheckForUnitProblems compares both family status and unit status against this value; any
    ''' other status fails its preferred-unit check.
    ''' </summary>
    ItemAlwaysAvailable = 1
End Enum
