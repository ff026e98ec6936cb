' A dialog that exports to or imports from EPANET files; Initialize must be called with exactly
' "Export" or "Import" before the form is shown, to pick which action and browse buttons, caption
' and prompt are visible. The path box is read-only and is filled by a browse button, and an empty
' path at load keeps both action buttons disabled. Import opens the chosen file on a VB file
' number, locks the controls, passes the number to Import, then closes the file and the form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class TransferEPA_Form
    Inherits System.Windows.Forms.Form
    '******************************* TransferEPA.vb *************************
    'Description:  This form is used to transfer information to/from EPANET files
    '----------------------------------------------------------------------------

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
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
        Me.components = New System.ComponentModel.Container
        Me.BTN_BrowseImport = New System.Windows.Forms.Button
        Me.Btn_Import = New System.Windows.Forms.Button
        Me.BTN_Export = New System.Windows.Forms.Button
        Me.BTN_BrowseExport = New System.Windows.Forms.Button
        Me.TXT_Path = New System.Windows.Forms.TextBox
        Me.LBL_Info = New System.Windows.Forms.Label
        Me.btn_Cancel = New System.Windows.Forms.Button
        Me.btn_TroubleShooting = New System.Windows.Forms.Button
        Me.btn_Help = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'BTN_BrowseImport
        '
        Me.BTN_BrowseImport.Location = New System.Drawing.Point(323, 43)
        Me.BTN_BrowseImport.Name = "BTN_BrowseImport"
        Me.BTN_BrowseImport.Size = New System.Drawing.Size(34, 20)
        Me.BTN_BrowseImport.TabIndex = 3
        Me.BTN_BrowseImport.Text = "..."
        Me.BTN_BrowseImport.UseVisualStyleBackColor = True
        Me.BTN_BrowseImport.Visible = False
        '
        'Btn_Import
        '
        Me.Btn_Import.Location = New System.Drawing.Point(25, 81)
        Me.Btn_Import.Name = "Btn_Import"
        Me.Btn_Import.Size = New System.Drawing.Size(64, 24)
        Me.Btn_Import.TabIndex = 4
        Me.Btn_Import.Text = "Import"
        '
        'BTN_Export
        '
        Me.BTN_Export.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_Export.Image = My.Resources.Resources.aft16_load2
        Me.BTN_Export.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Export.Location = New System.Drawing.Point(25, 81)
        Me.BTN_Export.Name = "BTN_Export"
        Me.BTN_Export.Size = New System.Drawing.Size(68, 24)
        Me.BTN_Export.TabIndex = 6
        Me.BTN_Export.Text = "    Export"
        Me.BTN_Export.UseVisualStyleBackColor = False
        '
        'BTN_BrowseExport
        '
        Me.BTN_BrowseExport.Location = New System.Drawing.Point(323, 43)
        Me.BTN_BrowseExport.Name = "BTN_BrowseExport"
        Me.BTN_BrowseExport.Size = New System.Drawing.Size(34, 20)
        Me.BTN_BrowseExport.TabIndex = 1
        Me.BTN_BrowseExport.Text = "..."
        Me.BTN_BrowseExport.UseVisualStyleBackColor = True
        '
        'TXT_Path
        '
        Me.TXT_Path.Location = New System.Drawing.Point(25, 43)
        Me.TXT_Path.Name = "TXT_Path"
        Me.TXT_Path.ReadOnly = True
        Me.TXT_Path.Size = New System.Drawing.Size(292, 20)
        Me.TXT_Path.TabIndex = 2
        '
        'LBL_Info
        '
        Me.LBL_Info.AutoSize = True
        Me.LBL_Info.Location = New System.Drawing.Point(22, 19)
        Me.LBL_Info.Name = "LBL_Info"
        Me.LBL_Info.Size = New System.Drawing.Size(239, 13)
        Me.LBL_Info.TabIndex = 0
        Me.LBL_Info.Text = "Select a location to place the EPANET export file"
        '
        'btn_Cancel
        '
        Me.btn_Cancel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.btn_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Cancel.Location = New System.Drawing.Point(99, 81)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(67, 24)
        Me.btn_Cancel.TabIndex = 5
        Me.btn_Cancel.Text = "      Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = False
        '
        'btn_TroubleShooting
        '
        Me.btn_TroubleShooting.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_TroubleShooting.Image = My.Resources.Resources.aft16_Internet_Link
        Me.btn_TroubleShooting.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_TroubleShooting.Location = New System.Drawing.Point(248, 80)
        Me.btn_TroubleShooting.Name = "btn_TroubleShooting"
        Me.btn_TroubleShooting.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.btn_TroubleShooting.Size = New System.Drawing.Size(110, 24)
        Me.btn_TroubleShooting.TabIndex = 23
        Me.btn_TroubleShooting.Text = "Troubleshooting"
        Me.btn_TroubleShooting.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btn_TroubleShooting, "Online Troubleshooting")
        Me.btn_TroubleShooting.UseVisualStyleBackColor = False
        '
        'btn_Help
        '
        Me.btn_Help.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_Help.Image = My.Resources.Resources.aft16_Help
        Me.btn_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Help.Location = New System.Drawing.Point(185, 80)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(57, 24)
        Me.btn_Help.TabIndex = 22
        Me.btn_Help.Text = "      Help"
        Me.btn_Help.UseVisualStyleBackColor = False
        '
        'TransferEPA
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(386, 121)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_TroubleShooting)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.BTN_Export)
        Me.Controls.Add(Me.BTN_BrowseExport)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.Btn_Import)
        Me.Controls.Add(Me.BTN_BrowseImport)
        Me.Controls.Add(Me.LBL_Info)
        Me.Controls.Add(Me.TXT_Path)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TransferEPA"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "EPANET Export"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BTN_Export As System.Windows.Forms.Button
    Friend WithEvents BTN_BrowseExport As System.Windows.Forms.Button
    Friend WithEvents TXT_Path As System.Windows.Forms.TextBox
    Friend WithEvents LBL_Info As System.Windows.Forms.Label
    Friend WithEvents Btn_Import As System.Windows.Forms.Button
    Friend WithEvents BTN_BrowseImport As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_TroubleShooting As Button
    Friend WithEvents btn_Help As Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Public Property cancel As Boolean = False
    Friend Property Errortext As String = ""


    Private Sub EPATransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
        ' The read-only box can be empty at load, which means no file is chosen yet, so neither
        ' action may run until a browse succeeds.
        If TXT_Path.Text = "" Then
            BTN_Export.Enabled = False
            Btn_Import.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The match is case-sensitive; any other value leaves the designer defaults, where the Import
    ''' and Export buttons are both visible at the same spot (25, 81).
    ''' </summary>
    Friend Sub Initialize(ByVal type As String)
        'If the form is loaded for Exporting to EPANET format
        If type = "Export" Then
            BTN_Export.Visible = True
            Btn_Import.Visible = False
            BTN_BrowseExport.Visible = True
            BTN_BrowseImport.Visible = False
            Me.Text = "EPANET Export"
            LBL_Info.Text = "Please select a location to place the EPANET export file."
            'If the form is loaded for Importing EPANET data
        ElseIf type = "Import" Then
            BTN_Export.Visible = False
            Btn_Import.Visible = True
            BTN_BrowseExport.Visible = False
            BTN_BrowseImport.Visible = True
            Me.Text = "EPANET Import"
            LBL_Info.Text = "Please select an EPANET file to import."
        End If

    End Sub
    Private Sub BTN_BrowseImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_BrowseImport.Click
        Dim ReturnVal As DialogResult

        ReturnVal = DisplayOpenFileDialog("Select an EPANET Input File to Import", _
              "EPANET input files (*.inp)|*.inp", ".inp", "*.inp", Me, Nothing)
        ' The chosen name is read from FORMMDI.CMDialogOpen, not from the returned result.
        If ReturnVal = Windows.Forms.DialogResult.OK Then
            TXT_Path.Text = FORMMDI.CMDialogOpen.FileName
            Btn_Import.Enabled = True
        End If
    End Sub
    Private Sub BTN_Import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Import.Click
        Dim fn As String = TXT_Path.Text
        ' FreeFile returns an unused file number, which Import later reads from.
        Dim chid As Integer = FreeFile()

        Try
            ' If opening fails, the handler leaves before any control is disabled, so the form
            ' stays usable for another try.
            FileOpen(chid, fn, OpenMode.Input)
        Catch ex As Exception
            ShowMessage(ex, Me, "Import Error  - The chosen file does not exist.")
            Exit Sub
        End Try

        ' Every browse and action button is disabled while Import runs, so the import cannot be
        ' started again.
        BTN_BrowseExport.Enabled = False
        BTN_BrowseImport.Enabled = False
        Btn_Import.Enabled = False
        BTN_Export.Enabled = False

        Me.Cursor = Cursors.WaitCursor

        ' Read a line of the file
        Call Import(chid)

        FileClose(chid)

        ' Only the import browse button is re-enabled, because the form closes right after.
        BTN_BrowseImport.Enabled = True
        Me.Cursor = Cursors.Default

        Me.Close()
    End Sub


End Class
