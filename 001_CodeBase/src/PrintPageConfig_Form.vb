' A dialog that edits one RENVEVIAPageConfig in place. Each control handler writes its value into
' config, repaints the BottomPanel preview through config.PaintPage, then calls AlignButton to
' reposition the image browse button. The Default, Copy From and Load actions replace config with
' a clone taken from the shared PrintPageConfigs table, keyed by FORMMDI.PrimaryWindowActive. They
' then clear Loaded and run the load handler again so every control matches the new object. OK and
' Cancel only set DialogResult and close, so edits already made to config are not undone here.
Option Strict On
Option Explicit On
Imports System.IO
Imports System.Text
Imports System.Drawing.Printing
Imports System.Windows.Forms

Friend Class PrintPageConfig_Form
#Region " Fields "
    ''' <summary>
    ''' Must be set before the form loads, because the Load handler reads it at once. The default,
    ''' copy and file actions swap in a new clone, so after closing, the caller sees this property's
    ''' latest object rather than the one it passed in.
    ''' </summary>
    Friend Property config As RENVEVIAPageConfig
    ''' <summary>
    ''' While False, the combo box and checkbox handlers return early, so binding and preselecting
    ''' items during load does not write half-set values back into config. The text box handlers
    ''' never check it.
    ''' </summary>
    Dim Loaded As Boolean
#End Region

#Region " Form Events "

    Private Sub PrintPageConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CodeBase.CommonControls.SetFonts(Me)

        cmbLineCount.BindEnum(GetType(Print_Form.LineCountEnum))
        cmbLineCount.AFTListSetSelectedItem(CInt(config.LineCount), True)
        cmbDashStyle.BindEnum(GetType(Drawing2D.DashStyle))
        ' Drops the final entry that BindEnum produced for DashStyle, so that member can't be
        ' picked.
        cmbDashStyle.AFTList.RemoveAt(cmbDashStyle.AFTList.Count - 1)
        cmbDashStyle.AFTListSetSelectedItem(CInt(config.LineStyle), True)

        cmbBoxPos.BindEnum(GetType(Print_Form.BoxPositionEnum))
        cmbBoxPos.AFTListSetSelectedItem(CInt(config.BoxPosition), True)

        txtMidText.Text = config.BoxMiddleText
        ' Assigning the text raises TextChanged, which has no Loaded guard. An empty BoxMiddleText
        ' is therefore replaced in config by the output title, not just shown in the box.
        If txtMidText.Text = "" Then txtMidText.Text = ComponentData.OutputData.Title
        BTN_AppDefaults.Text = GlobalDeclarations.AFTAppName & " &Defaults"

        ' Set before the trackbars are assigned, so their ValueChanged handlers run when a value
        ' differs from the designer value and refresh lblBoxHeight and lblLineWidth. A TrackBar
        ' throws if the config value lies outside its Minimum to Maximum range.
        Loaded = True
        tbBoxHeight.Value = config.BoxHeight
        tbLineWidth.Value = config.LineWidth
        cmdColor.BackColor = config.LineColor
        txtMidText.Font = config.BoxFont
        txtImage.Text = config.ImagePath
        chkStretch.Checked = config.StretchImage
        BottomPanel.Refresh()
        AlignButton()

        ' Hides the copy items that name the window whose settings are being edited. The defaults
        ' handlers fill config from that same window's table entry, so copying it onto itself
        ' would do nothing.
        Select Case GlobalDeclarations.FORMMDI.PrimaryWindowActive
            Case GlobalDeclarations.PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                mnuCopyFromGraph.Visible = False
                mnuCopyToGraph.Visible = False
            Case GlobalDeclarations.PrimaryWindowEnum.MODEL_DATA_WINDOW
                mnuCopyFromInput.Visible = False
                mnuCopyToInput.Visible = False
            Case GlobalDeclarations.PrimaryWindowEnum.OUTPUT_WINDOW
                mnuCopyFromOutput.Visible = False
                mnuCopyToOutput.Visible = False
            Case GlobalDeclarations.PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                mnuCopyFromVisualReport.Visible = False
                mnuCopyToVisual.Visible = False
            Case GlobalDeclarations.PrimaryWindowEnum.WORKSPACE_WINDOW
                mnuCopyFromWorkspace.Visible = False
                mnuCopyToWorkspace.Visible = False
        End Select
    End Sub

