' Handles the sizing objective control's lock-after-run setting, the dependent design case toggle,
' the help and ANS buttons, the sizing-off panel and the cost profile list drawing. A lock icon is
' shown at the stored mouse position over the cost grid and faded out by a timer over successive
' ticks. Check box changes are written to OptimizationData only when LoadFlag is clear, so loading
' the control does not overwrite stored settings.
#Region " Option Statements "

Option Strict Off
Option Explicit On

#End Region

Imports System.Windows.Forms
Imports DevExpress.XtraCharts

#Region " Namespaces "


#End Region

Partial Friend Class SizingObjective_UC
    Inherits UserControl

#Region " Private Structures, Enumerations and Constants "

    Private Enum costGridColEnum
        costGridColCostType = 0
        costGridColObjective = 1
        costGridColCostReport = 2
        costGridColNone = 3
    End Enum

    ''' <summary>
    ''' Rows are grouped under headers: the initial header precedes material and installation, and
    ''' the recurring header precedes energy and maintenance.
    ''' </summary>
    Private Enum costGridRowEnum
        costGridHeader = 0
        costGridInitHeader = 1
        costGridMaterial = 2
        costGridInstallation = 3
        costGridRecurHeader = 4
        costGridEnergy = 5
        costGridMaintenance = 6
    End Enum

    Private Enum costSelectionMtxCostCatEnum
        costSelectionMtxMaterial = 0
        costSelectionMtxInstallation = 1
        costSelectionMtxEnergy = 2
        costSelectionMtxMaintenance = 3
    End Enum

    Private Enum monetaryCostProfileEnum
        monetaryCostInitialOnly = 0
        monetaryCostInitialWithEnergyInfo = 1
        monetaryCostRecurring = 2
        monetaryCostCustom = 3
    End Enum

#End Region

