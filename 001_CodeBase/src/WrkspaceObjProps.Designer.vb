<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WrkspaceObjProps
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WrkspaceObjProps))
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.pnlOutput = New CodeBase.RENVEVIAPanelXpand()
        Me.grdOutput = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.pnlInput = New CodeBase.RENVEVIAPanelXpand()
        Me.grdInput = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.pnlInfo.SuspendLayout()
        Me.pnlOutput.SuspendLayout()
        CType(Me.grdOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlInput.SuspendLayout()
        CType(Me.grdInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 549)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(407, 3)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'pnlInfo
        '
        Me.pnlInfo.Controls.Add(Me.btnInfo)
        Me.pnlInfo.Controls.Add(Me.lblInfo)
        Me.pnlInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Padding = New System.Windows.Forms.Padding(10, 20, 10, 10)
        Me.pnlInfo.Size = New System.Drawing.Size(407, 307)
        Me.pnlInfo.TabIndex = 3
        '
        'btnInfo
        '
        Me.btnInfo.AutoSize = True
        Me.btnInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInfo.Image = My.Resources.Resources.ti_tb_Analysis_OutputControl
        Me.btnInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInfo.Location = New System.Drawing.Point(137, 73)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.btnInfo.Size = New System.Drawing.Size(159, 34)
        Me.btnInfo.TabIndex = 1
        Me.btnInfo.Text = "Output Control"
        Me.btnInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnInfo.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(10, 20)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(387, 50)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "To customize the output select Output Control from the Tools menu or click here:"
        '
        'pnlOutput
        '
        Me.pnlOutput.BorderBottom = False
        Me.pnlOutput.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.pnlOutput.BorderLeft = False
        Me.pnlOutput.BorderRight = False
        Me.pnlOutput.BorderTop = False
        Me.pnlOutput.BorderUnderHeader = False
        Me.pnlOutput.Caption = "Object Properties"
        Me.pnlOutput.CollapsedImage = My.Resources.Resources.chevrondown
        Me.pnlOutput.Controls.Add(Me.grdOutput)
        Me.pnlOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOutput.ExpandedHeight = 0
        Me.pnlOutput.ExpandedImage = My.Resources.Resources.chevronup
        Me.pnlOutput.HasHeader = True
        Me.pnlOutput.HeaderHeight = 27
        Me.pnlOutput.IsExpanded = True
        Me.pnlOutput.Location = New System.Drawing.Point(0, 549)
        Me.pnlOutput.Name = "pnlOutput"
        Me.pnlOutput.Size = New System.Drawing.Size(407, 0)
        Me.pnlOutput.TabIndex = 1
        Me.pnlOutput.Text = "RENVEVIAPanelXPand"
        '
        'grdOutput
        '
        Me.grdOutput.AutoResize = True
        Me.grdOutput.BackColorBkg = System.Drawing.Color.Transparent
        Me.grdOutput.BackColorFixed = System.Drawing.Color.Transparent
        Me.grdOutput.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.grdOutput.Cols = 2
        Me.grdOutput.ColumnInfo = resources.GetString("grdOutput.ColumnInfo")
        Me.grdOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdOutput.ExtendLastCol = True
        Me.grdOutput.FixedCols = 0
        Me.grdOutput.FixedRows = 0
        Me.grdOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdOutput.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.grdOutput.Location = New System.Drawing.Point(0, 25)
        Me.grdOutput.Name = "grdOutput"
        Me.grdOutput.NodeClosedPicture = Nothing
        Me.grdOutput.NodeOpenPicture = Nothing
        Me.grdOutput.OutlineCol = -1
        Me.grdOutput.Size = New System.Drawing.Size(407, 0)
        Me.grdOutput.StyleInfo = resources.GetString("grdOutput.StyleInfo")
        Me.grdOutput.TabIndex = 2
        Me.grdOutput.TreeColor = System.Drawing.Color.DarkGray
        Me.grdOutput.WordWrap = True
        '
        'pnlInput
        '
        Me.pnlInput.BorderBottom = False
        Me.pnlInput.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.pnlInput.BorderLeft = False
        Me.pnlInput.BorderRight = False
        Me.pnlInput.BorderTop = False
        Me.pnlInput.BorderUnderHeader = False
        Me.pnlInput.Caption = "Object Properties"
        Me.pnlInput.CollapsedImage = My.Resources.Resources.chevrondown
        Me.pnlInput.Controls.Add(Me.grdInput)
        Me.pnlInput.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInput.ExpandedHeight = 242
        Me.pnlInput.ExpandedImage = My.Resources.Resources.chevronup
        Me.pnlInput.HasHeader = True
        Me.pnlInput.HeaderHeight = 27
        Me.pnlInput.IsExpanded = True
        Me.pnlInput.Location = New System.Drawing.Point(0, 307)
        Me.pnlInput.Name = "pnlInput"
        Me.pnlInput.Size = New System.Drawing.Size(407, 242)
        Me.pnlInput.TabIndex = 0
        Me.pnlInput.Text = "RENVEVIAPanelXPand"
        '
        'grdInput
        '
        Me.grdInput.BackColorBkg = System.Drawing.Color.Transparent
        Me.grdInput.BackColorFixed = System.Drawing.Color.Transparent
        Me.grdInput.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.grdInput.Cols = 2
        Me.grdInput.ColumnInfo = resources.GetString("grdInput.ColumnInfo")
        Me.grdInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdInput.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.grdInput.ExtendLastCol = True
        Me.grdInput.FixedCols = 0
        Me.grdInput.FixedRows = 0
        Me.grdInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdInput.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.grdInput.Location = New System.Drawing.Point(0, 25)
        Me.grdInput.Name = "grdInput"
        Me.grdInput.NodeClosedPicture = Nothing
        Me.grdInput.NodeOpenPicture = Nothing
        Me.grdInput.OutlineCol = -1
        Me.grdInput.Size = New System.Drawing.Size(407, 217)
        Me.grdInput.StyleInfo = resources.GetString("grdInput.StyleInfo")
        Me.grdInput.TabIndex = 1
        Me.grdInput.TreeColor = System.Drawing.Color.DarkGray
        Me.grdInput.WordWrap = True
        '
        'WrkspaceObjProps
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(407, 495)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnlOutput)
        Me.Controls.Add(Me.pnlInput)
        Me.Controls.Add(Me.pnlInfo)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "WrkspaceObjProps"
        Me.Text = "Object"
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlInfo.PerformLayout()
        Me.pnlOutput.ResumeLayout(False)
        CType(Me.grdOutput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlInput.ResumeLayout(False)
        CType(Me.grdInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlInput As CodeBase.RENVEVIAPanelXpand
    Friend WithEvents pnlOutput As CodeBase.RENVEVIAPanelXpand
    Friend WithEvents grdInput As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents grdOutput As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
