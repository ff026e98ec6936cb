Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        GraphDataLoaded = False
        TransientDataExists = False
        AORPORProc = New Graph.AORPORProcessor()
        tip = New C1.Win.C1SuperTooltip.C1SuperTooltip()
        lasttip = ""
        tt = New System.Windows.Forms.ToolTip()
        currentToolTipText = ""
        InitializeComponent()
        CommonControls.InitListControls(Me)
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not aj Then aj = True
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents chk_PvSShowCompositePumpCurves As System.Windows.Forms.CheckBox
    Public WithEvents btn_PvSCurveGenerationHelp As System.Windows.Forms.Button
    Public WithEvents chk_PvSShowIndividualPumpCurves As System.Windows.Forms.CheckBox
    Public WithEvents opt_PvSFlowRangeAutomatic As System.Windows.Forms.RadioButton
    Public WithEvents opt_PvSFlowRangeUser As System.Windows.Forms.RadioButton
    Public WithEvents lbl_PvSFlowStartUnits As System.Windows.Forms.Label
    Public WithEvents pnl_PvSFlowRange As System.Windows.Forms.Panel
    Public WithEvents chk_PvSValveStateChanges As System.Windows.Forms.CheckBox
    Public WithEvents btn_PvSSelectAllControlValves As System.Windows.Forms.Button
    Public WithEvents btn_PvSSelectNoneControlValves As System.Windows.Forms.Button
    Public WithEvents chklst_PvSMultiplePumps As CodeBase.AFTCheckedListBox
    Public WithEvents cmb_PvSDataPoints As CodeBase.AFTComboBox
    Public WithEvents chklst_PvSControlValves As CodeBase.AFTCheckedListBox
    Public WithEvents btn_PvSSelectAllPumps As System.Windows.Forms.Button
    Public WithEvents btn_PvSSelectNonePumps As System.Windows.Forms.Button
    Public WithEvents lst_PvSSinglePumps As CodeBase.AFTListBox
    Public WithEvents lbl_PvSDataPoints As System.Windows.Forms.Label
    Public WithEvents tab_PvS As DevExpress.XtraTab.XtraTabPage
    Public WithEvents tab_SystemCurve As DevExpress.XtraTab.XtraTabPage
    Public WithEvents cmb_TransientPipeYUnits As CodeBase.AFTComboBox
    Public WithEvents cmb_TransientPipeXUnits As CodeBase.AFTComboBox
    Public WithEvents lst_TransientPipeSections As CodeBase.AFTListBox
    Public WithEvents btn_TransientPipeSelectAddPipe As System.Windows.Forms.Button
    Public WithEvents btn_TransientPipeSelectRemovePipe As System.Windows.Forms.Button
    Public WithEvents btn_TransientPipeSelectClearPipes As System.Windows.Forms.Button
    Public WithEvents TVW_TransientPipeSelect As System.Windows.Forms.TreeView
    Public WithEvents lbl_TransientPipePipe As System.Windows.Forms.Label
    Public WithEvents lbl_TransientPipeSection As System.Windows.Forms.Label
    Public WithEvents lbl_TransientPipeSectionHeader As System.Windows.Forms.Label
    Public WithEvents opt_TransientPipeStartStoptimeAllTimes As System.Windows.Forms.RadioButton
    Public WithEvents opt_TransientPipeStartStoptimeUserSpecified As System.Windows.Forms.RadioButton
    Public WithEvents txt_TransientPipeStartTime As System.Windows.Forms.TextBox
    Public WithEvents txt_TransientPipeStoptime As System.Windows.Forms.TextBox
    Public WithEvents lbl_TransientPipeTimes As System.Windows.Forms.Label
    Public WithEvents pnl_TransientPipeTimeFrame As System.Windows.Forms.Panel
    Public WithEvents lbl_TransientPipeParameterY2 As System.Windows.Forms.Label
    Public WithEvents lbl_TransientPipeXUnits As System.Windows.Forms.Label
    Public WithEvents tab_TransientPipe As DevExpress.XtraTab.XtraTabPage
    Public WithEvents opt_TransientJunctionsTimeUserSpecified As System.Windows.Forms.RadioButton
    Public WithEvents opt_TransientJunctionsTimeAllTimes As System.Windows.Forms.RadioButton
    Public WithEvents txt_TransientJunctionsStoptime As System.Windows.Forms.TextBox
    Public WithEvents txt_TransientJunctionsStartTime As System.Windows.Forms.TextBox
    Public WithEvents pnl_TransientJunctionsTimeFrame As System.Windows.Forms.Panel
    Public WithEvents btn_TransientJunctionsRemoveJunction As System.Windows.Forms.Button
    Public WithEvents lst_TransientJunctions As CodeBase.AFTListBox
End Class
