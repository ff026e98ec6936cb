Public Class WorkspaceLayers_GlobalSettings_Form
    ''' <summary>
    ''' True while controls are being filled from GlobalLayerSettings, so change handlers do not
    ''' write back or re-apply layers.
    ''' </summary>
    Dim LoadFlag As Boolean = False
    Dim TTController As New DevExpress.Utils.ToolTipController    'Local instance for the given form

    Private Sub WorkspaceLayers_GlobalSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadFlag = True

        'ASSUMPTION: Global digits is set before the form is loaded.
        '            Global text options is set before the form is loaded.
        '            Global fonts are set before the form is loaded.

        'Load COMBO digit box
        Load_Digit_Box()

        Load_TextOptions()

        'Define the custom title on the AFT Default Context menu.
        MNU_AFTDefaults.Text = "Reset to " & AppName & " Defaults"

        'Load Fonts
        Load_Fonts()

        'Make sure control fonts match your defaults and are ready to scale.
        SetFonts(Me)

        'Make sure we can use the form if code gets called again.
        LoadFlag = False

        ' Opening the dialog downgrades only a saved model to modelNotSavedDoNotEraseOutput; any
        ' other save state is left as it is.
        If ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved Then
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        End If
    End Sub

    Private Sub Load_Digit_Box()
        With CMB_Digits
            .BindStart()
            For i = 1 To 8
                .AFTListAdd(ToSTR(i), 1)
            Next
            .BindEnd()

            ' The list holds 1 to 8, and this selects the entry matching the stored digit count.
            .Text = GlobalLayerSettings.NumDigits
        End With
    End Sub

    Private Sub Load_TextOptions()
        ' In EXE_Mode any error in the rest of this routine is skipped and the next statement
        ' runs.
        If EXE_Mode Then On Error Resume Next

        With LST_TextOptions
            .BindStart()
            ' Each item's value is a textoptEnum key into TextOptions. Handlers look it up by list
            ' index, so items may be added conditionally.
            .AFTListAdd("Show Analysis Title", Workspace_Layers_Module.WorkspaceLayers_GlobalSettings.textoptEnum.textoptTitle)
            .AFTListAdd("Show Input Filename", Workspace_Layers_Module.WorkspaceLayers_GlobalSettings.textoptEnum.textoptFileName)
            Dim val As String = ""
            Dim appNumberEnum As appNumbers = GetAppNumber(val)
            ' The scenario item is listed only when the app number is known.
            If appNumberEnum <> appNumbers.appNumberCurrent Then
                .AFTListAdd("Show Scenario Name", Workspace_Layers_Module.WorkspaceLayers_GlobalSettings.textoptEnum.textoptScenarioName)
            End If
            .AFTListAdd("Show Units in Legend", Workspace_Layers_Module.WorkspaceLayers_GlobalSettings.textoptEnum.textoptLegendUnits)
            ' The time item is listed only for transient XTS analyses with XTSEnabled.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS And XTSEnabled Then .AFTListAdd("Show Time for Displayed Results", Workspace_Layers_Module.WorkspaceLayers_GlobalSettings.textoptEnum.textoptXTSTime)
            .BindEnd()
        End With

        For i = 0 To LST_TextOptions.AFTList.Count - 1
            ' Checking an item raises ItemCheck, which has no LoadFlag guard. It writes the same
            ' value back to TextOptions and refreshes the title and legend.
            LST_TextOptions.SetItemChecked(i, GlobalLayerSettings.TextOptions.Item(LST_TextOptions.AFTList.Item(i).Value))
        Next
    End Sub

    Private Sub Load_Fonts()
        LBL_Font_Data.Text = GetFontString(GlobalLayerSettings.LabelFont)
        LBL_Font_Title.Text = GetFontString(GlobalLayerSettings.TitleFont)
        LBL_Font_Legend.Text = GetFontString(GlobalLayerSettings.LegendFont)
    End Sub

    Private Sub BTN_Fonts_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Fonts_Data.Click
        Dim ResultFlag As Boolean

        FontSelectDialogGeneral(GlobalLayerSettings.LabelFont, ResultFlag)
        ' Layers are re-applied below whether or not the label was refreshed.
        If Not ResultFlag Then LBL_Font_Data.Text = GetFontString(GlobalLayerSettings.LabelFont)

        'Apply new labelfont to map/layer text.
        LayerApplySelectedTextParameters(objtypesEnum.objtypeBoth, -1)
    End Sub

    Private Sub BTN_Fonts_Legend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Fonts_Legend.Click
        Dim ResultFlag As Boolean

        FontSelectDialogGeneral(GlobalLayerSettings.LegendFont, ResultFlag)
        If Not ResultFlag Then LBL_Font_Legend.Text = GetFontString(GlobalLayerSettings.LegendFont)

        LayerApplySelectedTextParameters(objtypesEnum.objtypeBoth, -1)
        ' Unlike data and title fonts, the legend font also needs the color map legend rebuilt and
        ' the diagram repainted.
        LoadColorMapLegend(FORMMDI.WorkspaceLayers.CurrentColorMapLayerID)
        FORMWorkspace.DiagramWS.Invalidate()
    End Sub

    Private Sub BTN_Fonts_Title_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Fonts_Title.Click
        Dim ResultFlag As Boolean

        FontSelectDialogGeneral(GlobalLayerSettings.TitleFont, ResultFlag)
        If Not ResultFlag Then LBL_Font_Title.Text = GetFontString(GlobalLayerSettings.TitleFont)

        'Apply new title font to map/layer text.
        LayerApplySelectedTextParameters(objtypesEnum.objtypeBoth, -1)
    End Sub

    Private Sub CMB_Digits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_Digits.SelectedIndexChanged
        'WARNING: Do not put a displayed value in this event that you 
        '         will remove below.  It can cause a recursive loop!

        If Not LoadFlag Then
            ' LoadFlag keeps the Load_ routines from writing back here, since setting .Text during
            ' loading can raise this event. The text is always one of "1" to "8".
            GlobalLayerSettings.NumDigits = CInt(CMB_Digits.Text)
            LayerApplySelectedTextParameters(objtypesEnum.objtypeBoth, -1)
        End If
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Me.Close()
    End Sub

    Private Sub LST_TextOptions_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_TextOptions.ItemCheck

        'update settings based on value of the item clicked
        GlobalLayerSettings.TextOptions.Item(LST_TextOptions.AFTList.Item(e.Index).Value) = e.NewValue = CheckState.Checked
        LayerRefreshTitleLegend()

        'Refresh all layers if the legend setting has changed.
        If LST_TextOptions.AFTList.Item(e.Index).Value = Workspace_Layers_Module.WorkspaceLayers_GlobalSettings.textoptEnum.textoptLegendUnits Then ApplyCurrentLayersToWorkspace()
    End Sub

    Private Sub ShowTooltip(ByVal Title As String, ByVal Tip As String, Optional ByVal Image As System.Drawing.Bitmap = Nothing)
        Dim MousePointRelative As Point 'Displayed tooltip does not respond well to screen coordinates.
        MousePointRelative = Cursor.Position 'Fetch mouse position in screen coordinates
        ' Offset 10 px right and 30 px up from the cursor, for example (500, 400) becomes (510,
        ' 370).
        MousePointRelative.X += 10 'Adjust for better user experience
        MousePointRelative.Y -= 30

        Dim args As DevExpress.Utils.ToolTipControllerShowEventArgs = New DevExpress.Utils.ToolTipControllerShowEventArgs()
        args.AllowHtmlText = DevExpress.Utils.DefaultBoolean.False
        args.Title = Title 'header for the tooltip
        args.ToolTip = Tip 'text for the tooltip
        args.ImageOptions.Image = Image
        args.ShowBeak = True 'the 'beak' is the little triangle at the bottom left of the pop-up. It can point anywhere.
        args.AutoHide = False

        TTController.ShowHint(args, MousePointRelative)
    End Sub

    Private Sub PICgridinfo_MouseLeave(sender As Object, e As System.EventArgs) Handles PIC_GridInfo.MouseLeave
        Me.TTController.HideHint()
    End Sub

    Private Sub PIC_GridInfo_MouseHover(sender As Object, e As System.EventArgs) Handles PIC_GridInfo.MouseHover
        ShowTooltip("Minimum Number of Digits", _
                    "Display Text or Color Map values will be formatted to have at least this many digits." & vbCrLf & vbCrLf & _
                    "Also determines precision of Color Map generation.")
    End Sub

    ''' <summary>
    ''' AutoHide is False, so the hint stays until it is hidden here or on leaving the picture.
    ''' </summary>
    Private Sub WorkspaceLayers_ColorMap_Form_MouseEnter(sender As Object, e As System.EventArgs) Handles Me.MouseEnter
        Me.TTController.HideHint()
    End Sub

    Private Sub MNU_SaveUserPrefs_ItemClick(sender As Object, e As System.EventArgs) Handles MNU_SaveUserPrefs.Click
        ' Saving copies the current settings into the prefs and leaves the current settings
        ' unchanged.
        GlobalLayerPrefs.CopyMeFrom(GlobalLayerSettings)
        Write_INI_GlobalLayerPrefs()
    End Sub

    Private Sub MNU_LoadUserPrefs_ItemClick(sender As Object, e As System.EventArgs) Handles MNU_LoadUserPrefs.Click
        ' Copy first so the Load_ routines below show the loaded values.
        GlobalLayerSettings.CopyMeFrom(GlobalLayerPrefs)

        LoadFlag = True

        'These highlight the current defaults
        'NOTE: Since GLobal is already set, we need not set again
        Load_Digit_Box()
        Load_TextOptions()
        Load_Fonts()

        LoadFlag = False

        If ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved Then
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        End If

        'Apply defaults.
        LayerApplySelectedTextParameters(objtypesEnum.objtypeBoth, -1)
        LayerRefreshTitleLegend()
        LoadColorMapLegend(FORMMDI.WorkspaceLayers.CurrentColorMapLayerID)

        ApplyCurrentLayersToWorkspace()
    End Sub

    Private Sub MNU_AFTDefaults_ItemClick(Sender As System.Object, ByVal e As System.EventArgs) Handles MNU_AFTDefaults.Click
        ' The Load_ routines below read this new instance.
        GlobalLayerSettings = New WorkspaceLayers_GlobalSettings()    'Reset to defaults

        LoadFlag = True

        'These highlight the current defaults
        Load_Digit_Box()
        Load_TextOptions()
        Load_Fonts()

        LoadFlag = False

        If ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved Then
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        End If

        'Apply defaults.
        LayerApplySelectedTextParameters(objtypesEnum.objtypeBoth, -1)
        LayerRefreshTitleLegend()
        LoadColorMapLegend(FORMMDI.WorkspaceLayers.CurrentColorMapLayerID)

        ApplyCurrentLayersToWorkspace()
    End Sub

    Private Sub BTN_Defaults2_Click(sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Defaults.Click
        Dim btnActive As AFTButtonSplit = sender
        ' Opens the menu just below the button's bottom edge.
        MNU_Defaults.Show(sender, 0, btnActive.Height)
    End Sub
End Class
