' Supports a tank junction's editing form: it declares the tank-specific controls and handles
' loading, the common pipe depth or elevation setting, the linked event and transient tabs, the
' grid context menus and the design alert checklist. Per-pipe depth values live in column 6 of
' GRD_PipeData, rows 1 to NumberOfPipes. TXT_PipeDepth and CHK_SamePipeElev keep that column in
' step with a single common value. The handlers share CurrentJctIndex, which selects the junction
' in the JctObj array, with FormJctObj supplying the tank data read at load.
Option Compare Text
#If Win32 Then
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1Ribbon
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1Input
Imports C1.Win.C1Chart
Imports EGIS.ShapeFileLib
Imports EGIS.ShapeFileDrawing

Imports Northwoods.Go
Imports System.Math

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Windows.Forms

Partial Class TankForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Set to True only by the Shown handler, so it stays False while the form is still loading.
    ''' </summary>
    Dim isShown As Boolean
    ''' <summary>
    ''' Any nonzero value makes the start-time handler call ToggleHighlightTwice.
    ''' </summary>
    Dim HighlightOn As Integer
    Public FormJctObj As CJctCommon

    ''' <summary>
    ''' The start-time handler stores 0 here.
    ''' </summary>
    Dim PreviousType As Integer
    ''' <summary>
    ''' Index into JctObj for the junction being edited; 0 makes the same-elevation handler exit at
    ''' once and the design alert refresh skip re-checking items.
    ''' </summary>
    Public CurrentJctIndex As Integer

    'Unique to TANK
    Public WithEvents TAB_TankModel As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents BTN_MakePipesSame As System.Windows.Forms.Button
    ''' <summary>
    ''' Column 6 holds each pipe's depth or elevation, one row per pipe starting at row 1.
    ''' </summary>
    Public WithEvents GRD_PipeData As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

    Public WithEvents GRD_TransientData_FirstTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents TAB_TransientData_FirstTransient As C1.Win.C1Command.C1DockingTabPage

    Public WithEvents GRD_TransientData_SecondTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents TAB_TransientData_SecondTransient As C1.Win.C1Command.C1DockingTabPage

    Public WithEvents TAB_TransientData As C1.Win.C1Command.C1DockingTab

    Public WithEvents TAB_Event_FirstEvent As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Event_SecondEvent As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Event As C1.Win.C1Command.C1DockingTab

    ''' <summary>
    ''' One context menu serves all three grids; the transient grids show mAddTime, the tank volume
    ''' grid hides it.
    ''' </summary>
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem

    'Cross Section Data Change
    Public WithEvents TXT_PipeDepth As System.Windows.Forms.TextBox

    'Tank Volume Table
    Public WithEvents GRD_TankVolume As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents OPT_DepthType_Elevation As System.Windows.Forms.RadioButton

    'Design Alerts
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox

    Public WithEvents CHK_SamePipeElev As System.Windows.Forms.CheckBox
    Public WithEvents CMB_PipeDepthUnits As AFTComboBox

    Friend WithEvents LBL_TankVolume As Label
    Friend WithEvents LBL_TankLevel As Label
    Public WithEvents OPT_TableTab_DepthType_Elevation As RadioButton
End Class

