''' <summary>
''' A dialog for editing a print page layout: where the title box sits and how tall it is, the
''' border line count, dash style, width and colour, the box's middle text and font, and an optional
''' image. It edits the object in config directly. Each control handler writes its value into
''' config, then calls BottomPanel.Refresh so the preview is drawn through config.PaintPage, and
''' then calls AlignButton to move the image-browse button into the drawn box. The Loaded flag stops
''' the guarded handlers from writing back while Load fills in the controls. Resetting to defaults,
''' loading from a file and copying from another window all replace config from the shared
''' PrintPageConfigs table, which is indexed by FORMMDI.PrimaryWindowActive, and then clear Loaded
''' and run Load again. OK and Cancel only set DialogResult and close, so the caller reads the
''' result from config.
''' </summary>
Public Class PrintPageConfig
    ''' <summary>
    ''' The caller must set this before the form loads, because Load and Paint read it without
    ''' checking for Nothing. The defaults, load-file and copy-from handlers replace the object
    ''' here, so callers should read it back after the dialog closes rather than keep their own
    ''' reference.
    ''' </summary>
    Friend Property config As CodeBase.RENVEVIAPageConfig
    ''' <summary>
    ''' Stays False while Load is binding the combo boxes and selecting their items, so the
    ''' SelectedIndexChanged, trackbar and checkbox handlers exit instead of writing back the values
    ''' being loaded. The handlers that re-run Load set it to False before they do.
    ''' </summary>
    Dim Loaded As Boolean

    Private Sub PrintPageConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)

        ' Each combo box is bound to an enum and then set to the config's current value. A
        ' selection changed here is ignored because Loaded is still False.
        cmbLineCount.BindEnum(GetType(PrinterForm.LineCountEnum))
        cmbLineCount.AFTListSetSelectedItem(config.LineCount, True)

        cmbDashStyle.BindEnum(GetType(System.Drawing.Drawing2D.DashStyle))
        ' Drops the last entry that BindEnum added, so that dash style cannot be chosen.
        cmbDashStyle.AFTList.RemoveAt(cmbDashStyle.AFTList.Count - 1)
        cmbDashStyle.AFTListSetSelectedItem(config.LineStyle, True)

        cmbBoxPos.BindEnum(GetType(PrinterForm.BoxPositionEnum))
        cmbBoxPos.AFTListSetSelectedItem(config.BoxPosition, True)

        txtMidText.Text = config.BoxMiddleText
        ' An empty box text falls back to the output title. txtMidText_TextChanged has no Loaded
        ' guard, so this assignment is also stored straight into config.BoxMiddleText.
        If txtMidText.Text = "" Then txtMidText.Text = OutputData.Title

        BTN_AppDefaults.Text = AFTAppName & " &Defaults"

        ' Set before the trackbar and checkbox assignments below. Their handlers therefore run
        ' when a value actually changes, and that is how lblLineWidth and lblBoxHeight get
        ' updated. If the value is equal to the trackbar's current one, no event fires and the
        ' label keeps its designer text. A config value outside a trackbar's Minimum..Maximum
        ' makes the assignment throw.
        Loaded = True

        tbBoxHeight.Value = config.BoxHeight
        tbLineWidth.Value = config.LineWidth
        cmdColor.BackColor = config.LineColor
        txtMidText.Font = config.BoxFont
        ' The TextChanged handler runs here even before Loaded and writes the same path back into
        ' config.ImagePath.
        txtImage.Text = config.ImagePath
        chkStretch.Checked = config.StretchImage

        BottomPanel.Refresh()
        AlignButton()

        ' Hides the copy-to and copy-from menu entries for the active window itself, so a window
        ' is never offered its own settings.
        Select Case FORMMDI.PrimaryWindowActive
            Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                Me.mnuCopyFromGraph.Visible = False
                Me.mnuCopyToGraph.Visible = False
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                Me.mnuCopyFromInput.Visible = False
                Me.mnuCopyToInput.Visible = False
            Case PrimaryWindowEnum.OUTPUT_WINDOW
                Me.mnuCopyFromOutput.Visible = False
                Me.mnuCopyToOutput.Visible = False
            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                Me.mnuCopyFromVisualReport.Visible = False
                Me.mnuCopyToVisual.Visible = False
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                Me.mnuCopyFromWorkspace.Visible = False
                Me.mnuCopyToWorkspace.Visible = False
        End Select
    End Sub

    Friend Property MarginLeft As Integer
    Friend Property MarginRight As Integer

    Private Sub cmdColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdColor.Click
        'color dialog
        Dim Dialog1 As New System.Windows.Forms.ColorDialog
        ' The dialog starts at the current line colour. Cancel leaves config and the button colour
        ' unchanged.
        Dialog1.Color = config.LineColor
        If Dialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cmdColor.BackColor = Dialog1.Color
            config.LineColor = Dialog1.Color
            BottomPanel.Refresh()
            AlignButton()
        End If
    End Sub

    Private Sub BottomPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles BottomPanel.Paint
        Dim pageSetting As New Printing.PageSettings
        Dim marginBounds As Rectangle
        Select Case config.BoxPosition
            Case PrinterForm.BoxPositionEnum.Bottom
                ' The preview page keeps 20 px on each side and reserves BoxHeight for the title
                ' box. For example, a 338 px panel with BoxHeight 100 leaves 338 - 40 - 100 = 198
                ' px of content height.
                marginBounds = New Rectangle(BottomPanel.ClientRectangle.X + 20, BottomPanel.ClientRectangle.Y + 20, BottomPanel.ClientRectangle.Width - 40, BottomPanel.ClientRectangle.Height - 40 - config.BoxHeight)
            ' Same insets as Bottom, but the content rectangle starts below the box. With
            ' BoxHeight 100 it starts at Y 120 and keeps the same reduced height.
            Case PrinterForm.BoxPositionEnum.Top
                marginBounds = New Rectangle(BottomPanel.ClientRectangle.X + 20, BottomPanel.ClientRectangle.Y + 20 + config.BoxHeight, BottomPanel.ClientRectangle.Width - 40, BottomPanel.ClientRectangle.Height - 40 - config.BoxHeight)
            ' No box is reserved, so the content gets the full inset area. Any other enum value
            ' leaves marginBounds as an empty Rectangle.
            Case PrinterForm.BoxPositionEnum.None
                marginBounds = New Rectangle(BottomPanel.ClientRectangle.X + 20, BottomPanel.ClientRectangle.Y + 20, BottomPanel.ClientRectangle.Width - 40, BottomPanel.ClientRectangle.Height - 40)
        End Select

        ' Wraps the panel's Graphics in print-page arguments: margin bounds from above, the whole
        ' client area as page bounds, and a default PageSettings. This lets config.PaintPage draw
        ' the preview through the same path as a printed page.
        Dim pagedata As New System.Drawing.Printing.PrintPageEventArgs(e.Graphics, marginBounds, BottomPanel.ClientRectangle, pageSetting)

        config.PaintPage(pagedata, 1, 1, 4, 4, 1)
    End Sub


    ''' <summary>
    ''' Finds the right-hand third of the preview's inset width, where the box's image cell is
    ''' drawn, and centres btnBrowseImg in it. For example, a panel 340 px wide gives a cell (340 -
    ''' 40) / 3 = 100 px wide, starting at X = 2 * 100 + 20 = 220.
    ''' </summary>
    Sub AlignButton()
        Dim BoxRectangle As New Rectangle
        BoxRectangle.Width = CInt((BottomPanel.Width - 40) / 3)
        BoxRectangle.Height = config.BoxHeight
        BoxRectangle.X = CInt(2 * ((BottomPanel.Width - 40) / 3) + 20)
        Select Case config.BoxPosition
            Case PrinterForm.BoxPositionEnum.Bottom
                ' Matches the Paint layout: the box sits 20 px above the panel's bottom edge.
                BoxRectangle.Y = BottomPanel.Height - config.BoxHeight - 20
            Case PrinterForm.BoxPositionEnum.Top
                BoxRectangle.Y = 20
            Case PrinterForm.BoxPositionEnum.None

        End Select

        ' The button is hidden when there is no box or when config already holds an image. In that
        ' case the Y value, which stays 0 for None, is never used.
        If config.BoxPosition = PrinterForm.BoxPositionEnum.None Or config.Image IsNot Nothing Then
            btnBrowseImg.Visible = False
        Else
            btnBrowseImg.Visible = True
            btnBrowseImg.Left = CInt(BoxRectangle.X + BoxRectangle.Width / 2 - btnBrowseImg.Width / 2)
            btnBrowseImg.Top = CInt(BoxRectangle.Y + BoxRectangle.Height / 2 - btnBrowseImg.Height / 2)
        End If


    End Sub

    ''' <summary>
    ''' Invalidate queues a repaint, so the preview is redrawn at the new panel size.
    ''' </summary>
    Private Sub BottomPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles BottomPanel.Resize
        BottomPanel.Invalidate()
    End Sub

    Private Sub cmbDashStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDashStyle.SelectedIndexChanged
        If Loaded = False Then Exit Sub
        ' The selected AFTListItem's Value holds the enum value chosen by BindEnum.
        config.LineStyle = CType(cmbDashStyle.SelectedItem, AFTListItem).Value
        BottomPanel.Refresh()
        AlignButton()
    End Sub


    ''' <summary>
    ''' Despite its name, this handles ValueChanged, so keyboard and programmatic changes update the
    ''' label and config too.
    ''' </summary>
    Private Sub tbLineWidth_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLineWidth.ValueChanged
        If Loaded = False Then Exit Sub
        ' The Integer is converted implicitly to the label's text.
        lblLineWidth.Text = tbLineWidth.Value
        config.LineWidth = tbLineWidth.Value
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    Private Sub cmbLineCount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLineCount.SelectedIndexChanged
        If Loaded = False Then Exit Sub
        config.LineCount = CType(cmbLineCount.SelectedItem, AFTListItem).Value
        BottomPanel.Refresh()
        AlignButton()

    End Sub

    ''' <summary>
    ''' Cancel only sets DialogResult; config is not restored here.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmbBoxPos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBoxPos.SelectedIndexChanged
        If Loaded = False Then Exit Sub
        config.BoxPosition = CType(cmbBoxPos.SelectedItem, AFTListItem).Value
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    Private Sub cmdFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont.Click
        Dim dlg1 As New FontDialog
        dlg1.Font = config.BoxFont
        ' The old font is kept so that a failure while applying the chosen font puts the config,
        ' the preview and the text box back as they were.
        Dim oldFont As Font = config.BoxFont


        Try
            If dlg1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                config.BoxFont = dlg1.Font
                BottomPanel.Refresh()
                AlignButton()
                txtMidText.Font = dlg1.Font
            End If
        Catch ex As Exception
            config.BoxFont = oldFont
            BottomPanel.Refresh()
            AlignButton()
            txtMidText.Font = oldFont
        End Try
    End Sub

    Private Sub tbBoxHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBoxHeight.ValueChanged
        If Loaded = False Then Exit Sub
        ' Box height changes both the preview's content rectangle and the browse button's cell, so
        ' both are refreshed.
        config.BoxHeight = tbBoxHeight.Value
        lblBoxHeight.Text = tbBoxHeight.Value
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim ofd As New OpenFileDialog
        ' The dialog opens on the current image path.
        ofd.FileName = txtImage.Text
        ofd.Multiselect = False
        ofd.Filter = "jpg files (*.jpg)|*.jpg|bmp files (*.bmp)|*.bmp|All files (*.*)|*.*"


        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Setting the text raises txtImage_TextChanged, which stores the path in config. The
            ' refresh below also runs when the dialog is cancelled.
            txtImage.Text = ofd.FileName
        End If
        BottomPanel.Refresh()
        AlignButton()

    End Sub

    ''' <summary>
    ''' No Loaded guard: every edit, including the one made by Load, is stored in config.ImagePath
    ''' immediately.
    ''' </summary>
    Private Sub txtImage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImage.TextChanged
        config.ImagePath = txtImage.Text
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    Private Sub chkStretch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStretch.CheckedChanged
        If Loaded = False Then Exit Sub
        If chkStretch.Checked Then config.StretchImage = True Else config.StretchImage = False
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    ''' <summary>
    ''' Also unguarded, so the box text in config always follows the text box, including the title
    ''' fallback set in Load and by btnResetOC.
    ''' </summary>
    Private Sub txtMidText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMidText.TextChanged
        config.BoxMiddleText = txtMidText.Text
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    Private Sub BTN_UserDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UserDefault.Click
        ' Re-reads the INI settings into the shared table, then takes the active window's entry
        ' and rebuilds every control from it.
        Read_INI_PrintPageConfig()
        config = PrintPageConfigs(FORMMDI.PrimaryWindowActive).Clone
        Loaded = False
        PrintPageConfig_Load(Nothing, Nothing)
    End Sub

    Private Sub BTN_AppDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AppDefaults.Click
        ' Unlike the user-default button, this rebuilds the shared table from
        ' PrintPageConfigsInitialize and writes nothing to the INI file.
        PrintPageConfigsInitialize(True)
        config = PrintPageConfigs(FORMMDI.PrimaryWindowActive).Clone
        Loaded = False
        PrintPageConfig_Load(Nothing, Nothing)
    End Sub

    Private Sub BTN_SetAsDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SetAsDefault.Click
        ' Stores a clone of the edited config as the active window's shared entry, then writes the
        ' table to the INI file.
        PrintPageConfigs(FORMMDI.PrimaryWindowActive) = config.Clone
        Write_INI_PrintPageConfig()
    End Sub

    Private Sub BTN_LoadControlFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_LoadControlFormat.Click
        Dim dlg As New OpenFileDialog
        Dim filnum As Integer, fname As String
        Dim dataLine As String = Nothing, line As Integer

        Err.Clear()

        dlg.ShowReadOnly = False
        dlg.CheckPathExists = True
        dlg.ShowHelp = True
        dlg.Title = "Recall Print Page Configuration"
        dlg.Filter = "Data (*.dat)|*.dat|All (*.*)|*.*"
        dlg.FilterIndex = 1
        dlg.DefaultExt = "dat"
        dlg.FileName = "*.dat"

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                fname = dlg.FileName
                filnum = FreeFile()
                FileOpen(filnum, fname, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

                ' Reads the file's section for the print-page configuration. line comes back above
                ' 0 only when the section was found, and only then is it parsed.
                Call LoadHeadingData(filnum, DatabaseObj(1).GetDBSectionHeader(CDatabaseObject.dbFieldTypes.dbFieldPrintPageConfig, False), line, False, False)
                If line > 0 Then
                    Call PrintPageConfigRead(dataLine)
                End If
                FileClose(filnum)

                ' The form's config is then replaced from the active window's shared entry, not
                ' from anything read directly in this method.
                config = PrintPageConfigs(FORMMDI.PrimaryWindowActive).Clone
                Loaded = False
                PrintPageConfig_Load(Nothing, Nothing)

                Cursor.Current = Cursors.Default
            Catch ex As Exception
                ' An error still closes the file and restores the cursor before the message is
                ' shown, and the form keeps its current config.
                FileClose(filnum)
                Cursor.Current = Cursors.Default
                MsgBox(ex.Message, , AFTAppName)
            End Try
        End If

        ' Runs after every load attempt, even a cancelled one, and hides both file buttons at
        ' complexity level 100 or above.
        If ComplexityLevel >= 100 Then BTN_LoadControlFormat.Visible = False : BTN_SaveControlFormat.Visible = False
    End Sub

    Private Sub BTN_SaveControlFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SaveControlFormat.Click
        Dim dlg As New Windows.Forms.SaveFileDialog, KeepOption As RENVEVIAPageConfig

        dlg.OverwritePrompt = True
        dlg.CheckPathExists = True
        dlg.ShowHelp = True
        dlg.Title = "Save Print Page Configuration As"
        dlg.Filter = "Data (*.dat)|*.dat"
        dlg.FilterIndex = 1
        dlg.DefaultExt = "dat"
        dlg.FileName = "*.dat"

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            'save current configs
            KeepOption = PrintPageConfigs(FORMMDI.PrimaryWindowActive).Clone
            ' The save routine is given only a file number, so the edited config is put into the
            ' shared table for the active window while the file is written. The user's previous
            ' entry is kept in KeepOption.
            PrintPageConfigs(FORMMDI.PrimaryWindowActive) = config.Clone

            Dim filnum As Integer
            filnum = FreeFile()
            Try
            FileOpen(filnum, dlg.FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            ' File layout: a line with the application name and version plus "PrintPageConfig",
            ' then the section header that the load handler searches for, then the configuration
            ' data.
            PrintLine(filnum, AppNameVer & "PrintPageConfig")
            PrintLine(filnum, DatabaseObj(1).GetDBSectionHeader(CDatabaseObject.dbFieldTypes.dbFieldPrintPageConfig, False))
            Call Dialog.SavePrintPageConfig(filnum)
            Finally
            FileClose(filnum)

            'restore user configs
            PrintPageConfigs(FORMMDI.PrimaryWindowActive) = KeepOption.Clone

            Windows.Forms.Cursor.Current = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub btnCopyTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyTo.Click
        ' Opens the menu just below the clicked button's lower edge.
        cmCopyTo.Show(sender, 0, CType(sender, System.Windows.Forms.Button).Height)
    End Sub

    Private Sub BTNCopyFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNCopyFrom.Click
        cmCopyFrom.Show(sender, 0, CType(sender, System.Windows.Forms.Button).Height)
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' The picture box next to the button opens the same menu, anchored to the button rather
        ' than the picture.
        cmCopyTo.Show(btnCopyTo, 0, btnCopyTo.Height)
    End Sub

    Private Sub PIC_ButtonImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_ButtonImage.Click
        Me.cmCopyFrom.Show(BTNCopyFrom, 0, BTNCopyFrom.Height)
    End Sub

    Private Sub cmCopyFrom_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmCopyFrom.ItemClicked
        ' Orientation and paper size belong to this window. They are saved before the copy and put
        ' back after it, so only the layout settings come from the source window.
        Dim Landscape As Boolean, PaperSize As System.Drawing.Printing.PaperKind
        Try
            Landscape = config.Landscape
            PaperSize = config.PaperKind

            ' A name matching none of the items leaves config as it is, but the orientation is
            ' still restored and the form reloaded.
            Select Case e.ClickedItem.Name
                Case mnuCopyFromGraph.Name
                    config = PrintPageConfigs(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Clone
                Case mnuCopyFromInput.Name
                    config = PrintPageConfigs(PrimaryWindowEnum.MODEL_DATA_WINDOW).Clone
                Case mnuCopyFromOutput.Name
                    config = PrintPageConfigs(PrimaryWindowEnum.OUTPUT_WINDOW).Clone
                Case mnuCopyFromVisualReport.Name
                    config = PrintPageConfigs(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Clone
                Case mnuCopyFromWorkspace.Name
                    config = PrintPageConfigs(PrimaryWindowEnum.WORKSPACE_WINDOW).Clone
            End Select

            config.Landscape = Landscape
            config.PaperKind = PaperSize

            Loaded = False
            PrintPageConfig_Load(Nothing, Nothing)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' For each chosen target, or for all five when the All item is clicked, that window's own
    ''' Landscape and PaperKind are kept and everything else is replaced by a clone of this form's
    ''' config. Only the in-memory table changes; nothing is written to the INI file.
    ''' </summary>
    Private Sub cmCopyTo_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmCopyTo.ItemClicked
        Dim Landscape As Boolean, PaperSize As System.Drawing.Printing.PaperKind
        Try

            If e.ClickedItem.Name = mnuCopyToAll.Name Or e.ClickedItem.Name = mnuCopyToGraph.Name Then
                Landscape = PrintPageConfigs(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Landscape
                PaperSize = PrintPageConfigs(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).PaperKind
                PrintPageConfigs(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW) = config.Clone
                PrintPageConfigs(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Landscape = Landscape
                PrintPageConfigs(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).PaperKind = PaperSize
            End If
            If e.ClickedItem.Name = mnuCopyToAll.Name Or e.ClickedItem.Name = mnuCopyToInput.Name Then
                Landscape = PrintPageConfigs(PrimaryWindowEnum.MODEL_DATA_WINDOW).Landscape
                PaperSize = PrintPageConfigs(PrimaryWindowEnum.MODEL_DATA_WINDOW).PaperKind
                PrintPageConfigs(PrimaryWindowEnum.MODEL_DATA_WINDOW) = config.Clone
                PrintPageConfigs(PrimaryWindowEnum.MODEL_DATA_WINDOW).Landscape = Landscape
                PrintPageConfigs(PrimaryWindowEnum.MODEL_DATA_WINDOW).PaperKind = PaperSize
            End If
            If e.ClickedItem.Name = mnuCopyToAll.Name Or e.ClickedItem.Name = mnuCopyToOutput.Name Then
                Landscape = PrintPageConfigs(PrimaryWindowEnum.OUTPUT_WINDOW).Landscape
                PaperSize = PrintPageConfigs(PrimaryWindowEnum.OUTPUT_WINDOW).PaperKind
                PrintPageConfigs(PrimaryWindowEnum.OUTPUT_WINDOW) = config.Clone
                PrintPageConfigs(PrimaryWindowEnum.OUTPUT_WINDOW).Landscape = Landscape
                PrintPageConfigs(PrimaryWindowEnum.OUTPUT_WINDOW).PaperKind = PaperSize
            End If
            If e.ClickedItem.Name = mnuCopyToAll.Name Or e.ClickedItem.Name = mnuCopyToVisual.Name Then
                Landscape = PrintPageConfigs(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Landscape
                PaperSize = PrintPageConfigs(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).PaperKind
                PrintPageConfigs(PrimaryWindowEnum.VISUAL_REPORT_WINDOW) = config.Clone
                PrintPageConfigs(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Landscape = Landscape
                PrintPageConfigs(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).PaperKind = PaperSize
            End If
            If e.ClickedItem.Name = mnuCopyToAll.Name Or e.ClickedItem.Name = mnuCopyToWorkspace.Name Then
                Landscape = PrintPageConfigs(PrimaryWindowEnum.WORKSPACE_WINDOW).Landscape
                PaperSize = PrintPageConfigs(PrimaryWindowEnum.WORKSPACE_WINDOW).PaperKind
                PrintPageConfigs(PrimaryWindowEnum.WORKSPACE_WINDOW) = config.Clone
                PrintPageConfigs(PrimaryWindowEnum.WORKSPACE_WINDOW).Landscape = Landscape
                PrintPageConfigs(PrimaryWindowEnum.WORKSPACE_WINDOW).PaperKind = PaperSize
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub btnBrowseImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseImg.Click
        ' Reuses the browse handler, so the path is stored and the preview refreshed the same way.
        btnBrowse_Click(Nothing, Nothing)
    End Sub

    Private Sub btnRemoveImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveImage.Click
        ' Clearing the text already stores an empty ImagePath through TextChanged. The Image is
        ' cleared next so that AlignButton shows the browse button again when a box is drawn.
        txtImage.Text = ""
        config.Image = Nothing
        config.ImagePath = ""
        BottomPanel.Refresh()
        AlignButton()
    End Sub

    Private Sub btnResetOC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetOC.Click
        ' Puts back the same title fallback that Load uses for empty text. The TextChanged handler
        ' saves it into config.
        txtMidText.Text = OutputData.Title
    End Sub
End Class
