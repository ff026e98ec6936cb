' Declares this form's input controls as fields: text boxes paired with labels, three group boxes,
' and three combo boxes of the AFTComboBox type. It also declares a property holding an
' OptimizationControlForm. The WithEvents modifier lets methods of the class attach to these
' controls' events through Handles clauses.
Partial Class AdvOptCtrl
    Inherits System.Windows.Forms.Form

    Public WithEvents LBL_GAMutationRate As System.Windows.Forms.Label
    Public WithEvents TXT_GACrossoverRate As System.Windows.Forms.TextBox
    Public WithEvents LBL_GACrossoverRate As System.Windows.Forms.Label
    Public WithEvents TXT_GARandomNumberSeed As System.Windows.Forms.TextBox
    Public WithEvents LBL_GARandomNumberSeed As System.Windows.Forms.Label
    Public WithEvents FRM_Population As System.Windows.Forms.GroupBox
    Public WithEvents TXT_GAPopulation As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Friend rather than Public, so this combo box, like the two print combo boxes, is reachable
    ''' only from code in the same assembly.
    ''' </summary>
    Friend WithEvents CMB_GANumDiscreteAboveOptimum As CodeBase.AFTComboBox
    Public WithEvents TXT_GAPopulationMultiplier As System.Windows.Forms.TextBox
    Public WithEvents LBL_GANumDiscreteAboveOptimum As System.Windows.Forms.Label
    Public WithEvents FRM_Constraints As System.Windows.Forms.GroupBox
    Public WithEvents TXT_ActiveConstraintTol As System.Windows.Forms.TextBox
    Public WithEvents LBL_ActiveConstraintTol As System.Windows.Forms.Label
    Public WithEvents TXT_ViolatedConstraintTol As System.Windows.Forms.TextBox
    Public WithEvents LBL_ViolatedConstraintTol As System.Windows.Forms.Label
    Public WithEvents FRM_Print As System.Windows.Forms.GroupBox
    Friend WithEvents CMB_DebugSeparator As CodeBase.AFTComboBox
    Friend WithEvents CMB_IPRINT As CodeBase.AFTComboBox
    Public WithEvents LBL_Description As System.Windows.Forms.Label

    ''' <summary>
    ''' Auto-implemented, so it holds whichever OptimizationControlForm is assigned and stays
    ''' Nothing until then.
    ''' </summary>
    Friend Property OptControlForm As OptimizationControlForm

End Class
