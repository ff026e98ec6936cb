' Exposes this screen junction's specification window to shared junction-editing code and
' prepares, loads and saves its contents. Three JUNCTION interfaces mostly hand back the live
' designer controls and form fields, so shared code reads and changes the form directly.
' ArrangeForm trims the layout for a single elevation and for the current sizing, cost and
' complexity settings. SetFormObj builds the temporary CJctCommon that the window edits.
' LoadDataFromCustomObj fills it from a custom junction and redisplays it, and
' TransferOptimizationData writes the constraint and optimize choices into its JScreen part. The
' cost and constraint buttons open modal dialogs and then restore the form's state from what those
' dialogs changed.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class ScreenForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
  Implements JUNCTION.iSpecWinOptimization

#Region "Windows Form Designer generated code "
  ''' <summary>
  ''' Private, unlike the other controls here, so code outside the form reaches the notes box only
  ''' through cTXT_Notes.
  ''' </summary>
  Private WithEvents TXT_Notes As System.Windows.Forms.TextBox
  Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
  Public WithEvents Label3 As System.Windows.Forms.Label
  Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
  Public WithEvents BTN_DAAll As System.Windows.Forms.Button
  Public WithEvents BTN_DANone As System.Windows.Forms.Button
  Public WithEvents BTN_DAManager As System.Windows.Forms.Button
  ''' <summary>
  ''' Design alert checklist, driven by the invert, all, none and manager buttons declared just
  ''' above it.
  ''' </summary>
  Public WithEvents LST_DesignAlerts As AFTCheckedListBox
