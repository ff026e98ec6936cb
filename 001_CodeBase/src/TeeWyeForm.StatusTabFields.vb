' Declares form controls (docking tab pages, a tab container, a list box, labels and a panel), all
' WithEvents so that methods in the class can bind to their events with Handles clauses.
Imports C1.Win.C1FlexGrid
Partial Friend Class TeeWyeForm
    Inherits System.Windows.Forms.Form

    Public WithEvents TAB_Notes As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents LST_Undefined As AFTListBox
    Public WithEvents LBL_Undefined As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_4 As System.Windows.Forms.Panel
    Public WithEvents TAB_Status As C1.Win.C1Command.C1DockingTabPage
    ''' <summary>
    ''' A whole C1DockingTab control, not a single page like TAB_Notes and TAB_Status.
    ''' </summary>
    Public WithEvents TAB_Specs As C1.Win.C1Command.C1DockingTab


    Public WithEvents LBL_CustomList As System.Windows.Forms.Label
    Public WithEvents LBL_SameAs As System.Windows.Forms.Label
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    Public WithEvents LBL_Name As System.Windows.Forms.Label
    Public WithEvents LBL_JctNumber As System.Windows.Forms.Label

End Class
