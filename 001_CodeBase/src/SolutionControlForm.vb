' A Windows Forms dialog whose constructor builds its controls, and whose Dispose override
' releases the component container before handing off to the base form. The public WithEvents
' fields hold the form's text boxes, check boxes, buttons, group boxes, a picture box, a grid, a
' tab page and a context menu with its items, so Handles clauses can attach to them. Four private
' Boolean flags hold per-instance state for the form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class SolutionControlForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor, as it does for Dispose.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit dispose, not from the finalizer path, and
        ' only if the container was ever created.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not the container existed, so the form's own window
        ' resources are still freed.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' This field is not declared WithEvents, so Handles clauses cannot bind to the tooltip's
    ''' events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents PIC_ButtonImage As System.Windows.Forms.PictureBox
    Public WithEvents BTN_SetAsDefault As System.Windows.Forms.Button
    Public WithEvents BTN_UserDefault As System.Windows.Forms.Button
    Public WithEvents CHK_UseLumpedMethodFirst As System.Windows.Forms.CheckBox
    Public WithEvents CHK_AllowIsothermalPipeOverride As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This menu's items are the mToleranceData through mAllData fields and the later
    ''' mSolutionMethodData, mOtherData and mAdvancedData fields, each declared WithEvents.
    ''' </summary>
    Public WithEvents cmData As System.Windows.Forms.ContextMenuStrip
    Public WithEvents mToleranceData As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mRelaxationData As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mMaximumIterationData As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mTemperatureLimitData As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mAllData As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents SSTab_SpecialControls As C1.Win.C1Command.C1DockingTabPage

    Public WithEvents _FRM_TabFolder_4 As System.Windows.Forms.Panel
    Public WithEvents FRM_SlurryParams As System.Windows.Forms.GroupBox
    Public WithEvents TXT_VsmMultiplier As System.Windows.Forms.TextBox
    Public WithEvents LBL_VsmMultiplier As System.Windows.Forms.Label
    Public WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents FRM_HTSectioning As System.Windows.Forms.GroupBox
    Public WithEvents TXT_NumHEXThermSections As System.Windows.Forms.TextBox
    Public WithEvents LBL_NumHEXThermSections As System.Windows.Forms.Label
    Public WithEvents TXT_NumPipeThermSections As System.Windows.Forms.TextBox
    Public WithEvents LBL_NumPipeThermSections As System.Windows.Forms.Label
    Public WithEvents LBL_HEXLimitation As System.Windows.Forms.Label
    Public WithEvents LBL_AdvParams As System.Windows.Forms.Label
    Public WithEvents GRD_AdvancedParams As RENVEVIAGrid
    Public WithEvents BTN_AdvUserDefault As System.Windows.Forms.Button
    Public WithEvents LBL_NumericalInfo As System.Windows.Forms.Label
    Public WithEvents BTN_AdvSetAsDefault As System.Windows.Forms.Button
    Public WithEvents LBL_Description As System.Windows.Forms.Label
    Public WithEvents BTN_AdvDefaults As System.Windows.Forms.Button
    Public WithEvents mSolutionMethodData As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mOtherData As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mAdvancedData As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents FRM_SSPulTol As System.Windows.Forms.GroupBox
    Public WithEvents TXT_SSPulsationTolerance As System.Windows.Forms.TextBox
    Public WithEvents LBL_SSPulRelTol As System.Windows.Forms.Label

    ''' <summary>
    ''' These four flags are Boolean fields, so each starts as False for every new form instance.
    ''' </summary>
    Private CloseFormFlag As Boolean
    Private mvarCancelled As Boolean
    Private mvarCalledFromMenu As Boolean
    Private LoadFlag As Boolean

End Class
