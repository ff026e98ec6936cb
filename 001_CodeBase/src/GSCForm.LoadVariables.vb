' Checks and fills the variable and goal grids of the goal seek and control form. LoadGSCVariables
' copies the variables held by GSCManager into rows of GRD_Variables, writing the object,
' parameter, link and bound text that DataOK later compares. CalcNumAppliedVariables and
' CalcNumAppliedGoals count checked rows so that DataOK can compare applied unlinked variables
' with applied goals. DataOK runs its grid checks in a fixed order and stops at the first hard
' failure, then checks the solver text boxes. The remaining handlers enable combo boxes that
' depend on a check box, and pass a control's Tag to UpdateDescription.
Imports Arrow.GlobalMod
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GSCForm
	Inherits System.Windows.Forms.Form

	''variables to hold text matrix constants

    Private Function DataOK() As Boolean
        ' The result starts True and each failing check sets it False. The duplicate, missing goal
        ' value and bound checks show a message and leave at once. The goal count prompt and the
        ' magnitude checks only clear the result and let later checks run, so one call can show
        ' several messages.
        DataOK = True

        Dim msg As String
        Dim OutofBoundsError As Boolean = False
        With GRD_Variables
            ' Row 0 is the header, so data rows start at 1. Each checked row is compared only with
            ' the rows after it, so each pair is tested once.
            For i As Integer = 1 To .Rows - 1
                If .Cell(CellPropertySettings.flexcpChecked, i, 1, i, 1) = CellCheckedSettings.flexChecked Then
                    For j As Integer = i + 1 To .Rows - 1
                        ' A duplicate needs both rows checked and the same object text in column 4
                        ' and the same parameter text in column 5, so unchecked rows never clash.
                        ' Column 4 holds the text built by LoadGSCVariables, including the "(*)"
                        ' form used when the object was not found by its tag.
                        If .TextMatrix(i, 4) = .TextMatrix(j, 4) _
                         And .Cell(CellPropertySettings.flexcpChecked, j, 1, j, 1) = CellCheckedSettings.flexChecked _
                         And .TextMatrix(i, 5) = .TextMatrix(j, 5) Then
                            ' The message prefix comes from the type text in column 2, which
                            ' LoadGSCVariables sets to PipeConstant or JunctionConstant.
                            If .TextMatrix(i, 2) = PipeConstant Then
                                msg = "Pipe "
                            ElseIf .TextMatrix(i, 2) = JunctionConstant Then
                                msg = "Junction "
                            End If
                            msg = msg & .TextMatrix(i, 4) & " is used more than once as a variable" & _
                                " based on the same parameter." & _
                                " Cannot use the same junction with same parameter as a variable more than once."
                            MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
                            DataOK = False
                            Exit Function
                        End If
                    Next j
                End If
            Next i
        End With

        With GRD_Goals
            For i As Integer = 1 To .Rows - 1
                Dim TestGoal As String
                ' A goal is compared as the text the grid returns for columns 2 through 13 of its
                ' row.
                TestGoal = .Cell(CellPropertySettings.flexcpText, i, 2, i, 13)

                For j As Integer = i + 1 To .Rows - 1
                    Dim RefGoal As String
                    RefGoal = .Cell(CellPropertySettings.flexcpText, j, 2, j, 13)

                    ' Only a pair of checked rows with equal text is rejected. The numbers in the
                    ' message are grid row numbers, which start at 1.
                    If TestGoal = RefGoal _
                        And .Cell(CellPropertySettings.flexcpChecked, i, 1, i, 1) = CellCheckedSettings.flexChecked _
                        And .Cell(CellPropertySettings.flexcpChecked, j, 1, j, 1) = CellCheckedSettings.flexChecked Then

                        msg = "Goals #" & ToSTR(i) & " and #" & ToSTR(j) & _
                            " are the same. Cannot use duplicate goals."
                        MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
                        DataOK = False
                        Exit Function
                    End If

                Next j
            Next i

        End With

        Dim NumVariablesApplied As Integer
        ' Variables with a link, where column 6 is not NullConstant, are left out of this count.
        NumVariablesApplied = CalcNumAppliedVariables()

        Dim NumGoals As Integer
        NumGoals = CalcNumAppliedGoals()

        Dim ret As Integer
        ' For example, 3 applied unlinked variables and 2 applied goals give a message showing 3
        ' and 2. When the goal seeking method's selected value is 1, no prompt appears. Otherwise
        ' OK keeps the result, and Cancel sets it False without leaving, so the later checks still
        ' run.
        If NumGoals <> NumVariablesApplied Then
            msg = "Number of applied unlinked variables = " & ToSTR(NumVariablesApplied)
            msg = msg & vbCrLf & "Number of applied goals = " & ToSTR(NumGoals)
            msg = msg & vbCrLf & vbCrLf
            msg = msg & "Caution. To use Goal Seek and Control the number of applied, unlinked variables" & _
                " should be the same as the number applied goals."
            msg = msg & " You can come back later and resolve this. If not resolved, the Solver may not be" & _
                " able to give a valid, unique result."
            msg = msg & vbCrLf & vbCrLf
            msg = msg & "Do you want still want to exit?"
            If CMB_GoalSeekingMethod.AFTListSelectedValue <> 1 Then
                ret = MsgBox(msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, AFTAppName)
                If ret = MsgBoxResult.Cancel Then
                    DataOK = False
                End If
            End If
        End If


        With GRD_Goals
            For i As Integer = 1 To .Rows - 1
                ' Every goal row must have text in column 6, whether or not it is checked.
                If Len(.TextMatrix(i, 6)) = 0 Then
                    msg = "Goal #" & ToSTR(i) & " does not have a value."
                    MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
                    DataOK = False
                    Exit Function
                End If
            Next i
        End With

        With GRD_Variables
            For i As Integer = 1 To .Rows - 1
                ''check lower bound less than upper bound
                If .Cell(CellPropertySettings.flexcpChecked, i, 1, i, 1) = CellCheckedSettings.flexChecked Then
                    ' Both bounds must have text before they are compared, so a variable with one
                    ' blank bound passes. Column 7 is the lower bound and column 8 the upper
                    ' bound, as written by LoadGSCVariables. For example, a lower bound of 10 and
                    ' an upper bound of 10 fails, since 10 <= 10.
                    If Len(.TextMatrix(i, 8)) > 0 And Len(.TextMatrix(i, 7)) > 0 Then
                        If CSingle(.TextMatrix(i, 8)) <= CSingle(.TextMatrix(i, 7)) Then
                            msg = "Variable #" & ToSTR(i) & " (Junction " & .TextMatrix(i, 4) & ") has a" & _
                                " lower bound which is greater than or equal to the upper bound."
                            MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
                            DataOK = False
                            Exit Function
                        End If
                    End If
                End If
            Next i

        End With

        ' Each text box's Tag is an index into GSCData.DOTCtrlData, which supplies the parameter
        ' name passed with the box. These eight calls all use isGreaterThan with zero as the first
        ' limit. None of them leaves the function, and OutofBoundsError is read once after all of
        ' them.
        CheckParameterMagnitude(TXT_MaxIterations, GSCData.DOTCtrlData(CInt(TXT_MaxIterations.Tag)).ParamName, _
          0, magnitudeValueTypeEnum.isGreaterThan, 0, magnitudeValueTypeEnum.isLessthanOrEqualTo, OutofBoundsError, False)
        CheckParameterMagnitude(TXT_ConsecutiveIterations, GSCData.DOTCtrlData(CInt(TXT_ConsecutiveIterations.Tag)).ParamName, _
          0, magnitudeValueTypeEnum.isGreaterThan, 0, magnitudeValueTypeEnum.isLessthanOrEqualTo, OutofBoundsError, False)
        CheckParameterMagnitude(TXT_MaxSubIterations, GSCData.DOTCtrlData(CInt(TXT_MaxSubIterations.Tag)).ParamName, _
          0, magnitudeValueTypeEnum.isGreaterThan, 0, magnitudeValueTypeEnum.isLessthanOrEqualTo, OutofBoundsError, False)
        CheckParameterMagnitude(TXT_ConsecutiveSubIterations, GSCData.DOTCtrlData(CInt(TXT_ConsecutiveSubIterations.Tag)).ParamName, _
          0, magnitudeValueTypeEnum.isGreaterThan, 0, magnitudeValueTypeEnum.isLessthanOrEqualTo, OutofBoundsError, False)
        CheckParameterMagnitude(TXT_AbsoluteObjConvergence, GSCData.DOTCtrlData(CInt(TXT_AbsoluteObjConvergence.Tag)).ParamName, _
          0, magnitudeValueTypeEnum.isGreaterThan, 0, magnitudeValueTypeEnum.isLessthanOrEqualTo, OutofBoundsError, False)
        CheckParameterMagnitude(TXT_RelativeObjConvergence, GSCData.DOTCtrlData(CInt(TXT_RelativeObjConvergence.Tag)).ParamName, _
          0, magnitudeValueTypeEnum.isGreaterThan, 0, magnitudeValueTypeEnum.isLessthanOrEqualTo, OutofBoundsError, False)
        CheckParameterMagnitude(TXT_RelativeFiniteDifference, GSCData.DOTCtrlData(CInt(TXT_RelativeFiniteDifference.Tag)).ParamName, _
          0, magnitudeValueTypeEnum.isGreaterThan, 0, magnitudeValueTypeEnum.isLessthanOrEqualTo, OutofBoundsError, False)
        CheckParameterMagnitude(TXT_AbsoluteFiniteDifference, GSCData.DOTCtrlData(CInt(TXT_AbsoluteFiniteDifference.Tag)).ParamName, _
          0, magnitudeValueTypeEnum.isGreaterThan, 0, magnitudeValueTypeEnum.isLessthanOrEqualTo, OutofBoundsError, False)

        ' The two scaled value boxes are skipped when their text is exactly "-1". Otherwise they
        ' use isGreaterThanOrEqualTo, so zero is accepted here where the boxes above use
        ' isGreaterThan.
        If TXT_ObjScaledValue.Text <> "-1" Then
            CheckParameterMagnitude(TXT_ObjScaledValue, GSCData.DOTCtrlData(CInt(TXT_ObjScaledValue.Tag)).ParamName, _
             0, magnitudeValueTypeEnum.isGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.isLessthanOrEqualTo, OutofBoundsError, False)
        End If
        If TXT_DVScaledValue.Text <> "-1" Then
            CheckParameterMagnitude(TXT_DVScaledValue, GSCData.DOTCtrlData(CInt(TXT_DVScaledValue.Tag)).ParamName, _
            0, magnitudeValueTypeEnum.isGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.isLessthanOrEqualTo, OutofBoundsError, False)
        End If
        If OutofBoundsError Then
            DataOK = False
        End If

    End Function

    Private Sub CHK_IPRINT_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_IPRINT.CheckStateChanged
        ' The combo is enabled only while the check box is checked. When it becomes checked with
        ' the combo at index 0, index 6 is selected instead.
        CMB_IPRINT.Enabled = (CHK_IPRINT.CheckState = System.Windows.Forms.CheckState.Checked)
        If CHK_IPRINT.CheckState = System.Windows.Forms.CheckState.Checked And CMB_IPRINT.SelectedIndex = 0 Then
            CMB_IPRINT.SelectedIndex = 6
        End If
    End Sub
    Private Sub CHK_IPRINT_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles CHK_IPRINT.MouseDown
		' The Tag is converted with CInteger and passed to UpdateDescription. The MouseDown, Enter
		' and SelectedIndexChanged handlers below do the same with their own control's Tag.
		Call UpdateDescription(CInteger(CHK_IPRINT.Tag))
	End Sub
    Private Sub CHK_TextDebug_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_TextDebug.CheckStateChanged
        CMB_DebugSeparator.Enabled = (CHK_TextDebug.CheckState = System.Windows.Forms.CheckState.Checked)
        ' When the box is checked and the separator has no selection (-1), the index that
        ' AFTListGetIndex returns for 2 is selected. An existing selection is kept.
        If CHK_TextDebug.CheckState = System.Windows.Forms.CheckState.Checked And CMB_DebugSeparator.SelectedIndex = -1 Then
            CMB_DebugSeparator.SelectedIndex = CMB_DebugSeparator.AFTListGetIndex(2)
        End If
    End Sub
    Private Sub CHK_TextDebug_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles CHK_TextDebug.MouseDown
		Call UpdateDescription(CInteger(CHK_TextDebug.Tag))
	End Sub
    Private Sub CMB_DebugSeparator_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_DebugSeparator.SelectedIndexChanged
		Call UpdateDescription(CInteger(CMB_DebugSeparator.Tag))
	End Sub
	Private Sub CMB_DebugSeparator_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_DebugSeparator.Enter
		Call UpdateDescription(CInteger(CMB_DebugSeparator.Tag))
	End Sub
	Private Sub CMB_IPRINT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_IPRINT.Enter
		Call UpdateDescription(CInteger(CMB_IPRINT.Tag))
	End Sub
    ''' <summary>
    ''' Counts the checked rows of GRD_Goals, starting from row 1. DataOK compares this count with
    ''' CalcNumAppliedVariables.
    ''' </summary>
    Private Function CalcNumAppliedGoals() As Integer
        Dim i As Integer
        Dim j As Integer = 0
        With GRD_Goals
            For i = 1 To .Rows - 1
                If .Cell(CellPropertySettings.flexcpChecked, i, 1, i, 1) = CellCheckedSettings.flexChecked Then
                    j = j + 1
                End If
            Next i
        End With
        CalcNumAppliedGoals = j
    End Function

    ''' <summary>
    ''' Counts checked variables whose link column 6 equals NullConstant. LoadGSCVariables writes
    ''' NullConstant when LinkTag is 0, so linked variables are not counted.
    ''' </summary>
    Private Function CalcNumAppliedVariables() As Integer
        Dim i As Integer
        Dim j As Integer = 0
        With GRD_Variables
            For i = 1 To .Rows - 1
                If .Cell(CellPropertySettings.flexcpChecked, i, 1, i, 1) = CellCheckedSettings.flexChecked _
                 And .TextMatrix(i, 6) = NullConstant Then
                    j = j + 1
                End If
            Next i
        End With
        CalcNumAppliedVariables = j
    End Function

    Private Sub LoadGSCVariables()
        Dim i, j As Integer
        Dim m As Integer = 0

        With GRD_Variables
            ' The grid is first sized for every variable. m counts the rows actually filled, and
            ' the grid is cut to m + 1 rows at the end. For example, 5 variables of which 3 pass
            ' the test give 6 rows, then 4.
            .Rows = GSCManager.NumVariables + 1
            For iVar As Integer = 1 To GSCManager.NumVariables
                ' A variable is kept only when IsTagOKToUse returns False for its tag. Junction
                ' variables (ObjectType above 0) use JctTagRegister, and pipe variables
                ' (ObjectType 0) use PipeTagRegister. A negative ObjectType matches neither test
                ' and is skipped.
                If (GSCManager.VariableObj(iVar).ObjectType > 0 And Not JctTagRegister.IsTagOKToUse(GSCManager.VariableObj(iVar).ObjectTag)) _
                 Or (GSCManager.VariableObj(iVar).ObjectType = 0 And Not PipeTagRegister.IsTagOKToUse(GSCManager.VariableObj(iVar).ObjectTag)) Then

                    m = m + 1

                    ' RowData holds the variable's VariableID for this grid row.
                    .RowData(m) = GSCManager.VariableObj(iVar).VariableID

                    'check if applied
                    If GSCManager.VariableObj(iVar).Apply = True Then
                        .Cell(CellPropertySettings.flexcpChecked, m, 1) = CellCheckedSettings.flexChecked
                    Else
                        .Cell(CellPropertySettings.flexcpChecked, m, 1) = CellCheckedSettings.flexUnchecked
                    End If
                    .Cell(CellPropertySettings.flexcpData, m, 1) = "0"

                    .Cell(CellPropertySettings.flexcpPictureAlignment, m, 1) = PictureAlignmentSettings.flexPicAlignCenterCenter

                    'junction or pipe

                    i = GSCManager.VariableObj(iVar).ObjectType
                    ' An ObjectType above 0 marks a junction. The same value is passed to
                    ' JunctionTypeText for column 3 and to GetGSCVarText for column 5. A pipe
                    ' passes 0 to GetGSCVarText instead.
                    If i > 0 Then
                        '1 = JUNCTION
                        .TextMatrix(m, 2) = JunctionConstant
                        .Cell(CellPropertySettings.flexcpData, m, 2) = "1"
                        'set junction type column
                        j = GSCManager.VariableObj(iVar).ObjectType
                        .TextMatrix(m, 3) = JunctionTypeText(j)
                        .Cell(CellPropertySettings.flexcpData, m, 3) = "1"

                        'set junction ext_num
                        Dim JIndex As Integer = JctIndexFromTag(GSCManager.VariableObj(iVar).ObjectTag)
                        ' When the tag gives no index above 0, the text is "J" followed by the
                        ' tag, three spaces and "(*)". For example, tag 12 gives "J12   (*)".
                        If JIndex > 0 Then
                            .TextMatrix(m, 4) = JctObj(JIndex).NumberAndName(True, 1, False)
                        Else
                            .TextMatrix(m, 4) = "J" & ToSTR(GSCManager.VariableObj(iVar).ObjectTag) & Space(3) & "(*)"
                        End If
                        .Cell(CellPropertySettings.flexcpData, m, 4) = "1"

                        'set parameter column
                        .TextMatrix(m, 5) = GetGSCVarText(j, GSCManager.VariableObj(iVar).ParameterType)
                        .Cell(CellPropertySettings.flexcpData, m, 5) = "1"


                        'set link column
                        If GSCManager.VariableObj(iVar).LinkTag = 0 Then
                            .TextMatrix(m, 6) = NullConstant
                        Else
                            'look for link name
                            Dim iJunctionLink As Integer = JctIndexFromTag(GSCManager.VariableObj(iVar).LinkTag)
                            If iJunctionLink > 0 Then
                                .TextMatrix(m, 6) = JctObj(iJunctionLink).NumberAndName(True, 1, False)
                            Else
                                .TextMatrix(m, 6) = "J" & ToSTR(GSCManager.VariableObj(iVar).LinkTag) _
                                    & Space(3) & "(*)"
                            End If

                        End If
                        .Cell(CellPropertySettings.flexcpData, m, 6) = "1"

                    ElseIf i = 0 Then '0 = PIPE
                        ' The pipe branch mirrors the junction branch. It uses PipeIndexFromTag,
                        ' passes 3 rather than 1 to NumberAndName, and builds its fallback text
                        ' with "P" and CStr.
                        .TextMatrix(m, 2) = PipeConstant
                        .Cell(CellPropertySettings.flexcpData, m, 2) = "1"
                        .TextMatrix(m, 3) = NAConstant
                        .Cell(CellPropertySettings.flexcpData, m, 3) = "0"

                        'set pipe ext_num
                        Dim Pindex As Integer = PipeIndexFromTag(GSCManager.VariableObj(iVar).ObjectTag)
                        If Pindex > 0 Then
                            .TextMatrix(m, 4) = PipeObj(Pindex).NumberAndName(True, 3, False)
                        Else
                            .TextMatrix(m, 4) = "P" & CStr(GSCManager.VariableObj(iVar).ObjectTag) _
                                & Space(3) & "(*)"
                        End If
                        .Cell(CellPropertySettings.flexcpData, m, 4) = "1"

                        'set parameter column
                        .TextMatrix(m, 5) = GetGSCVarText(0, GSCManager.VariableObj(iVar).ParameterType)
                        .Cell(CellPropertySettings.flexcpData, m, 5) = "1"

                        'set link column
                        If GSCManager.VariableObj(iVar).LinkTag = 0 Then
                            .TextMatrix(m, 6) = NullConstant
                        Else
                            'look for pipe link name
                            Dim iPipeLink As Integer = PipeIndexFromTag(GSCManager.VariableObj(iVar).LinkTag)
                            If iPipeLink > 0 Then
                                .TextMatrix(m, 6) = PipeObj(iPipeLink).NumberAndName(True, 3, False)
                            Else
                                .TextMatrix(m, 6) = "P" & CStr(GSCManager.VariableObj(iVar).LinkTag) _
                                    & Space(3) & "(*)"
                            End If

                        End If
                        .Cell(CellPropertySettings.flexcpData, m, 6) = "1"

                    End If 'added to list
                    ' A bound is written only when it is greater than the value
                    ' GetSpecialOutputFlags(0, False) returns. Otherwise the cell is not written,
                    ' and DataOK skips the bound comparison when either bound cell is blank.
                    If GSCManager.VariableObj(iVar).BoundLower > GetSpecialOutputFlags(0, False) Then
                        .TextMatrix(m, 7) = ToSTR(GSCManager.VariableObj(iVar).BoundLower)
                    End If
                    If GSCManager.VariableObj(iVar).BoundUpper > GetSpecialOutputFlags(0, False) Then
                        .TextMatrix(m, 8) = ToSTR(GSCManager.VariableObj(iVar).BoundUpper)
                    End If
                End If 'checking for element existence
            Next iVar
            ' Drops the unused rows left over from the first sizing, so that only the m filled
            ' rows follow the header.
            .Rows = m + 1
            ' The grid's indices are reset after trimming. Columns 2 to 8 are then auto-sized, and
            ' the info label is shown only when at least one data row remains.
            Call ResetGridIndices(GRD_Variables)
            .AutoSizeCols(2, 8, 20)
            If .Rows >= 2 Then
                LBL_VariableInfo.Visible = True
            Else
                LBL_VariableInfo.Visible = False
            End If
        End With
    End Sub

End Class
