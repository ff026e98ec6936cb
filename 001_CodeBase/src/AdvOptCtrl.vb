' Designer-generated part of an options dialog form: it declares the dialog's radio buttons,
' buttons and check boxes, a public Cancelled flag that callers can read, and private Boolean
' flags, and it releases the designer's components when the form is disposed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AdvOptCtrl
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents OPT_GAPopulation2 As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_GAPopulation1 As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_GAPopulation0 As System.Windows.Forms.RadioButton
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_Defaults As System.Windows.Forms.Button
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents CHK_TextDebug As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_IPRINT As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Starts as False, as every Boolean field does, until code sets it.
    ''' </summary>
    Public Cancelled As Boolean

    Private LoadGA As Boolean
    Private LoadGradient As Boolean
    Private LoadGradientDiscrete As Boolean
    Private LoadContinuousPenalty As Boolean
    Private LoadFlag As Boolean

    ''' <summary>
    ''' InitializeComponent has to run before any control field is used, because WithEvents fields
    ''' start as Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone; components can also be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
