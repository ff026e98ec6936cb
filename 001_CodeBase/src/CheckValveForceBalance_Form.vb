' Lets the user enter a check valve's disk, spring, orientation and counterweight data, together
' with a table of valve loss against disk angle or travel length, and checks those entries before
' the form closes. DataOnCloseOK runs the checks field by field, stops at the first failure and
' puts the focus on the control at fault. The loss table is edited through a context menu opened
' from a button, and its items hand the grid to shared paste, clear, import, copy and size
' routines. UpdateValvePicture rebuilds the diagram on every call. SetValveBitmaps must run first
' to give it a fresh base, and the focused input decides which highlight layer is drawn over that
' base.
Imports C1.Win.C1FlexGrid.Classic

Partial Public Class CheckValveForceBalance_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The input controls are public and declared WithEvents, so their events can be bound with
    ''' Handles clauses and other code can read their values.
    ''' </summary>
    Public WithEvents LBL_SpringConstant As Label
    Public WithEvents LBL_ValveClosedTorque As Label
    Public WithEvents TXT_SpringConstant As TextBox
    Public WithEvents TXT_ValveClosedTorque As TextBox
    ''' <summary>
    ''' Loss table: column 1 holds Θ for a swing check or travel length for a translating plug, and
    ''' column 2 holds the loss value. DataOnCloseOK reads rows from 1 upward, so row 0 is left as a
    ''' header.
    ''' </summary>
    Public WithEvents GRD_CvVsTheta As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents TXT_FullyClosedAngle As TextBox
    Public WithEvents LBL_FullyClosedAngle As Label
    Public WithEvents TXT_FullyOpenAngle As TextBox
    Public WithEvents TXT_DiskArea As TextBox
    Public WithEvents LBL_DiskArea As Label
    Public WithEvents TXT_DiskWeight As TextBox
    Public WithEvents TXT_LengthToCG As TextBox
    Public WithEvents LBL_DiskWeight As Label
    Public WithEvents LBL_LengthToCG As Label
    Public WithEvents LBL_FullyOpenAngle As Label
    Public WithEvents OPT_ValveOrientation_SpecifyAngle As RadioButton
    ''' <summary>
    ''' Its text is the orientation angle. A text of "0" or "90" suppresses the alpha highlight in
    ''' the diagram, and DataOnCloseOK checks it against bounds 0 and 90.
    ''' </summary>
    Friend WithEvents CMB_ValveOrientationAngle As ComboBox
    Friend WithEvents PIC_CheckValveDiagram As PictureBox
    Public WithEvents OPT_TranslatingNozzlePlug As RadioButton
    Public WithEvents OPT_SwingCheck As RadioButton
    Public WithEvents TXT_DiskInertia As TextBox
    Public WithEvents LBL_DiskInertia As Label
    ''' <summary>
    ''' Its AFTChecked state must be True for the orientation angle to be validated at all.
    ''' </summary>
    Friend WithEvents GRP_ValveOrientation As AFTCheckedGroupBox
    Public WithEvents TXT_FluidMass_User As TextBox
    Public WithEvents OPT_FluidMass_User As RadioButton
    ''' <summary>
    ''' For a swing check, this box draws the spring inputs layer and also turns on validation of
    ''' the spring constant and closed torque.
    ''' </summary>
    Friend WithEvents CHK_SwingIncludeSpring As CheckBox
    ''' <summary>
    ''' Edit menu for GRD_CvVsTheta. BTN_EditCvThetaGrid_Click hides the time items before showing
    ''' it.
    ''' </summary>
    Friend WithEvents mEditGrid As ContextMenuStrip
    Friend WithEvents mPaste As ToolStripMenuItem
    Friend WithEvents mClear As ToolStripMenuItem
    Friend WithEvents mImport As ToolStripMenuItem
    Friend WithEvents mCopy As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents mAddTime As ToolStripMenuItem
    Friend WithEvents mCvVsTime As ToolStripMenuItem
    Friend WithEvents mChangeMaxDataPoints As ToolStripMenuItem
    ''' <summary>
    ''' When checked, it makes DiagBaseCW the drawing target instead of DiagBase and turns on the
    ''' counterweight checks in DataOnCloseOK.
    ''' </summary>
    Friend WithEvents CHK_SwingEnableCounterweight As CheckBox
    Public WithEvents TXT_Counterweight_CG As TextBox
    Public WithEvents LBL_Counterweight_CG As Label
    Public WithEvents TXT_Counterweight_LeverWeight As TextBox
    Public WithEvents LBL_Counterweight_LeverWeight As Label
    Public WithEvents LBL_Counterweight_LeverInertia As Label
    Public WithEvents TXT_Counterweight_LeverInertia As TextBox
    Public WithEvents LBL_Counterweight_LeverAngle As Label
    Public WithEvents TXT_Counterweight_LeverAngle As TextBox

