<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class StartupControl
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PNL_Actions As CodeBase.AFTPanel
    Friend WithEvents LBL_QSVideo As System.Windows.Forms.Label
    Friend WithEvents LBL_QuickStartGuide As System.Windows.Forms.Label
    Friend WithEvents LBL_OpenHelpFile As System.Windows.Forms.Label
    Friend WithEvents LLBL_AppHelpFileEng As System.Windows.Forms.LinkLabel
    Friend WithEvents LBL_ExampleHelpSI As System.Windows.Forms.LinkLabel
    Friend WithEvents LLBL_ExampleHelpEnglish As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LLBL_Subscriptions As System.Windows.Forms.LinkLabel
    Friend WithEvents CHK_ANS As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_APS As System.Windows.Forms.CheckBox
    Friend WithEvents LBL_StudentVersion As System.Windows.Forms.Label
    Friend WithEvents CHK_PFA As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' These public fields carry the outcome of the form. None has an initializer, so each holds
    ''' its type's default (Nothing, False or zero) until code assigns it.
    ''' </summary>
    Public FormExitType As FormExitOptions
    '   The user cannot decide if he/she doesn't want to see the startup screen again
    '   when the application has been forced to open the startup screen due to the
    '   user's RENVEVIA Workspace dictation (for instance, "Show startup screen on exit.")
    '   Setting DoNotShow to TRUE says that the user himself/herself has selected
    '   to no longer see the screen.  This changes the properties of the entire
    '   application and not just the user's workspace settings
    Public DoNotShow As Boolean

    ''' <summary>
    ''' This stays Nothing unless a file has been chosen, so anyone reading it must allow for
    ''' Nothing.
    ''' </summary>
    Public FileToOpen As String

    Public FastTrackOptions As FastTrackFlags

    ''' <summary>
    ''' InitializeComponent must run first, because every control field above is Nothing until it
    ''' creates them. Any setup added here belongs after the call.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False when this is called from the finalizer. Other managed objects may
            ' already be finalized then, so the component list is only touched on an explicit
            ' Dispose. components stays Nothing when the designer has added no non-visual
            ' components, hence the check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs in Finally, so the base form still disposes its controls and window even
            ' if disposing the component list throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
