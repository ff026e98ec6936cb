' Runs a modal dialog that gathers options for printing, copying or exporting the active diagram
' graphic. A caller first runs ShowPrint, ShowCopy or ShowFile, which records the mode, relabels
' the form and enables or disables option groups; ShowCopy and ShowFile also open the dialog
' themselves. The Print and Preview buttons both run PrintSetup, which reads the active window
' from FORMMDI and either prints the workspace diagram directly or copies the checkbox states into
' a new PrinterForm. Cancelled is cleared on Load and set only through the Cancel handler, which
' also runs when the form loses focus unless the nested format dialog is open.
#Region " Imports --------------------------------------------------------- "

Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

#End Region

Friend Class PrintSpecialForm
    Inherits System.Windows.Forms.Form

#Region " Declarations --------------------------------------------------------- "

    ''' <summary>
    ''' Backing store for PrimaryWindow, kept as Integer while the property exposes
    ''' PrimaryWindowEnum; Option Strict Off lets the values convert implicitly both ways.
    ''' </summary>
    Private mvarPrimaryWindow As Integer

    ''' <summary>
    ''' True only while PrintFormatForm is shown from BTN_PrintFormat_Click, so the Deactivate
    ''' handler can tell that focus went to that child dialog.
    ''' </summary>
    Private PrintFormatCall As Boolean

    ''' <summary>
    ''' Read by callers after the dialog closes; True means Cancel was clicked or the form lost
    ''' focus, False means it closed through Print or Preview.
    ''' </summary>
    Public Cancelled As Boolean

    ' purpose of this form
    Private Enum formusageEnum
        formusagePrint
        formusageCopy
        formusageFile
    End Enum

    ''' <summary>
    ''' Set by ShowPrint, ShowCopy or ShowFile and used only to choose the help topic; until one of
    ''' them runs it holds formusagePrint, the first enum member.
    ''' </summary>
    Private mvarFormUsageType As formusageEnum

#End Region

#Region " Form Control Events ------------------------------------------------------------------ "

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        Cancelled = True
        Me.Close()

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        ' Each of the three modes has its own help topic, and every enum value is covered, so no
        ' Case Else is needed.
        Select Case mvarFormUsageType
            Case formusageEnum.formusagePrint
                Get_Help(538)

            Case formusageEnum.formusageCopy
                Get_Help(561)

            Case formusageEnum.formusageFile
                Get_Help(562)
        End Select

    End Sub

    Private Sub BTN_Preview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Preview.Click

        ' The wait cursor is set before PrintSetup because the workspace branch prints at once;
        ' Preview runs the same setup as Print.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        PrintSetup()
        Me.Close()

    End Sub

    Private Sub BTN_Print_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Print.Click

        ' Only the Print button checks the demo option; Preview reaches PrintSetup without this
        ' check.
        If DemoType = 1 Then
            MsgBox("You cannot print with Demo Option 1.")
            Exit Sub
        End If

        ' Closing here leaves Cancelled False, which tells the caller the dialog was confirmed.
        PrintSetup()
        Me.Close()

    End Sub

    Private Sub BTN_PrintFormat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PrintFormat.Click

        ' The flag must be set before ShowDialog: the modal child takes focus, which deactivates
        ' this form, and without the flag Deactivate would cancel and close it.
        PrintFormatCall = True
        Dim TempForm As New PrintFormatForm
        TempForm.SetUpFormBeforeLoad()
        TempForm.ShowDialog(Me)
        PrintFormatCall = False

    End Sub

    Private Sub CHK_Monochrome_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_Monochrome.CheckStateChanged

        ' Monochrome forces black-and-white icons and locks out the colour option; unchecking
        ' re-enables colour but does not restore the earlier selection.
        If CHK_Monochrome.CheckState = System.Windows.Forms.CheckState.Checked Then
            OPT_PrintIcons_BlackAndWhite.Checked = True
            OPT_PrintIcons_WorkspaceColor.Enabled = False
        Else
            OPT_PrintIcons_WorkspaceColor.Enabled = True
        End If

    End Sub

    Private Sub CMB_Pages_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Pages.TextChanged

        Dim Str As String
        Str = CMB_Pages.Text
        ' The label mirrors the page count, so "3" gives "x 3", while any text CInteger turns into
        ' 0 or less leaves just "x ".
        If 0 < CInteger(Str) Then
            LBL_Pages.Text = "x " + CMB_Pages.Text
        Else
            LBL_Pages.Text = "x "
        End If

    End Sub

    Private Sub CMB_Pages_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Pages.SelectedIndexChanged

        ' A list selection goes through the same label update as typed text.
        CMB_Pages_TextChanged(CMB_Pages, New System.EventArgs())

    End Sub

    Private Sub PrintSpecialForm_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate

        ' Losing focus normally counts as a cancel, so clicking back onto the main window
        ' dismisses the dialog; only the nested format dialog is exempt.
        If PrintFormatCall = True Then Exit Sub

        Call BTN_Cancel_Click(BTN_Cancel, New System.EventArgs())

    End Sub

    Private Sub PrintSpecialForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Dim KeyAscii As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then

        ElseIf KeyAscii = System.Windows.Forms.Keys.F1 Then
            ' F1 opens the help topic for the current mode, the same as the Help button.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyAscii = 0
        End If

    End Sub

    Private Sub PrintSpecialForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Cancelled is reset on every load, so each showing starts out not cancelled.
        SetFonts(Me)
        Cancelled = False

    End Sub

    Private Sub PrintSpecialForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