#Region "Form Locals"

    ''' <summary>
    ''' Diagram bitmaps. DiagBase and DiagBaseCW are the drawing targets and are replaced with new
    ''' copies on each SetValveBitmaps call. The rest are overlay layers drawn onto them, created
    ''' only while they are still Nothing.
    ''' </summary>
    Private DiagBase As Bitmap
    Private DiagLength As Bitmap
    Private DiagArea As Bitmap
    Private DiagWeight As Bitmap
    Private DiagInertia As Bitmap
    Private DiagTheta As Bitmap
    Private DiagSpring As Bitmap
    Private DiagTorqueForce As Bitmap
    Private DiagAlpha As Bitmap
    Private DiagSpringInputs As Bitmap
    ''' <summary>
    ''' Counterweight drawing target, used while CHK_SwingEnableCounterweight is checked.
    ''' </summary>
    Private DiagBaseCW As Bitmap
    Private DiagWeightCW As Bitmap
    Private DiagBeta As Bitmap
    Private DiagInertiaCW As Bitmap
    Private DiagLengthCW As Bitmap
    Private DiagCWRefs As Bitmap
    Private DiagBaseRefs As Bitmap

#End Region 'Form Locals

#Region "Diagram Layers"

    ' A diagram layer is highlighted while the input it explains has the focus.
    Private ReadOnly Property LengthActive() As Boolean
        Get
            Return TXT_LengthToCG.Focused
        End Get
    End Property
    Private ReadOnly Property AreaActive() As Boolean
        Get
            Return TXT_DiskArea.Focused
        End Get
    End Property
    Private ReadOnly Property WeightActive() As Boolean
        Get
            Return TXT_DiskWeight.Focused
        End Get
    End Property
    Private ReadOnly Property InertiaActive() As Boolean
        Get
            Return TXT_DiskInertia.Focused
        End Get
    End Property
    Private ReadOnly Property ThetaActive() As Boolean
        Get
            ' Both angle boxes share the Θ layer, so focusing either one highlights it.
            Return TXT_FullyOpenAngle.Focused Or TXT_FullyClosedAngle.Focused
        End Get
    End Property
    Private ReadOnly Property SpringActive() As Boolean
        Get
            Return TXT_SpringConstant.Focused
        End Get
    End Property
    Private ReadOnly Property TorqueForceActive() As Boolean
        Get
            Return TXT_ValveClosedTorque.Focused
        End Get
    End Property
    Private ReadOnly Property AlphaActive() As Boolean
        Get
            ' Tied to the focus of the option button, not of the angle combo box, so focusing the
            ' combo does not make this True.
            Return OPT_ValveOrientation_SpecifyAngle.Focused
        End Get
    End Property
    Private ReadOnly Property CWLengthActive() As Boolean
        Get
            Return TXT_Counterweight_CG.Focused
        End Get
    End Property
    Private ReadOnly Property CWWeightActive() As Boolean
        Get
            Return TXT_Counterweight_LeverWeight.Focused
        End Get
    End Property
    Private ReadOnly Property CWInertiaActive() As Boolean
        Get
            Return TXT_Counterweight_LeverInertia.Focused
        End Get
    End Property
    Private ReadOnly Property CWBetaActive() As Boolean
        Get
            Return TXT_Counterweight_LeverAngle.Focused
        End Get
    End Property
    ' The reference lines of the disk or of the counterweight lever are shown while one of
    ' their inputs has the focus.
    Private ReadOnly Property BaseRefActive() As Boolean
        Get
            ' Alpha counts here too, so focusing the orientation option shows the disk reference
            ' lines as well as the alpha layer.
            Return LengthActive Or ThetaActive Or AlphaActive
        End Get
    End Property
    Private ReadOnly Property CWRefActive() As Boolean
        Get
            Return CWLengthActive Or CWBetaActive
        End Get
    End Property

