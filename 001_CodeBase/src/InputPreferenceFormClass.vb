' Loads the model-data display preferences held in MDPref into the form's controls, lets the user
' edit the scenario ancestry colors and the data-change highlighting, and passes pipe and junction
' parameter choices to GeneralPipeDataObj and AllJctTypeObj. LoadMDFormat fills the controls from
' MDPref, using SetupScenarioColorGrid for the color grid header; SetDataChangeGrid then redraws a
' sample grid from GRD_ScenarioColors and TempChangeColor, and is called again after every color
' or change-type edit. ActiveJctType records which junction type LST_JctInputs is showing, and
' that type's choices are written back before the list is refilled for another type. OK calls
' Transfer_ModelData and commits the temporary settings with ResetMDToTempSettings(..., True);
' Cancel passes False instead and copies SaveMDPrefStructure back into MDPref.
Option Strict Off
Option Explicit On
Partial Friend Class InputPreferenceForm
	Inherits System.Windows.Forms.Form
	'***************************************************************
	'*    InputPreferenceFormParent.frm
	'*
	'*    This form is called by the 'Settings->Input Preferences'
	'*    menu command and allows the user to
	'    1) Set preferences for displaying material and pipe type, ID, and geometry
	'*       (pipe elevations).
	'*    2) Set the colors used for changed data display
	'***************************************************************

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Set from MDPref.ShowDesignAlerts in LoadMDFormat, where 0 leaves it unchecked and any other
    ''' value checks it.
    ''' </summary>
    Public WithEvents CHK_ShowDesignAlerts As System.Windows.Forms.CheckBox
    Public WithEvents CHK_ShowForceSets As System.Windows.Forms.CheckBox
