' Declares the loss-entry form's controls, two per-category arrays, and its designer-style
' construction and disposal. Every control field is declared WithEvents so its events can be bound
' with Handles clauses. The controls fall into a summary tab page (list, totals and pipe details)
' and category tab pages for bends and valves. Each category page has a grid, three grid-display
' radio buttons, source check boxes, an item picture or info labels, and loss labels.
Partial Friend Class AddLossPipeForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The upper bound of 7 gives eight Single elements, indexed 0 through 7, all zero when the
    ''' form is created.
    ''' </summary>
    Private mvarTotalCatK(7) As Single
    ''' <summary>
    ''' Same bounds as mvarTotalCatK, so an index valid for one array is valid for the other; eight
    ''' Integer elements, each starting at zero.
    ''' </summary>
    Private mvarCatCount(7) As Integer
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        ' The Form base must be built before InitializeComponent creates and parents the child
        ' controls.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose call; on the finalizer path
        ' (Disposing False) other managed objects may already have been finalized.
        If Disposing Then
            ' The components container can be Nothing when no designer component needed one, so
            ' the guard avoids a NullReferenceException.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base Form always frees its window handle and child controls.
        MyBase.Dispose(Disposing)
    End Sub
    ''' <summary>
    ''' WithEvents lets handler methods attach through Handles clauses; reassigning a field moves
    ''' those handlers to the new control.
    ''' </summary>
    Public WithEvents BTN_Editor As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteSummary As System.Windows.Forms.Button
    Public WithEvents BTN_Clear As System.Windows.Forms.Button
    Public WithEvents LST_Summary As AFTListBox
    Public WithEvents LBL_Diameter_Feet As System.Windows.Forms.Label
    Public WithEvents LBL_PipeSpec As System.Windows.Forms.Label
    Public WithEvents LBL_PipeName As System.Windows.Forms.Label
    Public WithEvents LBL_PipeNumber As System.Windows.Forms.Label
    Public WithEvents LBL_PipeSpecHeader As System.Windows.Forms.Label
    Public WithEvents LBL_PipeNameHeader As System.Windows.Forms.Label
    Public WithEvents LBL_PipeNumberHeader As System.Windows.Forms.Label
    Public WithEvents LBL_BaseArea As System.Windows.Forms.Label
    Public WithEvents LBL_PipeDiameter As System.Windows.Forms.Label
    Public WithEvents LBL_PipeDiameterHeader As System.Windows.Forms.Label
    Public WithEvents LBL_BaseAreaCaption As System.Windows.Forms.Label
    Public WithEvents FRA_PipeInfo As System.Windows.Forms.GroupBox
    Public WithEvents TXT_AdditionalLoss As System.Windows.Forms.TextBox
    Public WithEvents LBL_ComponentTitle_Summary As System.Windows.Forms.Label
    Public WithEvents LBL_KTitle_Summary As System.Windows.Forms.Label
    Public WithEvents LBL_QuantityTitle_Summary As System.Windows.Forms.Label
    Public WithEvents LBL_TotalLossFactor As System.Windows.Forms.Label
    Public WithEvents LBL_LossHeader As System.Windows.Forms.Label
    Public WithEvents LBL_TotalHeader As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each tab page hosts a panel (the _FRM_TabFolder fields) that holds that page's controls.
    ''' </summary>
    Public WithEvents TAB_Summary As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents OPT_GridCollapseAll_Bends As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GridShowAll_Bends As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GridCollapseToUsed_Bends As System.Windows.Forms.RadioButton
    Public WithEvents CHK_Bend_Crane As System.Windows.Forms.CheckBox
    Public WithEvents CHK_Bend_User As System.Windows.Forms.CheckBox
    Public WithEvents FRM_Source_Bends As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Grids use the classic FlexGrid API, which addresses cells by row and column index.
    ''' </summary>
    Public WithEvents GRD_AddLoss_Bends As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_LossK_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_ItemLoss_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_ItemLossHeader_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_ItemInfo_Bends As System.Windows.Forms.Label
    Public WithEvents IMG_Component_Bends As System.Windows.Forms.PictureBox
    Public WithEvents LBL_TitleTotalK_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_TotalK_Bends As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents TAB_Bends As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents OPT_GridCollapseAll_Valves As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GridShowAll_Valves As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GridCollapseToUsed_Valves As System.Windows.Forms.RadioButton
    Public WithEvents CHK_Valve_User As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Valve-type selector, shown only on the valve page, unlike the bend page.
    ''' </summary>
    Public WithEvents CMB_ValveTypes As AFTComboBox
    Public WithEvents CHK_Valve_Miller As System.Windows.Forms.CheckBox
    Public WithEvents CHK_Valve_Idelchik As System.Windows.Forms.CheckBox
    Public WithEvents CHK_Valve_Crane As System.Windows.Forms.CheckBox
    Public WithEvents LBL_ValveTypeTitle As System.Windows.Forms.Label
    Public WithEvents FRM_Source_Valves As System.Windows.Forms.GroupBox
    Public WithEvents GRD_AddLoss_Valves As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_LossK_Valves As System.Windows.Forms.Label
    Public WithEvents LBL_ItemInfo_Valves As System.Windows.Forms.Label
    Public WithEvents LBL_ItemLossHeader_Valves As System.Windows.Forms.Label
#End Region
End Class