#End Region

#Region " Properties "

    Friend Property MarginLeft() As Integer
        Get
            Return _MarginLeft
        End Get
        Set(ByVal Value As Integer)
            _MarginLeft = Value
        End Set
    End Property
    Private _MarginLeft As Integer

    Friend Property MarginRight() As Integer
        Get
            Return _MarginRight
        End Get
        Set(ByVal Value As Integer)
            _MarginRight = Value
        End Set
    End Property
    Private _MarginRight As Integer

#End Region

#Region " General Control Events "

    ''' <summary>
    ''' The dialog opens on the current line color. Cancelling leaves config, the swatch button and
    ''' the preview untouched.
    ''' </summary>
    Private Sub cmdColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdColor.Click
        Dim ColorDialog As New System.Windows.Forms.ColorDialog
        ColorDialog.Color = config.LineColor

        If ColorDialog.ShowDialog() = DialogResult.OK Then
            cmdColor.BackColor = ColorDialog.Color
            config.LineColor = ColorDialog.Color
            BottomPanel.Refresh()
            AlignButton()
        End If
    End Sub

    ''' <summary>
    ''' Builds a page-like area inset 20 px from the clip rectangle, leaving room for the box strip.
    ''' For example, with a 400×300 clip and BoxHeight 50: Bottom gives (20,20,360,210), Top gives
    ''' (20,70,360,210), and None gives (20,20,360,260). Refresh and Resize invalidate the whole
    ''' panel, so the clip normally equals the panel.
    ''' </summary>
    Private Sub BottomPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles BottomPanel.Paint
        Dim PSet As PageSettings = New PageSettings
        Dim NewRectangle As Rectangle
        Select Case config.BoxPosition
            Case Print_Form.BoxPositionEnum.Bottom
                NewRectangle = New Rectangle(e.ClipRectangle.X + 20, e.ClipRectangle.Y + 20, e.ClipRectangle.Width - 40, e.ClipRectangle.Height - 40 - config.BoxHeight)
            Case Print_Form.BoxPositionEnum.Top
                NewRectangle = New Rectangle(e.ClipRectangle.X + 20, e.ClipRectangle.Y + 20 + config.BoxHeight, e.ClipRectangle.Width - 40, e.ClipRectangle.Height - 40 - config.BoxHeight)
            Case Print_Form.BoxPositionEnum.None
                NewRectangle = New Rectangle(e.ClipRectangle.X + 20, e.ClipRectangle.Y + 20, e.ClipRectangle.Width - 40, e.ClipRectangle.Height - 40)
        End Select

        Dim newEvent As Printing.PrintPageEventArgs
        ' NewRectangle becomes MarginBounds and the clip rectangle becomes PageBounds. PaintPage
        ' then draws the preview exactly as it would draw on a printed page of that size.
        newEvent = New Printing.PrintPageEventArgs(e.Graphics, NewRectangle, e.ClipRectangle, PSet)

        config.PaintPage(newEvent, 1, 1, 4, 4, 1)
    End Sub

    ''' <summary>
    ''' Centres btnBrowseImg in the right third of the box strip. For example, with a panel 340×300,
    ''' BoxHeight 60 and position Bottom: width = 300/3 = 100, X = 220, Y = 300−60−20 = 220. An
    ''' 80×24 button then lands at Left 230, Top 238.
    ''' </summary>
    Public Sub AlignButton()
        Dim NewRectangle As Rectangle
        NewRectangle = New Rectangle
        NewRectangle.Width = CInt(((BottomPanel.Width - 40) / 3))
        NewRectangle.Height = config.BoxHeight
        NewRectangle.X = CInt(2 * ((BottomPanel.Width - 40) / 3) + 20)
        Select Case config.BoxPosition
            Case Print_Form.BoxPositionEnum.Bottom
                NewRectangle.Y = BottomPanel.Height - config.BoxHeight - 20
            Case Print_Form.BoxPositionEnum.Top
                NewRectangle.Y = 20
            Case Print_Form.BoxPositionEnum.None

        End Select
        ' The button shows only when a box is drawn and no image is loaded yet. Once an image
        ' exists, the right third is taken by the picture. Both operands are evaluated because Or
        ' does not short-circuit.
        If config.BoxPosition = Print_Form.BoxPositionEnum.None Or config.Image IsNot Nothing Then
            btnBrowseImg.Visible = False
        Else
            btnBrowseImg.Visible = True
            btnBrowseImg.Left = CInt(NewRectangle.X + (NewRectangle.Width / 2) - (btnBrowseImg.Width / 2))
            btnBrowseImg.Top = CInt(NewRectangle.Y + (NewRectangle.Height / 2) - (btnBrowseImg.Height / 2))
        End If
    End Sub

    ''' <summary>
    ''' A full invalidate makes the next Paint recompute the layout from the whole new panel size.
    ''' </summary>
    Private Sub BottomPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles BottomPanel.Resize
        BottomPanel.Invalidate()
    End Sub

    Private Sub cmbDashStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDashStyle.SelectedIndexChanged
        If Loaded = False Then Return
        ' Each combo item is an AFTListItem whose Value holds the enum member, so it is unwrapped
        ' and then cast back to the enum type.
        config.LineStyle = CType(CType(cmbDashStyle.SelectedItem, AFTListItem).Value, Drawing2D.DashStyle)
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    ''' <summary>
    ''' Bound to ValueChanged despite its name, so it fires for programmatic assignments during load
    ''' as well as for user drags.
    ''' </summary>
    Private Sub tbLineWidth_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLineWidth.ValueChanged
        If Loaded = False Then Return
        lblLineWidth.Text = CStr(tbLineWidth.Value)
        config.LineWidth = tbLineWidth.Value
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    Private Sub cmbLineCount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLineCount.SelectedIndexChanged
        If Loaded = False Then Return
        config.LineCount = CType(CType(cmbLineCount.SelectedItem, AFTListItem).Value, Print_Form.LineCountEnum)
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Setting DialogResult ends a modal ShowDialog; Close also covers the form when it is
        ' shown modelessly.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmbBoxPos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBoxPos.SelectedIndexChanged
        If Loaded = False Then Return
        config.BoxPosition = CType(CType(cmbBoxPos.SelectedItem, AFTListItem).Value, Print_Form.BoxPositionEnum)
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    ''' <summary>
    ''' OldFont is captured before the dialog so that, if showing the dialog or applying the font
    ''' throws, config and the text box are both put back to the same previous font.
    ''' </summary>
    Private Sub cmdFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont.Click
        Dim FontDialog As New System.Windows.Forms.FontDialog
        FontDialog.Font = config.BoxFont
        Dim OldFont As Font = config.BoxFont
        Try
            If FontDialog.ShowDialog() = DialogResult.OK Then
                config.BoxFont = FontDialog.Font
                BottomPanel.Refresh()
                AlignButton()
                txtMidText.Font = FontDialog.Font
            End If
        Catch ex As Exception
            config.BoxFont = OldFont
            BottomPanel.Refresh()
            AlignButton()
            txtMidText.Font = OldFont
        End Try
    End Sub

    Private Sub tbBoxHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBoxHeight.ValueChanged
        If Loaded = False Then Return
        config.BoxHeight = tbBoxHeight.Value
        lblBoxHeight.Text = CStr(tbBoxHeight.Value)
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    ''' <summary>
    ''' Only the text box is updated here; txtImage_TextChanged is what passes the new path into
    ''' config. The preview is refreshed even when the dialog is cancelled.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim OpenDialog As New System.Windows.Forms.OpenFileDialog
        OpenDialog.FileName = txtImage.Text
        OpenDialog.Multiselect = False
        OpenDialog.Filter = "jpg files (*.jpg)|*.jpg|bmp files (*.bmp)|*.bmp|All files (*.*)|*.*"
        If OpenDialog.ShowDialog() = DialogResult.OK Then
            txtImage.Text = OpenDialog.FileName
        End If
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    ''' <summary>
    ''' There is no Loaded guard, so this also runs during load when the path is copied from config
    ''' back into config.
    ''' </summary>
    Private Sub txtImage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImage.TextChanged
        config.ImagePath = txtImage.Text
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    Private Sub chkStretch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStretch.CheckedChanged
        If Loaded = False Then Return
        If chkStretch.Checked = True Then
            config.StretchImage = True
        Else
            config.StretchImage = False
        End If
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    Private Sub txtMidText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMidText.TextChanged
        config.BoxMiddleText = txtMidText.Text
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    ''' <summary>
    ''' Rereads the INI values into PrintPageConfigs, then edits a clone of the active window's
    ''' entry. The shared table therefore stays unchanged until Set As Default is used.
    ''' </summary>
    Private Sub BTN_UserDefault_Click(sender As Object, e As EventArgs) Handles BTN_UserDefault.Click
        Read_INI_PrintPageConfig()
        config = PrintPageConfigs(GlobalDeclarations.FORMMDI.PrimaryWindowActive).Clone()
        ' Clearing Loaded before rerunning the Load handler keeps the combo box handlers from
        ' writing into the fresh config while they are rebound.
        Loaded = False
        PrintPageConfig_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Rebuilds the shared table through PrintPageConfigsInitialize(True) and then reloads the form
    ''' from the active window's entry in the same way as the user default.
    ''' </summary>
    Private Sub BTN_AppDefaults_Click(sender As Object, e As EventArgs) Handles BTN_AppDefaults.Click
        PrintPageConfigsInitialize(True)
        config = PrintPageConfigs(GlobalDeclarations.FORMMDI.PrimaryWindowActive).Clone()
        Loaded = False
        PrintPageConfig_Load(Nothing, Nothing)
    End Sub

    Private Sub BTN_SetAsDefault_Click(sender As Object, e As EventArgs) Handles BTN_SetAsDefault.Click
        ' A clone is stored so that later edits in this form don't reach the table entry that was
        ' just written to the INI file.
        PrintPageConfigs(GlobalDeclarations.FORMMDI.PrimaryWindowActive) = config.Clone()
        Write_INI_PrintPageConfig()
    End Sub

    Private Sub BTN_LoadControlFormat_Click(sender As Object, e As EventArgs) Handles BTN_LoadControlFormat.Click
        Dim OpenDialog As New System.Windows.Forms.OpenFileDialog
        Dim a As String
        Dim Count As Integer
        Dim TempRecordFileNo As Integer

        Err.Clear()
        OpenDialog.ShowReadOnly = False
        OpenDialog.CheckPathExists = True
        OpenDialog.Title = "Recall Print Page Configuration"
        OpenDialog.Filter = "Data (*.dat)|*.dat|All (*.*)|*.*"
        OpenDialog.FilterIndex = 1
        OpenDialog.DefaultExt = "dat"
        OpenDialog.FileName = "*.dat"
        If OpenDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Dim FileName As String = OpenDialog.FileName
                TempRecordFileNo = FreeFile()
                FileOpen(TempRecordFileNo, FileName, OpenMode.Input)

                Dim Header As String
                Dim IsAscii As Boolean
                Dim ReadFail As Boolean

                ' The section header is the marker that LoadHeadingData looks for in the file; it
                ' reports the number of matching entries through Count.
                Header = DatabaseObj(1).GetDBSectionHeader(23, False)
                IsAscii = False
                ReadFail = False
                LoadHeadingData(TempRecordFileNo, Header, Count, IsAscii, ReadFail)
                If Count > 0 Then
                    PrintPageConfigRead(a)
                End If
                FileClose(TempRecordFileNo)
                ' The form is refreshed from the active window's table entry, so loaded values
                ' reach the form only through PrintPageConfigs. When Count is 0, this still
                ' replaces config with the table entry and discards unsaved edits.
                config = PrintPageConfigs(GlobalDeclarations.FORMMDI.PrimaryWindowActive).Clone()
                Loaded = False
                PrintPageConfig_Load(Nothing, Nothing)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Catch ex As Exception
                ' The file number is closed on any failure, and the exception is shown to the
                ' user.
                FileClose(TempRecordFileNo)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ShowMessage(ex, Me, "")
            End Try
        End If
        ' Checked only after a load attempt. At a ComplexityLevel of 100 or more, both file
        ' buttons are hidden from then on.
        If ComplexityLevel < 100 Then
        Else
            BTN_LoadControlFormat.Visible = False
            BTN_SaveControlFormat.Visible = False
        End If
    End Sub

    Private Sub BTN_SaveControlFormat_Click(sender As Object, e As EventArgs) Handles BTN_SaveControlFormat.Click
        Dim SaveDialog As New System.Windows.Forms.SaveFileDialog

        SaveDialog.OverwritePrompt = True
        SaveDialog.CheckPathExists = True
        SaveDialog.Title = "Save Print Page Configuration As"
        SaveDialog.Filter = "Data (*.dat)|*.dat"
        SaveDialog.FilterIndex = 1
        SaveDialog.DefaultExt = "dat"
        SaveDialog.FileName = "*.dat"
        If SaveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' SavePrintPageConfig writes from the shared table, so the edited config is placed in
            ' the active slot for the write. The saved entry is restored in the Finally block,
            ' even if writing fails.
            Dim KeepConfig As RENVEVIAPageConfig = PrintPageConfigs(FORMMDI.PrimaryWindowActive).Clone()
            PrintPageConfigs(FORMMDI.PrimaryWindowActive) = config.Clone()
            Dim mystr As StreamWriter = Nothing
            Try
            ' The file is overwritten rather than appended to, using the system default ANSI
            ' encoding.
            mystr = New StreamWriter(SaveDialog.FileName, False, Encoding.Default)
            ' The file starts with the app name/version line and then the section header that the
            ' load routine searches for. Exceptions are not caught here; they propagate once the
            ' Finally block has run.
            mystr.WriteLine(AppNameVer & "PrintPageConfig")
            mystr.WriteLine(ComponentData.DatabaseObj(1).GetDBSectionHeader(23, False))
            SavePrintPageConfig(mystr)
            Finally
            If mystr IsNot Nothing Then mystr.Close()

            PrintPageConfigs(FORMMDI.PrimaryWindowActive) = KeepConfig.Clone()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End Try
        End If
    End Sub

    Private Sub btnCopyTo_Click(sender As Object, e As EventArgs) Handles btnCopyTo.Click
        ' Drops the menu directly below the clicked button by offsetting it by the button's
        ' height.
        cmCopyTo.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

    Private Sub BTNCopyFrom_Click(sender As Object, e As EventArgs) Handles BTNCopyFrom.Click
        cmCopyFrom.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

    ''' <summary>
    ''' Table slots used: Workspace 1, Input 2, Output 3, Graph 4, Visual Report 5. Orientation and
    ''' paper size are saved first and put back afterwards, so only the layout decorations are taken
    ''' from the source. An unmatched item leaves config as it was but still reloads the form.
    ''' </summary>
    Private Sub cmCopyFrom_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles cmCopyFrom.ItemClicked
        Try
            Dim TempLandscape As Boolean = config.Landscape
            Dim TempPaperKind As Printing.PaperKind = config.PaperKind
            Select Case e.ClickedItem.Name
                Case mnuCopyFromGraph.Name
                    config = PrintPageConfigs(4).Clone()
                Case mnuCopyFromInput.Name
                    config = PrintPageConfigs(2).Clone()
                Case mnuCopyFromOutput.Name
                    config = PrintPageConfigs(3).Clone()
                Case mnuCopyFromVisualReport.Name
                    config = PrintPageConfigs(5).Clone()
                Case mnuCopyFromWorkspace.Name
                    config = PrintPageConfigs(1).Clone()
            End Select
            config.Landscape = TempLandscape
            config.PaperKind = TempPaperKind
            Loaded = False
            PrintPageConfig_Load(Nothing, Nothing)
        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each target gets its own clone but keeps its own Landscape and PaperKind. Copy To All writes
    ''' all five slots in the order 4, 2, 3, 5, 1, including the active window's slot. Only the
    ''' in-memory table changes; nothing is written to the INI file here.
    ''' </summary>
    Private Sub cmCopyTo_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles cmCopyTo.ItemClicked
        Dim TempLandscape As Boolean
        Dim TempPaperKind As Printing.PaperKind
        Try
            If (e.ClickedItem.Name = mnuCopyToAll.Name) Or (e.ClickedItem.Name = mnuCopyToGraph.Name) Then
                TempLandscape = PrintPageConfigs(4).Landscape
                TempPaperKind = PrintPageConfigs(4).PaperKind
                PrintPageConfigs(4) = config.Clone()
                PrintPageConfigs(4).Landscape = TempLandscape
                PrintPageConfigs(4).PaperKind = TempPaperKind
            End If
            If (e.ClickedItem.Name = mnuCopyToAll.Name) Or (e.ClickedItem.Name = mnuCopyToInput.Name) Then
                TempLandscape = PrintPageConfigs(2).Landscape
                TempPaperKind = PrintPageConfigs(2).PaperKind
                PrintPageConfigs(2) = config.Clone()
                PrintPageConfigs(2).Landscape = TempLandscape
                PrintPageConfigs(2).PaperKind = TempPaperKind
            End If
            If (e.ClickedItem.Name = mnuCopyToAll.Name) Or (e.ClickedItem.Name = mnuCopyToOutput.Name) Then
                TempLandscape = PrintPageConfigs(3).Landscape
                TempPaperKind = PrintPageConfigs(3).PaperKind
                PrintPageConfigs(3) = config.Clone()
                PrintPageConfigs(3).Landscape = TempLandscape
                PrintPageConfigs(3).PaperKind = TempPaperKind
            End If
            If (e.ClickedItem.Name = mnuCopyToAll.Name) Or (e.ClickedItem.Name = mnuCopyToVisual.Name) Then
                TempLandscape = PrintPageConfigs(5).Landscape
                TempPaperKind = PrintPageConfigs(5).PaperKind
                PrintPageConfigs(5) = config.Clone()
                PrintPageConfigs(5).Landscape = TempLandscape
                PrintPageConfigs(5).PaperKind = TempPaperKind
            End If
            If (e.ClickedItem.Name = mnuCopyToAll.Name) Or (e.ClickedItem.Name = mnuCopyToWorkspace.Name) Then
                TempLandscape = PrintPageConfigs(1).Landscape
                TempPaperKind = PrintPageConfigs(1).PaperKind
                PrintPageConfigs(1) = config.Clone()
                PrintPageConfigs(1).Landscape = TempLandscape
                PrintPageConfigs(1).PaperKind = TempPaperKind
            End If
        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try
    End Sub

    Private Sub btnBrowseImg_Click(sender As Object, e As EventArgs) Handles btnBrowseImg.Click
        ' Reuses the main browse handler, which ignores its arguments.
        btnBrowse_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Clearing the text raises TextChanged, which already blanks ImagePath. Image is cleared
    ''' explicitly so that AlignButton shows the in-box browse button again whenever a box is drawn.
    ''' </summary>
    Private Sub btnRemoveImage_Click(sender As Object, e As EventArgs) Handles btnRemoveImage.Click
        txtImage.Text = ""
        config.Image = Nothing
        config.ImagePath = ""
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    Private Sub btnResetOC_Click(sender As Object, e As EventArgs) Handles btnResetOC.Click
        ' Resets the middle text to the output title; TextChanged then copies it into config and
        ' repaints the preview.
        txtMidText.Text = ComponentData.OutputData.Title
    End Sub

#End Region


End Class
