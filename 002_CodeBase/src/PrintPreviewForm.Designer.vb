<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintPreviewForm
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
        Me.PVW_PrintPreview = New System.Windows.Forms.PrintPreviewControl
        Me.PNL_PrintPreview = New AFTPanel
        Me.BTN_Print = New System.Windows.Forms.Button
        Me.CMB_Zoom = New AFTComboBox
        Me.LBL_Zoom = New System.Windows.Forms.Label
        Me.TXT_Page = New System.Windows.Forms.TextBox
        Me.LBL_PageCount = New System.Windows.Forms.Label
        Me.BTN_PrevPage = New System.Windows.Forms.Button
        Me.BTN_NextPage = New System.Windows.Forms.Button
        Me.PNL_PrintPreview.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_Close
        '
        Me.BTN_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Close.Location = New System.Drawing.Point(497, 12)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Close.TabIndex = 0
        Me.BTN_Close.TabStop = False
        Me.BTN_Close.Text = "&Close"
        Me.BTN_Close.UseVisualStyleBackColor = True
        '
        'PVW_PrintPreview
        '
        Me.PVW_PrintPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PVW_PrintPreview.Location = New System.Drawing.Point(1, 1)
        Me.PVW_PrintPreview.Name = "PVW_PrintPreview"
        Me.PVW_PrintPreview.Size = New System.Drawing.Size(557, 505)
        Me.PVW_PrintPreview.TabIndex = 0
        Me.PVW_PrintPreview.TabStop = False
        '
        'PNL_PrintPreview
        '
        Me.PNL_PrintPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PNL_PrintPreview.Controls.Add(Me.PVW_PrintPreview)
        Me.PNL_PrintPreview.Location = New System.Drawing.Point(12, 41)
        Me.PNL_PrintPreview.Name = "PNL_PrintPreview"
        Me.PNL_PrintPreview.Size = New System.Drawing.Size(560, 508)
        Me.PNL_PrintPreview.TabIndex = 0
        '
        'BTN_Print
        '
        Me.BTN_Print.Location = New System.Drawing.Point(11, 12)
        Me.BTN_Print.Name = "BTN_Print"
        Me.BTN_Print.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Print.TabIndex = 0
        Me.BTN_Print.TabStop = False
        Me.BTN_Print.Text = "&Print"
        Me.BTN_Print.UseVisualStyleBackColor = True
        '
        'CMB_Zoom
        '
        Me.CMB_Zoom.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CMB_Zoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Zoom.FormattingEnabled = True
        Me.CMB_Zoom.Location = New System.Drawing.Point(208, 13)
        Me.CMB_Zoom.Name = "CMB_Zoom"
        Me.CMB_Zoom.Size = New System.Drawing.Size(64, 21)
        Me.CMB_Zoom.TabIndex = 0
        Me.CMB_Zoom.TabStop = False
        '
        'LBL_Zoom
        '
        Me.LBL_Zoom.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LBL_Zoom.AutoSize = True
        Me.LBL_Zoom.Location = New System.Drawing.Point(170, 17)
        Me.LBL_Zoom.Name = "LBL_Zoom"
        Me.LBL_Zoom.Size = New System.Drawing.Size(37, 13)
        Me.LBL_Zoom.TabIndex = 0
        Me.LBL_Zoom.Text = "Zoom:"
        '
        'TXT_Page
        '
        Me.TXT_Page.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TXT_Page.Location = New System.Drawing.Point(332, 13)
        Me.TXT_Page.Name = "TXT_Page"
        Me.TXT_Page.Size = New System.Drawing.Size(24, 20)
        Me.TXT_Page.TabIndex = 0
        Me.TXT_Page.TabStop = False
        '
        'LBL_PageCount
        '
        Me.LBL_PageCount.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LBL_PageCount.AutoSize = True
        Me.LBL_PageCount.Location = New System.Drawing.Point(360, 16)
        Me.LBL_PageCount.Name = "LBL_PageCount"
        Me.LBL_PageCount.Size = New System.Drawing.Size(26, 13)
        Me.LBL_PageCount.TabIndex = 0
        Me.LBL_PageCount.Text = "of #"
        Me.LBL_PageCount.Visible = False
        '
        'BTN_PrevPage
        '
        Me.BTN_PrevPage.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BTN_PrevPage.Location = New System.Drawing.Point(303, 12)
        Me.BTN_PrevPage.Name = "BTN_PrevPage"
        Me.BTN_PrevPage.Size = New System.Drawing.Size(22, 22)
        Me.BTN_PrevPage.TabIndex = 0
        Me.BTN_PrevPage.TabStop = False
        Me.BTN_PrevPage.Text = "◀"
        Me.BTN_PrevPage.UseVisualStyleBackColor = True
        '
        'BTN_NextPage
        '
        Me.BTN_NextPage.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BTN_NextPage.Location = New System.Drawing.Point(388, 12)
        Me.BTN_NextPage.Name = "BTN_NextPage"
        Me.BTN_NextPage.Size = New System.Drawing.Size(22, 22)
        Me.BTN_NextPage.TabIndex = 0
        Me.BTN_NextPage.TabStop = False
        Me.BTN_NextPage.Text = "▶"
        Me.BTN_NextPage.UseVisualStyleBackColor = True
        '
        'PrintPreviewForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.BTN_Close
        Me.ClientSize = New System.Drawing.Size(584, 561)
        Me.Controls.Add(Me.BTN_NextPage)
        Me.Controls.Add(Me.BTN_PrevPage)
        Me.Controls.Add(Me.LBL_PageCount)
        Me.Controls.Add(Me.TXT_Page)
        Me.Controls.Add(Me.LBL_Zoom)
        Me.Controls.Add(Me.CMB_Zoom)
        Me.Controls.Add(Me.BTN_Print)
        Me.Controls.Add(Me.PNL_PrintPreview)
        Me.Controls.Add(Me.BTN_Close)
        Me.MinimizeBox = False
        Me.Name = "PrintPreviewForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Preview"
        Me.PNL_PrintPreview.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BTN_Close As System.Windows.Forms.Button
    Friend WithEvents PVW_PrintPreview As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents PNL_PrintPreview As CodeBase.AFTPanel
    Friend WithEvents BTN_Print As System.Windows.Forms.Button
    Friend WithEvents CMB_Zoom As CodeBase.AFTComboBox
    Friend WithEvents LBL_Zoom As System.Windows.Forms.Label
    Friend WithEvents TXT_Page As System.Windows.Forms.TextBox
    Friend WithEvents LBL_PageCount As System.Windows.Forms.Label
    Friend WithEvents BTN_PrevPage As System.Windows.Forms.Button
    Friend WithEvents BTN_NextPage As System.Windows.Forms.Button
End Class