Partial Class TankForm

    ''' <summary>
    ''' Choosing a time-based start leaves a single transient, so the event tabs and the second
    ''' transient page are hidden and the first page is relabelled.
    ''' </summary>
    Private Sub OPT_StartTransient_Time_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Time.CheckedChanged
        TAB_Event.Visible = False
        TAB_TransientData_SecondTransient.TabVisible = False
        TAB_TransientData_FirstTransient.Text = "Transient"
        PreviousType = 0        'Start Time
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    Private Sub TankForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)

        ' With one pipe or none the checkbox is left as it was.
        If JctObj(CurrentJctIndex).NumberOfPipes > 1 Then
            'Check if the pipe depths are all equal
            Dim DepthMisMatch As Boolean = False
            ' Compares every pair of pipes and stops at the first difference; for depths 5, 5, 7
            ' the pair i=1, j=3 differs, which ends the inner loop and then the outer one.
            For i = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                For j = 1 To JctObj(CurrentJctIndex).NumberOfPipes

                    If FormJctObj.JTank.PipeDepthElev(i) <> FormJctObj.JTank.PipeDepthElev(j) Then
                        DepthMisMatch = True
                        Exit For
                    End If
                Next j

                If DepthMisMatch Then Exit For
            Next i

            If DepthMisMatch Then
                CHK_SamePipeElev.Checked = False
            Else
                CHK_SamePipeElev.Checked = True
                ' All depths are equal, so pipe 1's value stands for all of them.
                TXT_PipeDepth.Text = FormJctObj.JTank.PipeDepthElev(1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the same pairwise check on grid column 6 instead of the stored tank data, so it sees
    ''' edits not yet saved; returns False when there are fewer than two pipes.
    ''' </summary>
    Private Function DissimilarPipeDepthValues() As Boolean
        Dim iPipe As Integer
        Dim jPipe As Integer

        Dim AreDifferent As Boolean = False

        If JctObj(CurrentJctIndex).NumberOfPipes > 1 Then
            'Check if the pipe depths are all equal
            For iPipe = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                For jPipe = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                    If GRD_PipeData.Item(iPipe, 6) <> GRD_PipeData.Item(jPipe, 6) Then
                        AreDifferent = True
                        Exit For
                    End If
                Next jPipe

                If AreDifferent Then Exit For
            Next iPipe
        End If
        DissimilarPipeDepthValues = AreDifferent
    End Function

    Private Sub TankForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        isShown = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TAB_TankModel.TabVisible = False
    End Sub

    ''' <summary>
    ''' A right-click opens the shared menu at the mouse with Add Time available, and cancelling
    ''' stops the grid from handling the click itself.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_FirstTransient.BeforeMouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            mAddTime.Visible = True
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Gives the cell editor the same menu, so a right-click while editing a cell shows it too.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.SetupEditor
        GRD_TransientData_FirstTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_SecondTransient.BeforeMouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            mAddTime.Visible = True
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)

            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.SetupEditor
        GRD_TransientData_SecondTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' The volume table has no time rows, so Add Time is hidden before the menu is shown.
    ''' </summary>
    Private Sub GRD_TankVolume_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs)
        If e.Button = System.Windows.Forms.MouseButtons.Right Then

            mAddTime.Visible = False

            mEditGrid.Show(CType(sender, Control), e.X, e.Y)

            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TankVolume_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        GRD_TankVolume.Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' Keeps the two tab controls paired: the second event page goes with the second transient
    ''' page, and any other selection falls back to the first pair.
    ''' </summary>
    Private Sub TAB_Event_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TAB_Event.Click
        'change the selected tab in the transient data tab to be
        'tied to the event tab
        If TAB_Event_FirstEvent.IsSelected = True Then
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        ElseIf TAB_Event_SecondEvent.IsSelected = True Then
            TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient
        Else
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        End If
    End Sub

    Private Sub TAB_TransientData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TAB_TransientData.Click
        ' change the selected tab in the event tab to be
        'tied to the transience Data tab
        If TAB_TransientData_FirstTransient.IsSelected = True Then
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        ElseIf TAB_TransientData_SecondTransient.IsSelected = True Then
            TAB_Event.SelectedTab = TAB_Event_SecondEvent
        Else
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
    End Sub

    ''' <summary>
    ''' With one pipe the value is copied whatever the checkbox says; with several it is copied only
    ''' when a common value is chosen. Non-numeric text copies nothing, but CheckForPipeDepths still
    ''' runs.
    ''' </summary>
    Private Sub TXT_PipeDepth_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_PipeDepth.Validated
        'Make the value in the Table the same as the value on General

        If IsNumeric(TXT_PipeDepth.Text) Then
            If JctObj(CurrentJctIndex).NumberOfPipes = 1 Then
                Me.GRD_PipeData.Item(1, 6) = TXT_PipeDepth.Text
            ElseIf JctObj(CurrentJctIndex).NumberOfPipes > 1 And CHK_SamePipeElev.Checked = True Then
                For iPipe = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                    Me.GRD_PipeData.Item(iPipe, 6) = TXT_PipeDepth.Text
                Next iPipe
            End If
        End If

        Call CheckForPipeDepths()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the list's checked state changes, so the new state is read from
    ''' e.NewValue rather than from the list, and e is passed on so CheckDesignAlertsOnTab can see
    ''' the pending state.
    ''' </summary>
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        'This fires before itemcheck
        'The list box must be set checked property of the DA Mgr object. 
        'Item check changes the checked state on the list box.
        If e.Index < 0 Then Exit Sub ' No items to check...

        'is the listindex now checked?
        'Determine the index of the DAMgr
        Dim ItemData As Integer = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        ' CheckState converts to Boolean as nonzero, so both Checked and Indeterminate count as
        ' True.
        Dim ItemIsChecked As Boolean = e.NewValue
        Dim idx As Integer
        ' Get the DA list index from the setID of the first object of the first DA
        idx = DesignAlertMgr.GetDAIndexFromSetID(ItemData)

        ' Only a positive index from the set ID lookup updates the junction's alert usage.
        If idx > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(idx, ItemIsChecked)
        End If

        Call CheckDesignAlertsOnTab(e)
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        ' Each of the All, None and Invert buttons passes its own mode to ListSelect, then
        ' refreshes the tab state the same way.
        ListSelect(-1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        ListSelect(0, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        ListSelect(1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        ' Opens the manager modally; the list is rebuilt only after it closes, so edits made there
        ' show up here.
        Dim tf As New CodeBase.DesignAlertMgrFrm
        tf.HideObjectList = True
        tf.ShowDialog(Me)
        Dim i As Integer
        ' Refilling clears the checks, so the current junction's alerts are re-checked next by
        ' matching each DAIndex against the items' data; an alert missing from the refilled list
        ' (index below 0) is skipped.
        Call DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, JctObj(0).DAFilter)

        If CurrentJctIndex > 0 Then
            For i = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                Dim idx As Integer = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DAIndex(i))
                If idx >= 0 Then
                    LST_DesignAlerts.SetItemChecked(idx, True)
                End If
            Next
        End If

        CheckDesignAlertsOnTab()
    End Sub

    Private Sub CHK_SamePipeElev_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_SamePipeElev.CheckedChanged
        If CurrentJctIndex = 0 Then Exit Sub

        Try
            ' BTN_MakePipesSame can also route here; forcing the box on re-enters this handler if
            ' the state actually changes.
            If sender.name = BTN_MakePipesSame.Name Then CHK_SamePipeElev.Checked = True

            ' A warning is shown only when turning the option on would overwrite differing values.
            If CHK_SamePipeElev.Checked And DissimilarPipeDepthValues() Then
                Dim s As String
                Dim MeasureTxt As String
                If OPT_DepthType_Elevation.Checked Then
                    MeasureTxt = "elevation"
                Else
                    MeasureTxt = "depth"
                End If

                s = "WARNING!" & vbCrLf
                s = s & "Setting all pipe " & MeasureTxt & "s to a common value will "
                s = s & "cause previously entered pipe " & MeasureTxt & " information to be lost" & vbCrLf & vbCrLf

                For ipipe = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                    ' The listing stops at the first empty cell, so pipes after a blank row are
                    ' left out of the message.
                    If GRD_PipeData.Item(ipipe, 6) = "" Then Exit For

                    s = s & vbTab & "Pipe " & ipipe & " " & MeasureTxt & " = " _
                        & GRD_PipeData.Item(ipipe, 6) & " " & CMB_PipeDepthUnits.Text & vbCrLf
                Next ipipe

                ' Pipe 1's value wins; pipes at 10 and 12 would both become 10.
                s = s & vbCrLf & "All pipe " & MeasureTxt & "s will be set to: " _
                    & GRD_PipeData.Item(1, 6) & " " & CMB_PipeDepthUnits.Text

                s = s & vbCrLf & "Would you like to continue?"
                Dim i As Integer = MsgBox(s, MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, AFTAppName)

                ' MsgBox returns 2 for Cancel. Unchecking here raises CheckedChanged again, and
                ' that nested call takes the Else branch below, making the text box read-only and
                ' showing "See Table".
                If i = 2 Then ' cancel
                    CHK_SamePipeElev.Checked = False
                    Exit Sub
                End If
            End If

            ' Turning the option on makes the text box editable and copies row 1 into every pipe
            ' row; turning it off hands editing back to the table.
            If CHK_SamePipeElev.Checked Then
                TXT_PipeDepth.ReadOnly = False
                TXT_PipeDepth.Text = GRD_PipeData.Item(1, 6)

                For ipipe = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                    GRD_PipeData.Item(ipipe, 6) = GRD_PipeData.Item(1, 6)
                Next ipipe
            Else
                TXT_PipeDepth.ReadOnly = True
                TXT_PipeDepth.Text = "See Table"
            End If
            ' Runs on both branches so highlighting and layout match the new state.
            ToggleHighlightTwice()
            UpdateReservoirFormLayout(False)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub GRD_TankVolume_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_TankVolume.SelChange
        ' The labels show the selected row's column 2 as accumulated volume and column 1 as liquid
        ' height.
        Dim row As Integer = GRD_TankVolume.Row

        Me.LBL_TankVolume.Text = "Accumulated Volume:" & vbCrLf & GRD_TankVolume.get_TextMatrix(row, 2)
        Me.LBL_TankLevel.Text = "Liquid Height:" & vbCrLf & GRD_TankVolume.get_TextMatrix(row, 1)

    End Sub

    Private Sub BTN_DepthDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DepthDefault.Click
        ' Saves the table tab's depth-type choice as the tank default and writes it to the INI
        ' file straight away.
        If OPT_TableTab_DepthType_Elevation.Checked = True Then COMPDATA.ParameterData.TankDefaultUseElevation = True Else COMPDATA.ParameterData.TankDefaultUseElevation = False
        Write_INI_TankDefaultUseElevation()
    End Sub

End Class
#End If
