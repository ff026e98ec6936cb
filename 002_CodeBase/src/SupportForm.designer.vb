<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SupportForm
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
    Me.BTN_Close = New System.Windows.Forms.Button
    Me.LBL_NorthAmerica = New System.Windows.Forms.Label
    Me.LBL_International = New System.Windows.Forms.Label
    Me.LBL_AFT = New System.Windows.Forms.Label
    Me.LBL_Distributor = New System.Windows.Forms.Label
    Me.PNL_AFT = New CodeBase.AFTPanel
    Me.PNL_Distributor = New CodeBase.AFTPanel
    Me.PNL_AFT.SuspendLayout()
    Me.PNL_Distributor.SuspendLayout()
    Me.SuspendLayout()
    '
    'BTN_Close
    '
    Me.BTN_Close.Anchor = System.Windows.Forms.AnchorStyles.Bottom
    Me.BTN_Close.Location = New System.Drawing.Point(211, 360)
    Me.BTN_Close.Name = "BTN_Close"
    Me.BTN_Close.Size = New System.Drawing.Size(75, 23)
    Me.BTN_Close.TabIndex = 0
    Me.BTN_Close.TabStop = False
    Me.BTN_Close.Text = "&Close"
    Me.BTN_Close.UseVisualStyleBackColor = True
    '
    'LBL_NorthAmerica
    '
    Me.LBL_NorthAmerica.AutoSize = True
    Me.LBL_NorthAmerica.Location = New System.Drawing.Point(8, 9)
    Me.LBL_NorthAmerica.Name = "LBL_NorthAmerica"
    Me.LBL_NorthAmerica.Size = New System.Drawing.Size(183, 13)
    Me.LBL_NorthAmerica.TabIndex = 0
    Me.LBL_NorthAmerica.Text = "Support in United States and Canada"
    '
    'LBL_International
    '
    Me.LBL_International.AutoSize = True
    Me.LBL_International.Location = New System.Drawing.Point(8, 184)
    Me.LBL_International.Name = "LBL_International"
    Me.LBL_International.Size = New System.Drawing.Size(179, 13)
    Me.LBL_International.TabIndex = 0
    Me.LBL_International.Text = "Local Support for International Users"
    '
    'LBL_AFT
    '
    Me.LBL_AFT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.LBL_AFT.Location = New System.Drawing.Point(4, 4)
    Me.LBL_AFT.Name = "LBL_AFT"
    Me.LBL_AFT.Size = New System.Drawing.Size(464, 141)
    Me.LBL_AFT.TabIndex = 0
    Me.LBL_AFT.Text = "LBL_AFT"
    '
    'LBL_Distributor
    '
    Me.LBL_Distributor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.LBL_Distributor.Location = New System.Drawing.Point(4, 4)
    Me.LBL_Distributor.Name = "LBL_Distributor"
    Me.LBL_Distributor.Size = New System.Drawing.Size(464, 141)
    Me.LBL_Distributor.TabIndex = 0
    Me.LBL_Distributor.Text = "LBL_Dist"
    '
    'PNL_AFT
    '
    Me.PNL_AFT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PNL_AFT.Controls.Add(Me.LBL_AFT)
    Me.PNL_AFT.Location = New System.Drawing.Point(11, 25)
    Me.PNL_AFT.Name = "PNL_AFT"
    Me.PNL_AFT.Size = New System.Drawing.Size(473, 150)
    Me.PNL_AFT.TabIndex = 0
    '
    'PNL_Distributor
    '
    Me.PNL_Distributor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PNL_Distributor.Controls.Add(Me.LBL_Distributor)
    Me.PNL_Distributor.Location = New System.Drawing.Point(11, 200)
    Me.PNL_Distributor.Name = "PNL_Distributor"
    Me.PNL_Distributor.Size = New System.Drawing.Size(473, 150)
    Me.PNL_Distributor.TabIndex = 0
    '
    'SupportForm
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.ClientSize = New System.Drawing.Size(496, 392)
    Me.ControlBox = False
    Me.Controls.Add(Me.PNL_Distributor)
    Me.Controls.Add(Me.PNL_AFT)
    Me.Controls.Add(Me.LBL_International)
    Me.Controls.Add(Me.LBL_NorthAmerica)
    Me.Controls.Add(Me.BTN_Close)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "SupportForm"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Contact Information"
    Me.PNL_AFT.ResumeLayout(False)
    Me.PNL_Distributor.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents BTN_Close As System.Windows.Forms.Button
  Friend WithEvents LBL_NorthAmerica As System.Windows.Forms.Label
  Friend WithEvents LBL_International As System.Windows.Forms.Label
  ''' <summary>
  ''' The general information text label for the software vendor
  ''' </summary>
  Friend WithEvents LBL_AFT As System.Windows.Forms.Label
  ''' <summary>
  ''' The international distributor text label
  ''' </summary>
  Friend WithEvents LBL_Distributor As System.Windows.Forms.Label
  Friend WithEvents PNL_AFT As AFTPanel
  Friend WithEvents PNL_Distributor As AFTPanel
End Class
