''' <summary>
''' Fills the workspace pipe-display controls from WorkspacePref when the control loads. The loader
''' builds each combo list first and only then selects the stored value, since the selection depends
''' on the list contents. For the thickness mode it checks the matching radio button and also calls
''' that button's handler directly, so the enabled and cleared state of the diameter and thickness
''' fields is set even when no CheckedChanged event fires. The arrow radio buttons rely on their
''' events alone.
''' </summary>
Friend Class OptionsWkspPipes
    Inherits System.Windows.Forms.UserControl

    Private Sub LoadWorkspcePipeOptions()
        Dim i As Integer
        Dim in_value As Single

        '... Load combo box with pipe thickness choices
        With CMB_PipeThickness
            .BindStart()
            For i = 1 To 10
                .AFTListAdd(ToSTR(i), i)
            Next i
            .BindEnd()
        End With

        '... load workspace value
        CMB_PipeThickness.SelectedIndex = WorkspacePref.PipeLineThickness - 1

        ' Modes are 0 all the same, 1 vary with diameter and 2 user specified. Any other value
        ' matches no Case and leaves the radio buttons and fields as they are.
        Select Case WorkspacePref.VaryThickness
            Case 0
                OPT_PipeThickness_AllSame.Checked = True
                ' Setting Checked to a value it already holds raises no CheckedChanged, so the
                ' handler is called directly to bring the fields into line.
                OPT_PipeThickness_AllSame_CheckedChanged(OPT_PipeThickness_AllSame, New System.EventArgs())
            Case 1
                OPT_PipeThickness_VaryWithDia.Checked = True
                OPT_PipeThickness_VaryWithDia_CheckedChanged(OPT_PipeThickness_VaryWithDia, New System.EventArgs())
            Case 2
                OPT_PipeThickness_VaryUserSpecify.Checked = True
                OPT_PipeThickness_VaryUserSpecify_CheckedChanged(OPT_PipeThickness_VaryUserSpecify, New System.EventArgs())
        End Select
        Call Load_Diameter_Units(CMB_Units)

        ' The custom range fields are filled only in user-specified mode. The mode 2 handler above
        ' enables them without blanking them, so these values stay visible.
        If WorkspacePref.VaryThickness = 2 Then
            '... convert values to be consistent with diamter units
            in_value = Convert_From_Feet(WorkspacePref.DiaThickUnits) * WorkspacePref.DiaThickValues(1, 1)
            TXT_MinDia.Text = ToSTR(in_value)
            in_value = Convert_From_Feet(WorkspacePref.DiaThickUnits) * WorkspacePref.DiaThickValues(1, 2)
            TXT_MaxDia.Text = ToSTR(in_value)

            TXT_MinThick.Text = ToSTR(WorkspacePref.DiaThickValues(2, 1)) '... these are already in pixels
            TXT_MaxThick.Text = ToSTR(WorkspacePref.DiaThickValues(2, 2)) '... these are already in pixels

            ' The preferred unit is selected first and the stored unit second, so the stored unit
            ' wins whenever it is in the list.
            Change_ComboBox_ListIndex(CMB_Units, ParameterData.PreferredUnits(10), False, False, False)
            Change_ComboBox_ListIndex(CMB_Units, WorkspacePref.DiaThickUnits, False, False, False) '... change to previous value
        End If

        '... load combobox with Line style options
        With CMB_ClosedStyle
            .BindStart()
            .AFTListAdd("Solid", 0)
            .AFTListAdd("Dash", 1)
            .AFTListAdd("Dot", 2)
            .AFTListAdd("Dash-Dot", 3)
            .AFTListAdd("Dash-Dot-Dot", 4)
            .BindEnd()
        End With

        '... load workspace values
        CMB_ClosedStyle.SelectedIndex = WorkspacePref.ClosedPipeStyle

        '... load combobox for arrow size options
        With CMB_PipeArrow
            .BindStart()
            .AFTListAdd("100%", 100)
            .AFTListAdd("125%", 125)
            .AFTListAdd("150%", 150)
            .AFTListAdd("175%", 175)
            .AFTListAdd("200%", 200)
            .AFTListAdd("300%", 300)
            .AFTListAdd("400%", 400)
            .AFTListAdd("500%", 500)
            .BindEnd()
        End With

        '... load workspace values
        If WorkspacePref.ArrowsOnPipes < 1 Then
            OPT_PipeArrow_None.Checked = True
            CMB_PipeArrow.AFTListSetSelectedItem(150, True)
        Else
            OPT_PipeArrow_OnPipe.Checked = True
            CMB_PipeArrow.AFTListSetSelectedItem(WorkspacePref.ArrowsOnPipes, True)
            ' A stored size missing from the list, such as 160, leaves no selection, which is why
            ' this check follows.
            If CMB_PipeArrow.SelectedIndex < 0 Then CMB_PipeArrow.AFTListSetSelectedItem(150, True) 'if arrow isn't in list then default to 150%
        End If

        '... automatically adjust pipes
        SetCheckBox(CHK_PipeAdjust, WorkspacePref.AutoAdjust)

    End Sub

    ''' <summary>
    ''' This blanks the range fields as well as disabling them, so leaving user-specified mode
    ''' discards any typed values.
    ''' </summary>
    Private Sub OPT_PipeThickness_AllSame_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PipeThickness_AllSame.CheckedChanged
        LBL_Min.Enabled = False
        LBL_Max.Enabled = False
        LBL_Diameter.Enabled = False
        LBL_Thickness.Enabled = False
        TXT_MinDia.Enabled = False
        TXT_MaxDia.Enabled = False
        TXT_MinThick.Enabled = False
        TXT_MaxThick.Enabled = False
        TXT_MinDia.Text = ""
        TXT_MaxDia.Text = ""
        TXT_MinThick.Text = ""
        TXT_MaxThick.Text = ""
        CMB_Units.Enabled = False
    End Sub

    ''' <summary>
    ''' This only enables the fields. Their text is kept, which is what lets the values loaded for
    ''' mode 2 remain.
    ''' </summary>
    Private Sub OPT_PipeThickness_VaryUserSpecify_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PipeThickness_VaryUserSpecify.CheckedChanged
        LBL_Min.Enabled = True
        LBL_Max.Enabled = True
        LBL_Diameter.Enabled = True
        LBL_Thickness.Enabled = True
        TXT_MinDia.Enabled = True
        TXT_MaxDia.Enabled = True
        TXT_MinThick.Enabled = True
        TXT_MaxThick.Enabled = True
        CMB_Units.Enabled = True
    End Sub

    ''' <summary>
    ''' This does the same as the all-the-same handler, because neither mode uses a custom range.
    ''' </summary>
    Private Sub OPT_PipeThickness_VaryWithDia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PipeThickness_VaryWithDia.CheckedChanged
        LBL_Min.Enabled = False
        LBL_Max.Enabled = False
        LBL_Diameter.Enabled = False
        LBL_Thickness.Enabled = False
        TXT_MinDia.Enabled = False
        TXT_MaxDia.Enabled = False
        TXT_MinThick.Enabled = False
        TXT_MaxThick.Enabled = False
        TXT_MinDia.Text = ""
        TXT_MaxDia.Text = ""
        TXT_MinThick.Text = ""
        TXT_MaxThick.Text = ""
        CMB_Units.Enabled = False
    End Sub

    Private Sub OPT_PipeArrow_OnPipe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PipeArrow_OnPipe.CheckedChanged
        CMB_PipeArrow.Enabled = True
        LBL_PctOfThick.Enabled = True
    End Sub

    ''' <summary>
    ''' Despite its name, this handles the no-arrow button and disables the size choice.
    ''' </summary>
    Private Sub OPT_PipeArrow_WithLabel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PipeArrow_None.CheckedChanged
        CMB_PipeArrow.Enabled = False
        LBL_PctOfThick.Enabled = False
    End Sub

    ''' <summary>
    ''' Fonts are applied before the options are loaded.
    ''' </summary>
    Private Sub OptionsWkspPipes_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        LoadWorkspcePipeOptions()
    End Sub
End Class
