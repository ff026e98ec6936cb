<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateMixtureForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GBX_AvailableFluids = New System.Windows.Forms.GroupBox
        Me.TXT_Fraction = New System.Windows.Forms.TextBox
        Me.LVW_AvailableFluids = New System.Windows.Forms.ListView
        Me.LBL_PercentSign_MassMole = New System.Windows.Forms.Label
        Me.LBL_Fraction = New System.Windows.Forms.Label
        Me.BTN_AddToMixture = New System.Windows.Forms.Button
        Me.BTN_Search = New System.Windows.Forms.Button
        Me.GBX_MixtureProperties = New System.Windows.Forms.GroupBox
        Me.TXT_Check = New System.Windows.Forms.TextBox
        Me.BTN_ExportMixture = New System.Windows.Forms.Button
        Me.BTN_ImportMixture = New System.Windows.Forms.Button
        Me.GBX_FractionBasis = New System.Windows.Forms.GroupBox
        Me.OPT_MixtureBasis_Mole = New System.Windows.Forms.RadioButton
        Me.OPT_MixtureBasis_Mass = New System.Windows.Forms.RadioButton
        Me.BTN_ClearAllComponents = New System.Windows.Forms.Button
        Me.BTN_RemoveComponent = New System.Windows.Forms.Button
        Me.BTN_RatioFractions = New System.Windows.Forms.Button
        Me.BTN_SetAsRemainder = New System.Windows.Forms.Button
        Me.LBL_Composition = New System.Windows.Forms.Label
        Me.GRD_Composition = New System.Windows.Forms.DataGridView
        Me.TXT_NewMixtureName = New System.Windows.Forms.TextBox
        Me.LBL_NewMixtureName = New System.Windows.Forms.Label
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.GBX_AvailableFluids.SuspendLayout()
        Me.GBX_MixtureProperties.SuspendLayout()
        Me.GBX_FractionBasis.SuspendLayout()
        CType(Me.GRD_Composition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GBX_AvailableFluids
        '
        Me.GBX_AvailableFluids.Controls.Add(Me.TXT_Fraction)
        Me.GBX_AvailableFluids.Controls.Add(Me.LVW_AvailableFluids)
        Me.GBX_AvailableFluids.Controls.Add(Me.LBL_PercentSign_MassMole)
        Me.GBX_AvailableFluids.Controls.Add(Me.LBL_Fraction)
        Me.GBX_AvailableFluids.Controls.Add(Me.BTN_AddToMixture)
        Me.GBX_AvailableFluids.Controls.Add(Me.BTN_Search)
        Me.GBX_AvailableFluids.Location = New System.Drawing.Point(12, 12)
        Me.GBX_AvailableFluids.Name = "GBX_AvailableFluids"
        Me.GBX_AvailableFluids.Size = New System.Drawing.Size(713, 271)
        Me.GBX_AvailableFluids.TabIndex = 0
        Me.GBX_AvailableFluids.TabStop = False
        Me.GBX_AvailableFluids.Text = "Fluids Available In Database"
        '
        'TXT_Fraction
        '
        Me.TXT_Fraction.Location = New System.Drawing.Point(254, 240)
        Me.TXT_Fraction.Name = "TXT_Fraction"
        Me.TXT_Fraction.Size = New System.Drawing.Size(40, 20)
        Me.TXT_Fraction.TabIndex = 5
        Me.TXT_Fraction.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LVW_AvailableFluids
        '
        Me.LVW_AvailableFluids.FullRowSelect = True
        Me.LVW_AvailableFluids.Location = New System.Drawing.Point(12, 19)
        Me.LVW_AvailableFluids.Name = "LVW_AvailableFluids"
        Me.LVW_AvailableFluids.Size = New System.Drawing.Size(689, 211)
        Me.LVW_AvailableFluids.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.LVW_AvailableFluids.TabIndex = 4
        Me.LVW_AvailableFluids.UseCompatibleStateImageBehavior = False
        Me.LVW_AvailableFluids.View = System.Windows.Forms.View.Details
        '
        'LBL_PercentSign_MassMole
        '
        Me.LBL_PercentSign_MassMole.AutoSize = True
        Me.LBL_PercentSign_MassMole.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_PercentSign_MassMole.Location = New System.Drawing.Point(295, 242)
        Me.LBL_PercentSign_MassMole.Name = "LBL_PercentSign_MassMole"
        Me.LBL_PercentSign_MassMole.Size = New System.Drawing.Size(20, 16)
        Me.LBL_PercentSign_MassMole.TabIndex = 3
        Me.LBL_PercentSign_MassMole.Text = "%"
        '
        'LBL_Fraction
        '
        Me.LBL_Fraction.Location = New System.Drawing.Point(169, 243)
        Me.LBL_Fraction.Name = "LBL_Fraction"
        Me.LBL_Fraction.Size = New System.Drawing.Size(84, 15)
        Me.LBL_Fraction.TabIndex = 1
        Me.LBL_Fraction.Text = "Fraction:"
        Me.LBL_Fraction.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BTN_AddToMixture
        '
        Me.BTN_AddToMixture.Location = New System.Drawing.Point(12, 238)
        Me.BTN_AddToMixture.Name = "BTN_AddToMixture"
        Me.BTN_AddToMixture.Size = New System.Drawing.Size(150, 23)
        Me.BTN_AddToMixture.TabIndex = 1
        Me.BTN_AddToMixture.Text = "▼  &Add Fluid to Mixture  ▼"
        Me.BTN_AddToMixture.UseVisualStyleBackColor = True
        '
        'BTN_Search
        '
        Me.BTN_Search.Location = New System.Drawing.Point(626, 238)
        Me.BTN_Search.Name = "BTN_Search"
        Me.BTN_Search.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Search.TabIndex = 0
        Me.BTN_Search.Text = "S&earch"
        Me.BTN_Search.UseVisualStyleBackColor = True
        '
        'GBX_MixtureProperties
        '
        Me.GBX_MixtureProperties.Controls.Add(Me.TXT_Check)
        Me.GBX_MixtureProperties.Controls.Add(Me.BTN_ExportMixture)
        Me.GBX_MixtureProperties.Controls.Add(Me.BTN_ImportMixture)
        Me.GBX_MixtureProperties.Controls.Add(Me.GBX_FractionBasis)
        Me.GBX_MixtureProperties.Controls.Add(Me.BTN_ClearAllComponents)
        Me.GBX_MixtureProperties.Controls.Add(Me.BTN_RemoveComponent)
        Me.GBX_MixtureProperties.Controls.Add(Me.BTN_RatioFractions)
        Me.GBX_MixtureProperties.Controls.Add(Me.BTN_SetAsRemainder)
        Me.GBX_MixtureProperties.Controls.Add(Me.LBL_Composition)
        Me.GBX_MixtureProperties.Controls.Add(Me.GRD_Composition)
        Me.GBX_MixtureProperties.Controls.Add(Me.TXT_NewMixtureName)
        Me.GBX_MixtureProperties.Controls.Add(Me.LBL_NewMixtureName)
        Me.GBX_MixtureProperties.Location = New System.Drawing.Point(12, 289)
        Me.GBX_MixtureProperties.Name = "GBX_MixtureProperties"
        Me.GBX_MixtureProperties.Size = New System.Drawing.Size(713, 371)
        Me.GBX_MixtureProperties.TabIndex = 1
        Me.GBX_MixtureProperties.TabStop = False
        Me.GBX_MixtureProperties.Text = "Mixture Properties"
        '
        'TXT_Check
        '
        Me.TXT_Check.Location = New System.Drawing.Point(532, 25)
        Me.TXT_Check.Name = "TXT_Check"
        Me.TXT_Check.Size = New System.Drawing.Size(169, 20)
        Me.TXT_Check.TabIndex = 14
        Me.TXT_Check.Visible = False
        '
        'BTN_ExportMixture
        '
        Me.BTN_ExportMixture.Location = New System.Drawing.Point(533, 333)
        Me.BTN_ExportMixture.Name = "BTN_ExportMixture"
        Me.BTN_ExportMixture.Size = New System.Drawing.Size(169, 23)
        Me.BTN_ExportMixture.TabIndex = 13
        Me.BTN_ExportMixture.Text = "Exp&ort Mixture to File"
        Me.BTN_ExportMixture.UseVisualStyleBackColor = True
        '
        'BTN_ImportMixture
        '
        Me.BTN_ImportMixture.Location = New System.Drawing.Point(533, 304)
        Me.BTN_ImportMixture.Name = "BTN_ImportMixture"
        Me.BTN_ImportMixture.Size = New System.Drawing.Size(169, 23)
        Me.BTN_ImportMixture.TabIndex = 12
        Me.BTN_ImportMixture.Text = "&Import Mixture from File"
        Me.BTN_ImportMixture.UseVisualStyleBackColor = True
        '
        'GBX_FractionBasis
        '
        Me.GBX_FractionBasis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBX_FractionBasis.Controls.Add(Me.OPT_MixtureBasis_Mole)
        Me.GBX_FractionBasis.Controls.Add(Me.OPT_MixtureBasis_Mass)
        Me.GBX_FractionBasis.Location = New System.Drawing.Point(532, 219)
        Me.GBX_FractionBasis.Name = "GBX_FractionBasis"
        Me.GBX_FractionBasis.Size = New System.Drawing.Size(169, 50)
        Me.GBX_FractionBasis.TabIndex = 11
        Me.GBX_FractionBasis.TabStop = False
        Me.GBX_FractionBasis.Text = "Fraction Basis for Mixture"
        '
        'OPT_MixtureBasis_Mole
        '
        Me.OPT_MixtureBasis_Mole.AutoSize = True
        Me.OPT_MixtureBasis_Mole.Location = New System.Drawing.Point(94, 21)
        Me.OPT_MixtureBasis_Mole.Name = "OPT_MixtureBasis_Mole"
        Me.OPT_MixtureBasis_Mole.Size = New System.Drawing.Size(48, 17)
        Me.OPT_MixtureBasis_Mole.TabIndex = 13
        Me.OPT_MixtureBasis_Mole.TabStop = True
        Me.OPT_MixtureBasis_Mole.Text = "Mo&le"
        Me.OPT_MixtureBasis_Mole.UseVisualStyleBackColor = True
        '
        'OPT_MixtureBasis_Mass
        '
        Me.OPT_MixtureBasis_Mass.AutoSize = True
        Me.OPT_MixtureBasis_Mass.Location = New System.Drawing.Point(25, 21)
        Me.OPT_MixtureBasis_Mass.Name = "OPT_MixtureBasis_Mass"
        Me.OPT_MixtureBasis_Mass.Size = New System.Drawing.Size(50, 17)
        Me.OPT_MixtureBasis_Mass.TabIndex = 12
        Me.OPT_MixtureBasis_Mass.TabStop = True
        Me.OPT_MixtureBasis_Mass.Text = "Ma&ss"
        Me.OPT_MixtureBasis_Mass.UseVisualStyleBackColor = True
        '
        'BTN_ClearAllComponents
        '
        Me.BTN_ClearAllComponents.Location = New System.Drawing.Point(532, 162)
        Me.BTN_ClearAllComponents.Name = "BTN_ClearAllComponents"
        Me.BTN_ClearAllComponents.Size = New System.Drawing.Size(169, 23)
        Me.BTN_ClearAllComponents.TabIndex = 10
        Me.BTN_ClearAllComponents.Text = "&Clear All Components"
        Me.BTN_ClearAllComponents.UseVisualStyleBackColor = True
        '
        'BTN_RemoveComponent
        '
        Me.BTN_RemoveComponent.Location = New System.Drawing.Point(532, 133)
        Me.BTN_RemoveComponent.Name = "BTN_RemoveComponent"
        Me.BTN_RemoveComponent.Size = New System.Drawing.Size(169, 23)
        Me.BTN_RemoveComponent.TabIndex = 9
        Me.BTN_RemoveComponent.Text = "&Remove Component"
        Me.BTN_RemoveComponent.UseVisualStyleBackColor = True
        '
        'BTN_RatioFractions
        '
        Me.BTN_RatioFractions.Location = New System.Drawing.Point(532, 104)
        Me.BTN_RatioFractions.Name = "BTN_RatioFractions"
        Me.BTN_RatioFractions.Size = New System.Drawing.Size(169, 23)
        Me.BTN_RatioFractions.TabIndex = 7
        Me.BTN_RatioFractions.Text = "Ratio Fractions to &Total 100%"
        Me.BTN_RatioFractions.UseVisualStyleBackColor = True
        '
        'BTN_SetAsRemainder
        '
        Me.BTN_SetAsRemainder.Location = New System.Drawing.Point(532, 75)
        Me.BTN_SetAsRemainder.Name = "BTN_SetAsRemainder"
        Me.BTN_SetAsRemainder.Size = New System.Drawing.Size(170, 23)
        Me.BTN_SetAsRemainder.TabIndex = 6
        Me.BTN_SetAsRemainder.Text = "Set as Re&mainder"
        Me.BTN_SetAsRemainder.UseVisualStyleBackColor = True
        '
        'LBL_Composition
        '
        Me.LBL_Composition.AutoSize = True
        Me.LBL_Composition.Location = New System.Drawing.Point(10, 59)
        Me.LBL_Composition.Name = "LBL_Composition"
        Me.LBL_Composition.Size = New System.Drawing.Size(67, 13)
        Me.LBL_Composition.TabIndex = 3
        Me.LBL_Composition.Text = "Composition:"
        '
        'GRD_Composition
        '
        Me.GRD_Composition.AllowUserToAddRows = False
        Me.GRD_Composition.AllowUserToDeleteRows = False
        Me.GRD_Composition.AllowUserToResizeColumns = False
        Me.GRD_Composition.AllowUserToResizeRows = False
        Me.GRD_Composition.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GRD_Composition.ColumnHeadersVisible = False
        Me.GRD_Composition.Location = New System.Drawing.Point(12, 76)
        Me.GRD_Composition.MultiSelect = False
        Me.GRD_Composition.Name = "GRD_Composition"
        Me.GRD_Composition.RowHeadersVisible = False
        Me.GRD_Composition.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.GRD_Composition.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.GRD_Composition.Size = New System.Drawing.Size(510, 280)
        Me.GRD_Composition.TabIndex = 2
        '
        'TXT_NewMixtureName
        '
        Me.TXT_NewMixtureName.Location = New System.Drawing.Point(112, 25)
        Me.TXT_NewMixtureName.Name = "TXT_NewMixtureName"
        Me.TXT_NewMixtureName.Size = New System.Drawing.Size(410, 20)
        Me.TXT_NewMixtureName.TabIndex = 1
        '
        'LBL_NewMixtureName
        '
        Me.LBL_NewMixtureName.AutoSize = True
        Me.LBL_NewMixtureName.Location = New System.Drawing.Point(10, 28)
        Me.LBL_NewMixtureName.Name = "LBL_NewMixtureName"
        Me.LBL_NewMixtureName.Size = New System.Drawing.Size(100, 13)
        Me.LBL_NewMixtureName.TabIndex = 0
        Me.LBL_NewMixtureName.Text = "New Mixture Name:"
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.Location = New System.Drawing.Point(488, 668)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(75, 23)
        Me.BTN_OK.TabIndex = 2
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.UseVisualStyleBackColor = True
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(569, 668)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Cancel.TabIndex = 3
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = True
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.Location = New System.Drawing.Point(650, 668)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Help.TabIndex = 4
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = True
        '
        'CreateMixtureForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(736, 699)
        Me.ControlBox = False
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.GBX_MixtureProperties)
        Me.Controls.Add(Me.GBX_AvailableFluids)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreateMixtureForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Specify Fluid"
        Me.GBX_AvailableFluids.ResumeLayout(False)
        Me.GBX_AvailableFluids.PerformLayout()
        Me.GBX_MixtureProperties.ResumeLayout(False)
        Me.GBX_MixtureProperties.PerformLayout()
        Me.GBX_FractionBasis.ResumeLayout(False)
        Me.GBX_FractionBasis.PerformLayout()
        CType(Me.GRD_Composition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GBX_AvailableFluids As System.Windows.Forms.GroupBox
    Friend WithEvents BTN_Search As System.Windows.Forms.Button
    Friend WithEvents BTN_AddToMixture As System.Windows.Forms.Button
    Friend WithEvents LBL_PercentSign_MassMole As System.Windows.Forms.Label
    Friend WithEvents LBL_Fraction As System.Windows.Forms.Label
    Friend WithEvents GBX_MixtureProperties As System.Windows.Forms.GroupBox
    Friend WithEvents TXT_NewMixtureName As System.Windows.Forms.TextBox
    Friend WithEvents LBL_NewMixtureName As System.Windows.Forms.Label
    Friend WithEvents LBL_Composition As System.Windows.Forms.Label
    Friend WithEvents GRD_Composition As System.Windows.Forms.DataGridView
    Friend WithEvents BTN_ClearAllComponents As System.Windows.Forms.Button
    Friend WithEvents BTN_RemoveComponent As System.Windows.Forms.Button
    Friend WithEvents BTN_RatioFractions As System.Windows.Forms.Button
    Friend WithEvents BTN_SetAsRemainder As System.Windows.Forms.Button
    Friend WithEvents BTN_ExportMixture As System.Windows.Forms.Button
    Friend WithEvents BTN_ImportMixture As System.Windows.Forms.Button
    Friend WithEvents GBX_FractionBasis As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_MixtureBasis_Mole As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_MixtureBasis_Mass As System.Windows.Forms.RadioButton
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents LVW_AvailableFluids As System.Windows.Forms.ListView
    Friend WithEvents TXT_Check As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Fraction As System.Windows.Forms.TextBox
End Class
