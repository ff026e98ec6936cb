' Declares the controls of a Windows Forms dialog, along with a few private fields that hold the
' dialog's own state. The controls are one TabControl, two TabPages, text boxes, labels, link
' labels, buttons, panels, group boxes, a check box, two DataGridViews with typed columns, a timer
' and a tooltip. Every control field is declared WithEvents, so methods of this partial class can
' attach to the control's events with Handles clauses. The class is Friend, so it is visible only
' inside its own assembly. It inherits Form, so it is opened and closed through the standard Form
' members.
Imports EGIS.ShapeFileLib
Imports System.Net.Mail
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Net.Configuration
Imports System.Security
Imports System.ServiceModel
Imports System.ServiceModel.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Web

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class eLManager
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because the field is WithEvents, assigning a different control to it detaches every
    ''' Handles-bound handler from the old instance and attaches it to the new one. If the field is
    ''' set to Nothing, those handlers stop running.
    ''' </summary>
    Friend WithEvents btnReturnLicense As System.Windows.Forms.Button
    Friend WithEvents tabRemote As System.Windows.Forms.TabControl
    Friend WithEvents TabRemoteAct As System.Windows.Forms.TabPage
    Friend WithEvents lblActivation As System.Windows.Forms.Label
    Friend WithEvents btnActivate As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnGenerateActivation As System.Windows.Forms.Button
    Friend WithEvents btnImportCert As System.Windows.Forms.Button
    Friend WithEvents tabRemoteDeAct As System.Windows.Forms.TabPage
    Friend WithEvents txtRemoteActivationCertificate As System.Windows.Forms.TextBox
    Friend WithEvents txtRemoteDeActivationCertificate As System.Windows.Forms.TextBox
    Friend WithEvents btnDeactivateCert As System.Windows.Forms.Button
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents lnkActivate As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCopyActCert As System.Windows.Forms.Button
    Friend WithEvents btnLog As System.Windows.Forms.Button
    Friend WithEvents txtExpiry As System.Windows.Forms.TextBox
    Friend WithEvents lblExpires As System.Windows.Forms.Label
    Friend WithEvents lblLicenseStatus As System.Windows.Forms.Label
    Friend WithEvents lblComputerID As System.Windows.Forms.Label
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtComputerID As System.Windows.Forms.TextBox
    Friend WithEvents pnl3 As System.Windows.Forms.Panel
    Friend WithEvents pnlRemoteAct As System.Windows.Forms.Panel
    Friend WithEvents btnInfoGet As System.Windows.Forms.Button
    Friend WithEvents txtInfoClientsAllowed As System.Windows.Forms.TextBox
    Friend WithEvents lblInfoInUse As System.Windows.Forms.Label
    Friend WithEvents txtInfoType As System.Windows.Forms.TextBox
    Friend WithEvents lblInfoType As System.Windows.Forms.Label
    Friend WithEvents grdInfo As System.Windows.Forms.DataGridView
    Friend WithEvents grdFeatures As System.Windows.Forms.DataGridView
    Friend WithEvents lnkUser As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkComputer As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLicense As System.Windows.Forms.LinkLabel
    Friend WithEvents txtInfolEnabled As System.Windows.Forms.TextBox
    Friend WithEvents lblInfoEnabled As System.Windows.Forms.Label
    Friend WithEvents txtInfoExpires As System.Windows.Forms.TextBox
    Friend WithEvents lblInfoExpires As System.Windows.Forms.Label
    Friend WithEvents lnkWebAPI As System.Windows.Forms.LinkLabel
    Friend WithEvents chkCheckAll As System.Windows.Forms.CheckBox
    Friend WithEvents pnl1 As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnl2 As System.Windows.Forms.Panel
    Friend WithEvents btnUsage As System.Windows.Forms.Button
    Friend WithEvents btnRemote As System.Windows.Forms.Button
    Friend WithEvents Pnl4 As System.Windows.Forms.Panel
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents pnlInfoMid As System.Windows.Forms.Panel
    Friend WithEvents pnlInfoBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlInfoTop As System.Windows.Forms.Panel
    Friend WithEvents txtInfoActivation As System.Windows.Forms.TextBox
    Friend WithEvents lblInfoLicenseCode As System.Windows.Forms.Label
    Friend WithEvents grpRemoteA4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPasteCert As System.Windows.Forms.Label
    Friend WithEvents txtCert As System.Windows.Forms.TextBox
    Friend WithEvents grpRemoteA3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPasteActivation As System.Windows.Forms.Label
    Friend WithEvents btnCopyLink As System.Windows.Forms.Button
    Friend WithEvents grpRemoteA2 As System.Windows.Forms.GroupBox
    Friend WithEvents grpRemoteA1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCloseRemote As System.Windows.Forms.Button
    Friend WithEvents btnCloseInfo As System.Windows.Forms.Button
    Friend WithEvents pnl5 As System.Windows.Forms.Panel
    Friend WithEvents grpRemoteD3 As System.Windows.Forms.GroupBox
    Friend WithEvents lnkDeactivate As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCopyDeactivationLink As System.Windows.Forms.Button
    Friend WithEvents grpRemoteD2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCopyDeActivationCert As System.Windows.Forms.Button
    Friend WithEvents grpRemoteD1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTopBorder1 As System.Windows.Forms.Label
    Friend WithEvents lblTopBorder2 As System.Windows.Forms.Label
    Friend WithEvents btnProxyInfo As System.Windows.Forms.Button
    Friend WithEvents pnlProxy As System.Windows.Forms.Panel
    Friend WithEvents btnProxyCancel As System.Windows.Forms.Button
    Friend WithEvents btnProxyOK As System.Windows.Forms.Button
    Friend WithEvents btnProxyClear As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' The grid's typed columns are held as fields, so code can reach a column directly rather than
    ''' looking it up in the grid's Columns collection by name or index.
    ''' </summary>
    Friend WithEvents clCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clFeature As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clVersion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnEULA As System.Windows.Forms.Button
    Friend WithEvents pnlCheckoutTime As System.Windows.Forms.Panel
    Friend WithEvents btnCheckoutTimeRefresh As System.Windows.Forms.Button
    Friend WithEvents txtCheckoutTime As System.Windows.Forms.TextBox
    Friend WithEvents lblCheckoutTime As System.Windows.Forms.Label
    ''' <summary>
    ''' The unqualified names Timer, Button and ToolTip resolve through the System.Windows.Forms
    ''' import. This makes the field a Windows Forms timer, whose Tick event is raised on the UI
    ''' thread only while the timer is enabled.
    ''' </summary>
    Friend WithEvents timCheckoutTime As Timer
    Friend WithEvents btnCheckoutHelp As Button
    Friend WithEvents ToolTip1 As ToolTip

    ''' <summary>
    ''' Dim at class level declares a Private field with no initializer. NetworkLicenseCheckedOut,
    ''' gridinit and CancelAndExit therefore start as False until some code sets them.
    ''' </summary>
    Dim NetworkLicenseCheckedOut As Boolean
    ''' <summary>
    ''' This field starts as Nothing. Appending to it with the VB &amp; operator treats Nothing as
    ''' an empty string, so the first append yields just the appended text rather than throwing.
    ''' </summary>
    Dim Logstring As String
    Dim gridinit As Boolean
    Dim CancelAndExit As Boolean
    ''' <summary>
    ''' Inside this class the unqualified name Keys refers to this field, so the
    ''' System.Windows.Forms.Keys enumeration must be written fully qualified here. The list is
    ''' Nothing until a new List is assigned, and calling Add or Count before then throws
    ''' NullReferenceException.
    ''' </summary>
    Dim Keys As List(Of String)
    ''' <summary>
    ''' These three Form references start as Nothing. Any code that shows or closes one of them has
    ''' to create and assign the instance first.
    ''' </summary>
    Dim frmInfo As Form
    Dim frmRemote As Form
    Dim frmProxy As Form

End Class
