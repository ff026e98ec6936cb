' Holds the private enums used by the cost-application grid, checks edits to that grid by cell
' type, and re-sorts the junction rows when a sort option is clicked. Each sort handler stores its
' choice in mvarJctSortType before calling FillCostApplyGrid. It then re-runs the expand/collapse
' handler so the current expand/collapse choice is applied to the refilled grid.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class CostApplyMgrForm
    Inherits System.Windows.Forms.Form
#Region "Enums"

    ''' <summary>
    ''' Stored in mvarJctSortType by the two sort-option click handlers.
    ''' </summary>
    Private Enum jctsortEnum
        jctsortByType = 0
        jctsortByNumber = 1
    End Enum
    ''' <summary>
    ''' Read from a cell's integer data in ValidateEdit. Only celltypeMult and celltypeStartStop
    ''' cells are checked there; edits to cells of every other type are accepted without checks.
    ''' </summary>
    Private Enum celltypeEnum
        celltypeDBSelect_True = -5
        celltypeDBSelect_False = -4
        celltypeDBAll_True = -3
        celltypeDBAll_False = -2
        celltypeDBDesc = -1
        celltypeNone = 0
        celltypeDropDown = 1
        celltypeMult = 2
        celltypeStartStop = 3
    End Enum

    Private Enum cngtypeEnum
        'Change Type-Constants that refer to what data is being changed in the Grid.
        chngtypeCurrentData = 0
        chngtypeResetDefaults = 1
    End Enum
    Private Enum CstGrpChngEnum
        'Cost Group Change-Possible values for CstGrpChng Parameters
        CstGrpChngNoChange = 0
        CstGrpChngToNewGroup = 1
        CstGrpChngToNone = 2
    End Enum

    ''' <summary>
    ''' catMax has the same value, 5, as catService, the highest category.
    ''' </summary>
    Private Enum catEnum
        catNone = 0
        catCostDBs = 1
        catEnergyCostDBs = 2
        catMultipliers = 3
        catMaxCostGroups = 4
        catService = 5
        catMax = 5
    End Enum

#End Region


    ''' <summary>
    ''' Finds the edited cell's type and builds an error message for invalid text. If the message is
    ''' not empty, it is shown and e.Cancel is set to cancel the edit; an empty message lets the
    ''' edit through.
    ''' </summary>
    Private Sub GRD_CostApply_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_CostApply.ValidateEdit
        ' In EXE_Mode, runtime errors in this handler are skipped rather than raised.
        If EXE_Mode Then On Error Resume Next
        Dim celltype As celltypeEnum
        Dim strTime As String
        Dim strErrorMsg As String = ""
        Dim strOther As String
        Dim sngTime As Single
        Dim strTemp As String
        Dim strGrid As RENVEVIAGrid
        strGrid = GRD_CostApply
        celltype = GetGridCellDataInteger(GRD_CostApply, e.Row, e.Col)
        Select Case celltype
            Case celltypeEnum.celltypeMult
                'Make sure that the multiplier is a real, positive number.
                strTemp = strGrid.EditText
                ' IsNumeric is checked before Val, so "abc" gets the "real values" message. "-2"
                ' passes IsNumeric but Val gives -2, which gets the "positive" message. Zero is
                ' accepted.
                If Not IsNumeric(strTemp) Then
                    strErrorMsg = "Only real values are allowed for a cost multiplier."
                ElseIf Val(strTemp) < 0 Then
                    strErrorMsg = "Only positive values are allowed for a cost multiplier."
                End If
            Case celltypeEnum.celltypeStartStop
                'if this is valid, then it must be A real, a Positive number, and
                'if this is start hours, then it must be less than the following end hours.
                'if this is end hours, then it must be greater than the preceding start hours.
                strTemp = strGrid.EditText
                ' Empty text is accepted, so a start/stop time can be cleared.
                If Len(strTemp) = 0 Then
                    Exit Select
                End If
                If Not IsNumeric(strTemp) Then
                    strErrorMsg = "Only real values are allowed for a start/stop time."
                ElseIf Val(strTemp) < 0 Then
                    strErrorMsg = "Only positive values are allowed for a start/stop time."
                Else
                    ' The row's item string picks the partner row. A start row ("S") is compared
                    ' with the row below it, and an end row ("E") with the row above it. For
                    ' example, entering 8 as a start when the end below holds 6 fails because 8 >=
                    ' 6. Equal start and end values are rejected either way.
                    strTime = GetItemStringFromID(CStr(strGrid.RowData(e.Row)))
                    Select Case strTime
                        Case "S"
                            strOther = strGrid.TextMatrix(e.Row + 1, e.Col)
                            ' If the partner cell is empty, no ordering check is made.
                            If Len(strOther) > 0 Then
                                sngTime = CSingle(strOther, False, False)
                                If CSingle(strTemp, False, False) >= sngTime Then
                                    strErrorMsg = "The starting time must be before the ending time."
                                End If
                            End If
                        Case "E"
                            strOther = strGrid.TextMatrix(e.Row - 1, e.Col)
                            If Len(strOther) > 0 Then
                                sngTime = CSingle(strOther, False, False)
                                If CSingle(strTemp, False, False) <= sngTime Then
                                    strErrorMsg = "The ending time must be after the starting time."
                                End If
                            End If

                    End Select
                End If
        End Select
        strGrid = Nothing
        If Len(strErrorMsg) > 0 Then
            MsgBox(strErrorMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Sets the sort type before refilling the grid, then re-applies the expand/collapse selection
    ''' to the rebuilt rows.
    ''' </summary>
    Private Sub OPT_SortJcts_Type_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SortJcts_Type.Click
        mvarJctSortType = jctsortEnum.jctsortByType
        FillCostApplyGrid()
        CMB_ExpandCollapse_SelectedIndexChanged(CMB_ExpandCollapse, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Same order as the by-type handler, but with sorting by number.
    ''' </summary>
    Private Sub OPT_SortJcts_Number_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SortJcts_Number.Click
        mvarJctSortType = jctsortEnum.jctsortByNumber
        FillCostApplyGrid()
        CMB_ExpandCollapse_SelectedIndexChanged(CMB_ExpandCollapse, New System.EventArgs())
    End Sub
End Class