#End Region

	
	''' <summary>
	''' Each read-only accessor like this returns the form's own control instance, not a copy, so
	''' text, visibility or items set by the caller show on this form at once.
	''' </summary>
	Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
    Get
      cCMB_CustomList = CMB_CustomList
    End Get
	End Property
	
	Public ReadOnly Property cCMB_Name() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
    Get
      cCMB_Name = CMB_Name
    End Get
	End Property
	
	''' <summary>
	''' Forwards straight to the form's CurrentJctIndex with no range check; BTN_SetJctCost_Click
	''' treats values above 0 as an existing junction.
	''' </summary>
	Public Property cCurrentJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
		
    Get
		
      cCurrentJctIndex = CurrentJctIndex
		
    End Get
    Set(ByVal Value As Integer)
      CurrentJctIndex = Value
    End Set
		
	End Property
	
	
	Public Property cFormUsage() As specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
		
    Get
		
      cFormUsage = FormUsage
		
    End Get
    Set(ByVal Value As specwinUsageEnum)
      ' Assigns through the FormUsage property rather than its backing field, so the global-edit
      ' tab hiding in that setter also runs when shared code sets usage.
      FormUsage = Value
    End Set
		
	End Property
	
	''' <summary>
	''' Maps to the form's RawDataFileName, which is a separate member from
	''' FormJctObj.RawDataFileName set in LoadDataFromCustomObj.
	''' </summary>
	Public Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
		
    Get
		
      cRawDataFileName = RawDataFileName
		
    End Get
    Set(ByVal Value As String)
      RawDataFileName = Value
    End Set
		
	End Property
	
	Public ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
    Get
      cTXT_JctNumber = TXT_JctNumber
    End Get
	End Property
	
	
	
	Public ReadOnly Property cCHK_DefaultIconSize() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
    Get
      cCHK_DefaultIconSize = CHK_DefaultIconSize
    End Get
	End Property
	
	
	
	Public ReadOnly Property cCHK_DisplayName() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
    Get
      cCHK_DisplayName = CHK_DisplayName
    End Get
	End Property
	
	Public ReadOnly Property cCHK_DisplayNumber() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
    Get
      cCHK_DisplayNumber = CHK_DisplayNumber
    End Get
	End Property
	Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
    Get
      cCHK_ElevationSame = CHK_ElevationSame
    End Get
	End Property
	
	
	Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
    Get
      cCMB_ElevationUnits = CMB_ElevationUnits
    End Get
	End Property
	
	Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
    Get
      cCMB_IconSize = CMB_IconSize
    End Get
	End Property
	
	
	Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
    Get
      cCMB_InitialPressureUnits = CMB_InitialPressureUnits
    End Get
	End Property
	
	Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
    Get
      cCMB_InitialTemperatureUnits = CMB_InitialTemperatureUnits
    End Get
	End Property
	
	Public ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
    Get
      cFRM_Icon = FRM_Icon
    End Get
	End Property
	
	
	Public ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
    Get
      cIMG_Icon = IMG_Icon
    End Get
	End Property
	
	Public ReadOnly Property cLBL_IconSize() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
    Get
      cLBL_IconSize = LBL_IconSize
    End Get
	End Property
	
	
	
	Public ReadOnly Property cLBL_InitialTemperature() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
    Get
      cLBL_InitialTemperature = LBL_InitialTemperature
    End Get
	End Property
	
	''' <summary>
	''' The interface member named for specs returns the Notes tab page, so callers working with
	''' cTab_Specs act on TAB_Notes.
	''' </summary>
	Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
    Get
      cTab_Specs = TAB_Notes
    End Get
	End Property
	
	Public ReadOnly Property cTXT_DesignFactorJct() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
    Get
      cTXT_DesignFactorJct = TXT_DesignFactorJct
    End Get
	End Property
	
	
	
	Public ReadOnly Property cTXT_Elevation() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
    Get
      cTXT_Elevation = TXT_Elevation
    End Get
	End Property
	
	
	
	Public ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
    Get
      cTXT_ElevationOut = TXT_ElevationOut
    End Get
	End Property
	
	Public ReadOnly Property cTXT_InitialPressure() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
    Get
      cTXT_InitialPressure = TXT_InitialPressure
    End Get
	End Property
	
	Public ReadOnly Property cTXT_InitialTemperature() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
    Get
      cTXT_InitialTemperature = TXT_InitialTemperature
    End Get
	End Property
	
	Public ReadOnly Property cTXT_Notes() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
    Get
      cTXT_Notes = TXT_Notes
    End Get
	End Property
	
	
	Public ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
    Get
      cOPT_InitialPressureHead = OPT_InitialPressure_Head
    End Get
	End Property
	
	Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
    Get
      cOPT_InitialPressurePressure = OPT_InitialPressure_Pressure
    End Get
	End Property
	
	''' <summary>
	''' This getter and the five after it each build a new RadioButton on every read, and this code
	''' never places one on the form. State set through one read is not seen by the next read.
	''' </summary>
	Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
    Get
      cOPT_ApplyTransientIgnore = New System.Windows.Forms.RadioButton
    End Get
	End Property
	
	
	Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
    Get
      cOPT_ApplyTransientNone = New System.Windows.Forms.RadioButton
    End Get
	End Property
	
	Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
    Get
      cOPT_ApplyTransientInfinitePipe = New System.Windows.Forms.RadioButton
    End Get
	End Property
	
	Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
    Get
      cOPT_SpecialCondition_None = New System.Windows.Forms.RadioButton
    End Get
	End Property
	
	Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
    Get
      cOPT_SpecialCondition_Alt1 = New System.Windows.Forms.RadioButton
    End Get
	End Property
	
	Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
    Get
      cOPT_SpecialCondition_Alt2 = New System.Windows.Forms.RadioButton
    End Get
	End Property
	
	Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
    Get
      cCMB_BaseAreaType = CMB_BaseAreaType
    End Get
	End Property
	
	Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
    Get
      cTXT_UserBaseArea = TXT_UserBaseArea
    End Get
	End Property
	
	Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
    Get
      cCMB_UserBaseAreaUnits = CMB_UserBaseAreaUnits
    End Get
	End Property
	
	Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
    Get
      cTXT_BaseArea = TXT_BaseArea
    End Get
	End Property
	
  ''' <summary>
  ''' Declared without an Implements clause. The iSpecWinOptimization member of the same name is
  ''' served by the private OptimizationConnectedPipeUpstream below.
  ''' </summary>
  Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
    Get
      cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
    End Get
  End Property
	
	Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
    Get
      cLBL_ConnectedPipe_Downstream = LBL_ConnectedPipe_Downstream
    End Get
	End Property
	
	Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
    Get
      cBTN_Constants = BTN_Constants
    End Get
	End Property
	
	Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
    Get
      cTXT_Loss = TXT_Loss
    End Get
	End Property
	
	Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
    Get
      cLBL_Loss = LBL_Loss
    End Get
	End Property
	
	Public ReadOnly Property cGRA_Curve() As C1.Win.C1Chart.C1Chart Implements JUNCTION.iSpecWinCurveData.cGRA_Curve
    Get
      cGRA_Curve = GRA_Curve
    End Get
	End Property
	
  ''' <summary>
  ''' LoadDataFromCustomObj replaces this object with a fresh instance whenever the custom junction
  ''' carries raw data, so callers should read it again after a load.
  ''' </summary>
  Public Property cTempRawDataObj() As CRawDataSet Implements JUNCTION.iSpecWinCurveData.cTempRawDataObj
    Get
      cTempRawDataObj = TempRawDataObj
    End Get
    Set(ByVal Value As CRawDataSet)
      TempRawDataObj = Value
    End Set
  End Property
	
	Public ReadOnly Property cFRM_LossModel() As System.Windows.Forms.GroupBox Implements JUNCTION.iSpecWinCurveData.cFRM_LossModel
    Get
      cFRM_LossModel = FRM_LossModel
    End Get
	End Property
	
	Public ReadOnly Property cIMG_Equation() As System.Windows.Forms.PictureBox Implements JUNCTION.iSpecWinCurveData.cIMG_Equation
    Get
      cIMG_Equation = IMG_Equation
    End Get
	End Property
	
	Public ReadOnly Property cTXT_MaxAxisValue() As System.Windows.Forms.TextBox Implements JUNCTION.iSpecWinCurveData.cTXT_MaxAxisValue
    Get
      cTXT_MaxAxisValue = TXT_MaxAxisValue
    End Get
	End Property
	
	Public ReadOnly Property cBTN_UpdateGraph() As System.Windows.Forms.Button Implements JUNCTION.iSpecWinCurveData.cBTN_UpdateGraph
    Get
      cBTN_UpdateGraph = BTN_UpdateGraph
    End Get
	End Property
	
	''' <summary>
	''' SetFormObj replaces FormJctObj with a new object, so a reference cached before that call
	''' points at the discarded one.
	''' </summary>
	Public ReadOnly Property cFormJctObj() As CJctCommon Implements JUNCTION.iSpecWinCurveData.cFormJctObj
    Get
      cFormJctObj = FormJctObj
    End Get
	End Property
	
	Public ReadOnly Property cGRD_Constants() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinCurveData.cGRD_Constants
    Get
      cGRD_Constants = GRD_Constants
    End Get
	End Property
	
	Public ReadOnly Property cGRD_LossMultiplier() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinOptimization.cGRD_LossMultiplier
    Get
      cGRD_LossMultiplier = GRD_LossMultiplier
    End Get
	End Property
	
	''' <summary>
	''' The setter rebinds the form field to another combo box instance; it does not by itself put
	''' that control on the form.
	''' </summary>
	Public Property cCMB_MultiplierDiameterUnits() As AFTComboBox Implements JUNCTION.iSpecWinOptimization.cCMB_MultiplierDiameterUnits
    Get
      cCMB_MultiplierDiameterUnits = CMB_MultiplierDiameterUnits
    End Get
    Set(ByVal Value As AFTComboBox)
      CMB_MultiplierDiameterUnits = Value
    End Set
	End Property
	
	Public Property cLBL_OptionalColor() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_OptionalColor
    Get
      cLBL_OptionalColor = LBL_OptionalColor
    End Get
    Set(ByVal Value As System.Windows.Forms.Label)
      LBL_OptionalColor = Value
    End Set
	End Property
	
	''' <summary>
	''' Private, so it is reachable only through the iSpecWinOptimization interface. Its setter,
	''' like the two above, swaps which label the form field refers to.
	''' </summary>
	Private Property OptimizationConnectedPipeUpstream() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_ConnectedPipe_Upstream
    Get
      OptimizationConnectedPipeUpstream = LBL_ConnectedPipe_Upstream
    End Get
    Set(ByVal Value As System.Windows.Forms.Label)
      LBL_ConnectedPipe_Upstream = Value
    End Set
	End Property
	
	Private Sub ArrangeForm()
		' Limits the loss multiplier grid to a single row.
		CommonControls.SetGridMaxRows(GRD_LossMultiplier, 1)
		
    CommonControls.SetFormStyles(Me, 0)
		
		
		' The screen uses one elevation only. The inlet/outlet labels, outlet box and "same"
		' checkbox are hidden, and the remaining box, units and frame are moved and shrunk to
		' close the gap.
		LBL_ElevationIn.Visible = False
		
		
		LBL_ElevationOut.Visible = False
		
		TXT_ElevationOut.Visible = False
		CHK_ElevationSame.Visible = False
		TXT_Elevation.Left = 18
		CMB_ElevationUnits.Left = 85
		FRM_Elevation.Height = 51
		FRM_LossModel.Text = "Subsonic Loss Model"
		FRM_RestrictedArea.Text = "C&dA (for Sonic Choking - optional)"
		
		OPT_InitialPressure_Head.Visible = False
		OPT_InitialPressure_Pressure.Visible = False
		
		' With no automated sizing, full cost mode reuses the sizing tab as a two-choice Cost tab,
		' shrinking its frame by 20 to drop the third option. In any other cost mode the whole tab
		' is hidden.
		If IsAutomatedSizingUsedAny() = False Then
			If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
				TAB_Sizing.Text = "Cost"
				OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
				OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
				OPT_IncludeCost_All.Visible = False
				FRM_Optimize.Height = FRM_Optimize.Height - 20
				FRM_Optimize.Text = "Cost Report"
			Else 
				TAB_Sizing.TabVisible = False
			End If
			
			
			' Constraint controls mean nothing without sizing, so they are hidden. The cost list
			' moves down 8 and is set to height 212, and the cost button is placed 6 below it. For
			' example, a list top of 100 becomes 108, putting the button at 108 + 212 + 6 = 326.
			LST_Constraints.Visible = False
			
			LBL_Constraints.Visible = False
			BTN_SizingSummary.Visible = False
			BTN_Constraints.Visible = False
			BTN_SelectConstraint_All.Visible = False
			BTN_SelectConstraint_None.Visible = False
			BTN_SelectConstraint_Invert.Visible = False
			LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
      LST_CostsInfo.Top = LST_CostsInfo.Top + 8
			LST_CostsInfo.Height = 212
			BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6
			
			' Loss multipliers also belong to sizing and go with it.
			TAB_Curve_LossMultipliers.TabVisible = False
		End If 
		
		
		' Sets a single tab stop at 50 in the costs list; the returned Response is not examined
		' here.
		Dim tabarray(0) As Integer
		tabarray(0) = 50
    Dim Response As Integer = CommonControls.SetTabStopsInAFTListBox(LST_CostsInfo, tabarray)
		
		
    SetDefaultGraphStyle(GRA_Curve)
		
		' At complexity level 100 or above, design alerts, sizing and initial temperature are
		' hidden. This can hide the sizing tab even in full cost mode. Pressure controls drop 5
		' and the pressure frame takes the display frame's height.
		If ComplexityLevel >= 100 Then
			TAB_DesignAlerts.TabVisible = False
			TAB_Sizing.TabVisible = False
			LBL_InitialTemperature.Visible = False
			TXT_InitialTemperature.Visible = False
			CMB_InitialTemperatureUnits.Visible = False
			TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
			CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
			FRM_InitialPressure.Height = FRM_Display.Height
			' Order matters: the design frame is stacked 7 below the resized pressure frame, and
			' the icon frame 7 below that, so each line needs the one before it.
			FRM_Design.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
			FRM_Icon.Top = FRM_Design.Top + FRM_Design.Height + 7
		End If
		
		' Always opens on the first tab whatever was hidden above.
		TAB_Specs.SelectedIndex = 0
	End Sub
	
	
	
	Public Property FormUsage() As SpecWinUsageEnum
		
		Get
			FormUsage = mvarFormUsage
		End Get
		Set
			mvarFormUsage = value
			' Only hides the status tab; setting any other usage later does not make it visible
			' again.
			If mvarFormUsage = SpecwinUsageEnum.specwinUsageGlobalEdit Then
				
				'Hide some items
				TAB_Status.TabVisible = False
			End If
		End Set
		
	End Property
	
	
	
	Private Sub SetFormObj()
		' Drops any earlier working object before making a new one, so the form never edits a
		' previous junction's data.
		FormJctObj = Nothing
		FormJctObj = New CJctCommon
		
		
		' Marks the object as the form's temporary working copy, distinct from the junctions in
		' the model.
		FormJctObj.ThisIsATempObj = True
		
		
		' Sets the junction type from the fixed code 14, which BTN_Constraints_Click and the cost
		' button later read back through JctType.
		FormJctObj.InitializeJctType(14)
	End Sub
	
	Private Sub TransferOptimizationData()
		'This sub is used to copy optimization data from the
		'   junction into the junction in the global form object
		'   junction object.  These are Automated Sizing in Design Manager
		'   are not considered part of Specification Change

    If EXE_Mode Then
      ' In EXE mode a failing step is skipped and the rest still run, so the optimize flag can be
      ' set even if constraint copying fails.
      On Error Resume Next
    End If

    Dim TempJctScreen As CJctScreen
    Dim TempJctItem As AFTListItem
		
    TempJctScreen = FormJctObj.JScreen
		
    ' Constraints are rebuilt only when automated sizing is in use: clear first, then add each
    ' checked item's Name. Unchecked items are dropped and duplicates from an earlier save cannot
    ' build up.
    If IsAutomatedSizingUsedAny Then
      TempJctScreen.ClearConstraints()
			
			For Each TempJctItem In LST_Constraints.CheckedItems
        TempJctScreen.AddConstraint(TempJctItem.Name)
			Next 
    End If
		
    ' The selected option's index maps to a flag: 0 gives 0, 1 gives 2, and 2 gives 3. Any other
    ' returned value leaves OptimizeFlag as it was.
    Select Case CommonControls.GetOption(FRM_Optimize, -1)
			Case 0
        TempJctScreen.OptimizeFlag = 0
			Case 1
        TempJctScreen.OptimizeFlag = 2
			Case 2
        TempJctScreen.OptimizeFlag = 3
		End Select
		
		
		
    ' Releases only this local reference; FormJctObj still holds the screen data.
    TempJctScreen = Nothing
	End Sub
	
	Private Sub SetupReadOnly()
		'This sub modifies the form for read-only access
		
		BTN_OK.Visible = False
		
		
		BTN_Cancel.Text = "Close"
		
		
		BTN_Jump.Enabled = False
		CMB_SameAs.Enabled = False
		LBL_SameAs.Enabled = False
		CMB_CustomList.Enabled = False
		LBL_CustomList.Enabled = False
		
		' The read-only notice takes the place of the hidden OK button.
		With LBL_ReadOnly
			.Left = BTN_OK.Left
			.Top = BTN_OK.Top
			.Visible = True
		End With
	End Sub
	
	''' <summary>
	''' CustomIndex is passed ByRef but never changed here.
	''' </summary>
	Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		' LoadFlag stays True across the copy and Load_ScreenData and is cleared only after the
		' controls are filled. In EXE mode, errors are skipped, so the flag is still reset.
		LoadFlag = True
		With CustomJctObj(CustomIndex)
			' Custom data is set up before reading and unloaded at the end, so every read from
			' CustomJctObj happens between the two calls.
			.SetUpCustomData(0, "")
			FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
			FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName
			' Runs after the custom copy, so the sizing constraints and optimize choice currently
			' on the form are written over whatever the custom junction brought in.
			TransferOptimizationData()
			' Only raw data set 1 is checked. It is serialized and parsed into a new CRawDataSet
			' starting at offset 1, so the form gets its own copy rather than a shared reference.
			' File name and RefKey are set to "None".
			If .IsThereRawData(1) Then
				TempRawDataObj = Nothing
				TempRawDataObj = New CRawDataSet
				FormJctObj.RawDataFileName = "None"
        Dim TempDataSetChar As String
        Dim TempOffset As Integer
        TempDataSetChar = CustomJctObj(CustomIndex).RawDataSet(1).BuildDataSetData(True)
				TempOffset = 1
				TempRawDataObj.ParseDataSetData(TempDataSetChar, TempOffset, True)
				TempRawDataObj.RefKey = "None"
			End If 
			CustomJctObj(CustomIndex).UnloadCustomData()
		End With 
		
		Load_ScreenData()
		LoadFlag = False
		
		' Runs the highlight toggle twice when highlighting is on, so the freshly loaded controls
		' go through it after the load.
		If HighlightOn = True Then ToggleHighlightTwice()
	End Sub
	
  Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
    Dim SELECTED(1) As String
    Dim I_Renamed As Integer
    Dim NumSEL As Integer

    If EXE_Mode Then
      On Error Resume Next
    End If
    Dim Form As New GeneralJunctionOptimizationForm
    ' The dialog is modal, so the checked-constraint snapshot below is taken only after it closes.
    Form.ShowDialog(Me)
    Form.Dispose()


    ' SELECTED is filled from index 1, growing by one per checked item, and slot 0 is left empty.
    ' For example, checking "A" and "C" gives SELECTED(1)="A", SELECTED(2)="C" and NumSEL=2.
    NumSEL = 0
    With LST_Constraints
      For I_Renamed = 0 To .AFTList.Count - 1
        If .GetItemChecked(I_Renamed) = True Then
          NumSEL = NumSEL + 1
          ReDim Preserve SELECTED(NumSEL)
          SELECTED(NumSEL) = .AFTList(I_Renamed).Name
        End If
      Next
    End With


    ' Reloading the list for this junction type clears the checks, which is why the names were
    ' saved first.
    JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)

    ' The select-all, none and invert buttons are usable only when the reloaded list has items.
    BTN_SelectConstraint_All.Enabled = (LST_Constraints.AFTList.Count > 0)
    BTN_SelectConstraint_None.Enabled = (LST_Constraints.AFTList.Count > 0)
    BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.AFTList.Count > 0)

    ' Names removed in the dialog are skipped. In the example, if "C" was deleted, only "A" is
    ' checked again.
    If NumSEL > 0 Then
      For I_Renamed = 1 To NumSEL
        If ItemIsInList(LST_Constraints, SELECTED(I_Renamed)) Then
          SelectItemInList(LST_Constraints, SELECTED(I_Renamed), 0, True)
        End If
      Next
    End If
  End Sub
	
  Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
    Dim Form As New OptSummaryForm
    Form.ShowDialog(Me)
	End Sub
	
  Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click

    'This will set the current junction cost data
    Dim JctCostApplyForm As CostApplyMgrForm
    Dim LoadResponse As System.Windows.Forms.DialogResult

    ' Slot 0 of JctObj is used as a scratch junction. For an existing junction (index above 0), it
    ' is rebuilt from the form's object with copy mode 9 before the cost dialog opens. For 0 or
    ' below, slot 0 keeps whatever it held.
    If CurrentJctIndex > 0 Then
      JctObj(0) = Nothing
      JctObj(0) = New CJctCommon
      JctObj(0).InitializeJctType(FormJctObj.JctType)
      JctObj(0).CopyMeFrom(FormJctObj, 9)
    End If


    JctCostApplyForm = New CostApplyMgrForm
    ' The cost dialog is pointed at junction slot 0, the scratch copy prepared above.
    JctCostApplyForm.SetupForm(objtypesEnum.objtypeJct, 0)

    LoadResponse = JctCostApplyForm.ShowDialog(Me)

    ' Changes come back only on OK, copied with the same mode 9 used going out, and the cost list
    ' is then redrawn from the updated object. On Cancel the form's object is untouched.
    If LoadResponse = System.Windows.Forms.DialogResult.OK Then
      FormJctObj.CopyMeFrom(JctObj(0), 9)
      FillJctCostInfo(LST_CostsInfo, FormJctObj)
    End If
    JctCostApplyForm.Dispose()

  End Sub
	
  Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged
    ' Checked means the outlet uses the inlet elevation: the outlet box is disabled, takes the
    ' form's background and is cleared.
    Select Case CHK_ElevationSame.CheckState
      Case System.Windows.Forms.CheckState.Checked
        TXT_ElevationOut.Enabled = False
        TXT_ElevationOut.Cursor = Me.Cursor
        TXT_ElevationOut.BackColor = BackColor
        TXT_ElevationOut.Text = ""
      ' Unchecking seeds the outlet with the inlet value as a starting point.
      Case System.Windows.Forms.CheckState.Unchecked
        TXT_ElevationOut.Enabled = True
        TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
        TXT_ElevationOut.Text = TXT_Elevation.Text
        With TXT_ElevationOut
          ' Focus is given only when the box is enabled and visible. ArrangeForm hides it for this
          ' junction, so focus is normally skipped.
          If .Enabled And .Visible Then .Focus()
        End With
      ' The grayed state leaves the outlet box exactly as it was.
      Case System.Windows.Forms.CheckState.Indeterminate
        '******       Grayed - do nothing   ******
    End Select
  End Sub


End Class
