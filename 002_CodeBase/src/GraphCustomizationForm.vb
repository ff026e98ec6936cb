Imports System.Windows.Forms.DataVisualization.Charting

Friend Class GraphCustomizationForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Guard flag checked by almost every event handler. While it is True, setting a textbox, track
    ''' bar, checkbox or combo box from code changes only the control and never writes back to the
    ''' chart. It starts True so the constructor can fill the controls, and it must be cleared only
    ''' after the last control is set.
    ''' </summary>
    Private Loading As Boolean = True

    'The color to use as a normal textbox background
    Private ReadOnly TextBoxNormalColor As System.Drawing.Color
    'The color to use as a textbox background if the user enters an invalid value
    Private ReadOnly TextBoxErrorColor As System.Drawing.Color

    'The graph to format
    Private ReadOnly Graph As DataVisualization.Charting.Chart
    'If the graph is using a secondary y axis or not
    Private ReadOnly UsingSecondaryAxis As Boolean
    'If the graph is using stacked areas
    Private ReadOnly UsingStackedGraph As Boolean
    'True if both y axes measure the same unit
    Private ReadOnly SameDependentProperties As Boolean

    ''' <summary>
    ''' Multiplier from primary y units to secondary y units. It is only used when both y axes
    ''' measure the same quantity, and it defaults to 1.
    ''' </summary>
    Private ReadOnly ConversionFactor As Double

    Private ReadOnly Title As DataVisualization.Charting.Title
    Private ReadOnly XAxis As DataVisualization.Charting.Axis
    ''' <summary>
    ''' Set only for stacked graphs, and Nothing otherwise. Every use is guarded by
    ''' UsingStackedGraph.
    ''' </summary>
    Private ReadOnly XAxis2 As DataVisualization.Charting.Axis
    Private ReadOnly PrimaryYAxis As DataVisualization.Charting.Axis
    ''' <summary>
    ''' Nothing unless the graph uses a secondary axis.
    ''' </summary>
    Private ReadOnly SecondaryYAxis As DataVisualization.Charting.Axis

    Private ReadOnly PrimarySeries As DataVisualization.Charting.Series
    ''' <summary>
    ''' Nothing unless the graph uses a secondary axis.
    ''' </summary>
    Private ReadOnly SecondarySeries As DataVisualization.Charting.Series

    ''' <summary>
    ''' Selects which title or axis a shared helper acts on.
    ''' </summary>
    Private Enum ChartPropertyEnum
        Title
        XAxis
        PrimaryYAxis
        SecondaryYAxis
    End Enum

    'The default value of each chart property
    Private ReadOnly DefaultTitle As DataVisualization.Charting.Title
    ''' <summary>
    ''' Snapshot of the chart's state when the dialog opened. It is used by autoscale and by Reset
    ''' to Defaults.
    ''' </summary>
    Private ReadOnly DefaultXAxis As DataVisualization.Charting.Axis
    Private ReadOnly DefaultPrimaryYAxis As DataVisualization.Charting.Axis
    ''' <summary>
    ''' Nothing when there is no secondary axis.
    ''' </summary>
    Private ReadOnly DefaultSecondaryYAxis As DataVisualization.Charting.Axis

    Private ReadOnly DefaultPrimarySeries As DataVisualization.Charting.Series
    ''' <summary>
    ''' Nothing when there is no secondary axis, or when both y axes share units.
    ''' </summary>
    Private ReadOnly DefaultSecondarySeries As DataVisualization.Charting.Series

    'Reads the current properties of a chart and updates the form elements with those values
    'graph: The graph to format
    'usingSecondaryAxis: True if the graph is using a secondary y axis, False otherwise
    'usingStackedGraph: True if the graph is using stacked areas, False otherwise
    'sameDependentProperties: True if both y axes share the same units, False otherwise
    'conversionFactor: The conversion factor of the secondary y axis to the primary y axis
    Friend Sub New(ByVal graph As DataVisualization.Charting.Chart, ByVal usingSecondaryAxis As Boolean, ByVal usingStackedGraph As Boolean, ByVal sameDependentProperties As Boolean, Optional ByVal conversionFactor As Double = 1)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CommonControls.SetFonts(Me)

        ' Captured after InitializeComponent, so it holds the designer's background and can be
        ' used to undo the error tint.
        TextBoxNormalColor = TXT_Title.BackColor
        TextBoxErrorColor = Color.MistyRose

        Me.Graph = graph
        Me.UsingSecondaryAxis = usingSecondaryAxis
        Me.UsingStackedGraph = usingStackedGraph
        Me.SameDependentProperties = sameDependentProperties
        Me.ConversionFactor = conversionFactor

        'Get the title
        Title = Graph.Titles(0)
        'Save the default needed values
        DefaultTitle = New DataVisualization.Charting.Title
        ' Only text and font are needed from the title. These snapshot objects are never added to
        ' a chart and serve as value holders for the reset.
        DefaultTitle.Text = Title.Text
        DefaultTitle.Font = Title.Font
        'Update the title dialog boxes
        TXT_Title.Text = DefaultTitle.Text
        ' CInt rounds to even, so a 10.5 pt font shows 10 and 11.5 shows 12. The designer gives
        ' the font size track bars a range of 8..64.
        TB_Title_FontSize.Value = CInt(DefaultTitle.Font.Size)
        LBL_Title_FontSize.Text = TB_Title_FontSize.Value.ToString

        'Create the x axis reference
        XAxis = Graph.ChartAreas("Primary").AxisX

        'If the graph is using stacked graphs, create an additional x reference
        If Me.UsingStackedGraph Then XAxis2 = Graph.ChartAreas("Secondary").AxisX
        'Save the default values
        DefaultXAxis = New DataVisualization.Charting.Axis
        ' For stacked graphs the x axis title is read from the second area, while the x bounds are
        ' always read from the primary area.
        If UsingStackedGraph Then
            DefaultXAxis.Title = XAxis2.Title
            DefaultXAxis.TitleFont = XAxis2.TitleFont
        Else
            DefaultXAxis.Title = XAxis.Title
            DefaultXAxis.TitleFont = XAxis.TitleFont
        End If
        DefaultXAxis.Minimum = XAxis.Minimum
        DefaultXAxis.Maximum = XAxis.Maximum
        DefaultXAxis.Interval = XAxis.Interval
        'Update the x axis dialog boxes
        TXT_XAxis_Title.Text = DefaultXAxis.Title
        TB_XAxis_Title_FontSize.Value = CInt(DefaultXAxis.TitleFont.Size)
        LBL_XAxis_Title_FontSize.Text = TB_XAxis_Title_FontSize.Value.ToString
        ' These implicit Double to String conversions use the current culture, which is the same
        ' culture Double.TryParse reads back.
        TXT_XAxis_Minimum.Text = DefaultXAxis.Minimum
        TXT_XAxis_Maximum.Text = DefaultXAxis.Maximum
        TXT_XAxis_Major.Text = DefaultXAxis.Interval

        'Create the primary y axis and series references
        PrimaryYAxis = Graph.ChartAreas("Primary").AxisY
        ' The chart must contain series and chart areas named exactly "Primary" and, when used,
        ' "Secondary".
        PrimarySeries = Graph.Series("Primary")
        'Save the default values
        DefaultPrimaryYAxis = New DataVisualization.Charting.Axis
        DefaultPrimaryYAxis.Title = PrimaryYAxis.Title
        DefaultPrimaryYAxis.TitleFont = PrimaryYAxis.TitleFont
        DefaultPrimaryYAxis.TitleForeColor = PrimaryYAxis.TitleForeColor
        DefaultPrimaryYAxis.Minimum = PrimaryYAxis.Minimum
        DefaultPrimaryYAxis.Maximum = PrimaryYAxis.Maximum
        DefaultPrimaryYAxis.Interval = PrimaryYAxis.Interval
        DefaultPrimarySeries = New DataVisualization.Charting.Series
        DefaultPrimarySeries.Color = PrimarySeries.Color
        DefaultPrimarySeries.MarkerColor = PrimarySeries.MarkerColor
        DefaultPrimarySeries.MarkerSize = PrimarySeries.MarkerSize
        DefaultPrimarySeries.MarkerStyle = PrimarySeries.MarkerStyle
        'Update the primary y axis dialog boxes
        TXT_PrimaryYAxis_Title.Text = DefaultPrimaryYAxis.Title
        TB_PrimaryYAxis_Title_FontSize.Value = CInt(DefaultPrimaryYAxis.TitleFont.Size)
        LBL_PrimaryYAxis_Title_FontSize.Text = TB_PrimaryYAxis_Title_FontSize.Value.ToString
        TXT_PrimaryYAxis_Minimum.Text = DefaultPrimaryYAxis.Minimum
        TXT_PrimaryYAxis_Maximum.Text = DefaultPrimaryYAxis.Maximum
        TXT_PrimaryYAxis_Major.Text = DefaultPrimaryYAxis.Interval
        'Populate the combo box
        LoadMarkerStyleComboBox(CMB_PrimaryYAxis_MarkerStyle)
        'Display the current setting for marker style
        CMB_PrimaryYAxis_MarkerStyle.AFTListSetSelectedItem(DefaultPrimarySeries.MarkerStyle)
        ' The marker size track bars range over 1..30.
        TB_PrimaryYAxis_MarkerSize.Value = DefaultPrimarySeries.MarkerSize
        LBL_PrimaryYAxis_MarkerSize.Text = TB_PrimaryYAxis_MarkerSize.Value.ToString

        'If the graph is using a secondary y axis, create its respective references
        If usingSecondaryAxis Then
            'Check to see if the graph is using a stacked graph to know how to retrieve the secondary y axis
            If usingStackedGraph Then
                ' A stacked graph keeps its secondary y axis in its own area, while an overlay
                ' uses AxisY2 of the primary area.
                SecondaryYAxis = Graph.ChartAreas("Secondary").AxisY
            Else
                SecondaryYAxis = Graph.ChartAreas("Primary").AxisY2
            End If

            SecondarySeries = Graph.Series("Secondary")

            'Save the default values of the secondary y axis
            DefaultSecondaryYAxis = New DataVisualization.Charting.Axis
            DefaultSecondaryYAxis.Title = SecondaryYAxis.Title
            DefaultSecondaryYAxis.TitleFont = SecondaryYAxis.TitleFont
            DefaultSecondaryYAxis.TitleForeColor = SecondaryYAxis.TitleForeColor
            DefaultSecondaryYAxis.Minimum = SecondaryYAxis.Minimum
            DefaultSecondaryYAxis.Maximum = SecondaryYAxis.Maximum
            DefaultSecondaryYAxis.Interval = SecondaryYAxis.Interval
            'Update the secondary y axis dialog boxes
            TXT_SecondaryYAxis_Title.Text = DefaultSecondaryYAxis.Title
            TB_SecondaryYAxis_Title_FontSize.Value = CInt(DefaultSecondaryYAxis.TitleFont.Size)
            LBL_SecondaryYAxis_Title_FontSize.Text = TB_SecondaryYAxis_Title_FontSize.Value.ToString
            TXT_SecondaryYAxis_Minimum.Text = DefaultSecondaryYAxis.Minimum
            TXT_SecondaryYAxis_Maximum.Text = DefaultSecondaryYAxis.Maximum
            TXT_SecondaryYAxis_Major.Text = DefaultSecondaryYAxis.Interval

            ' With shared units the secondary series keeps the primary series' marker settings
            ' from this form. Its defaults are not captured, so DefaultSecondarySeries stays
            ' Nothing.
            If sameDependentProperties Then
                'Disable and hide the secondary y axis marker style and color elements
                CMB_SecondaryYAxis_MarkerStyle.Enabled = False
                CMB_SecondaryYAxis_MarkerStyle.Visible = False
                ' Set while Loading is True, so the ValueChanged handler does not write to
                ' SecondarySeries.
                TB_SecondaryYAxis_MarkerSize.Value = TB_SecondaryYAxis_MarkerSize.Minimum
                TB_SecondaryYAxis_MarkerSize.Enabled = False
                TB_SecondaryYAxis_MarkerSize.Visible = False
                BTN_SecondaryYAxis_Color.Enabled = False
                BTN_SecondaryYAxis_Color.Visible = False
                LBL_SecondaryYAxis_MarkerSize.Visible = False
            Else
                'Save the default values
                DefaultSecondarySeries = New DataVisualization.Charting.Series
                DefaultSecondarySeries.Color = SecondarySeries.Color
                DefaultSecondarySeries.MarkerColor = SecondarySeries.MarkerColor
                DefaultSecondarySeries.MarkerSize = SecondarySeries.MarkerSize
                DefaultSecondarySeries.MarkerStyle = SecondarySeries.MarkerStyle
                'Update the secondary y axis marker style and size dialog boxes
                'Populate the combo box
                LoadMarkerStyleComboBox(CMB_SecondaryYAxis_MarkerStyle)
                'Display the current setting for the marker style
                CMB_SecondaryYAxis_MarkerStyle.AFTListSetSelectedItem(DefaultSecondarySeries.MarkerStyle)
                TB_SecondaryYAxis_MarkerSize.Value = DefaultSecondarySeries.MarkerSize
                LBL_SecondaryYAxis_MarkerSize.Text = TB_SecondaryYAxis_MarkerSize.Value.ToString
            End If
        Else
            'The graph is not using a secondary y axis
            'Disable and hide the secondary y axis label and font size elements
            TXT_SecondaryYAxis_Title.Enabled = False
            TXT_SecondaryYAxis_Title.Visible = False
            ' Set while Loading is True, so ChangeLabelFontSize returns early and SecondaryYAxis,
            ' which is Nothing on this path, is never touched.
            TB_SecondaryYAxis_Title_FontSize.Value = TB_SecondaryYAxis_Title_FontSize.Minimum
            TB_SecondaryYAxis_Title_FontSize.Enabled = False
            TB_SecondaryYAxis_Title_FontSize.Visible = False
            LBL_SecondaryYAxis_Title_FontSize.Visible = False
            ' The leading spaces keep this label about as wide as "Y-Axis 1:", so its text still
            ' ends beside the fields.
            LBL_PrimaryYAxis_Title.Text = "   Y-Axis:"
            LBL_SecondaryYAxis_Title.Visible = False
            'Disable and hide the secondary y axis bounds elements
            CHK_SecondaryYAxis_AutoScale.Enabled = False
            CHK_SecondaryYAxis_AutoScale.Visible = False
            CMB_SecondaryYAxis_MarkerStyle.Enabled = False
            CMB_SecondaryYAxis_MarkerStyle.Visible = False
            TB_SecondaryYAxis_MarkerSize.Value = TB_SecondaryYAxis_MarkerSize.Minimum
            TB_SecondaryYAxis_MarkerSize.Enabled = False
            TB_SecondaryYAxis_MarkerSize.Visible = False
            LBL_SecondaryYAxis_MarkerSize.Visible = False
            LBL_SecondaryYAxis_Bounds.Visible = False
            LBL_PrimaryYAxis_Bounds.Text = "   Y-Axis:"
            BTN_SecondaryYAxis_Color.Enabled = False
            BTN_SecondaryYAxis_Color.Visible = False
            TXT_SecondaryYAxis_Minimum.Visible = False
            TXT_SecondaryYAxis_Maximum.Visible = False
            TXT_SecondaryYAxis_Major.Visible = False
            CHK_PrimaryYAxis_AutoScale.Height -= 8
        End If

        'Update the autoscale checkboxes
        CHK_XAxis_AutoScale.Checked = True

        ' With shared units one combined checkbox replaces the two separate ones. The separate
        ' ones stay unchecked and disabled.
        If sameDependentProperties Then
            'Disable and hide other autoscale checkboxes
            CHK_PrimaryYAxis_AutoScale.Visible = False
            CHK_SecondaryYAxis_AutoScale.Visible = False
            CHK_PrimaryYAxis_AutoScale.Enabled = False
            CHK_SecondaryYAxis_AutoScale.Enabled = False

            'Enable the combination y axis checkbox
            CHK_YAxis_AutoScale.Enabled = True
            ' Checked while Loading is True, so its handler does not run now. Starting autoscaled
            ' means the textboxes begin disabled, as set below.
            CHK_YAxis_AutoScale.Checked = True
            CHK_YAxis_AutoScale.Visible = True
        Else
            CHK_PrimaryYAxis_AutoScale.Enabled = True
            CHK_PrimaryYAxis_AutoScale.Checked = True
            CHK_PrimaryYAxis_AutoScale.Visible = True
            'Check if the graph is using a secondary y axis
            If usingSecondaryAxis Then
                CHK_SecondaryYAxis_AutoScale.Enabled = True
                CHK_SecondaryYAxis_AutoScale.Checked = True
                CHK_SecondaryYAxis_AutoScale.Visible = True
            End If

            ' Disable and hide the combination y axis checkbox
            CHK_YAxis_AutoScale.Visible = False
            CHK_YAxis_AutoScale.Enabled = False
        End If

        'Disable the x axis textboxes
        EnableTextBoxes(ChartPropertyEnum.XAxis, False)
        'Disable the primary y axis textboxes
        EnableTextBoxes(ChartPropertyEnum.PrimaryYAxis, False)
        'Disable the secondary y axis textboxes
        EnableTextBoxes(ChartPropertyEnum.SecondaryYAxis, False)

        ' Cleared last: from here on, control changes are user edits and go to the chart.
        Loading = False
    End Sub

    'Populates the combo box with possible marker styles
    'comboBox: The combo box to populate with info
    Private Sub LoadMarkerStyleComboBox(ByVal comboBox As AFTComboBox)
        comboBox.BindStart()

        'Add items in a specific order
        comboBox.AFTListAdd("None", MarkerStyle.None)
        comboBox.AFTListAdd("Circle", MarkerStyle.Circle)
        comboBox.AFTListAdd("Cross", MarkerStyle.Cross)
        comboBox.AFTListAdd("Diamond", MarkerStyle.Diamond)
        comboBox.AFTListAdd("Square", MarkerStyle.Square)
        comboBox.AFTListAdd("Star (4-pointed)", MarkerStyle.Star4)
        comboBox.AFTListAdd("Star (5-pointed)", MarkerStyle.Star5)
        comboBox.AFTListAdd("Star (6-pointed)", MarkerStyle.Star6)
        comboBox.AFTListAdd("Star (10-pointed)", MarkerStyle.Star10)
        comboBox.AFTListAdd("Triangle", MarkerStyle.Triangle)

        comboBox.BindEnd()

        'Set the selected index
        comboBox.SelectedIndex = 0

        'Get the default dropdown width
        Dim g As System.Drawing.Graphics = Me.CreateGraphics
        ' The width fits the longest label plus two wide characters of margin.
        comboBox.DropDownWidth = CInt(g.MeasureString("Star (10-pointed)" & "WW", comboBox.Font).Width)
        g.Dispose()
    End Sub

    'Enables or disables autoscaling for the x axis
    Private Sub CHK_XAxis_AutoScale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_XAxis_AutoScale.CheckedChanged
        ' Checking restores the opening bounds and interval. Unchecking applies whatever the
        ' textboxes hold, each validated against the axis's current values.
        If Loading Then Exit Sub
        'If the checkbox is checked, disable and reset the x axis textboxes
        If CHK_XAxis_AutoScale.Checked Then
            EnableTextBoxes(ChartPropertyEnum.XAxis, False)
            XAxis.Minimum = DefaultXAxis.Minimum
            XAxis.Maximum = DefaultXAxis.Maximum
            XAxis.Interval = DefaultXAxis.Interval
        Else
            'X Axis
            EnableTextBoxes(ChartPropertyEnum.XAxis, True)
            ' The minimum is checked against the current maximum first, then the maximum against
            ' the new minimum.
            XAxis.Minimum = ParseMinimum(XAxis, TXT_XAxis_Minimum)
            XAxis.Maximum = ParseMaximum(XAxis, TXT_XAxis_Maximum)
            XAxis.Interval = ParseXAxisMajor()
        End If

        If UsingStackedGraph Then
            XAxis2.Minimum = XAxis.Minimum
            XAxis2.Maximum = XAxis.Maximum
            XAxis2.Interval = XAxis.Interval
        End If
    End Sub

    'Enables or disables autoscaling for the primary y axis
    Private Sub CHK_PrimaryYAxis_AutoScale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_PrimaryYAxis_AutoScale.CheckedChanged
        If Loading Then Exit Sub
        'If the checkbox is checked, disable and reset the primary y axis textboxes
        If CHK_PrimaryYAxis_AutoScale.Checked Then
            EnableTextBoxes(ChartPropertyEnum.PrimaryYAxis, False)
            PrimaryYAxis.Minimum = DefaultPrimaryYAxis.Minimum
            PrimaryYAxis.Maximum = DefaultPrimaryYAxis.Maximum
            'Check to see if the graph is using a stacked or secondary y axis
            If UsingSecondaryAxis AndAlso Not UsingStackedGraph Then
                'Check to see if the secondary y axis should be autoscaled 
                If CHK_SecondaryYAxis_AutoScale.Checked Then
                    ' Both axes are automatic again, so both get their original intervals back
                    ' together.
                    PrimaryYAxis.Interval = DefaultPrimaryYAxis.Interval
                    SecondaryYAxis.Interval = DefaultSecondaryYAxis.Interval
                Else
                    'If the secondary y axes is not autoscaled, then calculate the primary y interval based on the primary y range and secondary y interval
                    PrimaryYAxis.Interval = CalculateInterval(SecondaryYAxis, PrimaryYAxis)
                End If
            Else
                'The graph is using a stacked graph, so the secondary y axis is not a factor
                PrimaryYAxis.Interval = DefaultPrimaryYAxis.Interval
            End If
        Else
            EnableTextBoxes(ChartPropertyEnum.PrimaryYAxis, True)
            'Primary Y Axis
            PrimaryYAxis.Minimum = ParseMinimum(PrimaryYAxis, TXT_PrimaryYAxis_Minimum)
            PrimaryYAxis.Maximum = ParseMaximum(PrimaryYAxis, TXT_PrimaryYAxis_Maximum)
            PrimaryYAxis.Interval = ParsePrimaryYAxisMajor()
            'Check to see if the graph is using a stacked or secondary y axis
            If UsingSecondaryAxis AndAlso Not UsingStackedGraph Then
                'Check to see if the secondary y axis should be autoscaled
                If CHK_SecondaryYAxis_AutoScale.Checked Then
                    ' The primary bounds are now manual, and the autoscaled secondary axis is
                    ' given a matching interval count.
                    SecondaryYAxis.Interval = CalculateInterval(PrimaryYAxis, SecondaryYAxis)
                End If
            End If
        End If
    End Sub

    'Enables or disables autoscaling for the secondary y axis
    Private Sub CHK_SecondaryYAxis_AutoScale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_SecondaryYAxis_AutoScale.CheckedChanged
        If Loading Then Exit Sub
        'If the checkbox is checked, disable and reset the secondary y axis textboxes
        If CHK_SecondaryYAxis_AutoScale.Checked Then
            EnableTextBoxes(ChartPropertyEnum.SecondaryYAxis, False)
            SecondaryYAxis.Minimum = DefaultSecondaryYAxis.Minimum
            SecondaryYAxis.Maximum = DefaultSecondaryYAxis.Maximum
            'Check to see if the graph is using a stacked or secondary y axis
            If UsingStackedGraph Then
                SecondaryYAxis.Interval = DefaultSecondaryYAxis.Interval
            Else
                'Check to see if the primary y axis should be autoscaled
                If CHK_PrimaryYAxis_AutoScale.Checked Then
                    SecondaryYAxis.Interval = DefaultSecondaryYAxis.Interval
                    PrimaryYAxis.Interval = DefaultPrimaryYAxis.Interval
                Else
                    'If the primary y axes is not autoscaled, then calculate the secondary y interval based on the secondary y range and primary y interval
                    SecondaryYAxis.Interval = CalculateInterval(PrimaryYAxis, SecondaryYAxis)
                End If
            End If
        Else
            'Secondary Y Axis
            EnableTextBoxes(ChartPropertyEnum.SecondaryYAxis, True)
            SecondaryYAxis.Minimum = ParseMinimum(SecondaryYAxis, TXT_SecondaryYAxis_Minimum)
            SecondaryYAxis.Maximum = ParseMaximum(SecondaryYAxis, TXT_SecondaryYAxis_Maximum)
            SecondaryYAxis.Interval = ParseSecondaryYAxisMajor()
            'Check to see if the primary y axis interval should be computed based on secondary
            'y axis interval
            If Not UsingStackedGraph AndAlso CHK_PrimaryYAxis_AutoScale.Checked Then
                ' The primary axis stays autoscaled in range but takes the manual secondary axis's
                ' interval count.
                PrimaryYAxis.Interval = CalculateInterval(SecondaryYAxis, PrimaryYAxis)
            End If
        End If
    End Sub

    'Enables or disables autoscaling for both y axes together
    Private Sub CHK_YAxis_AutoScale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_YAxis_AutoScale.CheckedChanged
        ' This combined box is the only visible y autoscale control when both axes share units, so
        ' it drives both axes at once.
        If Loading Then Exit Sub
        'If the checkbox is checked, disable and reset the y axis textboxes
        If CHK_YAxis_AutoScale.Checked Then
            EnableTextBoxes(ChartPropertyEnum.PrimaryYAxis, False)
            PrimaryYAxis.Maximum = DefaultPrimaryYAxis.Maximum
            PrimaryYAxis.Minimum = DefaultPrimaryYAxis.Minimum
            PrimaryYAxis.Interval = DefaultPrimaryYAxis.Interval
            'Check if the graph is using a secondary y axis
            If UsingSecondaryAxis Then
                EnableTextBoxes(ChartPropertyEnum.SecondaryYAxis, False)
                SecondaryYAxis.Maximum = DefaultSecondaryYAxis.Maximum
                SecondaryYAxis.Minimum = DefaultSecondaryYAxis.Minimum
                SecondaryYAxis.Interval = DefaultSecondaryYAxis.Interval
            End If
        Else
            EnableTextBoxes(ChartPropertyEnum.PrimaryYAxis, True)
            PrimaryYAxis.Maximum = ParseMaximum(PrimaryYAxis, TXT_PrimaryYAxis_Maximum)
            PrimaryYAxis.Minimum = ParseMinimum(PrimaryYAxis, TXT_PrimaryYAxis_Minimum)
            PrimaryYAxis.Interval = ParsePrimaryYAxisMajor()
            'Check if the graph is using a secondary y axis
            If UsingSecondaryAxis Then
                EnableTextBoxes(ChartPropertyEnum.SecondaryYAxis, True)
                SecondaryYAxis.Maximum = ParseMaximum(SecondaryYAxis, TXT_SecondaryYAxis_Maximum)
                SecondaryYAxis.Minimum = ParseMinimum(SecondaryYAxis, TXT_SecondaryYAxis_Minimum)
                SecondaryYAxis.Interval = ParseSecondaryYAxisMajor()
            End If
        End If
    End Sub

    'Closes the graph customization dialog box
    Private Sub BTN_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Close.Click
        ' Hide does not dispose the form, so the chart references and the captured defaults remain
        ' for a later showing.
        Me.Hide()
    End Sub

    'Changes the label
    'labelType: The chart property to change
    'text: The final string value of the chart property
    Private Sub ChangeLabelText(ByVal labelType As ChartPropertyEnum, ByVal text As String)
        ' TextChanged also fires when the constructor or reset fills the title boxes. Those writes
        ' must not reach the chart.
        If Loading Then Exit Sub
        Select Case labelType
            Case ChartPropertyEnum.Title
                Title.Text = text
            Case ChartPropertyEnum.XAxis
                If UsingStackedGraph Then
                    XAxis2.Title = text
                Else
                    XAxis.Title = text
                End If
            Case ChartPropertyEnum.PrimaryYAxis
                PrimaryYAxis.Title = text
            Case ChartPropertyEnum.SecondaryYAxis
                SecondaryYAxis.Title = text
        End Select
    End Sub

    'Changes the title
    Private Sub TXT_Title_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_Title.TextChanged
        ' The chart receives trimmed text, while the textbox keeps exactly what was typed.
        ChangeLabelText(ChartPropertyEnum.Title, TXT_Title.Text.Trim)
    End Sub

    'Changes the x axis
    Private Sub TXT_XAxis_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_XAxis_Title.TextChanged
        ChangeLabelText(ChartPropertyEnum.XAxis, TXT_XAxis_Title.Text.Trim)
    End Sub

    'Changes the primary y axis
    Private Sub TXT_PrimaryYAxis_Title_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_PrimaryYAxis_Title.TextChanged
        ChangeLabelText(ChartPropertyEnum.PrimaryYAxis, TXT_PrimaryYAxis_Title.Text.Trim)
    End Sub

    'Changes the secondary y axis
    Private Sub TXT_SecondaryYAxis_Title_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_SecondaryYAxis_Title.TextChanged
        ChangeLabelText(ChartPropertyEnum.SecondaryYAxis, TXT_SecondaryYAxis_Title.Text.Trim)
    End Sub

    'Resets all formatting values to their original default values
    Private Sub BTN_ResetToDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ResetToDefaults.Click
        Dim Msg As String
        Dim UserChoice As MsgBoxResult

        Msg = "Are you sure you want to reset to the default settings?"
        UserChoice = MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
        ' A YesNo box returns only Yes or No, so anything but No proceeds.
        If UserChoice = MsgBoxResult.No Then Exit Sub

        ' Every control below is set while Loading is True, so no handler re-applies the values.
        ' The autoscale checkboxes end checked without running their handlers, and their effect is
        ' reproduced directly by the default assignments.
        Loading = True

        'Reset the title values
        Title.Text = DefaultTitle.Text
        ' Fonts are only ever replaced with a New Font in this form, never altered in place, so
        ' the saved default is still the opening font.
        Title.Font = DefaultTitle.Font

        'Update title dialog boxes
        TXT_Title.Text = DefaultTitle.Text
        TB_Title_FontSize.Value = CInt(DefaultTitle.Font.Size)
        LBL_Title_FontSize.Text = TB_Title_FontSize.Value.ToString

        'Reset the x axis values
        If UsingStackedGraph Then
            XAxis2.Title = DefaultXAxis.Title
            XAxis2.TitleFont = DefaultXAxis.TitleFont
            XAxis2.Minimum = DefaultXAxis.Minimum
            XAxis2.Maximum = DefaultXAxis.Maximum
            XAxis2.Interval = DefaultXAxis.Interval
        Else
            XAxis.Title = DefaultXAxis.Title
            XAxis.TitleFont = DefaultXAxis.TitleFont
        End If
        XAxis.Minimum = DefaultXAxis.Minimum
        XAxis.Maximum = DefaultXAxis.Maximum
        XAxis.Interval = DefaultXAxis.Interval

        'Update the x axis dialog boxes
        TXT_XAxis_Title.Text = DefaultXAxis.Title
        TB_XAxis_Title_FontSize.Value = CInt(DefaultXAxis.TitleFont.Size)
        LBL_XAxis_Title_FontSize.Text = TB_XAxis_Title_FontSize.Value.ToString
        TXT_XAxis_Minimum.Text = DefaultXAxis.Minimum
        TXT_XAxis_Maximum.Text = DefaultXAxis.Maximum
        TXT_XAxis_Major.Text = DefaultXAxis.Interval
        CHK_XAxis_AutoScale.Checked = True
        EnableTextBoxes(ChartPropertyEnum.XAxis, False)

        'Reset the primary y axis values
        PrimaryYAxis.Title = DefaultPrimaryYAxis.Title
        PrimaryYAxis.TitleFont = DefaultPrimaryYAxis.TitleFont
        PrimaryYAxis.TitleForeColor = DefaultPrimaryYAxis.TitleForeColor
        PrimaryYAxis.Minimum = DefaultPrimaryYAxis.Minimum
        PrimaryYAxis.Maximum = DefaultPrimaryYAxis.Maximum
        PrimaryYAxis.Interval = DefaultPrimaryYAxis.Interval

        PrimarySeries.Color = DefaultPrimarySeries.Color
        PrimarySeries.MarkerColor = DefaultPrimarySeries.MarkerColor
        PrimarySeries.MarkerSize = DefaultPrimarySeries.MarkerSize
        PrimarySeries.MarkerStyle = DefaultPrimarySeries.MarkerStyle

        'Update the primary y axis dialog boxes
        TXT_PrimaryYAxis_Title.Text = DefaultPrimaryYAxis.Title
        TB_PrimaryYAxis_Title_FontSize.Value = CInt(DefaultPrimaryYAxis.TitleFont.Size)
        LBL_PrimaryYAxis_Title_FontSize.Text = TB_PrimaryYAxis_Title_FontSize.Value.ToString
        TXT_PrimaryYAxis_Minimum.Text = DefaultPrimaryYAxis.Minimum
        TXT_PrimaryYAxis_Maximum.Text = DefaultPrimaryYAxis.Maximum
        TXT_PrimaryYAxis_Major.Text = DefaultPrimaryYAxis.Interval
        CMB_PrimaryYAxis_MarkerStyle.AFTListSetSelectedItem(DefaultPrimarySeries.MarkerStyle)
        TB_PrimaryYAxis_MarkerSize.Value = DefaultPrimarySeries.MarkerSize
        LBL_PrimaryYAxis_MarkerSize.Text = TB_PrimaryYAxis_MarkerSize.Value.ToString
        If SameDependentProperties Then
            CHK_YAxis_AutoScale.Checked = True
        Else
            CHK_PrimaryYAxis_AutoScale.Checked = True
        End If
        EnableTextBoxes(ChartPropertyEnum.PrimaryYAxis, False)

        'Reset the secondary y axis values
        If UsingSecondaryAxis Then
            SecondaryYAxis.Title = DefaultSecondaryYAxis.Title
            SecondaryYAxis.TitleFont = DefaultSecondaryYAxis.TitleFont
            SecondaryYAxis.TitleForeColor = DefaultSecondaryYAxis.TitleForeColor
            SecondaryYAxis.Minimum = DefaultSecondaryYAxis.Minimum
            SecondaryYAxis.Maximum = DefaultSecondaryYAxis.Maximum
            SecondaryYAxis.Interval = DefaultSecondaryYAxis.Interval

            'Update the secondary y axis dialog boxes
            TXT_SecondaryYAxis_Title.Text = DefaultSecondaryYAxis.Title
            TB_SecondaryYAxis_Title_FontSize.Value = CInt(DefaultSecondaryYAxis.TitleFont.Size)
            LBL_SecondaryYAxis_Title_FontSize.Text = TB_SecondaryYAxis_Title_FontSize.Value.ToString
            TXT_SecondaryYAxis_Minimum.Text = DefaultSecondaryYAxis.Minimum
            TXT_SecondaryYAxis_Maximum.Text = DefaultSecondaryYAxis.Maximum
            TXT_SecondaryYAxis_Major.Text = DefaultSecondaryYAxis.Interval

            ' DefaultSecondarySeries exists only when the units differ, which matches the
            ' constructor.
            If Not SameDependentProperties Then
                SecondarySeries.Color = DefaultSecondarySeries.Color
                SecondarySeries.MarkerColor = DefaultSecondarySeries.MarkerColor
                SecondarySeries.MarkerSize = DefaultSecondarySeries.MarkerSize
                SecondarySeries.MarkerStyle = DefaultSecondarySeries.MarkerStyle

                'Update the secondary y axis marker style and size dialog box
                CMB_SecondaryYAxis_MarkerStyle.AFTListSetSelectedItem(DefaultSecondarySeries.MarkerStyle)
                TB_SecondaryYAxis_MarkerSize.Value = DefaultSecondarySeries.MarkerSize
                LBL_SecondaryYAxis_MarkerSize.Text = TB_SecondaryYAxis_MarkerSize.Value.ToString
            End If

            If Not SameDependentProperties Then CHK_SecondaryYAxis_AutoScale.Checked = True
            EnableTextBoxes(ChartPropertyEnum.SecondaryYAxis, False)
        End If

        ' Handlers respond to the user again only after every control matches the defaults.
        Loading = False
    End Sub

    'Checks to see if the minimum textbox has changed and if its value is valid.
    'If valid, the value is returned
    'If invalid, the value from the chart base class
    Private Function ParseMinimum(ByVal axis As DataVisualization.Charting.Axis, ByVal textBox As TextBox) As Double
        'Get the value from the chart in case the textbox value is invalid
        Dim axisMinimum As Double = axis.Minimum
        Dim value As Double

        ' Rejects empty, non-numeric, or not-below-maximum text, tints the box and keeps the
        ' axis's current minimum. With a maximum of 100, "100" is rejected and "99.5" is accepted.
        ' Double.TryParse reads the text in the current culture.
        If String.IsNullOrWhiteSpace(textBox.Text) = False AndAlso Double.TryParse(textBox.Text, value) AndAlso value < axis.Maximum Then
            textBox.BackColor = TextBoxNormalColor
            Return value
        Else
            textBox.BackColor = TextBoxErrorColor
            Return axisMinimum
        End If
    End Function

    'Checks to see if the maximum textbox has changed and if its value is valid.
    'If valid, the value is returned
    'If invalid, the value from the chart base class
    Private Function ParseMaximum(ByVal axis As DataVisualization.Charting.Axis, ByVal textBox As TextBox) As Double
        'Get the value from the chart in case the textbox value is invalid
        Dim axisMaximum As Double = axis.Maximum
        Dim value As Double

        ' Mirror of ParseMinimum. The value must be strictly above the axis's current minimum,
        ' otherwise the current maximum is kept.
        If String.IsNullOrWhiteSpace(textBox.Text) = False AndAlso Double.TryParse(textBox.Text, value) AndAlso value > axis.Minimum Then
            textBox.BackColor = TextBoxNormalColor
            Return value
        Else
            textBox.BackColor = TextBoxErrorColor
            Return axisMaximum
        End If
    End Function

    'Checks to see if the x axis major textbox has changed and if its value is valid.
    'If valid, the value is returned
    'If invalid, the value from the chart base class
    Private Function ParseXAxisMajor() As Double
        'Get the value from the chart in case the textbox value is invalid
        Dim xAxisMajor As Double = XAxis.Interval
        Dim value As Double

        ' The major must be positive and no larger than the whole range. For 0..50, a value of 50
        ' is accepted, while 0 and 60 are rejected and the current interval is kept.
        If String.IsNullOrWhiteSpace(TXT_XAxis_Major.Text) = False AndAlso Double.TryParse(TXT_XAxis_Major.Text, value) AndAlso value > 0 AndAlso value <= XAxis.Maximum - XAxis.Minimum Then
            TXT_XAxis_Major.BackColor = TextBoxNormalColor
            Return value
        Else
            TXT_XAxis_Major.BackColor = TextBoxErrorColor
            Return xAxisMajor
        End If
    End Function

    'Checks to see if the primary y axis major textbox has changed and if its value is valid.
    'If valid, the value is returned
    'If invalid, the value from the chart base class
    Private Function ParsePrimaryYAxisMajor() As Double
        'Get the value from the chart in case the textbox value is invalid
        Dim primaryYAxisMajor As Double = PrimaryYAxis.Interval
        Dim value As Double

        If String.IsNullOrWhiteSpace(TXT_PrimaryYAxis_Major.Text) = False AndAlso Double.TryParse(TXT_PrimaryYAxis_Major.Text, value) AndAlso value > 0 AndAlso value <= PrimaryYAxis.Maximum - PrimaryYAxis.Minimum Then
            TXT_PrimaryYAxis_Major.BackColor = TextBoxNormalColor
            Return value
        Else
            TXT_PrimaryYAxis_Major.BackColor = TextBoxErrorColor
            Return primaryYAxisMajor
        End If
    End Function

    'Checks to see if the secondary y axis major textbox has changed and if its value is valid.
    'If valid, the value is returned
    'If invalid, the value from the chart base class
    Private Function ParseSecondaryYAxisMajor() As Double
        'Get the value from the chart in case the textbox value is invalid
        Dim secondaryYAxisMajor As Double = SecondaryYAxis.Interval
        Dim value As Double

        If String.IsNullOrWhiteSpace(TXT_SecondaryYAxis_Major.Text) = False AndAlso Double.TryParse(TXT_SecondaryYAxis_Major.Text, value) AndAlso value > 0 AndAlso value <= SecondaryYAxis.Maximum - SecondaryYAxis.Minimum Then
            TXT_SecondaryYAxis_Major.BackColor = TextBoxNormalColor
            Return value
        Else
            TXT_SecondaryYAxis_Major.BackColor = TextBoxErrorColor
            Return secondaryYAxisMajor
        End If
    End Function

    'Parse the new minimum for the x axis
    Private Sub TXT_XAxis_Minimum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_XAxis_Minimum.TextChanged
        If Loading Then Exit Sub

        ' The field being edited is parsed first, against the other bound's current value. The
        ' other bound is then re-checked against the new one, so its error tint follows. The major
        ' is parsed last, so its range check uses the final bounds. The sibling handlers keep the
        ' same pattern, with their own field first.
        XAxis.Minimum = ParseMinimum(XAxis, TXT_XAxis_Minimum)
        XAxis.Maximum = ParseMaximum(XAxis, TXT_XAxis_Maximum)
        XAxis.Interval = ParseXAxisMajor()

        ' Both areas of a stacked graph show the same x range and interval.
        If UsingStackedGraph Then
            XAxis2.Minimum = XAxis.Minimum
            XAxis2.Maximum = XAxis.Maximum
            XAxis2.Interval = XAxis.Interval
        End If
    End Sub

    'Parse the new maximum for the x axis
    Private Sub TXT_XAxis_Maximum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_XAxis_Maximum.TextChanged
        If Loading Then Exit Sub

        XAxis.Maximum = ParseMaximum(XAxis, TXT_XAxis_Maximum)
        XAxis.Minimum = ParseMinimum(XAxis, TXT_XAxis_Minimum)
        XAxis.Interval = ParseXAxisMajor()

        If UsingStackedGraph Then
            XAxis2.Maximum = XAxis.Maximum
            XAxis2.Minimum = XAxis.Minimum
            XAxis2.Interval = XAxis.Interval
        End If
    End Sub

    'Parse the new major for the x axis
    Private Sub TXT_XAxis_Major_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_XAxis_Major.TextChanged
        If Loading Then Exit Sub

        XAxis.Interval = ParseXAxisMajor()
        XAxis.Minimum = ParseMinimum(XAxis, TXT_XAxis_Minimum)
        XAxis.Maximum = ParseMaximum(XAxis, TXT_XAxis_Maximum)

        If UsingStackedGraph Then
            XAxis2.Interval = XAxis.Interval
            XAxis2.Minimum = XAxis.Minimum
            XAxis2.Maximum = XAxis.Maximum
        End If
    End Sub

    'Parse the new minimum for the primary y axis
    Private Sub TXT_PrimaryYAxis_Minimum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_PrimaryYAxis_Minimum.TextChanged
        If Loading Then Exit Sub

        PrimaryYAxis.Minimum = ParseMinimum(PrimaryYAxis, TXT_PrimaryYAxis_Minimum)
        PrimaryYAxis.Maximum = ParseMaximum(PrimaryYAxis, TXT_PrimaryYAxis_Maximum)
        PrimaryYAxis.Interval = ParsePrimaryYAxisMajor()

        ' The label number format depends on the visible range, so it is recomputed after every
        ' bound change.
        CalculateAxisNumberFormat(PrimaryYAxis)

        ' When both axes share units, the secondary bound and interval are derived from the
        ' primary through the conversion factor. Otherwise only the secondary interval is
        ' recomputed, so both axes keep the same number of gridlines.
        If SameDependentProperties Then
            ConvertYAxisMinimum(ChartPropertyEnum.SecondaryYAxis)
            ConvertYAxisInterval(ChartPropertyEnum.SecondaryYAxis)
            CalculateAxisNumberFormat(SecondaryYAxis)
        ElseIf UsingSecondaryAxis Then
            UpdateYAxisInterval(ChartPropertyEnum.SecondaryYAxis)
        End If
    End Sub

    'Parse the new maximum for the primary y axis
    Private Sub TXT_PrimaryYAxis_Maximum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_PrimaryYAxis_Maximum.TextChanged
        If Loading Then Exit Sub

        PrimaryYAxis.Maximum = ParseMaximum(PrimaryYAxis, TXT_PrimaryYAxis_Maximum)
        PrimaryYAxis.Minimum = ParseMinimum(PrimaryYAxis, TXT_PrimaryYAxis_Minimum)
        PrimaryYAxis.Interval = ParsePrimaryYAxisMajor()

        CalculateAxisNumberFormat(PrimaryYAxis)

        If SameDependentProperties Then
            ConvertYAxisMaximum(ChartPropertyEnum.SecondaryYAxis)
            ConvertYAxisInterval(ChartPropertyEnum.SecondaryYAxis)
            CalculateAxisNumberFormat(SecondaryYAxis)
        ElseIf UsingSecondaryAxis Then
            UpdateYAxisInterval(ChartPropertyEnum.SecondaryYAxis)
        End If
    End Sub

    'Parse the new major for the primary y axis
    Private Sub TXT_PrimaryYAxis_Major_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_PrimaryYAxis_Major.TextChanged
        If Loading Then Exit Sub

        PrimaryYAxis.Interval = ParsePrimaryYAxisMajor()
        PrimaryYAxis.Minimum = ParseMinimum(PrimaryYAxis, TXT_PrimaryYAxis_Minimum)
        PrimaryYAxis.Maximum = ParseMaximum(PrimaryYAxis, TXT_PrimaryYAxis_Maximum)

        CalculateAxisNumberFormat(PrimaryYAxis)

        If SameDependentProperties Then
            ConvertYAxisInterval(ChartPropertyEnum.SecondaryYAxis)
            CalculateAxisNumberFormat(SecondaryYAxis)
        ElseIf UsingSecondaryAxis Then
            UpdateYAxisInterval(ChartPropertyEnum.SecondaryYAxis)
        End If
    End Sub

    'Parse the new minimum for the secondary y axis
    Private Sub TXT_SecondaryYAxis_Minimum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_SecondaryYAxis_Minimum.TextChanged
        If Loading Then Exit Sub

        SecondaryYAxis.Minimum = ParseMinimum(SecondaryYAxis, TXT_SecondaryYAxis_Minimum)
        SecondaryYAxis.Maximum = ParseMaximum(SecondaryYAxis, TXT_SecondaryYAxis_Maximum)
        SecondaryYAxis.Interval = ParseSecondaryYAxisMajor()

        CalculateAxisNumberFormat(SecondaryYAxis)

        If SameDependentProperties Then
            ' Same linkage in the opposite direction: the primary axis follows the secondary one.
            ConvertYAxisMinimum(ChartPropertyEnum.PrimaryYAxis)
            ConvertYAxisInterval(ChartPropertyEnum.PrimaryYAxis)
            CalculateAxisNumberFormat(PrimaryYAxis)
        Else
            UpdateYAxisInterval(ChartPropertyEnum.PrimaryYAxis)
        End If
    End Sub

    'Parse the new maximum for the secondary y axis
    Private Sub TXT_SecondaryYAxis_Maximum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_SecondaryYAxis_Maximum.TextChanged
        If Loading Then Exit Sub

        SecondaryYAxis.Maximum = ParseMaximum(SecondaryYAxis, TXT_SecondaryYAxis_Maximum)
        SecondaryYAxis.Minimum = ParseMinimum(SecondaryYAxis, TXT_SecondaryYAxis_Minimum)
        SecondaryYAxis.Interval = ParseSecondaryYAxisMajor()

        CalculateAxisNumberFormat(SecondaryYAxis)

        If SameDependentProperties Then
            ConvertYAxisMaximum(ChartPropertyEnum.PrimaryYAxis)
            ConvertYAxisInterval(ChartPropertyEnum.PrimaryYAxis)
            CalculateAxisNumberFormat(PrimaryYAxis)
        Else
            UpdateYAxisInterval(ChartPropertyEnum.PrimaryYAxis)
        End If
    End Sub

    'Parse the new major for the secondary y axis
    Private Sub TXT_SecondaryYAxis_Major_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_SecondaryYAxis_Major.TextChanged
        If Loading Then Exit Sub

        SecondaryYAxis.Interval = ParseSecondaryYAxisMajor()
        SecondaryYAxis.Minimum = ParseMinimum(SecondaryYAxis, TXT_SecondaryYAxis_Minimum)
        SecondaryYAxis.Maximum = ParseMaximum(SecondaryYAxis, TXT_SecondaryYAxis_Maximum)

        CalculateAxisNumberFormat(SecondaryYAxis)

        If SameDependentProperties Then
            ConvertYAxisInterval(ChartPropertyEnum.PrimaryYAxis)
            CalculateAxisNumberFormat(PrimaryYAxis)
        Else
            UpdateYAxisInterval(ChartPropertyEnum.PrimaryYAxis)
        End If
    End Sub

    'Changes the font of the labels
    Private Sub ChangeLabelFont()
        Dim fd As FontDialog = New FontDialog

        Dim Result As DialogResult = fd.ShowDialog

        If Result = DialogResult.Cancel Then Exit Sub

        If Result <> DialogResult.OK Then
            Dim Msg As String = "An error occurred while setting your font."
            MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        Title.Font = New Font(fd.Font.Name, Title.Font.Size, fd.Font.Style)

        If UsingStackedGraph Then
            XAxis2.TitleFont = New Font(fd.Font.Name, XAxis2.TitleFont.Size, fd.Font.Style)
        Else
            XAxis.TitleFont = New Font(fd.Font.Name, XAxis.TitleFont.Size, fd.Font.Style)
        End If
        PrimaryYAxis.TitleFont = New Font(fd.Font.Name, PrimaryYAxis.TitleFont.Size, fd.Font.Style)

        If UsingSecondaryAxis Then
            SecondaryYAxis.TitleFont = New Font(fd.Font.Name, SecondaryYAxis.TitleFont.Size, fd.Font.Style)
        End If
    End Sub

    'Change the format for all labels
    Private Sub ChangeLabelFontSize(ByVal LabelType As ChartPropertyEnum)
        ' Track bar values set during construction or reset would otherwise rebuild the fonts. In
        ' those paths the size label is updated separately.
        If Loading Then Exit Sub
        Select Case LabelType
            Case ChartPropertyEnum.Title
                Title.Font = New Font(Title.Font.Name, CSng(TB_Title_FontSize.Value), Title.Font.Style)
                LBL_Title_FontSize.Text = TB_Title_FontSize.Value.ToString
            Case ChartPropertyEnum.XAxis
                If UsingStackedGraph Then
                    XAxis2.TitleFont = New Font(XAxis2.TitleFont.Name, CSng(TB_XAxis_Title_FontSize.Value), XAxis2.TitleFont.Style)
                Else
                    XAxis.TitleFont = New Font(XAxis.TitleFont.Name, CSng(TB_XAxis_Title_FontSize.Value), XAxis.TitleFont.Style)
                End If
                LBL_XAxis_Title_FontSize.Text = TB_XAxis_Title_FontSize.Value.ToString
            Case ChartPropertyEnum.PrimaryYAxis
                PrimaryYAxis.TitleFont = New Font(PrimaryYAxis.TitleFont.Name, CSng(TB_PrimaryYAxis_Title_FontSize.Value), PrimaryYAxis.TitleFont.Style)
                LBL_PrimaryYAxis_Title_FontSize.Text = TB_PrimaryYAxis_Title_FontSize.Value.ToString
            Case ChartPropertyEnum.SecondaryYAxis
                SecondaryYAxis.TitleFont = New Font(SecondaryYAxis.TitleFont.Name, CSng(TB_SecondaryYAxis_Title_FontSize.Value), SecondaryYAxis.TitleFont.Style)
                LBL_SecondaryYAxis_Title_FontSize.Text = TB_SecondaryYAxis_Title_FontSize.Value.ToString
        End Select
    End Sub

    'Changes the format of the title
    Private Sub TB_Title_FontSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_Title_FontSize.ValueChanged
        ChangeLabelFontSize(ChartPropertyEnum.Title)
    End Sub

    'Changes the format of the x axis
    Private Sub TB_XAxis_Title_FontSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_XAxis_Title_FontSize.ValueChanged
        ChangeLabelFontSize(ChartPropertyEnum.XAxis)
    End Sub

    'Changes the format of the primary y axis
    Private Sub TB_PrimaryYAxis_Title_FontSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_PrimaryYAxis_Title_FontSize.ValueChanged
        ChangeLabelFontSize(ChartPropertyEnum.PrimaryYAxis)
    End Sub

    'Changes the format of the secondary y axis
    Private Sub TB_SecondaryYAxis_Title_FontSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_SecondaryYAxis_Title_FontSize.ValueChanged
        ChangeLabelFontSize(ChartPropertyEnum.SecondaryYAxis)
    End Sub

    'Opens the font dialog to change the font of the chart labels
    Private Sub BTN_Font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectFont.Click
        Dim fd As FontDialog = New FontDialog

        ' The dialog opens on the title's font. The chosen typeface and style go to every label,
        ' while each label keeps its own size.
        fd.Font = Title.Font

        Dim Result As DialogResult = fd.ShowDialog

        If Result = DialogResult.Cancel Then Exit Sub

        If Result <> DialogResult.OK Then
            Dim Msg As String = "An error occurred while setting your font."
            MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        'Update the title
        Title.Font = New Font(fd.Font.Name, Title.Font.Size, fd.Font.Style)
        ' The x axis title lives on XAxis2 for stacked graphs, and on XAxis otherwise.
        If UsingStackedGraph Then
            XAxis2.TitleFont = New Font(fd.Font.Name, XAxis2.TitleFont.Size, fd.Font.Style)
        Else
            XAxis.TitleFont = New Font(fd.Font.Name, XAxis.TitleFont.Size, fd.Font.Style)
        End If
        PrimaryYAxis.TitleFont = New Font(fd.Font.Name, PrimaryYAxis.TitleFont.Size, fd.Font.Style)
        If UsingSecondaryAxis Then SecondaryYAxis.TitleFont = New Font(fd.Font.Name, SecondaryYAxis.TitleFont.Size, fd.Font.Style)
    End Sub

    'Enables or disables the appropriate textboxes in an axis property box and resets the background color to a
    'normal value if they are disabled in case an erroneous value was previously entered
    'axis: The chart property to enable or disable
    'enabled: True to enable the property, False to disable it
    Private Sub EnableTextBoxes(ByVal axis As ChartPropertyEnum, ByVal enabled As Boolean)
        Select Case axis
            Case ChartPropertyEnum.XAxis
                TXT_XAxis_Minimum.Enabled = enabled
                TXT_XAxis_Maximum.Enabled = enabled
                TXT_XAxis_Major.Enabled = enabled
                ' A disabled box's value is ignored, so any error tint left over from earlier
                ' input is cleared.
                If Not enabled Then
                    TXT_XAxis_Minimum.BackColor = TextBoxNormalColor
                    TXT_XAxis_Maximum.BackColor = TextBoxNormalColor
                    TXT_XAxis_Major.BackColor = TextBoxNormalColor
                End If
            Case ChartPropertyEnum.PrimaryYAxis
                TXT_PrimaryYAxis_Minimum.Enabled = enabled
                TXT_PrimaryYAxis_Maximum.Enabled = enabled
                TXT_PrimaryYAxis_Major.Enabled = enabled
                If Not enabled Then
                    TXT_PrimaryYAxis_Minimum.BackColor = TextBoxNormalColor
                    TXT_PrimaryYAxis_Maximum.BackColor = TextBoxNormalColor
                    TXT_PrimaryYAxis_Major.BackColor = TextBoxNormalColor
                End If
            Case ChartPropertyEnum.SecondaryYAxis
                TXT_SecondaryYAxis_Minimum.Enabled = enabled
                TXT_SecondaryYAxis_Maximum.Enabled = enabled
                TXT_SecondaryYAxis_Major.Enabled = enabled
                If Not enabled Then
                    TXT_SecondaryYAxis_Minimum.BackColor = TextBoxNormalColor
                    TXT_SecondaryYAxis_Maximum.BackColor = TextBoxNormalColor
                    TXT_SecondaryYAxis_Major.BackColor = TextBoxNormalColor
                End If
        End Select
    End Sub

    'Opens the color dialog box and allows the user to pick a color
    Private Sub BTN_PrimaryYAxis_Color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_PrimaryYAxis_Color.Click
        Dim PrimaryYAxisColor As Color
        ' The dialog opens on the series' current colour, and the series line and markers both
        ' take the new one.
        If SelectColor(PrimarySeries.Color, PrimaryYAxisColor) Then
            ' This checkbox is enabled only when a secondary axis with different units exists. In
            ' that case the primary axis title is coloured like its series, and otherwise only the
            ' series changes colour.
            If CHK_SecondaryYAxis_AutoScale.Enabled Then
                PrimaryYAxis.TitleForeColor = PrimaryYAxisColor
            End If
            PrimarySeries.Color = PrimaryYAxisColor
            PrimarySeries.MarkerColor = PrimaryYAxisColor
        End If
    End Sub

    'Opens the color dialog box and allows the user to pick a color
    Private Sub BTN_SecondaryYAxis_Color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SecondaryYAxis_Color.Click
        Dim SecondaryYAxisColor As Color

        If SelectColor(SecondarySeries.Color, SecondaryYAxisColor) Then
            SecondaryYAxis.TitleForeColor = SecondaryYAxisColor
            SecondarySeries.Color = SecondaryYAxisColor
            SecondarySeries.MarkerColor = SecondaryYAxisColor
        End If
    End Sub

    'Opens the color dialog box and allows the user to pick a color
    'oldColor: The previous color
    'newColor: The new color selected
    Private Function SelectColor(ByVal oldColor As Color, ByRef newColor As Color) As Boolean
        Dim cp As New ColorDialog
        cp.Color = oldColor
        If cp.ShowDialog = Windows.Forms.DialogResult.OK Then
            newColor = cp.Color
            Return True
        Else
            ' Nothing gives Color.Empty here. Callers read newColor only when True is returned.
            newColor = Nothing
            Return False
        End If
    End Function

    'Changes the marker style for the primary y axis
    Private Sub CMB_PrimaryYAxis_MarkerStyle_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_PrimaryYAxis_MarkerStyle.SelectionChangeCommitted
        If Loading Then Exit Sub
        ' SelectionChangeCommitted fires only on a user choice, not on SelectedIndex or selection
        ' set from code. The stored item value is the MarkerStyle added in
        ' LoadMarkerStyleComboBox.
        PrimarySeries.MarkerStyle = CType(CMB_PrimaryYAxis_MarkerStyle.AFTListSelectedValue, MarkerStyle)
    End Sub

    'Changes the marker style for the secondary y axis
    Private Sub CMB_SecondaryYAxis_MarkerStyle_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_SecondaryYAxis_MarkerStyle.SelectionChangeCommitted
        If Loading Then Exit Sub
        SecondarySeries.MarkerStyle = CType(CMB_SecondaryYAxis_MarkerStyle.AFTListSelectedValue, MarkerStyle)
    End Sub

    'Changes the marker size for the primary y axis
    Private Sub TB_PrimaryYAxis_MarkerSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_PrimaryYAxis_MarkerSize.ValueChanged
        If Loading Then Exit Sub
        ' The track bar limits marker size to 1..30.
        PrimarySeries.MarkerSize = TB_PrimaryYAxis_MarkerSize.Value
        LBL_PrimaryYAxis_MarkerSize.Text = TB_PrimaryYAxis_MarkerSize.Value.ToString
    End Sub

    'Changes the marker size for the secondary y axis
    Private Sub TB_SecondaryYAxis_MarkerSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_SecondaryYAxis_MarkerSize.ValueChanged
        If Loading Then Exit Sub
        SecondarySeries.MarkerSize = TB_SecondaryYAxis_MarkerSize.Value
        LBL_SecondaryYAxis_MarkerSize.Text = TB_SecondaryYAxis_MarkerSize.Value.ToString
    End Sub

    'Calculates the number of intervals that fit in the range of an axis
    'axis: The axis containing the ticks to count
    'Returns the number of ticks for a specific axis
    Private Function CalculateTicks(ByVal axis As DataVisualization.Charting.Axis) As Double
        ' The result is not rounded. A range of 0..100 with an interval of 30 gives 3.33
        ' intervals.
        Return (axis.Maximum - axis.Minimum) / axis.Interval
    End Function

    'Calculates an interval based on a source axis and a destination axis
    'sourceAxis: The axis used as the base for the calculation
    'destinationAxis: The axis that will be modified
    'Returns an interval 
    Private Function CalculateInterval(ByVal sourceAxis As Axis, ByVal destinationAxis As Axis) As Double
        ' Gives the destination axis the same number of intervals as the source axis, so gridlines
        ' of the two y axes line up. Example: source 0..100 with interval 20 has 5 intervals, so a
        ' destination of 0..50 gets an interval of 10.
        Return (destinationAxis.Maximum - destinationAxis.Minimum) / CalculateTicks(sourceAxis)
    End Function

    'Calculates a maximum based on an existing maximum and a conversion factor
    Private Sub ConvertYAxisMaximum(ByVal axis As ChartPropertyEnum)
        Select Case axis
            Case ChartPropertyEnum.PrimaryYAxis
                ' Loading is raised around the textbox write so its TextChanged handler does not
                ' run the reverse conversion and bounce the value back. These helpers are only
                ' reached from handlers that already passed the Loading check, so setting it back
                ' to False restores the prior state.
                Loading = True
                ' Secondary values equal primary values times ConversionFactor, and primary values
                ' are found by dividing. With a factor of 2.54, a primary maximum of 10 gives a
                ' secondary maximum of 25.4, and 25.4 / 2.54 gives 10 back. A factor of zero makes
                ' this Double division return Infinity rather than throw.
                PrimaryYAxis.Maximum = SecondaryYAxis.Maximum / ConversionFactor
                TXT_PrimaryYAxis_Maximum.Text = PrimaryYAxis.Maximum.ToString
                CalculateAxisNumberFormat(PrimaryYAxis)
                Loading = False
            Case ChartPropertyEnum.SecondaryYAxis
                Loading = True
                SecondaryYAxis.Maximum = PrimaryYAxis.Maximum * ConversionFactor
                TXT_SecondaryYAxis_Maximum.Text = SecondaryYAxis.Maximum.ToString
                CalculateAxisNumberFormat(SecondaryYAxis)
                Loading = False
        End Select
    End Sub

    'Calculates a minimum based on an existing minimum and a conversion factor
    Private Sub ConvertYAxisMinimum(ByVal axis As ChartPropertyEnum)
        Select Case axis
            Case ChartPropertyEnum.PrimaryYAxis
                Loading = True
                PrimaryYAxis.Minimum = SecondaryYAxis.Minimum / ConversionFactor
                TXT_PrimaryYAxis_Minimum.Text = PrimaryYAxis.Minimum.ToString
                CalculateAxisNumberFormat(PrimaryYAxis)
                Loading = False
            Case ChartPropertyEnum.SecondaryYAxis
                Loading = True
                SecondaryYAxis.Minimum = PrimaryYAxis.Minimum * ConversionFactor
                TXT_SecondaryYAxis_Minimum.Text = SecondaryYAxis.Minimum.ToString
                CalculateAxisNumberFormat(SecondaryYAxis)
                Loading = False
        End Select
    End Sub

    'Calculates an interval based on an existing interval and a conversion factor
    Private Sub ConvertYAxisInterval(ByVal axis As ChartPropertyEnum)
        Select Case axis
            Case ChartPropertyEnum.PrimaryYAxis
                Loading = True
                PrimaryYAxis.Interval = SecondaryYAxis.Interval / ConversionFactor
                TXT_PrimaryYAxis_Major.Text = PrimaryYAxis.Interval.ToString
                CalculateAxisNumberFormat(PrimaryYAxis)
                Loading = False
            Case ChartPropertyEnum.SecondaryYAxis
                Loading = True
                SecondaryYAxis.Interval = PrimaryYAxis.Interval * ConversionFactor
                TXT_SecondaryYAxis_Major.Text = SecondaryYAxis.Interval.ToString
                CalculateAxisNumberFormat(SecondaryYAxis)
                Loading = False
        End Select
    End Sub

    'Calculates an interval based on the existing interval of another axis and the number of ticks
    Private Sub UpdateYAxisInterval(ByVal axis As ChartPropertyEnum)
        Select Case axis
            Case ChartPropertyEnum.PrimaryYAxis
                Loading = True
                PrimaryYAxis.Interval = CalculateInterval(SecondaryYAxis, PrimaryYAxis)
                TXT_PrimaryYAxis_Major.Text = PrimaryYAxis.Interval.ToString
                CalculateAxisNumberFormat(PrimaryYAxis)
                Loading = False
            Case ChartPropertyEnum.SecondaryYAxis
                Loading = True
                SecondaryYAxis.Interval = CalculateInterval(PrimaryYAxis, SecondaryYAxis)
                TXT_SecondaryYAxis_Major.Text = SecondaryYAxis.Interval.ToString
                CalculateAxisNumberFormat(SecondaryYAxis)
                Loading = False
        End Select
    End Sub

    'Perform calculation to find the axis number format
    'axis: The axis to modify
    Private Sub CalculateAxisNumberFormat(ByVal axis As Axis)
        ' Only the span matters, so 0..10 and 100..110 get the same format.
        axis.LabelStyle.Format = Common.FindAxisNumberFormat(axis.Maximum - axis.Minimum)
    End Sub

End Class
