' Shows a checklist user control in a dialog whose footer depends on FormUsage. On load it applies
' fonts, removes the control box and prepares the user control, then sizes the form. In
' formusageFromRun mode it also places the not-defined label below the control. When the form has
' a parent, Resize centres the control and hides the buttons and label.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Friend Class CheckListForm
	Inherits System.Windows.Forms.Form
    Private Enum ControlIndexEnum
        ControlIndexSolutionControl = 0
        ControlIndexSystemProperties = 1
        ControlIndexDefinePipesJcts = 2
        ControlIndexOptimizationControl = 3
        ControlIndexTransientControl = 4
        ControlIndexCostSettings = 5
        ControlIndexGSC = 6
        ControlIndexSectionPipes = 7
        ''' <summary>
        ''' Uses the same value as the last index, 7.
        ''' </summary>
        ControlIndexMax = 7
    End Enum

    Public Enum FormUsageEnum
        formusageNormal = 0
        formusageFromRun = 1
    End Enum

    ''' <summary>
    ''' Must be set before the form loads, because only Load reads it.
    ''' </summary>
    Public FormUsage As FormUsageEnum


    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(506)
        With BTN_Close
            ' Focus goes back to Close after help is shown, but only if the button can take it.
            If .Enabled And .Visible Then
                .Focus()
            End If
        End With
    End Sub

    Private Sub CheckListForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        CommonControls.SetFonts(Me)
        CommonControls.AddOrRemoveControlBox(Me, False)

        ' Runs before the height calculation below, which depends on the control's final Height.
        Call CheckListUC_OnForm.SetupUCBeforeLoad()

        Select Case FormUsage
            Case FormUsageEnum.formusageNormal
                LBL_NotDefined.Visible = False
                CommonControls.SetFormHeight(Me, CheckListUC_OnForm, 0)
            Case FormUsageEnum.formusageFromRun
                LBL_NotDefined.Visible = True
                ' The label sits directly under the user control, and the form height is then
                ' fitted to it with a 10-pixel margin.
                LBL_NotDefined.Top = CheckListUC_OnForm.Top + CheckListUC_OnForm.Height
                CommonControls.SetFormHeight(Me, LBL_NotDefined, 10)
        End Select

    End Sub

    Private Sub CheckListForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        'sometimes this is called during initialization.  Don't do anything
        If Me.Parent Is Nothing Then Exit Sub
        ' Centres the control horizontally, e.g. a form 600 wide with a 500-wide control gives
        ' Left 50.
        CheckListUC_OnForm.Left = CInt((Me.Width - CheckListUC_OnForm.Width) / 2)

        'always hide these
        BTN_Close.Visible = False
        BTN_Help.Visible = False
        LBL_NotDefined.Visible = False

    End Sub
End Class
