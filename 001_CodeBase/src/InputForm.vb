Option Strict Off
Option Explicit On

Partial Friend Class InputForm
    Inherits System.Windows.Forms.Form

    Private PipeLossMouseX As Integer
    Private LoadFlag As Boolean 'set to true when InputForm first loaded/reloaded
    Private HasFormBeenLoaded As Boolean
    Private mvarJumpToJctIndex As Integer
    Private mvarJumpToPipeIndex As Integer

    Public PrintFormat As New PrintFormatProps(Me)

    Public GRDLST_JunctionInput As New List(Of JunctionInputGrid)

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        HasFormBeenLoaded = True
        AddHandler Me.Load, AddressOf Form_Load
    End Sub

    Public Property JumpToJctIndex() As Integer
        Get
            Return mvarJumpToJctIndex
        End Get
        Set(ByVal value As Integer)
            mvarJumpToJctIndex = value
        End Set
    End Property

    Public Property JumpToPipeIndex() As Integer
        Get
            Return mvarJumpToPipeIndex
        End Get
        Set(ByVal value As Integer)
            mvarJumpToPipeIndex = value
        End Set
    End Property

    Public Sub RefreshForm()
        ' Grids are refilled only after a workspace change, and never while an element editor is
        ' open, because ModelDataEditMode is set only around OpenSpecWindow.
        If WorkspaceChangeFlag And Not ModelDataEditMode Then
            ' A failed fill is ignored so print formatting still runs and the change flag is still
            ' cleared.
            Try
                FormInputFillData()
            Catch ex As Exception

            End Try
            ' While LoadFlag is set, layout is left to the load path.
            If Not LoadFlag Then
                ArrangeFormInput()
            End If
        End If
        SetupPrintFormatting()
        ' The flag is cleared even when the fill failed, so nothing is refilled until the next
        ' workspace change sets it again.
        WorkspaceChangeFlag = False
    End Sub

    Private Sub Form_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim Cancel As Boolean
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' KeyData keeps the modifier keys from bit 16 up, so this gives 1 for Shift, 2 for Ctrl
        ' and 4 for Alt, added together; Ctrl+Shift gives 3.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If EXE_Mode Then On Error Resume Next
        If Cancel Then
            KeyCode = 0
            Shift = 0
        End If
        '*** Determine if in EXE mode and if Developer's Mode. Put here for all KEY_DOWN events.

        'Developer's Titan Key function
        If KeyCode = System.Windows.Forms.Keys.F10 And EXE_Mode Then
            Dim DeveloperFile As String
            DeveloperFile = BuildFilePath("DEVELOPERTITAN.TB", 1, 0)
            If FileExists(DeveloperFile) Then  'Developer must have a file called as above and the file must exist
                FORMMDI.SetupAllToolbarCombos() 'Force a validation in the Menus TABs Setup Modules
                Read_INI_LastFiles()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        End If
    End Sub

    Public Sub SetupPrintFormatting()
        PrintFormat.Setup(TAB_MDGeneral, TAB_MDPipes, TAB_MDJunctions, Nothing, True)
    End Sub

    Private Sub GRD_PipeInput_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles GRD_PipeInput.DoubleClick
        Dim cii As Integer
        Dim GridRowNumber As Integer
        Dim PipeIndex As Integer
        Dim bFlag As Boolean
        Dim CleanNo As Integer

        If EXE_Mode Then On Error Resume Next

        ' Row is -1 when no row is selected, and there is no pipe to open.
        If GRD_PipeInput.Row = -1 Then Exit Sub

        With GRD_PipeInput

            cii = .Col
            GridRowNumber = .MouseRow
            GridRowNumber = .Row
            ' The pipe index is read from the row data before Col is moved. The number in column 0
            ' is then kept so it can be compared after the editor closes.
            PipeIndex = .get_RowData(.Row)
            .Col = 0
            bFlag = False
            CleanNo = CInteger(.Text, bFlag)

        End With

        ' Rows without a pipe index hold 0 and open nothing.
        If PipeIndex > 0 Then

            With FORMWorkspace
                .WorkspaceJctIndex = 0
                .WorkspacePipeIndex = PipeIndex
            End With

            ' Both jump indexes are cleared before the editor opens, so a nonzero value afterwards
            ' means a jump was asked for while it was open.
            JumpToJctIndex = 0   'Reset Jump for Workspace Jump selected by doing GRID double click.
            JumpToPipeIndex = 0

            ' This is true only around the editor call. It blocks RefreshForm from refilling the
            ' grids under the open editor.
            ModelDataEditMode = True 'Enable changes to Model Fields for Junctions and Pipes

            ' In the viewer version the editor opens for data review only.
            If ViewerVersion = False Then
                Call OpenSpecWindow(-1, -1, GlobalMod.specwinUsageEnum.specwinUsageNormal)
            Else
                Call OpenSpecWindow(-1, -1, GlobalMod.specwinUsageEnum.specwinUsageDataReview)
            End If

            ModelDataEditMode = False   'Disable changes to Model Fields for Junctions and Pipes

            ' Sorting comes before the refill so the grids are rebuilt in tag order.
            SortInputDataByTag()

            If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
                ' An unchanged pipe number means the row can be kept. If the number changed, the
                ' pipe may sort to another row, so the fill searches from the first row.
                If PipeObj(PipeIndex).Number = CleanNo Then
                    FillMDPipeGrid(GridRowNumber)  'same pipe, same row
                Else
                    Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    FillMDPipeGrid(0) '0 indicates find first row, not given row
                End If
                Call FillMDNotes()
            Else
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Call FillMDPipeGrid(0)
                If JumpToJctIndex > 0 Then
                    FillMDJctGrid(0, 0)
                    Call FillMDJctTransient()
                    Call FillOrHideJctRawData()
                End If
                Call FillMDNotes()
                ArrangeFormInput()
            End If
            ' These are cleared again so a later double-click does not see a stale jump.
            JumpToPipeIndex = 0 'Reset Jump for Workspace Jump selected by doing GRID double click.
            JumpToJctIndex = 0
            ' Pipe handles are hidden only when no graphics change is pending.
            If GraphicsChange = False Then
                HidePipeHandles(True)
            End If

            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' This follows the same steps as GRD_PipeInput_DoubleClick, but for the fittings and losses
    ''' grid.
    ''' </summary>
    Private Sub GRD_PipeLossInput_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles GRD_PipeLossInput.DoubleClick
        Dim cii As Integer
        Dim GridRowNumber As Integer = 0
        Dim PipeIndex As Integer
        Dim bFlag As Boolean
        Dim CleanNo As Integer

        If EXE_Mode Then On Error Resume Next
        With GRD_PipeLossInput

            cii = .Col
            GridRowNumber = .MouseRow
            GridRowNumber = .Row
            PipeIndex = .get_RowData(.Row)
            .Col = 0
            bFlag = False
            CleanNo = CInteger(.Text, bFlag)

        End With

        If PipeIndex > 0 Then

            With FORMWorkspace
                .WorkspaceJctIndex = 0
                .WorkspacePipeIndex = PipeIndex
            End With

            JumpToJctIndex = 0   'Reset Jump for Workspace Jump selected by doing GRID double click.
            JumpToPipeIndex = 0

            ModelDataEditMode = True 'Enable changes to Model Fields for Junctions and Pipes

            If ViewerVersion = False Then
                Call OpenSpecWindow(-1, -1, GlobalMod.specwinUsageEnum.specwinUsageNormal)
            Else
                Call OpenSpecWindow(-1, -1, GlobalMod.specwinUsageEnum.specwinUsageDataReview)
            End If

            ModelDataEditMode = False   'Disable changes to Model Fields for Junctions and Pipes

            SortInputDataByTag()

            If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
                If PipeObj(PipeIndex).Number = CleanNo Then
                    FillMDPipeGrid(GridRowNumber)  'same pipe, same row
                Else
                    Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    FillMDPipeGrid(0) '0 indicates find first row, not given row
                End If
                Call FillMDNotes()
            Else
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Call FillMDPipeGrid(0)
                If JumpToJctIndex > 0 Then
                    FillMDJctGrid(0, 0)
                    Call FillMDJctTransient()
                    Call FillOrHideJctRawData()
                End If
                Call FillMDNotes()
                ArrangeFormInput()
            End If
            JumpToPipeIndex = 0 'Reset Jump for Workspace Jump selected by doing GRID double click.
            JumpToJctIndex = 0
            If GraphicsChange = False Then
                HidePipeHandles(True)
            End If
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    Private Sub LST_GeneralGSC_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LST_GeneralGSC.SelectedIndexChanged
        '**********************************************************************************************
        'Edit event for General Input Data Globals and Scalars, as well as General Notes and Switches *
        '**********************************************************************************************
        If (Me.Visible) Then
            '*** If the window is displayed then the selection of an item in the select box will change the active window to the MODEL DATA window.
            '*** Therefore we should set the UndoFlag to EditNone to ensure that the last action undone is not the last action performed in the editor window.
            FORMWorkspace.UndoFlag = GlobalMod.editEnum.EditNone
            UpdateEditMenus()
        End If

    End Sub

    Private Sub LST_GeneralInput_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LST_GeneralInput.SelectedIndexChanged

    End Sub
    Private Sub LST_GeneralInput_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LST_GeneralInput.Leave
        '**********************************************************************************************
        'Leave event for General Input Data                                                           *
        '**********************************************************************************************
        Dim i As Integer 'Dimension loop index

        'Return if modeldata not the active window
        If GlobalMod.FORMMDI.PrimaryWindowActive <> GlobalMod.PrimaryWindowEnum.MODEL_DATA_WINDOW Then Exit Sub

        ' The selection is cleared on leaving only while the model data window is the primary
        ' window.
        LST_GeneralInput.SelectedIndex = -1

        For i = 0 To LST_GeneralInput.Items.Count - 1
            LST_GeneralInput.SetSelected(i, False)
        Next i


    End Sub

    Private Sub LST_GeneralNotes_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LST_GeneralNotes.SelectedIndexChanged
        '**********************************************************************************************
        'Edit event for General Input Data Globals and Scalars, as well as General Notes and Switches *
        '**********************************************************************************************
        If (Me.Visible) Then
            '*** If the window is displayed then the selection of an item in the select box will change the active window to the MODEL DATA window.
            '*** Therefore we should set the UndoFlag to EditNone to ensure that the last action undone is not the last action performed in the editor window.
            FORMWorkspace.UndoFlag = GlobalMod.editEnum.EditNone
            UpdateEditMenus()
        End If

    End Sub

    Private Sub TAB_MDJunctions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EXE_Mode Then On Error Resume Next
        SetJctGridToTab(2)
    End Sub

    Private Sub TAB_MDPipes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EXE_Mode Then On Error Resume Next
        SetPipeGridToTab(2)
    End Sub

    Private Sub TAB_MDGeneral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EXE_Mode Then On Error Resume Next
        SetGeneralToTab(2)
    End Sub

    Friend Sub JunctionInputGrid_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'This sub is invoked when the user double clicks a cell on the MD Junction Grid.

        Dim cii As Integer
        Dim GridRowNumber As Integer
        ' This handler must be attached only to JunctionInputGrid controls; any other sender fails
        ' this conversion.
        Dim ifc As JunctionInputGrid = sender 'get input grid control from the sender of the click event
        Dim JctIndex As Integer
        Dim bFlag As Boolean
        Dim CleanNo As Integer
        Dim InputGridIndex As Integer

        If EXE_Mode Then On Error Resume Next
        With ifc
            cii = .Col
            GridRowNumber = .MouseRow
            GridRowNumber = .Row
            JctIndex = .get_RowData(.Row)
            ' The grid's own index is kept so that an unchanged junction refills the same grid at
            ' the same row.
            InputGridIndex = .InputGridIndex
            .Col = 0
            bFlag = False
            CleanNo = CInteger(.Text, bFlag)
        End With

        If JctIndex > 0 Then

            With FORMWorkspace
                .WorkspaceJctIndex = JctIndex
                .WorkspacePipeIndex = 0
            End With

            FORMInput.JumpToJctIndex = 0   'Reset Jump for Workspace Jump selected by doing GRID double click.
            FORMInput.JumpToPipeIndex = 0

            ModelDataEditMode = True 'Enable changes to Model Fields for Junctions and Pipes

            If ViewerVersion = False Then
                Call OpenSpecWindow(-1, -1, GlobalMod.specwinUsageEnum.specwinUsageNormal)
            Else
                Call OpenSpecWindow(-1, -1, GlobalMod.specwinUsageEnum.specwinUsageDataReview)
            End If

            ModelDataEditMode = False   'Disable changes to Model Fields for Junctions and Pipes

            SortInputDataByTag()

            If FORMInput.JumpToPipeIndex = 0 And FORMInput.JumpToJctIndex = 0 Then
                ' An unchanged junction number keeps the grid and row. Otherwise the fill searches
                ' from the first grid and first row.
                If JctObj(JctIndex).Number = CleanNo Then
                    FillMDJctGrid(InputGridIndex, GridRowNumber)   'same junction, same row
                Else
                    Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    FillMDJctGrid(0, 0) '0 indicates find first row, not given row
                End If
                Call FillMDNotes()
            Else
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' A pipe grid refill happens only when a pipe jump was requested. The junction
                ' data is always rebuilt.
                If JumpToPipeIndex > 0 Then
                    FillMDPipeGrid(0)
                End If
                FillMDJctGrid(0, 0)
                Call FillMDJctTransient()
                Call FillOrHideJctRawData()
                Call FillMDNotes()
                ArrangeFormInput()
            End If
            FORMInput.JumpToPipeIndex = 0 'Reset Jump for Workspace Jump selected by doing GRID double click.
            FORMInput.JumpToJctIndex = 0
            If GraphicsChange = False Then
                HidePipeHandles(True)
            End If
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
        'Note::::: The JctIndex should be the Object index to Jct()
        'Note::::: The InputGridInex should be the index to the Grid
    End Sub

    Private Sub InputForm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

        Try
            FORMMenus.tsb_Input.Width = Me.Width
        Catch ex As Exception
            'do not allow error to cascade
        End Try
        ' Layout runs only when the form is visible. A hidden form is arranged by RefreshForm or
        ' the load path instead.
        If Me.Visible = True Then
            ArrangeFormInput()
        End If
        lbltop.Visible = False
        ' lblmid is stretched to the form width minus one pixel on each side.
        lblmid.Left = 1
        lblmid.Width = Me.Width - 2
        Try
            RENVEVIAPanelXpand.ExpandAllPanels(pnlTabs, False)
        Catch ex As Exception
            'allowing error to cascade causes resize loop and crash
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' P1's header state decides the toggle, and P2 and P3 are forced to match it.
        If P1.HasHeader Then
            P1.HasHeader = False
            P3.HasHeader = False
            P2.HasHeader = False
        Else
            P1.HasHeader = True
            P3.HasHeader = True
            P2.HasHeader = True
        End If

    End Sub

    Private Sub tb_ZoomGlobalTrack_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_ZoomGlobalTrack.ValueChanged

        ' The font size scales from the form's design size of 8.25 pt, so 150% gives 12.375 pt.
        ' The slider's 70 to 300 range gives sizes from 5.775 to 24.75 pt.
        OutputForm.SetFontsize(Me, tb_ZoomGlobalTrack.Value / 100 * 8.25, 3)
        RibbonButton1.Text = Format(tb_ZoomGlobalTrack.Value, "0") & "%"

    End Sub

    Private Sub RibbonButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton1.Click
        ' Setting the value raises ValueChanged when it differs, which resizes the fonts back to
        ' 8.25 pt and relabels this button.
        tb_ZoomGlobalTrack.Value = 100

    End Sub

    Private Sub BTN_AlertText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AlertText.Click
        GlobalMod.FORMMDI.BTN_AlertText_Click(sender, e)
    End Sub

    Private _ActiveControlLast As System.Windows.Forms.Control 'This is the last form control that was active
    Friend Property ActiveControlLast() As System.Windows.Forms.Control
        Get
            Return Me._ActiveControlLast
        End Get
        Set(ByVal value As System.Windows.Forms.Control)
            Me._ActiveControlLast = value
        End Set
    End Property

    Protected Overrides Sub UpdateDefaultButton()
        '*** Override Default on Form Activated to allow for return of the 
        '*** last control in the tab area before the click occurred.

        MyBase.UpdateDefaultButton()
        ' The base update runs first, then the control that was active is recorded so it can be
        ' restored later.
        ActiveControlLast = ActiveControl

    End Sub

    ''' <summary>
    ''' This is a junction grid that carries its own InputGridIndex, which the double-click handler
    ''' passes back to FillMDJctGrid.
    ''' </summary>
    Friend Class JunctionInputGrid
        Inherits RENVEVIAGrid
        Public Property InputGridIndex As Integer

    End Class
End Class
