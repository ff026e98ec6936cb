' Designer half of the eLManager form: it declares the form's controls and private state fields,
' builds the controls in the constructor, and releases the component container on dispose.
Imports System.Management

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class eLManager
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents btnProxyCancel As Button
    Friend WithEvents btnProxyOK As Button
    Friend WithEvents btnProxyClear As Button
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents clCheck As DataGridViewCheckBoxColumn
    Friend WithEvents clFeature As DataGridViewTextBoxColumn
    Friend WithEvents clVersion As DataGridViewTextBoxColumn
    Friend WithEvents clStatus As DataGridViewTextBoxColumn
    Friend WithEvents btnEULA As Button

#Region "Declartions"
    Private NetworkLicenseCheckedOut As Boolean = False
    Private Logstring As String = ""
    Private gridinit As Boolean
    Private CancelAndExit As Boolean = False

    ''' <summary>
    ''' Keys is created along with the form, so it starts as an empty list rather than Nothing.
    ''' </summary>
    Dim Keys As New List(Of String)

    Private frmInfo As System.Windows.Forms.Form
    Private frmRemote As System.Windows.Forms.Form
    Private frmProxy As System.Windows.Forms.Form
#End Region

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is disposed only on an explicit Dispose call, not during finalization,
            ' and only if it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base Form dispose even if disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
