<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class IconForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ts_Icons As System.Windows.Forms.ToolStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IconForm))
		Me.ts_Icons = New System.Windows.Forms.ToolStrip()
		Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
		Me.tbRotate = New System.Windows.Forms.ToolStripButton()
		Me.s01 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbc1 = New System.Windows.Forms.ToolStripButton()
		Me.tbc2 = New System.Windows.Forms.ToolStripButton()
		Me.tbc3 = New System.Windows.Forms.ToolStripButton()
		Me.tbc4 = New System.Windows.Forms.ToolStripButton()
		Me.tbc5 = New System.Windows.Forms.ToolStripButton()
		Me.tbc6 = New System.Windows.Forms.ToolStripButton()
		Me.tbc7 = New System.Windows.Forms.ToolStripButton()
		Me.tbc8 = New System.Windows.Forms.ToolStripButton()
		Me.s02 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbColorPick = New System.Windows.Forms.ToolStripButton()
		Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
		Me.tbApp = New System.Windows.Forms.ToolStripButton()
		Me.s03 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbDefault = New System.Windows.Forms.ToolStripButton()
		Me.s04 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbCur = New System.Windows.Forms.ToolStripButton()
		Me.tbColor = New Northwoods.Go.Draw.GoColorControl()
		Me.Button1 = New System.Windows.Forms.Button()
		Me.Button2 = New System.Windows.Forms.Button()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.ts_Icons.SuspendLayout
		Me.ToolStrip1.SuspendLayout
		Me.ToolStrip2.SuspendLayout
		Me.Panel1.SuspendLayout
		Me.Panel2.SuspendLayout
		Me.SuspendLayout
		'
		'ts_Icons
		'
		Me.ts_Icons.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.ts_Icons.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.ts_Icons.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton18, Me.ToolStripButton17, Me.ToolStripButton16, Me.ToolStripButton15, Me.ToolStripButton14, Me.ToolStripButton13, Me.ToolStripButton12, Me.ToolStripButton11, Me.ToolStripButton10, Me.ToolStripButton9, Me.ToolStripButton8, Me.ToolStripButton7, Me.ToolStripButton6, Me.ToolStripButton5, Me.ToolStripButton4, Me.ToolStripButton3, Me.ToolStripButton1})
		Me.ts_Icons.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
		Me.ts_Icons.Location = New System.Drawing.Point(0, 0)
		Me.ts_Icons.Name = "ts_Icons"
		Me.ts_Icons.Size = New System.Drawing.Size(292, 117)
		Me.ts_Icons.TabIndex = 9
		Me.ts_Icons.Text = "ToolStrip1"
		'
		'ToolStripButton18
		'
		Me.ToolStripButton18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton18.Image = CType(resources.GetObject("ToolStripButton18.Image"),System.Drawing.Image)
		Me.ToolStripButton18.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton18.Name = "ToolStripButton18"
		Me.ToolStripButton18.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton18.Text = "ToolStripButton1"
		'
		'ToolStripButton17
		'
		Me.ToolStripButton17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton17.Image = CType(resources.GetObject("ToolStripButton17.Image"),System.Drawing.Image)
		Me.ToolStripButton17.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton17.Name = "ToolStripButton17"
		Me.ToolStripButton17.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton17.Text = "ToolStripButton1"
		'
		'ToolStripButton16
		'
		Me.ToolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton16.Image = CType(resources.GetObject("ToolStripButton16.Image"),System.Drawing.Image)
		Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton16.Name = "ToolStripButton16"
		Me.ToolStripButton16.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton16.Text = "ToolStripButton1"
		'
		'ToolStripButton15
		'
		Me.ToolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton15.Image = CType(resources.GetObject("ToolStripButton15.Image"),System.Drawing.Image)
		Me.ToolStripButton15.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton15.Name = "ToolStripButton15"
		Me.ToolStripButton15.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton15.Text = "ToolStripButton1"
		'
		'ToolStripButton14
		'
		Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"),System.Drawing.Image)
		Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton14.Name = "ToolStripButton14"
		Me.ToolStripButton14.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton14.Text = "ToolStripButton1"
		'
		'ToolStripButton13
		'
		Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton13.Image = CType(resources.GetObject("ToolStripButton13.Image"),System.Drawing.Image)
		Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton13.Name = "ToolStripButton13"
		Me.ToolStripButton13.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton13.Text = "ToolStripButton1"
		'
		'ToolStripButton12
		'
		Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton12.Image = CType(resources.GetObject("ToolStripButton12.Image"),System.Drawing.Image)
		Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton12.Name = "ToolStripButton12"
		Me.ToolStripButton12.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton12.Text = "ToolStripButton1"
		'
		'ToolStripButton11
		'
		Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"),System.Drawing.Image)
		Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton11.Name = "ToolStripButton11"
		Me.ToolStripButton11.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton11.Text = "ToolStripButton1"
		'
		'ToolStripButton10
		'
		Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"),System.Drawing.Image)
		Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton10.Name = "ToolStripButton10"
		Me.ToolStripButton10.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton10.Text = "ToolStripButton1"
		'
		'ToolStripButton9
		'
		Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"),System.Drawing.Image)
		Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton9.Name = "ToolStripButton9"
		Me.ToolStripButton9.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton9.Text = "ToolStripButton1"
		'
		'ToolStripButton8
		'
		Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"),System.Drawing.Image)
		Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton8.Name = "ToolStripButton8"
		Me.ToolStripButton8.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton8.Text = "ToolStripButton1"
		'
		'ToolStripButton7
		'
		Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"),System.Drawing.Image)
		Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton7.Name = "ToolStripButton7"
		Me.ToolStripButton7.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton7.Text = "ToolStripButton1"
		'
		'ToolStripButton6
		'
		Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"),System.Drawing.Image)
		Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton6.Name = "ToolStripButton6"
		Me.ToolStripButton6.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton6.Text = "ToolStripButton1"
		'
		'ToolStripButton5
		'
		Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"),System.Drawing.Image)
		Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton5.Name = "ToolStripButton5"
		Me.ToolStripButton5.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton5.Text = "ToolStripButton1"
		'
		'ToolStripButton4
		'
		Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"),System.Drawing.Image)
		Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton4.Name = "ToolStripButton4"
		Me.ToolStripButton4.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton4.Text = "ToolStripButton1"
		'
		'ToolStripButton3
		'
		Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"),System.Drawing.Image)
		Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton3.Name = "ToolStripButton3"
		Me.ToolStripButton3.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton3.Text = "ToolStripButton1"
		'
		'ToolStripButton1
		'
		Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"),System.Drawing.Image)
		Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton1.Name = "ToolStripButton1"
		Me.ToolStripButton1.Size = New System.Drawing.Size(36, 36)
		Me.ToolStripButton1.Text = "ToolStripButton1"
		'
		'ToolStrip1
		'
		Me.ToolStrip1.AutoSize = false
		Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbRotate, Me.s01, Me.tbc1, Me.tbc2, Me.tbc3, Me.tbc4, Me.tbc5, Me.tbc6, Me.tbc7, Me.tbc8, Me.s02, Me.tbColorPick})
		Me.ToolStrip1.Location = New System.Drawing.Point(0, 71)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
		Me.ToolStrip1.Size = New System.Drawing.Size(308, 25)
		Me.ToolStrip1.TabIndex = 14
		Me.ToolStrip1.Text = "ToolStrip1"
		'
		'tbRotate
		'
		Me.tbRotate.Image = My.Resources.Resources.aft16_object_rotate_right
		Me.tbRotate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.tbRotate.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbRotate.Name = "tbRotate"
		Me.tbRotate.Size = New System.Drawing.Size(60, 22)
		Me.tbRotate.Text = "Rotate"
		Me.tbRotate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		's01
		'
		Me.s01.Name = "s01"
		Me.s01.Size = New System.Drawing.Size(6, 25)
		'
		'tbc1
		'
		Me.tbc1.BackColor = System.Drawing.Color.Red
		Me.tbc1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbc1.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbc1.Name = "tbc1"
		Me.tbc1.Size = New System.Drawing.Size(23, 22)
		Me.tbc1.ToolTipText = "Red"
		'
		'tbc2
		'
		Me.tbc2.BackColor = System.Drawing.Color.Green
		Me.tbc2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbc2.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbc2.Name = "tbc2"
		Me.tbc2.Size = New System.Drawing.Size(23, 22)
		Me.tbc2.ToolTipText = "Green"
		'
		'tbc3
		'
		Me.tbc3.BackColor = System.Drawing.Color.DarkBlue
		Me.tbc3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbc3.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbc3.Name = "tbc3"
		Me.tbc3.Size = New System.Drawing.Size(23, 22)
		Me.tbc3.Text = "ToolStripButton5"
		Me.tbc3.ToolTipText = "Dark Blue"
		'
		'tbc4
		'
		Me.tbc4.BackColor = System.Drawing.Color.Yellow
		Me.tbc4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbc4.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbc4.Name = "tbc4"
		Me.tbc4.Size = New System.Drawing.Size(23, 22)
		Me.tbc4.Text = "ToolStripButton42"
		Me.tbc4.ToolTipText = "Yeller"
		'
		'tbc5
		'
		Me.tbc5.BackColor = System.Drawing.Color.NavajoWhite
		Me.tbc5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbc5.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbc5.Name = "tbc5"
		Me.tbc5.Size = New System.Drawing.Size(23, 22)
		Me.tbc5.Text = "ToolStripButton5"
		Me.tbc5.ToolTipText = "Beige-ish"
		'
		'tbc6
		'
		Me.tbc6.BackColor = System.Drawing.Color.Peru
		Me.tbc6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbc6.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbc6.Name = "tbc6"
		Me.tbc6.Size = New System.Drawing.Size(23, 22)
		Me.tbc6.Text = "ToolStripButton40"
		Me.tbc6.ToolTipText = "Brown"
		'
		'tbc7
		'
		Me.tbc7.BackColor = System.Drawing.Color.Gainsboro
		Me.tbc7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbc7.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbc7.Name = "tbc7"
		Me.tbc7.Size = New System.Drawing.Size(23, 22)
		Me.tbc7.Text = "ToolStripButton41"
		Me.tbc7.ToolTipText = "Light Gray"
		'
		'tbc8
		'
		Me.tbc8.BackColor = System.Drawing.Color.Cyan
		Me.tbc8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbc8.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbc8.Name = "tbc8"
		Me.tbc8.Size = New System.Drawing.Size(23, 22)
		Me.tbc8.Text = "ToolStripButton43"
		Me.tbc8.ToolTipText = "Cyan"
		'
		's02
		'
		Me.s02.Name = "s02"
		Me.s02.Size = New System.Drawing.Size(6, 25)
		'
		'tbColorPick
		'
		Me.tbColorPick.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tbColorPick.Image = CType(resources.GetObject("tbColorPick.Image"),System.Drawing.Image)
		Me.tbColorPick.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbColorPick.Name = "tbColorPick"
		Me.tbColorPick.Size = New System.Drawing.Size(47, 22)
		Me.tbColorPick.Text = "More..."
		'
		'ToolStrip2
		'
		Me.ToolStrip2.AutoSize = false
		Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbApp, Me.s03, Me.tbDefault, Me.s04, Me.tbCur})
		Me.ToolStrip2.Location = New System.Drawing.Point(0, 96)
		Me.ToolStrip2.Name = "ToolStrip2"
		Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
		Me.ToolStrip2.Size = New System.Drawing.Size(308, 25)
		Me.ToolStrip2.TabIndex = 15
		Me.ToolStrip2.Text = "ToolStrip2"
		'
		'tbApp
		'
		Me.tbApp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tbApp.Image = CType(resources.GetObject("tbApp.Image"),System.Drawing.Image)
		Me.tbApp.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbApp.Name = "tbApp"
		Me.tbApp.Size = New System.Drawing.Size(101, 22)
		Me.tbApp.Text = "Application Default"
		'
		's03
		'
		Me.s03.Name = "s03"
		Me.s03.Size = New System.Drawing.Size(6, 25)
		'
		'tbDefault
		'
		Me.tbDefault.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tbDefault.Image = CType(resources.GetObject("tbDefault.Image"),System.Drawing.Image)
		Me.tbDefault.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbDefault.Name = "tbDefault"
		Me.tbDefault.Size = New System.Drawing.Size(71, 22)
		Me.tbDefault.Text = "User Default"
		'
		's04
		'
		Me.s04.Name = "s04"
		Me.s04.Size = New System.Drawing.Size(6, 25)
		'
		'tbCur
		'
		Me.tbCur.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tbCur.Image = CType(resources.GetObject("tbCur.Image"),System.Drawing.Image)
		Me.tbCur.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbCur.Name = "tbCur"
		Me.tbCur.Size = New System.Drawing.Size(89, 22)
		Me.tbCur.Text = "Current Toolbox"
		'
		'tbColor
		'
		Me.tbColor.Color = System.Drawing.Color.FromArgb(CType(CType(127,Byte),Integer), CType(CType(127,Byte),Integer), CType(CType(127,Byte),Integer))
		Me.tbColor.Location = New System.Drawing.Point(-3, 66)
		Me.tbColor.Name = "tbColor"
		Me.tbColor.OldColor = System.Drawing.Color.FromArgb(CType(CType(127,Byte),Integer), CType(CType(127,Byte),Integer), CType(CType(127,Byte),Integer))
		Me.tbColor.PropertyChoice = Northwoods.Go.Draw.GoPropertyModifierChoice.Document
		Me.tbColor.PropertyPart = Northwoods.Go.Draw.GoPropertyModifierPart.Fill
		Me.tbColor.Size = New System.Drawing.Size(314, 233)
		Me.tbColor.SolidOnly = true
		Me.tbColor.TabIndex = 15
		Me.tbColor.View = Nothing
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(145, 11)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(75, 21)
		Me.Button1.TabIndex = 16
		Me.Button1.Text = "OK"
		Me.Button1.UseVisualStyleBackColor = true
		'
		'Button2
		'
		Me.Button2.Location = New System.Drawing.Point(226, 11)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = New System.Drawing.Size(75, 21)
		Me.Button2.TabIndex = 17
		Me.Button2.Text = "Cancel"
		Me.Button2.UseVisualStyleBackColor = true
		'
		'Panel1
		'
		Me.Panel1.AutoScroll = true
		Me.Panel1.Controls.Add(Me.ts_Icons)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(308, 71)
		Me.Panel1.TabIndex = 18
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.Button1)
		Me.Panel2.Controls.Add(Me.Button2)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel2.Location = New System.Drawing.Point(0, 121)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(308, 44)
		Me.Panel2.TabIndex = 19
		'
		'IconForm
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.ClientSize = New System.Drawing.Size(308, 165)
		Me.Controls.Add(Me.ToolStrip1)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.ToolStrip2)
		Me.Controls.Add(Me.Panel2)
		Me.Controls.Add(Me.tbColor)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(79, 147)
		Me.MaximizeBox = false
		Me.MinimizeBox = false
		Me.Name = "IconForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = false
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Customize Icon"
		Me.ts_Icons.ResumeLayout(false)
		Me.ts_Icons.PerformLayout
		Me.ToolStrip1.ResumeLayout(false)
		Me.ToolStrip1.PerformLayout
		Me.ToolStrip2.ResumeLayout(false)
		Me.ToolStrip2.PerformLayout
		Me.Panel1.ResumeLayout(false)
		Me.Panel1.PerformLayout
		Me.Panel2.ResumeLayout(false)
		Me.ResumeLayout(false)

	End Sub
	Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
	Friend WithEvents s01 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents s02 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents tbc7 As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbc8 As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbRotate As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbc1 As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbc2 As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbc3 As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbc4 As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbc5 As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbc6 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
	Friend WithEvents tbApp As System.Windows.Forms.ToolStripButton
	Friend WithEvents s03 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents tbDefault As System.Windows.Forms.ToolStripButton
	Friend WithEvents s04 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents tbCur As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbColor As Northwoods.Go.Draw.GoColorControl
	Friend WithEvents tbColorPick As System.Windows.Forms.ToolStripButton
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents Button2 As System.Windows.Forms.Button
	Friend WithEvents ToolStripButton18 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton17 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton16 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton15 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
	Friend WithEvents Panel1 As Panel
	Friend WithEvents Panel2 As Panel
#End Region
End Class
