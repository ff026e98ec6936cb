' Declares the controls of a form built from three tab pages, each an AFTTabPage holding a Panel.
' Two pages list friction and insulation data sets in ListViews, with buttons to create, edit,
' delete and set defaults. The third shows pipe thermophysical properties in a C1FlexGrid, with a
' graph group box and a property-type combo box. The WithEvents fields let handlers elsewhere in
' the partial class bind to control events. Construction runs InitializeComponent, and Dispose
' releases the component container.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class DBManage_Material_Form
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents BTN_ExpandNode As System.Windows.Forms.Button
    Public WithEvents BTN_CollapseTree As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandTree As System.Windows.Forms.Button
    Public WithEvents BTN_EditFrictionDataSet As System.Windows.Forms.Button
    Public WithEvents BTN_SetAsDefaultFrictionDataSet As System.Windows.Forms.Button
    Public WithEvents BTN_NewFrictionDataSet As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteFrictionDataSet As System.Windows.Forms.Button
    Public WithEvents BTN_SetAsDefaultFrictionAll As System.Windows.Forms.Button
    Public WithEvents LVW_FrictionDataSets As System.Windows.Forms.ListView
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_FrictionDataSets As AFTTabPage
    Public WithEvents BTN_SetAsDefaultInsulationAll As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteInsulationDataSet As System.Windows.Forms.Button
    Public WithEvents BTN_NewInsulationDataSet As System.Windows.Forms.Button
    Public WithEvents BTN_SetAsDefaultInsulationDataSet As System.Windows.Forms.Button
    Public WithEvents BTN_EditInsulationDataSet As System.Windows.Forms.Button
    Public WithEvents LVW_InsulationDataSets As System.Windows.Forms.ListView
    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents TAB_InsulationDataSets As AFTTabPage
    Public WithEvents CMB_GraphPropertyTypes As AFTComboBox
    Public WithEvents BTN_Graph As System.Windows.Forms.Button
    Public WithEvents FRM_Graph As System.Windows.Forms.GroupBox
    Public WithEvents BTN_SpecifyPhysicalProperties As System.Windows.Forms.Button
    Public WithEvents GRD_PhysicalProperties As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents _FRM_TabFolder_2 As System.Windows.Forms.Panel
    Public WithEvents TAB_PipeThermophysicalProperties As AFTTabPage

    Private DBChanged As Boolean
    ''' <summary>
    ''' SaveMaterial is declared without bounds, so it is Nothing until sized with ReDim, and
    ''' SaveNumMaterial is a count kept apart from its length.
    ''' </summary>
    Private SaveMaterial() As PipeMaterial
    Private SaveNumMaterial As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call (Disposing True), not
        ' on the finalizer path, where they may already be finalized.
        If Disposing Then
            ' components may be Nothing, so it is checked to avoid a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form.Dispose runs in both cases, releasing the window handle and child
        ' controls.
        MyBase.Dispose(Disposing)
    End Sub

End Class
