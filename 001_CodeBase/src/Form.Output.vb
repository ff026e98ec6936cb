' Holds the output window's alert state, the grid tag strings, the routine that hides and resets
' output controls, and the handlers for the junction output grids. The warning and design-alert
' properties call FORMMDI.DisplayAlerts on every set, so the MDI alert boxes are redrawn each
' time. The WarningLevel setter can only raise the stored level, and ClearWarningLevel resets it
' to zero. ClearFormOutputCtrls hides the tab panel, clears the general, pipe or junction area (or
' all three) chosen by AreaCode, then shows the panel again. Junction grid double-clicks are
' routed by the row and column where the mouse went down.
Imports CodeBase.ComponentData
Imports CodeBase.ComponentData.OutputData
Imports CodeBase.GlobalDeclarations
Imports CodeBase.PipePropertiesData
Imports CodeBase.Output_Mod
Imports CodeBase.ElementProfile_Mod
Imports CodeBase.GraphFormat_Mod
Imports CodeBase.GlobalGraphIDs
Imports CodeBase.Tooltips_Mod
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports C1.Win.C1FlexGrid
Imports CodeBase.PipePropertiesData.ProfileData
Imports System.Math

Partial Friend Class Output_Form

    Inherits System.Windows.Forms.Form

    Friend WithEvents RepositoryItemZoomTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents SBR_Text As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemHyperLinkEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents mNoteEdit As ToolStripMenuItem
    Friend WithEvents mNoteDelete As ToolStripMenuItem
    Friend WithEvents mNoteCopy As ToolStripMenuItem
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    ''' <summary>
    ''' The tree lists are hidden and emptied of both nodes and columns by ClearFormOutputCtrls, so
    ''' whatever fills them next must add its columns again.
    ''' </summary>
    Friend WithEvents TREE_Warnings As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TREE_DesignAlerts As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TREE_EventsByTime As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TREE_EventsByJunction As DevExpress.XtraTreeList.TreeList

    ' Holds the data that are used to make report outputs
    Friend Property PrintFormat As PrintFormatProps

    ''' <summary>
    ''' Writes the backing fields directly, because the WarningLevel setter cannot lower the level.
    ''' DisplayAlerts then runs once after the message list is cleared, so the alert boxes show the
    ''' cleared state.
    ''' </summary>
    Friend Sub ClearWarningLevel()
        mvarWarningLevel = 0
        mvarDesignAlertsExist = False
        MessageManager.Clear()

        FORMMDI.DisplayAlerts()
    End Sub

    Friend Property WarningLevel() As Integer
        ' Displays the warning and error boxes based on newest error/alert message
        Get
            WarningLevel = mvarWarningLevel
        End Get
        Set(ByVal Value As Integer)
            ' The level only goes up. With 2 stored, setting 1 keeps 2 and setting 3 stores 3.
            ' DisplayAlerts is called in both cases.
            If Value > mvarWarningLevel Then
                mvarWarningLevel = Value
            End If
            FORMMDI.DisplayAlerts()
        End Set
    End Property

    Friend Property DesignAlertsExist() As Boolean
        ' Displays the warning and error boxes based on newest error/alert message
        Get
            DesignAlertsExist = mvarDesignAlertsExist
        End Get
        Set(ByVal Value As Boolean)
            ' Unlike WarningLevel, this flag is stored exactly as given, so setting False clears
            ' it.
            mvarDesignAlertsExist = Value
            FORMMDI.DisplayAlerts()
        End Set
    End Property

    ''' <summary>
    ''' These grid tag properties have no setters here and return the stored strings as they are.
    ''' </summary>
    Friend ReadOnly Property GridTagForceSummary() As String
        Get
            GridTagForceSummary = mvarGridTagForceSummary
        End Get
    End Property

    Friend ReadOnly Property GridTagPipeSlurry() As String
        Get
            GridTagPipeSlurry = mvarGridTagPipeSlurry
        End Get
    End Property

    Friend ReadOnly Property GridTagPipeSlurryTransient() As String
        Get
            GridTagPipeSlurryTransient = mvarGridTagPipeSlurryTransient
        End Get
    End Property

    Friend ReadOnly Property GridTagPipe() As String
        Get
            GridTagPipe = mvarGridTagPipe
        End Get
    End Property


    Friend ReadOnly Property GridTagPipeOptimization() As String
        Get
            GridTagPipeOptimization = mvarGridTagPipeOptimization
        End Get
    End Property

    Friend ReadOnly Property GridTagJctTransient() As String
        Get
            GridTagJctTransient = mvarGridTagJctTransient
        End Get
    End Property

    Friend ReadOnly Property GridTagJctOptimization() As String
        Get
            GridTagJctOptimization = mvarGridTagJctOptimization
        End Get
    End Property

    Friend ReadOnly Property GridTagJctDatabaseSource() As String
        Get
            GridTagJctDatabaseSource = mvarGridTagJctDatabaseSource
        End Get
    End Property

    Default Friend ReadOnly Property GridTagJctAll(ByVal Index As Integer) As String
        Get
            ' Only indexes 1 to 29 read the array. For 0 or anything outside that range the result
            ' is never assigned, so the property returns Nothing.
            If Index > 0 And Index <= 29 Then
                GridTagJctAll = mvarGridTagJctAll(Index)
            End If
        End Get
    End Property

    Friend ReadOnly Property GridTagJctMultiLoss() As String
        Get
            GridTagJctMultiLoss = mvarGridTagJctMultiLoss
        End Get
    End Property

    Friend ReadOnly Property GridTagSummary(ByVal Index As Integer) As String
        Get
            ' Only indexes 1 to 11 read the array. Any other index returns Nothing.
            If Index >= 1 And Index <= 11 Then
                GridTagSummary = mvarGridTagSummary(Index)
            End If
        End Get
    End Property

    Friend ReadOnly Property GridTagPipeDatabaseSource() As String
        Get
            GridTagPipeDatabaseSource = mvarGridTagPipeDatabaseSource
        End Get
    End Property

    Friend ReadOnly Property GridTagJct() As String
        Get
            GridTagJct = mvarGridTagJct
        End Get
    End Property

    Friend ReadOnly Property GridTagPipeTransient() As String
        Get
            GridTagPipeTransient = mvarGridTagPipeTransient
        End Get
    End Property

    Friend ReadOnly Property GridTagPipeMaxMinSummary() As String
        Get
            GridTagPipeMaxMinSummary = mvarGridTagPipeMaxMinSummary
        End Get
    End Property

    Friend ReadOnly Property GridTagPipeComposition() As String
        Get
            GridTagPipeComposition = mvarGridTagPipeComposition
        End Get
    End Property

    Friend ReadOnly Property GridTagJctComposition() As String
        Get
            GridTagJctComposition = mvarGridTagJctComposition
        End Get
    End Property

    Friend ReadOnly Property GridTagPipeHeatTransfer() As String
        Get
            GridTagPipeHeatTransfer = mvarGridTagPipeHeatTransfer
        End Get
    End Property

    Friend ReadOnly Property GridTagPipeInternal() As String
        Get
            GridTagPipeInternal = mvarGridTagPipeInternal
        End Get
    End Property

    Friend ReadOnly Property GridTagPipeConstraints() As String
        Get
            GridTagPipeConstraints = mvarGridTagPipeConstraints
        End Get
    End Property

    Friend ReadOnly Property GridTagJctConstraints(ByVal JunctionType As GlobalDeclarations.JunctionTypeEnum) As String
        Get
            ' A junction type with no entry in the dictionary gets the fixed default title
            ' "Junction Design Requirements" instead of an error from the lookup.
            If mvarGridTagJctConstraints.ContainsKey(CInt(JunctionType)) = False Then
                GridTagJctConstraints = "Junction Design Requirements"
            Else
                GridTagJctConstraints = mvarGridTagJctConstraints(CInt(JunctionType))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Turns off only these three print flags. Any other settings in PrintFormat are left as they
    ''' are.
    ''' </summary>
    Friend Sub ClearAllOutputPrintOptions()
        PrintFormat.PrintReference = False
        PrintFormat.PrintSectionNewPage = False
        PrintFormat.PrintModelDataExtra = False

    End Sub

    ''' <summary>
    ''' AreaCode 0 clears all areas, 1 the general area, 2 the pipe area and 3 the junction area.
    ''' Any other value clears nothing but still runs the closing steps that reshow the tab panel
    ''' and hide the time-step picture and pipe slider.
    ''' </summary>
    Friend Sub ClearFormOutputCtrls(Optional ByRef AreaCode As Integer = 0)

        Dim i As Integer

        ' The tab panel stays hidden while its contents are cleared and is made visible again near
        ' the end of this routine.
        Me.pnlTabs.Visible = False

        'Clear all General Output controls
        If AreaCode = 0 Or AreaCode = 1 Then
            Me.P1.Visible = False
            Me.TAB_GeneralOutput.Visible = False
            Me.LST_GeneralOutput.Items.Clear()
            Me.LST_GeneralOutput.Visible = False
            Me.TREE_Warnings.Visible = False
            ' The nodes are cleared and then the columns as well, so the tree is empty of both
            ' structure and data before it is next filled.
            Me.TREE_Warnings.ClearNodes()

            Me.TREE_Warnings.Columns.Clear()
            Me.TREE_DesignAlerts.Visible = False
            Me.TREE_DesignAlerts.ClearNodes()

            Me.TREE_DesignAlerts.Columns.Clear()
            Me.TREE_EventsByJunction.Visible = False
            Me.TREE_EventsByJunction.ClearNodes()

            Me.TREE_EventsByJunction.Columns.Clear()
            Me.TREE_EventsByTime.Visible = False
            Me.TREE_EventsByTime.ClearNodes()

            Me.TREE_EventsByTime.Columns.Clear()
            Me.LST_SonicChoking.Visible = False
            Me.LST_EventMessagesByJct.Visible = False
            Me.LST_EventMessagesByTime.Visible = False

            'empty these lists as they might be repopulated next time
            Me.LST_EventMessagesByJct.Items.Clear()

            Me.LST_EventMessagesByTime.Items.Clear()
            Me.LST_PFA.Visible = False

            Me.GRD_GSCVariables.Visible = False
            Me.GRD_GSCGoals.Visible = False
            Me.GRD_CostReport.Visible = False

            Call ShowLabelDirections(True)

        End If

        'Clear all Pipeline Output controls
        If AreaCode = 0 Or AreaCode = 2 Then
            Me.P2.Visible = False
            Me.TAB_PipeOutput.TabPages.Clear()

            Me.TAB_PipeOutput.Visible = False
            Me.GRD_PipeOutput.Visible = False
            ' Setting Rows to 1 leaves just the first row, dropping every data row while keeping
            ' the grid object for reuse.
            Me.GRD_PipeOutput.Rows = 1

            Me.GRD_PipeInternal.Visible = False
            Me.GRD_TransientPipeOutput.Visible = False
            Me.GRD_PipeComposition.Visible = False
            ' Only the pipe output and composition grids have their rows trimmed here. The other
            ' pipe grids are only hidden.
            Me.GRD_PipeComposition.Rows = 1
            Me.GRD_PipeHeatTransfer.Visible = False
            Me.GRD_PipeConstraints.Visible = False


            Me.GRD_PipeOptOutput.Visible = False
            Me.GRD_PipeDBSource.Visible = False
            Me.GRD_PipeSlurry.Visible = False
            Me.GRD_PipeSlurryTransient.Visible = False

            Me.GRD_TransientPipeMaxMin.Visible = False
            Me.SLD_TransientGrid.Visible = False
            Me.pnlPipeTimeSlider.Visible = False

            ' The transient navigation buttons are hidden together with the slider and its panel,
            ' so no time-step control stays visible without a grid.
            Me.BTN_TransientGrid_BackOne.Visible = False
            Me.BTN_TransientGrid_ForwardOne.Visible = False
            Me.BTN_TransientGrid_ToBeginning.Visible = False
            Me.BTN_TransientGrid_ToEnd.Visible = False
            Me.GRD_ForceSummary.Visible = False

            ' The optimization grid is trimmed only when automated sizing is used somewhere in the
            ' model. Otherwise it is only hidden.
            If IsAutomatedSizingUsedAny() Then Me.GRD_PipeOptOutput.Rows = 1

        End If

        'Clear all Junction Output controls
        If AreaCode = 0 Or AreaCode = 3 Then
            Me.P3.Visible = False
            Me.TAB_JunctionOutput.TabPages.Clear()

            Me.TAB_JunctionOutput.Visible = False

            ' Grid 0 is always handled. Grids 1 to 29 are handled only for junction types that
            ' IsJctTypeValidForApp accepts. The Count check skips the whole step while the list is
            ' still empty.
            For i = 0 To 29
                If i = 0 Or IsJctTypeValidForApp(i) Then
                    If GRDLST_JunctionOutput.Count > 0 Then
                        GRDLST_JunctionOutput(i).Visible = False
                        GRDLST_JunctionOutput(i).Rows = 1
                    End If
                End If
            Next i
            Me.GRD_JunctionTransient.Visible = False
            Me.GRD_JunctionLoss.Visible = False
            Me.GRD_JctComposition.Visible = False
            ' Constraint grids 0, 17 and 9 are hidden only when automated sizing is used and the
            ' constraint list has entries.
            If IsAutomatedSizingUsedAny() Then
                If GRDLST_JunctionConstraints.Count > 0 Then
                    GRDLST_JunctionConstraints(0).Visible = False
                    GRDLST_JunctionConstraints(17).Visible = False
                    GRDLST_JunctionConstraints(9).Visible = False
                End If
            End If
            Me.GRD_JunctionDBSource.Visible = False
        End If
        ' The splitters follow their panels. With AreaCode 3, P1 and P2 keep their earlier
        ' visibility, so s1 and s2 do too.
        Me.s1.Visible = Me.P1.Visible
        Me.s2.Visible = Me.P2.Visible
        Me.pnlTabs.Visible = True
        PIC_TimeStep.Visible = False
        Me.pnlPipeTimeSlider.Visible = False

    End Sub

    ''' <summary>
    ''' Before a collapse, resets the form's JctTopShow to zero, moves the sender grid's cursor to
    ''' column 0 and repaints the form.
    ''' </summary>
    Private Sub JunctionOutputGrid_BeforeCollapse(ByVal sender As Object, ByVal e As RowColEventArgs)
        FORMOutput.JctTopShow = 0.0#
        Dim IncomingGrid As New JunctionOutputGrid
        IncomingGrid = CType(sender, JunctionOutputGrid)
        IncomingGrid.Col = 0
        Refresh()
    End Sub

    ''' <summary>
    ''' The mouse-down cell picks the action. Body cells open the diagram for type 17 junctions. The
    ''' top-left corner toggles collapse. Other first-column cells open the read-only spec sheet.
    ''' Header cells open the units dialog for that column.
    ''' </summary>
    Private Sub JunctionOutputGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Row As Integer
        Dim Column As Integer
        Dim OutputParam As Integer
        Dim JctIndex As Integer
        Dim ShowReadOnly As Boolean

        Dim IncomingGrid As New JunctionOutputGrid
        IncomingGrid = CType(sender, JunctionOutputGrid)
        With IncomingGrid
            If .MouseDownRow > 0 And .MouseDownCol > 0 Then
                'We clicked in the body of the grid, so allow them to change units.
                Row = .MouseDownRow
                ' RowData holds the junction index, negative on a collapsed bottom row. Abs gives
                ' the same junction either way, so -5 and 5 both mean junction 5.
                JctIndex = Abs(.RowData(Row)) 'Need to use Abs since it could be bottom row in collapsed state

                ' Only junction type 17 has a body-click action. It opens ResultsDiagram_Form
                ' modally over FORMOutput with this junction and row, and disposes it on close.
                ' Every other type does nothing.
                Select Case JctObj(JctIndex).JctType
                    Case 17
                        Dim PumpDialogObject As ResultsDiagram_Form = New ResultsDiagram_Form
                        PumpDialogObject.SetupPumpData(JctIndex, Row)
                        PumpDialogObject.ShowDialog(FORMOutput)
                        PumpDialogObject.Dispose()
                    Case Else
                End Select

            ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then
                'We clicked in top left, so collapse or expand the grid
                If .GridCollapsed = True Then
                    CommonControls.ExpandEntireGrid(IncomingGrid)
                    .GridCollapsed = False
                Else
                    CommonControls.CollapseEntireGrid(IncomingGrid)
                    .GridCollapsed = True
                End If
                .Select(0, 0)

            ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then
                'We clicked in the accepted name column of a turbomachine, so view spec sheet in view only mode
                Row = .MouseDownRow
                Column = .MouseDownCol
                JctIndex = Abs(.RowData(Row)) 'Need to use math function due to collapsing grid
                ' A RowData of zero gives JctIndex 0, so nothing opens. Otherwise the workspace is
                ' pointed at this junction with no pipe before the spec form opens read-only for
                ' data review.
                If JctIndex > 0 Then
                    With FORMWorkspace
                        .WorkspaceJctIndex = JctIndex
                        .WorkspacePipeIndex = 0
                    End With
                    ShowReadOnly = True
                    ShowJctSpecForm(1, ShowReadOnly, specwinUsageEnum.specwinUsageDataReview, JctIndex)
                End If
            Else
                'We clicked in a column header to change the units of the column
                Row = .MouseDownRow
                Column = .MouseDownCol
                Dim UnitsForm As ChangeUnits_Form
                ' A result of -1 means the clicked column has no output parameter, so the handler
                ' exits without a units dialog.
                OutputParam = FORMOutput.GetOutputParameterIndex(objtypesEnum.objtypeJct, Column)
                If OutputParam = -1 Then
                    Exit Sub
                Else
                    'Display the unit change dialog
                    UnitsForm = New ChangeUnits_Form
                    With UnitsForm
                        .ObjType = 1
                        .UsesUnits = JctOutputParams(OutputParam).UsesUnits
                        .OutputParameter = OutputParam
                        ' Maps the clicked column back to its place in the junction display order,
                        ' so the dialog changes the parameter that column actually shows.
                        .DisplayOrderIndex = GetDisplayIndexFromColumn(OutputData.NumJctParamsUsed, OutputData.DisplayOrderJct, Column)
                        .LocalTabIndex = FORMOutput.TAB_JunctionOutput.SelectedIndex
                        .ChangeColumn = Column
                    End With
                    ' This sits inside the outer With on the grid, so it moves the grid's cursor
                    ' to the header row before the modal dialog opens.
                    .Row = 0
                    UnitsForm.ShowDialog(Me)
                    UnitsForm.Dispose()

                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Enter moves down one row and stops at the last row. With 10 rows, row 9 stays at 9. Setting
    ''' Handled stops the default Enter handling. All other keys pass through unhandled.
    ''' </summary>
    Private Sub JunctionOutputGrid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim IncomingGrid As New JunctionOutputGrid
        IncomingGrid = CType(sender, JunctionOutputGrid)
        If e.KeyCode = Keys.Enter Then
            With IncomingGrid
                'for JuncOptGrid override move so that first log editing session is successful
                If .Row < .Rows - 1 Then
                    .Row = .Row + 1
                Else
                    .Row = .Rows - 1
                End If
            End With
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Passes junction constraint grid mouse-downs straight to Global_MouseDown with the same
    ''' sender and arguments.
    ''' </summary>
    Friend Sub JunctionConstraintsGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Global_MouseDown(sender, e)
    End Sub
End Class
