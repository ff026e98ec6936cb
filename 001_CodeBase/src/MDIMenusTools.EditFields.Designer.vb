Partial Class MDI_Form
    Inherits System.Windows.Forms.Form

    Friend WithEvents C1D As C1.Win.C1Command.C1CommandDock
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents ts_Edit_Global As C1.Win.C1Command.C1ContextMenu


    Friend WithEvents tb_GE_GlobalPipeEditlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_GE_GlobalPipeEdit As C1.Win.C1Command.C1CommandMenu


    Friend WithEvents tb_GE_GlobalJunctionEditGEMlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_GE_GlobalJunctionEditGEM As C1.Win.C1Command.C1ContextMenu

    Friend WithEvents ts_sm_Edit_Global_Junction As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents TB_EDIT_GLOBALJUNCTIONEDIT_CURRENTlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTAREA_CHANGElink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTAREA_CHANGE As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTFLOW_KNOWNlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTFLOW_KNOWN As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTPRESSURE_KNOWNlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTPRESSURE_KNOWN As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTELBOWlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTELBOW As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTBRANCHlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTBRANCH As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTCHECK_VALVElink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTCHECK_VALVE As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTCONTROL_VALVElink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTCONTROL_VALVE As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTDEAD_ENDlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTDEAD_END As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTGENCOMPlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTGENCOMP As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTHEAT_EXCHlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTHEAT_EXCH As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTJET_PUMPlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTJET_PUMP As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTORIFICElink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTORIFICE As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTPUMPlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTPUMP As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTRELIEF_VALVElink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTRELIEF_VALVE As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTRESERVOIRlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTRESERVOIR As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTSCREEN_LOSSlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTSCREEN_LOSS As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTSPRAYlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTSPRAY As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTTEE_AND_WYElink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTTEE_AND_WYE As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTTHREEWAY_VALVElink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTTHREEWAY_VALVE As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTVALVElink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTVALVE As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTVENTURIlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTVENTURI As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTVOLUME_BALANCElink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTVOLUME_BALANCE As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTCOMMONlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTCOMMON As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents ts_sm_Edit_Flow_Path As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_Edit_SFP_PipesOnlylink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Edit_SFP_PipesOnly As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Edit_SFP_JunctionsOnlylink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Edit_SFP_JunctionsOnly As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Edit_SFP_AllObjectsExcludinglink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Edit_SFP_AllObjectsExcluding As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Edit_SFP_AllObjectsIncludinglink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Edit_SFP_AllObjectsIncluding As C1.Win.C1Command.C1CommandMenu
End Class
