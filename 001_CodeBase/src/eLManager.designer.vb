Partial Class eLManager
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(eLManager))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnReturnLicense = New System.Windows.Forms.Button()
        Me.tabRemote = New System.Windows.Forms.TabControl()
        Me.TabRemoteAct = New System.Windows.Forms.TabPage()
        Me.grpRemoteA4 = New System.Windows.Forms.GroupBox()
        Me.lblPasteCert = New System.Windows.Forms.Label()
        Me.txtCert = New System.Windows.Forms.TextBox()
        Me.btnImportCert = New System.Windows.Forms.Button()
        Me.grpRemoteA3 = New System.Windows.Forms.GroupBox()
        Me.lblPasteActivation = New System.Windows.Forms.Label()
        Me.lnkActivate = New System.Windows.Forms.LinkLabel()
        Me.btnCopyLink = New System.Windows.Forms.Button()
        Me.grpRemoteA2 = New System.Windows.Forms.GroupBox()
        Me.btnCopyActCert = New System.Windows.Forms.Button()
        Me.grpRemoteA1 = New System.Windows.Forms.GroupBox()
        Me.txtRemoteActivationCertificate = New System.Windows.Forms.TextBox()
        Me.btnGenerateActivation = New System.Windows.Forms.Button()
        Me.tabRemoteDeAct = New System.Windows.Forms.TabPage()
        Me.grpRemoteD3 = New System.Windows.Forms.GroupBox()
        Me.lblPasteRemote = New System.Windows.Forms.Label()
        Me.lnkDeactivate = New System.Windows.Forms.LinkLabel()
        Me.btnCopyDeactivationLink = New System.Windows.Forms.Button()
        Me.grpRemoteD2 = New System.Windows.Forms.GroupBox()
        Me.btnCopyDeActivationCert = New System.Windows.Forms.Button()
        Me.grpRemoteD1 = New System.Windows.Forms.GroupBox()
        Me.txtRemoteDeActivationCertificate = New System.Windows.Forms.TextBox()
        Me.btnDeactivateCert = New System.Windows.Forms.Button()
        Me.btnCloseRemote = New System.Windows.Forms.Button()
        Me.lnkWebAPI = New System.Windows.Forms.LinkLabel()
        Me.txtInfolEnabled = New System.Windows.Forms.TextBox()
        Me.lblInfoEnabled = New System.Windows.Forms.Label()
        Me.txtInfoExpires = New System.Windows.Forms.TextBox()
        Me.lblInfoExpires = New System.Windows.Forms.Label()
        Me.lnkUser = New System.Windows.Forms.LinkLabel()
        Me.lnkComputer = New System.Windows.Forms.LinkLabel()
        Me.lnkLicense = New System.Windows.Forms.LinkLabel()
        Me.grdInfo = New System.Windows.Forms.DataGridView()
        Me.btnInfoGet = New System.Windows.Forms.Button()
        Me.txtInfoClientsAllowed = New System.Windows.Forms.TextBox()
        Me.lblInfoInUse = New System.Windows.Forms.Label()
        Me.txtInfoType = New System.Windows.Forms.TextBox()
        Me.lblInfoType = New System.Windows.Forms.Label()
        Me.btnActivate = New System.Windows.Forms.Button()
        Me.txtLicenseCode = New System.Windows.Forms.TextBox()
        Me.lblActivation = New System.Windows.Forms.Label()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnLog = New System.Windows.Forms.Button()
        Me.txtExpiry = New System.Windows.Forms.TextBox()
        Me.lblExpires = New System.Windows.Forms.Label()
        Me.lblLicenseStatus = New System.Windows.Forms.Label()
        Me.lblComputerID = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.txtComputerID = New System.Windows.Forms.TextBox()
        Me.pnl3 = New System.Windows.Forms.Panel()
        Me.pnlCheckoutTime = New System.Windows.Forms.Panel()
        Me.btnCheckoutHelp = New System.Windows.Forms.Button()
        Me.btnCheckoutTimeRefresh = New System.Windows.Forms.Button()
        Me.txtCheckoutTime = New System.Windows.Forms.TextBox()
        Me.lblCheckoutTime = New System.Windows.Forms.Label()
        Me.chkCheckAll = New System.Windows.Forms.CheckBox()
        Me.grdFeatures = New System.Windows.Forms.DataGridView()
        Me.clCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.clFeature = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clVersion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlRemoteAct = New System.Windows.Forms.Panel()
        Me.pnl1 = New System.Windows.Forms.Panel()
        Me.btnProxyInfo = New System.Windows.Forms.Button()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnl5 = New System.Windows.Forms.Panel()
        Me.btnEULA = New System.Windows.Forms.Button()
        Me.btnUsage = New System.Windows.Forms.Button()
        Me.Pnl4 = New System.Windows.Forms.Panel()
        Me.lblTopBorder1 = New System.Windows.Forms.Label()
        Me.lblTopBorder2 = New System.Windows.Forms.Label()
        Me.pnl2 = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.btnRemote = New System.Windows.Forms.Button()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.pnlInfoMid = New System.Windows.Forms.Panel()
        Me.pnlInfoBottom = New System.Windows.Forms.Panel()
        Me.btnCloseInfo = New System.Windows.Forms.Button()
        Me.pnlInfoTop = New System.Windows.Forms.Panel()
        Me.txtInfoActivation = New System.Windows.Forms.TextBox()
        Me.lblInfoLicenseCode = New System.Windows.Forms.Label()
        Me.pnlProxy = New System.Windows.Forms.Panel()
        Me.lblProxyPassword = New System.Windows.Forms.Label()
        Me.lblProxyUser = New System.Windows.Forms.Label()
        Me.lblProxyPort = New System.Windows.Forms.Label()
        Me.lblProxyPasswordO = New System.Windows.Forms.Label()
        Me.lblProxyIP = New System.Windows.Forms.Label()
        Me.lblProxyUserO = New System.Windows.Forms.Label()
        Me.lblProxyPortR = New System.Windows.Forms.Label()
        Me.lblProxyIPR = New System.Windows.Forms.Label()
        Me.btnProxyClear = New System.Windows.Forms.Button()
        Me.btnProxyCancel = New System.Windows.Forms.Button()
        Me.btnProxyOK = New System.Windows.Forms.Button()
        Me.txtProxyPassword = New System.Windows.Forms.TextBox()
        Me.txtProxyUserName = New System.Windows.Forms.TextBox()
        Me.txtProxyPort = New System.Windows.Forms.TextBox()
        Me.txtProxyIP = New System.Windows.Forms.TextBox()
        Me.timCheckoutTime = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabRemote.SuspendLayout()
        Me.TabRemoteAct.SuspendLayout()
        Me.grpRemoteA4.SuspendLayout()
        Me.grpRemoteA3.SuspendLayout()
        Me.grpRemoteA2.SuspendLayout()
        Me.grpRemoteA1.SuspendLayout()
        Me.tabRemoteDeAct.SuspendLayout()
        Me.grpRemoteD3.SuspendLayout()
        Me.grpRemoteD2.SuspendLayout()
        Me.grpRemoteD1.SuspendLayout()
        CType(Me.grdInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl3.SuspendLayout()
        Me.pnlCheckoutTime.SuspendLayout()
        CType(Me.grdFeatures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRemoteAct.SuspendLayout()
        Me.pnl1.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnl5.SuspendLayout()
        Me.Pnl4.SuspendLayout()
        Me.pnl2.SuspendLayout()
        Me.pnlInfo.SuspendLayout()
        Me.pnlInfoMid.SuspendLayout()
        Me.pnlInfoBottom.SuspendLayout()
        Me.pnlInfoTop.SuspendLayout()
        Me.pnlProxy.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnReturnLicense
        '
        Me.btnReturnLicense.Image = CType(resources.GetObject("btnReturnLicense.Image"), System.Drawing.Image)
        Me.btnReturnLicense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReturnLicense.Location = New System.Drawing.Point(218, 57)
        Me.btnReturnLicense.Name = "btnReturnLicense"
        Me.btnReturnLicense.Size = New System.Drawing.Size(97, 23)
        Me.btnReturnLicense.TabIndex = 25
        Me.btnReturnLicense.Text = "   Deactivate"
        Me.btnReturnLicense.UseVisualStyleBackColor = True
        '
        'tabRemote
        '
        Me.tabRemote.Controls.Add(Me.TabRemoteAct)
        Me.tabRemote.Controls.Add(Me.tabRemoteDeAct)
        Me.tabRemote.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabRemote.Location = New System.Drawing.Point(0, 0)
        Me.tabRemote.Name = "tabRemote"
        Me.tabRemote.SelectedIndex = 0
        Me.tabRemote.Size = New System.Drawing.Size(312, 510)
        Me.tabRemote.TabIndex = 0
        '
        'TabRemoteAct
        '
        Me.TabRemoteAct.BackColor = System.Drawing.SystemColors.Control
        Me.TabRemoteAct.Controls.Add(Me.grpRemoteA4)
        Me.TabRemoteAct.Controls.Add(Me.grpRemoteA3)
        Me.TabRemoteAct.Controls.Add(Me.grpRemoteA2)
        Me.TabRemoteAct.Controls.Add(Me.grpRemoteA1)
        Me.TabRemoteAct.Location = New System.Drawing.Point(4, 22)
        Me.TabRemoteAct.Name = "TabRemoteAct"
        Me.TabRemoteAct.Padding = New System.Windows.Forms.Padding(8)
        Me.TabRemoteAct.Size = New System.Drawing.Size(304, 484)
        Me.TabRemoteAct.TabIndex = 0
        Me.TabRemoteAct.Text = "Remote Activation"
        '
        'grpRemoteA4
        '
        Me.grpRemoteA4.Controls.Add(Me.lblPasteCert)
        Me.grpRemoteA4.Controls.Add(Me.txtCert)
        Me.grpRemoteA4.Controls.Add(Me.btnImportCert)
        Me.grpRemoteA4.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpRemoteA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRemoteA4.Location = New System.Drawing.Point(8, 338)
        Me.grpRemoteA4.Name = "grpRemoteA4"
        Me.grpRemoteA4.Size = New System.Drawing.Size(288, 144)
        Me.grpRemoteA4.TabIndex = 93
        Me.grpRemoteA4.TabStop = False
        Me.grpRemoteA4.Text = "Step 4"
        '
        'lblPasteCert
        '
        Me.lblPasteCert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasteCert.Location = New System.Drawing.Point(17, 29)
        Me.lblPasteCert.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPasteCert.Name = "lblPasteCert"
        Me.lblPasteCert.Size = New System.Drawing.Size(255, 15)
        Me.lblPasteCert.TabIndex = 88
        Me.lblPasteCert.Text = "Paste the generated License Authorization below:"
        '
        'txtCert
        '
        Me.txtCert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCert.Location = New System.Drawing.Point(20, 47)
        Me.txtCert.Multiline = True
        Me.txtCert.Name = "txtCert"
        Me.txtCert.Size = New System.Drawing.Size(252, 60)
        Me.txtCert.TabIndex = 89
        '
        'btnImportCert
        '
        Me.btnImportCert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportCert.Location = New System.Drawing.Point(20, 112)
        Me.btnImportCert.Name = "btnImportCert"
        Me.btnImportCert.Size = New System.Drawing.Size(252, 25)
        Me.btnImportCert.TabIndex = 0
        Me.btnImportCert.Text = "Import the License Authorization"
        Me.btnImportCert.UseVisualStyleBackColor = True
        '
        'grpRemoteA3
        '
        Me.grpRemoteA3.Controls.Add(Me.lblPasteActivation)
        Me.grpRemoteA3.Controls.Add(Me.lnkActivate)
        Me.grpRemoteA3.Controls.Add(Me.btnCopyLink)
        Me.grpRemoteA3.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpRemoteA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRemoteA3.Location = New System.Drawing.Point(8, 206)
        Me.grpRemoteA3.Name = "grpRemoteA3"
        Me.grpRemoteA3.Size = New System.Drawing.Size(288, 132)
        Me.grpRemoteA3.TabIndex = 92
        Me.grpRemoteA3.TabStop = False
        Me.grpRemoteA3.Text = "Step 3"
        '
        'lblPasteActivation
        '
        Me.lblPasteActivation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasteActivation.Location = New System.Drawing.Point(17, 32)
        Me.lblPasteActivation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPasteActivation.Name = "lblPasteActivation"
        Me.lblPasteActivation.Size = New System.Drawing.Size(255, 35)
        Me.lblPasteActivation.TabIndex = 87
        Me.lblPasteActivation.Text = "Paste your certificate in the text box within the following web page:"
        '
        'lnkActivate
        '
        Me.lnkActivate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkActivate.Location = New System.Drawing.Point(20, 67)
        Me.lnkActivate.Name = "lnkActivate"
        Me.lnkActivate.Size = New System.Drawing.Size(252, 18)
        Me.lnkActivate.TabIndex = 40
        Me.lnkActivate.TabStop = True
        Me.lnkActivate.Text = "AFT Activation Portal"
        Me.lnkActivate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCopyLink
        '
        Me.btnCopyLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopyLink.Location = New System.Drawing.Point(20, 89)
        Me.btnCopyLink.Name = "btnCopyLink"
        Me.btnCopyLink.Size = New System.Drawing.Size(252, 23)
        Me.btnCopyLink.TabIndex = 86
        Me.btnCopyLink.Text = "Copy Link"
        Me.btnCopyLink.UseVisualStyleBackColor = True
        '
        'grpRemoteA2
        '
        Me.grpRemoteA2.Controls.Add(Me.btnCopyActCert)
        Me.grpRemoteA2.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpRemoteA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRemoteA2.Location = New System.Drawing.Point(8, 140)
        Me.grpRemoteA2.Name = "grpRemoteA2"
        Me.grpRemoteA2.Size = New System.Drawing.Size(288, 66)
        Me.grpRemoteA2.TabIndex = 91
        Me.grpRemoteA2.TabStop = False
        Me.grpRemoteA2.Text = "Step 2"
        '
        'btnCopyActCert
        '
        Me.btnCopyActCert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopyActCert.Location = New System.Drawing.Point(20, 28)
        Me.btnCopyActCert.Name = "btnCopyActCert"
        Me.btnCopyActCert.Size = New System.Drawing.Size(252, 23)
        Me.btnCopyActCert.TabIndex = 41
        Me.btnCopyActCert.Text = "Copy Activation Certificate"
        Me.btnCopyActCert.UseVisualStyleBackColor = True
        '
        'grpRemoteA1
        '
        Me.grpRemoteA1.Controls.Add(Me.txtRemoteActivationCertificate)
        Me.grpRemoteA1.Controls.Add(Me.btnGenerateActivation)
        Me.grpRemoteA1.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpRemoteA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRemoteA1.Location = New System.Drawing.Point(8, 8)
        Me.grpRemoteA1.Name = "grpRemoteA1"
        Me.grpRemoteA1.Size = New System.Drawing.Size(288, 132)
        Me.grpRemoteA1.TabIndex = 90
        Me.grpRemoteA1.TabStop = False
        Me.grpRemoteA1.Text = "Step 1"
        '
        'txtRemoteActivationCertificate
        '
        Me.txtRemoteActivationCertificate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemoteActivationCertificate.Location = New System.Drawing.Point(20, 56)
        Me.txtRemoteActivationCertificate.Multiline = True
        Me.txtRemoteActivationCertificate.Name = "txtRemoteActivationCertificate"
        Me.txtRemoteActivationCertificate.Size = New System.Drawing.Size(252, 60)
        Me.txtRemoteActivationCertificate.TabIndex = 4
        '
        'btnGenerateActivation
        '
        Me.btnGenerateActivation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGenerateActivation.Location = New System.Drawing.Point(20, 27)
        Me.btnGenerateActivation.Name = "btnGenerateActivation"
        Me.btnGenerateActivation.Size = New System.Drawing.Size(252, 23)
        Me.btnGenerateActivation.TabIndex = 3
        Me.btnGenerateActivation.Text = "Generate Activation Certificate"
        Me.btnGenerateActivation.UseVisualStyleBackColor = True
        '
        'tabRemoteDeAct
        '
        Me.tabRemoteDeAct.BackColor = System.Drawing.SystemColors.Control
        Me.tabRemoteDeAct.Controls.Add(Me.grpRemoteD3)
        Me.tabRemoteDeAct.Controls.Add(Me.grpRemoteD2)
        Me.tabRemoteDeAct.Controls.Add(Me.grpRemoteD1)
        Me.tabRemoteDeAct.Location = New System.Drawing.Point(4, 22)
        Me.tabRemoteDeAct.Name = "tabRemoteDeAct"
        Me.tabRemoteDeAct.Padding = New System.Windows.Forms.Padding(8)
        Me.tabRemoteDeAct.Size = New System.Drawing.Size(304, 484)
        Me.tabRemoteDeAct.TabIndex = 2
        Me.tabRemoteDeAct.Text = "Remote Deactivation"
        '
        'grpRemoteD3
        '
        Me.grpRemoteD3.Controls.Add(Me.lblPasteRemote)
        Me.grpRemoteD3.Controls.Add(Me.lnkDeactivate)
        Me.grpRemoteD3.Controls.Add(Me.btnCopyDeactivationLink)
        Me.grpRemoteD3.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpRemoteD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRemoteD3.Location = New System.Drawing.Point(8, 217)
        Me.grpRemoteD3.Name = "grpRemoteD3"
        Me.grpRemoteD3.Size = New System.Drawing.Size(288, 132)
        Me.grpRemoteD3.TabIndex = 94
        Me.grpRemoteD3.TabStop = False
        Me.grpRemoteD3.Text = "Step 3"
        '
        'lblPasteRemote
        '
        Me.lblPasteRemote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasteRemote.Location = New System.Drawing.Point(17, 32)
        Me.lblPasteRemote.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblPasteRemote.Name = "lblPasteRemote"
        Me.lblPasteRemote.Size = New System.Drawing.Size(255, 35)
        Me.lblPasteRemote.TabIndex = 87
        Me.lblPasteRemote.Text = "Paste your certificate in the text box within the following web page:"
        '
        'lnkDeactivate
        '
        Me.lnkDeactivate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDeactivate.Location = New System.Drawing.Point(17, 67)
        Me.lnkDeactivate.Name = "lnkDeactivate"
        Me.lnkDeactivate.Size = New System.Drawing.Size(255, 18)
        Me.lnkDeactivate.TabIndex = 40
        Me.lnkDeactivate.TabStop = True
        Me.lnkDeactivate.Text = "AFT De-Activation Link"
        Me.lnkDeactivate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCopyDeactivationLink
        '
        Me.btnCopyDeactivationLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopyDeactivationLink.Location = New System.Drawing.Point(20, 89)
        Me.btnCopyDeactivationLink.Name = "btnCopyDeactivationLink"
        Me.btnCopyDeactivationLink.Size = New System.Drawing.Size(252, 23)
        Me.btnCopyDeactivationLink.TabIndex = 86
        Me.btnCopyDeactivationLink.Text = "Copy Link"
        Me.btnCopyDeactivationLink.UseVisualStyleBackColor = True
        '
        'grpRemoteD2
        '
        Me.grpRemoteD2.Controls.Add(Me.btnCopyDeActivationCert)
        Me.grpRemoteD2.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpRemoteD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRemoteD2.Location = New System.Drawing.Point(8, 151)
        Me.grpRemoteD2.Name = "grpRemoteD2"
        Me.grpRemoteD2.Size = New System.Drawing.Size(288, 66)
        Me.grpRemoteD2.TabIndex = 93
        Me.grpRemoteD2.TabStop = False
        Me.grpRemoteD2.Text = "Step 2"
        '
        'btnCopyDeActivationCert
        '
        Me.btnCopyDeActivationCert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopyDeActivationCert.Location = New System.Drawing.Point(20, 28)
        Me.btnCopyDeActivationCert.Name = "btnCopyDeActivationCert"
        Me.btnCopyDeActivationCert.Size = New System.Drawing.Size(252, 23)
        Me.btnCopyDeActivationCert.TabIndex = 41
        Me.btnCopyDeActivationCert.Text = "Copy De-Activation Certificate"
        Me.btnCopyDeActivationCert.UseVisualStyleBackColor = True
        '
        'grpRemoteD1
        '
        Me.grpRemoteD1.Controls.Add(Me.txtRemoteDeActivationCertificate)
        Me.grpRemoteD1.Controls.Add(Me.btnDeactivateCert)
        Me.grpRemoteD1.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpRemoteD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRemoteD1.Location = New System.Drawing.Point(8, 8)
        Me.grpRemoteD1.Name = "grpRemoteD1"
        Me.grpRemoteD1.Size = New System.Drawing.Size(288, 143)
        Me.grpRemoteD1.TabIndex = 91
        Me.grpRemoteD1.TabStop = False
        Me.grpRemoteD1.Text = "Step 1"
        '
        'txtRemoteDeActivationCertificate
        '
        Me.txtRemoteDeActivationCertificate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemoteDeActivationCertificate.Location = New System.Drawing.Point(20, 56)
        Me.txtRemoteDeActivationCertificate.Multiline = True
        Me.txtRemoteDeActivationCertificate.Name = "txtRemoteDeActivationCertificate"
        Me.txtRemoteDeActivationCertificate.Size = New System.Drawing.Size(252, 72)
        Me.txtRemoteDeActivationCertificate.TabIndex = 2
        '
        'btnDeactivateCert
        '
        Me.btnDeactivateCert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeactivateCert.Location = New System.Drawing.Point(20, 27)
        Me.btnDeactivateCert.Name = "btnDeactivateCert"
        Me.btnDeactivateCert.Size = New System.Drawing.Size(252, 23)
        Me.btnDeactivateCert.TabIndex = 1
        Me.btnDeactivateCert.Text = "Generate De-Activation Certificate"
        Me.btnDeactivateCert.UseVisualStyleBackColor = True
        '
        'btnCloseRemote
        '
        Me.btnCloseRemote.Location = New System.Drawing.Point(32, 516)
        Me.btnCloseRemote.Name = "btnCloseRemote"
        Me.btnCloseRemote.Size = New System.Drawing.Size(74, 23)
        Me.btnCloseRemote.TabIndex = 94
        Me.btnCloseRemote.Text = "Close"
        Me.btnCloseRemote.UseVisualStyleBackColor = True
        '
        'lnkWebAPI
        '
        Me.lnkWebAPI.AutoSize = True
        Me.lnkWebAPI.Location = New System.Drawing.Point(250, 12)
        Me.lnkWebAPI.Name = "lnkWebAPI"
        Me.lnkWebAPI.Size = New System.Drawing.Size(50, 13)
        Me.lnkWebAPI.TabIndex = 79
        Me.lnkWebAPI.TabStop = True
        Me.lnkWebAPI.Text = "Web API"
        Me.lnkWebAPI.Visible = False
        '
        'txtInfolEnabled
        '
        Me.txtInfolEnabled.Location = New System.Drawing.Point(326, 41)
        Me.txtInfolEnabled.Name = "txtInfolEnabled"
        Me.txtInfolEnabled.ReadOnly = True
        Me.txtInfolEnabled.Size = New System.Drawing.Size(53, 20)
        Me.txtInfolEnabled.TabIndex = 77
        Me.txtInfolEnabled.TabStop = False
        '
        'lblInfoEnabled
        '
        Me.lblInfoEnabled.AutoSize = True
        Me.lblInfoEnabled.Location = New System.Drawing.Point(272, 44)
        Me.lblInfoEnabled.Name = "lblInfoEnabled"
        Me.lblInfoEnabled.Size = New System.Drawing.Size(49, 13)
        Me.lblInfoEnabled.TabIndex = 78
        Me.lblInfoEnabled.Text = "Enabled:"
        '
        'txtInfoExpires
        '
        Me.txtInfoExpires.Location = New System.Drawing.Point(100, 70)
        Me.txtInfoExpires.Name = "txtInfoExpires"
        Me.txtInfoExpires.ReadOnly = True
        Me.txtInfoExpires.Size = New System.Drawing.Size(165, 20)
        Me.txtInfoExpires.TabIndex = 75
        Me.txtInfoExpires.TabStop = False
        '
        'lblInfoExpires
        '
        Me.lblInfoExpires.AutoSize = True
        Me.lblInfoExpires.Location = New System.Drawing.Point(55, 73)
        Me.lblInfoExpires.Name = "lblInfoExpires"
        Me.lblInfoExpires.Size = New System.Drawing.Size(44, 13)
        Me.lblInfoExpires.TabIndex = 76
        Me.lblInfoExpires.Text = "Expires:"
        '
        'lnkUser
        '
        Me.lnkUser.AutoSize = True
        Me.lnkUser.Location = New System.Drawing.Point(119, 12)
        Me.lnkUser.Name = "lnkUser"
        Me.lnkUser.Size = New System.Drawing.Size(29, 13)
        Me.lnkUser.TabIndex = 74
        Me.lnkUser.TabStop = True
        Me.lnkUser.Text = "User"
        Me.lnkUser.Visible = False
        '
        'lnkComputer
        '
        Me.lnkComputer.AutoSize = True
        Me.lnkComputer.Location = New System.Drawing.Point(61, 12)
        Me.lnkComputer.Name = "lnkComputer"
        Me.lnkComputer.Size = New System.Drawing.Size(52, 13)
        Me.lnkComputer.TabIndex = 73
        Me.lnkComputer.TabStop = True
        Me.lnkComputer.Text = "Computer"
        Me.lnkComputer.Visible = False
        '
        'lnkLicense
        '
        Me.lnkLicense.AutoSize = True
        Me.lnkLicense.Location = New System.Drawing.Point(11, 12)
        Me.lnkLicense.Name = "lnkLicense"
        Me.lnkLicense.Size = New System.Drawing.Size(44, 13)
        Me.lnkLicense.TabIndex = 72
        Me.lnkLicense.TabStop = True
        Me.lnkLicense.Text = "License"
        Me.lnkLicense.Visible = False
        '
        'grdInfo
        '
        Me.grdInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdInfo.EnableHeadersVisualStyles = False
        Me.grdInfo.Location = New System.Drawing.Point(4, 4)
        Me.grdInfo.Name = "grdInfo"
        Me.grdInfo.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.GhostWhite
        Me.grdInfo.RowTemplate.Height = 18
        Me.grdInfo.Size = New System.Drawing.Size(468, 153)
        Me.grdInfo.TabIndex = 71
        '
        'btnInfoGet
        '
        Me.btnInfoGet.Location = New System.Drawing.Point(326, 9)
        Me.btnInfoGet.Name = "btnInfoGet"
        Me.btnInfoGet.Size = New System.Drawing.Size(53, 23)
        Me.btnInfoGet.TabIndex = 33
        Me.btnInfoGet.Text = "Get Info"
        Me.btnInfoGet.UseVisualStyleBackColor = True
        '
        'txtInfoClientsAllowed
        '
        Me.txtInfoClientsAllowed.Location = New System.Drawing.Point(326, 70)
        Me.txtInfoClientsAllowed.Name = "txtInfoClientsAllowed"
        Me.txtInfoClientsAllowed.ReadOnly = True
        Me.txtInfoClientsAllowed.Size = New System.Drawing.Size(53, 20)
        Me.txtInfoClientsAllowed.TabIndex = 64
        Me.txtInfoClientsAllowed.TabStop = False
        '
        'lblInfoInUse
        '
        Me.lblInfoInUse.AutoSize = True
        Me.lblInfoInUse.Location = New System.Drawing.Point(279, 73)
        Me.lblInfoInUse.Name = "lblInfoInUse"
        Me.lblInfoInUse.Size = New System.Drawing.Size(41, 13)
        Me.lblInfoInUse.TabIndex = 66
        Me.lblInfoInUse.Text = "In Use:"
        '
        'txtInfoType
        '
        Me.txtInfoType.Location = New System.Drawing.Point(100, 41)
        Me.txtInfoType.Name = "txtInfoType"
        Me.txtInfoType.ReadOnly = True
        Me.txtInfoType.Size = New System.Drawing.Size(165, 20)
        Me.txtInfoType.TabIndex = 63
        Me.txtInfoType.TabStop = False
        '
        'lblInfoType
        '
        Me.lblInfoType.AutoSize = True
        Me.lblInfoType.Location = New System.Drawing.Point(65, 44)
        Me.lblInfoType.Name = "lblInfoType"
        Me.lblInfoType.Size = New System.Drawing.Size(34, 13)
        Me.lblInfoType.TabIndex = 68
        Me.lblInfoType.Text = "Type:"
        '
        'btnActivate
        '
        Me.btnActivate.Image = CType(resources.GetObject("btnActivate.Image"), System.Drawing.Image)
        Me.btnActivate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnActivate.Location = New System.Drawing.Point(114, 57)
        Me.btnActivate.Margin = New System.Windows.Forms.Padding(2)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(97, 23)
        Me.btnActivate.TabIndex = 0
        Me.btnActivate.Text = "Activate"
        Me.btnActivate.UseVisualStyleBackColor = True
        '
        'txtLicenseCode
        '
        Me.txtLicenseCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtLicenseCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtLicenseCode.Location = New System.Drawing.Point(9, 29)
        Me.txtLicenseCode.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLicenseCode.Name = "txtLicenseCode"
        Me.txtLicenseCode.Size = New System.Drawing.Size(306, 20)
        Me.txtLicenseCode.TabIndex = 0
        '
        'lblActivation
        '
        Me.lblActivation.AutoSize = True
        Me.lblActivation.Location = New System.Drawing.Point(10, 12)
        Me.lblActivation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblActivation.Name = "lblActivation"
        Me.lblActivation.Size = New System.Drawing.Size(131, 13)
        Me.lblActivation.TabIndex = 27
        Me.lblActivation.Text = "eLicense Activation Code:"
        '
        'txtLog
        '
        Me.txtLog.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtLog.Location = New System.Drawing.Point(9, 0)
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLog.Size = New System.Drawing.Size(306, 20)
        Me.txtLog.TabIndex = 42
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(218, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(97, 23)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnLog
        '
        Me.btnLog.Location = New System.Drawing.Point(9, 4)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(49, 23)
        Me.btnLog.TabIndex = 43
        Me.btnLog.Text = "Log..."
        Me.btnLog.UseVisualStyleBackColor = True
        '
        'txtExpiry
        '
        Me.txtExpiry.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtExpiry.Location = New System.Drawing.Point(98, 64)
        Me.txtExpiry.Name = "txtExpiry"
        Me.txtExpiry.ReadOnly = True
        Me.txtExpiry.Size = New System.Drawing.Size(217, 20)
        Me.txtExpiry.TabIndex = 56
        Me.txtExpiry.TabStop = False
        '
        'lblExpires
        '
        Me.lblExpires.AutoSize = True
        Me.lblExpires.Location = New System.Drawing.Point(48, 67)
        Me.lblExpires.Name = "lblExpires"
        Me.lblExpires.Size = New System.Drawing.Size(44, 13)
        Me.lblExpires.TabIndex = 58
        Me.lblExpires.Text = "Expires:"
        '
        'lblLicenseStatus
        '
        Me.lblLicenseStatus.AutoSize = True
        Me.lblLicenseStatus.Location = New System.Drawing.Point(12, 40)
        Me.lblLicenseStatus.Name = "lblLicenseStatus"
        Me.lblLicenseStatus.Size = New System.Drawing.Size(80, 13)
        Me.lblLicenseStatus.TabIndex = 60
        Me.lblLicenseStatus.Text = "License Status:"
        '
        'lblComputerID
        '
        Me.lblComputerID.AutoSize = True
        Me.lblComputerID.Location = New System.Drawing.Point(26, 13)
        Me.lblComputerID.Name = "lblComputerID"
        Me.lblComputerID.Size = New System.Drawing.Size(66, 13)
        Me.lblComputerID.TabIndex = 57
        Me.lblComputerID.Text = "ComputerID:"
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtStatus.Location = New System.Drawing.Point(98, 37)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(217, 20)
        Me.txtStatus.TabIndex = 55
        Me.txtStatus.TabStop = False
        '
        'txtComputerID
        '
        Me.txtComputerID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtComputerID.Location = New System.Drawing.Point(98, 9)
        Me.txtComputerID.Name = "txtComputerID"
        Me.txtComputerID.ReadOnly = True
        Me.txtComputerID.Size = New System.Drawing.Size(217, 20)
        Me.txtComputerID.TabIndex = 54
        Me.txtComputerID.TabStop = False
        '
        'pnl3
        '
        Me.pnl3.Controls.Add(Me.pnlCheckoutTime)
        Me.pnl3.Controls.Add(Me.chkCheckAll)
        Me.pnl3.Controls.Add(Me.grdFeatures)
        Me.pnl3.Controls.Add(Me.txtExpiry)
        Me.pnl3.Controls.Add(Me.txtComputerID)
        Me.pnl3.Controls.Add(Me.lblExpires)
        Me.pnl3.Controls.Add(Me.txtStatus)
        Me.pnl3.Controls.Add(Me.lblLicenseStatus)
        Me.pnl3.Controls.Add(Me.lblComputerID)
        Me.pnl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl3.Location = New System.Drawing.Point(0, 121)
        Me.pnl3.Name = "pnl3"
        Me.pnl3.Size = New System.Drawing.Size(326, 354)
        Me.pnl3.TabIndex = 63
        '
        'pnlCheckoutTime
        '
        Me.pnlCheckoutTime.Controls.Add(Me.btnCheckoutHelp)
        Me.pnlCheckoutTime.Controls.Add(Me.btnCheckoutTimeRefresh)
        Me.pnlCheckoutTime.Controls.Add(Me.txtCheckoutTime)
        Me.pnlCheckoutTime.Controls.Add(Me.lblCheckoutTime)
        Me.pnlCheckoutTime.Location = New System.Drawing.Point(9, 93)
        Me.pnlCheckoutTime.Name = "pnlCheckoutTime"
        Me.pnlCheckoutTime.Size = New System.Drawing.Size(306, 28)
        Me.pnlCheckoutTime.TabIndex = 65
        '
        'btnCheckoutHelp
        '
        Me.btnCheckoutHelp.FlatAppearance.BorderSize = 0
        Me.btnCheckoutHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCheckoutHelp.Location = New System.Drawing.Point(284, 2)
        Me.btnCheckoutHelp.Name = "btnCheckoutHelp"
        Me.btnCheckoutHelp.Size = New System.Drawing.Size(17, 23)
        Me.btnCheckoutHelp.TabIndex = 59
        Me.btnCheckoutHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCheckoutHelp, "The checkout time for the eLicense will automatically " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "reset when the countdown re" & 
    "aches 1 minute. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " You can also reset the che" & 
    "ckout time manually.")
        Me.btnCheckoutHelp.UseVisualStyleBackColor = True
        '
        'btnCheckoutTimeRefresh
        '
        Me.btnCheckoutTimeRefresh.Image = CType(resources.GetObject("btnCheckoutTimeRefresh.Image"), System.Drawing.Image)
        Me.btnCheckoutTimeRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheckoutTimeRefresh.Location = New System.Drawing.Point(225, 2)
        Me.btnCheckoutTimeRefresh.Name = "btnCheckoutTimeRefresh"
        Me.btnCheckoutTimeRefresh.Size = New System.Drawing.Size(57, 23)
        Me.btnCheckoutTimeRefresh.TabIndex = 58
        Me.btnCheckoutTimeRefresh.Text = "Reset"
        Me.btnCheckoutTimeRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCheckoutTimeRefresh.UseVisualStyleBackColor = True
        '
        'txtCheckoutTime
        '
        Me.txtCheckoutTime.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCheckoutTime.Location = New System.Drawing.Point(139, 4)
        Me.txtCheckoutTime.Name = "txtCheckoutTime"
        Me.txtCheckoutTime.ReadOnly = True
        Me.txtCheckoutTime.Size = New System.Drawing.Size(84, 20)
        Me.txtCheckoutTime.TabIndex = 57
        Me.txtCheckoutTime.TabStop = False
        '
        'lblCheckoutTime
        '
        Me.lblCheckoutTime.AutoSize = True
        Me.lblCheckoutTime.Location = New System.Drawing.Point(1, 7)
        Me.lblCheckoutTime.Name = "lblCheckoutTime"
        Me.lblCheckoutTime.Size = New System.Drawing.Size(135, 13)
        Me.lblCheckoutTime.TabIndex = 0
        Me.lblCheckoutTime.Text = "Checkout Time Remaining:"
        '
        'chkCheckAll
        '
        Me.chkCheckAll.AutoSize = True
        Me.chkCheckAll.BackColor = System.Drawing.SystemColors.Control
        Me.chkCheckAll.Location = New System.Drawing.Point(15, 93)
        Me.chkCheckAll.Name = "chkCheckAll"
        Me.chkCheckAll.Size = New System.Drawing.Size(15, 14)
        Me.chkCheckAll.TabIndex = 64
        Me.chkCheckAll.UseVisualStyleBackColor = False
        Me.chkCheckAll.Visible = False
        '
        'grdFeatures
        '
        Me.grdFeatures.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdFeatures.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdFeatures.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFeatures.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clCheck, Me.clFeature, Me.clVersion, Me.clStatus})
        Me.grdFeatures.EnableHeadersVisualStyles = False
        Me.grdFeatures.Location = New System.Drawing.Point(9, 127)
        Me.grdFeatures.Name = "grdFeatures"
        Me.grdFeatures.RowHeadersVisible = False
        Me.grdFeatures.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.GhostWhite
        Me.grdFeatures.RowTemplate.Height = 18
        Me.grdFeatures.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFeatures.Size = New System.Drawing.Size(306, 214)
        Me.grdFeatures.TabIndex = 62
        '
        'clCheck
        '
        Me.clCheck.HeaderText = ""
        Me.clCheck.Name = "clCheck"
        Me.clCheck.Width = 25
        '
        'clFeature
        '
        Me.clFeature.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.clFeature.HeaderText = "Feature"
        Me.clFeature.Name = "clFeature"
        Me.clFeature.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clFeature.Width = 120
        '
        'clVersion
        '
        Me.clVersion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.clVersion.HeaderText = " V"
        Me.clVersion.Name = "clVersion"
        Me.clVersion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clVersion.Width = 30
        '
        'clStatus
        '
        Me.clStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.clStatus.HeaderText = "Status"
        Me.clStatus.Name = "clStatus"
        Me.clStatus.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'pnlRemoteAct
        '
        Me.pnlRemoteAct.Controls.Add(Me.btnCloseRemote)
        Me.pnlRemoteAct.Controls.Add(Me.tabRemote)
        Me.pnlRemoteAct.Location = New System.Drawing.Point(332, 0)
        Me.pnlRemoteAct.Name = "pnlRemoteAct"
        Me.pnlRemoteAct.Size = New System.Drawing.Size(312, 547)
        Me.pnlRemoteAct.TabIndex = 64
        '
        'pnl1
        '
        Me.pnl1.Controls.Add(Me.btnProxyInfo)
        Me.pnl1.Controls.Add(Me.btnReturnLicense)
        Me.pnl1.Controls.Add(Me.txtLicenseCode)
        Me.pnl1.Controls.Add(Me.lblActivation)
        Me.pnl1.Controls.Add(Me.btnActivate)
        Me.pnl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl1.Location = New System.Drawing.Point(0, 0)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(326, 90)
        Me.pnl1.TabIndex = 65
        '
        'btnProxyInfo
        '
        Me.btnProxyInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProxyInfo.Location = New System.Drawing.Point(9, 57)
        Me.btnProxyInfo.Name = "btnProxyInfo"
        Me.btnProxyInfo.Size = New System.Drawing.Size(97, 23)
        Me.btnProxyInfo.TabIndex = 90
        Me.btnProxyInfo.Text = "Proxy Info"
        Me.btnProxyInfo.UseVisualStyleBackColor = True
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnl5)
        Me.pnlMain.Controls.Add(Me.Pnl4)
        Me.pnlMain.Controls.Add(Me.pnl3)
        Me.pnlMain.Controls.Add(Me.lblTopBorder1)
        Me.pnlMain.Controls.Add(Me.lblTopBorder2)
        Me.pnlMain.Controls.Add(Me.pnl2)
        Me.pnlMain.Controls.Add(Me.pnl1)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(326, 538)
        Me.pnlMain.TabIndex = 66
        '
        'pnl5
        '
        Me.pnl5.Controls.Add(Me.btnEULA)
        Me.pnl5.Controls.Add(Me.btnUsage)
        Me.pnl5.Controls.Add(Me.btnLog)
        Me.pnl5.Controls.Add(Me.btnClose)
        Me.pnl5.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl5.Location = New System.Drawing.Point(0, 501)
        Me.pnl5.Name = "pnl5"
        Me.pnl5.Size = New System.Drawing.Size(326, 36)
        Me.pnl5.TabIndex = 68
        '
        'btnEULA
        '
        Me.btnEULA.Location = New System.Drawing.Point(64, 4)
        Me.btnEULA.Name = "btnEULA"
        Me.btnEULA.Size = New System.Drawing.Size(70, 23)
        Me.btnEULA.TabIndex = 44
        Me.btnEULA.Text = "Privacy..."
        Me.btnEULA.UseVisualStyleBackColor = True
        '
        'btnUsage
        '
        Me.btnUsage.Location = New System.Drawing.Point(140, 4)
        Me.btnUsage.Name = "btnUsage"
        Me.btnUsage.Size = New System.Drawing.Size(71, 23)
        Me.btnUsage.TabIndex = 2
        Me.btnUsage.Text = "More Info..."
        Me.btnUsage.UseVisualStyleBackColor = True
        '
        'Pnl4
        '
        Me.Pnl4.Controls.Add(Me.txtLog)
        Me.Pnl4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Pnl4.Location = New System.Drawing.Point(0, 475)
        Me.Pnl4.Name = "Pnl4"
        Me.Pnl4.Size = New System.Drawing.Size(326, 26)
        Me.Pnl4.TabIndex = 67
        '
        'lblTopBorder1
        '
        Me.lblTopBorder1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTopBorder1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTopBorder1.Location = New System.Drawing.Point(0, 120)
        Me.lblTopBorder1.Name = "lblTopBorder1"
        Me.lblTopBorder1.Size = New System.Drawing.Size(326, 1)
        Me.lblTopBorder1.TabIndex = 69
        '
        'lblTopBorder2
        '
        Me.lblTopBorder2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTopBorder2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTopBorder2.Location = New System.Drawing.Point(0, 119)
        Me.lblTopBorder2.Name = "lblTopBorder2"
        Me.lblTopBorder2.Size = New System.Drawing.Size(326, 1)
        Me.lblTopBorder2.TabIndex = 70
        '
        'pnl2
        '
        Me.pnl2.Controls.Add(Me.LinkLabel1)
        Me.pnl2.Controls.Add(Me.btnRemote)
        Me.pnl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl2.Location = New System.Drawing.Point(0, 90)
        Me.pnl2.Name = "pnl2"
        Me.pnl2.Size = New System.Drawing.Size(326, 29)
        Me.pnl2.TabIndex = 66
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(26, 5)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(41, 13)
        Me.LinkLabel1.TabIndex = 73
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Activity"
        Me.LinkLabel1.Visible = False
        '
        'btnRemote
        '
        Me.btnRemote.Location = New System.Drawing.Point(98, 0)
        Me.btnRemote.Margin = New System.Windows.Forms.Padding(2)
        Me.btnRemote.Name = "btnRemote"
        Me.btnRemote.Size = New System.Drawing.Size(217, 23)
        Me.btnRemote.TabIndex = 0
        Me.btnRemote.Text = "Remote Activation/Deactivation..."
        Me.btnRemote.UseVisualStyleBackColor = True
        '
        'pnlInfo
        '
        Me.pnlInfo.Controls.Add(Me.pnlInfoMid)
        Me.pnlInfo.Controls.Add(Me.pnlInfoBottom)
        Me.pnlInfo.Controls.Add(Me.pnlInfoTop)
        Me.pnlInfo.Location = New System.Drawing.Point(659, 0)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(476, 300)
        Me.pnlInfo.TabIndex = 67
        '
        'pnlInfoMid
        '
        Me.pnlInfoMid.Controls.Add(Me.grdInfo)
        Me.pnlInfoMid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInfoMid.Location = New System.Drawing.Point(0, 100)
        Me.pnlInfoMid.Name = "pnlInfoMid"
        Me.pnlInfoMid.Padding = New System.Windows.Forms.Padding(4)
        Me.pnlInfoMid.Size = New System.Drawing.Size(476, 161)
        Me.pnlInfoMid.TabIndex = 1
        '
        'pnlInfoBottom
        '
        Me.pnlInfoBottom.Controls.Add(Me.btnCloseInfo)
        Me.pnlInfoBottom.Controls.Add(Me.lnkWebAPI)
        Me.pnlInfoBottom.Controls.Add(Me.lnkLicense)
        Me.pnlInfoBottom.Controls.Add(Me.lnkComputer)
        Me.pnlInfoBottom.Controls.Add(Me.lnkUser)
        Me.pnlInfoBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlInfoBottom.Location = New System.Drawing.Point(0, 261)
        Me.pnlInfoBottom.Name = "pnlInfoBottom"
        Me.pnlInfoBottom.Size = New System.Drawing.Size(476, 39)
        Me.pnlInfoBottom.TabIndex = 2
        '
        'btnCloseInfo
        '
        Me.btnCloseInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCloseInfo.Location = New System.Drawing.Point(395, 8)
        Me.btnCloseInfo.Name = "btnCloseInfo"
        Me.btnCloseInfo.Size = New System.Drawing.Size(74, 23)
        Me.btnCloseInfo.TabIndex = 80
        Me.btnCloseInfo.Text = "Close"
        Me.btnCloseInfo.UseVisualStyleBackColor = True
        '
        'pnlInfoTop
        '
        Me.pnlInfoTop.Controls.Add(Me.btnInfoGet)
        Me.pnlInfoTop.Controls.Add(Me.txtInfoActivation)
        Me.pnlInfoTop.Controls.Add(Me.lblInfoLicenseCode)
        Me.pnlInfoTop.Controls.Add(Me.txtInfoClientsAllowed)
        Me.pnlInfoTop.Controls.Add(Me.txtInfolEnabled)
        Me.pnlInfoTop.Controls.Add(Me.lblInfoType)
        Me.pnlInfoTop.Controls.Add(Me.lblInfoEnabled)
        Me.pnlInfoTop.Controls.Add(Me.txtInfoType)
        Me.pnlInfoTop.Controls.Add(Me.txtInfoExpires)
        Me.pnlInfoTop.Controls.Add(Me.lblInfoInUse)
        Me.pnlInfoTop.Controls.Add(Me.lblInfoExpires)
        Me.pnlInfoTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInfoTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlInfoTop.Name = "pnlInfoTop"
        Me.pnlInfoTop.Size = New System.Drawing.Size(476, 100)
        Me.pnlInfoTop.TabIndex = 0
        '
        'txtInfoActivation
        '
        Me.txtInfoActivation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtInfoActivation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtInfoActivation.Location = New System.Drawing.Point(100, 12)
        Me.txtInfoActivation.Margin = New System.Windows.Forms.Padding(2)
        Me.txtInfoActivation.Name = "txtInfoActivation"
        Me.txtInfoActivation.Size = New System.Drawing.Size(221, 20)
        Me.txtInfoActivation.TabIndex = 79
        '
        'lblInfoLicenseCode
        '
        Me.lblInfoLicenseCode.AutoSize = True
        Me.lblInfoLicenseCode.Location = New System.Drawing.Point(21, 15)
        Me.lblInfoLicenseCode.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblInfoLicenseCode.Name = "lblInfoLicenseCode"
        Me.lblInfoLicenseCode.Size = New System.Drawing.Size(75, 13)
        Me.lblInfoLicenseCode.TabIndex = 80
        Me.lblInfoLicenseCode.Text = "License Code:"
        '
        'pnlProxy
        '
        Me.pnlProxy.Controls.Add(Me.lblProxyPassword)
        Me.pnlProxy.Controls.Add(Me.lblProxyUser)
        Me.pnlProxy.Controls.Add(Me.lblProxyPort)
        Me.pnlProxy.Controls.Add(Me.lblProxyPasswordO)
        Me.pnlProxy.Controls.Add(Me.lblProxyIP)
        Me.pnlProxy.Controls.Add(Me.lblProxyUserO)
        Me.pnlProxy.Controls.Add(Me.lblProxyPortR)
        Me.pnlProxy.Controls.Add(Me.lblProxyIPR)
        Me.pnlProxy.Controls.Add(Me.btnProxyClear)
        Me.pnlProxy.Controls.Add(Me.btnProxyCancel)
        Me.pnlProxy.Controls.Add(Me.btnProxyOK)
        Me.pnlProxy.Controls.Add(Me.txtProxyPassword)
        Me.pnlProxy.Controls.Add(Me.txtProxyUserName)
        Me.pnlProxy.Controls.Add(Me.txtProxyPort)
        Me.pnlProxy.Controls.Add(Me.txtProxyIP)
        Me.pnlProxy.Location = New System.Drawing.Point(659, 307)
        Me.pnlProxy.Name = "pnlProxy"
        Me.pnlProxy.Size = New System.Drawing.Size(356, 168)
        Me.pnlProxy.TabIndex = 68
        '
        'lblProxyPassword
        '
        Me.lblProxyPassword.Location = New System.Drawing.Point(16, 97)
        Me.lblProxyPassword.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblProxyPassword.Name = "lblProxyPassword"
        Me.lblProxyPassword.Size = New System.Drawing.Size(127, 20)
        Me.lblProxyPassword.TabIndex = 88
        Me.lblProxyPassword.Text = "Password:"
        Me.lblProxyPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProxyUser
        '
        Me.lblProxyUser.Location = New System.Drawing.Point(16, 70)
        Me.lblProxyUser.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblProxyUser.Name = "lblProxyUser"
        Me.lblProxyUser.Size = New System.Drawing.Size(127, 20)
        Me.lblProxyUser.TabIndex = 86
        Me.lblProxyUser.Text = "User Name:"
        Me.lblProxyUser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProxyPort
        '
        Me.lblProxyPort.Location = New System.Drawing.Point(16, 43)
        Me.lblProxyPort.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblProxyPort.Name = "lblProxyPort"
        Me.lblProxyPort.Size = New System.Drawing.Size(127, 20)
        Me.lblProxyPort.TabIndex = 84
        Me.lblProxyPort.Text = "Port:"
        Me.lblProxyPort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProxyPasswordO
        '
        Me.lblProxyPasswordO.AutoSize = True
        Me.lblProxyPasswordO.Location = New System.Drawing.Point(280, 100)
        Me.lblProxyPasswordO.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblProxyPasswordO.Name = "lblProxyPasswordO"
        Me.lblProxyPasswordO.Size = New System.Drawing.Size(50, 13)
        Me.lblProxyPasswordO.TabIndex = 96
        Me.lblProxyPasswordO.Text = "(optional)"
        '
        'lblProxyIP
        '
        Me.lblProxyIP.Location = New System.Drawing.Point(16, 18)
        Me.lblProxyIP.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblProxyIP.Name = "lblProxyIP"
        Me.lblProxyIP.Size = New System.Drawing.Size(127, 20)
        Me.lblProxyIP.TabIndex = 82
        Me.lblProxyIP.Text = "IP Address/Host Name:"
        Me.lblProxyIP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProxyUserO
        '
        Me.lblProxyUserO.AutoSize = True
        Me.lblProxyUserO.Location = New System.Drawing.Point(280, 74)
        Me.lblProxyUserO.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblProxyUserO.Name = "lblProxyUserO"
        Me.lblProxyUserO.Size = New System.Drawing.Size(50, 13)
        Me.lblProxyUserO.TabIndex = 95
        Me.lblProxyUserO.Text = "(optional)"
        '
        'lblProxyPortR
        '
        Me.lblProxyPortR.AutoSize = True
        Me.lblProxyPortR.Location = New System.Drawing.Point(280, 47)
        Me.lblProxyPortR.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblProxyPortR.Name = "lblProxyPortR"
        Me.lblProxyPortR.Size = New System.Drawing.Size(51, 13)
        Me.lblProxyPortR.TabIndex = 94
        Me.lblProxyPortR.Text = "(required)"
        '
        'lblProxyIPR
        '
        Me.lblProxyIPR.AutoSize = True
        Me.lblProxyIPR.Location = New System.Drawing.Point(280, 20)
        Me.lblProxyIPR.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblProxyIPR.Name = "lblProxyIPR"
        Me.lblProxyIPR.Size = New System.Drawing.Size(51, 13)
        Me.lblProxyIPR.TabIndex = 93
        Me.lblProxyIPR.Text = "(required)"
        '
        'btnProxyClear
        '
        Me.btnProxyClear.Location = New System.Drawing.Point(47, 131)
        Me.btnProxyClear.Name = "btnProxyClear"
        Me.btnProxyClear.Size = New System.Drawing.Size(60, 23)
        Me.btnProxyClear.TabIndex = 91
        Me.btnProxyClear.Text = "Clear All"
        Me.btnProxyClear.UseVisualStyleBackColor = True
        '
        'btnProxyCancel
        '
        Me.btnProxyCancel.Location = New System.Drawing.Point(237, 131)
        Me.btnProxyCancel.Name = "btnProxyCancel"
        Me.btnProxyCancel.Size = New System.Drawing.Size(58, 23)
        Me.btnProxyCancel.TabIndex = 90
        Me.btnProxyCancel.Text = "Cancel"
        Me.btnProxyCancel.UseVisualStyleBackColor = True
        '
        'btnProxyOK
        '
        Me.btnProxyOK.Location = New System.Drawing.Point(176, 131)
        Me.btnProxyOK.Name = "btnProxyOK"
        Me.btnProxyOK.Size = New System.Drawing.Size(55, 23)
        Me.btnProxyOK.TabIndex = 89
        Me.btnProxyOK.Text = "Save"
        Me.btnProxyOK.UseVisualStyleBackColor = True
        '
        'txtProxyPassword
        '
        Me.txtProxyPassword.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtProxyPassword.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtProxyPassword.Location = New System.Drawing.Point(152, 97)
        Me.txtProxyPassword.Margin = New System.Windows.Forms.Padding(2)
        Me.txtProxyPassword.Name = "txtProxyPassword"
        Me.txtProxyPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtProxyPassword.Size = New System.Drawing.Size(121, 20)
        Me.txtProxyPassword.TabIndex = 87
        '
        'txtProxyUserName
        '
        Me.txtProxyUserName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtProxyUserName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtProxyUserName.Location = New System.Drawing.Point(152, 71)
        Me.txtProxyUserName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtProxyUserName.Name = "txtProxyUserName"
        Me.txtProxyUserName.Size = New System.Drawing.Size(121, 20)
        Me.txtProxyUserName.TabIndex = 85
        '
        'txtProxyPort
        '
        Me.txtProxyPort.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtProxyPort.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtProxyPort.Location = New System.Drawing.Point(152, 44)
        Me.txtProxyPort.Margin = New System.Windows.Forms.Padding(2)
        Me.txtProxyPort.Name = "txtProxyPort"
        Me.txtProxyPort.Size = New System.Drawing.Size(58, 20)
        Me.txtProxyPort.TabIndex = 83
        '
        'txtProxyIP
        '
        Me.txtProxyIP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtProxyIP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtProxyIP.Location = New System.Drawing.Point(152, 17)
        Me.txtProxyIP.Margin = New System.Windows.Forms.Padding(2)
        Me.txtProxyIP.Name = "txtProxyIP"
        Me.txtProxyIP.Size = New System.Drawing.Size(121, 20)
        Me.txtProxyIP.TabIndex = 81
        '
        'timCheckoutTime
        '
        Me.timCheckoutTime.Enabled = True
        Me.timCheckoutTime.Interval = 1000
        '
        'eLManager
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1168, 538)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlProxy)
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlRemoteAct)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "eLManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AFT License Manager"
        Me.tabRemote.ResumeLayout(False)
        Me.TabRemoteAct.ResumeLayout(False)
        Me.grpRemoteA4.ResumeLayout(False)
        Me.grpRemoteA4.PerformLayout()
        Me.grpRemoteA3.ResumeLayout(False)
        Me.grpRemoteA2.ResumeLayout(False)
        Me.grpRemoteA1.ResumeLayout(False)
        Me.grpRemoteA1.PerformLayout()
        Me.tabRemoteDeAct.ResumeLayout(False)
        Me.grpRemoteD3.ResumeLayout(False)
        Me.grpRemoteD2.ResumeLayout(False)
        Me.grpRemoteD1.ResumeLayout(False)
        Me.grpRemoteD1.PerformLayout()
        CType(Me.grdInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl3.ResumeLayout(False)
        Me.pnl3.PerformLayout()
        Me.pnlCheckoutTime.ResumeLayout(False)
        Me.pnlCheckoutTime.PerformLayout()
        CType(Me.grdFeatures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRemoteAct.ResumeLayout(False)
        Me.pnl1.ResumeLayout(False)
        Me.pnl1.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnl5.ResumeLayout(False)
        Me.Pnl4.ResumeLayout(False)
        Me.Pnl4.PerformLayout()
        Me.pnl2.ResumeLayout(False)
        Me.pnl2.PerformLayout()
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlInfoMid.ResumeLayout(False)
        Me.pnlInfoBottom.ResumeLayout(False)
        Me.pnlInfoBottom.PerformLayout()
        Me.pnlInfoTop.ResumeLayout(False)
        Me.pnlInfoTop.PerformLayout()
        Me.pnlProxy.ResumeLayout(False)
        Me.pnlProxy.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