#End Region

	''' <summary>
	''' Order matters here: the scenario color rows must exist and TempChangeColor must be set
	''' before SetDataChangeGrid runs, because that routine reads both.
	''' </summary>
	Private Sub LoadMDFormat()

        If EXE_Mode Then
            ' Only when EXE_Mode is true does a failing statement get skipped and the routine
            ' continue; otherwise errors go to the caller.
            On Error Resume Next 'In case we are in display setup mode
        End If

        'Load the possible aspects of model data display
        'Display type
        Select Case MDPref.MDDisplayType
            ' A MDDisplayType matching neither case leaves both option buttons as they were.
            Case MDDisplayTypeEnum.mddisplaytypeCurrentOnly
                OPT_DisplayType_CurrentScenario.Checked = True
            Case MDDisplayTypeEnum.mddisplaytypeAncentors
                OPT_DisplayType_AllAncestors.Checked = True
        End Select

        SetupScenarioColorGrid()
        Dim ColorRange As String
        With GRD_ScenarioColors
            Dim iLoopClr As Integer
            ' Index NumScenarioColors becomes the Current row and lower indexes count down as
            ' ancestors, so NumScenarioColors = 3 adds Ancestor #2, Ancestor #1, Current. A count
            ' of 0 leaves only the header row.
            For iLoopClr = 1 To MDPref.NumScenarioColors

                If iLoopClr = MDPref.NumScenarioColors Then
                    ' The tab separates the column 0 caption from the still empty color column 1
                    ' in AddItem.
                    ColorRange = "Current" & Chr(9)
                Else
                    ColorRange = "Ancestor #" & ToSTR(MDPref.NumScenarioColors - iLoopClr) & Chr(9)
                End If
                .AddItem(ColorRange)
                ' Point at the newly added last row and the color column so CellBackColor paints
                ' that cell; RowData keeps the same color with the row.
                .Row = .Rows - 1
                .Col = 1
                .CellBackColor = MDPref.ScenarioColors(iLoopClr)
                .RowData(.Row) = MDPref.ScenarioColors(iLoopClr)
            Next iLoopClr
        End With
        ' Clearing the selection means BTN_ChangeColor_Click finds Row <= 0 and asks for a click
        ' until the user picks a color.
        GRD_ScenarioColors.Row = -1
        GRD_ScenarioColors.Col = -1
        SizeGridGeneric(GRD_ScenarioColors, 10)
        ' Both branches load HeaderColor; only the chosen option button differs.
        If MDPref.ShowGridsBW Then
            OPT_GridHeaderBW.Checked = True
            TXT_GridHeaderColor.BackColor = MDPref.HeaderColor
        Else
            OPT_GridHeaderColor.Checked = True
            TXT_GridHeaderColor.BackColor = MDPref.HeaderColor
        End If
        ' Setting SelectedIndex to a new value raises CMB_DataChangeType_SelectedIndexChanged,
        ' which may redraw before TempChangeColor is loaded, so SetDataChangeGrid is called again
        ' once it is.
        CMB_DataChangeType.SelectedIndex = MDPref.DataChangeType
        TempChangeColor = MDPref.DataChangeColor
        SetDataChangeGrid()

        ' 0 means elevations are off; 1 to 3 pick an option button, and any other nonzero value
        ' checks the box without picking one.
        If MDPref.PipeElevStyle = 0 Then
            CHK_ShowPipeElev.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            CHK_ShowPipeElev.CheckState = System.Windows.Forms.CheckState.Checked
            Select Case MDPref.PipeElevStyle
                Case 1
                    OPT_ShowPipeElev_IntermediateOnly.Checked = True
                Case 2
                    OPT_ShowPipeElev_NonHorizontalOnly.Checked = True
                Case 3
                    OPT_ShowPipeElev_All.Checked = True
            End Select
        End If
        ' CheckStateChanged fires only when the state actually changes, so the handler is called
        ' directly to enable or disable the frame and pick a default option when none is set.
        CHK_ShowPipeElev_CheckStateChanged(CHK_ShowPipeElev, New System.EventArgs())

        If MDPref.ShowJctRawData = 0 Then
            CHK_ShowJctRawData.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            CHK_ShowJctRawData.CheckState = System.Windows.Forms.CheckState.Checked
        End If

        If MDPref.ShowDesignAlerts = 0 Then
            CHK_ShowDesignAlerts.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            CHK_ShowDesignAlerts.CheckState = System.Windows.Forms.CheckState.Checked
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds the sample grid from scratch on each call: row 0 holds headers and rows 1 to 3 hold
    ''' fixed sample text, the rows are shaded with scenario colors, and two changed cells are
    ''' marked in the style chosen in CMB_DataChangeType.
    ''' </summary>
    Private Sub SetDataChangeGrid()

        If EXE_Mode Then
            On Error Resume Next 'For use in display setup
        End If
        Dim iParam As Integer, iRow As Integer
        Dim ColorResult As System.Drawing.Color

        With GRD_DataChangeFormat

            ' Clearing and re-initializing first keeps colors and borders from an earlier call
            ' from piling up.
            .Clear()
            .InitAFTGrid(Me.Name, True)
            For iParam = 0 To 2
                .TextMatrix(0, iParam) = "Param #" & ToSTR(iParam + 1)
                SetGridColAlignment(GRD_DataChangeFormat, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, iParam, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom)
            Next iParam
            ' Column 0 is equal in all rows, column 1 differs between rows 1 and 2, and column 2
            ' differs between rows 2 and 3; these are the cells marked in the loop below.
            .TextMatrix(1, 0) = "4.21"
            .TextMatrix(2, 0) = "4.21"
            .TextMatrix(3, 0) = "4.21"

            .TextMatrix(1, 1) = "12.34"
            .TextMatrix(2, 1) = "599.05"
            .TextMatrix(3, 1) = "599.05"

            .TextMatrix(1, 2) = "120.64"
            .TextMatrix(2, 2) = "120.64"
            .TextMatrix(3, 2) = "9.29"

            'currentRow - First handle displaying the most recent scenario (i.e., current state) changed value and
            '         - then go backwards creating the data change colors for the ancestor scenarios in sequence
            '         - Hence, it is easiest to go backwards in the grid to place the ancestor scenario changs
            If GRD_ScenarioColors.Rows > 1 Then
                ' The last grid row is the Current color, so sample row 3 (columns 0 to 1) gets
                ' it.
                Dim currentRow As Integer = GRD_ScenarioColors.Rows - 1
                ColorResult = GetGridCellColor(GRD_ScenarioColors, currentRow, 1)
                SetGridCellColor(GRD_DataChangeFormat, ColorResult, 3, 0, 3, 1) 'Sets the most recent changed parameter (i.e., most current value)
                ' With at least one ancestor color, sample row 2 takes the color read from the
                ' grid row just above Current, and sample row 1 is painted with ColorResult as it
                ' stands after that read.
                If currentRow > 1 Then
                    currentRow = currentRow - 1
                    ColorResult = GetGridCellColor(GRD_ScenarioColors, currentRow, 1)
                    SetGridCellColor(GRD_DataChangeFormat, ColorResult, 2, 0, 2, 2)
                    If currentRow > 1 Then
                        currentRow = currentRow - 1
                    End If
                    SetGridCellColor(GRD_DataChangeFormat, ColorResult, 1, 0, 1, 2) 'If there are other scenario colors afterwards
                Else
                    ' With only the Current color, sample rows 1 and 2 keep the grid's own
                    ' background color.
                    SetGridCellColor(GRD_DataChangeFormat, .BackColor, 1, 0, 2, 2) 'If there is only one scenario color
                End If
            Else
                ' With no scenario colors, all three sample rows keep the background color.
                SetGridCellColor(GRD_DataChangeFormat, .BackColor, 1, 0, 3, 2)
            End If

            ' The first call argument is the grid row and the second the column, so pass 1 marks
            ' cell (2,1) and pass 2 marks cell (3,2). Index 0 marks nothing, 1 fills with
            ' TempChangeColor, 2 draws an outline, 3 does both.
            For iRow = 1 To 2
                Select Case iRow
                    Case 1
                        iParam = 2
                    Case 2
                        iParam = 3
                End Select
                Select Case CMB_DataChangeType.SelectedIndex
                    Case 0
                    Case 1
                        SetGridCellColor(GRD_DataChangeFormat, TempChangeColor, iParam, iRow, iParam, iRow)
                    Case 2
                        .DrawOutlineBorder(iParam, iRow, 1)
                    Case 3
                        SetGridCellColor(GRD_DataChangeFormat, TempChangeColor, iParam, iRow, iParam, iRow)
                        .DrawOutlineBorder(iParam, iRow, 1)
                End Select
            Next iRow

            ' Clears the selection so no sample cell shows as selected.
            .Row = -1
            .Col = -1
            SizeGridGeneric(GRD_DataChangeFormat, 10)
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Writes the checked items of LST_JctInputs to AllJctTypeObj for one junction type; a type of
    ''' 0 or less exits without change.
    ''' </summary>
    Private Sub TransferJctMDParams(ByRef JctType As Integer)

        If JctType <= 0 Then Exit Sub 'Transfer common junction parameters OK. Actove junction will be transfered from common data settings
        Dim i As Integer, MDParamIndex As Integer, ParamChecked As Boolean

        With LST_JctInputs
            ' Clearing first means that after the loop only items checked now remain set, since
            ' unchecked items are skipped.
            AllJctTypeObj.ClearAllMDParams(JctType)
            For i = 0 To (.AFTList.Count - 1)
                If .GetItemChecked(i) Then
                    MDParamIndex = LST_JctInputs.AFTList(i).Value
                    ParamChecked = .GetItemChecked(i)
                    ' ParamChecked is always True here, because only checked items reach this
                    ' call.
                    AllJctTypeObj.SetMDParam(JctType, MDParamIndex, ParamChecked, appNumbers.appNumberCurrent, 0)
                End If
            Next i
        End With
    End Sub


    ''' <summary>
    ''' Same clear-then-set transfer as TransferJctMDParams, applied to the pipe parameter list and
    ''' GeneralPipeDataObj.
    ''' </summary>
    Private Sub TransferPipeMDParams()

        Dim i As Integer, MDParamIndex As Integer, ParamChecked As Boolean

        With LST_PipeInputs
            GeneralPipeDataObj.ClearAllMDParams()
            For i = 0 To (.AFTList.Count - 1)
                If .GetItemChecked(i) Then
                    MDParamIndex = LST_PipeInputs.AFTList(i).Value
                    ParamChecked = .GetItemChecked(i)
                    GeneralPipeDataObj.SetMDParam(MDParamIndex, ParamChecked, appNumbers.appNumberCurrent, 0)
                End If
            Next i
        End With
    End Sub



	''' <summary>
	''' Each added color goes in at row 1, above the existing ancestors; with rows Header, Ancestor
	''' #1 and Current (Rows = 3) the new row is captioned Ancestor #2. The first color added, with
	''' only the header present, becomes Current.
	''' </summary>
	Private Sub BTN_AddColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddColor.Click

        Dim ColorResult As System.Drawing.Color = System.Drawing.Color.White
        'Add a new scenario color to the scenario color grid
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        Dim Result As System.Windows.Forms.DialogResult = FORMMDI.CMDialogColor.ShowDialog()
        ' Cancel leaves the grid and sample unchanged.
        If Result = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ColorResult = FORMMDI.CMDialogColor.Color
        With GRD_ScenarioColors
            If .Rows = 1 Then
                .AddItem("Current" & Chr(9))
            Else
                Dim Itemx As String = "Ancestor #" & ToSTR(.Rows - 1) & Chr(9)
                .AddItem(Itemx, 1) 'Insert another scenario color above the current scenario and below the other ancestors in the hierarchy
            End If
            .Row = 1
            .Col = 1
            ' A White result is not painted into the cell, but RowData still stores it below.
            If ColorResult <> System.Drawing.Color.White Then .CellBackColor = ColorResult : 'In case drop-down is reverted (Esc key)
            .RowData(1) = ColorResult
        End With
        SetDataChangeGrid()
        SizeGridGeneric(GRD_ScenarioColors, 10)
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        ' False is passed to both objects here, while OK passes True.
        AllJctTypeObj.ResetMDToTempSettings(0, False)
        GeneralPipeDataObj.ResetMDToTempSettings(False)
        ' Restores the preferences that were in effect when the form opened, discarding edits made
        ' to MDPref.
        MDPref = SaveMDPrefStructure
        Cancelled = True
        ' Resetting ActiveJctType keeps a later junction-type change from writing list choices
        ' into a stale type.
        ActiveJctType = 0
        Me.Close()

    End Sub

    ''' <summary>
    ''' Reloads defaults and redisplays everything; ActiveJctType is set to 0 first so the combo
    ''' handler refills the junction list without writing the current list back over the defaults.
    ''' </summary>
    Private Sub BTN_AppDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AppDefaults.Click

        If EXE_Mode Then
            On Error Resume Next 'Set DB prefences form
        End If
        Cursor.Current = Cursors.WaitCursor

        LoadMDDefaults()
        GeneralPipeDataObj.FillMDSelection(LST_PipeInputs)
        ActiveJctType = 0
        CMB_JunctionTypes_SelectedIndexChanged(CMB_JunctionTypes, New System.EventArgs())
        ' LoadMDFormat then reads MDPref back into all format controls, including both color
        ' grids.
        LoadMDFormat()
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Recolors the selected row of GRD_ScenarioColors and redraws the sample.
    ''' </summary>
    Private Sub BTN_ChangeColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeColor.Click

        Dim ColorResult As System.Drawing.Color = System.Drawing.Color.White
        Dim Message As String


        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        ' A Row of 0 or less, or a TopCoord smaller than the header row height, is treated as no
        ' color selected.
        If GRD_ScenarioColors.Row <= 0 Or TopCoord < GRD_ScenarioColors.RowHeight(0) Then
            Message = "No scenario color selected yet. Please click on a color to select it."
            MsgBox(Message, MsgBoxStyle.Exclamation, AFTAppName)
        Else
            Dim ChangeColorDialog As ColorDialog = FORMMDI.CMDialogColor
            ' The shared dialog is preset to White, so closing it unchanged leaves White, which is
            ' not painted into the cell.
            ChangeColorDialog.Color = ColorResult
            ChangeColorDialog.FullOpen = True
            Dim Result As System.Windows.Forms.DialogResult = ChangeColorDialog.ShowDialog
            If Result = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ColorResult = ChangeColorDialog.Color
            ' Only the local reference is cleared; FORMMDI.CMDialogColor itself stays in place for
            ' later use.
            ChangeColorDialog = Nothing
            With GRD_ScenarioColors
                .Col = 1
                If ColorResult <> System.Drawing.Color.White Then .CellBackColor = ColorResult : 'In case drop-down is reverted (Esc key)
                ' The row is whichever one the user clicked, since Row is not changed here.
                .RowData(.Row) = ColorResult
            End With

            SetDataChangeGrid()
        End If

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Dialog.Get_Help(525)
    End Sub

    ''' <summary>
    ''' Model data is transferred before the temporary settings are committed with True, then
    ''' ModelSavedFlag is cleared so the model counts as changed.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then
            On Error Resume Next
        End If
        Transfer_ModelData()
        AllJctTypeObj.ResetMDToTempSettings(0, True)
        GeneralPipeDataObj.ResetMDToTempSettings(True)
        ModelSavedFlag = False
        ActiveJctType = 0
        Me.Close()

    End Sub

    ''' <summary>
    ''' Leaves the grid with only header row 0, whose two captions break onto two lines with CR LF;
    ''' LoadMDFormat and BTN_AddColor_Click add the color rows below it.
    ''' </summary>
    Private Sub SetupScenarioColorGrid()

        If EXE_Mode Then
            On Error Resume Next 'Called from deisplay setup mode
        End If
        With GRD_ScenarioColors
            .Clear()
            .Rows = 1
            .Row = 0
            .Col = 0
            .Text = "Scenario" & Chr(13) & Chr(10) & "Ancestry"
            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .Col = 1
            .Text = "Scenario" & Chr(13) & Chr(10) & "Color"
            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
        End With
        SizeGridGeneric(GRD_ScenarioColors, 10)

    End Sub


    ''' <summary>
    ''' Only TempChangeColor changes here; MDPref picks up the highlight color elsewhere. A White
    ''' result is ignored, so White cannot be picked as the highlight.
    ''' </summary>
    Private Sub BTN_SelectHighlightColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectHighlightColor.Click

        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        Dim ColorResult As System.Drawing.Color = System.Drawing.Color.White
        With FORMMDI.CMDialogColor
            .Color = ColorResult
            .FullOpen = True
            Dim Result As System.Windows.Forms.DialogResult = .ShowDialog()
            If Result = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ColorResult = .Color
        End With
        If ColorResult <> System.Drawing.Color.White Then 'In case drop-down is reverted (Esc key)
            TempChangeColor = ColorResult
            SetDataChangeGrid()
        End If

    End Sub

	''' <summary>
	''' Copies the selection state of LST_ShowJcts into the check boxes of a SelectSpecialForm,
	''' matching items by their Value through AFTListGetIndex, and after OK copies the checks back
	''' into selections. Cancel leaves the selections as they were.
	''' </summary>
	Private Sub BTN_SelectSpecialJcts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectSpecialJcts.Click
        '**************************************************************
        '   Junctions that should not be resized are checked when the button is selected
        '       All types of junctions (such as contractions that input 'B' and output 'A',
        '       or 'A' and 'C' ) can be checked in this window. As a special extra, this window
        '       lists contraction that output 'A' (junctions with outflow connects that can be resized
        '       AND input the downstream pipe
        '**************************************************************
        Cursor.Current = Cursors.WaitCursor
        Dim NewForm As New SelectSpecialForm
        Dim FoundItem As Integer, index As Integer, j As Integer

        With NewForm
            .AllowOnlyObjType = COMPDATA.objtypesEnum.objtypeJct
            For j = 0 To (.LST_ShowJcts.AFTList.Count - 1)
                index = .LST_ShowJcts.AFTList(j).Value
                FoundItem = LST_ShowJcts.AFTListGetIndex(index)
                If LST_ShowJcts.GetSelected(FoundItem) Then
                    .LST_ShowJcts.SetItemChecked(j, True)
                Else
                    .LST_ShowJcts.SetItemChecked(j, False)
                End If
            Next j
            Cursor.Current = Cursors.Default
            NewForm.ShowDialog()
            If FormWasCancelled(NewForm) Then
                Exit Sub
            Else
                ' Hiding the list while its selections change avoids redrawing it for each item.
                LST_ShowJcts.Visible = False
                For j = 0 To (.LST_ShowJcts.AFTList.Count - 1)
                    index = .LST_ShowJcts.AFTList(j).Value
                    FoundItem = LST_ShowJcts.AFTListGetIndex(index)
                    If .LST_ShowJcts.GetItemChecked(j) Then
                        LST_ShowJcts.SetSelected(FoundItem, True)
                    Else
                        LST_ShowJcts.SetSelected(FoundItem, False)
                    End If
                Next j
                LST_ShowJcts.Visible = True
            End If
        End With

    End Sub
	''' <summary>
	''' Same round trip as BTN_SelectSpecialJcts_Click, for LST_ShowPipes and pipe objects.
	''' </summary>
	Private Sub BTN_SelectSpecialPipes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectSpecialPipes.Click
        Cursor.Current = Cursors.WaitCursor
        Dim NewForm As New SelectSpecialForm
        Dim FoundItem As Integer, index As Integer, j As Integer

        With NewForm
            .AllowOnlyObjType = COMPDATA.objtypesEnum.objtypePipe
            For j = 0 To (.LST_ShowPipes.AFTList.Count - 1)
                index = .LST_ShowPipes.AFTList(j).Value
                FoundItem = LST_ShowPipes.AFTListGetIndex(index)
                If LST_ShowPipes.GetSelected(FoundItem) Then
                    .LST_ShowPipes.SetItemChecked(j, True)
                Else
                    .LST_ShowPipes.SetItemChecked(j, False)
                End If
            Next j
            Cursor.Current = Cursors.Default
            NewForm.ShowDialog()
            If FormWasCancelled(NewForm) Then
                Exit Sub
            Else
                LST_ShowPipes.Visible = False
                For j = 0 To (.LST_ShowPipes.AFTList.Count - 1)
                    index = .LST_ShowPipes.AFTList(j).Value
                    FoundItem = LST_ShowPipes.AFTListGetIndex(index)
                    If .LST_ShowPipes.GetItemChecked(j) Then
                        LST_ShowPipes.SetSelected(FoundItem, True)
                    Else
                        LST_ShowPipes.SetSelected(FoundItem, False)
                    End If
                Next j
                LST_ShowPipes.Visible = True
            End If
        End With

    End Sub

	''' <summary>
	''' Copies the checked state of the first NumCommonJctParams list items to every junction type
	''' from 1 to 29 that IsJctTypeValidForApp accepts. Unlike TransferJctMDParams, unchecked items
	''' are passed too, as False.
	''' </summary>
	Private Sub BTN_SetCommon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetCommon.Click

        Dim index As Integer, JType As Integer, j As Integer
        Dim SetFlag As Boolean
        'Transfer the common choices form the current junction type specific form to all of the junctions
        If ActiveJctType <= 0 Then Exit Sub 'Transfer common junction parameters OK. Actove junction will be transfered from common data settings
        With LST_JctInputs
            For j = 0 To (NumCommonJctParams - 1)
                index = LST_JctInputs.AFTList(j).Value
                SetFlag = .GetItemChecked(j)
                For JType = 1 To 29
                    If IsJctTypeValidForApp(JType) Then AllJctTypeObj.SetMDParam(JType, index, SetFlag, appNumbers.appNumberCurrent, 0)
                Next JType
            Next j
        End With

    End Sub

    Private Sub CHK_DB_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DB.CheckStateChanged

        ' Any change of CHK_DB, including the unchecking done by the color buttons, sets
        ' ResetDBFlag to -1.
        ResetDBFlag = -1

    End Sub

    ''' <summary>
    ''' Enables or disables the controls inside FRM_PipeElevations to follow the check box; when
    ''' enabling with no option chosen (GetOption gives -1), IntermediateOnly is selected.
    ''' </summary>
    Private Sub CHK_ShowPipeElev_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ShowPipeElev.CheckStateChanged

        Dim Index As Integer
        If CHK_ShowPipeElev.CheckState = System.Windows.Forms.CheckState.Checked Then
            'Enable these contols
            EnableControlsInContainer(Me, FRM_PipeElevations, True, False, True)
            Index = GetOption(FRM_PipeElevations, -1)
            If Index = -1 Then OPT_ShowPipeElev_IntermediateOnly.Checked = True
        Else
            EnableControlsInContainer(Me, FRM_PipeElevations, False, False, True)
        End If

    End Sub

    ''' <summary>
    ''' Each change of the change type redraws the sample grid in the new style.
    ''' </summary>
    Private Sub CMB_DataChangeType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_DataChangeType.SelectedIndexChanged
        SetDataChangeGrid()
    End Sub

    ''' <summary>
    ''' The list shows one junction type at a time, so the type being left is saved before the list
    ''' is refilled for the new one.
    ''' </summary>
    Private Sub CMB_JunctionTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_JunctionTypes.SelectedIndexChanged
        'If user is selecting a new junction type, first update the model data
        'structures for the junction type the user has just left
        If ActiveJctType > 0 Then
            TransferJctMDParams(ActiveJctType)
        End If

        ' SelectedItem.value is resolved late-bound, which Option Strict Off allows.
        Dim JctType As Integer = CMB_JunctionTypes.SelectedItem.value
        ActiveJctType = JctType
        AllJctTypeObj.FillMDSelection(LST_JctInputs, JctType, NumCommonJctParams)

    End Sub
End Class
