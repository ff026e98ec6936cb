' Commits user edits made in the modify grid of the sizing cost database control. The AfterEdit
' handler works out what the edited column means from the active object tab, checks the typed text
' through ValidateGRDModifyEdit, and writes it to the object with UpdateObjectField. On the pipes
' tab, rows marked as cost group or no-cost-group act as group headers. Outside optimization level
' 2, their edits are copied down to child pipe rows when the group's check cell is set. Otherwise
' the nearest group row above an edited pipe is rewritten with a range summary. A failed
' validation reopens the cell editor and ends the handler, so no object field or group summary
' changes. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Partial Class SizingCostDatabase_UC
    Inherits System.Windows.Forms.UserControl

#Region " Event Handlers "

#Region " Database Modify Grid Events "


    'Handles the value change in the modify grid.  Calls appropriate routines to update the local database.
    'enhancement: 100 - work with Range
    Private Sub GRD_DBModify_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DBModify.AfterEdit
        ' When lock flag 4 of PanelLockStatus is set, the edit is ignored entirely: there is no
        ' validation, no object update and no group summary refresh, and this handler does not
        ' revert the typed text.
        If OptimizationData.PanelLockStatus(4) Then Exit Sub
        Dim switchingMatrices As Boolean = False
        ' Column numbers differ per tab. Pipes use 2 to 5 for the four multipliers and 9 and 10
        ' for service start and end. Pumps use 2 to 5 and then 8 and 9. The dbCVs and dbJcts tabs
        ' have no ops/losses column and use 7 and 8 for service start and end.
        Select Case selectedTab
            Case dbObjectTypeEnum.dbPipes
                Select Case e.Col
                    ' At optimization level 2, every pipe row writes straight to its object, group
                    ' rows included. At other levels, cost group and no-cost-group rows are
                    ' skipped here and handled by the child propagation further down. The same
                    ' pattern repeats for columns 3, 4, 5 and 10.
                    Case 2 'Material Mult
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modMultipliers) Then Exit Sub
                        If OptimizationData.OptimizeLevel = 2 Then
                            UpdateObjectField(dbChangeType.dbModifyMultMaterial, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                        Else
                            If (Not GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup) And (Not GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                                UpdateObjectField(dbChangeType.dbModifyMultMaterial, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                            End If
                        End If
                    Case 3 'Installation Mult
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modMultipliers) Then Exit Sub
                        If OptimizationData.OptimizeLevel = 2 Then
                            UpdateObjectField(dbChangeType.dbModifyMultInstallation, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                        Else
                            If (Not GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup) And (Not GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                                UpdateObjectField(dbChangeType.dbModifyMultInstallation, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                            End If
                        End If
                    Case 4 'Maintenance Mult
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modMultipliers) Then Exit Sub
                        If OptimizationData.OptimizeLevel = 2 Then
                            UpdateObjectField(dbChangeType.dbModifyMultMaintenance, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                        Else
                            If (Not GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup) And (Not GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                                UpdateObjectField(dbChangeType.dbModifyMultMaintenance, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                            End If
                        End If
                    Case 5 'Ops / Losses Mult
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modMultipliers) Then Exit Sub
                        If OptimizationData.OptimizeLevel = 2 Then
                            UpdateObjectField(dbChangeType.dbModifyLosses_or_Operation, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                        Else
                            If (Not GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup) And (Not GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                                UpdateObjectField(dbChangeType.dbModifyLosses_or_Operation, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                            End If
                        End If
                    ' Service start never checks OptimizeLevel, so a group row never writes its
                    ' start value to an object at any level. When the new start exceeds the end in
                    ' column 10, the end cell is raised to match. For non-group rows the end field
                    ' is then updated as well, so typing start 12 over an end of 8 leaves both
                    ' cells and both fields at 12.
                    Case 9 'Service start
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modDuration) Then Exit Sub
                        If (Not GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup) And (Not GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                            UpdateObjectField(dbChangeType.dbModifyServiceStart, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)

                            If CSng(GRD_DBModify.TextMatrix(e.Row, e.Col)) > CSng(GRD_DBModify.TextMatrix(e.Row, e.Col + 1)) Then
                                GRD_DBModify.TextMatrix(e.Row, e.Col + 1) = GRD_DBModify.TextMatrix(e.Row, e.Col)
                                ' The value passed is the start cell's text, which at this point
                                ' equals the end cell's.
                                UpdateObjectField(dbChangeType.dbModifyServiceEnd, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                                switchingMatrices = True
                            End If
                        Else
                            'cost group service dates not used in optimization.
                            If CSng(GRD_DBModify.TextMatrix(e.Row, e.Col)) > CSng(GRD_DBModify.TextMatrix(e.Row, e.Col + 1)) Then
                                GRD_DBModify.TextMatrix(e.Row, e.Col + 1) = GRD_DBModify.TextMatrix(e.Row, e.Col)
                                switchingMatrices = True
                            End If
                        End If
                    Case 10 'Service End
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modDuration) Then Exit Sub
                        If OptimizationData.OptimizeLevel = 2 Then
                            UpdateObjectField(dbChangeType.dbModifyServiceEnd, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                        Else
                            If (Not GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup) And (Not GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                                UpdateObjectField(dbChangeType.dbModifyServiceEnd, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                            End If
                        End If

                End Select
            ' On the pumps, dbCVs and dbJcts tabs there is no row-type test, so every validated
            ' edit goes straight to UpdateObjectField for that row.
            Case dbObjectTypeEnum.dbPumps
                Select Case e.Col
                    Case 2 'Material Mult
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modMultipliers) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyMultMaterial, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                    Case 3 'Installation Mult
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modMultipliers) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyMultInstallation, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                    Case 4 'Maintenance Mult
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modMultipliers) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyMultMaintenance, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                    Case 5 'Ops / Losses Mult
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modMultipliers) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyLosses_or_Operation, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                    ' Same start-over-end reconciliation as pipes, with start in column 8 and end
                    ' in column 9.
                    Case 8 'Service start
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modDuration) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyServiceStart, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                        If CSng(GRD_DBModify.TextMatrix(e.Row, e.Col)) > CSng(GRD_DBModify.TextMatrix(e.Row, e.Col + 1)) Then
                            GRD_DBModify.TextMatrix(e.Row, e.Col + 1) = GRD_DBModify.TextMatrix(e.Row, e.Col)
                            UpdateObjectField(dbChangeType.dbModifyServiceEnd, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                            switchingMatrices = True
                        End If
                    Case 9 'Service End
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modDuration) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyServiceEnd, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                End Select
            Case dbObjectTypeEnum.dbCVs
                Select Case e.Col
                    Case 2 'Material Mult
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modMultipliers) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyMultMaterial, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                    Case 3 'Installation Mult
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modMultipliers) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyMultInstallation, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                    Case 4 'Maintenance Mult
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modMultipliers) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyMultMaintenance, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                    ' Here start is column 7 and end is column 8, the same layout the dbJcts tab
                    ' uses below.
                    Case 7 'Service start
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modDuration) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyServiceStart, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                        If CSng(GRD_DBModify.TextMatrix(e.Row, e.Col)) > CSng(GRD_DBModify.TextMatrix(e.Row, e.Col + 1)) Then
                            GRD_DBModify.TextMatrix(e.Row, e.Col + 1) = GRD_DBModify.TextMatrix(e.Row, e.Col)
                            UpdateObjectField(dbChangeType.dbModifyServiceEnd, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                            switchingMatrices = True
                        End If
                    Case 8 'Service End
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modDuration) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyServiceEnd, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                End Select
            Case dbObjectTypeEnum.dbJcts
                Select Case e.Col
                    Case 2 'Material Mult
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modMultipliers) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyMultMaterial, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                    Case 3 'Installation Mult
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modMultipliers) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyMultInstallation, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                    Case 4 'Maintenance Mult
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modMultipliers) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyMultMaintenance, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                    Case 7 'Service start
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modDuration) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyServiceStart, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                        If CSng(GRD_DBModify.TextMatrix(e.Row, e.Col)) > CSng(GRD_DBModify.TextMatrix(e.Row, e.Col + 1)) Then
                            GRD_DBModify.TextMatrix(e.Row, e.Col + 1) = GRD_DBModify.TextMatrix(e.Row, e.Col)
                            UpdateObjectField(dbChangeType.dbModifyServiceEnd, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                            switchingMatrices = True
                        End If
                    Case 8 'Service End
                        If Not ValidateGRDModifyEdit(e.Row, e.Col, dbGRDModifyModifierType.modDuration) Then Exit Sub
                        UpdateObjectField(dbChangeType.dbModifyServiceEnd, e.Row, 0, GRD_DBModify.TextMatrix(e.Row, e.Col), False, "", 0)
                End Select
        End Select

        ' Propagation runs only for pipe group rows outside optimization level 2. That is the same
        ' case in which the select above skipped the object update for those rows.
        If selectedTab = dbObjectTypeEnum.dbPipes And (Not (OptimizationData.OptimizeLevel = 2)) Then
            If ((GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup) Or (GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup)) Then
                'This information is now just duplicated for all the pipes belonging to the cost group.
                'Apply the edit to the cost group's children (if any exist)
                If GRD_DBModify.GetCellCheck(e.Row, 1) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    If e.Col >= 2 And e.Col <= 5 Then
                        ' The lambda only sets each child row's grid text to the group row's new
                        ' text. ApplyEditToChildPipes decides which rows r it is called for.
                        ApplyEditToChildPipes(e.Row, Sub(r) GRD_DBModify.TextMatrix(r, e.Col) = GRD_DBModify.TextMatrix(e.Row, e.Col))
                    End If
                End If

                ' Service columns are propagated only when the column 6 check is set. An edit to
                ' column 9 that raised column 10 above copies only column 9 to the children.
                If GRD_DBModify.GetCellCheck(e.Row, 6) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    If e.Col >= 9 And e.Col <= 10 Then
                        ApplyEditToChildPipes(e.Row, Sub(r)
                                                         GRD_DBModify.TextMatrix(r, e.Col) = GRD_DBModify.TextMatrix(e.Row, e.Col)
                                                     End Sub)
                    End If
                End If
            End If
        End If

        ' This refresh runs after every pipe edit that passed validation, at any optimization
        ' level, including edits made on the group row itself.
        If selectedTab = dbObjectTypeEnum.dbPipes Then
            Dim closestCostGroupRow As Integer = 0
            ' The backward scan starts at e.Row, so editing a group row finds that same row. If no
            ' group row is met down to row 0, closestCostGroupRow stays 0, and row 0 is the one
            ' checked and rewritten.
            For r As Integer = e.Row To 0 Step -1
                If (GRD_DBModify.RowData(r) = dbGRDModifyPipeRowTypeEnum.rowCostGroup) Or (GRD_DBModify.RowData(r) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                    closestCostGroupRow = r
                    Exit For
                End If
            Next
            If e.Col >= 2 And e.Col <= 5 Then
                ' When the group's multiplier check is unchecked, the group cell for the edited
                ' column is replaced with the string GetRangeStringForModifyGrid builds for that
                ' group row. A checked group keeps the single value it pushed down.
                If GRD_DBModify.GetCellCheck(closestCostGroupRow, 1) = C1.Win.C1FlexGrid.CheckEnum.Unchecked Then
                    GRD_DBModify.TextMatrix(closestCostGroupRow, e.Col) = GetRangeStringForModifyGrid(closestCostGroupRow, e.Col, dbGRDModifyModifierType.modMultipliers)
                End If
            ElseIf e.Col >= 9 And e.Col <= 10 Then
                ' Column 10 is rebuilt as well because a start edit may have raised the end cell.
                ' When e.Col is already 10, that column is simply rebuilt twice.
                If GRD_DBModify.GetCellCheck(closestCostGroupRow, 6) = C1.Win.C1FlexGrid.CheckEnum.Unchecked Then
                    GRD_DBModify.TextMatrix(closestCostGroupRow, e.Col) = GetRangeStringForModifyGrid(closestCostGroupRow, e.Col, dbGRDModifyModifierType.modDuration)
                    GRD_DBModify.TextMatrix(closestCostGroupRow, 10) = GetRangeStringForModifyGrid(closestCostGroupRow, 10, dbGRDModifyModifierType.modDuration)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' The check runs in three stages: the text must be numeric, must not be negative, and for
    ''' durations an end must not fall before its start. Each failure shows a message, puts the same
    ''' cell back into edit mode so the user must correct it, and returns False. Every caller then
    ''' exits before touching the object or the group summaries.
    ''' </summary>
    Private Function ValidateGRDModifyEdit(ByVal row As Integer, ByVal col As Integer, ByVal validateType As dbGRDModifyModifierType) As Boolean
        Dim str As String = GRD_DBModify.TextMatrix(row, col)
        Dim dbl As Double = 0
        ' TryParse is used here because the CSng conversions that follow would throw on
        ' non-numeric text.
        If Not Double.TryParse(str, dbl) Then
            ShowMessage("Modifier must be numeric", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
            GRD_DBModify.StartEditing(row, col)
            Return False
        End If

        ' Zero passes this check; only values below zero are rejected, so a multiplier or interval
        ' of 0 is accepted.
        If CSng(GRD_DBModify.TextMatrix(row, col)) < 0 Then
            Dim valueStr As String
            ' The message wording depends on whether a multiplier column or a service interval
            ' column is being checked.
            If validateType = dbGRDModifyModifierType.modMultipliers Then
                valueStr = "Multiplier"
            ElseIf validateType = dbGRDModifyModifierType.modDuration Then
                valueStr = "Service Duration interval"
            End If
            ShowMessage(valueStr & " must be positive", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)

            GRD_DBModify.StartEditing(row, col)
            Return False
        End If

        ' Only the end column is compared with its start. A start edit passes here and is
        ' reconciled afterwards by the caller raising the end. For example, on pipes with start 4,
        ' an end typed as 2 fails because 2 < 4, while an end of 4 is accepted.
        If validateType = dbGRDModifyModifierType.modDuration Then
            With GRD_DBModify
                Select Case selectedTab
                    Case dbObjectTypeEnum.dbPipes
                        ' Pipes keep start in column 9, so only an edit to column 10 is compared.
                        If col = 10 Then
                            If CSng(.TextMatrix(row, col)) < CSng(.TextMatrix(row, 9)) Then
                                ShowMessage("End interval cannot be before start interval", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                                GRD_DBModify.StartEditing(row, col)
                                Return False
                            End If
                        End If
                    Case dbObjectTypeEnum.dbPumps
                        ' Pumps keep start in column 8, so only an edit to column 9 is compared.
                        If col = 9 Then
                            If CSng(.TextMatrix(row, col)) < CSng(.TextMatrix(row, 8)) Then
                                ShowMessage("End interval cannot be before start interval", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                                GRD_DBModify.StartEditing(row, col)
                                Return False
                            End If
                        End If
                    ' The dbCVs and dbJcts tabs share the layout with start in column 7 and end in
                    ' column 8.
                    Case dbObjectTypeEnum.dbCVs, dbObjectTypeEnum.dbJcts
                        If col = 8 Then
                            If CSng(.TextMatrix(row, col)) < CSng(.TextMatrix(row, 7)) Then
                                ShowMessage("End interval cannot be before start interval", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                                GRD_DBModify.StartEditing(row, col)
                                Return False
                            End If
                        End If
                End Select
            End With
        End If

        ' Reached only after every check that applies to this column and tab has passed.
        Return True
    End Function

#End Region

#End Region

End Class
