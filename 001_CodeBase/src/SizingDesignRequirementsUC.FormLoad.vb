' Sets up the design requirement control, whose four tabs hold sizing parameters for pipes,
' compressors/fans, control valves and general junctions, and loads design requirement sets from a
' data file. On load it builds the shared list controls and fonts, then copies the four
' Optimization constraint managers into local Save* managers through SaveRestoreDRManager so they
' can be restored later. After that it builds button-style tabs whose icons come from an image
' list filled in code, refreshes the form and lays out its panels and toolbar strip.
' LoadConstraintSet opens the chosen file, checks for its heading and passes the open file to a
' helper that closes it if the read throws. Error handling depends on EXE_Mode: when it is set, On
' Error Resume Next carries on past failures, and otherwise exceptions propagate.
Imports DevExpress.XtraEditors
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel

Imports System.IO
Imports DevExpress.Spreadsheet

Partial Public Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The tab strip, both grids and the toolbar controls are declared WithEvents, so handlers in
    ''' this class can bind to them with Handles clauses; the load routine sets their sizes and
    ''' positions in code.
    ''' </summary>
    Public WithEvents TBS_DesignRequirementType As System.Windows.Forms.TabControl
    Public WithEvents GRD_DesignReqApplication As CodeBase.RENVEVIAGrid
    Public WithEvents BTN_DuplicateDR As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteAllDR As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteDR As System.Windows.Forms.Button
    Public WithEvents BTN_NewDR As System.Windows.Forms.Button
    Public WithEvents GRD_DesignRequirements As CodeBase.RENVEVIAGrid
    Public WithEvents BTN_RenameDR As System.Windows.Forms.Button
    Public WithEvents OPT_DisplayDRApplication_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayDRApplication_Selected As System.Windows.Forms.RadioButton
    Public WithEvents LBL_ShownDRCount As System.Windows.Forms.Label
    Public WithEvents OPT_DisplayDRApplication_CollapseAll As System.Windows.Forms.RadioButton

#Region "FormCode"
    ''' <summary>
    ''' Setup all of the button icons using code because of the menu item icons will not function properly 
    ''' in the designer, probably due to a bug in the .NET in which you are limited to a maximum of 7 icons in an image list
    ''' </summary>
    ''' <remarks>This needs to be called prior to the first saving of the form (Just after IntializeComponent)</remarks>
    Private Sub SetOptButtonIconImages()
        ' Set the optimization tab icons
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_PipeParameters)
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_PumpParameters)
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_ControlValveParameters)
        OptimizationButtonIcons.Images.Add(My.Resources.ti_tb_Optimization_GeneralJunctionParameters)
    End Sub

    Private Sub BTN_CreateConstraintSet_Click_DEAD(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub LoadDesignReqEditInfo(ByRef LocalEnableFlag As Boolean, ByRef LocalTabName As String)
    
    End Sub
#End Region

    ''' <summary>
    ''' Order matters here: the Save* managers must exist before SaveRestoreDRManager(1) stores into
    ''' them, and SetOptButtonIconImages must fill the image list before the tabs refer to icon
    ''' indices.
    ''' </summary>
    Private Sub SizingDesignRequirementsUC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' LoadFlag stays True for the whole setup and is only cleared on the last line of this
        ' routine.
        LoadFlag = True

        CommonControls.InitListControls(Me)

        CommonControls.SetFonts(Me)
        ' Set up the design requirement menu icons
        Me.mDeleteSet.Image = My.Resources.renvevia16_Delete
        Me.mRenameSet.Image = My.Resources.renvevia16_Label_Rename
        Me.mSaveSet.Image = My.Resources.tl_Common_1004_save
        Me.mSaveAllSets.Image = My.Resources.SaveAs
        Me.mLoadSets.Image = My.Resources.renvevia16_load2


        'Initialize constraint managers
        SavePipeConstraints = New CConstraintManager
        SavePumpConstraints = New CConstraintManager
        SaveCVConstraints = New CConstraintManager
        SaveJctConstraints = New CConstraintManager

        'Save the current set of design requirements.
        SaveRestoreDRManager(1)

        'Now set up the design requirement tabs and select the first tab
        With Me.TBS_DesignRequirementType
            .TabPages.Clear()
            .Appearance = TabAppearance.Buttons
            ' Set the button icon images
            SetOptButtonIconImages()
            .ImageList = OptimizationButtonIcons

            ' Image indices 0 to 3 match the order in which SetOptButtonIconImages appends the
            ' four icons, so they are correct only while the list holds no images before that
            ' call.
            .TabPages.Add("TAB_Pipes", "Pipes", 0)
            .TabPages("TAB_Pipes").ToolTipText = "Pipe Sizing Parameters"
            .TabPages.Add("TAB_Pumps", "Comp./Fans", 1)
            .TabPages("TAB_Pumps").ToolTipText = "Compressor/Fan Sizing Parameters"
            .TabPages.Add("TAB_ControlValves", "Control Valves", 2)
            .TabPages("TAB_ControlValves").ToolTipText = "Control Valve Sizing Parameters"
            .TabPages.Add("TAB_GeneralJunctions", "General Junctions", 3)
            .TabPages("TAB_GeneralJunctions").ToolTipText = "General Junction Sizing Parameters"
            .SelectedIndex = 0
            ' Adding the first tab page already selects it, so setting SelectedIndex to 0 may not
            ' raise SelectedIndexChanged; the handler is therefore called directly to load the
            ' first tab.
            Call TBS_DesignRequirementType_SelectedIndexChanged(Me.TBS_DesignRequirementType, Nothing)


        End With

        Me.GRD_DesignRequirements.ShowErrors = True
        Me.GRD_DesignReqApplication.ShowErrors = True
        ' Row 0 with no previous selection gives the grids a known starting point before
        ' RefreshForm fills them.
        PreviouslySelectedRow = 0
        PreviousRowSelection = False

        'Load the selection combos for min and max range forms
        SetConstraintComboBoxIndices()

        RefreshForm()

        ' The define panel and the splitter dock to the top, and the assign panel fills whatever
        ' height is left.
        Me.PNL_DefineDR.Dock = DockStyle.Top
        Me.PNL_DefineDR.BackColor = Color.Bisque

        Me.SPL_DR.Dock = DockStyle.Top

        Me.PNL_AssignDR.Dock = DockStyle.Fill
        Me.PNL_AssignDR.BackColor = Color.Bisque

        Me.FRM_DefineDR_Buttons.BackColor = Me.BackColor
        Me.FRM_AssignDR_Buttons.BackColor = Me.BackColor
        Me.FRM_AssignDR_Buttons.Height = 29

        ' The three 22-pixel radio buttons sit side by side at left 4, 26 and 48 with top 3,
        ' inside the 29-pixel button strip.
        Me.OPT_DisplayDRApplication_All.Width = 22
        Me.OPT_DisplayDRApplication_All.Height = 22
        Me.OPT_DisplayDRApplication_All.Left = 4
        Me.OPT_DisplayDRApplication_All.Top = 3

        Me.OPT_DisplayDRApplication_Selected.Width = 22
        Me.OPT_DisplayDRApplication_Selected.Height = 22
        Me.OPT_DisplayDRApplication_Selected.Left = 26
        Me.OPT_DisplayDRApplication_Selected.Top = 3

        Me.OPT_DisplayDRApplication_CollapseAll.Width = 22
        Me.OPT_DisplayDRApplication_CollapseAll.Height = 22
        Me.OPT_DisplayDRApplication_CollapseAll.Left = 48
        Me.OPT_DisplayDRApplication_CollapseAll.Top = 3

        ' The count label starts at left 100, which leaves room for the 16-pixel type picture
        ' placed at left 79.
        Me.LBL_ShownDRCount.Height = 15
        Me.LBL_ShownDRCount.Width = 575
        Me.LBL_ShownDRCount.Left = 100
        Me.LBL_ShownDRCount.Top = 7

        Me.PIC_ObjType.Height = 16
        Me.PIC_ObjType.Width = 16
        Me.PIC_ObjType.Left = 79
        Me.PIC_ObjType.Top = 6
        ' Brings the application grid to the front of any sibling controls that overlap it.
        Me.GRD_DesignReqApplication.BringToFront()

        UpdateNumberShownLabel()
        LoadFlag = False

    End Sub

    '****************************
    Private Sub SaveRestoreDRManager(ByVal Action As Integer)

        Dim CurrentTab As String

        CurrentTab = Me.TBS_DesignRequirementType.SelectedTab.Name

        ' Action 1 copies each live constraint manager into its Save* copy, Action 2 copies the
        ' Save* copies back, and any other value does nothing.
        Select Case Action
            Case 1      '1 = Save
                ' NOTE THE PASSING OF exclude constraint sets (=-1 or 0 for exclusions)
                Optimization.PipeConstraints.StoreConstraintManager(SavePipeConstraints, -1)
                Optimization.PumpConstraints.StoreConstraintManager(SavePumpConstraints, 0)
                Optimization.CVConstraints.StoreConstraintManager(SaveCVConstraints, 0)
                Optimization.JctConstraints.StoreConstraintManager(SaveJctConstraints, 0)
            Case 2      ' 2 = Restore
                ' NOTE NO 2ND OPTIONAL ARGUMENT WHICH EXCLUDES SETS
                Optimization.PipeConstraints.RestoreConstraintManager(SavePipeConstraints)
                Optimization.PumpConstraints.RestoreConstraintManager(SavePumpConstraints)
                Optimization.CVConstraints.RestoreConstraintManager(SaveCVConstraints)
                Optimization.JctConstraints.RestoreConstraintManager(SaveJctConstraints)
        End Select
    End Sub

    ''' <summary>
    ''' Clears the parameters of the pipe constraint set at CurrentDesignReqIndex only; an index of
    ''' zero or less returns without change.
    ''' </summary>
    Private Sub UpdateCurrentDesignReq()

        'Find out if there are any active constraint sets associated with the object

        If EXE_Mode Then On Error Resume Next

        If CurrentDesignReqIndex <= 0 Then Exit Sub


        With Optimization.PipeConstraints.ConstraintSet(CurrentDesignReqIndex)

            ' CALL CLEAR DESIGN REQUIREMENT PARAMS SUBROUTINE
            .ClearConstraintParams()
        End With

    End Sub
    ''' <summary>
    ''' Under EXE_Mode, On Error Resume Next lets the routine continue past failed steps, which is
    ''' why the Err.Number check after the dialog is needed.
    ''' </summary>
    Private Sub LoadConstraintSet()
        If EXE_Mode Then On Error Resume Next

        Dim Filename As String
        Dim FileNum As Integer
        Dim StartPos As Int32
        Dim Msg As String

        With FORMMDI.CMDialogOpen
            .ShowReadOnly = False
            .CheckPathExists = True
            .ShowHelp = False
            .Title = "Load Design Requirement"
            .Filter = "Data Files (*.dat)|*.dat|All Files (*.*)|*.*"
            .FilterIndex = 1
            .DefaultExt = "dat"
            .FileName = ("*.dat")

            ' Cancel returns before any file is opened, so no close is needed on this path.
            If .ShowDialog = DialogResult.Cancel Then Exit Sub
        End With

            ' Err.Number can only be non-zero here when EXE_Mode has enabled Resume Next; without
            ' EXE_Mode a dialog error would already have propagated.
            If Err.Number <> 0 Then
                Msg = "The following error occurred while opening data file:" & vbNewLine & _
                      vbNewLine & Space(6) & CMDialogErrorCheck(Err.Number)
                Beep()
                MsgBox(Msg, vbExclamation, AFTAppName)
                Exit Sub
            End If

            Filename = FORMMDI.CMDialogOpen.FileName
            FileNum = newFreeFile()

            ' The file is opened for shared input, and every exit after this point closes FileNum.
            NewFileOpen(FileNum, Filename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, Nothing)

            ' FIND [DESIGN REQUIREMENTS] HEADING
            NEWFindHeading(FileNum, "[DESIGN REQUIREMENTS]", StartPos, False, False)
            ' A non-zero StartPos means the heading was missing, so the file is rejected and
            ' closed before returning.
            If StartPos <> 0 Then
                Beep()
                MsgBox("This is not a valid Design Requirement file", vbExclamation, AFTAppName)
                NewFileClose(FileNum, Nothing, Nothing, Nothing, Nothing)
                Exit Sub
            End If

            ' CALL READ SUBROUTINE
            With Optimization.PipeConstraints
               ' Only PipeConstraints reads from the file, from the line after the heading.
               ' StartPos is an error flag (0 = heading found), which the read sets again.
               ReadConstraintSetsClosingOnError(FileNum, StartPos)
            End With
            ' This close also runs when the read failed under EXE_Mode, because Resume Next
            ' continues here after the helper throws.
            NewFileClose(FileNum, Nothing, Nothing, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' The exception filter is true only when EXE_Mode is off: the file is then closed before the
    ''' exception is rethrown, so it is not left open. In EXE_Mode the exception passes through
    ''' uncaught, and the caller's Resume Next reaches its own NewFileClose.
    ''' </summary>
    Private Sub ReadConstraintSetsClosingOnError(ByVal FileNum As Integer, ByVal StartPos As Int32)
        Try
            Optimization.PipeConstraints.ReadConstraintSetsFromFile(FileNum, StartPos)
        Catch ex As Exception When Not EXE_Mode
            NewFileClose(FileNum, Nothing, Nothing, Nothing, Nothing)
            Throw
        End Try
    End Sub

End Class
