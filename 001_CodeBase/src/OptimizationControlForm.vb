''' <summary>
''' Edits, in a modal dialog, the current scenario's sizing (optimization) settings and its cost
''' settings, working directly on the shared OptimizationData and CostSettings structures. A caller
''' opens it through ShowOptimization or ShowCST. Each of these sets FormUsage, fills the unit
''' lists, copies the structures into the controls through Load_OptimizationData or Load_CostData,
''' and then shows the form. The Load event snapshots both structures so Cancel can put them back,
''' while OK writes the controls back through Transfer_OptimizationData or Transfer_CostData. Radio,
''' combo and list events keep frames enabled to match the chosen level and category, and the
''' recall, save and same-as-parent actions reload the controls from changed data.
''' </summary>
Friend Class OptimizationControlForm
	Inherits System.Windows.Forms.Form
	
	'Back up Structures
	Private OptCtrlBack As OptimizationInfo
    ''' <summary>
    ''' Snapshots of OptimizationData (OptCtrlBack above) and CostSettings. The Show methods reset
    ''' them with Initialize and the Load event fills them from the live data. BTN_Cancel_Click
    ''' copies them back, so changes made to the shared structures while the dialog was open are
    ''' undone.
    ''' </summary>
    Private CostSettingsBack As CostInfoType
	'Form usage
	Private FormUsage As Integer
	''' <summary>
	''' FormUsage holds one of these three codes. ShowOptimization sets 0, and ShowCST sets 1 for
	''' the full cost module or 2 for energy only. The code decides which load and transfer pair
	''' BTN_OK_Click and the same-as-parent menu use, and the energy-only code also narrows the
	''' objective list and hides the warning checkbox.
	''' </summary>
	Private Const optctrlFormUsageOptimization As Integer = 0
	Private Const optctrlFormUsageCSTModule As Integer = 1
	Private Const optctrlFormUsageEnergyOnly As Integer = 2
	
	' Function to load system life and energy information values into form
	Private Sub LoadSysLifeAndEnergyData(ByRef EnergyOnly As Boolean)
		' Set error handler
		If EXE_Mode Then On Error Resume Next

		Dim b As Boolean
		
		' Load System Life Data
		If UnitsExist(CostSettings.SystemLifeUnits) Then
            ' The life value and unit are shown only when UnitsExist accepts the stored unit text;
            ' otherwise the box is left empty rather than showing a number with no valid unit.
            TXT_Life.Text = ConvertToString(CostSettings.SystemLife)
			CMB_SystemLifeUnits.AFTListSetSelectedItem(CostSettings.SystemLifeUnits, True)
		Else
			' Clear out field
			TXT_Life.Text = ""
		End If
		
		' Load interest rate and inflation rate with default values.
		TXT_InterestRate.Text = ToSTR(CostSettings.InterestRate)
		TXT_InflationRate.Text = ToSTR(CostSettings.InflationRate)
        ' The rate-period combo, like the energy unit combos below, is matched against stored
        ' text, so its list must already be filled. Both Show methods call LoadUnits before
        ' loading data for this reason.
        b = Change_ComboBox_ListIndex(CMB_RatePerPeriod, CostSettings.RatePerPeriod, False, False, False)

		TXT_MaxInitialCost.Text = ""
		' Max initial cost is stored as -1 when unset (see the transfer routines), so only a
		' positive value is shown and zero or -1 leaves the box blank.
		If CostSettings.MaxInitialCost > 0 Then
            TXT_MaxInitialCost.Text = ToSTR(CostSettings.MaxInitialCost)
		End If
		
		ClearOptions(FRM_EnergyCost) ' clear energy source
		' Source 0 selects the cost databases and source 1 the fixed value typed on this form.
		' Checking either option runs its CheckedChanged handler, which enables or disables the
		' manual energy fields.
		Select Case CostSettings.EnergyCostSource
			Case 0
				OPT_EnergyCostSource_CostDatabases.Checked = True
			Case 1
				OPT_EnergyCostSource_ThisInformation.Checked = True
		End Select
		
		'Load the values for the Energy costs into the appropriate fields
		If CostSettings.EnergyCostValue > 0 Then
            ' A zero or negative energy cost shows as an empty box, in the same way as the max
            ' initial cost above.
            TXT_EnergyCost.Text = ToSTR(CostSettings.EnergyCostValue)
		Else
			TXT_EnergyCost.Text = ""
		End If
        b = Change_ComboBox_ListIndex(CMB_EnergyMonetaryUnit, CostSettings.EnergyCostUnits, False, False, False)
        b = Change_ComboBox_ListIndex(CMB_EnergyCostPerUnits, CostSettings.EnergyCostPerUnits, False, False, False)

		'Load Warn for No Pipe Subcomponent Costs
		If Not EnergyOnly Then
			' The warning checkbox is left untouched in energy-only mode, where ShowCST afterwards
			' unchecks and hides it.
			If CostSettings.WarnForNoPipeSubCosts Then
				CHK_AlwaysWarn.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				CHK_AlwaysWarn.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
		End If
		
	End Sub
	
	' Function to properly fill in Max Initial Cost
	' related fields with the proper values
	Private Sub SetMaxInitialCostFields()
        ' Set error handler
        If EXE_Mode Then On Error Resume Next

        ' Max initial cost is editable only when a fixed-cost or operation objective is checked in
        ' the visible monetary list (SystemLifeEnabled) and the system life frame itself is
        ' enabled. Disabling that frame through the optimize-level handlers therefore also locks
        ' these fields.
        If SystemLifeEnabled() And FRM_SystemLife.Enabled Then
            EnableTextBox(TXT_MaxInitialCost, True, False, False)
            LBL_MaxInitialCost.Enabled = True
            CMB_MaxInitialCostUnits.Enabled = True
        Else
            EnableTextBox(TXT_MaxInitialCost, False, False, False)
            LBL_MaxInitialCost.Enabled = False
            CMB_MaxInitialCostUnits.Enabled = False
        End If
	End Sub
	
    ''' <summary>
    ''' Opens the dialog for sizing. The backups are reset here and filled from live data in the
    ''' Load event that ShowDialog raises. Unit combos are filled before Load_OptimizationData so
    ''' stored unit names can be matched, and ShowDialog blocks until OK or Cancel closes the form.
    ''' </summary>
    Public Sub ShowOptimization(ByRef LocalParentForm As System.Windows.Forms.Form)
        ' Set control usage to optimization
        FormUsage = optctrlFormUsageOptimization

        ' Set the old optimization control data to the defaults
        OptCtrlBack.Initialize()
        CostSettingsBack.Initialize()

        ' Get Proper Units
        LoadUnits()

        ' Transfer default optimization data to form
        Load_OptimizationData()

        ShowDialog()
    End Sub

    ' Cost (Energy) Form display
    Public Sub ShowCST(ByRef LocalParentForm As System.Windows.Forms.Form, ByRef EnergyOnly As Boolean)

        ' Set error handler
        If EXE_Mode Then On Error Resume Next

        ' ONLY ENERGY OR ALL CST
        If EnergyOnly Then
            ' Energy-only mode restricts the objective list to the operation cost and later hides
            ' the pipe warning checkbox; the full module offers every monetary cost type.
            FormUsage = optctrlFormUsageEnergyOnly
        Else
            FormUsage = optctrlFormUsageCSTModule
        End If

        ' Set the old optimization control data to the defaults
        OptCtrlBack.Initialize()
        CostSettingsBack.Initialize()

        ' Get Proper Units
        LoadUnits()

        ' Transfer default optimization data to form
        Load_CostData(EnergyOnly)

        ' Change form for Cost Stuff
        ' Disable Strategy Frame
        FRM_Parameters.Visible = False
        ' Disable dependent design cases
        CHK_DependentDesignCase.Visible = False

        ' Turn off frame for simulation cost type for costs only
        ' Make room for design check
        FRM_Optimize.Text = "Cost Calculations"
        ' The first two optimize options are relabelled for cost work and the two sizing options
        ' are hidden, so only two choices remain. Their positions 0 and 1 are what
        ' Transfer_CostData maps to CostLevel 0 and 2.
        OPT_Optimize_DoNotOptimize.Text = "Do &Not Calculate Costs"
        OPT_Optimize_CalculateCosts.Text = "C&alculate Costs"
        OPT_Optimize_Continuous.Visible = False
        OPT_Optimize_Discrete.Visible = False
        ' The frame is shrunk to 74 pixels to hold the two remaining options. The frames below are
        ' then stacked from each other's top plus height, so every later position depends on the
        ' sizes set before it.
        FRM_Optimize.Height = 74
        ' Make Cost Definitions section not overlap optimize part
        FRM_Objective.Text = "Cost Definitions"
        OPT_Objective_Minimize.Visible = False
        OPT_Objective_Maximize.Visible = False
        LST_Objectives.Top = 62
        LST_ObjectivesExclusive.Top = 62
        ' The objective frame height follows the list it holds. With the lists moved to top 62, a
        ' list 100 pixels tall gives a frame height of 100 + 62 + 10 = 172.
        FRM_Objective.Height = LST_Objectives.Height + LST_Objectives.Top + 10
        ' Make Cost time period not overlap objective frame
        FRM_SystemLife.Text = "Cost Time Period"
        ' The system life frame ends just below the inflation box, which drops the max initial
        ' cost row from view, and it is placed 5 pixels under the objective frame.
        FRM_SystemLife.Height = TXT_InflationRate.Top + TXT_InflationRate.Height + 10
        FRM_SystemLife.Top = FRM_Objective.Top + FRM_Objective.Height + 5
        ' Move Always warn
        CHK_AlwaysWarn.Top = FRM_SystemLife.Top + FRM_SystemLife.Height + 5
        ' Hide Max Initial Cost
        LBL_MaxInitialCost.Visible = False
        TXT_MaxInitialCost.Visible = False
        CMB_MaxInitialCostUnits.Visible = False
        ' Move Energy Frame
        FRM_EnergyCost.Top = FRM_Optimize.Top + FRM_Optimize.Height + 5
        ' At complexity level 100 or above, the source options are hidden and the cost label, box,
        ' monetary combo and per-unit row are moved into the space they used. Each control is
        ' placed 4 or 6 pixels after the previous one, and the frame height is then fitted to the
        ' per-unit combo.
        If ComplexityLevel >= 100 Then
            OPT_EnergyCostSource_CostDatabases.Visible = False
            OPT_EnergyCostSource_ThisInformation.Visible = False
            LBL_EnergyCost.Left = OPT_EnergyCostSource_CostDatabases.Left
            LBL_EnergyCost.Top = OPT_EnergyCostSource_CostDatabases.Top
            TXT_EnergyCost.Left = LBL_EnergyCost.Left + LBL_EnergyCost.Width + 4
            TXT_EnergyCost.Top = LBL_EnergyCost.Top
            CMB_EnergyMonetaryUnit.Left = TXT_EnergyCost.Left + TXT_EnergyCost.Width + 4
            CMB_EnergyMonetaryUnit.Top = TXT_EnergyCost.Top
            CMB_EnergyCostPerUnits.Left = TXT_EnergyCost.Left
            CMB_EnergyCostPerUnits.Top = TXT_EnergyCost.Top + TXT_EnergyCost.Height + 6
            LBL_EnergyPer.Left = LBL_EnergyCost.Left
            LBL_EnergyPer.Top = CMB_EnergyCostPerUnits.Top
            LBL_EnergyExplanation.Visible = False
            FRM_EnergyCost.Height = CMB_EnergyCostPerUnits.Top + CMB_EnergyCostPerUnits.Height + 10
        End If


        ' Move bottom across
        Dim NewTop, NewDiff As Single
        ' The buttons move to 10 pixels under the warning checkbox, and everything below shifts by
        ' the same amount. If the same-as-parent button sat at 400 and the new top is 330, NewDiff
        ' is 70, so the picture moves up 70 and the client area loses 70 pixels of height.
        NewTop = CHK_AlwaysWarn.Top + CHK_AlwaysWarn.Height + 10
        NewDiff = BTN_SameAsParent.Top - NewTop
        BTN_SameAsParent.Top = CInt(NewTop)
        PIC_ButtonImage.Top = CInt(PIC_ButtonImage.Top - NewDiff)
        BTN_OK.Top = BTN_SameAsParent.Top
        BTN_Cancel.Top = BTN_SameAsParent.Top
        BTN_Help.Top = BTN_SameAsParent.Top
        ClientSize = New System.Drawing.Size(ClientSize.Width, CInt(ClientSize.Height - NewDiff))


        ' Change Caption Here since we can extract some caption info from scenario info
        Text = "Cost Settings"

        ' Locate Read only controls
        LBL_ReadOnly.Top = BTN_OK.Top


        ' Make the scenario warn always always false and invisible
        If FormUsage = optctrlFormUsageEnergyOnly Then
            ' Energy-only mode never keeps this warning: the box is unchecked and hidden here, and
            ' Transfer_CostData also stores False for any usage other than the full cost module.
            CHK_AlwaysWarn.CheckState = System.Windows.Forms.CheckState.Unchecked
            CHK_AlwaysWarn.Visible = False
        End If

        ' Display the form (Modally in front of parent)
        ShowDialog()

    End Sub

    ''' <summary>
    ''' The advanced window is only opened when automated sizing is in use. It receives this form
    ''' through OptControlForm and is shown modally in front of it.
    ''' </summary>
    Private Sub BTN_Advanced_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Advanced.Click
        Dim SelectedReply As System.Windows.Forms.DialogResult
        Dim OptimizationWindow As AdvOptCtrl

        ' Show form only if Automated Sizing used
        If Not IsAutomatedSizingUsedAny() Then
            Exit Sub
        End If

        ' Create form
        OptimizationWindow = New AdvOptCtrl

        ' Set up form
        OptimizationWindow.OptControlForm = Me

        ' Display the form (Modally in front of parent)
        SelectedReply = OptimizationWindow.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Rolls the shared structures back to the copies taken in the Load event. This also undoes
    ''' whatever Default, Recall or Same As Parent wrote into OptimizationData and CostSettings
    ''' during this session.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        'Set the values back to orginal
        OptimizationData.CopyMeFrom(OptCtrlBack)
        CostSettings.CopyMeFrom(CostSettingsBack)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Shows the default sizing settings without committing them. The current form is first
    ''' transferred and saved in OptSet and CostSet. LoadOptControlDefaults then writes defaults
    ''' into OptimizationData, Load_OptimizationData displays them, and the saved structures are
    ''' restored, apart from the DOT and GA control entries.
    ''' </summary>
    Private Sub BTN_Default_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Default.Click
        ' Set error handler
        If EXE_Mode Then On Error Resume Next

        ' Local Variables
        Dim DisplayIndex As Integer
        Dim CostSet As CostInfoType
        Dim OptSet As OptimizationInfo
        Dim OptCntrl As OptimizationInfo

        ' Initialize the local backup data
        OptSet.Initialize()
        CostSet.Initialize()
        OptCntrl.Initialize()

        ' Transfer current label control data to form
        Transfer_OptimizationData()

        ' Get the current form data
        ' Store cost settings
        OptSet.CopyMeFrom(OptimizationData)
        ' These copies hold the on-screen values, because Transfer_OptimizationData has just
        ' written the controls into OptimizationData and CostSettings.
        CostSet.CopyMeFrom(CostSettings)

        ' This stuff is not loaded with the defaults. Otherwise the
        ' data transferr for the controls will clear out the stuff not appropriate
        ' to this usage of the control form
        ' Load form defaults here
        LoadOptControlDefaults(OptimizationData, True, False, False)

        ' Transfer new defaults to form
        Call Load_OptimizationData()
        ' Backup data
        OptCntrl.CopyMeFrom(OptimizationData)

        'Reset everything back to what they originally were except the
        'default changes we want to happen to occur.
        OptimizationData.CopyMeFrom(OptSet)
        ' After this restore the form still shows the defaults while the data holds the earlier
        ' values. OK would store the displayed defaults through Transfer_OptimizationData, and
        ' Cancel would discard them.
        CostSettings.CopyMeFrom(CostSet)
        
        ' Need to copy stuff back in so the graph controls are uneffected
        ' by defaulting of the simulator
        For DisplayIndex = 1 To OptCntrl.NumDOTCtrlData
            ' The live count fields stay as restored from OptSet; only entries 1 up to the
            ' defaults' NumDOTCtrlData and NumGACtrlData are replaced with the default entries.
            OptimizationData.DOTCtrlData(DisplayIndex) = OptCntrl.DOTCtrlData(DisplayIndex)
        Next DisplayIndex
        For DisplayIndex = 1 To OptCntrl.NumGACtrlData
            OptimizationData.GACtrlData(DisplayIndex) = OptCntrl.GACtrlData(DisplayIndex)
        Next DisplayIndex
    End Sub


    ''' <summary>
    ''' Commits the dialog. If NumMessages is True after ClearOutputWindows, the form stays open and
    ''' nothing is transferred. Otherwise the model is marked unsaved, the controls are transferred
    ''' according to FormUsage, SetOptControlStatus runs, and cost reporting defaults are reset when
    ''' the objective changes enough.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim OldCostDataType, CostDataType As Integer
        Dim OldCostTypeID, CostTypeID As optobjCostTypeEnum
        Dim NumMessages As Boolean
        ClearOutputWindows(False, True, True, NumMessages, False)
        ' If Error Info then continue
        If NumMessages Then Exit Sub

        ' Resets the model saved flag
        ModelSavedFlag = False

        Select Case FormUsage
            Case optctrlFormUsageOptimization
                ' Store Old Optimization type
                OldCostDataType = OptimizationData.ObjectiveCategory
                ' Only the first selected cost type is compared later; when none is selected, the
                ' ID keeps the initial value from its declaration.
                If OptimizationData.NumObjectiveCostTypes > 0 Then
                    OldCostTypeID = OptimizationData.ObjectiveCostType(1)
                End If
                ' Transfer from form to variables
                Transfer_OptimizationData()
                ' Set optimization control type
                SetOptControlStatus()
                CostDataType = OptimizationData.ObjectiveCategory
                If OptimizationData.NumObjectiveCostTypes > 0 Then
                    CostTypeID = OptimizationData.ObjectiveCostType(1)
                End If
            ' Both cost usages share one path. Setting OptimizeLevel to 0 means confirming the
            ' cost dialog turns sizing off, and the energy-only restriction was already applied
            ' when the controls were filled.
            Case optctrlFormUsageCSTModule, optctrlFormUsageEnergyOnly
                ' Reset Optimization Mode
                OptimizationData.OptimizeLevel = 0
                ' Store Old Cost type
                OldCostDataType = CostSettings.CostDataType
                If CostSettings.NumCostTypes > 0 Then
                    OldCostTypeID = CostSettings.CostType(1)
                End If
                ' Transfer from form to variables
                Transfer_CostData()
                ' Set optimization control type
                SetOptControlStatus()
                CostDataType = CostSettings.CostDataType
                If CostSettings.NumCostTypes > 0 Then
                    CostTypeID = CostSettings.CostType(1)
                End If
        End Select

        ' Set defaults for cost reporting
        If (OldCostDataType <> CostDataType) Or ((OldCostDataType = optobjCategoryEnum.optobjCatEngineering) And Not (OldCostTypeID = CostTypeID)) Then
            SetCostReportDefault(COMPDATA.OutputData, -1, 0)
            SetOutputCostUnits(-1, 0)
        End If

        Close()
    End Sub
    ''' <summary>
    ''' Loads sizing preferences from a .dat file chosen in FORMMDI's shared open dialog. A
    ''' cancelled dialog does nothing, a nonzero Err.Number is reported through CMDialogErrorCheck,
    ''' and a file that does not exist returns with no message. Otherwise the file is read into
    ''' OptimizationData and the controls are reloaded from it.
    ''' </summary>
    Private Sub BTN_RecallDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_RecallDefault.Click
        Dim OptimizeControlFileNumber As Integer
        Dim ErrorResponse As String
        Dim SelectedFile As String
        Dim DialogResultValue As System.Windows.Forms.DialogResult

        ' ************************************************************
        ' Adapted File save dialog
        ' ************************************************************
        With FORMMDI.CMDialogOpen
            .ShowReadOnly = False
            .CheckPathExists = True
            .ShowHelp = True
            .Title = "Recall Sizing Preferences"
            .Filter = "Data (*.dat)|*.dat|All (*.*)|*.*"
            .FilterIndex = 1
            .DefaultExt = "dat"
            .FileName = "*.dat"

            ' OK Box DisplayName
            DialogResultValue = .ShowDialog()
        End With
        '   returns a name (non blank) if user clicked opn
        If DialogResultValue = System.Windows.Forms.DialogResult.Cancel Then
            ' User Cancelled: Do nothing
        Else
            If Err.Number Then
                ErrorResponse = "The following error occurred while reading file:" & vbCrLf & vbCrLf
                ErrorResponse = ErrorResponse & Space(6) & CMDialogErrorCheck(Err.Number)
                MsgBox(ErrorResponse, MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
            Else
                ' Set Cursor here to Indicate Loading
                SelectedFile = FORMMDI.CMDialogOpen.FileName
                ' Open file and begin process
                If FileExists(SelectedFile) Then
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    OptimizeControlFileNumber = FreeFile()
                    ' The file is opened for shared input under a number from FreeFile. It is
                    ' closed right after ReadOptimizationControlFromFile and before the controls
                    ' are refreshed.
                    FileOpen(OptimizeControlFileNumber, SelectedFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                Else
                    Exit Sub
                End If

                ' Transfer from form to variables
                Transfer_OptimizationData()

                ReadOptimizationControlFromFile(OptimizationData, OptimizeControlFileNumber)

                FileClose(OptimizeControlFileNumber)

                ' Transfer to form
                Load_OptimizationData()

                Cursor.Current = System.Windows.Forms.Cursors.Default
                ' If OK button is visible and enabled then set focus
                With BTN_OK
                    ' Focus moves to OK only when it is visible and enabled; in viewer mode the
                    ' Load event hides it.
                    If .Visible And .Enabled Then .Focus()
                End With
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the on-screen sizing settings to a .dat file. The controls are transferred into
    ''' OptimizationData so SaveOptimizationPref writes what is shown. OptimizationData is then put
    ''' back from OptCntrl, so saving does not by itself apply the edits.
    ''' </summary>
    Private Sub BTN_SaveAsDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SaveAsDefaults.Click
        Dim OptCntrl As OptimizationInfo
        Dim ErrorResponse As String
        Dim OptimizeControlFileNumber As Integer
        Dim DialogResultValue As System.Windows.Forms.DialogResult

        OptCntrl.Initialize()

        ' *****************************************************************
        '   FILE SAVE AS MENU OPTION
        ' *****************************************************************
        ' Set save dialog box caption
        With FORMMDI.CMDialogSave
            .OverwritePrompt = True
            .CheckPathExists = True
            .ShowHelp = True
            .Title = "Save Sizing Preferences As"
            .Filter = "Data (*.dat)|*.dat"
            .FilterIndex = 1
            .DefaultExt = "dat"
            .FileName = "*.dat"
            DialogResultValue = .ShowDialog()
        End With
        If DialogResultValue = System.Windows.Forms.DialogResult.Cancel Then
            ' User Cancelled: Do nothing
            Exit Sub
        Else
            If Err.Number Then
                ErrorResponse = "The following error occurred while saving to file:" & vbCrLf & vbCrLf
                ErrorResponse = ErrorResponse & Space(6) & CMDialogErrorCheck(Err.Number)
                MsgBox(ErrorResponse, MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
            Else
                ' Set Cursor here to Indicate Loading
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                'Copy current info
                OptCntrl.CopyMeFrom(OptimizationData)

                'Transfer the controls to the optimizationdata
                Transfer_OptimizationData()

                ' Initialize file saves
                OptimizeControlFileNumber = FreeFile()
                ' OverwritePrompt lets the user confirm replacing an existing file, and
                ' OpenMode.Output then rewrites that file from the start.
                FileOpen(OptimizeControlFileNumber, FORMMDI.CMDialogSave.FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
                ' The file starts with two header lines, the application name and version and then
                ' the [Sizing Preferences] tag. SaveOptimizationPref then writes the settings to
                ' the same file number.
                PrintLine(OptimizeControlFileNumber, AppNameVer & " Sizing Preferences")
                PrintLine(OptimizeControlFileNumber, "[Sizing Preferences]")

                ' Send File Number to shared save area
                SaveOptimizationPref(OptimizeControlFileNumber)

                ' Close File
                FileClose(OptimizeControlFileNumber)

                ' Load the original data back
                OptimizationData.CopyMeFrom(OptCntrl)

                'Set into Ok button.
                With BTN_OK
                    If .Visible And .Enabled Then .Focus()
                End With
                Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the objective lists whenever the category changes. Monetary shows the checkable
    ''' LST_Objectives. Engineering shows LST_ObjectivesExclusive, where items are selected rather
    ''' than checked, and disables the system life and energy frames.
    ''' </summary>
    Private Sub CMB_ObjectiveType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ObjectiveType.SelectedIndexChanged

        ' Set error handler
        If EXE_Mode Then On Error Resume Next

        Dim ObjectiveCostType As Integer
        Dim iCostType As optobjCostTypeEnum

        ObjectiveCostType = CMB_ObjectiveType.AFTListSelectedValue()

        ' Do not allow Cost Calculation or Energy Information only option to be selected
        ' if not a Monetary Cost Calculation Objective. (Will want to do a VALIDITY CHECK
        ' in the Solver later.)
        If (FormUsage = optctrlFormUsageEnergyOnly) And (ObjectiveCostType <> optobjCategoryEnum.optobjCatMonetary) Then
            ' Energy-only usage allows only the monetary category, so any other choice is pushed
            ' back to index 0. That index is monetary because LoadOptimizationObjectives adds that
            ' category first. Changing SelectedIndex here raises this event again, this time with
            ' the monetary value.
            CMB_ObjectiveType.SelectedIndex = 0
            ObjectiveCostType = optobjCategoryEnum.optobjCatMonetary
        End If

        Select Case ObjectiveCostType

            Case optobjCategoryEnum.optobjCatMonetary

                LST_ObjectivesExclusive.Visible = False
                With LST_Objectives
                    .BindStart()
                    If FormUsage <> optctrlFormUsageEnergyOnly Then
                        ' Outside energy-only mode, the loop lists each enum value from material
                        ' through shipping cost. The operation cost is added after them in every
                        ' mode.
                        For iCostType = optobjCostTypeEnum.optobjCostTypeMaterial To optobjCostTypeEnum.optobjCostTypeShippingCost
                            .AFTListAdd(GetObjectiveCostTypeName(iCostType, False), iCostType)
                        Next iCostType
                    End If
                    .AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeOperation, False), optobjCostTypeEnum.optobjCostTypeOperation)
                    .BindEnd()
                    If FormUsage = optctrlFormUsageEnergyOnly Then
                        ' In energy-only mode the operation cost is the single item and is checked
                        ' here, so energy-only settings always carry that cost type.
                        .SetItemChecked(.AFTListGetIndex(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeOperation, False)), True)
                    End If
                    .Visible = True
                End With

                ' Fixed operating cost option box work
                If GetOption(FRM_Optimize, -1) >= 1 Then
                    ' Frames are enabled only when an option after the first (do not optimize or
                    ' calculate) is chosen, so they stay disabled while calculation is off.
                    ' Enabling whole containers turns on every child control, hence the source
                    ' refresh that follows.
                    EnableControlsInContainer(Me, FRM_SystemLife, True, False, True)
                    EnableControlsInContainer(Me, FRM_EnergyCost, True, False, True)
                    ' The database source keeps the manual energy cost fields disabled.
                    If OPT_EnergyCostSource_CostDatabases.Checked Then Call OPT_EnergyCostSource_CostDatabases_CheckedChanged(OPT_EnergyCostSource_CostDatabases, New System.EventArgs())
                End If
                ' Rechecked last because SystemLifeEnabled depends on the list just rebuilt and on
                ' the system life frame state set above.
                SetMaxInitialCostFields()

            Case optobjCategoryEnum.optobjCatEngineering

                LST_Objectives.Visible = False
                With LST_ObjectivesExclusive
                    .BindStart()
                    ' Populate List
                    For iCostType = optobjCostTypeEnum.optobjCostTypeFlowVolume To optobjCostTypeEnum.optobjCostTypeReynoldsNumber
                        .AFTListAdd(GetObjectiveCostTypeName(iCostType, False), iCostType)
                    Next iCostType
                    .Visible = True
                    .BindEnd()
                End With
                EnableControlsInContainer(Me, FRM_SystemLife, False, False, True)
                EnableControlsInContainer(Me, FRM_EnergyCost, False, False, True)
        End Select
    End Sub

    ''' <summary>
    ''' Each activation recomputes the highlight colours and the max initial cost fields, so they
    ''' match the current control states when the form gets focus.
    ''' </summary>
    Private Sub OptimizationControlForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ToggleHighlightTwice()
        SetMaxInitialCostFields()
    End Sub
    ''' <summary>
    ''' F2 calls FORMMDI.MNU_OptionsHighlight and then recolours the life and energy boxes. The
    ''' objective combo's back colour serves as the normal colour for both boxes.
    ''' </summary>
    Private Sub OptimizationControlForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim TestColor As System.Drawing.Color
        Dim OrginalColor As System.Drawing.Color

        ' CTRL + K

        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
            ' F2
        ElseIf (KeyCode = System.Windows.Forms.Keys.F2) Then
            ' Toggle highlighting of control
            FORMMDI.MNU_OptionsHighlight(True)
            ' The highlight colour applies only when ParameterData.Highlight is set and a fixed or
            ' operation cost is checked in the monetary list. The life box is recoloured only
            ' while enabled, so a disabled box keeps its previous colour.
            OrginalColor = CMB_ObjectiveType.BackColor
            ' Initial Cost, Life and Energy Items
            ' Change color through take highlight and set initial, life and energy colors
            If ParameterData.Highlight And SystemLifeEnabled() Then
                TestColor = GetHighlightColor()
            Else
                TestColor = OrginalColor
            End If
            ' System Life
            If TXT_Life.Enabled Then TXT_Life.BackColor = TestColor
            ' Energy Cost
            If (TXT_EnergyCost.Enabled And EnergyFixedCostRequired()) Then
                ' The energy box gets the highlight only when it is enabled and a fixed energy
                ' cost is required, meaning the operation cost is checked and this form's value is
                ' the source. In every other case it is reset to the normal colour.
                TXT_EnergyCost.BackColor = TestColor
            Else
                TXT_EnergyCost.BackColor = OrginalColor
            End If
            ' Help
        ElseIf (KeyCode = System.Windows.Forms.Keys.F1) Then
            ' Pass help control
            KeyCode = 0
        End If

    End Sub
    ''' <summary>
    ''' Double-clicking the form acts like pressing F2 by passing a synthetic F2 key event to the
    ''' KeyDown handler.
    ''' </summary>
    Private Sub OptimizationControlForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.DoubleClick
        OptimizationControlForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub

    ''' <summary>
    ''' The menu opens directly below the button, using the button's height as the offset, so the
    ''' sender must be a Button. PIC_ButtonImage_Click passes BTN_SameAsParent for that reason.
    ''' </summary>
    Private Sub BTN_SameAsParent_Click(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_SameAsParent.Click
        ' Open the context menu
        With cmSameAsParent
            .Show(CType(Sender, System.Windows.Forms.Control), 0, CType(Sender, System.Windows.Forms.Button).Height)
        End With
    End Sub

    Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
        BTN_SameAsParent_Click(BTN_SameAsParent, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Callers use this after enabling, disabling or refilling controls. Running the F2 path twice
    ''' recomputes the life and energy box colours from the new enabled and checked states.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        ' Toggles the highlight twice in order to set the initial value of highlight to true
        OptimizationControlForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        OptimizationControlForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub
    ''' <summary>
    ''' Runs when ShowDialog first shows the form, after the Show methods have already filled the
    ''' controls. It fills the backups for Cancel and sets up the same-as-parent button and menu.
    ''' </summary>
    Private Sub OptimizationControlForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' In Viewer Mode, make changes uneditable
        If ViewerVersion Then
            BTN_OK.Visible = False
            LBL_ReadOnly.Visible = True
        End If
        ' Both objective lists share one position, since the category handler shows only one of
        ' them at a time.
        LST_ObjectivesExclusive.Left = LST_Objectives.Left

        ' Get Font from Project
        SetFonts(Me)

        ' Store Optimization data
        OptCtrlBack.CopyMeFrom(OptimizationData)
        ' The backups are taken here, not in the Show methods, so they hold the data as it was
        ' before any action in this session changed it.
        CostSettingsBack.CopyMeFrom(CostSettings)

        'Hide buttons for COMPLEXITY level 100
        If ComplexityLevel >= 100 Then
            PIC_ButtonImage.Visible = False
            BTN_SameAsParent.Visible = False
        End If

        'Force warning if at top of model tree
        If COMPDATA.ScenarioMgr.CurrentNumber = 1 Then
            ' The first scenario is the top of the tree, so the same-as-parent button is disabled
            ' and its picture hidden there.
            PIC_ButtonImage.Visible = False
            BTN_SameAsParent.Enabled = False
        End If

        ' Setup SameAsParent menu items depending on whether Automated Sizing is ued or not
        ' Sets them up to be visible or not
        If Not IsAutomatedSizingUsedAny() Then
            ' Without automated sizing, the menu uses cost wording and hides the methods and max
            ' initial cost items, matching the controls ShowCST hides. With automated sizing,
            ' every item is shown with sizing wording.
            mOptimizationType.Visible = True
            mOptimizationType.Text = "Cost Calculations"
            mMethodsAndLimits.Visible = False ' The parent copies the cost sizing to both the new simulation and the sizing section
            'The sizing section is not visible in this version of the dialog box.
            mObjectiveData.Visible = True
            mObjectiveData.Text = "Cost Definitions"
            mEnergyCosts.Visible = True
            mSystemLife.Visible = True
            mInterestInflationRate.Visible = True
            mMaximumInitialCost.Visible = False
            'The maximum initial cost only occurs in the automated sizing version of the dialog box
            mAllData.Visible = True
        Else
            mOptimizationType.Visible = True
            mOptimizationType.Text = "Sizing Type"
            mMethodsAndLimits.Visible = True
            mObjectiveData.Visible = True
            mObjectiveData.Text = "Target Data"
            mEnergyCosts.Visible = True
            mSystemLife.Visible = True
            mInterestInflationRate.Visible = True
            mMaximumInitialCost.Visible = True
            mAllData.Visible = True
        End If

        ' Set image to default arrow
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Changing the cost type list can change SystemLifeEnabled and EnergyFixedCostRequired, so the
    ''' max initial cost fields and the highlight colours are refreshed.
    ''' </summary>
    Private Sub LST_Objectives_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Objectives.SelectedIndexChanged
        SetMaxInitialCostFields()
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Fills the unit combos that LoadSysLifeAndEnergyData later matches by text; the two time
    ''' combos share one list loader and the two money combos share another.
    ''' </summary>
    Private Sub LoadUnits()
        Load_Time_Long_Units(CMB_SystemLifeUnits)
        Load_Time_Long_Units(CMB_RatePerPeriod)
        Load_Monetary_Units(CMB_EnergyMonetaryUnit)
        Load_Energy_Units(CMB_EnergyCostPerUnits)
        Load_Monetary_Units(CMB_MaxInitialCostUnits)
    End Sub
    ''' <summary>
    ''' Copies OptimizationData, plus the life and energy part of CostSettings, into the controls.
    ''' Stored levels 0, 2, 4 and 5 select the four optimize options in order, and any other level
    ''' falls back to do not optimize.
    ''' </summary>
    Private Sub Load_OptimizationData()
        ' Set error handler
        If EXE_Mode Then On Error Resume Next

        Dim ObjectiveIndex As Integer
        Dim ObjectiveTypeIndex As Integer

        ' Optimize Level
        ClearOptions(FRM_Optimize)
        Select Case OptimizationData.OptimizeLevel
            Case 0
                OPT_Optimize_DoNotOptimize.Checked = True
            Case 2
                OPT_Optimize_CalculateCosts.Checked = True
            Case 4
                OPT_Optimize_Continuous.Checked = True
            Case 5
                OPT_Optimize_Discrete.Checked = True
            Case Else
                OPT_Optimize_DoNotOptimize.Checked = True
        End Select

        ' Search Strategy
        ClearOptions(FRM_Parameters)
        Select Case OptimizationData.GeneralStrategy
            Case 0
                OPT_Strategy_GradientBased.Checked = True
            Case 1
                OPT_Strategy_GeneticAlgorithm.Checked = True
        End Select
        ' AFTListGetIndex looks up the row for the stored method number. Checking a strategy
        ' option just above can run LoadOptMethods, which refills this list.
        CMB_OptimizationMethod.SelectedIndex = CMB_OptimizationMethod.AFTListGetIndex(OptimizationData.Method)

        ' Objective
        Select Case OptimizationData.MinMaxFlag
            Case 0
                OPT_Objective_Minimize.Checked = True
            Case 1
                OPT_Objective_Maximize.Checked = True
        End Select

        ' The category combo is rebuilt before a category is selected, because which categories
        ' exist depends on whether automated sizing is used.
        LoadOptimizationObjectives(False)

        ' A stored category missing from the combo gives index -1 and falls back to the first
        ' entry, monetary. A changed selection raises CMB_ObjectiveType_SelectedIndexChanged,
        ' which rebuilds the lists, so items are marked only after this point.
        CMB_ObjectiveType.SelectedIndex = CMB_ObjectiveType.AFTListGetIndex(CInt(OptimizationData.ObjectiveCategory))
        If CMB_ObjectiveType.SelectedIndex = -1 Then CMB_ObjectiveType.SelectedIndex = 0
        If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary Then
            ' Each row is marked if its value matches any stored cost type from 1 to
            ' NumObjectiveCostTypes. A count of 0 marks nothing, and a duplicate stored type only
            ' marks the same row again.
            For ObjectiveIndex = 0 To LST_Objectives.AFTList.Count - 1
                For ObjectiveTypeIndex = 1 To OptimizationData.NumObjectiveCostTypes
                    If LST_Objectives.AFTList.Item(ObjectiveIndex).Value = CInt(OptimizationData.ObjectiveCostType(ObjectiveTypeIndex)) Then
                        LST_Objectives.SetItemChecked(ObjectiveIndex, True)
                    End If
                Next ObjectiveTypeIndex
            Next ObjectiveIndex
        Else
            For ObjectiveIndex = 0 To LST_ObjectivesExclusive.AFTList.Count - 1
                For ObjectiveTypeIndex = 1 To OptimizationData.NumObjectiveCostTypes
                    If LST_ObjectivesExclusive.AFTList.Item(ObjectiveIndex).Value = CInt(OptimizationData.ObjectiveCostType(ObjectiveTypeIndex)) Then
                        LST_ObjectivesExclusive.SetSelected(ObjectiveIndex, True)
                    End If
                Next ObjectiveTypeIndex
            Next ObjectiveIndex
        End If
        'Dependent Design Cases Flag
        If OptimizationData.DependentDesignCase Then
            ' DependentDesignCase is written as -1 for checked and 0 for unchecked by
            ' Transfer_OptimizationData, and is read back here as a truth value.
            CHK_DependentDesignCase.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CHK_DependentDesignCase.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' Life and Energy Data (use default)
        LoadSysLifeAndEnergyData(False)
    End Sub
    ''' <summary>
    ''' Cost-module counterpart of Load_OptimizationData. CostLevel 2 selects calculate costs, and 0
    ''' or any other value selects do not calculate. Category and cost types come from CostSettings,
    ''' and EnergyOnly is passed on to restrict the category build and skip the warning checkbox.
    ''' </summary>
    Private Sub Load_CostData(ByRef EnergyOnly As Boolean)
        ' Set error handler
        If EXE_Mode Then On Error Resume Next

        'Local Variables
        Dim ObjectiveIndex As Integer
        Dim ObjectiveTypeIndex As Integer

        ' Cost Calculation Level
        ClearOptions(FRM_Optimize)
        Select Case CostSettings.CostLevel
            Case 0
                OPT_Optimize_DoNotOptimize.Checked = True
            Case 2
                OPT_Optimize_CalculateCosts.Checked = True
            Case Else
                OPT_Optimize_DoNotOptimize.Checked = True
        End Select

        LoadOptimizationObjectives(EnergyOnly)

        CMB_ObjectiveType.SelectedIndex = CMB_ObjectiveType.AFTListGetIndex(CInt(CostSettings.CostDataType))
        If CMB_ObjectiveType.SelectedIndex = -1 Then CMB_ObjectiveType.SelectedIndex = 0
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            For ObjectiveIndex = 0 To LST_Objectives.AFTList.Count - 1
                For ObjectiveTypeIndex = 1 To CostSettings.NumCostTypes
                    If LST_Objectives.AFTList.Item(ObjectiveIndex).Value = CInt(CostSettings.CostType(ObjectiveTypeIndex)) Then
                        LST_Objectives.SetItemChecked(ObjectiveIndex, True)
                    End If
                Next ObjectiveTypeIndex
            Next ObjectiveIndex
        Else
            For ObjectiveIndex = 0 To LST_ObjectivesExclusive.AFTList.Count - 1
                For ObjectiveTypeIndex = 1 To CostSettings.NumCostTypes
                    If LST_ObjectivesExclusive.AFTList.Item(ObjectiveIndex).Value = CInt(CostSettings.CostType(ObjectiveTypeIndex)) Then
                        LST_ObjectivesExclusive.SetSelected(ObjectiveIndex, True)
                    End If
                Next ObjectiveTypeIndex
            Next ObjectiveIndex
        End If

        ' Life and Energy Data  Comes from appropriate cost data (See above)
        LoadSysLifeAndEnergyData(EnergyOnly)

    End Sub
    ''' <summary>
    ''' Reverse of Load_OptimizationData. Option positions 0 to 3 are written as OptimizeLevel 0, 2,
    ''' 4 and 5, so choosing the discrete option (position 3) stores 5. It also fills the whole
    ''' system life and energy block of CostSettings before calling XferOptCostInfo.
    ''' </summary>
    Private Sub Transfer_OptimizationData()

        Dim ObjectiveIndex As Integer

        ' General Frame
        ' Optimize Level
        Select Case GetOption(FRM_Optimize, -1)
            Case 0
                OptimizationData.OptimizeLevel = 0
            Case 1
                OptimizationData.OptimizeLevel = 2
            Case 2
                OptimizationData.OptimizeLevel = 4
            Case 3
                OptimizationData.OptimizeLevel = 5
        End Select

        ' Method Frame
        OptimizationData.GeneralStrategy = GetOption(FRM_Parameters, -1)
        With CMB_OptimizationMethod
            ' The method is overwritten only when a row is selected. An empty list, as
            ' LoadOptMethods leaves for pairs it does not serve, keeps the previous method number.
            If .SelectedIndex >= 0 Then OptimizationData.Method = CMB_OptimizationMethod.AFTListSelectedValue()
        End With
        ' Objective Frame
        OptimizationData.MinMaxFlag = GetOption(FRM_Objective, -1)
        OptimizationData.ObjectiveCategory = CType(CMB_ObjectiveType.AFTListSelectedValue(), optobjCategoryEnum)
        ' The count is reset and rebuilt from the marked rows in list order, so stored type 1 is
        ' the first marked row. BTN_OK_Click compares that first entry when deciding whether to
        ' reset cost reporting.
        OptimizationData.NumObjectiveCostTypes = 0
        If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary Then
            For ObjectiveIndex = 0 To LST_Objectives.AFTList.Count - 1
                If LST_Objectives.GetItemChecked(ObjectiveIndex) Then ' = 1 = True
                    OptimizationData.NumObjectiveCostTypes = OptimizationData.NumObjectiveCostTypes + 1
                    OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = LST_Objectives.AFTList.Item(ObjectiveIndex).Value
                End If
            Next ObjectiveIndex
        Else
            For ObjectiveIndex = 0 To LST_ObjectivesExclusive.AFTList.Count - 1
                If LST_ObjectivesExclusive.GetSelected(ObjectiveIndex) Then
                    OptimizationData.NumObjectiveCostTypes = OptimizationData.NumObjectiveCostTypes + 1
                    OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = LST_ObjectivesExclusive.AFTList.Item(ObjectiveIndex).Value
                End If
            Next ObjectiveIndex
        End If
        ' Dependent design cases
        If CHK_DependentDesignCase.CheckState = System.Windows.Forms.CheckState.Checked Then
            OptimizationData.DependentDesignCase = -1
        Else
            OptimizationData.DependentDesignCase = 0
        End If

        ' System Life and Energy Costs
        CostSettings.SystemLife = CommonStrings.ConvertToNumber(TXT_Life.Text)
        ' No unit selected is stored as the text "None" rather than as an empty string.
        If CMB_SystemLifeUnits.SelectedIndex = -1 Then
            CostSettings.SystemLifeUnits = "None"
        Else
            CostSettings.SystemLifeUnits = CMB_SystemLifeUnits.Text
        End If
        CostSettings.InterestRate = CommonNumbers.CSingle(TXT_InterestRate.Text, False, False)
        CostSettings.InflationRate = CommonNumbers.CSingle(TXT_InflationRate.Text, False, False)
        CostSettings.RatePerPeriod = CMB_RatePerPeriod.Text
        CostSettings.MaxInitialCost = CommonNumbers.CSingle(TXT_MaxInitialCost.Text, False, False)
        ' A max initial cost of zero or below is stored as -1. LoadSysLifeAndEnergyData shows any
        ' value not above zero as a blank box, so a non-positive entry comes back blank.
        If CostSettings.MaxInitialCost <= 0 Then CostSettings.MaxInitialCost = -1
        CostSettings.MaxInitialCostUnits = CMB_MaxInitialCostUnits.Text
        ' EnergyCostSource takes the checked option's position in the energy frame, which matches
        ' the 0 and 1 cases read back in LoadSysLifeAndEnergyData.
        CostSettings.EnergyCostSource = GetOption(FRM_EnergyCost, -1)
        CostSettings.EnergyCostValue = CommonStrings.ConvertToNumber(TXT_EnergyCost.Text)
        CostSettings.EnergyCostUnits = CMB_EnergyMonetaryUnit.Text
        CostSettings.EnergyCostPerUnits = CMB_EnergyCostPerUnits.Text
        ' In sizing usage the checkbox state is stored as shown, while Transfer_CostData also
        ' requires the full cost-module usage.
        If CHK_AlwaysWarn.CheckState = System.Windows.Forms.CheckState.Checked Then
            CostSettings.WarnForNoPipeSubCosts = True
        Else
            CostSettings.WarnForNoPipeSubCosts = False
        End If
        ' Sets appropriate values in automated sizing context
        ' All the individual fields will be selected for viewing.
        XferOptCostInfo()

    End Sub
    ''' <summary>
    ''' Cost-module counterpart of Transfer_OptimizationData. Option position 0 gives CostLevel 0
    ''' and position 1 gives 2, and any other position leaves CostLevel unchanged. Sizing fields in
    ''' OptimizationData are not written here, and XferOptCostInfo is called with True.
    ''' </summary>
    Private Sub Transfer_CostData()
        ' Local variables
        Dim CostIndex As Integer

        ' General Frame
        ' Optimize Level
        Select Case GetOption(FRM_Optimize, -1)
            Case 0
                CostSettings.CostLevel = 0
            Case 1
                CostSettings.CostLevel = 2
        End Select
        CostSettings.CostDataType = CType(CMB_ObjectiveType.AFTListSelectedValue(), optobjCategoryEnum)
        CostSettings.NumCostTypes = 0
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            For CostIndex = 0 To LST_Objectives.AFTList.Count - 1
                If LST_Objectives.GetItemChecked(CostIndex) Then
                    CostSettings.NumCostTypes = CostSettings.NumCostTypes + 1
                    CostSettings.CostType(CostSettings.NumCostTypes) = LST_Objectives.AFTList.Item(CostIndex).Value
                End If
            Next CostIndex
        Else
            For CostIndex = 0 To LST_ObjectivesExclusive.AFTList.Count - 1
                If LST_ObjectivesExclusive.GetSelected(CostIndex) Then
                    CostSettings.NumCostTypes = CostSettings.NumCostTypes + 1
                    CostSettings.CostType(CostSettings.NumCostTypes) = LST_ObjectivesExclusive.AFTList.Item(CostIndex).Value
                End If
            Next CostIndex
        End If
        ' System Life and Energy Cost Info
        CostSettings.SystemLife = CommonStrings.ConvertToNumber(TXT_Life.Text)
        If CMB_SystemLifeUnits.SelectedIndex = -1 Then
            CostSettings.SystemLifeUnits = "None"
        Else
            CostSettings.SystemLifeUnits = CMB_SystemLifeUnits.Text
        End If
        CostSettings.InterestRate = CommonNumbers.CSingle(TXT_InterestRate.Text, False, False)
        CostSettings.InflationRate = CommonNumbers.CSingle(TXT_InflationRate.Text, False, False)
        CostSettings.RatePerPeriod = CMB_RatePerPeriod.Text
        CostSettings.MaxInitialCost = CommonNumbers.CSingle(TXT_MaxInitialCost.Text, False, False)
        If CostSettings.MaxInitialCost <= 0 Then CostSettings.MaxInitialCost = -1
        CostSettings.MaxInitialCostUnits = CMB_MaxInitialCostUnits.Text
        CostSettings.EnergyCostSource = GetOption(FRM_EnergyCost, -1)
        CostSettings.EnergyCostValue = CommonStrings.ConvertToNumber(TXT_EnergyCost.Text)
        CostSettings.EnergyCostUnits = CMB_EnergyMonetaryUnit.Text
        CostSettings.EnergyCostPerUnits = CMB_EnergyCostPerUnits.Text

        ' The pipe-cost warning is kept only in full cost-module usage; energy-only usage stores
        ' False whatever the hidden box holds.
        If CHK_AlwaysWarn.CheckState = System.Windows.Forms.CheckState.Checked And (FormUsage = optctrlFormUsageCSTModule) Then
            CostSettings.WarnForNoPipeSubCosts = True
        Else
            CostSettings.WarnForNoPipeSubCosts = False
        End If

        ' Sets appropriate values in automated sizing context
        ' All the individual fields will be selected for viewing.
        XferOptCostInfo(True)

    End Sub

    ''' <summary>
    ''' Fills the category combo with every category from monetary up to an upper bound. The bound
    ''' is engineering when any automated sizing is used, and otherwise monetary alone, whether or
    ''' not EnergyOnly is set. Categories with empty name text are skipped, so a combo index need
    ''' not equal the enum value.
    ''' </summary>
    Private Sub LoadOptimizationObjectives(Optional ByRef EnergyOnly As Boolean = False)

        ' Set error handler
        If EXE_Mode Then On Error Resume Next

        Dim OptimizationType As optobjCategoryEnum
        Dim iOptType As optobjCategoryEnum
        Dim ObjectiveText As String
        ' Build Combo Box on frame objective type (Only show appropriate categories)
        If IsAutomatedSizingUsedAny() Then
            OptimizationType = optobjCategoryEnum.optobjCatEngineering
        ElseIf EnergyOnly Then
            OptimizationType = optobjCategoryEnum.optobjCatMonetary
        Else
            OptimizationType = optobjCategoryEnum.optobjCatMonetary
        End If

        With CMB_ObjectiveType
            .BindStart()

            For iOptType = optobjCategoryEnum.optobjCatMonetary To OptimizationType
                ObjectiveText = GetObjectiveCategoryName(iOptType)
                If Len(ObjectiveText) > 0 Then
                    .AFTListAdd(ObjectiveText, CInt(iOptType))
                End If
            Next iOptType

            .BindEnd()
        End With

    End Sub

    ''' <summary>
    ''' True when the monetary list is visible and a fixed-cost or operation row is checked; while
    ''' the engineering list is showing it stays False. Every row is visited, so the result does not
    ''' depend on row order.
    ''' </summary>
    Private Function SystemLifeEnabled() As Boolean
        'Local Variables
        Dim TestIndex As Integer
        SystemLifeEnabled = False ' Default return value

        ' Test for systemlife feilds enabled.
        ' That is when objective is Operational Cost or fixed cost or present worth include.
        With LST_Objectives
            If .Visible Then
                For TestIndex = 0 To .AFTList.Count - 1
                    Select Case LST_Objectives.AFTList.Item(TestIndex).Value
                        Case CInt(optobjCostTypeEnum.optobjCostTypeFixedCost), CInt(optobjCostTypeEnum.optobjCostTypeOperation)
                            If .GetItemChecked(TestIndex) Then ' = 1 = True
                                SystemLifeEnabled = True
                            End If
                        Case Else
                            ' Do Nothing
                    End Select
                Next TestIndex
            End If
        End With
    End Function


    ''' <summary>
    ''' True only when the monetary list is visible, its operation row is checked and this form's
    ''' fixed value is the chosen energy source. The F2 handler uses it to decide whether to
    ''' highlight the energy box.
    ''' </summary>
    Private Function EnergyFixedCostRequired() As Boolean
        'Local Variables
        Dim TestIndex As Integer
        EnergyFixedCostRequired = False ' Default return value

        ' Test for energy cost fields required.
        ' That is when objective is Operational Cost and the fixed energy cost is used.
        With LST_Objectives
            If .Visible Then
                For TestIndex = 0 To .AFTList.Count - 1
                    Select Case LST_Objectives.AFTList.Item(TestIndex).Value
                        Case optobjCostTypeEnum.optobjCostTypeOperation
                            If .GetItemChecked(TestIndex) Then ' = 1 = True
                                If OPT_EnergyCostSource_ThisInformation.Checked Then ' use Energy Cost Rate
                                    EnergyFixedCostRequired = True
                                End If
                            End If
                        Case Else
                            ' Do Nothing
                    End Select
                Next TestIndex
            End If
        End With
    End Function

    ''' <summary>
    ''' CheckParameterMagnitude runs on the life box when focus leaves it, passing the
    ''' magnitudeNonZeroPositive rule.
    ''' </summary>
    Private Sub TXT_Life_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Life.Leave
        CheckParameterMagnitude(TXT_Life, "System Life", 0, magnitudeNonZeroPositive, 0, magnitudeNotNumeric, False, False)

    End Sub
    'Load the optimization methods available based on what is currently
    'set for the control parameters.
    Private Sub LoadOptMethods()
        ' Set error handler
        If EXE_Mode Then On Error Resume Next

        'Local Variables
        Dim OldMethod As Integer
        ' Rebuilds the method list for the checked strategy and optimize option. Gradient-based
        ' (0) with continuous or discrete (positions 2, 3) offers methods 1 to 4 and defaults to
        ' 1. Genetic algorithm (1) offers methods 5 to 9 only with discrete and defaults to 6, and
        ' any other pair adds no methods.
        Dim OldListIndex As Integer


        ' Get the old method selected
        If CMB_OptimizationMethod.SelectedIndex >= 0 Then
            ' The previous method number is kept so it can be reselected after the rebuild; -1
            ' marks that nothing was selected.
            OldMethod = CMB_OptimizationMethod.AFTListSelectedValue()
        Else
            OldMethod = -1
        End If
        With CMB_OptimizationMethod
            ' Start loading new data
            .BindStart()
            'Based on General Strategy load the appropriate methods
            'Local Methods
            Select Case GetOption(FRM_Parameters, -1)
                Case 0
                    Select Case GetOption(FRM_Optimize, -1)
                        Case 2, 3
                            .AFTListAdd(GetOptimizationMethodText(1, False), 1)
                            .AFTListAdd(GetOptimizationMethodText(3, False), 3)
                            .AFTListAdd(GetOptimizationMethodText(2, False), 2)
                            .AFTListAdd(GetOptimizationMethodText(4, False), 4)
                    End Select
                    .BindEnd()
                    ' The default row is chosen by its display text, so this relies on
                    ' GetOptimizationMethodText returning the same text that was used when the row
                    ' was added.
                    .AFTListSetSelectedItem(GetOptimizationMethodText(1, False), True)
                Case 1
                    Select Case GetOption(FRM_Optimize, -1)
                        Case 3
                            .AFTListAdd(GetOptimizationMethodText(5, False), 5)
                            .AFTListAdd(GetOptimizationMethodText(6, False), 6)
                            .AFTListAdd(GetOptimizationMethodText(7, False), 7)
                            .AFTListAdd(GetOptimizationMethodText(8, False), 8)
                            .AFTListAdd(GetOptimizationMethodText(9, False), 9)
                            .BindEnd()
                            .AFTListSetSelectedItem(GetOptimizationMethodText(6, False), True)
                    End Select
            End Select
            .BindEnd() ' This call effectively sorts the list.
            'Set the selected index to the prior selected method
            If OldMethod >= 0 And GetOption(FRM_Optimize, -1) >= 2 Then
                ' The earlier method is restored only for a sizing option (position 2 or higher)
                ' and only if it is still in the new list. For example, switching from gradient to
                ' genetic with method 3 selected keeps the default 6, because 3 is not offered
                ' there.
                OldListIndex = CMB_OptimizationMethod.AFTListGetIndex(OldMethod)
                If OldListIndex >= 0 Then
                    ' Use text to set correct value from list
                    .AFTListSetSelectedItem(.AFTList.Item(.AFTListGetIndex(OldMethod)).Name, True)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Max initial cost is checked with magnitudeNoRestriction when focus leaves the box; zero or
    ''' negative entries are later stored as -1 by the transfer routines.
    ''' </summary>
    Private Sub TXT_MaxInitialCost_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxInitialCost.Leave
        CheckParameterMagnitude(TXT_MaxInitialCost, "Max Initial Cost", 0, magnitudeNoRestriction, 0, magnitudeNotNumeric, False, False)
    End Sub

    ''' <summary>
    ''' Both strategy options rebuild the method list. CheckedChanged also fires for the option
    ''' being cleared, so one switch of strategy can run LoadOptMethods twice.
    ''' </summary>
    Private Sub OPT_Strategy_GeneticAlgorithm_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_Strategy_GeneticAlgorithm.CheckedChanged
        LoadOptMethods()
    End Sub

    Private Sub OPT_Strategy_GradientBased_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_Strategy_GradientBased.CheckedChanged
        LoadOptMethods()
    End Sub

    ''' <summary>
    ''' Database source: the manual energy fields are disabled and the explanation text points to
    ''' the Database Manager. This is also called directly after whole-frame enables, so the manual
    ''' fields are disabled again while this source is chosen.
    ''' </summary>
    Private Sub OPT_EnergyCostSource_CostDatabases_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_EnergyCostSource_CostDatabases.CheckedChanged
        LBL_EnergyExplanation.Text = "Set costs in 'Energy Cost Databases' and enable them using the Database Manager."
        LBL_EnergyCost.Enabled = False
        TXT_EnergyCost.Enabled = False
        CMB_EnergyMonetaryUnit.Enabled = False
        LBL_EnergyPer.Enabled = False
        CMB_EnergyCostPerUnits.Enabled = False
        ' Give focus to first visible control
        With TXT_EnergyCost
            If .Visible And .Enabled Then .Focus()
        End With
        ' Toggle highlighting if control available
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Fixed-value source: the manual energy fields are enabled and focus moves to the cost box
    ''' when it is visible. The highlight refresh then marks that box as required if the operation
    ''' cost is checked.
    ''' </summary>
    Private Sub OPT_EnergyCostSource_ThisInformation_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_EnergyCostSource_ThisInformation.CheckedChanged
        LBL_EnergyExplanation.Text = "Only this fixed energy cost set here will be used. All Energy Cost settings in the Database Manager will be ignored."
        LBL_EnergyCost.Enabled = True
        TXT_EnergyCost.Enabled = True
        CMB_EnergyMonetaryUnit.Enabled = True
        LBL_EnergyPer.Enabled = True
        CMB_EnergyCostPerUnits.Enabled = True
        ' Give focus to first visible control
        With TXT_EnergyCost
            If .Visible And .Enabled Then .Focus()
        End With
        ' Toggle highlighting if control available
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' The four optimize-option handlers share one pattern. For calculate costs, the strategy frame
    ''' is disabled with FixedValue False, and FixedValue is then switched to True for the cost and
    ''' objective frames. Checked is not tested, so this also runs when the option is being cleared.
    ''' </summary>
    Private Sub OPT_Optimize_CalculateCosts_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_Optimize_CalculateCosts.CheckedChanged

        ' Local variables
        Dim ObjectiveCostType As Integer
        Dim FixedValue As Boolean
        Dim OptText, EnergyText, InflationText, PeriodText, MaxInitialText As String
        FixedValue = False

        ' Setup Strategy frame
        If FRM_Parameters.Enabled <> FixedValue Then
            EnableControlsInContainer(Me, FRM_Parameters, FixedValue, False, True)
        End If
        FixedValue = True
        'Store data values in text fields (so can be reloaded)
        OptText = Trim(TXT_Life.Text)
        ' Typed values are saved before the frames are re-enabled and are written back afterwards.
        ' InflationText holds the interest rate and PeriodText the inflation rate, and each is
        ' restored to its matching box below.
        InflationText = Trim(TXT_InterestRate.Text)
        PeriodText = Trim(TXT_InflationRate.Text)
        MaxInitialText = Trim(TXT_MaxInitialCost.Text)
        EnergyText = Trim(TXT_EnergyCost.Text)

        ' Getting the current objective selected.
        If CMB_ObjectiveType.SelectedIndex >= 0 Then
            ObjectiveCostType = CMB_ObjectiveType.AFTListSelectedValue()
        Else
            ' With no category selected yet, the monetary layout is assumed.
            ObjectiveCostType = optobjCategoryEnum.optobjCatMonetary
        End If

        ' Setup system life and energy cost frame
        If ObjectiveCostType = optobjCategoryEnum.optobjCatMonetary Then
            EnableControlsInContainer(Me, FRM_SystemLife, FixedValue, False, True)
            EnableControlsInContainer(Me, FRM_EnergyCost, FixedValue, False, True)
            ' After the energy frame is enabled as a whole, the selected source's handler is run
            ' again so the manual fields match that source: disabled for databases, enabled for
            ' the fixed value.
            If FixedValue Then
                If OPT_EnergyCostSource_CostDatabases.Checked Then
                    Call OPT_EnergyCostSource_CostDatabases_CheckedChanged(OPT_EnergyCostSource_CostDatabases, New System.EventArgs())
                Else
                    Call OPT_EnergyCostSource_ThisInformation_CheckedChanged(OPT_EnergyCostSource_ThisInformation, New System.EventArgs())
                End If
            End If
        ElseIf ObjectiveCostType = optobjCategoryEnum.optobjCatEngineering Then
            EnableControlsInContainer(Me, FRM_SystemLife, False, False, True)
            EnableControlsInContainer(Me, FRM_EnergyCost, False, False, True)
        End If

        ' Setup objective frame
        EnableControlsInContainer(Me, FRM_Objective, FixedValue, False, True)
        ToggleHighlightTwice()
        ' Reload text information
        ' Set system life values
        If ObjectiveCostType = optobjCategoryEnum.optobjCatMonetary Then
            ' Time
            With TXT_Life
                ' An empty box is refilled from CostSettings. Life, interest and inflation fall
                ' back to the stored value when it is positive and to 0 otherwise, while max
                ' initial cost and energy cost stay empty unless their stored value is positive.
                ' An empty life box with a stored life of 20, for example, shows 20.
                .Text = OptText
                If Len(.Text) = 0 Then
                    If CostSettings.SystemLife > 0 Then
                        .Text = ToSTR(CostSettings.SystemLife)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            ' Interest Rate
            With TXT_InterestRate
                .Text = InflationText
                If Len(.Text) = 0 Then
                    If CostSettings.InterestRate > 0 Then
                        .Text = ToSTR(CostSettings.InterestRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            ' Inflation Rate
            With TXT_InflationRate
                .Text = PeriodText
                If Len(.Text) = 0 Then
                    If CostSettings.InflationRate > 0 Then
                        .Text = ToSTR(CostSettings.InflationRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            ' Initial Cost
            With TXT_MaxInitialCost
                .Text = MaxInitialText
                If Len(.Text) = 0 Then
                    If CostSettings.MaxInitialCost > 0 Then .Text = ToSTR(CostSettings.MaxInitialCost)
                End If
            End With
            ' Cost(energy)
            With TXT_EnergyCost
                .Text = EnergyText
                If Len(.Text) = 0 Then
                    If CostSettings.EnergyCostValue > 0 Then .Text = ToSTR(CostSettings.EnergyCostValue)
                End If
            End With
        End If
        ' The method list and max initial cost fields depend on the option and frame states just
        ' set, so they are refreshed last.
        LoadOptMethods()
        SetMaxInitialCostFields()
    End Sub

    ''' <summary>
    ''' Continuous sizing enables the strategy, cost and objective frames. Genetic algorithm methods
    ''' are not offered with it, so a checked genetic option is switched to gradient-based and then
    ''' disabled.
    ''' </summary>
    Private Sub OPT_Optimize_Continuous_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_Optimize_Continuous.CheckedChanged
        ' Local variables
        Dim ObjectiveCostType As Integer
        Dim FixedValue As Boolean
        Dim OptText, EnergyText, InflationText, PeriodText, MaxInitialText As String
        FixedValue = True

        ' Setup Strategy frame
        If FRM_Parameters.Enabled <> FixedValue Then
            EnableControlsInContainer(Me, FRM_Parameters, FixedValue, False, True)
        End If
        'Store data values in text fields (so can be reloaded)
        OptText = Trim(TXT_Life.Text)
        InflationText = Trim(TXT_InterestRate.Text)
        PeriodText = Trim(TXT_InflationRate.Text)
        MaxInitialText = Trim(TXT_MaxInitialCost.Text)
        EnergyText = Trim(TXT_EnergyCost.Text)

        ' Getting the current objective selected.
        If CMB_ObjectiveType.SelectedIndex >= 0 Then
            ObjectiveCostType = CMB_ObjectiveType.AFTListSelectedValue()
        Else
            ObjectiveCostType = optobjCategoryEnum.optobjCatMonetary
        End If

        ' Setup system life and energy cost frame
        If ObjectiveCostType = optobjCategoryEnum.optobjCatMonetary Then
            EnableControlsInContainer(Me, FRM_SystemLife, FixedValue, False, True)
            EnableControlsInContainer(Me, FRM_EnergyCost, FixedValue, False, True)
            If FixedValue Then
                If OPT_EnergyCostSource_CostDatabases.Checked Then
                    Call OPT_EnergyCostSource_CostDatabases_CheckedChanged(OPT_EnergyCostSource_CostDatabases, New System.EventArgs())
                Else
                    Call OPT_EnergyCostSource_ThisInformation_CheckedChanged(OPT_EnergyCostSource_ThisInformation, New System.EventArgs())
                End If
            End If
        ElseIf ObjectiveCostType = optobjCategoryEnum.optobjCatEngineering Then
            EnableControlsInContainer(Me, FRM_SystemLife, False, False, True)
            EnableControlsInContainer(Me, FRM_EnergyCost, False, False, True)
        End If

        ' Setup objective frame
        EnableControlsInContainer(Me, FRM_Objective, FixedValue, False, True)
        ToggleHighlightTwice()
        ' Reload text information
        ' Set system life values
        If ObjectiveCostType = optobjCategoryEnum.optobjCatMonetary Then
            ' Time
            With TXT_Life
                .Text = OptText
                If Len(.Text) = 0 Then
                    If CostSettings.SystemLife > 0 Then
                        .Text = ToSTR(CostSettings.SystemLife)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            ' Interest Rate
            With TXT_InterestRate
                .Text = InflationText
                If Len(.Text) = 0 Then
                    If CostSettings.InterestRate > 0 Then
                        .Text = ToSTR(CostSettings.InterestRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            ' Inflation Rate
            With TXT_InflationRate
                .Text = PeriodText
                If Len(.Text) = 0 Then
                    If CostSettings.InflationRate > 0 Then
                        .Text = ToSTR(CostSettings.InflationRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            ' Initial Cost
            With TXT_MaxInitialCost
                .Text = MaxInitialText
                If Len(.Text) = 0 Then
                    If CostSettings.MaxInitialCost > 0 Then .Text = ToSTR(CostSettings.MaxInitialCost)
                End If
            End With
            ' Cost(energy)
            With TXT_EnergyCost
                .Text = EnergyText
                If Len(.Text) = 0 Then
                    If CostSettings.EnergyCostValue > 0 Then .Text = ToSTR(CostSettings.EnergyCostValue)
                End If
            End With
        End If
        ' Don't allow Genetic Algorithm Methods
        If OPT_Strategy_GeneticAlgorithm.Checked Then
            ' Checking gradient-based raises its own CheckedChanged, which rebuilds the method
            ' list before the call below rebuilds it again.
            OPT_Strategy_GradientBased.Checked = True
        End If
        OPT_Strategy_GeneticAlgorithm.Enabled = False
        LoadOptMethods()
        SetMaxInitialCostFields()
    End Sub

    ''' <summary>
    ''' Discrete sizing enables the same frames as continuous and re-enables the genetic algorithm
    ''' option that continuous disabled. LoadOptMethods then offers methods 5 to 9 if genetic is
    ''' checked.
    ''' </summary>
    Private Sub OPT_Optimize_Discrete_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_Optimize_Discrete.CheckedChanged
        ' Local variables
        Dim ObjectiveCostType As Integer
        Dim FixedValue As Boolean
        Dim OptText, EnergyText, InflationText, PeriodText, MaxInitialText As String
        FixedValue = True

        ' Setup Strategy frame
        If FRM_Parameters.Enabled <> FixedValue Then
            EnableControlsInContainer(Me, FRM_Parameters, FixedValue, False, True)
        End If
        'Store data values in text fields (so can be reloaded)
        OptText = Trim(TXT_Life.Text)
        InflationText = Trim(TXT_InterestRate.Text)
        PeriodText = Trim(TXT_InflationRate.Text)
        MaxInitialText = Trim(TXT_MaxInitialCost.Text)
        EnergyText = Trim(TXT_EnergyCost.Text)

        ' Getting the current objective selected.
        If CMB_ObjectiveType.SelectedIndex >= 0 Then
            ObjectiveCostType = CMB_ObjectiveType.AFTListSelectedValue()
        Else
            ObjectiveCostType = optobjCategoryEnum.optobjCatMonetary
        End If

        ' Setup system life and energy cost frame
        If ObjectiveCostType = optobjCategoryEnum.optobjCatMonetary Then
            EnableControlsInContainer(Me, FRM_SystemLife, FixedValue, False, True)
            EnableControlsInContainer(Me, FRM_EnergyCost, FixedValue, False, True)
            If FixedValue Then
                If OPT_EnergyCostSource_CostDatabases.Checked Then
                    Call OPT_EnergyCostSource_CostDatabases_CheckedChanged(OPT_EnergyCostSource_CostDatabases, New System.EventArgs())
                Else
                    Call OPT_EnergyCostSource_ThisInformation_CheckedChanged(OPT_EnergyCostSource_ThisInformation, New System.EventArgs())
                End If
            End If
        ElseIf ObjectiveCostType = optobjCategoryEnum.optobjCatEngineering Then
            EnableControlsInContainer(Me, FRM_SystemLife, False, False, True)
            EnableControlsInContainer(Me, FRM_EnergyCost, False, False, True)
        End If

        ' Setup objective frame
        EnableControlsInContainer(Me, FRM_Objective, FixedValue, False, True)
        ToggleHighlightTwice()
        ' Reload text information
        ' Set system life values
        If ObjectiveCostType = optobjCategoryEnum.optobjCatMonetary Then
            ' Time
            With TXT_Life
                .Text = OptText
                If Len(.Text) = 0 Then
                    If CostSettings.SystemLife > 0 Then
                        .Text = ToSTR(CostSettings.SystemLife)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            ' Interest Rate
            With TXT_InterestRate
                .Text = InflationText
                If Len(.Text) = 0 Then
                    If CostSettings.InterestRate > 0 Then
                        .Text = ToSTR(CostSettings.InterestRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            ' Inflation Rate
            With TXT_InflationRate
                .Text = PeriodText
                If Len(.Text) = 0 Then
                    If CostSettings.InflationRate > 0 Then
                        .Text = ToSTR(CostSettings.InflationRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            ' Initial Cost
            With TXT_MaxInitialCost
                .Text = MaxInitialText
                If Len(.Text) = 0 Then
                    If CostSettings.MaxInitialCost > 0 Then .Text = ToSTR(CostSettings.MaxInitialCost)
                End If
            End With
            ' Cost(energy)
            With TXT_EnergyCost
                .Text = EnergyText
                If Len(.Text) = 0 Then
                    If CostSettings.EnergyCostValue > 0 Then .Text = ToSTR(CostSettings.EnergyCostValue)
                End If
            End With
        End If

        ' Allow Genetic Algorithm Methods again
        OPT_Strategy_GeneticAlgorithm.Enabled = True
        LoadOptMethods()
        SetMaxInitialCostFields()
    End Sub

    ''' <summary>
    ''' Turning calculation off disables the strategy frame, both cost frames and the objective
    ''' frame, since FixedValue stays False here. Typed values are still saved and written back, so
    ''' they are kept for when calculation is turned on again.
    ''' </summary>
    Private Sub OPT_Optimize_DoNotOptimize_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_Optimize_DoNotOptimize.CheckedChanged
        ' Local variables
        Dim ObjectiveCostType As Integer
        Dim FixedValue As Boolean
        Dim OptText, EnergyText, InflationText, PeriodText, MaxInitialText As String
        FixedValue = False

        ' Setup Strategy frame
        If FRM_Parameters.Enabled <> FixedValue Then
            EnableControlsInContainer(Me, FRM_Parameters, FixedValue, False, True)
        End If
         'Store data values in text fields (so can be reloaded)
        OptText = Trim(TXT_Life.Text)
        InflationText = Trim(TXT_InterestRate.Text)
        PeriodText = Trim(TXT_InflationRate.Text)
        MaxInitialText = Trim(TXT_MaxInitialCost.Text)
        EnergyText = Trim(TXT_EnergyCost.Text)

        ' Getting the current objective selected.
        If Me.CMB_ObjectiveType.SelectedIndex >= 0 Then
            ObjectiveCostType = CMB_ObjectiveType.AFTListSelectedValue()
        Else
            ObjectiveCostType = optobjCategoryEnum.optobjCatMonetary
        End If

        ' Setup system life and energy cost frame
        If ObjectiveCostType = optobjCategoryEnum.optobjCatMonetary Then
            EnableControlsInContainer(Me, FRM_SystemLife, FixedValue, False, True)
            EnableControlsInContainer(Me, FRM_EnergyCost, FixedValue, False, True)
            If FixedValue Then
                If OPT_EnergyCostSource_CostDatabases.Checked Then
                    Call OPT_EnergyCostSource_CostDatabases_CheckedChanged(OPT_EnergyCostSource_CostDatabases, New System.EventArgs())
                Else
                    Call OPT_EnergyCostSource_ThisInformation_CheckedChanged(OPT_EnergyCostSource_ThisInformation, New System.EventArgs())
                End If
            End If
        ElseIf ObjectiveCostType = optobjCategoryEnum.optobjCatEngineering Then
            EnableControlsInContainer(Me, FRM_SystemLife, False, False, True)
            EnableControlsInContainer(Me, FRM_EnergyCost, False, False, True)
        End If

        ' Setup objective frame
        EnableControlsInContainer(Me, FRM_Objective, FixedValue, False, True)
        ToggleHighlightTwice()
        ' Reload text information
        ' Set system life values
        If ObjectiveCostType = optobjCategoryEnum.optobjCatMonetary Then
            ' Time
            With TXT_Life
                .Text = OptText
                If Len(.Text) = 0 Then
                    If CostSettings.SystemLife > 0 Then
                        .Text = ToSTR(CostSettings.SystemLife)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            ' Interest Rate
            With TXT_InterestRate
                .Text = InflationText
                If Len(.Text) = 0 Then
                    If CostSettings.InterestRate > 0 Then
                        .Text = ToSTR(CostSettings.InterestRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            ' Inflation Rate
            With TXT_InflationRate
                .Text = PeriodText
                If Len(.Text) = 0 Then
                    If CostSettings.InflationRate > 0 Then
                        .Text = ToSTR(CostSettings.InflationRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            ' Initial Cost
            With TXT_MaxInitialCost
                .Text = MaxInitialText
                If Len(.Text) = 0 Then
                    If CostSettings.MaxInitialCost > 0 Then .Text = ToSTR(CostSettings.MaxInitialCost)
                End If
            End With
            ' Cost(energy)
            With TXT_EnergyCost
                .Text = EnergyText
                If Len(.Text) = 0 Then
                    If CostSettings.EnergyCostValue > 0 Then .Text = ToSTR(CostSettings.EnergyCostValue)
                End If
            End With
        End If
        LoadOptMethods()
        SetMaxInitialCostFields()
    End Sub

    ''' <summary>
    ''' Copies part of the parent scenario's settings into the current scenario through
    ''' SetOptControlSameAsParent, using codes 1 to 6 and 8 for single parts and 0 for all. The
    ''' controls are then reloaded for the current usage. CostSettings is afterwards put back from
    ''' CostDataBack, so the copied cost values reach only the controls until OK transfers them;
    ''' OptimizationData keeps what the call set.
    ''' </summary>
    Private Sub cmSameAsParent_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles cmSameAsParent.ItemClicked
        Dim CostDataBack As CostInfoType
        Dim OptimizeBack As OptimizationInfo
        OptimizeBack.Initialize()
        CostDataBack.Initialize()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        'Store the present values
        OptimizeBack.CopyMeFrom(OptimizationData)
        CostDataBack.CopyMeFrom(CostSettings)

        ' The clicked item is matched by its Name against the menu items whose visibility the Load
        ' event set up.
        Select Case e.ClickedItem.Name
            Case mOptimizationType.Name
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(1)
            Case mMethodsAndLimits.Name
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(2)
            Case mObjectiveData.Name
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(3)
            Case mSystemLife.Name
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(4)
            Case mInterestInflationRate.Name
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(5)
            Case mMaximumInitialCost.Name
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(6)
            Case mEnergyCosts.Name
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(8)
            Case mAllData.Name
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(0)
        End Select
        If FormUsage = optctrlFormUsageOptimization Then
            Load_OptimizationData()
        Else
            ' The energy-only flag is rebuilt from FormUsage, so Load_CostData restricts the lists
            ' in the same way ShowCST did.
            Load_CostData(FormUsage = optctrlFormUsageEnergyOnly)
        End If

        CostSettings.CopyMeFrom(CostDataBack)
        Cursor.Current = System.Windows.Forms.Cursors.Default
        'If OK button available then go there
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With

    End Sub
End Class