#End Region

#Region " Custom Subs and Functions ----------------------- "

    ''' <summary>
    ''' ShowPrint reads this value, so a caller should set it before calling ShowPrint; PrintSetup
    ''' later overwrites it with the window active at print time.
    ''' </summary>
    Public Property PrimaryWindow() As PrimaryWindowEnum
        Get
            PrimaryWindow = mvarPrimaryWindow
        End Get
        Set(ByVal Value As PrimaryWindowEnum)
            mvarPrimaryWindow = Value
        End Set
    End Property

    Private Sub PrintSetup()

        ' Refreshed from FORMMDI so the output follows the window active when the button is
        ' pressed, not the value set before the dialog opened.
        PrimaryWindow = FORMMDI.PrimaryWindowActive

        Dim mvarPrinterForm As New PrinterForm

        Select Case PrimaryWindow
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                ' The workspace diagram prints directly, and none of the dialog's checkboxes are
                ' read in this branch.
                FORMWorkspace.DiagramWS.Print()

            ' For the visual report each checkbox maps to the matching PrinterForm flag; for any
            ' other window PrintSetup does nothing.
            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                ' whether to print in monochrome?
                If CHK_Monochrome.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    mvarPrinterForm.Monochrome = False
                Else
                    mvarPrinterForm.Monochrome = True
                End If

                ' whether to print background picture?
                If CHK_BackgroundPicture.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    mvarPrinterForm.PrintBackgroundPicture = False
                Else
                    mvarPrinterForm.PrintBackgroundPicture = True
                End If

                ' whether to print grid?
                If CHK_PrintGrid.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    mvarPrinterForm.PrintGrid = False
                Else
                    mvarPrinterForm.PrintGrid = True
                End If

                ' whether to print selected pipes only?
                If CHK_Selected.CheckState = System.Windows.Forms.CheckState.Checked Then
                    mvarPrinterForm.PrintSelectedObjects = True
                Else
                    mvarPrinterForm.PrintSelectedObjects = False
                End If

                ' whether to print hidden pipes?
                If CHK_Hidden.CheckState = System.Windows.Forms.CheckState.Checked Then
                    mvarPrinterForm.PrintHiddenObjects = True
                Else
                    mvarPrinterForm.PrintHiddenObjects = False
                End If

                Dim Str As String
                Str = CMB_Pages.Text
                ' The page count is clamped to at least 1, so "0" becomes "1", and fit-to-multiple
                ' always forces "1"; setting Text also fires TextChanged, which updates the label
                ' to "x 1".
                If CInteger(Str) < 1 Then
                    CMB_Pages.Text = "1"
                End If
                If OPT_Type_FitToMultiple.Checked = True Then
                    CMB_Pages.Text = "1"
                End If

                If CHK_Horizontal.CheckState = System.Windows.Forms.CheckState.Checked Then
                    'centre horizontally
                End If

                If CHK_Vertical.CheckState = System.Windows.Forms.CheckState.Checked Then
                    'centre vertically
                End If

                If OPT_Type_FitToMultiple.Checked = True Or OPT_Type_FitOnOne.Checked = True Then
                End If
        End Select

    End Sub

    Public Sub ShowPrint()

        Dim FormActive As Form

        ' ShowPrint only prepares the form and does not show it; the caller must open the dialog
        ' afterwards.
        mvarFormUsageType = formusageEnum.formusagePrint
        PrintFormatCall = False

        Me.Text = "Print Preview/Special"
        CMB_Pages.BindStart()
        CMB_Pages.BindEnd()

        FormActive = FORMMDI.DockLayer.ActiveMDIChild
        ' Workspace and visual report windows keep every option; any other window is forced to
        ' colour icons and normal layout, with the print and special groups disabled.
        Select Case PrimaryWindow
            Case PrimaryWindowEnum.WORKSPACE_WINDOW, PrimaryWindowEnum.VISUAL_REPORT_WINDOW
            Case Else ' PrimaryWindowEnum.MODEL_DATA_WINDOW, PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                OPT_PrintIcons_WorkspaceColor.Checked = True
                OPT_PrintIcons_BlackAndWhite.Enabled = False
                OPT_Type_Normal.Checked = True
                OPT_Type_FitToMultiple.Enabled = False
                OPT_Type_FitOnOne.Enabled = False
                EnableControlsInContainer(Me, FRA_Print, False, Nothing, True)
                EnableControlsInContainer(Me, FRM_Special, False, Nothing, True)
                ' An active MDI child is expected here because its Tag is read; the format button
                ' is shown unless the Tag converts to 4.
                If (CInteger(FormActive.Tag) <> 4) Then BTN_PrintFormat.Visible = True
        End Select

        ' Only the workspace window offers printing the selected objects alone.
        If PrimaryWindow = PrimaryWindowEnum.WORKSPACE_WINDOW Then
            CHK_Selected.Enabled = True
        End If

        FormActive = Nothing

    End Sub

    Public Sub ShowCopy()

        mvarFormUsageType = formusageEnum.formusageCopy
        PrintFormatCall = False

        Me.Text = "Copy Graphic"
        CMB_Pages.BindStart()
        CMB_Pages.BindEnd()
        ' Copy mode disables the option and orientation groups, hides the format button, disables
        ' Preview and relabels Print as OK, so confirming runs BTN_Print_Click and its demo check.
        EnableControlsInContainer(Me, FRM_Options, False, Nothing, True)
        EnableControlsInContainer(Me, FRM_Orientation, False, Nothing, True)
        BTN_PrintFormat.Visible = False
        BTN_Preview.Enabled = False
        BTN_Print.Text = "OK"

        Dim FormActive As Form
        FormActive = FORMMDI.DockLayer.ActiveMDIChild
        ' Tag 1 enables the selected-only box and checks it, Tag 5 clears and locks it, and any
        ' other Tag leaves it as it was.
        Select Case (CInteger(FormActive.Tag))
            Case 1
                CHK_Selected.CheckState = System.Windows.Forms.CheckState.Checked
                CHK_Selected.Enabled = True
            Case 5
                CHK_Selected.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_Selected.Enabled = False
        End Select
        CHK_Hidden.Enabled = True

        CHK_Selected.Text = "Only Copy &Selected Pipes and Junctions"
        ' The background picture box is enabled and checked only when the workspace has a
        ' background picture.
        CHK_BackgroundPicture.Enabled = FORMWorkspace.BackgroundPictureExists
        If FORMWorkspace.BackgroundPictureExists Then
            CHK_BackgroundPicture.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CHK_BackgroundPicture.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        CHK_PrintGrid.Enabled = False
        CHK_PrintGrid.CheckState = System.Windows.Forms.CheckState.Unchecked

        FormActive = Nothing
        ' Opens modally with the main form as owner; the call returns after the dialog closes,
        ' when the caller can read Cancelled.
        Me.ShowDialog(FORMMDI)

    End Sub

    ''' <summary>
    ''' Matches ShowCopy apart from the caption, the checkbox wording and leaving the selected-only
    ''' box unchecked for Tag 1.
    ''' </summary>
    Public Sub ShowFile()

        mvarFormUsageType = formusageEnum.formusageFile
        PrintFormatCall = False

        Me.Text = "Export Graphic"
        CMB_Pages.BindStart()
        CMB_Pages.BindEnd()
        EnableControlsInContainer(Me, FRM_Options, False, Nothing, True)
        EnableControlsInContainer(Me, FRM_Orientation, False, Nothing, True)
        BTN_PrintFormat.Visible = False
        BTN_Preview.Enabled = False
        BTN_Print.Text = "OK"

        Dim FormActive As Form
        FormActive = FORMMDI.DockLayer.ActiveMDIChild
        Select Case (CInteger(FormActive.Tag))
            Case 1
                CHK_Selected.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_Selected.Enabled = True
            Case 5
                CHK_Selected.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_Selected.Enabled = False
        End Select
        CHK_Hidden.Enabled = True

        CHK_Selected.Text = "Only Save &Selected Pipes and Junctions"
        CHK_BackgroundPicture.Enabled = FORMWorkspace.BackgroundPictureExists
        If FORMWorkspace.BackgroundPictureExists Then
            CHK_BackgroundPicture.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CHK_BackgroundPicture.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        CHK_PrintGrid.Enabled = False
        CHK_PrintGrid.CheckState = System.Windows.Forms.CheckState.Unchecked

        FormActive = Nothing
        Me.ShowDialog(FORMMDI)

    End Sub

