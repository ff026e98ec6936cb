' Handles the check valve form's input events: angle limit checks, editing and plotting of the Cv
' versus angle grid, valve orientation, optimization constraints, costs and info messages. One
' shared edit popup menu serves several grids. The edit buttons show the menu, and its ItemClicked
' handler works out the target grid from the selected tab and which grid is visible, then pastes,
' clears, imports or copies. The two angle Leave handlers first check each box against its own
' range and then cross-check the pair, so leaving either box can raise the ordering message. Cost
' editing first copies the form's junction into slot 0 of the junction array, and the cost dialog
' is set up for index 0; only on OK do the cost changes come back from that slot.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Command
Partial Friend Class CheckValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iSpecWinOptimization
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionForm

    '  Form Globals

	Private Enum transientTypeEnum
		'transient type constants
		transientTypeOpening = 0 'user is modifying opening transient
		transientTypeClosing = 1 'user is modifying closing transient
	End Enum
	''' <summary>
	''' Records which kind of grid the edit menu handler picked, so that Clear knows which header
	''' loader to rerun. The opening and closing transient grids share one value because they reload
	''' the same headers.
	''' </summary>
	Private Enum meditGridTypeEnum 'type of grid being edited
		meditGridTypeMultipliers = 0
		meditGridTypeCvTheta = 1
		meditGridTypeOpenClosing = 2
	End Enum

    ''' <summary>
    ''' Runs two independent checks when focus leaves the box. First, the value must lie from 0 to
    ''' 90 inclusive. Second, when both boxes hold text, it must be strictly below the fully closed
    ''' angle. For example, open 40 and closed 40 fails the second check because 40 &gt;= 40. Both
    ''' checks can fire on one leave and show two messages. A failing entry is selected for retyping
    ''' only when the box is enabled and visible.
    ''' </summary>
    Private Sub TXT_FullyOpenAngle_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_FullyOpenAngle.Leave
        'validates highest valve cv vs theta input as it relates to fully closed angle
        '
        Dim msg As String

        If Len(TXT_FullyOpenAngle.Text) > 0 Then
            If CSingle(TXT_FullyOpenAngle.Text) < 0 Or CSingle(TXT_FullyOpenAngle.Text) > 90 Then
                msg = "Angle when fully open must be greater than or equal to zero, and less than or equal to 90."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                With TXT_FullyOpenAngle
                    If .Enabled And .Visible Then
                        If .Enabled And .Visible Then .Focus()
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End If
                End With
            End If
        End If
        ' This cross-check runs even when the range check above failed, so an out-of-range value
        ' can also raise the ordering message.
        If Len(TXT_FullyOpenAngle.Text) > 0 And Len(TXT_FullyClosedAngle.Text) > 0 Then
            If CSingle(TXT_FullyOpenAngle.Text) >= CSingle(TXT_FullyClosedAngle.Text) Then
                msg = "Angle when fully open must be less than Angle when fully closed."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                With TXT_FullyOpenAngle
                    If .Enabled And .Visible Then
                        If .Enabled And .Visible Then .Focus()
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End If
                End With
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the fully open handler with the same 0 to 90 range and the same strict ordering
    ''' test, but the messages and the reselection target the fully closed box. For example, open 10
    ''' and closed 5 fails the ordering test here.
    ''' </summary>
    Private Sub TXT_FullyClosedAngle_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_FullyClosedAngle.Leave
        'validates lowest valve cv vs theta input as it relates to fully closed angle
        '
        Dim msg As String

        If Len(TXT_FullyClosedAngle.Text) > 0 Then
            If CSingle(TXT_FullyClosedAngle.Text) < 0 Or CSingle(TXT_FullyClosedAngle.Text) > 90 Then
                msg = "Angle when fully closed must be greater than or equal to zero, and less than or equal to 90."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                With TXT_FullyClosedAngle
                    If .Enabled And .Visible Then
                        If .Enabled And .Visible Then .Focus()
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End If
                End With
            End If
        End If
        ' The ordering test is the same as in the fully open handler, so a bad pair raises a
        ' message from whichever box is being left.
        If Len(TXT_FullyOpenAngle.Text) > 0 And Len(TXT_FullyClosedAngle.Text) > 0 Then
            If CSingle(TXT_FullyOpenAngle.Text) >= CSingle(TXT_FullyClosedAngle.Text) Then
                msg = "Angle when fully closed must be greater than Angle when fully open."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                With TXT_FullyClosedAngle
                    If .Enabled And .Visible Then
                        If .Enabled And .Visible Then .Focus()
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End If
                End With
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hides the two time-related menu items, so only the generic grid actions are offered, then
    ''' opens the shared menu at the button's bottom-left corner by using the button height as the
    ''' vertical offset.
    ''' </summary>
    Private Sub BTN_EditCvThetaGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditCvThetaGrid.Click
        'shows popup menu that allows user to edit grid
        '
        mAddTime.Visible = False
        mCvVsTime.Visible = False
        mEditGrid.Show(sender, 0, CType(sender, Button).Height)
    End Sub

    ''' <summary>
    ''' Picks the target grid from the active tab. On the valve model tab it is the loss multiplier
    ''' grid when the curve tab is visible, and otherwise the Cv versus angle grid. On the transient
    ''' tab it is whichever of the opening or closing grids is visible. A wait cursor covers the
    ''' action and is reset to the default at the end.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked1(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        'procedures to execute when user selects an item from the popup menu to edit grid
        '
        Dim FG As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic 'reference to grid being edited
        Dim gridType As meditGridTypeEnum

        Me.Cursor = Cursors.WaitCursor
        If TAB_Specs.SelectedTab Is TAB_ValveModel Then
            If TAB_Curve.Visible = True Then
                FG = GRD_LossMultiplier
                gridType = meditGridTypeEnum.meditGridTypeMultipliers
            Else
                FG = GRD_CvVsTheta
                gridType = meditGridTypeEnum.meditGridTypeCvTheta
            End If
        ElseIf TAB_Specs.SelectedTab Is TAB_Transient Then
            If GRD_TransientData_OpeningTransient.Visible = True Then
                FG = GRD_TransientData_OpeningTransient
                gridType = meditGridTypeEnum.meditGridTypeOpenClosing
            Else
                FG = GRD_TransientData_ClosingTransient
                gridType = meditGridTypeEnum.meditGridTypeOpenClosing
            End If
        End If

        ' The menu is hidden before the chosen action runs, since that action may open dialogs or
        ' take time under the wait cursor.
        mEditGrid.Hide()

        ' The clicked item is matched by name, and under Option Compare Text that match ignores
        ' case.
        Select Case e.ClickedItem.Name
            Case mPaste.Name
                'program: SpecWin
                'handles paste to grid
                'the following code pastes matrix to a specified spot in flexgrid
                'From a spreadsheet application such as Microsoft Excel, the user can select and copy data then use this procedure
                'to paste the data into the program. Spreadsheets copy the data to the clipboard as a tab-delimited set of data, with
                'linefeeds separating the rows.  This code convers the clipboard info to a variant array and loads that array into
                'the grid.
                '
                Call SpecWindowPasteMultipliers(FG)

            ' Clear wipes cell content, including header text, so each grid type rebuilds its own
            ' headers afterwards.
            Case mClear.Name
                'program: SpecWin
                ' lines clear flexgrid
                '
                FG.Clear(ClearFlags.Content)
                If gridType = meditGridTypeEnum.meditGridTypeMultipliers Then
                    If TAB_Specs.SelectedTab Is TAB_ValveModel Then
                        ' The loss model option index picks the header set: 0 loads Cv headers, 7
                        ' loads Kv, 1 loads K, and any other index loads headers with an empty
                        ' label. After that the multiplier grid is resized.
                        Select Case CommonControls.GetOption(FRM_LossModel)
                            Case 0
                                Call SpecWindowLoadMultiplierHeaders(Me, True, "Cv", True, True, True, 8)
                            Case 7
                                Call SpecWindowLoadMultiplierHeaders(Me, True, "Kv", True, False, False, 0)
                            Case 1
                                Call SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
                            Case Else
                                Call SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
                        End Select
                        Call CommonControls.SizeGridGeneric(FG, 10, 0, False, False)
                    End If
                ElseIf gridType = meditGridTypeEnum.meditGridTypeCvTheta Then
                    Call LoadValveCvDataGridHeaders()
                ElseIf gridType = meditGridTypeEnum.meditGridTypeOpenClosing Then
                    Call LoadTransientGridHeaders()
                End If

            Case mImport.Name
                'program: SpecWin
                'handles import how to form
                'user selects filename and where to import data and data is imported
                '
                Call SpecWindowImportMultipliers(FG, 0)

            Case mCopy.Name
                'program: SpecWin
                ' DESCRIPTION:
                'handles copy from flexgrid
                Call SpecWindowCopyMultipliers(FG, False, False)

        End Select
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sends picture clicks through the button handler and passes the button as the sender, so the
    ''' menu is anchored under the button and not under the picture.
    ''' </summary>
    Private Sub PIC_CvThetaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_CvThetaButton.Click
        'handles mouse clicks on button to pop up menu to edit grid
        '
        BTN_EditCvThetaGrid_Click(BTN_EditCvThetaGrid, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Builds one data set with a single Y group from the Cv versus angle grid, with X in the
    ''' preferred angle units and Y unitless. It then plots the set labelled Cv or Kv, depending on
    ''' the loss option. Rows whose angle cell is not numeric are skipped. If neither the Cv nor the
    ''' Kv option is checked, nothing is shown.
    ''' </summary>
    Private Sub BTN_ShowCVThetaGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowCVThetaGraph.Click
        'displays plot of data in grid
        '
        Dim row As Integer
        Dim col As Integer
        Dim nextAvailableDataSetIndex As Integer
        ' Indexed by grid column number, so with xy_maxcols at 2 only element 2 is filled and
        ' elements 0 and 1 go unused.
        Dim pointCV(2) As Single     'cv vs theta data for the point to plot (x = theta, y = Cv)
        Dim xy_maxcols As Integer 'for resizing array
        ' Only xy(1) is used; the data set is created and read at index 1.
        Dim xy(1) As CRawDataSet
        Dim AddedSet As Integer 'index of recently-added Data set

        xy(1) = New CRawDataSet
        With xy(1)
            Call .ResetNumYGroups(1)
            .XUnits = ParameterData.PreferredUnits(ANGLE_UNITS)
            .YUnits(1) = "None"
        End With

        xy_maxcols = 2
        With GRD_CvVsTheta
            For row = 1 To .Rows - 1
                If IsNumeric(.TextMatrix(row, 1)) Then
                    ' The loop covers only column 2 while xy_maxcols is 2. Reading more Y columns
                    ' would need pointCV to grow as well.
                    For col = 2 To xy_maxcols
                        If IsNumeric(.TextMatrix(row, col)) Then
                            pointCV(col) = CSingle(.TextMatrix(row, col))
                        Else
                            ' A non-numeric Cv cell is plotted with the special output flag value
                            ' in place of a number.
                            pointCV(col) = CSingle(ToSTR(GetSpecialOutputFlags(3, False)))
                        End If
                    Next col
                    ' From here to the end of the procedure in EXE mode, a runtime error such as a
                    ' failed conversion or add lets execution continue at the next statement.
                    If EXE_Mode Then On Error Resume Next

                    AddedSet = xy(1).AddXYData(CSingle(.TextMatrix(row, 1)), pointCV(2), 1, -2, False)
                End If
            Next row
        End With  'GRD_CVTheta

        If OPT_Loss_Cv.Checked Then
            Call DisplayQuickGraphData(Me, xy(1), "Θ", "Cv", "Junction J" & ToSTR(FormJctObj.Number), 0, "", "", "", 1, -1, 100000, -1, -1)
        ElseIf OPT_Loss_KvConstant.Checked Then
            Call DisplayQuickGraphData(Me, xy(1), "Θ", "Kv", "Junction J" & ToSTR(FormJctObj.Number), 0, "", "", "", 1, -1, 100000, -1, -1)
        End If


    End Sub

    ''' <summary>
    ''' Acts only while the decelerate inertia option is checked. Combo index 6 shows the Cv data
    ''' frame and hides the dynamic performance picture and its reference label; any other index
    ''' does the reverse. With the option unchecked, the visibility of these controls is left
    ''' unchanged.
    ''' </summary>
    Private Sub CMB_DynPerformance_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_DynPerformance.SelectedIndexChanged
        '
        If OPT_Inertia_Decelerate.Checked Then
            With CMB_DynPerformance
                If .SelectedIndex = 6 Then
                    PIC_DynamicPerf.Visible = False
                    LBL_ThorleyReference.Visible = False
                    FRM_ValveCvData.Visible = True
                Else
                    PIC_DynamicPerf.Visible = True
                    LBL_ThorleyReference.Visible = True
                    FRM_ValveCvData.Visible = False
                End If
            End With 'inertia combo
        End If

    End Sub

    ''' <summary>
    ''' Builds a fixed description of the check valve models line by line and shows it in an
    ''' information box.
    ''' </summary>
    Private Sub BTN_Inertia_Info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Inertia_Info.Click
        '
        Dim msg As String

        msg = ""
        msg = msg & "Check Valve Models Without Inertia:"
        msg = msg & vbCrLf & vbCrLf
        msg = msg & " Traditional:" & vbCrLf
        msg = msg & "  The Traditional check valve model opens and closes" & vbCrLf
        msg = msg & "  based on user-defined values for velocity to close" & vbCrLf
        msg = msg & "  and delta pressure to reopen. Unless a Cv vs. Time" & vbCrLf
        msg = msg & "  transient is defined, the valve opens and closes" & vbCrLf
        msg = msg & "  instantaneously."
        msg = msg & vbCrLf & vbCrLf
        msg = msg & " Single Closure Based on Fluid Deceleration (No Reopen):" & vbCrLf
        msg = msg & "  This model attempts to predict, and use the maximum reverse" & vbCrLf
        msg = msg & "  velocity at which the valve will close, based on experimental" & vbCrLf
        msg = msg & "  predictions involving fluid deceleration and various check" & vbCrLf
        msg = msg & "  valve types found in:" & vbCrLf
        msg = msg & "    Thorley, A.R.D. , ""Fluid Transients In Pipeline Systems""," & vbCrLf
        msg = msg & "    D&L George, Ltd., Copyright 1991, Pp. 241-243." & vbCrLf
        msg = msg & "  Only one valve in the system may use this option, and once" & vbCrLf
        msg = msg & "  the valve closes, it will not reopen."
        msg = msg & vbCrLf & vbCrLf
        msg = msg & " Check Valve Models With Inertia:"
        msg = msg & vbCrLf & vbCrLf
        msg = msg & " Swing Check:" & vbCrLf
        msg = msg & "  This model is based on work published in:" & vbCrLf
        msg = msg & "    Wylie and Steeter, ""Fluid Transients in Systems""," & " " & vbCrLf
        msg = msg & "    Prentice-Hall, Inc., Copyright 1993, Pp.134-135." & vbCrLf
        msg = msg & "  This model uses a torque balance to estimate the valve" & vbCrLf
        msg = msg & "  rate and position over time."

        MsgBox(msg, MsgBoxStyle.Information, AFTAppName)

    End Sub

    ''' <summary>
    ''' Acts only when this button becomes checked, because CheckedChanged also fires on the button
    ''' being unchecked. Horizontal has no angle, so the angle combo is blanked and locked.
    ''' </summary>
    Private Sub OPT_ValveOrientation_Horizontal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ValveOrientation_Horizontal.CheckedChanged
        '
        If OPT_ValveOrientation_Horizontal.Checked = False Then Exit Sub
        CMB_ValveOrientationAngle.Text = ""
        CMB_ValveOrientationAngle.Enabled = False

    End Sub

    ''' <summary>
    ''' Works the same way as the horizontal case: vertical also takes no angle, so the combo is
    ''' blanked and disabled.
    ''' </summary>
    Private Sub OPT_ValveOrientation_Vertical_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ValveOrientation_Vertical.CheckedChanged
        '
        If OPT_ValveOrientation_Vertical.Checked = False Then Exit Sub
        CMB_ValveOrientationAngle.Text = ""
        CMB_ValveOrientationAngle.Enabled = False

    End Sub

    ''' <summary>
    ''' Choosing a specified angle refills the combo from the junction's stored orientation angle
    ''' and unlocks it, so earlier input comes back after switching away.
    ''' </summary>
    Private Sub OPT_ValveOrientation_SpecifyAngle_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ValveOrientation_SpecifyAngle.CheckedChanged
        '
        If OPT_ValveOrientation_SpecifyAngle.Checked = False Then Exit Sub
        CMB_ValveOrientationAngle.Text = CStr(FormJctObj.JCheckValve.ValveOrientationAngle)
        CMB_ValveOrientationAngle.Enabled = True

    End Sub


    ''' <summary>
    ''' Opens a help topic by its fixed id.
    ''' </summary>
    Private Sub BTN_Help_SwingCheckInertia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Help_SwingCheckInertia.Click
        Call Get_Help(10570)
    End Sub

    Private Sub BTN_Help_SubmergedWeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Help_SubmergedWeight.Click
        Call Get_Help(10571)
    End Sub

    ''' <summary>
    ''' Returns at once when no automated sizing is in use. After the optimization dialog closes, it
    ''' records the names of the checked constraints and reloads the constraint list for this
    ''' junction type. It then re-checks each recorded name that is still in the list, so selections
    ''' survive the reload even if the dialog changed the list.
    ''' </summary>
    Private Sub BTN_Constraints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Constraints.Click
        'displays dialog box for entering Optimization constraints settings
        '
        Dim SelectionCount As Integer
        Dim i As Integer
        Dim msg As String
        Dim SelectedConstraintNames(1) As String
        Dim gjof As GeneralJunctionOptimizationForm

        ' In EXE mode, runtime errors in this handler do not stop it; execution continues with the
        ' next statement.
        If EXE_Mode Then On Error Resume Next
        If IsAutomatedSizingUsedAny() = False Then Exit Sub

        gjof = New GeneralJunctionOptimizationForm
        gjof.ShowDialog(Me) 'after the following code has executed, gjof is destroyed

        With LST_Constraints
            SelectionCount = 0
            For i = 0 To .AFTList.Count - 1
                If .GetItemChecked(i) Then
                    SelectionCount = SelectionCount + 1
                    ' The name array is 1-based and grows by one for each checked item. For
                    ' example, two checked items fill indices 1 and 2, while index 0 stays empty.
                    ReDim Preserve SelectedConstraintNames(SelectionCount)
                    SelectedConstraintNames(SelectionCount) = LST_Constraints.AFTList.Item(i).Name
                End If
            Next i
        End With
        With Optimization.JctConstraints
            Call .LoadConstraintList(LST_Constraints, FormJctObj.JctType)
        End With

        ' The bulk selection buttons are enabled only when the reloaded list has at least one
        ' item.
        BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
        BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
        BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0
        If SelectionCount > 0 Then
            For i = 1 To SelectionCount
                If ItemIsInList(LST_Constraints, SelectedConstraintNames(i)) Then
                    Call SelectItemInList(LST_Constraints, SelectedConstraintNames(i), 0, True)
                End If
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Shows the Cv data guide dialog. On cancel nothing changes. Otherwise all three factor boxes
    ''' are cleared, and only those whose returned value is above zero are refilled, so a zero or
    ''' negative result leaves that box blank.
    ''' </summary>
    Private Sub BTN_CVGuide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CVGuide.Click
        'allow user to make selection to put FD, FL or Xt in TXT_FD, TXT_FL, TXT_xt textbox
        '
        Dim VCVDF As ValveCVDataForm

        If EXE_Mode Then On Error Resume Next
        VCVDF = New ValveCVDataForm
        VCVDF.ShowDialog(Me)
        If VCVDF.DialogResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        TXT_FD.Text = ""
        TXT_xt.Text = ""
        TXT_FL.Text = ""
        If VCVDF.FD > 0 Then TXT_FD.Text = ToSTR(VCVDF.FD)
        If VCVDF.FL > 0 Then TXT_FL.Text = ToSTR(VCVDF.FL)
        If VCVDF.XT > 0 Then TXT_xt.Text = ToSTR(VCVDF.XT)
    End Sub

    ''' <summary>
    ''' Shows fixed explanatory text on Cv, Xt, FL, FD and valve inner diameter.
    ''' </summary>
    Private Sub BTN_CVInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CVInfo.Click
        '
        Dim msg As String 'for MsgBox function output

        msg = "Cv and Xt as defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), Flow Equations for Sizing Control Valves, "
        msg = msg & " Approved August 27, 2012. Note that there are numerous other definitions of Cv"
        msg = msg & " for gas valves which yield different pressure drop predictions than ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."
        msg = msg & " Data for valve Kv, if defined according to ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), can be converted to Cv"
        msg = msg & " by the following relationship: Kv = 0.865 * Cv"
        msg = msg & vbNewLine & vbNewLine
        msg = msg & "FL and FD are correction factors to Cv for non-turbulent flow, also defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."
        msg = msg & " If the flow is turbulent, FD and FL do not impact results."
        msg = msg & vbNewLine & vbNewLine
        msg = msg & "Entering valve inner diameter allows calculation of pressure losses due to inlet and outlet"
        msg = msg & " pipe area changes, as specified in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."

        MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
    End Sub

    ''' <summary>
    ''' Opens the same shared edit menu as the Cv versus angle button. The item handler then picks
    ''' the loss multiplier grid when the curve tab is visible.
    ''' </summary>
    Private Sub BTN_EditLossGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditLossGrid.Click
        'popup menu for editing grid is shown
        '
        mAddTime.Visible = False
        mCvVsTime.Visible = False
        mEditGrid.Show(sender, 0, CType(sender, Button).Height)
    End Sub

    ''' <summary>
    ''' Shows fixed text on the FD factor.
    ''' </summary>
    Private Sub BTN_FDInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_FDInfo.Click
        '
        Dim msg As String 'for MsgBox function output

        msg = "FD is a correction factor to Cv for non-turbulent flow, defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."
        msg = msg & " If this value is available from the manufacturer, the manufacturer value shuld be used."
        msg = msg & vbNewLine & vbNewLine
        msg = msg & "If the flow is turbulent, FD does not impact results and is thus not needed."

        MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
    End Sub

    ''' <summary>
    ''' Shows fixed text on the FL factor.
    ''' </summary>
    Private Sub BTN_FLInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_FLInfo.Click
        '
        Dim msg As String 'for MsgBox function output

        msg = "FL is a correction factor to Cv for non-turbulent flow, defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."
        msg = msg & " If this value is available from the manufacturer, the manufacturer value shuld be used."
        msg = msg & vbNewLine & vbNewLine
        msg = msg & "If the flow is turbulent, FL does not impact results and is thus not needed."

        MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
    End Sub

    ''' <summary>
    ''' Fetches the nominal inner diameter for this form.
    ''' </summary>
    Private Sub BTN_GetNominalID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_GetNominalID.Click
        '
        Call GetNominalID(Me)
    End Sub

    ''' <summary>
    ''' Shows fixed text on when the valve inner diameter matters.
    ''' </summary>
    Private Sub BTN_IDInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_IDInfo.Click
        '
        Dim msg As String 'for MsgBox function output
        msg = "Entering valve inner diameter allows calculation of pressure losses due to inlet and outlet"
        msg = msg & " pipe area changes, as specified in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD). If the pipe and valve diameters are the same"
        msg = msg & " this data will have no effect."
        msg = msg & vbNewLine & vbNewLine
        msg = msg & "If area change losses are accounted for elsewhere, this field should be left blank."

        MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
    End Sub

    ''' <summary>
    ''' Scales the loss multiplier grid by diameter. Columns 2 to 3 are scaled for every loss model,
    ''' and the column pairs 6 to 7 and 8 to 9 are also scaled for the Cv (0) and Kv (7) options.
    ''' </summary>
    Private Sub BTN_ScaleMultiplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ScaleMultiplier.Click
        'Scale user-selected row in TXT_LossMultiplier flexgrid to user-selected line size
        '
        Dim ScaleSize As Integer 'handles each H/D, ID or Area for which we need to scale
        Dim ccol1 As Integer 'start column of multiplier to scale
        Dim ccol2 As Integer 'end column of multiplier to scale

        Call SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 2, 3)
        Select Case CommonControls.GetOption(FRM_LossModel)
            Case 0, 7 'Cv or Kv (metric)
                Call SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 6, 7)
                Call SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 8, 9)
        End Select

    End Sub


    ''' <summary>
    ''' When a junction is current (index above zero), slot 0 is rebuilt as a fresh junction of the
    ''' same type and filled from the form's junction with copy mode 9, and the cost dialog is then
    ''' set up for index 0. Only on OK are the changes copied back with the same mode and the cost
    ''' list refreshed; cancel leaves the form's junction untouched. The dialog is disposed in
    ''' either case.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SetJctCost.Click
        'execute Apply Costs dialog for this junction
        '
        Dim DLGResp As DialogResult 'stores results of Cost Dialog
        Dim CostMgr As CostApplyMgrForm

        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing 'release memory
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If
        CostMgr = New CostApplyMgrForm
        CostMgr.SetupForm(COMPDATA.objtypesEnum.objtypeJct, 0)
        DLGResp = CostMgr.ShowDialog(Me)
        If DLGResp = DialogResult.OK Then 'changes made
            'apply cost changes into JctObj
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        CostMgr.Dispose()

    End Sub

    ''' <summary>
    ''' Shows the sizing summary as a modal dialog.
    ''' </summary>
    Private Sub BTN_SizingSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SizingSummary.Click
        'display sizing summary for this junction
        '
        Dim OSF As OptSummaryForm

        OSF = New OptSummaryForm
        OSF.ShowDialog(Me)


    End Sub

    ''' <summary>
    ''' A numeric max axis entry is stored on the junction before the curve is redrawn; non-numeric
    ''' text keeps the previous maximum.
    ''' </summary>
    Private Sub BTN_UpdateGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph.Click
        'handles button for user to click to update junction loss multiplier graph
        '
        If IsNumeric(TXT_MaxAxisValue.Text) Then FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text)
        Call DisplaySpecWinCurveData(Me, FormJctObj, 0)
    End Sub


    ''' <summary>
    ''' Checked disables and blanks the outlet elevation box and styles it like the form. Unchecked
    ''' re-enables it, styles it like the inlet elevation box, seeds it with the inlet elevation
    ''' text and focuses it. The indeterminate state changes nothing.
    ''' </summary>
    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged
        'user checked box for elev equation the same as the inlet elevation
        '
        Dim CheckedState As Integer 'value of CheckBox.CheckState
        With CHK_ElevationSame
            CheckedState = .CheckState 'localize results for Select Case statement
            Select Case CheckedState
                Case System.Windows.Forms.CheckState.Checked 'user checked box so exit and graphics will be updated
                    With TXT_ElevationOut
                        .Enabled = False
                        .Cursor = Me.Cursor
                        .BackColor = Me.BackColor
                        .Text = ""
                    End With
                Case System.Windows.Forms.CheckState.Unchecked 'user unchecked the box
                    With TXT_ElevationOut
                        .Enabled = True
                        .Cursor = Cursors.IBeam
                        .BackColor = TXT_Elevation.BackColor
                        .Text = TXT_Elevation.Text
                        If .Enabled And .Visible Then .Focus()
                    End With
                Case Else  'self defense code
            End Select 'CheckState
        End With 'CHK_ElevationSame
    End Sub

    ''' <summary>
    ''' Double-clicking the graph redraws it through the update button's handler, but only while
    ''' that button is enabled.
    ''' </summary>
    Private Sub GRA_Curve_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRA_Curve.DoubleClick
        If BTN_UpdateGraph.Enabled Then
            BTN_UpdateGraph_Click(BTN_UpdateGraph, New System.EventArgs)
        End If
    End Sub

End Class
