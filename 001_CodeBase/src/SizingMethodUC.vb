' Designer-generated partial user control that declares its radio buttons and panels as
' event-bound fields, builds its layout in the constructor, and releases its component container
' on disposal.
Imports System.ComponentModel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SizingMethodUC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on explicit disposal, never from a finalizer, and the
            ' null check covers a control with no container components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base control is always disposed, even if releasing the
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents OPT_GAPopulation2 As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_GAPopulation1 As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_GAPopulation0 As System.Windows.Forms.RadioButton
    Friend WithEvents FRM_RemainingControls As System.Windows.Forms.Panel
    Friend WithEvents FRM_AdvOptControl As RENVEVIAPanelXpand
    Friend WithEvents FRM_ControlContainer As System.Windows.Forms.Panel

#Region " Class Variables"

    Private LoadFlag As Boolean
    Dim LoadGA As Boolean
    Dim LoadGradient As Boolean
    Dim LoadGradientDiscrete As Boolean
    Dim LoadContinuousPenalty As Boolean
    Private PanelIsExpanded As Boolean

#End Region

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