#End Region

    ''' <summary>
    ''' Only the image for the chosen orientation is shown.
    ''' </summary>
    Private Sub OPT_Orient_Portrait_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Orient_Portrait.CheckedChanged
        IMG_imgOrient_Portrait.Visible = True
        IMG_imgOrient_Landscape.Visible = False
    End Sub

    Private Sub OPT_Orient_Landscape_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Orient_Landscape.CheckedChanged
        IMG_imgOrient_Landscape.Visible = True
        IMG_imgOrient_Portrait.Visible = False
    End Sub

    ''' <summary>
    ''' Fit-on-one disables both centring boxes and leaves the page count combo enabled.
    ''' </summary>
    Private Sub OPT_Type_FitOnOne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_FitOnOne.CheckedChanged
        CHK_Horizontal.Enabled = False
        CHK_Vertical.Enabled = False
        CMB_Pages.Enabled = False
        CMB_Pages.Enabled = True
    End Sub

    ''' <summary>
    ''' Fit-to-multiple leaves centring enabled and the page count combo disabled; PrintSetup forces
    ''' the count to 1 in this mode.
    ''' </summary>
    Private Sub OPT_Type_FitToMultiple_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_FitToMultiple.CheckedChanged
        CHK_Horizontal.Enabled = False
        CHK_Vertical.Enabled = False
        CMB_Pages.Enabled = False
        CHK_Horizontal.Enabled = True
        CHK_Vertical.Enabled = True
    End Sub

    ''' <summary>
    ''' Normal layout disables centring and the page count and also clears both centring boxes.
    ''' </summary>
    Private Sub OPT_Type_Normal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Normal.CheckedChanged
        CHK_Horizontal.Enabled = False
        CHK_Vertical.Enabled = False
        CMB_Pages.Enabled = False
        CHK_Horizontal.CheckState = System.Windows.Forms.CheckState.Unchecked
        CHK_Vertical.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

End Class