#End Region 'Diagram Layers

#Region "Form Code"

    ''' <summary>
    ''' Returns True only when every check passes. The function value is set to False first, so each
    ''' Exit Function and Return False below leaves it False. Empty text boxes are skipped, not
    ''' rejected. Checks run in form order and stop at the first failure, selecting the control at
    ''' fault so the user lands on it.
    ''' </summary>
    Private Function DataOnCloseOK() As Boolean

        DataOnCloseOK = False

        ' Passed to each CheckParameterMagnitude call and tested right after it to decide whether
        ' to stop.
        Dim ErrorFound As Boolean

        ' Disk Data
        If TXT_LengthToCG.Text.Length > 0 Then
            ' Length to CG must be greater than 0, with no upper limit. The label text without its
            ' colon names the field in any message.
            CommonControls.CheckParameterMagnitude(TXT_LengthToCG, LBL_LengthToCG.Text.Replace(":", ""), 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThan, 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFound, False)
            If ErrorFound = True Then
                TXT_LengthToCG.Select()
                Exit Function
            End If
        End If

        If TXT_DiskArea.Text.Length > 0 Then
            CommonControls.CheckParameterMagnitude(TXT_DiskArea, LBL_DiskArea.Text.Replace(":", ""), 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThan, 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFound, False)
            If ErrorFound = True Then
                TXT_DiskArea.Select()
                Exit Function
            End If
        End If

        If TXT_DiskWeight.Text.Length > 0 Then
            CommonControls.CheckParameterMagnitude(TXT_DiskWeight, LBL_DiskWeight.Text.Replace(":", ""), 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThan, 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFound, False)
            If ErrorFound = True Then
                TXT_DiskWeight.Select()
                Exit Function
            End If
        End If

        ' Inertia is only checked for a swing check. With the translating plug option chosen, this
        ' box is not validated.
        If OPT_SwingCheck.Checked = True AndAlso TXT_DiskInertia.Text.Length > 0 Then
            CommonControls.CheckParameterMagnitude(TXT_DiskInertia, LBL_DiskInertia.Text.Replace(":", ""), 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThan, 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFound, False)
            If ErrorFound = True Then
                TXT_DiskInertia.Select()
                Exit Function
            End If
        End If

        ' Fluid mass and both angles apply only to a swing check.
        If OPT_SwingCheck.Checked = True Then
            If OPT_FluidMass_User.Checked = True AndAlso
                TXT_FluidMass_User.Text.Length > 0 Then
                CommonControls.CheckParameterMagnitude(TXT_FluidMass_User, "User Specified Mass of Displaced Fluid", 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThan, 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFound, False)
                If ErrorFound = True Then
                    TXT_FluidMass_User.Select()
                    Exit Function
                End If
            End If

            If TXT_FullyOpenAngle.Text.Length > 0 Then
                ' Angles are checked against bounds 0 and 90.
                CommonControls.CheckParameterMagnitude(TXT_FullyOpenAngle, LBL_FullyOpenAngle.Text.Replace(":", ""), 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 90, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, ErrorFound, False)
                If ErrorFound = True Then
                    TXT_FullyOpenAngle.Select()
                    Exit Function
                End If
            End If

            If TXT_FullyClosedAngle.Text.Length > 0 Then
                CommonControls.CheckParameterMagnitude(TXT_FullyClosedAngle, LBL_FullyClosedAngle.Text.Replace(":", ""), 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 90, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, ErrorFound, False)
                If ErrorFound = True Then
                    TXT_FullyClosedAngle.Select()
                    Exit Function
                End If
            End If

            ' The open angle must be strictly below the closed angle. Open 10 with closed 80
            ' passes, while 80 with 10, or 45 with 45, stops here with the focus on the open
            ' angle. The comparison runs only when both boxes hold text.
            If TXT_FullyOpenAngle.Text.Length > 0 AndAlso TXT_FullyClosedAngle.Text.Length > 0 AndAlso
                CommonNumbers.CSingle(TXT_FullyOpenAngle.Text, False, False) >= CommonNumbers.CSingle(TXT_FullyClosedAngle.Text, False, False) Then
                Dim TempMsg As String = LBL_FullyOpenAngle.Text.Replace(":", "") + " must be less than " + LBL_FullyClosedAngle.Text.Replace(":", "") + "."
                Common_Mod.ShowMessage(TempMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                TXT_FullyOpenAngle.Select()
                Exit Function
            End If
        End If

        'Check Cv versus Theta Grid
        Dim TempMsg2 As String
        Dim Row As Integer
        Dim Col As Integer
        Dim TempArray(2) As Single
        ' -1 means no incomplete row was found. If every grid row holds numbers, the table ends at
        ' the grid's last row.
        Dim LastRowOfData As Integer = -1

        '-----------------------------------
        'Check loss versus alpha\theta table
        '-----------------------------------
        With GRD_CvVsTheta
            ' First pass over every row. Any cell in column 1 or 2 that is neither blank nor
            ' numeric fails at once. The first row missing a number in either column fixes where
            ' the table ends.
            For Row = 1 To (.Rows - 1)
                For Col = 1 To 2
                    If Not IsNumeric(.TextMatrix(Row, Col)) Then
                        If .TextMatrix(Row, Col) <> "" Then
                            Common_Mod.ShowMessage("All loss table values must be numeric.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                            Exit Function
                        End If
                    End If
                Next

                ' Only the first incomplete row is used, so rows after a gap are left out of the
                ' end checks. For example, rows 1-3 full and row 4 blank give LastRowOfData 3. A
                ' blank row 1 and a table with only row 1 filled both give 1.
                If IsNumeric(.TextMatrix(Row, 1)) = False Or
                    IsNumeric(.TextMatrix(Row, 2)) = False Then
                    If LastRowOfData < 0 Then
                        If Row = 1 Then
                            LastRowOfData = 1
                        Else
                            LastRowOfData = Row - 1
                        End If
                    End If
                End If
            Next
            ' With no incomplete row, the table fills the grid, so its last row is the grid's last
            ' row.
            If LastRowOfData < 0 Then LastRowOfData = .Rows - 1

            Dim ValveLossLabel As String
            ' This label is used in messages and depends on which valve type option is chosen.
            If OPT_SwingCheck.Checked Then
                ValveLossLabel = "Valve Loss vs. Θ"
            ElseIf OPT_TranslatingNozzlePlug.Checked Then
                ValveLossLabel = "Valve Loss vs. Travel Length"
            End If

            ' The row count decides the checks. Two or more rows get end-point checks. A value of
            ' 1 (one filled row or a blank first row) is refused. A grid with only its header row
            ' gives 0 and passes.
            Select Case LastRowOfData
                Case Is >= 2
                    Select Case True
                        Case OPT_SwingCheck.Checked
                            ' For a swing check, the first row is the fully open end. Its Θ must
                            ' lie between 0 and 90 and agree with Θ When Fully Open.
                            If CDbl(.TextMatrix(1, 1)) < 0.0 Then
                                TempMsg2 = "The first Θ entered in the " & ValveLossLabel & " table must greater than or equal to zero."
                                Common_Mod.ShowMessage(TempMsg2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                                Return False
                            ElseIf CommonNumbers.CSingle(.TextMatrix(1, 1), False, False) > 90.0 Then
                                TempMsg2 = "The first Θ entered in the " & ValveLossLabel & " table must greaterless than or equal to 90 degrees."
                                Common_Mod.ShowMessage(TempMsg2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                                Return False
                            End If

                            ' The match uses NearRealNumbers with 0.99999 and runs only when the
                            ' fully open box holds text. A mismatch moves the focus to that box.
                            If TXT_FullyOpenAngle.Text.Length > 0 AndAlso
                                Not CommonNumbers.NearRealNumbers(CommonNumbers.CSingle(TXT_FullyOpenAngle.Text, False, False), CommonNumbers.CSingle(.TextMatrix(1, 1), False, False), 0.99999) = True Then
                                TempMsg2 = "The first Θ entered in the " & ValveLossLabel & " table must match the specified Θ When Fully Open value."
                                Common_Mod.ShowMessage(TempMsg2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                                TXT_FullyOpenAngle.Select()
                                Exit Function
                            End If

                            ' The last data row is the fully closed end. It is checked the same
                            ' way against 0..90 and against Θ When Fully Closed.
                            If CDbl(.TextMatrix(LastRowOfData, 1)) < 0.0 Then
                                TempMsg2 = "The last Θ entered in the " & ValveLossLabel & " table must greater than or equal to zero."
                                Common_Mod.ShowMessage(TempMsg2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                                Return False
                            ElseIf CommonNumbers.CSingle(.TextMatrix(LastRowOfData, 1), False, False) > 90.0 Then
                                TempMsg2 = "The last Θ entered in the " & ValveLossLabel & " table must less than or equal to 90 degrees."
                                Common_Mod.ShowMessage(TempMsg2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                                Return False
                            End If

                            If TXT_FullyClosedAngle.Text.Length > 0 AndAlso
                                Not CommonNumbers.NearRealNumbers(CommonNumbers.CSingle(TXT_FullyClosedAngle.Text, False, False), CommonNumbers.CSingle(.TextMatrix(LastRowOfData, 1), False, False), 0.99999) = True Then
                                TempMsg2 = "The last Θ entered in the " & ValveLossLabel & " table must match the specified Θ When Fully Closed value."
                                Common_Mod.ShowMessage(TempMsg2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                                TXT_FullyClosedAngle.Select()
                                Exit Function
                            End If

                            ' Only a loss above zero is rejected, so a closed-end loss of 0
                            ' passes. Middle rows are only checked for being numeric. With open 10
                            ' and closed 80, the rows (10, 5.0), (45, 1.2), (80, 0) pass.
                            If CommonNumbers.CSingle(.TextMatrix(LastRowOfData, 2), False, False) > 0 Then
                                TempMsg2 = "The last Loss Value in the " & ValveLossLabel & " table must be zero (valve is closed)."
                                Common_Mod.ShowMessage(TempMsg2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                                Return False
                            End If

                        ' For a translating plug, the first travel length and the last loss must
                        ' each be no greater than zero. The Θ limits and the open and closed angle
                        ' boxes play no part here.
                        Case OPT_TranslatingNozzlePlug.Checked
                            If CommonNumbers.CSingle(.TextMatrix(1, 1), False, False) > 0 Then
                                TempMsg2 = "The first Length Value in the " & ValveLossLabel & " table must be zero (valve is open)."
                                Common_Mod.ShowMessage(TempMsg2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                                Return False
                            End If

                            If CommonNumbers.CSingle(.TextMatrix(LastRowOfData, 2), False, False) > 0 Then
                                TempMsg2 = "The last Loss Value in the " & ValveLossLabel & " table must be zero (valve is closed)."
                                Common_Mod.ShowMessage(TempMsg2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                                Return False
                            End If
                    End Select

                ' A single usable row cannot hold both ends of the curve, so the table is refused
                ' for either valve type.
                Case 1
                    Select Case True
                        Case OPT_SwingCheck.Checked, OPT_TranslatingNozzlePlug.Checked
                            TempMsg2 = "The " & ValveLossLabel & " table must start with a Fully Open value and end with a Fully Closed value."
                            Common_Mod.ShowMessage(TempMsg2, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                            Return False
                    End Select

                Case Else
                    'Need not check size
            End Select
        End With

        'All data is entered.  Check spring data.
        If (OPT_SwingCheck.Checked = True AndAlso CHK_SwingIncludeSpring.Checked = True) Or
            OPT_TranslatingNozzlePlug.Checked = True Then
            ' Spring data is checked for every translating plug, but for a swing check only when
            ' the spring box is ticked. The spring constant must be above 0.
            If TXT_SpringConstant.Text.Length > 0 Then
                CommonControls.CheckParameterMagnitude(TXT_SpringConstant, LBL_SpringConstant.Text.Replace(":", ""), 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThan, 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFound, False)
                If ErrorFound = True Then
                    TXT_SpringConstant.Select()
                    Exit Function
                End If
            End If

            ' Closed torque may be 0 but not negative. Line breaks in its label are turned into
            ' spaces for the message.
            If TXT_ValveClosedTorque.Text.Length > 0 Then
                CommonControls.CheckParameterMagnitude(TXT_ValveClosedTorque, LBL_ValveClosedTorque.Text.Replace(":", "").Replace(vbNewLine, " "), 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFound, False)
                If ErrorFound = True Then
                    TXT_ValveClosedTorque.Select()
                    Exit Function
                End If
            End If
        End If

        ' Orientation is checked only when the group is switched on, the specify-angle option is
        ' chosen, and the combo holds text. The combo text is checked with bounds 0 and 90.
        If GRP_ValveOrientation.AFTChecked = True AndAlso
            OPT_ValveOrientation_SpecifyAngle.Checked = True AndAlso CMB_ValveOrientationAngle.Text.Length > 0 Then
            CommonControls.CheckParameterMagnitude(CMB_ValveOrientationAngle, "User Specified Orientation Angle", 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 90, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, ErrorFound, False)
            If ErrorFound = True Then
                CMB_ValveOrientationAngle.Select()
                Exit Function
            End If
        End If

        'Swing Check Counterweight
        If CHK_SwingEnableCounterweight.Checked = True Then

            ' The counterweight checks depend only on the counterweight box, not on the valve type
            ' option. CG length, lever weight and lever inertia must each be above 0.
            If TXT_Counterweight_CG.Text.Length > 0 Then
                CommonControls.CheckParameterMagnitude(TXT_Counterweight_CG, LBL_Counterweight_CG.Text.Replace(":", "").Replace(vbNewLine, " "), 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThan, 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFound, False)
                If ErrorFound = True Then
                    TXT_Counterweight_CG.Select()
                    Exit Function
                End If
            End If

            If TXT_Counterweight_LeverWeight.Text.Length > 0 Then
                CommonControls.CheckParameterMagnitude(TXT_Counterweight_LeverWeight, LBL_Counterweight_LeverWeight.Text.Replace(":", "").Replace(vbNewLine, " "), 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThan, 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFound, False)
                If ErrorFound = True Then
                    TXT_Counterweight_LeverWeight.Select()
                    Exit Function
                End If
            End If

            If TXT_Counterweight_LeverInertia.Text.Length > 0 Then
                CommonControls.CheckParameterMagnitude(TXT_Counterweight_LeverInertia, LBL_Counterweight_LeverInertia.Text.Replace(":", "").Replace(vbNewLine, " "), 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThan, 0, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFound, False)
                If ErrorFound = True Then
                    TXT_Counterweight_LeverInertia.Select()
                    Exit Function
                End If
            End If

            If TXT_Counterweight_LeverAngle.Text.Length > 0 Then
                ' The lever angle uses bounds -180 and 180, so negative entries are allowed here,
                ' unlike the other inputs.
                CommonControls.CheckParameterMagnitude(TXT_Counterweight_LeverAngle, LBL_Counterweight_LeverAngle.Text.Replace(":", "").Replace(vbNewLine, " "), -180, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 180, GlobalDeclarations.magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, ErrorFound, False)
                If ErrorFound = True Then
                    TXT_Counterweight_LeverAngle.Select()
                    Exit Function
                End If
            End If

        End If

        'All data is entered and/or checked.
        DataOnCloseOK = True

    End Function

    ''' <summary>
    ''' Opens the grid's edit menu below the clicked button. The sender must be a Button, because
    ''' the height lookup casts it to one.
    ''' </summary>
    Private Sub BTN_EditCvThetaGrid_Click(
                ByVal sender As System.Object,
                ByVal e As System.EventArgs
                )

        'Turn off unwanted varibles
        mAddTime.Visible = False
        ' These time items have no case in mEditGrid_ItemClicked, so they are hidden here along
        ' with their separator.
        mCvVsTime.Visible = False
        ToolStripSeparator1.Visible = False

        ' The offsets are relative to the button: x 0 and y equal to its height put the menu under
        ' its bottom-left corner.
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)

    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's Name. The menu is hidden before the work so it does not
    ''' stay open during a paste or import, and the wait cursor is reset once the Select ends.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(
                ByVal sender As Object,
                ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs
                )

        'Set a wait cursor
        Me.Cursor = Cursors.WaitCursor

        Dim Grid = GRD_CvVsTheta

        'Hide edit grid popup
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name

            Case mPaste.Name
                ' Paste, import and copy go to the shared multiplier routines, applied to this
                ' grid.
                Call Junction_Mod.SpecWindowPasteMultipliers(Grid)

            Case mClear.Name
                ' Clears only the text of the scrollable cells, so fixed header cells and cell
                ' formatting remain.
                Grid.Clear(ClearWhereSettings.flexClearScrollable, ClearWhatSettings.flexClearText)

            Case mImport.Name
                Call Junction_Mod.SpecWindowImportMultipliers(Grid, 0)

            Case mCopy.Name
                Call Junction_Mod.SpecWindowCopyMultipliers(Grid, False, False)

            Case mChangeMaxDataPoints.Name
                Call ComponentData.ChangeMaxAllowedDataPoints(Grid, Me)

        End Select

        'Reset cursor to normal
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Redraws the diagram from scratch on each call: new base bitmaps first, then up to three
    ''' layers drawn from lowest to highest, then the result is placed in the picture box. The two
    ''' branches differ only in which base they draw on.
    ''' </summary>
    Private Sub UpdateValvePicture()

        Dim TopLeft As New Point(0, 0)

        ' Must run first. It replaces both bases, so layers from an earlier call do not build up,
        ' and it creates the layer bitmaps the first time.
        SetValveBitmaps()

        If CHK_SwingEnableCounterweight.Checked = True Then
            With System.Drawing.Graphics.FromImage(DiagBaseCW)
                'Draw Layer 1 (lowest)
                If OPT_SwingCheck.Checked And CHK_SwingIncludeSpring.Checked Then
                    ' The spring input layer is drawn only for a swing check with the spring
                    ' included.
                    .DrawImage(DiagSpringInputs, TopLeft)
                End If
                'Draw Layer 2
                If OPT_SwingCheck.Checked Then
                    ' Reference lines are drawn only for a swing check. The disk references are
                    ' tested before the counterweight references.
                    If BaseRefActive Then
                        .DrawImage(DiagBaseRefs, TopLeft)
                    ElseIf CWRefActive Then
                        .DrawImage(DiagCWRefs, TopLeft)
                    End If
                End If
                'Draw Layer 3
                If LengthActive Then
                    ' Only the first active input in this chain is drawn, and since one control
                    ' holds the focus, at most one can match. The inertia and counterweight layers
                    ' also require a swing check.
                    .DrawImage(DiagLength, TopLeft)
                ElseIf AreaActive Then
                    .DrawImage(DiagArea, TopLeft)
                ElseIf WeightActive Then
                    .DrawImage(DiagWeight, TopLeft)
                ElseIf InertiaActive And OPT_SwingCheck.Checked Then
                    .DrawImage(DiagInertia, TopLeft)
                ElseIf ThetaActive Then
                    .DrawImage(DiagTheta, TopLeft)
                ElseIf SpringActive Then
                    .DrawImage(DiagSpring, TopLeft)
                ElseIf TorqueForceActive Then
                    .DrawImage(DiagTorqueForce, TopLeft)
                ElseIf CWInertiaActive And OPT_SwingCheck.Checked Then
                    .DrawImage(DiagInertiaCW, TopLeft)
                ElseIf CWWeightActive And OPT_SwingCheck.Checked Then
                    .DrawImage(DiagWeightCW, TopLeft)
                ElseIf CWLengthActive And OPT_SwingCheck.Checked Then
                    .DrawImage(DiagLengthCW, TopLeft)
                ElseIf CWBetaActive And OPT_SwingCheck.Checked Then
                    .DrawImage(DiagBeta, TopLeft)
                ElseIf AlphaActive And CMB_ValveOrientationAngle.Text <> "90" And CMB_ValveOrientationAngle.Text <> "0" Then
                    ' Alpha is drawn only when the orientation combo text is neither "0" nor "90".
                    .DrawImage(DiagAlpha, TopLeft)
                End If
            End With
            ' The picture box is given the base that was just drawn on.
            PIC_CheckValveDiagram.Image = DiagBaseCW
        Else
            With System.Drawing.Graphics.FromImage(DiagBase)
                'Draw Layer 1 (lowest)
                If OPT_SwingCheck.Checked And CHK_SwingIncludeSpring.Checked Then
                    .DrawImage(DiagSpringInputs, TopLeft)
                End If
                'Draw Layer 2
                If OPT_SwingCheck.Checked Then
                    If BaseRefActive Then
                        .DrawImage(DiagBaseRefs, TopLeft)
                    ElseIf CWRefActive Then
                        .DrawImage(DiagCWRefs, TopLeft)
                    End If
                End If
                'Draw Layer 3
                If LengthActive Then
                    .DrawImage(DiagLength, TopLeft)
                ElseIf AreaActive Then
                    .DrawImage(DiagArea, TopLeft)
                ElseIf WeightActive Then
                    .DrawImage(DiagWeight, TopLeft)
                ElseIf InertiaActive And OPT_SwingCheck.Checked Then
                    .DrawImage(DiagInertia, TopLeft)
                ElseIf ThetaActive Then
                    .DrawImage(DiagTheta, TopLeft)
                ElseIf SpringActive Then
                    .DrawImage(DiagSpring, TopLeft)
                ElseIf TorqueForceActive Then
                    .DrawImage(DiagTorqueForce, TopLeft)
                ElseIf CWInertiaActive And OPT_SwingCheck.Checked Then
                    .DrawImage(DiagInertiaCW, TopLeft)
                ElseIf CWWeightActive And OPT_SwingCheck.Checked Then
                    .DrawImage(DiagWeightCW, TopLeft)
                ElseIf CWLengthActive And OPT_SwingCheck.Checked Then
                    .DrawImage(DiagLengthCW, TopLeft)
                ElseIf CWBetaActive And OPT_SwingCheck.Checked Then
                    .DrawImage(DiagBeta, TopLeft)
                ElseIf AlphaActive And CMB_ValveOrientationAngle.Text <> "90" And CMB_ValveOrientationAngle.Text <> "0" Then
                    .DrawImage(DiagAlpha, TopLeft)
                End If
            End With
            ' Without a counterweight, the plain base is shown.
            PIC_CheckValveDiagram.Image = DiagBase
        End If

    End Sub

    ''' <summary>
    ''' Sets the diagram bitmaps before UpdateValvePicture draws its layers. The two bases are fresh
    ''' copies of the program's swing check valve picture, so every update starts from the plain
    ''' diagram. The program holds no separate pictures for the highlight layers, so each layer is a
    ''' transparent bitmap of the diagram's size, made once.
    ''' </summary>
    Private Sub SetValveBitmaps()
        ' Both bases copy this picture, and its size sets the size of every layer, so the layers
        ' line up when drawn at (0, 0).
        Dim ValvePicture As Bitmap = My.Resources.swing_check_valve

        ' New copies on every call replace the previous bases and drop whatever was drawn on them
        ' before.
        DiagBase = New Bitmap(ValvePicture)
        DiagBaseCW = New Bitmap(ValvePicture)

        ' Layers are created only while Nothing, so later calls keep the same layer objects.
        If DiagLength Is Nothing Then DiagLength = New Bitmap(ValvePicture.Width, ValvePicture.Height)
        If DiagArea Is Nothing Then DiagArea = New Bitmap(ValvePicture.Width, ValvePicture.Height)
        If DiagWeight Is Nothing Then DiagWeight = New Bitmap(ValvePicture.Width, ValvePicture.Height)
        If DiagInertia Is Nothing Then DiagInertia = New Bitmap(ValvePicture.Width, ValvePicture.Height)
        If DiagTheta Is Nothing Then DiagTheta = New Bitmap(ValvePicture.Width, ValvePicture.Height)
        If DiagSpring Is Nothing Then DiagSpring = New Bitmap(ValvePicture.Width, ValvePicture.Height)
        If DiagTorqueForce Is Nothing Then DiagTorqueForce = New Bitmap(ValvePicture.Width, ValvePicture.Height)
        If DiagAlpha Is Nothing Then DiagAlpha = New Bitmap(ValvePicture.Width, ValvePicture.Height)
        If DiagSpringInputs Is Nothing Then DiagSpringInputs = New Bitmap(ValvePicture.Width, ValvePicture.Height)
        If DiagWeightCW Is Nothing Then DiagWeightCW = New Bitmap(ValvePicture.Width, ValvePicture.Height)
        If DiagBeta Is Nothing Then DiagBeta = New Bitmap(ValvePicture.Width, ValvePicture.Height)
        If DiagInertiaCW Is Nothing Then DiagInertiaCW = New Bitmap(ValvePicture.Width, ValvePicture.Height)
        If DiagLengthCW Is Nothing Then DiagLengthCW = New Bitmap(ValvePicture.Width, ValvePicture.Height)
        If DiagCWRefs Is Nothing Then DiagCWRefs = New Bitmap(ValvePicture.Width, ValvePicture.Height)
        If DiagBaseRefs Is Nothing Then DiagBaseRefs = New Bitmap(ValvePicture.Width, ValvePicture.Height)
    End Sub

#End Region 'Form Code

End Class