#Region " Private Variables "

    Private LockShowDelay As Integer
    Private LockDelayMax As Integer
    ''' <summary>
    ''' MouseX and MouseY are used as the icon's location inside GRD_CostTypes.
    ''' </summary>
    Private MouseX As Integer
    Private MouseY As Integer

#End Region

#Region " Controls "

    Public WithEvents CHK_LockAll As System.Windows.Forms.CheckBox

#End Region

#Region " Locking "

    ''' <summary>
    ''' Starts the fade at step 20. The icon is added to the grid's controls, so its location is in
    ''' grid coordinates.
    ''' </summary>
    Private Sub ShowLockNearMouse()

        LockShowDelay = 20
        PIC_LockMouseIcon.Image = My.Resources.Sizing_16x16_Locked
        GRD_CostTypes.Controls.Add(PIC_LockMouseIcon)
        PIC_LockMouseIcon.Location = New Point(MouseX, MouseY)
        PIC_LockMouseIcon.Visible = True

        TIM_ShowLock.Start()

    End Sub

    Private Sub HideLockNearMouse()

        PIC_LockMouseIcon.Visible = False

    End Sub

    'fades the lock icon before hiding it
    Private Sub timer_tick() Handles TIM_ShowLock.Tick

        Dim lockBitmap As Bitmap = My.Resources.Sizing_16x16_Locked
        Dim oldImage As Image = PIC_LockMouseIcon.Image
        ' Option Strict Off makes this floating division, and the alpha falls each tick. With
        ' LockDelayMax at 20, the first tick gives floor(20/20*255) = 255 and the next gives
        ' floor(19/20*255) = 242.
        PIC_LockMouseIcon.Image = GetTranslucentImageFromBitmap(lockBitmap, CInt(Math.Floor(LockShowDelay / LockDelayMax * 255)))
        lockBitmap.Dispose()
        ' The previous image, including the one set in ShowLockNearMouse, is disposed only after
        ' the replacement is assigned.
        If oldImage IsNot Nothing Then oldImage.Dispose()
        LockShowDelay -= 1

        ' The icon is hidden on the tick that brings the counter from 1 to 0, so a full fade takes
        ' 20 ticks.
        If LockShowDelay = 0 Then
            TIM_ShowLock.Stop()
            HideLockNearMouse()
        End If

    End Sub

#End Region

#Region " Control Panel Lock "

    Private Sub BTN_LockToDefaults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_LockGetDefaults.Click

        ' Setting Checked raises CheckedChanged, which copies the restored default into
        ' OptimizationData when not loading.
        CHK_LockAll.Checked = GeneralPref.LockAfterRun

    End Sub

    Private Sub CHK_LockAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If Not LoadFlag Then OptimizationData.LockAfterRun = CHK_LockAll.Checked

    End Sub

    Private Sub BTN_LockSetDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_LockSetDefault.Click

        ' Saves the current check state as the user default and persists it to the INI file.
        GeneralPref.LockAfterRun = CHK_LockAll.Checked
        Write_INI_SizingPanelLock()

    End Sub

#End Region

#Region " Enable Dependent Design Cases Toggle "

    Private Sub CHK_EnableDDC_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_EnableDDC.CheckedChanged

        'don't do anything during load of the control
        If LoadFlag Then Exit Sub

        'toggle whether the user wants to use Dependent Design Cases
        OptimizationData.DependentDesignCase = CInt(CHK_EnableDDC.Checked)

        'update the sizing panel shortcut bar
        FORMSizingPanel.ShowOrHideDDCButton()

    End Sub

#End Region

#Region " Help Buttons "

    Private Sub BTN_Help_DDC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Help_DDC.Click

        Dim msgString As String
        msgString = "Dependent Design Cases (DDC) are used to size systems which need to meet different requirements across multiple operating conditions. " & _
                    "This is accomplished by creating copies of the system. These copies will then be sized for all conditions simultaneously."

        msgString &= vbNewLine & vbNewLine

        msgString &= "Enable Dependent Design Case capabilities by checking the check box. " &
                     "Then go to the Dependent Design Case Sizing Panel for instructions " &
                     "on how to create a Dependent Design Case of the system."

        ShowMessage(msgString, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, CType(-1, HelpSource.HelpEnum), MessageBoxDefaultButton.Button1, Nothing)

    End Sub

#End Region

#Region " ANS Stuff "

    Private Sub BTN_TurnOnANS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TurnOnANS.Click

        FORMMenus.MNU_Analysis_ApsAns(3)
        ' Reloading as if workspace sizing gained focus lets the panel pick up the change made by
        ' the menu call.
        FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanel_Form.WorkspaceSizingChangeEnum.workspaceSizingGotFocus)

    End Sub

#End Region

#Region " Sizing Mode Specific Methods "

    Friend Sub SetupFormForSizingModeNoSizing()
        PNL_SizingOff.Size = Me.Size
        ' The width comes from the control, but the height is then fixed at 500.
        PNL_SizingOff.Height = 500
        PNL_SizingOff.Location = New Point(0, 0)
        PNL_SizingOff.Visible = True

    End Sub

    Friend Sub SetupFormForSizingModeNetwork()

        PNL_SizingOff.Visible = False

    End Sub

#End Region

    Private Sub LSB_CostProfiles_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs)

        e.DrawBackground()

        ' The selected item is drawn in white, enabled items in black and items in a disabled list
        ' in dim gray.
        If (LSB_CostProfiles.SelectedIndex = e.Index) Then
            e.Graphics.DrawString(LSB_CostProfiles.Items(e.Index).ToString(), e.Font, Brushes.White, e.Bounds)
        Else
            If LSB_CostProfiles.Enabled = True Then
                e.Graphics.DrawString(LSB_CostProfiles.Items(e.Index).ToString(), e.Font, Brushes.Black, e.Bounds)
            Else
                e.Graphics.DrawString(LSB_CostProfiles.Items(e.Index).ToString(), e.Font, Brushes.DimGray, e.Bounds)
            End If
        End If

    End Sub

End Class
