Partial Class MDI_Form
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.

    '*********************************************************************************
    '
    '   DO NOT DO ANY CHANGES IN InitializeComponent() ROUTINE AS IT WON'T BE SAVED!
    '
    '*********************************************************************************
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_Find)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_Reverse)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_RotateIconsLeft)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_RotateIconsRight)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_lock)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_LastView)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ZOOMHEADER_WS)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ZOOMWS)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_ZoomIn)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_ZoomOut)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ZOOM100)
        Me.C1CommandHolder1.Commands.Add(Me.TB_OPENSPEC)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_spec_cond)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_ListUndefinedObjects)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_status)
        Me.C1CommandHolder1.Commands.Add(Me.TB_GLOBAL_EDIT)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_SelectFlowPath)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_AddRemoveSegment)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ALIGN)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Common_Open)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Common_Save)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Common_Print)
        Me.C1CommandHolder1.Commands.Add(Me.tb_tabReset)
        Me.C1CommandHolder1.Commands.Add(Me.tb_tabH)
        Me.C1CommandHolder1.Commands.Add(Me.tbTabV)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Common_ScenarioManager)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Common_LastScenario)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Common_Checklist)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Common_Run)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Common_ChangeWorkspace)
        Me.C1CommandHolder1.Commands.Add(Me.tb_NudgeUpNudge)
        Me.C1CommandHolder1.Commands.Add(Me.tb_NudgeDownNudge)
        Me.C1CommandHolder1.Commands.Add(Me.tb_NudgeLeftNudge)
        Me.C1CommandHolder1.Commands.Add(Me.tb_NudgeRightNudge)
        Me.C1CommandHolder1.Commands.Add(Me.TB_SHOWHEADER_OP)
        Me.C1CommandHolder1.Commands.Add(Me.tb_SHOWOP)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Output_OutputControl)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Output_PrintFormatOutput)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Output_SortOutput)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Output_TransferResultsToInitial)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Output_SuggestPump)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Output_Copy)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Output_GenerateOptimizedScenario)
        Me.C1CommandHolder1.Commands.Add(Me.tb_GR_SelectGraphData)
        Me.C1CommandHolder1.Commands.Add(Me.tb_GR_FormatDetail)
        Me.C1CommandHolder1.Commands.Add(Me.tb_GR_GraphFormatting)
        Me.C1CommandHolder1.Commands.Add(Me.tb_GR_Copy)
        Me.C1CommandHolder1.Commands.Add(Me.tb_GR_CopyData)
        Me.C1CommandHolder1.Commands.Add(Me.tb_OptimizationControlO)
        Me.C1CommandHolder1.Commands.Add(Me.tb_LinkSelectedPipesO)
        Me.C1CommandHolder1.Commands.Add(Me.tb_SelectLinkedPipesO)
        Me.C1CommandHolder1.Commands.Add(Me.tb_ColorLinkedPipesO)
        Me.C1CommandHolder1.Commands.Add(Me.tb_OptimizationSummaryO)
        Me.C1CommandHolder1.Commands.Add(Me.tb_OptimizationAssistantO)
        Me.C1CommandHolder1.Commands.Add(Me.tb_VR_Control)
        Me.C1CommandHolder1.Commands.Add(Me.TB_VR_LEGEND)
        Me.C1CommandHolder1.Commands.Add(Me.tb_VR_Create_Annotation)
        Me.C1CommandHolder1.Commands.Add(Me.TB_VR_FONTS)
        Me.C1CommandHolder1.Commands.Add(Me.TB_VR_FONT_INC)
        Me.C1CommandHolder1.Commands.Add(Me.TB_VR_FONT_DEC)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ZOOMHEADER_VR)
        Me.C1CommandHolder1.Commands.Add(Me.tb_VR_ZoomIn)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ZOOM100alt)
        Me.C1CommandHolder1.Commands.Add(Me.tb_VR_Copy)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Optimization)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Window)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Developer)
        Me.C1CommandHolder1.Commands.Add(Me.ToolBoxPipe)
        Me.C1CommandHolder1.Commands.Add(Me.ToolboxSelection)
        Me.C1CommandHolder1.Commands.Add(Me.ToolBoxZoom)
        Me.C1CommandHolder1.Commands.Add(Me.toolboxAnnotation)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox01)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox02)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox03)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox04)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox05)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox06)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox07)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox08)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox09)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox10)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox11)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox12)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox13)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox14)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox15)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox16)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox17)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox18)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox19)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox20)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox21)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox22)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox23)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox24)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox25)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox26)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox27)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox28)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox29)
        Me.C1CommandHolder1.Commands.Add(Me.IMGToolBox30)
        Me.C1CommandHolder1.Commands.Add(Me.AlternateIconsToolStripMenuItem)
        Me.C1CommandHolder1.Commands.Add(Me.mnuAddRemoveButtons)
        Me.C1CommandHolder1.Commands.Add(Me.mnuToolbarsOnTabs)
        Me.C1CommandHolder1.Commands.Add(Me.mnuCustomizeLink)
        Me.C1CommandHolder1.Commands.Add(Me.mnuStyles)
        Me.C1CommandHolder1.Commands.Add(Me.tb_ExpandAllInput)
        Me.C1CommandHolder1.Commands.Add(Me.tb_InputExpandTabs)
        Me.C1CommandHolder1.Commands.Add(Me.tbWrkspaceHints)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_SEGMENTPIPE_REMOVE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_SEGMENTPIPE_ADD_MULTI)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_SEGMENTPIPE_ADD_ONE)
        Me.C1CommandHolder1.Commands.Add(Me.Segment2)
        Me.C1CommandHolder1.Commands.Add(Me.Segment3)
        Me.C1CommandHolder1.Commands.Add(Me.Segment4)
        Me.C1CommandHolder1.Commands.Add(Me.Segment5)
        Me.C1CommandHolder1.Commands.Add(Me.RemoveSegment)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE)
        Me.C1CommandHolder1.Commands.Add(Me.Remove3)
        Me.C1CommandHolder1.Commands.Add(Me.Remove4)
        Me.C1CommandHolder1.Commands.Add(Me.Remove5)
        Me.C1CommandHolder1.Commands.Add(Me.Remove2)
        Me.C1CommandHolder1.Commands.Add(Me.cmIcon)
        Me.C1CommandHolder1.Commands.Add(Me.IconDefault)
        Me.C1CommandHolder1.Commands.Add(Me.IconSpecial)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE)
        Me.C1CommandHolder1.Commands.Add(Me.SegmentTopLeft)
        Me.C1CommandHolder1.Commands.Add(Me.SegmentTopRight)
        Me.C1CommandHolder1.Commands.Add(Me.SegmentTop)
        Me.C1CommandHolder1.Commands.Add(Me.SegmentBottom)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_UserGuides_SlurryModules)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_UserGuides_Standard_English)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_UserGuides_Standard_SI)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_UserGuides_Quick_Start_English)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_UserGuides_Quick_Start_SI)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_UserGuides_Modules_English)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_UserGuides_Modules_SI)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_UserGuides_SlurryModules_English)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_UserGuides_SlurryModules_SI)
        Me.C1CommandHolder1.Commands.Add(Me.tb_)
        Me.C1CommandHolder1.Commands.Add(Me.tb_ExpandAllOutput)
        Me.C1CommandHolder1.Commands.Add(Me.tsbPan)
        Me.C1CommandHolder1.Commands.Add(Me.tsbPoint)
        Me.C1CommandHolder1.Commands.Add(Me.tb_bug)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_Bug)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Gr_Rename)
        Me.C1CommandHolder1.Commands.Add(Me.tb_gr_delete)
        Me.C1CommandHolder1.Commands.Add(Me.tb_gr_Load)
        Me.C1CommandHolder1.Commands.Add(Me.ts_GraphList)
        Me.C1CommandHolder1.Commands.Add(Me.tb_gr_ShowData)
        Me.C1CommandHolder1.Commands.Add(Me.tb_modelData)
        Me.C1CommandHolder1.Commands.Add(Me.tb_ModelDataPrint)
        Me.C1CommandHolder1.Commands.Add(Me.tb_ModelDataCopy)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Common_OutputControl)
        Me.C1CommandHolder1.Commands.Add(Me.tb_gr_FormatQuick)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Configure)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_SelectIcon)
        Me.C1CommandHolder1.Commands.Add(Me.ts_P_Arrange_Objects)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Common_SystemProperties)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Analysis_CostCalc)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_Cost_DontCalc)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_Cost_Calculate)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_Cost_PumpEnergy)
        Me.C1CommandHolder1.Commands.Add(Me.tb_WindowHorz3)
        Me.C1CommandHolder1.Commands.Add(Me.ts_quickstartvideo)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_QuickStartVideoEnglish)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_QuickStartVideoSI)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_VideoTutorial)
        Me.C1CommandHolder1.Commands.Add(Me.tb_IconRotations)
        Me.C1CommandHolder1.Commands.Add(Me.tb_IconRotationsOld)
        Me.C1CommandHolder1.Commands.Add(Me.tb_gr_save)
        Me.C1CommandHolder1.Commands.Add(Me.tb_gr_Create)
        Me.C1CommandHolder1.Commands.Add(Me.tb_gr_hid)
        Me.C1CommandHolder1.Commands.Add(Me.TB_File_ExportForceFileCaesar)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_SectionPipes)
        Me.C1CommandHolder1.Commands.Add(Me.tb_tools_Integration_Query)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_ExportForce)
        Me.C1CommandHolder1.Commands.Add(Me.TB_File_ExportForceFileTriflex)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Gr_Label)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Gr_ShowJctOverlay)
        Me.C1CommandHolder1.Commands.Add(Me.tb_GR_Legend)
        Me.C1CommandHolder1.Commands.Add(Me.Search)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_TechnicalSeminars)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_FlowExpertPackage)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTGAS_ACCUMULATOR)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTSURGE_TANK)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTVACUUM_VALVE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTWEIR)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTSEPARATOR)
        Me.C1CommandHolder1.Commands.Add(Me.tb_tool_KeepNetworkLicenseCheckedOut)
        Me.C1CommandHolder1.Commands.Add(Me.tb_tool_ShowELicenseStatus)
        Me.C1CommandHolder1.Owner = Me
        Me.ts_Edit_Global.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_GE_GlobalPipeEditlink, Me.tb_GE_GlobalJunctionEditGEMlink})
        Me.ts_Edit_Global.DropDown = True
        Me.ts_Edit_Global.HideNonRecentLinks = False
        Me.ts_Edit_Global.Image = My.Resources.Resources.aft16_globaledit
        Me.ts_Edit_Global.Name = "ts_Edit_Global"
        Me.ts_Edit_Global.ShowToolTips = True
        Me.ts_Edit_Global.Text = "Global Edit"
        Me.ts_Edit_Global.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_GE_GlobalPipeEditlink.Command = Me.tb_GE_GlobalPipeEdit
        Me.tb_GE_GlobalPipeEdit.Name = "tb_GE_GlobalPipeEdit"
        Me.tb_GE_GlobalPipeEdit.Text = "&Global Pipe Edit..."
        Me.tb_GE_GlobalPipeEdit.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_GE_GlobalJunctionEditGEMlink.Command = Me.ts_sm_Edit_Global_Junction
        Me.ts_sm_Edit_Global_Junction.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENTlink, Me.TB_EDIT_GLOBALJCTAREA_CHANGElink, Me.TB_EDIT_GLOBALJCTFLOW_KNOWNlink, Me.TB_EDIT_GLOBALJCTPRESSURE_KNOWNlink, Me.TB_EDIT_GLOBALJCTELBOWlink, Me.TB_EDIT_GLOBALJCTBRANCHlink, Me.TB_EDIT_GLOBALJCTCHECK_VALVElink, Me.TB_EDIT_GLOBALJCTCONTROL_VALVElink, Me.TB_EDIT_GLOBALJCTDEAD_ENDlink, Me.TB_EDIT_GLOBALJCTGAS_ACCUMULATORLINK, Me.TB_EDIT_GLOBALJCTGENCOMPlink, Me.TB_EDIT_GLOBALJCTHEAT_EXCHlink, Me.TB_EDIT_GLOBALJCTJET_PUMPlink, Me.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATORlink, Me.TB_EDIT_GLOBALJCTORIFICElink, Me.TB_EDIT_GLOBALJCTPUMPlink, Me.TB_EDIT_GLOBALJCTRELIEF_VALVElink, Me.TB_EDIT_GLOBALJCTRESERVOIRlink, Me.TB_EDIT_GLOBALJCTSCREEN_LOSSlink, Me.TB_EDIT_GLOBALJCTSEPARATORlink, Me.TB_EDIT_GLOBALJCTSPRAYlink, Me.TB_EDIT_GLOBALJCTSURGE_TANKlink, Me.TB_EDIT_GLOBALJCTTEE_AND_WYElink, Me.TB_EDIT_GLOBALJCTTHREEWAY_VALVElink, Me.TB_EDIT_GLOBALJCTVACUUM_VALVElink, Me.TB_EDIT_GLOBALJCTVALVElink, Me.TB_EDIT_GLOBALJCTVENTURIlink, Me.TB_EDIT_GLOBALJCTVOLUME_BALANCElink, Me.TB_EDIT_GLOBALJCTWEIRlink, Me.TB_EDIT_GLOBALJCTCOMMONlink})
        Me.ts_sm_Edit_Global_Junction.HideNonRecentLinks = False
        Me.ts_sm_Edit_Global_Junction.Name = "ts_sm_Edit_Global_Junction"
        Me.ts_sm_Edit_Global_Junction.ShowToolTips = True
        Me.ts_sm_Edit_Global_Junction.Text = "Global &Junction Edit"
        Me.ts_sm_Edit_Global_Junction.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENTlink.Command = Me.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT
        Me.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT.Name = "TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT"
        Me.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT.Text = "Currentl&y Selected..."
        Me.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTAREA_CHANGElink.Command = Me.TB_EDIT_GLOBALJCTAREA_CHANGE
        Me.TB_EDIT_GLOBALJCTAREA_CHANGElink.SortOrder = 1
        Me.TB_EDIT_GLOBALJCTAREA_CHANGE.DropDown = True
        Me.TB_EDIT_GLOBALJCTAREA_CHANGE.Name = "TB_EDIT_GLOBALJCTAREA_CHANGE"
        Me.TB_EDIT_GLOBALJCTAREA_CHANGE.Text = "Area Chan&ges..."
        Me.TB_EDIT_GLOBALJCTAREA_CHANGE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTFLOW_KNOWNlink.Command = Me.TB_EDIT_GLOBALJCTFLOW_KNOWN
        Me.TB_EDIT_GLOBALJCTFLOW_KNOWNlink.SortOrder = 2
        Me.TB_EDIT_GLOBALJCTFLOW_KNOWN.Name = "TB_EDIT_GLOBALJCTFLOW_KNOWN"
        Me.TB_EDIT_GLOBALJCTFLOW_KNOWN.Text = "Assigned &Flows..."
        Me.TB_EDIT_GLOBALJCTFLOW_KNOWN.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTPRESSURE_KNOWNlink.Command = Me.TB_EDIT_GLOBALJCTPRESSURE_KNOWN
        Me.TB_EDIT_GLOBALJCTPRESSURE_KNOWNlink.SortOrder = 3
        Me.TB_EDIT_GLOBALJCTPRESSURE_KNOWN.Name = "TB_EDIT_GLOBALJCTPRESSURE_KNOWN"
        Me.TB_EDIT_GLOBALJCTPRESSURE_KNOWN.Text = "&Assigned Pressures..."
        Me.TB_EDIT_GLOBALJCTPRESSURE_KNOWN.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTELBOWlink.Command = Me.TB_EDIT_GLOBALJCTELBOW
        Me.TB_EDIT_GLOBALJCTELBOWlink.SortOrder = 4
        Me.TB_EDIT_GLOBALJCTELBOW.Name = "TB_EDIT_GLOBALJCTELBOW"
        Me.TB_EDIT_GLOBALJCTELBOW.Text = "&Bends..."
        Me.TB_EDIT_GLOBALJCTELBOW.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTBRANCHlink.Command = Me.TB_EDIT_GLOBALJCTBRANCH
        Me.TB_EDIT_GLOBALJCTBRANCHlink.SortOrder = 5
        Me.TB_EDIT_GLOBALJCTBRANCH.Name = "TB_EDIT_GLOBALJCTBRANCH"
        Me.TB_EDIT_GLOBALJCTBRANCH.Text = "Branc&hes..."
        Me.TB_EDIT_GLOBALJCTBRANCH.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTCHECK_VALVElink.Command = Me.TB_EDIT_GLOBALJCTCHECK_VALVE
        Me.TB_EDIT_GLOBALJCTCHECK_VALVElink.SortOrder = 6
        Me.TB_EDIT_GLOBALJCTCHECK_VALVE.Name = "TB_EDIT_GLOBALJCTCHECK_VALVE"
        Me.TB_EDIT_GLOBALJCTCHECK_VALVE.Text = "Chec&k Valves..."
        Me.TB_EDIT_GLOBALJCTCHECK_VALVE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTCONTROL_VALVElink.Command = Me.TB_EDIT_GLOBALJCTCONTROL_VALVE
        Me.TB_EDIT_GLOBALJCTCONTROL_VALVElink.SortOrder = 7
        Me.TB_EDIT_GLOBALJCTCONTROL_VALVE.Name = "TB_EDIT_GLOBALJCTCONTROL_VALVE"
        Me.TB_EDIT_GLOBALJCTCONTROL_VALVE.Text = "&Control Valves..."
        Me.TB_EDIT_GLOBALJCTCONTROL_VALVE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTDEAD_ENDlink.Command = Me.TB_EDIT_GLOBALJCTDEAD_END
        Me.TB_EDIT_GLOBALJCTDEAD_ENDlink.SortOrder = 8
        Me.TB_EDIT_GLOBALJCTDEAD_END.Name = "TB_EDIT_GLOBALJCTDEAD_END"
        Me.TB_EDIT_GLOBALJCTDEAD_END.Text = "&Dead Ends..."
        Me.TB_EDIT_GLOBALJCTDEAD_END.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTGAS_ACCUMULATORLINK.Command = Me.TB_EDIT_GLOBALJCTGAS_ACCUMULATOR
        Me.TB_EDIT_GLOBALJCTGAS_ACCUMULATORLINK.SortOrder = 9
        Me.TB_EDIT_GLOBALJCTGAS_ACCUMULATOR.Name = "TB_EDIT_GLOBALJCTGAS_ACCUMULATOR"
        Me.TB_EDIT_GLOBALJCTGAS_ACCUMULATOR.Text = "Gas Accu&mulators..."
        Me.TB_EDIT_GLOBALJCTGAS_ACCUMULATOR.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTGENCOMPlink.Command = Me.TB_EDIT_GLOBALJCTGENCOMP
        Me.TB_EDIT_GLOBALJCTGENCOMPlink.SortOrder = 10
        Me.TB_EDIT_GLOBALJCTGENCOMP.Name = "TB_EDIT_GLOBALJCTGENCOMP"
        Me.TB_EDIT_GLOBALJCTGENCOMP.Text = "Ge&neral Components..."
        Me.TB_EDIT_GLOBALJCTGENCOMP.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTHEAT_EXCHlink.Command = Me.TB_EDIT_GLOBALJCTHEAT_EXCH
        Me.TB_EDIT_GLOBALJCTHEAT_EXCHlink.SortOrder = 11
        Me.TB_EDIT_GLOBALJCTHEAT_EXCH.Name = "TB_EDIT_GLOBALJCTHEAT_EXCH"
        Me.TB_EDIT_GLOBALJCTHEAT_EXCH.Text = "Heat E&xchangers..."
        Me.TB_EDIT_GLOBALJCTHEAT_EXCH.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTJET_PUMPlink.Command = Me.TB_EDIT_GLOBALJCTJET_PUMP
        Me.TB_EDIT_GLOBALJCTJET_PUMPlink.SortOrder = 12
        Me.TB_EDIT_GLOBALJCTJET_PUMP.Name = "TB_EDIT_GLOBALJCTJET_PUMP"
        Me.TB_EDIT_GLOBALJCTJET_PUMP.Text = "&Jet Pumps..."
        Me.TB_EDIT_GLOBALJCTJET_PUMP.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATORlink.Command = Me.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR
        Me.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATORlink.SortOrder = 13
        Me.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR.Name = "TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR"
        Me.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR.Text = "Li&quid Accumulators..."
        Me.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTORIFICElink.Command = Me.TB_EDIT_GLOBALJCTORIFICE
        Me.TB_EDIT_GLOBALJCTORIFICElink.SortOrder = 14
        Me.TB_EDIT_GLOBALJCTORIFICE.Name = "TB_EDIT_GLOBALJCTORIFICE"
        Me.TB_EDIT_GLOBALJCTORIFICE.Text = "Ori&fices..."
        Me.TB_EDIT_GLOBALJCTORIFICE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTPUMPlink.Command = Me.TB_EDIT_GLOBALJCTPUMP
        Me.TB_EDIT_GLOBALJCTPUMPlink.SortOrder = 15
        Me.TB_EDIT_GLOBALJCTPUMP.Name = "TB_EDIT_GLOBALJCTPUMP"
        Me.TB_EDIT_GLOBALJCTPUMP.Text = "&Pumps..."
        Me.TB_EDIT_GLOBALJCTPUMP.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTRELIEF_VALVElink.Command = Me.TB_EDIT_GLOBALJCTRELIEF_VALVE
        Me.TB_EDIT_GLOBALJCTRELIEF_VALVElink.SortOrder = 16
        Me.TB_EDIT_GLOBALJCTRELIEF_VALVE.Name = "TB_EDIT_GLOBALJCTRELIEF_VALVE"
        Me.TB_EDIT_GLOBALJCTRELIEF_VALVE.Text = "&Relief Valves..."
        Me.TB_EDIT_GLOBALJCTRELIEF_VALVE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTRESERVOIRlink.Command = Me.TB_EDIT_GLOBALJCTRESERVOIR
        Me.TB_EDIT_GLOBALJCTRESERVOIRlink.SortOrder = 17
        Me.TB_EDIT_GLOBALJCTRESERVOIR.Name = "TB_EDIT_GLOBALJCTRESERVOIR"
        Me.TB_EDIT_GLOBALJCTRESERVOIR.Text = "R&eservoirs..."
        Me.TB_EDIT_GLOBALJCTRESERVOIR.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTSCREEN_LOSSlink.Command = Me.TB_EDIT_GLOBALJCTSCREEN_LOSS
        Me.TB_EDIT_GLOBALJCTSCREEN_LOSSlink.SortOrder = 18
        Me.TB_EDIT_GLOBALJCTSCREEN_LOSS.Name = "TB_EDIT_GLOBALJCTSCREEN_LOSS"
        Me.TB_EDIT_GLOBALJCTSCREEN_LOSS.Text = "&Screens..."
        Me.TB_EDIT_GLOBALJCTSCREEN_LOSS.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTSEPARATORlink.Command = Me.TB_EDIT_GLOBALJCTSEPARATOR
        Me.TB_EDIT_GLOBALJCTSEPARATORlink.SortOrder = 19
        Me.TB_EDIT_GLOBALJCTSEPARATOR.Name = "TB_EDIT_GLOBALJCTSEPARATOR"
        Me.TB_EDIT_GLOBALJCTSEPARATOR.Text = "&Separators..."
        Me.TB_EDIT_GLOBALJCTSEPARATOR.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTSPRAYlink.Command = Me.TB_EDIT_GLOBALJCTSPRAY
        Me.TB_EDIT_GLOBALJCTSPRAYlink.SortOrder = 20
        Me.TB_EDIT_GLOBALJCTSPRAY.Name = "TB_EDIT_GLOBALJCTSPRAY"
        Me.TB_EDIT_GLOBALJCTSPRAY.Text = "S&pray Discharges..."
        Me.TB_EDIT_GLOBALJCTSPRAY.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTSURGE_TANKlink.Command = Me.TB_EDIT_GLOBALJCTSURGE_TANK
        Me.TB_EDIT_GLOBALJCTSURGE_TANKlink.SortOrder = 21
        Me.TB_EDIT_GLOBALJCTSURGE_TANK.Name = "TB_EDIT_GLOBALJCTSURGE_TANK"
        Me.TB_EDIT_GLOBALJCTSURGE_TANK.Text = "Surge Ta&nks..."
        Me.TB_EDIT_GLOBALJCTSURGE_TANK.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTTEE_AND_WYElink.Command = Me.TB_EDIT_GLOBALJCTTEE_AND_WYE
        Me.TB_EDIT_GLOBALJCTTEE_AND_WYElink.SortOrder = 22
        Me.TB_EDIT_GLOBALJCTTEE_AND_WYE.Name = "TB_EDIT_GLOBALJCTTEE_AND_WYE"
        Me.TB_EDIT_GLOBALJCTTEE_AND_WYE.Text = "&Tee/Wyes..."
        Me.TB_EDIT_GLOBALJCTTEE_AND_WYE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTTHREEWAY_VALVElink.Command = Me.TB_EDIT_GLOBALJCTTHREEWAY_VALVE
        Me.TB_EDIT_GLOBALJCTTHREEWAY_VALVElink.SortOrder = 23
        Me.TB_EDIT_GLOBALJCTTHREEWAY_VALVE.Name = "TB_EDIT_GLOBALJCTTHREEWAY_VALVE"
        Me.TB_EDIT_GLOBALJCTTHREEWAY_VALVE.Text = "&Three Way Valves..."
        Me.TB_EDIT_GLOBALJCTTHREEWAY_VALVE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTVACUUM_VALVElink.Command = Me.TB_EDIT_GLOBALJCTVACUUM_VALVE
        Me.TB_EDIT_GLOBALJCTVACUUM_VALVElink.SortOrder = 24
        Me.TB_EDIT_GLOBALJCTVACUUM_VALVE.Name = "TB_EDIT_GLOBALJCTVACUUM_VALVE"
        Me.TB_EDIT_GLOBALJCTVACUUM_VALVE.Text = "Vac&uum Breaker Valves..."
        Me.TB_EDIT_GLOBALJCTVACUUM_VALVE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTVALVElink.Command = Me.TB_EDIT_GLOBALJCTVALVE
        Me.TB_EDIT_GLOBALJCTVALVElink.SortOrder = 25
        Me.TB_EDIT_GLOBALJCTVALVE.Name = "TB_EDIT_GLOBALJCTVALVE"
        Me.TB_EDIT_GLOBALJCTVALVE.Text = "&Valves..."
        Me.TB_EDIT_GLOBALJCTVALVE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTVENTURIlink.Command = Me.TB_EDIT_GLOBALJCTVENTURI
        Me.TB_EDIT_GLOBALJCTVENTURIlink.SortOrder = 26
        Me.TB_EDIT_GLOBALJCTVENTURI.Name = "TB_EDIT_GLOBALJCTVENTURI"
        Me.TB_EDIT_GLOBALJCTVENTURI.Text = "Vent&uris..."
        Me.TB_EDIT_GLOBALJCTVENTURI.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTVOLUME_BALANCElink.Command = Me.TB_EDIT_GLOBALJCTVOLUME_BALANCE
        Me.TB_EDIT_GLOBALJCTVOLUME_BALANCElink.SortOrder = 27
        Me.TB_EDIT_GLOBALJCTVOLUME_BALANCE.Name = "TB_EDIT_GLOBALJCTVOLUME_BALANCE"
        Me.TB_EDIT_GLOBALJCTVOLUME_BALANCE.Text = "Vo&lume Balances..."
        Me.TB_EDIT_GLOBALJCTVOLUME_BALANCE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTWEIRlink.Command = Me.TB_EDIT_GLOBALJCTWEIR
        Me.TB_EDIT_GLOBALJCTWEIRlink.SortOrder = 28
        Me.TB_EDIT_GLOBALJCTWEIR.Name = "TB_EDIT_GLOBALJCTWEIR"
        Me.TB_EDIT_GLOBALJCTWEIR.Text = "We&irs..."
        Me.TB_EDIT_GLOBALJCTWEIR.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_EDIT_GLOBALJCTCOMMONlink.Command = Me.TB_EDIT_GLOBALJCTCOMMON
        Me.TB_EDIT_GLOBALJCTCOMMONlink.Delimiter = True
        Me.TB_EDIT_GLOBALJCTCOMMONlink.SortOrder = 29
        Me.TB_EDIT_GLOBALJCTCOMMON.Name = "TB_EDIT_GLOBALJCTCOMMON"
        Me.TB_EDIT_GLOBALJCTCOMMON.Shortcut = System.Windows.Forms.Shortcut.CtrlJ
        Me.TB_EDIT_GLOBALJCTCOMMON.Text = "C&ommon Data..."
        Me.TB_EDIT_GLOBALJCTCOMMON.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_GE_GlobalJunctionEditGEM.Name = "tb_GE_GlobalJunctionEditGEM"
        Me.tb_GE_GlobalJunctionEditGEM.Text = "Global &Junction Edit"
        Me.tb_GE_GlobalJunctionEditGEM.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.ts_sm_Edit_Flow_Path.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Edit_SFP_PipesOnlylink, Me.tb_Edit_SFP_JunctionsOnlylink, Me.tb_Edit_SFP_AllObjectsExcludinglink, Me.tb_Edit_SFP_AllObjectsIncludinglink})
        Me.ts_sm_Edit_Flow_Path.HideNonRecentLinks = False
        Me.ts_sm_Edit_Flow_Path.Image = My.Resources.Resources.ti_tb_Workspace_SelectFlowPath
        Me.ts_sm_Edit_Flow_Path.Name = "ts_sm_Edit_Flow_Path"
        Me.ts_sm_Edit_Flow_Path.Text = "Select Flo&w Path"
        Me.ts_sm_Edit_Flow_Path.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Edit_SFP_PipesOnlylink.Command = Me.tb_Edit_SFP_PipesOnly
        Me.tb_Edit_SFP_PipesOnly.Name = "tb_Edit_SFP_PipesOnly"
        Me.tb_Edit_SFP_PipesOnly.Text = "&Select Pipes Only"
        Me.tb_Edit_SFP_PipesOnly.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Edit_SFP_JunctionsOnlylink.Command = Me.tb_Edit_SFP_JunctionsOnly
        Me.tb_Edit_SFP_JunctionsOnly.Name = "tb_Edit_SFP_JunctionsOnly"
        Me.tb_Edit_SFP_JunctionsOnly.Text = "&Select Junctions Only"
        Me.tb_Edit_SFP_JunctionsOnly.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Edit_SFP_AllObjectsExcludinglink.Command = Me.tb_Edit_SFP_AllObjectsExcluding
        Me.tb_Edit_SFP_AllObjectsExcluding.Name = "tb_Edit_SFP_AllObjectsExcluding"
        Me.tb_Edit_SFP_AllObjectsExcluding.Shortcut = System.Windows.Forms.Shortcut.F8
        Me.tb_Edit_SFP_AllObjectsExcluding.Text = "Select All Objects &Excluding Endpoints"
        Me.tb_Edit_SFP_AllObjectsExcluding.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Edit_SFP_AllObjectsIncludinglink.Command = Me.tb_Edit_SFP_AllObjectsIncluding
        Me.tb_Edit_SFP_AllObjectsIncluding.Name = "tb_Edit_SFP_AllObjectsIncluding"
        Me.tb_Edit_SFP_AllObjectsIncluding.Text = "Select All Objects &Including Endpoints"
        Me.tb_Edit_SFP_AllObjectsIncluding.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.ts_sm_Arrange_Segments.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.TB_ARRANGE_SEGMENTPIPE_ADDlink, Me.TB_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLElink, Me.TB_ARRANGE_SEGMENTPIPE_ADD_MULTILink, Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONElink, Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALLlink})
        Me.ts_sm_Arrange_Segments.HideNonRecentLinks = False
        Me.ts_sm_Arrange_Segments.Image = My.Resources.Resources.ti_tb_Workspace_AddRemoveSegment
        Me.ts_sm_Arrange_Segments.Name = "ts_sm_Arrange_Segments"
        Me.ts_sm_Arrange_Segments.ShowToolTips = True
        Me.ts_sm_Arrange_Segments.Text = "Add/Remove &Segments"
        Me.ts_sm_Arrange_Segments.UserData = "1"
        Me.ts_sm_Arrange_Segments.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_ARRANGE_SEGMENTPIPE_ADDlink.Command = Me.TB_ARRANGE_SEGMENTPIPE_ADD_ONE
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_ONE.Name = "TB_ARRANGE_SEGMENTPIPE_ADD_ONE"
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_ONE.Shortcut = System.Windows.Forms.Shortcut.CtrlY
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_ONE.Text = "&Add Segment"
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_ONE.UserData = "1"
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLElink.Command = Me.TB_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLElink.SortOrder = 1
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.SegmentTopLink, Me.SegmentBottomLink})
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE.HideNonRecentLinks = False
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE.Name = "TB_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE"
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE.Text = "Add Segment at Right Angle"
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.SegmentTopLink.Command = Me.SegmentTop
        Me.SegmentTop.Name = "SegmentTop"
        Me.SegmentTop.Text = "Top"
        Me.SegmentBottomLink.Command = Me.SegmentBottom
        Me.SegmentBottomLink.SortOrder = 1
        Me.SegmentBottom.Name = "SegmentBottom"
        Me.SegmentBottom.Text = "Bottom"
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_MULTILink.Command = Me.TB_ARRANGE_SEGMENTPIPE_ADD_MULTI
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_MULTILink.SortOrder = 2
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_MULTI.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.Segment2Link, Me.Segment4Link, Me.Segment3Link, Me.Segment5Link})
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_MULTI.HideNonRecentLinks = False
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_MULTI.Name = "TB_ARRANGE_SEGMENTPIPE_ADD_MULTI"
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_MULTI.Text = "Add Multiple Segments"
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_MULTI.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.Segment2Link.Command = Me.Segment2
        Me.Segment2.Name = "Segment2"
        Me.Segment2.Text = "2"
        Me.Segment2.UserData = "2"
        Me.Segment4Link.Command = Me.Segment4
        Me.Segment4Link.SortOrder = 1
        Me.Segment4.Name = "Segment4"
        Me.Segment4.Text = "4"
        Me.Segment4.UserData = "4"
        Me.Segment3Link.Command = Me.Segment3
        Me.Segment3Link.SortOrder = 2
        Me.Segment3.Name = "Segment3"
        Me.Segment3.Text = "8"
        Me.Segment3.UserData = "8"
        Me.Segment5Link.Command = Me.Segment5
        Me.Segment5Link.SortOrder = 3
        Me.Segment5.Name = "Segment5"
        Me.Segment5.Text = "10"
        Me.Segment5.UserData = "10"
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONElink.Command = Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONElink.Delimiter = True
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONElink.SortOrder = 3
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE.Name = "TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE"
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE.Text = "Remove Segment"
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE.UserData = "-1"
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALLlink.Command = Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALLlink.SortOrder = 4
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL.Image = My.Resources.Resources.ti_TB_ARRANGE_SEGMENTPIPE_REMOVE
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL.Name = "TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL"
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL.Text = "&Remove All Segments"
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL.UserData = 0
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_ARRANGE_SEGMENTPIPE_ADD.Image = My.Resources.Resources.ti_TB_ARRANGE_SEGMENTPIPE_ADD
        Me.TB_ARRANGE_SEGMENTPIPE_ADD.Name = "TB_ARRANGE_SEGMENTPIPE_ADD"
        Me.TB_ARRANGE_SEGMENTPIPE_ADD.Text = "&Add"
        Me.TB_ARRANGE_SEGMENTPIPE_ADD.UserData = 1
        Me.TB_ARRANGE_SEGMENTPIPE_ADD.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.TB_ARRANGE_SEGMENTPIPE_MANAGER.Image = My.Resources.Resources.ti_TB_ARRANGE_SEGMENTPIPE_MANAGER
        Me.TB_ARRANGE_SEGMENTPIPE_MANAGER.Name = "TB_ARRANGE_SEGMENTPIPE_MANAGER"
        Me.TB_ARRANGE_SEGMENTPIPE_MANAGER.Text = "&Manager..."
        Me.TB_ARRANGE_SEGMENTPIPE_MANAGER.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_AlignLeft.Image = My.Resources.Resources.aft16_Object_Align
        Me.tb_AlignLeft.Name = "tb_AlignLeft"
        Me.tb_AlignLeft.Text = "&Lefts"
        Me.tb_AlignLeft.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_AlignCenter.Image = My.Resources.Resources.aft16_Object_Align_Center
        Me.tb_AlignCenter.Name = "tb_AlignCenter"
        Me.tb_AlignCenter.Text = "&Centers"
        Me.tb_AlignCenter.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_AlignRight.Image = My.Resources.Resources.aft16_Object_Align_Right
        Me.tb_AlignRight.Name = "tb_AlignRight"
        Me.tb_AlignRight.Text = "&Rights"
        Me.tb_AlignRight.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_AlignTop.Image = My.Resources.Resources.aft16_Object_Align_Top
        Me.tb_AlignTop.Name = "tb_AlignTop"
        Me.tb_AlignTop.Text = "&Tops"
        Me.tb_AlignTop.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_AlignMiddle.Image = My.Resources.Resources.aft16_Object_Align_Middle
        Me.tb_AlignMiddle.Name = "tb_AlignMiddle"
        Me.tb_AlignMiddle.Text = "&Middles"
        Me.tb_AlignMiddle.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_AlignBottom.Image = My.Resources.Resources.aft16_Object_Align_Bottom
        Me.tb_AlignBottom.Name = "tb_AlignBottom"
        Me.tb_AlignBottom.Text = "&Bottoms"
        Me.tb_AlignBottom.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.ts_Align.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_AlignLeftlink, Me.tb_AlignCenterlink, Me.tb_AlignRightlink, Me.tb_AlignToplink, Me.tb_AlignMiddlelink, Me.tb_AlignBottomlink})
        Me.ts_Align.HideNonRecentLinks = False
        Me.ts_Align.Image = My.Resources.Resources.aft16_Object_Align
        Me.ts_Align.Name = "ts_Align"
        Me.ts_Align.ShowToolTips = True
        Me.ts_Align.Text = "Align"
        Me.ts_Align.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_AlignLeftlink.Command = Me.tb_AlignLeft
        Me.tb_AlignCenterlink.Command = Me.tb_AlignCenter
        Me.tb_AlignRightlink.Command = Me.tb_AlignRight
        Me.tb_AlignToplink.Command = Me.tb_AlignTop
        Me.tb_AlignToplink.Delimiter = True
        Me.tb_AlignMiddlelink.Command = Me.tb_AlignMiddle
        Me.tb_AlignBottomlink.Command = Me.tb_AlignBottom
        Me.tb_Optimization_PipeParameters.Image = My.Resources.Resources.ti_tb_Optimization_PipeParameters
        Me.tb_Optimization_PipeParameters.Name = "tb_Optimization_PipeParameters"
        Me.tb_Optimization_PipeParameters.Text = "&Pipe Parameters..."
        Me.tb_Optimization_PipeParameters.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Optimization_PumpParameters.Image = My.Resources.Resources.ti_tb_Optimization_PumpParameters
        Me.tb_Optimization_PumpParameters.Name = "tb_Optimization_PumpParameters"
        Me.tb_Optimization_PumpParameters.Text = "P&ump Parameters..."
        Me.tb_Optimization_PumpParameters.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Optimization_ControlValveParameters.Image = My.Resources.Resources.ti_tb_Optimization_ControlValveParameters
        Me.tb_Optimization_ControlValveParameters.Name = "tb_Optimization_ControlValveParameters"
        Me.tb_Optimization_ControlValveParameters.Text = "&Control Valve Parameters..."
        Me.tb_Optimization_ControlValveParameters.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Optimization_GeneralJunctionParameters.Image = My.Resources.Resources.ti_tb_Optimization_GeneralJunctionParameters
        Me.tb_Optimization_GeneralJunctionParameters.Name = "tb_Optimization_GeneralJunctionParameters"
        Me.tb_Optimization_GeneralJunctionParameters.Text = "General &Junction Parameters..."
        Me.tb_Optimization_GeneralJunctionParameters.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Optimization_Linking.Image = My.Resources.Resources.ti_tb_Optimization_Linking
        Me.tb_Optimization_Linking.Name = "tb_Optimization_Linking"
        Me.tb_Optimization_Linking.Text = "&Link Selected Pipes..."
        Me.tb_Optimization_Linking.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Optimization_ColorLinks.Image = My.Resources.Resources.ti_tb_Optimization_ColorLinks
        Me.tb_Optimization_ColorLinks.Name = "tb_Optimization_ColorLinks"
        Me.tb_Optimization_ColorLinks.Text = "Colo&r Linked Pipes"
        Me.tb_Optimization_ColorLinks.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Optimization_Summary.Image = My.Resources.Resources.ti_tb_Optimization_Summary
        Me.tb_Optimization_Summary.Name = "tb_Optimization_Summary"
        Me.tb_Optimization_Summary.Text = "&Optimization Summary..."
        Me.tb_Optimization_Summary.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.ts_Optimization.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Optimization_PipeParameterslink, Me.tb_Optimization_PumpParameterslink, Me.tb_Optimization_ControlValveParameterslink, Me.tb_Optimization_GeneralJunctionParameterslink, Me.tb_Optimization_Linkinglink, Me.tb_Optimization_ColorLinkslink, Me.tb_Optimization_Summarylink})
        Me.ts_Optimization.HideNonRecentLinks = False
        Me.ts_Optimization.Name = "ts_Optimization"
        Me.ts_Optimization.ShowToolTips = True
        Me.ts_Optimization.Text = "O&ptimization"
        Me.ts_Optimization.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Optimization_PipeParameterslink.Command = Me.tb_Optimization_PipeParameters
        Me.tb_Optimization_PumpParameterslink.Command = Me.tb_Optimization_PumpParameters
        Me.tb_Optimization_ControlValveParameterslink.Command = Me.tb_Optimization_ControlValveParameters
        Me.tb_Optimization_GeneralJunctionParameterslink.Command = Me.tb_Optimization_GeneralJunctionParameters
        Me.tb_Optimization_Linkinglink.Command = Me.tb_Optimization_Linking
        Me.tb_Optimization_ColorLinkslink.Command = Me.tb_Optimization_ColorLinks
        Me.tb_Optimization_Summarylink.Command = Me.tb_Optimization_Summary
        Me.tb_Analysis_SolutionControl.Image = My.Resources.Resources.ti_tb_Analysis_SolutionControl
        Me.tb_Analysis_SolutionControl.Name = "tb_Analysis_SolutionControl"
        Me.tb_Analysis_SolutionControl.Text = "&Solution Control..."
        Me.tb_Analysis_SolutionControl.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_View_OutputControl.Image = My.Resources.Resources.aft16_Datasheet_Edit
        Me.tb_View_OutputControl.Name = "tb_View_OutputControl"
        Me.tb_View_OutputControl.Text = "&Output Control..."
        Me.tb_View_OutputControl.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Analysis_SystemProperties.Image = My.Resources.Resources.Beaker
        Me.tb_Analysis_SystemProperties.Name = "tb_Analysis_SystemProperties"
        Me.tb_Analysis_SystemProperties.Text = "S&ystem Properties..."
        Me.tb_Analysis_SystemProperties.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Analysis_OptimizationControl.Image = My.Resources.Resources.aft16_Function
        Me.tb_Analysis_OptimizationControl.Name = "tb_Analysis_OptimizationControl"
        Me.tb_Analysis_OptimizationControl.Text = "O&ptimization Control..."
        Me.tb_Analysis_OptimizationControl.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Analysis_CostSettings.Image = My.Resources.Resources.ti_tb_Analysis_CostSettings
        Me.tb_Analysis_CostSettings.Name = "tb_Analysis_CostSettings"
        Me.tb_Analysis_CostSettings.Text = "&Cost Settings..."
        Me.tb_Analysis_CostSettings.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
        Me.tb_Analysis_TransientControl.Image = My.Resources.Resources.ti_tb_Analysis_TransientControl
        Me.tb_Analysis_TransientControl.Name = "tb_Analysis_TransientControl"
        Me.tb_Analysis_TransientControl.Text = "&Transient Control..."

    End Sub


End Class
