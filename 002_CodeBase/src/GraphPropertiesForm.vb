Imports System.IO

Imports System.Windows.Forms.DataVisualization.Charting

Partial Friend Class GraphPropertiesForm

    ' Constants and enumerations
    Private Structure GraphProperty
        Friend Name As String           ' Name for the property; should be the same as the actual property name
        ''' <summary>
        ''' Compared with ShownParameters(I).PropertyIndex to find the table entry, and used as the
        ''' case key in both conversion routines.
        ''' </summary>
        Friend Index As Integer         ' The index in GlobalMod.PropOutputParams (corresponds to the index in the output grid in the main form)
        ''' <summary>
        ''' Set to "" by the selection handlers when the property has no units.
        ''' </summary>
        Friend Units As String          ' The units for the property values
    End Structure

    ' Form level variables for the form
    Private Loading As Boolean
    ''' <summary>
    ''' True only from a successful GenerateGraph until the next ClearGraph. It guards the Format
    ''' button and the chart reads in ReadUserPreferences.
    ''' </summary>
    Private GraphCreated As Boolean

    Private IndependentProperty As GraphProperty
    Private DependentProperty1 As GraphProperty
    Private DependentProperty2 As GraphProperty
    ''' <summary>
    ''' UseSecondaryAxis and UseStackedGraph hold the applied choices. While the panel is open the
    ''' check boxes may differ from them until Apply copies them over.
    ''' </summary>
    Private UseSecondaryAxis As Boolean
    Private UseStackedGraph As Boolean

    Private UserFontName As String                          ' User selected graph font
    Private UserFontStyle As FontStyle                      ' User selected graph font style
    Private UserTitleFontSize As Integer                    ' User selected title font size
    Private UserXAxisFontSize As Integer                    ' User selected axis font size
    Private UserPrimaryYAxisFontSize As Integer             ' User selected y-axis font size
    Private UserPrimaryMarkerColor As Color                 ' User selected color for primary y-axis markers
    Private UserPrimaryMarkerSize As Integer                ' User selected size for primary y-axis markers
    Private UserPrimaryMarkerStyle As MarkerStyle           ' User selected style for primary y-axis markers
    Private UserSecondaryYAxisFontSize As Integer           ' User selected y-axis font size
    Private UserSecondaryMarkerColor As Color               ' User selected color for secondary y-axis markers
    Private UserSecondaryMarkerSize As Integer              ' User selected size for secondary y-axis markers
    Private UserSecondaryMarkerStyle As MarkerStyle         ' User selected style for secondary y-axis markers
    ''' <summary>
    ''' Nothing before the first successful plot, and replaced after each one.
    ''' </summary>
    Private FormatForm As GraphCustomizationForm            ' Form for fine-tuning graph appearance

    Private Sub GraphPropertiesForm_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load
        '---------------------------------------------------------------------
        ' Event handler for the form load event
        ' Initialzes the form
        '---------------------------------------------------------------------
        Loading = True
        SetFonts(Me)

        ' Keep the form from shrinking below its design size
        Me.MinimumSize = Me.Size

        ' Initialize the controls
        Me.CMB_DependentProperty2.Enabled = False
        Me.CMB_DependentProperty2Units.Enabled = False
        Me.CHK_UseSecondaryAxis.Checked = False
        Me.UseSecondaryAxis = Me.CHK_UseSecondaryAxis.Checked
        Me.CHK_UseStackedGraph.Checked = False
        Me.UseStackedGraph = Me.CHK_UseStackedGraph.Checked
        ' Disable stacked as enabling the secondary axis enables stacked
        Me.CHK_UseStackedGraph.Enabled = False

        LoadPropertyLists()

        ' Setup the properties data structures
        IndependentProperty.Name = Me.CMB_IndependentProperty.AFTListSelectedNameText
        ' The first graph uses whatever the combo boxes hold at load time.
        IndependentProperty.Index = Me.CMB_IndependentProperty.AFTListSelectedValue
        IndependentProperty.Units = Me.CMB_IndependentPropertyUnits.AFTListSelectedNameText
        DependentProperty1.Name = Me.CMB_DependentProperty1.AFTListSelectedNameText
        DependentProperty1.Index = Me.CMB_DependentProperty1.AFTListSelectedValue
        DependentProperty1.Units = Me.CMB_DependentProperty1Units.AFTListSelectedNameText
        DependentProperty2.Name = Me.CMB_DependentProperty2.AFTListSelectedNameText
        DependentProperty2.Index = Me.CMB_DependentProperty2.AFTListSelectedValue
        DependentProperty2.Units = Me.CMB_DependentProperty2Units.AFTListSelectedNameText

        ' Plot dependent1 vs. independent by default
        GenerateGraph()

        Loading = False
    End Sub

    ''' <summary>
    ''' Fills the property lists from the results: the range property is the independent one, and
    ''' each numeric property shown in the results grid can be a dependent one. Each list starts on
    ''' its first entry, in the preferred units, as a selection by the user sets them.
    ''' </summary>
    Private Sub LoadPropertyLists()
        Dim RangeProperty As propertyEnum = GetPropertyTypeForRange()

        Me.CMB_IndependentProperty.BindStart()
        Me.CMB_IndependentProperty.AFTListAdd(PropOutputParams(RangeProperty).OutputCtrlName, RangeProperty)
        Me.CMB_IndependentProperty.BindEnd()
        Me.CMB_IndependentProperty.SelectedIndex = 0
        CMB_IndependentProperty_SelectionChangeCommitted(Me.CMB_IndependentProperty, EventArgs.Empty)

        For Each DependentList As AFTComboBox In New AFTComboBox() {Me.CMB_DependentProperty1, Me.CMB_DependentProperty2}
            DependentList.BindStart()
            For I As Integer = 1 To UBound(OutputData.ShownParameters)
                With PropOutputParams(OutputData.ShownParameters(I).PropertyIndex)
                    If Not .TextOnlyOutput Then DependentList.AFTListAdd(.OutputCtrlName, .ID)
                End With
            Next
            DependentList.BindEnd()
            DependentList.SelectedIndex = 0
        Next
        CMB_DependentProperty1_SelectionChangeCommitted(Me.CMB_DependentProperty1, EventArgs.Empty)
        CMB_DependentProperty2_SelectionChangeCommitted(Me.CMB_DependentProperty2, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Called from GenerateGraph before ClearGraph, and after the format dialog closes. With a
    ''' chart present it copies the fonts and marker settings from it; otherwise it loads the
    ''' defaults below. Font sizes are Single and are rounded when stored in the Integer fields,
    ''' e.g. 12.5 becomes 12.
    ''' </summary>
    Private Sub ReadUserPreferences()
        '---------------------------------------------------------------------
        ' Records user font settings for titles and axis labels so that
        ' these settings are the default when creating a new graph
        '---------------------------------------------------------------------
        Dim PrimaryYAxis As Axis
        Dim SecondaryYAxis As Axis
        Dim XAxis As Axis
        Dim PrimaryMarkers As Series
        Dim SecondaryMarkers As Series
        Dim GraphTitle As Title

        ' Read in the user preferences from the current chart
        If GraphCreated = True Then
            ' Get the title
            GraphTitle = Me.GRA_Curve.Titles.Item(0)
            UserFontName = GraphTitle.Font.Name
            UserFontStyle = GraphTitle.Font.Style
            UserTitleFontSize = GraphTitle.Font.Size

            ' Get the axis
            XAxis = Me.GRA_Curve.ChartAreas("Primary").AxisX
            PrimaryYAxis = Me.GRA_Curve.ChartAreas("Primary").AxisY
            UserXAxisFontSize = XAxis.TitleFont.Size
            UserPrimaryYAxisFontSize = PrimaryYAxis.TitleFont.Size

            PrimaryMarkers = Me.GRA_Curve.Series("Primary")
            UserPrimaryMarkerColor = PrimaryMarkers.MarkerColor
            UserPrimaryMarkerSize = PrimaryMarkers.MarkerSize
            UserPrimaryMarkerStyle = PrimaryMarkers.MarkerStyle

            ' Read in the secondary axis parameters should it exist
            If Me.CHK_UseSecondaryAxis.Checked = True Then
                If Me.GRA_Curve.Series.Count > 1 Then
                    SecondaryMarkers = Me.GRA_Curve.Series("Secondary")
                    If Me.GRA_Curve.ChartAreas.IndexOf("Secondary") >= 0 Then
                        SecondaryYAxis = Me.GRA_Curve.ChartAreas("Secondary").AxisY
                    Else
                        SecondaryYAxis = Me.GRA_Curve.ChartAreas("Primary").AxisY2
                    End If

                    UserSecondaryYAxisFontSize = SecondaryYAxis.TitleFont.Size
                    UserSecondaryMarkerColor = SecondaryMarkers.MarkerColor
                    UserSecondaryMarkerSize = SecondaryMarkers.MarkerSize
                    UserSecondaryMarkerStyle = SecondaryMarkers.MarkerStyle
                End If
            End If
            ' Default values when no chart created
        Else
            ' Also reached after a failed plot, because ClearGraph leaves GraphCreated False; the
            ' next graph then starts from these defaults.
            UserFontName = "Microsoft Sans Serif"
            UserFontStyle = FontStyle.Regular
            UserTitleFontSize = 16
            UserXAxisFontSize = 12
            UserPrimaryYAxisFontSize = 12
            UserPrimaryMarkerColor = Color.Red
            UserPrimaryMarkerSize = 5
            UserPrimaryMarkerStyle = MarkerStyle.None
            UserSecondaryYAxisFontSize = 12
            UserSecondaryMarkerColor = Color.Blue
            UserSecondaryMarkerSize = 5
            UserSecondaryMarkerStyle = MarkerStyle.None
        End If
    End Sub

    Private Sub PrintGraphDialog()
        '-----------------------------------------------------------------------
        ' Show the print preview form
        '-----------------------------------------------------------------------
        Dim ImageDocument As GraphPrintDocument
        Dim PrintPreviewDlg As PrintPreviewForm

        ImageDocument = New GraphPrintDocument(Me.GRA_Curve)
        PrintPreviewDlg = New PrintPreviewForm(ImageDocument)
        PrintPreviewDlg.ShowDialog()
        PrintPreviewDlg.Dispose()

    End Sub

    ''' <summary>
    ''' Friend, and does not hide the parameters panel itself; BTN_Save_Click does that first. The
    ''' image format is chosen from the file's extension.
    ''' </summary>
    Friend Sub SaveGraphDialog()
        '-----------------------------------------------------------------------
        ' Open a dialog to save the graph as an image
        '-----------------------------------------------------------------------
        Dim Msg As String
        Dim SaveFileDlg As SaveFileDialog
        Dim Response As DialogResult
        Dim Extension As String

        ' With On Error Resume Next active, any runtime error in this routine, including a failed
        ' SaveImage, is skipped and the next statement runs. The cursor is therefore still reset.
        If EXE_Mode Then On Error Resume Next

        ' Create a save file dialog
        If DemoType = 1 Then
            Msg = "You cannot save graphs to file in Demo Option 1."
            MsgBox(Msg, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        SaveFileDlg = New SaveFileDialog
        SaveFileDlg.Title = "Save Graph As"
        ' More filters for .Net can be found at: http://msdn2.microsoft.com/en-us/library/ms406679(VS.85).aspx
        SaveFileDlg.Filter = "Bitmap (*.bmp, *.dib)|*.bmp;*.dib" & _
            "|Enhanced Metafile (*.emf)|*.emf" & _
            "|GIF (*.gif)|*.gif" & _
            "|JPEG (*.jpg, *.jpeg, *.jpe, *.jfif)|*.jpg;*.jpeg;*.jpe;*.jfif" & _
            "|PNG (*.png)|*.png" & _
            "|TIFF (*.tif, *.tiff)|*.tif;*.tiff" & _
            "|Windows Metafile (*.wmf)|*.wmf"
        ' With AddExtension set, a name typed without an extension gets one added.
        SaveFileDlg.DefaultExt = "png"
        SaveFileDlg.FileName = "*.png"
        SaveFileDlg.AddExtension = True

        Response = SaveFileDlg.ShowDialog

        If Response = DialogResult.Cancel Then
            SaveFileDlg.Dispose()
            Exit Sub
        ElseIf Response <> DialogResult.OK Then
            Msg = "An error occurred while saving to file."
            MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
            SaveFileDlg.Dispose()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' ToLower makes the match case-insensitive, e.g. "Graph.PNG" matches ".png".
        Extension = Path.GetExtension(SaveFileDlg.FileName).ToLower

        Err.Clear()
        Select Case Extension
            Case ".bmp", ".dib"
                Me.GRA_Curve.SaveImage(SaveFileDlg.FileName, Imaging.ImageFormat.Bmp)
            Case ".emf"
                Me.GRA_Curve.SaveImage(SaveFileDlg.FileName, Imaging.ImageFormat.Emf)
            Case ".gif"
                Me.GRA_Curve.SaveImage(SaveFileDlg.FileName, Imaging.ImageFormat.Gif)
            Case ".jpg", ".jpeg", ".jpe", ".jfif"
                Me.GRA_Curve.SaveImage(SaveFileDlg.FileName, Imaging.ImageFormat.Jpeg)
            Case ".png"
                Me.GRA_Curve.SaveImage(SaveFileDlg.FileName, Imaging.ImageFormat.Png)
            Case ".tif", ".tiff"
                Me.GRA_Curve.SaveImage(SaveFileDlg.FileName, Imaging.ImageFormat.Tiff)
            Case ".wmf"
                Me.GRA_Curve.SaveImage(SaveFileDlg.FileName, Imaging.ImageFormat.Wmf)
            ' An extension outside this list, such as a typed ".txt", saves nothing.
            Case Else
                Msg = "Invalid file extension."
                MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
        End Select

        Cursor.Current = Cursors.Default

        If Err.Number <> 0 Then
            Msg = "An error occurred while saving to file."
            MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
        End If
        SaveFileDlg.Dispose()
    End Sub

    Private Sub BTN_Close_Click() Handles BTN_Close.Click
        '-----------------------------------------------------------------------
        ' Close the form (and its formatting subform)
        '-----------------------------------------------------------------------
        If Not Me.FormatForm Is Nothing Then
            Me.FormatForm.Close()
        End If
        Me.Close()
    End Sub

    Private Sub BTN_Copy_Click(sender As Object, e As EventArgs) Handles BTN_Copy.Click
        '----------------------------------------------------------------------
        ' Copy the chart to the clipboard
        '----------------------------------------------------------------------
        Dim Stream As New MemoryStream
        Dim Bm As Bitmap

        HideParametersPanel()
        ' The chart is written as a bitmap into memory and reloaded as a Bitmap for the clipboard.
        ' The stream stays open because a Bitmap built from a stream needs that stream for its
        ' lifetime.
        Me.GRA_Curve.SaveImage(Stream, System.Drawing.Imaging.ImageFormat.Bmp)
        Bm = New Bitmap(Stream)
        Clipboard.SetImage(Bm)
        Exit Sub
    End Sub

    Private Sub BTN_CustomizeGraph_Click(sender As Object, e As EventArgs) Handles BTN_Format.Click
        '-----------------------------------------------------------------------
        ' Open the customize graph dialog
        '-----------------------------------------------------------------------
        Dim Msg As String

        HideParametersPanel()

        ' Format is guarded by GraphCreated rather than disabled with the other buttons.
        ' FormatForm is not replaced when a plot fails, so it must not be opened then.
        ' ReadUserPreferences afterwards copies the new formatting into the fields, so the next
        ' rebuild keeps it.
        If GraphCreated = True Then
            Me.FormatForm.ShowDialog()
            ReadUserPreferences()
        Else
            Msg = "You must create a graph before customizing it."
            MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
        End If
    End Sub

    Private Sub BTN_Print_Click(sender As Object, e As EventArgs) Handles BTN_Print.Click
        '----------------------------------------------------------------------
        ' Print the graph
        '----------------------------------------------------------------------
        HideParametersPanel()
        PrintGraphDialog()
    End Sub

    Private Sub BTN_Save_Click(sender As Object, e As EventArgs) Handles BTN_Save.Click
        '----------------------------------------------------------------------
        ' Save the graph
        '----------------------------------------------------------------------
        HideParametersPanel()
        SaveGraphDialog()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole chart from the stored settings. Formatting is read from the old chart
    ''' first, then the chart is cleared and replotted. On success it sets GraphCreated, enables the
    ''' output buttons and creates a new GraphCustomizationForm for the new chart.
    ''' </summary>
    Private Sub GenerateGraph()
        '-----------------------------------------------------------------------------------------
        ' Creates a graph and the template form for the graph
        '-----------------------------------------------------------------------------------------
        Dim Title As Title
        Dim Text As String
        Dim PrimaryPlotted As Boolean
        Dim SecondaryPlotted As Boolean
        Dim SameDependents As Boolean
        Dim SameFactor As Double

        'Read in the user preferences from the current chart for graph font settings
        ' Settings from the graph template when the form is first created
        ReadUserPreferences()

        ' Must run after ReadUserPreferences. Clearing sets GraphCreated to False, so reading
        ' afterwards would reset every graph to the default fonts and colours.
        ClearGraph()

        ' Only the property index is compared; the two units may still differ.
        SameDependents = (DependentProperty1.Index = DependentProperty2.Index)

        ' If both the dependent properties are same then use the same factor for the secondary 
        ' SameFactor is needed because minimum, maximum values of both the axis are same thus
        ' if a secondary axis is show it will overlap on primary axis
        SameFactor = 1
        ' SameFactor stays 1 unless both axes show the same property. It then holds ConvertValue
        ' applied to 1, from the first units to the second, and is passed to
        ' GraphCustomizationForm with SameDependents.
        If SameDependents Then
            SameFactor = ConvertValue(1, PropOutputParams(DependentProperty1.Index).UnitType, _
                    DependentProperty1.Units, DependentProperty2.Units)
        End If

        PrimaryPlotted = False
        SecondaryPlotted = False

        ' Plot properties
        ' When certain parameters do not evaluate, throw plot data away
        PrimaryPlotted = PlotPrimary()
        ' ClearGraph removes the area and empty series PlotPrimary added, and leaves GraphCreated
        ' False with the output buttons disabled.
        If PrimaryPlotted = False Then
            ClearGraph()
            Exit Sub
        End If

        If UseSecondaryAxis = True Then
            SecondaryPlotted = PlotSecondary(UseStackedGraph)
        End If

        ' Set the look of the graph
        If UseStackedGraph = False Then
            If SecondaryPlotted = True Then
                ' Set Y-axis text colour only when both the properties are not same
                If SameDependents = False Then
                    ' The axis titles take the line colours so each axis can be matched to its
                    ' line. When both axes show the same property the second series has no points,
                    ' so the colouring is skipped.
                    Me.GRA_Curve.ChartAreas("Primary").AxisY.TitleForeColor = UserPrimaryMarkerColor
                    Me.GRA_Curve.ChartAreas("Primary").AxisY2.TitleForeColor = UserSecondaryMarkerColor
                End If
            End If
        End If

        ' Define the title of the graph
        Text = DependentProperty1.Name
        If UseSecondaryAxis = True Then         ' Secondary axis is shown
            If SecondaryPlotted = True Then     ' Both axis are plotted
                If SameDependents = False Then  ' Both properties are different
                    Text = Text & " & " & DependentProperty2.Name
                End If
            End If
        End If
        Text = Text & " vs. " & IndependentProperty.Name
        ' E.g. "A & B vs. X (P = 100 u)" when the value box is visible, or "A vs. X (P)" when it
        ' is hidden.
        Text = Text + " (" + MainForm.Property1Name
        If MainForm.TXT_Property1Value1.Visible Then
            Text = String.Format("{0} = {1} {2}", Text, MainForm.Property1Value1.ToString, _
                    MainForm.Property1Units)
        End If
        Text = Text + ")"
        Title = Me.GRA_Curve.Titles.Add(Text)

        ' Set the user's title font
        Title.Font = New Font(UserFontName, UserTitleFontSize, UserFontStyle)

        ' FormatForm is replaced only after a successful plot, so it always wraps the current
        ' chart together with its secondary and stacked flags.
        Me.GraphCreated = True
        EnableButtons(True)
        FormatForm = New GraphCustomizationForm(Me.GRA_Curve, SecondaryPlotted, UseStackedGraph, _
                        SameDependents AndAlso SecondaryPlotted, SameFactor)

    End Sub

    Private Function PlotPrimary() As Boolean
        '-----------------------------------------------------------------------------------------
        ' Plots data for the primary y-axis
        '-----------------------------------------------------------------------------------------
        Dim PrimaryArea As ChartArea
        Dim XAxis As Axis
        Dim YAxis As Axis
        Dim Property1 As Series
        Dim NumDataPoints As Integer
        Dim RangeType As inputmodeEnum
        Dim RangeValue As Double
        Dim RangeEndValue As Double
        Dim RangeIncrement As Double
        Dim NumSteps As Integer
        Dim RangeUnits As String
        Dim ParamIndex As Integer
        Dim Value As Double
        Dim IsColData As Boolean
        Dim Text As String
        Dim Maximum As Double
        Dim Minimum As Double
        Dim Increment As Double
        Dim InputCell As DataGridViewCell
        Dim Property1Units As String

        ' The names "Primary" and "Secondary" are the lookup keys used by ReadUserPreferences,
        ' GenerateGraph and PlotSecondary. Renaming an area or series breaks those lookups.
        PrimaryArea = Me.GRA_Curve.ChartAreas.Add("Primary")
        Property1 = Me.GRA_Curve.Series.Add("Primary")

        ' Set up the X axis
        XAxis = PrimaryArea.AxisX
        XAxis.Title = IndependentProperty.Name

        If PropOutputParams(IndependentProperty.Index).UsesUnits = True Then
            XAxis.Title = XAxis.Title & " (" & IndependentProperty.Units & ")"
        End If
        XAxis.TitleFont = New Font(UserFontName, UserXAxisFontSize, UserFontStyle)
        XAxis.IsStartedFromZero = False

        ' Fix the X scale maximum and minimum values to be the range settings
        ' The independent property is ALWAYS converted to the independent property units from the range units
        ' The independent property is in property2, not GlobalMod.PreferredUnit or PropertyUnits, which might be changed to
        ' properties 3 and 4 while an algorithm is running
        XAxis.Minimum = ConvertValue(MainForm.Property2Value1, _
                            PropOutputParams(CInt(MainForm.Property2Type)).UnitType, _
                            MainForm.Property2Units, IndependentProperty.Units)
        ' Each converted range end is used as is, so fractional ranges keep their exact ends.
        XAxis.Maximum = ConvertValue(MainForm.Property2Value2, _
                            PropOutputParams(CInt(MainForm.Property2Type)).UnitType, _
                            MainForm.Property2Units, IndependentProperty.Units)
        ' Must follow the Minimum and Maximum assignments, because the interval is a fifth of
        ' their span, e.g. 0 to 100 gives 20.
        SetAxisInterval(XAxis)

        XAxis.LabelStyle.IsEndLabelVisible = True
        XAxis.Enabled = AxisEnabled.True


        ' Set up the Primary axis
        YAxis = PrimaryArea.AxisY
        YAxis.Title = DependentProperty1.Name

        If PropOutputParams(DependentProperty1.Index).UsesUnits = True Then
            YAxis.Title = YAxis.Title & " (" & DependentProperty1.Units & ")"
        End If
        YAxis.TitleFont = New Font(UserFontName, UserPrimaryYAxisFontSize, UserFontStyle)
        YAxis.IsStartedFromZero = False
        YAxis.LabelStyle.IsEndLabelVisible = True
        YAxis.Enabled = AxisEnabled.True

        ' Set the line plot
        Property1.ChartArea = PrimaryArea.Name
        Property1.ChartType = SeriesChartType.Line
        Property1.YAxisType = AxisType.Primary
        Property1.Color = UserPrimaryMarkerColor
        Property1.MarkerColor = UserPrimaryMarkerColor
        Property1.MarkerSize = UserPrimaryMarkerSize
        Property1.MarkerStyle = UserPrimaryMarkerStyle

        ' Get the independent properties range settings
        RangeUnits = MainForm.Property2Units                                    ' Range units (MainForm.UnitsXX == Units assinged on the
                                                                                '               main graph no matter what
                                                                                '               the preferred units are)
        GetRangeSettings(RangeType, RangeValue, RangeEndValue, RangeIncrement)  ' Range settings
        ' After this call RangeValue and RangeIncrement are in the X axis units, as the points
        ' added below require.
        ConvertIndependentValues(RangeValue, RangeIncrement, RangeUnits)        ' Unit Conversions

        ' Sorts through the output array to properly scale things
        ' The previous multiple if statements have been condensed into a single if statement
        If OutputData.RowColOrder(1) = rowcolEnum.rowcolColData Then
            IsColData = True
        Else
            IsColData = False
        End If
        ParamIndex = -1
        ' The search starts at 1, because entry 0 of ShownParameters is not a dependent parameter.
        ' If nothing matches, ParamIndex stays -1.
        For I As Integer = 1 To OutputData.ShownParameters.Length - 1
            If OutputData.ShownParameters(I).PropertyIndex = DependentProperty1.Index Then
                ParamIndex = I
                Exit For
            End If
        Next

        ' Loop through the actual values in the table populating the series for
        '     the specified property (specific to Rev 6 which is static)
        NumDataPoints = 0
        NumSteps = NumRangeCalcs()
        Minimum = Double.NaN
        Maximum = Double.NaN

        For RowCalc As Integer = 1 To NumSteps
            If IsColData Then
                InputCell = MainForm.GRD_Output(RowCalc, ParamIndex)
            Else
                InputCell = MainForm.GRD_Output(ParamIndex, RowCalc)
            End If

            If Double.TryParse(CStr(InputCell.Value), Value) = False Then Continue For     ' Skip strings and non-numbers
            If Double.IsNaN(Value) = True Then Continue For           ' Skip non-numbers
            If Double.IsInfinity(Value) = True Then Continue For      ' Skip infinity
            ' Values at or below the TP_NOVALS flag value are error markers and are not plotted;
            ' X is each row's own input value, so a skipped row moves no later point.
            If Value > GetSpecialOutputFlags(ErrorFlags.TP_NOVALS, True) Then      ' Skip special error cases
                Property1Units = OutputData.ShownParameters(ParamIndex).Units
                ConvertDependentValue(Value, Property1Units, DependentProperty1)
                Property1.Points.AddXY(RangeValue + (RowCalc - 1) * RangeIncrement, Value)
                NumDataPoints += 1
                ' The first plotted value seeds both bounds, since no comparison with NaN can
                ' settle a minimum or maximum.
                If Double.IsNaN(Minimum) Then Minimum = Value
                If Double.IsNaN(Maximum) Then Maximum = Value
                Minimum = CommonNumbers.Minimum(Minimum, Value)
                Maximum = CommonNumbers.Maximum(Maximum, Value)
            End If
        Next RowCalc

        ' Returning False makes GenerateGraph clear the chart, so no graph is left with an empty
        ' series.
        If NumDataPoints = 0 Then
            Text = "There are no data points to plot."
            MsgBox(Text, MsgBoxStyle.Exclamation, AFTAppName)
            Return False
        End If

        WidenFlatRange(Minimum, Maximum)

        YAxis.Minimum = Minimum
        YAxis.Maximum = Maximum
        Increment = YAxis.Maximum - YAxis.Minimum
        ' The number format is chosen from the data span, before SetMinMaxVals widens the ends.
        YAxis.LabelStyle.Format = FindAxisNumberFormat(Increment)
        ' VB copies ByRef property arguments back on return, so this call rewrites YAxis.Minimum,
        ' YAxis.Maximum and YAxis.Interval with the rounded values. The Interval passed in is
        ' never read.
        Me.SetMinMaxVals(YAxis.Minimum, YAxis.Maximum, 0, YAxis.Interval)

        Return True

    End Function

    ''' <summary>
    ''' A flat series would give an axis with no height, so each end moves by a quarter of the
    ''' value. E.g. 8 becomes 6 to 10, and an all-zero series becomes -0.25 to 0.25.
    ''' </summary>
    Private Shared Sub WidenFlatRange(ByRef Minimum As Double, ByRef Maximum As Double)
        If Minimum = Maximum Then
            Minimum = Minimum - Math.Abs(Minimum / 4)
            Maximum = Maximum + Math.Abs(Maximum / 4)
            If Minimum = 0 AndAlso Maximum = 0 Then
                Minimum = Minimum - 1 / 4
                Maximum = Maximum + 1 / 4
            End If
        End If
    End Sub

    Private Function PlotSecondary(ByVal stacked As Boolean) As Boolean
        '-----------------------------------------------------------------------------------------
        ' Plots data for the secondary y-axis
        '-----------------------------------------------------------------------------------------
        Dim SecondaryArea As ChartArea
        Dim XAxis As Axis
        Dim YAxis As Axis
        Dim Property2 As Series
        Dim NumIntervals As Double
        Dim NumDataPoints As Integer
        Dim RangeType As inputmodeEnum
        Dim RangeValue As Double
        Dim RangeEndValue As Double
        Dim RangeIncrement As Double
        Dim NumSteps As Integer
        Dim RangeUnits As String
        Dim ParamIndex As Integer
        Dim Value As Double
        Dim IsColData As Boolean
        Dim Maximum As Double
        Dim Minimum As Double
        Dim Increment As Double
        Dim InputCell As DataGridViewCell
        Dim Property2Units As String

        Property2 = Me.GRA_Curve.Series.Add("Secondary")

        If stacked = True Then
            ' Add a new chart area when stacked
            SecondaryArea = Me.GRA_Curve.ChartAreas.Add("Secondary")

            ' Set up the X axis of the new area. Set it to be the same as primary. 
            ' The same axis is used; hence next statements are the settings for the same axis
            '   and not a new axis
            XAxis = SecondaryArea.AxisX
            XAxis.IsStartedFromZero = False

            ' Fix the X scale maximum and minimum values to be the range settings
            ' The independent property is ALWAYS converted to the independent property units from the range units
            ' The independent property is GlobalMod.PropertyType, not GlobalMod.PreferredUnit or PropertyUnits, which might be changed while an algorithm is running
            XAxis.Minimum = ConvertValue(MainForm.Property2Value1, _
                        PropOutputParams(CInt(MainForm.Property2Type)).UnitType, _
                        MainForm.Property2Units, IndependentProperty.Units)
            XAxis.Maximum = ConvertValue(MainForm.Property2Value2, _
                        PropOutputParams(CInt(MainForm.Property2Type)).UnitType, _
                        MainForm.Property2Units, IndependentProperty.Units)
            SetAxisInterval(XAxis)

            XAxis.LabelStyle.IsEndLabelVisible = True
            XAxis.Enabled = AxisEnabled.True

            ' In a stacked graph each area has its own primary Y axis, so the second series uses
            ' Primary inside the Secondary area.
            Property2.YAxisType = AxisType.Primary

            ' Set up the Secondary axis
            YAxis = SecondaryArea.AxisY

            ' In stacked mode these copies replace the range and interval set just above. Both
            ' areas therefore always share the primary X range.
            With Me.GRA_Curve.ChartAreas("Primary")
                XAxis.Minimum = .AxisX.Minimum
                XAxis.Maximum = .AxisX.Maximum
                XAxis.Interval = .AxisX.Interval
                XAxis.Title = .AxisX.Title
                XAxis.TitleFont = .AxisX.TitleFont
                ' Remove the x-axis label from chart area Primary
                .AxisX.Title = ""
                .AxisX.LabelStyle.Enabled = False

                ' Aligning the primary area with the secondary one keeps the two plots' X axes in
                ' line. Only the secondary area keeps the X title and labels.
                .AlignWithChartArea = SecondaryArea.Name
            End With

        Else
            ' For non-stacked graph the primary hold the secondary axis as well
            SecondaryArea = Me.GRA_Curve.ChartAreas("Primary")

            ' Secondary Y-axis
            Property2.YAxisType = AxisType.Secondary

            YAxis = SecondaryArea.AxisY2
        End If

        ' Set up Secondary Y-axis title 
        YAxis.Title = DependentProperty2.Name

        If PropOutputParams(DependentProperty2.Index).UsesUnits = True Then
            YAxis.Title = YAxis.Title + " (" + DependentProperty2.Units + ")"
        End If
        YAxis.TitleFont = New Font(UserFontName, UserSecondaryYAxisFontSize, UserFontStyle)
        YAxis.IsStartedFromZero = False
        YAxis.LabelStyle.IsEndLabelVisible = True
        YAxis.Enabled = AxisEnabled.True

        ' Set the line plot
        Property2.ChartArea = SecondaryArea.Name
        Property2.ChartType = SeriesChartType.Line

        Property2.Color = UserSecondaryMarkerColor
        Property2.MarkerColor = UserSecondaryMarkerColor
        Property2.MarkerSize = UserSecondaryMarkerSize
        Property2.MarkerStyle = UserSecondaryMarkerStyle

        ' When both dependents are the same property, no table values are read for the second
        ' series. It stays empty, and the secondary axis only relabels the primary scale in the
        ' second units.
        If DependentProperty1.Index = DependentProperty2.Index Then
            With GRA_Curve.ChartAreas("Primary").AxisY
                ' Units are compared as text, so only an identical units string copies the primary
                ' scale unchanged.
                If DependentProperty1.Units = DependentProperty2.Units Then
                    'Units are the same. Axis can now be the same scale.
                    YAxis.Minimum = .Minimum
                    YAxis.Maximum = .Maximum
                    YAxis.Interval = .Interval

                Else
                    'Units are different. Axis must be scaled by their units.
                    If PropOutputParams(DependentProperty1.Index).UsesUnits = True _
                        AndAlso PropOutputParams(DependentProperty2.Index).UsesUnits = True Then

                        'Convert between two dependent units
                        YAxis.Minimum = ConvertValue(.Minimum, PropOutputParams(DependentProperty1.Index).UnitType, _
                        DependentProperty1.Units, DependentProperty2.Units)
                        YAxis.Minimum = CDbl(RoundNumber(YAxis.Minimum, 0, 3))
                        YAxis.Maximum = ConvertValue(.Maximum, PropOutputParams(DependentProperty1.Index).UnitType, _
                            DependentProperty1.Units, DependentProperty2.Units)
                        YAxis.Maximum = CDbl(RoundNumber(YAxis.Maximum, 0, 3))
                    End If
                    'Determine number of major intervals on primary axis and scale secondary axis accordingly.
                    NumIntervals = (.Maximum - .Minimum) / .Interval
                    ' Keeps the primary axis's number of intervals so the gridlines line up. E.g.
                    ' primary 0 to 100 in steps of 20 is 5 intervals; if the converted ends are 0
                    ' and 200, the step here is 40.
                    YAxis.Interval = (YAxis.Maximum - YAxis.Minimum) / NumIntervals
                End If
            End With
        Else
            ' Get the independent properties range settings not required for same dependent properties
            RangeUnits = MainForm.Property2Units                                    ' Range units (MainForm.UnitsXX == Units assinged on the
                                                                                    '               main graph no matter what
                                                                                    '               the preferred units are)
            GetRangeSettings(RangeType, RangeValue, RangeEndValue, RangeIncrement)  ' Range settings
            ConvertIndependentValues(RangeValue, RangeIncrement, RangeUnits)        ' Unit Conversions

            ' Series plotting section
            '-------------------------
            ' Sorts through the output array to properly scale things
            ' The previous multiple if statements have been condensed into a single if statement
            If OutputData.RowColOrder(1) = rowcolEnum.rowcolColData Then
                IsColData = True
            Else
                IsColData = False
            End If
            ParamIndex = -1
            ' The first parameter is NOT a dependent parameter. the first row in this output
            ' data structure is a comment ... like the inside of an IDEAL chamber...
            ' as it happens that is also the set point conditions displayed in the TP table.
            For I As Integer = 1 To OutputData.ShownParameters.Length - 1
                If OutputData.ShownParameters(I).PropertyIndex = DependentProperty2.Index Then
                    ParamIndex = I
                    Exit For
                End If
            Next

            ' Loop through the actual values in the table populating the series for
            '     the specified property (specific to Rev 6 which is static)
            NumDataPoints = 0
            NumSteps = NumRangeCalcs()
            Minimum = Double.NaN
            Maximum = Double.NaN

            For RowCalc As Integer = 1 To NumSteps
                If IsColData Then
                    InputCell = MainForm.GRD_Output(RowCalc, ParamIndex)
                Else
                    InputCell = MainForm.GRD_Output(ParamIndex, RowCalc)
                End If

                If Double.TryParse(CStr(InputCell.Value), Value) = False Then Continue For     ' Skip strings and non-numbers
                If Double.IsNaN(Value) = True Then Continue For           ' Skip non-numbers
                If Double.IsInfinity(Value) = True Then Continue For      ' Skip infinity
                If Value > GetSpecialOutputFlags(ErrorFlags.TP_NOVALS, True) Then      ' Skip special error cases
                    Property2Units = OutputData.ShownParameters(ParamIndex).Units
                    ConvertDependentValue(Value, Property2Units, DependentProperty2)
                    Property2.Points.AddXY(RangeValue + (RowCalc - 1) * RangeIncrement, Value)
                    NumDataPoints += 1
                    If Double.IsNaN(Minimum) Then Minimum = Value
                    If Double.IsNaN(Maximum) Then Maximum = Value
                    Minimum = CommonNumbers.Minimum(Minimum, Value)
                    Maximum = CommonNumbers.Maximum(Maximum, Value)
                End If
            Next RowCalc

            ' Check to see that the axis was actually created
            If NumDataPoints = 0 Then
                ' An empty second series does not fail the graph. Its axis is hidden, the primary
                ' plot stays, and GenerateGraph leaves the second name out of the title.
                YAxis.Enabled = AxisEnabled.False
                Return False
            End If

            ' Y-axis settings
            '----------------
            WidenFlatRange(Minimum, Maximum)

            YAxis.Minimum = Minimum
            YAxis.Maximum = Maximum
            Increment = YAxis.Maximum - YAxis.Minimum
            YAxis.LabelStyle.Format = FindAxisNumberFormat(Increment)
            If stacked = True Then
                ' The interval is adjusted to make primary and secondary axis equal
                Me.SetMinMaxVals(YAxis.Minimum, YAxis.Maximum, 0, YAxis.Interval)
            Else
                ' Passing the literal 0 keeps the call from writing a step back to YAxis.Interval.
                ' Only the rounded ends are stored here, and the interval is then set from the
                ' primary axis below.
                Me.SetMinMaxVals(YAxis.Minimum, YAxis.Maximum, 0, 0)

                ' Adjust the interval so that the secondary axis has gridlines that are the same height
                ' as those on the primary y-axis.
                With GRA_Curve.ChartAreas("Primary").AxisY
                    ' Matching the primary's interval count puts both axes' gridlines at the same
                    ' heights. E.g. primary 0 to 100 in steps of 20 is 5 intervals, so a secondary
                    ' axis of 0 to 2 gets a step of 0.4.
                    NumIntervals = (.Maximum - .Minimum) / .Interval

                    YAxis.Interval = (YAxis.Maximum - YAxis.Minimum) / NumIntervals
                End With
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Converts the range start and step in place, from the range units to the X axis units, so the
    ''' point X values match the axis. For indices not listed, both values are left unchanged in the
    ''' range units.
    ''' </summary>
    Private Sub ConvertIndependentValues(ByRef rangeValue As Double, ByRef rangeIncrement As Double, ByVal rangeUnits As String)
        '--------------------------------------------------------------------------------------------
        ' Converts the independent table values into the independent property units
        '--------------------------------------------------------------------------------------------
        Select Case IndependentProperty.Index
            Case 1      ' Pressure
                rangeValue = ConvertPressure(rangeValue, rangeUnits, IndependentProperty.Units)
                rangeIncrement = ConvertPressure(rangeIncrement, rangeUnits, IndependentProperty.Units)
            Case 2      ' Temperature
                rangeValue = ConvertTemperature(rangeValue, rangeUnits, IndependentProperty.Units, False)
                ' The step is a temperature difference, so it only gets a scale factor and never
                ' goes through ConvertTemperature, which also applies the absolute offset. The
                ' start value is an absolute temperature and is converted in full on the line
                ' above.
                rangeIncrement = rangeIncrement * Convert_To_DeltaRankine(rangeUnits) * Convert_From_DeltaRankine(IndependentProperty.Units)
            Case 4      ' Density
                Dim Factor As Double = Convert_To_lbm_ft3(rangeUnits) * Convert_From_lbm_ft3(IndependentProperty.Units)
                rangeValue = rangeValue * Factor
                rangeIncrement = rangeIncrement * Factor
            Case 5      ' Specific Volume
                Dim Factor As Double = Convert_To_ft3_lbm(rangeUnits) * Convert_From_ft3_lbm(IndependentProperty.Units)
                rangeValue = rangeValue * Factor
                rangeIncrement = rangeIncrement * Factor
            Case 3, 7   ' Enthalpy and Specific Entropy
                Dim Factor As Double = Convert_To_Btu_p_lbm(rangeUnits) * Convert_From_Btu_p_lbm(IndependentProperty.Units)
                rangeValue = rangeValue * Factor
                rangeIncrement = rangeIncrement * Factor
            Case 6      ' Specific Heat
                Dim Factor As Double = Convert_To_Btu_p_lbm_R(rangeUnits) * Convert_From_Btu_p_lbm_R(IndependentProperty.Units)
                rangeValue = rangeValue * Factor
                rangeIncrement = rangeIncrement * Factor
        End Select
    End Sub

    ''' <summary>
    ''' Converts one table value in place, from the units shown in the table to the units chosen for
    ''' the axis. Values for indices not listed are plotted as read. Pressure and temperature use
    ''' their own converters; the others multiply by a to-base and from-base factor pair.
    ''' </summary>
    Private Sub ConvertDependentValue(ByRef yValue As Double, ByVal parameterUnits As String, ByVal dependentProperty As GraphProperty)
        '--------------------------------------------------------------------------------------------
        ' Convert the dependent value
        '--------------------------------------------------------------------------------------------
        Select Case dependentProperty.Index
            Case 1, 21, 23      ' Pressure, Static Pressure, Stagnation Pressure
                yValue = ConvertPressure(yValue, parameterUnits, dependentProperty.Units)
            Case 2, 22          ' Temperature, Stagnation Temperature
                yValue = ConvertTemperature(yValue, parameterUnits, dependentProperty.Units, False)
            Case 4              ' Density
                yValue = yValue * (Convert_To_lbm_ft3(parameterUnits) * Convert_From_lbm_ft3(dependentProperty.Units))
            Case 5              ' Specific Volume
                yValue = yValue * (Convert_To_ft3_lbm(parameterUnits) * Convert_From_ft3_lbm(dependentProperty.Units))
            Case 3, 7           ' Enthalpy and Specific Entropy
                yValue = yValue * (Convert_To_Btu_p_lbm(parameterUnits) * Convert_From_Btu_p_lbm(dependentProperty.Units))
            Case 6, 14, 15      ' Specific Heat
                yValue = yValue * (Convert_To_Btu_p_lbm_R(parameterUnits) * Convert_From_Btu_p_lbm_R(dependentProperty.Units))
            Case 13             ' Viscosity
                yValue = yValue * (Convert_To_lbm_p_sec_ft(parameterUnits) * Convert_From_lbm_p_sec_ft(dependentProperty.Units))
            Case 12             ' Thermal Conductivity
                yValue = yValue * (Convert_To_Btu_p_hr_ft_R(parameterUnits) * Convert_From_Btu_p_hr_ft_R(dependentProperty.Units))
            Case 16             ' Sonic Velocity
                yValue = yValue * (Convert_to_FPS(parameterUnits) * Convert_From_FPS(dependentProperty.Units))
            Case 20             ' Kinematic Viscosity
                yValue = yValue * (Convert_To_Centistoke(parameterUnits) * Convert_From_Centistoke(dependentProperty.Units))
        End Select
    End Sub

    ''' <summary>
    ''' Splits the span between the axis's current ends into five equal intervals, e.g. 20 to 70
    ''' gives 10.
    ''' </summary>
    Private Sub SetAxisInterval(ByVal axis As Axis)
        '------------------------------------------------------------------------------
        ' Determine the axis interval
        '------------------------------------------------------------------------------
        axis.Interval = (axis.Maximum - axis.Minimum) / 5
    End Sub

    Private Sub CMB_IndependentProperty_SelectionChangeCommitted(sender As Object, e As EventArgs) _
                Handles CMB_IndependentProperty.SelectionChangeCommitted
        '-----------------------------------------------------------------------------------------
        ' Stores the selected independent property, reloads its units and toggles
        '   CMB_IndependentPropertyUnits' enabled property.
        '-----------------------------------------------------------------------------------------
        IndependentProperty.Index = Me.CMB_IndependentProperty.AFTListSelectedValue
        IndependentProperty.Name = Me.CMB_IndependentProperty.AFTListSelectedNameText

        ' The units list is reloaded before the preferred unit is selected, so the selection is
        ' made in the new property's list.
        LoadStateUnits(Me.CMB_IndependentProperty, Me.CMB_IndependentPropertyUnits)

        If PropOutputParams(IndependentProperty.Index).UsesUnits = True Then
            Me.CMB_IndependentPropertyUnits.AFTListSetSelectedItem(ParameterData.PreferredUnits(PropOutputParams(IndependentProperty.Index).UnitType))
            IndependentProperty.Units = Me.CMB_IndependentPropertyUnits.AFTListSelectedNameText
            Me.CMB_IndependentPropertyUnits.Enabled = True
        Else
            IndependentProperty.Units = ""
            Me.CMB_IndependentPropertyUnits.Enabled = False
        End If
    End Sub

    Private Sub CMB_DependentProperty1_SelectionChangeCommitted(sender As Object, e As EventArgs) _
                    Handles CMB_DependentProperty1.SelectionChangeCommitted
        '-----------------------------------------------------------------------------------------
        ' Stores the selected primary dependent property, reloads its units and toggles
        '   CMB_DependentProperty1Units' enabled property.
        '-----------------------------------------------------------------------------------------
        DependentProperty1.Index = Me.CMB_DependentProperty1.AFTListSelectedValue
        DependentProperty1.Name = Me.CMB_DependentProperty1.AFTListSelectedNameText

        LoadStateUnits(Me.CMB_DependentProperty1, Me.CMB_DependentProperty1Units)

        If PropOutputParams(DependentProperty1.Index).UsesUnits = True Then
            Me.CMB_DependentProperty1Units.AFTListSetSelectedItem(ParameterData.PreferredUnits(PropOutputParams(DependentProperty1.Index).UnitType))
            DependentProperty1.Units = Me.CMB_DependentProperty1Units.AFTListSelectedNameText
            Me.CMB_DependentProperty1Units.Enabled = True
        Else
            DependentProperty1.Units = ""
            Me.CMB_DependentProperty1Units.Enabled = False
        End If
    End Sub

    Private Sub CMB_DependentProperty2_SelectionChangeCommitted(sender As Object, e As EventArgs) _
                                                                Handles CMB_DependentProperty2.SelectionChangeCommitted
        '-----------------------------------------------------------------------------------------
        ' Stores the selected secondary dependent property, reloads its units and toggles
        '   CMB_DependentProperty2Units' enabled property.
        '-----------------------------------------------------------------------------------------
        DependentProperty2.Index = Me.CMB_DependentProperty2.AFTListSelectedValue
        DependentProperty2.Name = Me.CMB_DependentProperty2.AFTListSelectedNameText

        LoadStateUnits(Me.CMB_DependentProperty2, Me.CMB_DependentProperty2Units)

        ' A property without units stores "" as its units. CHK_UseSecondaryAxis_CheckedChanged
        ' reads that value to keep the second units list disabled.
        If PropOutputParams(DependentProperty2.Index).UsesUnits = True Then
            Me.CMB_DependentProperty2Units.AFTListSetSelectedItem(ParameterData.PreferredUnits(PropOutputParams(DependentProperty2.Index).UnitType))
            DependentProperty2.Units = Me.CMB_DependentProperty2Units.AFTListSelectedNameText
            Me.CMB_DependentProperty2Units.Enabled = True
        Else
            DependentProperty2.Units = ""
            Me.CMB_DependentProperty2Units.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clearing ChartAreas also drops the "Primary" and "Secondary" names that other methods look
    ''' up, so PlotPrimary must add them again before any lookup.
    ''' </summary>
    Private Sub ClearGraph()
        '------------------------------------------------------------------------------
        ' Clear form and data
        '------------------------------------------------------------------------------
        Me.GRA_Curve.ChartAreas.Clear()
        Me.GRA_Curve.Series.Clear()
        Me.GRA_Curve.Titles.Clear()
        Me.GraphCreated = False
        EnableButtons(False)
    End Sub

    ''' <summary>
    ''' The Format button is not included here; it is guarded by GraphCreated instead.
    ''' </summary>
    Private Sub EnableButtons(ByVal enabled As Boolean)
        '-----------------------------------------------------------------------------------------
        ' Enable the print, save and copy buttons if the graph is loaded.
        '-----------------------------------------------------------------------------------------
        Me.BTN_Print.Enabled = enabled
        Me.BTN_Save.Enabled = enabled
        Me.BTN_Copy.Enabled = enabled
    End Sub

    Private Sub CHK_UseSecondaryAxis_CheckedChanged(sender As Object, e As EventArgs) _
                    Handles CHK_UseSecondaryAxis.CheckedChanged
        '-----------------------------------------------------------------------------------------
        ' Enabled drop down list Dependent Property 2 if checked, disabled it upon un-checking
        '-----------------------------------------------------------------------------------------
        If Me.CHK_UseSecondaryAxis.Checked = True Then
            Me.CMB_DependentProperty2.Enabled = True
            ' The units list is enabled only when the stored units are not blank, which the
            ' selection handlers ensure for properties without units.
            Me.CMB_DependentProperty2Units.Enabled = Not String.IsNullOrWhiteSpace(DependentProperty2.Units)
            Me.CHK_UseStackedGraph.Enabled = True
        Else
            Me.CMB_DependentProperty2.Enabled = False
            Me.CMB_DependentProperty2Units.Enabled = False
            Me.CHK_UseStackedGraph.Enabled = False
        End If
        ' Redraws the sketch so the right-hand axis appears or disappears with the check box.
        PaintGraphTemplate()
    End Sub

    ''' <summary>
    ''' Picks rounded axis ends and a major grid step for a data range. minimumValue and
    ''' maximumValue come in as the data bounds and leave as the rounded ends. majorInterval leaves
    ''' as the step size and minorInterval as half of it. Any value passed in for majorInterval is
    ''' ignored, because it is overwritten before it is read. Callers pass axis properties, and VB
    ''' copies ByRef property arguments back when the call returns.
    ''' </summary>
    Private Sub SetMinMaxVals(ByRef minimumValue As Double, ByRef maximumValue As Double, ByRef minorInterval As Double, ByRef majorInterval As Double)
        '-----------------------------------------------------------------------------------------
        ' Determines the endpoints and gridtick values for the graph
        '-----------------------------------------------------------------------------------------
        Dim MaxVal As Double
        Dim MinVal As Double
        Dim MaxDigits As Double
        Dim MinDigits As Double
        Dim Max As Double
        Dim Min As Double
        Dim Range As Double
        Const MAJOR_MINOR As Double = 2

        'Retrieve values
        Min = minimumValue
        Max = maximumValue
        Range = Max - Min

        'majorInterval will initially hold the number of major intervals on the axes.
        'It will then reassume its final value once the endpoints are set.
        majorInterval = 4

        ' Taken when Min >= 0 and Max is more than twice Min, or when both are the same positive
        ' value. The axis is then anchored at zero and only the top end is rounded. E.g. 30 to 87
        ' gives MaxDigits 10 and ratio 8.7, so MaxVal is 100 with 5 intervals: 0 to 100 in steps
        ' of 20.
        If (Range > Min AndAlso Min >= 0) OrElse (Min = Max AndAlso Min > 0) Then
            'The axes range includes zero and both axes have positive values
            'Algorithm to set range and grid ticks for both primary and secondary axes
            '--------------------------------------------------------------------------

            MaxDigits = 10 ^ Int(Math.Log(Math.Abs(Max)) / Math.Log(10)) * Math.Sign(Max)
            Select Case Math.Abs(Max / MaxDigits)
                Case Is <= 1
                    MaxVal = 1 * MaxDigits
                    majorInterval = 5
                Case Is <= 1.2
                    MaxVal = 1.2 * MaxDigits
                    majorInterval = 6
                Case Is <= 1.5
                    MaxVal = 1.5 * MaxDigits
                    majorInterval = 3
                Case Is <= 2
                    MaxVal = 2 * MaxDigits
                    majorInterval = 4
                Case Is <= 3
                    MaxVal = 3 * MaxDigits
                    majorInterval = 6
                Case Is <= 4
                    MaxVal = 4 * MaxDigits
                    majorInterval = 4
                Case Is <= 5
                    MaxVal = 5 * MaxDigits
                    majorInterval = 5
                Case Is <= 6
                    MaxVal = 6 * MaxDigits
                    majorInterval = 6
                Case Is <= 8
                    MaxVal = 8 * MaxDigits
                    majorInterval = 4
                Case Else
                    MaxVal = 10 * MaxDigits
                    majorInterval = 5
            End Select

            MinVal = 0
        ElseIf Range > Math.Abs(Max) And Max <= 0 Then
            'Both axes have negative values
            'Algorithm to set range and grid ticks for both primary and secondary axes
            '--------------------------------------------------------------------------
            MaxVal = 0
            MinDigits = 10 ^ Int(Math.Log(Math.Abs(Min)) / Math.Log(10)) * Math.Sign(Min)
            Select Case Math.Abs(Min / MinDigits)
                Case Is < 1.2
                    MinVal = 1.2 * MinDigits
                    majorInterval = 6
                Case Is < 1.5
                    MinVal = 1.5 * MinDigits
                    majorInterval = 3
                Case Is < 2
                    MinVal = 2 * MinDigits
                    majorInterval = 4
                Case Is < 3
                    MinVal = 3 * MinDigits
                    majorInterval = 6
                Case Is < 4
                    MinVal = 4 * MinDigits
                    majorInterval = 4
                Case Is < 5
                    MinVal = 5 * MinDigits
                    majorInterval = 5
                Case Is < 6
                    MinVal = 6 * MinDigits
                    majorInterval = 6
                Case Is < 8
                    MinVal = 8 * MinDigits
                    majorInterval = 4
                Case Else
                    MinVal = 10 * MinDigits
                    majorInterval = 4
            End Select
        Else
            'General axis ranging algorithm
            '------------------------------
            MaxDigits = 10 ^ Int(Math.Log(Math.Abs(Max)) / Math.Log(10)) * Math.Sign(Max)
            MinDigits = 10 ^ Int(Math.Log(Math.Abs(Min)) / Math.Log(10)) * Math.Sign(Min)

            ' Equal digits mean the same sign and the same decade, e.g. 42 and 58 both give 10.
            ' Mixed-sign ranges always have digits of opposite sign, so they take the
            ' different-format branch.
            If MaxDigits = MinDigits Then
                'Both axes have same number formats
                'Algorithm to set range and grid ticks for both primary and secondary axes
                '-------------------------------------------------------------------------
                Select Case Math.Abs(Max / MaxDigits)
                    Case Is < 1.2
                        MaxVal = 1.2 * MaxDigits
                    Case Is < 1.5
                        MaxVal = 1.5 * MaxDigits
                    Case Is < 2
                        MaxVal = 2 * MaxDigits
                    Case Is < 3
                        MaxVal = 3 * MaxDigits
                    Case Is < 4
                        MaxVal = 4 * MaxDigits
                    Case Is < 5
                        MaxVal = 5 * MaxDigits
                    Case Is < 6
                        MaxVal = 6 * MaxDigits
                    Case Is < 8
                        MaxVal = 8 * MaxDigits
                    Case Else
                        MaxVal = 10 * MaxDigits
                End Select

                ' MaxVal is rounded up and MinVal rounded down by one table step, and then the
                ' span picks the count. E.g. 42 to 58 gives MaxVal 60 and MinVal 40. The span of
                ' 20 matches 2 times MaxDigits, so the axis gets 4 intervals of 5.
                If Min > 0 Then
                    'The secondary axis has all positive values
                    Select Case Math.Abs(Min / MinDigits)
                        Case Is < 1.2
                            MinVal = 1 * MinDigits
                        Case Is < 1.5
                            MinVal = 1.2 * MinDigits
                        Case Is < 2
                            MinVal = 1.5 * MinDigits
                        Case Is < 3
                            MinVal = 2 * MinDigits
                        Case Is < 4
                            MinVal = 3 * MinDigits
                        Case Is < 5
                            MinVal = 4 * MinDigits
                        Case Is < 6
                            MinVal = 5 * MinDigits
                        Case Is < 8
                            MinVal = 6 * MinDigits
                        Case Else
                            MinVal = 8 * MinDigits
                    End Select

                    'Set gridtick increment on axes
                    Select Case True
                        ' NearRealNumbers is used instead of = because products like 0.3 *
                        ' MaxDigits are not exact in floating point.
                        Case NearRealNumbers(MaxVal - MinVal, 0.2 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal - MinVal, 0.3 * MaxDigits)
                            majorInterval = 6
                        Case NearRealNumbers(MaxVal - MinVal, 0.5 * MaxDigits)
                            majorInterval = 5
                        Case NearRealNumbers(MaxVal - MinVal, 0.8 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal - MinVal, 1 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal - MinVal, 1.5 * MaxDigits)
                            majorInterval = 3
                        Case NearRealNumbers(MaxVal - MinVal, 1.8 * MaxDigits)
                            majorInterval = 3
                        Case NearRealNumbers(MaxVal - MinVal, 2 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal - MinVal, 2.5 * MaxDigits)
                            majorInterval = 5
                        Case NearRealNumbers(MaxVal - MinVal, 3 * MaxDigits)
                            majorInterval = 6
                        Case NearRealNumbers(MaxVal - MinVal, 4 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal - MinVal, 5 * MaxDigits)
                            majorInterval = 5
                        Case NearRealNumbers(MaxVal - MinVal, 6 * MaxDigits)
                            majorInterval = 6
                        Case Else
                            majorInterval = 4
                    End Select
                ElseIf Math.Abs(Min) < Max And Max > 0 Then
                    'The secondary axis has negative values and the primary axis has larger positive values
                    Select Case Math.Abs(Min / MinDigits)
                        Case Is < 1.2
                            MinVal = 1.2 * MinDigits
                        Case Is < 1.5
                            MinVal = 1.5 * MinDigits
                        Case Is < 2
                            MinVal = 2 * MinDigits
                        Case Is < 3
                            MinVal = 3 * MinDigits
                        Case Is < 4
                            MinVal = 4 * MinDigits
                        Case Is < 5
                            MinVal = 5 * MinDigits
                        Case Is < 6
                            MinVal = 6 * MinDigits
                        Case Is < 8
                            MinVal = 8 * MinDigits
                        Case Else
                            MinVal = 10 * MinDigits
                    End Select

                    'Set gridtick increment on axes
                    Select Case True
                        Case NearRealNumbers(MaxVal, 1 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal, 1.2 * MaxDigits)
                            majorInterval = 12
                        Case NearRealNumbers(MaxVal, 1.5 * MaxDigits)
                            majorInterval = 6
                        Case NearRealNumbers(MaxVal, 2 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal, 3 * MaxDigits)
                            majorInterval = 6
                        Case NearRealNumbers(MaxVal, 4 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal, 5 * MaxDigits)
                            majorInterval = 5
                        Case NearRealNumbers(MaxVal, 6 * MaxDigits)
                            majorInterval = 6
                        Case NearRealNumbers(MaxVal, 8 * MaxDigits)
                            majorInterval = 8
                        Case NearRealNumbers(MaxVal, 10 * MaxDigits)
                            majorInterval = 5
                        Case Else
                            majorInterval = 4
                    End Select
                ElseIf Math.Abs(Min) > Math.Abs(Max) And Max > 0 Then
                    'The secondary axis has larger negative values and the primary axis has smaller positive values
                    'The minimum for the primary axis is the negative of the maximum on the secondary axis
                    Select Case Math.Abs(Min / MinDigits)
                        Case Is < 1.2
                            MinVal = 1.2 * MinDigits
                        Case Is < 1.5
                            MinVal = 1.5 * MinDigits
                        Case Is < 2
                            MinVal = 2 * MinDigits
                        Case Is < 3
                            MinVal = 3 * MinDigits
                        Case Is < 4
                            MinVal = 4 * MinDigits
                        Case Is < 5
                            MinVal = 5 * MinDigits
                        Case Is < 6
                            MinVal = 6 * MinDigits
                        Case Is < 8
                            MinVal = 8 * MinDigits
                        Case Else
                            MinVal = 10 * MinDigits
                    End Select

                    'Set endpoint and gridtick increment on axes
                    MaxVal = -MinVal
                    Select Case True
                        Case NearRealNumbers(MaxVal, 1 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal, 1.2 * MaxDigits)
                            majorInterval = 12
                        Case NearRealNumbers(MaxVal, 1.5 * MaxDigits)
                            majorInterval = 6
                        Case NearRealNumbers(MaxVal, 2 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal, 3 * MaxDigits)
                            majorInterval = 6
                        Case NearRealNumbers(MaxVal, 4 * MaxDigits)
                            majorInterval = 8
                        Case NearRealNumbers(MaxVal, 5 * MaxDigits)
                            majorInterval = 5
                        Case NearRealNumbers(MaxVal, 6 * MaxDigits)
                            majorInterval = 6
                        Case NearRealNumbers(MaxVal, 8 * MaxDigits)
                            majorInterval = 8
                        Case NearRealNumbers(MaxVal, 10 * MaxDigits)
                            majorInterval = 5
                        Case Else
                            majorInterval = 4
                    End Select
                Else
                    'The secondary axis has negative values and the primary axis has smaller negative values
                    Select Case Math.Abs(Min / MinDigits)
                        Case Is < 1.2
                            MinVal = 1.2 * MinDigits
                        Case Is < 1.5
                            MinVal = 1.5 * MinDigits
                        Case Is < 2
                            MinVal = 2 * MinDigits
                        Case Is < 3
                            MinVal = 3 * MinDigits
                        Case Is < 4
                            MinVal = 4 * MinDigits
                        Case Is < 5
                            MinVal = 5 * MinDigits
                        Case Is < 6
                            MinVal = 6 * MinDigits
                        Case Is < 8
                            MinVal = 8 * MinDigits
                        Case Else
                            MinVal = 10 * MinDigits
                    End Select

                    ' In the all-negative case MaxVal is chosen again here toward zero, replacing
                    ' the value from the first table. E.g. -58 to -42 gives MinVal -60 and MaxVal
                    ' -40. The span of -20 matches 2 times MaxDigits (-10), so the count is 4.
                    Select Case Math.Abs(Max / MaxDigits)
                        Case Is < 1.2
                            MaxVal = 1 * MaxDigits
                        Case Is < 1.5
                            MaxVal = 1.2 * MaxDigits
                        Case Is < 2
                            MaxVal = 1.5 * MaxDigits
                        Case Is < 3
                            MaxVal = 2 * MaxDigits
                        Case Is < 4
                            MaxVal = 3 * MaxDigits
                        Case Is < 5
                            MaxVal = 4 * MaxDigits
                        Case Is < 6
                            MaxVal = 5 * MaxDigits
                        Case Is < 8
                            MaxVal = 6 * MaxDigits
                        Case Else
                            MaxVal = 8 * MaxDigits
                    End Select

                    'Set gridtick increment on axes
                    Select Case True
                        Case NearRealNumbers(MinVal - MaxVal, 0.2 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MinVal - MaxVal, 0.3 * MaxDigits)
                            majorInterval = 6
                        Case NearRealNumbers(MinVal - MaxVal, 0.5 * MaxDigits)
                            majorInterval = 5
                        Case NearRealNumbers(MinVal - MaxVal, 0.8 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MinVal - MaxVal, 1 * MaxDigits)
                            majorInterval = 5
                        Case NearRealNumbers(MinVal - MaxVal, 1.5 * MaxDigits)
                            majorInterval = 3
                        Case NearRealNumbers(MinVal - MaxVal, 1.8 * MaxDigits)
                            majorInterval = 3
                        Case NearRealNumbers(MinVal - MaxVal, 2 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MinVal - MaxVal, 2.5 * MaxDigits)
                            majorInterval = 5
                        Case NearRealNumbers(MinVal - MaxVal, 3 * MaxDigits)
                            majorInterval = 6
                        Case NearRealNumbers(MinVal - MaxVal, 4 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MinVal - MaxVal, 5 * MaxDigits)
                            majorInterval = 5
                        Case NearRealNumbers(MinVal - MaxVal, 6 * MaxDigits)
                            majorInterval = 6
                        Case Else
                            majorInterval = 4
                    End Select
                End If
            Else
                'Both axes have different number formats
                'Primary axis
                '------------
                Select Case Math.Abs(Max / MaxDigits)
                    Case Is < 1.2
                        MaxVal = 1.2 * MaxDigits
                    Case Is < 1.5
                        MaxVal = 1.5 * MaxDigits
                    Case Is < 2
                        MaxVal = 2 * MaxDigits
                    Case Is < 3
                        MaxVal = 3 * MaxDigits
                    Case Is < 4
                        MaxVal = 4 * MaxDigits
                    Case Is < 5
                        MaxVal = 5 * MaxDigits
                    Case Is < 6
                        MaxVal = 6 * MaxDigits
                    Case Is < 8
                        MaxVal = 8 * MaxDigits
                    Case Else
                        MaxVal = 10 * MaxDigits
                End Select

                ' Different decades with both values positive. E.g. 8 to 15 gives MaxDigits 10 and
                ' MinDigits 1, so MaxVal is 20 and MinVal is 8. The span of 12 matches 12 times
                ' MinDigits, giving 6 intervals of 2. Counts in this block are tested against
                ' MinDigits, not MaxDigits.
                If Min > 0 Then
                    'The secondary axis has all positive values
                    Select Case Math.Abs(Min / MinDigits)
                        Case Is < 1.2
                            MinVal = 1 * MinDigits
                        Case Is < 1.5
                            MinVal = 1.2 * MinDigits
                        Case Is < 2
                            MinVal = 1.5 * MinDigits
                        Case Is < 3
                            MinVal = 2 * MinDigits
                        Case Is < 4
                            MinVal = 3 * MinDigits
                        Case Is < 5
                            MinVal = 4 * MinDigits
                        Case Is < 6
                            MinVal = 5 * MinDigits
                        Case Is < 8
                            MinVal = 6 * MinDigits
                        Case Else
                            MinVal = 8 * MinDigits
                    End Select

                    'Set gridtick increment on axes
                    Select Case True
                        Case NearRealNumbers(MaxVal - MinVal, 2 * MinDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal - MinVal, 4 * MinDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal - MinVal, 5 * MinDigits)
                            majorInterval = 5
                        Case NearRealNumbers(MaxVal - MinVal, 6 * MinDigits)
                            majorInterval = 6
                        Case NearRealNumbers(MaxVal - MinVal, 7 * MinDigits)
                            majorInterval = 7
                        Case NearRealNumbers(MaxVal - MinVal, 9 * MinDigits)
                            majorInterval = 3
                        Case NearRealNumbers(MaxVal - MinVal, 12 * MinDigits)
                            majorInterval = 6
                        Case Else
                            majorInterval = 4
                    End Select
                ElseIf Math.Abs(Min) < Max And Max > 0 Then
                    'The secondary axis has negative values and the primary axis has larger positive values
                    'The maximum for the secondary axis is the negative of the minimum on the primary axis
                    MinVal = -MaxVal

                    'Set endpoint and gridtick increment on axes
                    Select Case True
                        Case NearRealNumbers(MaxVal, 1 * MaxDigits)
                            majorInterval = 2
                        Case NearRealNumbers(MaxVal, 1.2 * MaxDigits)
                            majorInterval = 6
                        Case NearRealNumbers(MaxVal, 1.5 * MaxDigits)
                            majorInterval = 3
                        Case NearRealNumbers(MaxVal, 2 * MaxDigits)
                            majorInterval = 2
                        Case NearRealNumbers(MaxVal, 3 * MaxDigits)
                            majorInterval = 3
                        Case NearRealNumbers(MaxVal, 4 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal, 5 * MaxDigits)
                            majorInterval = 5
                        Case NearRealNumbers(MaxVal, 6 * MaxDigits)
                            majorInterval = 3
                        Case NearRealNumbers(MaxVal, 8 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal, 10 * MaxDigits)
                            majorInterval = 5
                        Case Else
                            majorInterval = 2
                    End Select

                ElseIf Math.Abs(Min) > Math.Abs(Max) And Max > 0 Then
                    'The secondary axis has larger negative values and the primary axis has smaller positive values
                    'The minimum for the primary axis is the negative of the maximum on the secondary axis
                    Select Case Math.Abs(Min / MinDigits)
                        ' Mixed signs with the negative side larger: MaxVal mirrors the rounded
                        ' MinVal. E.g. -40 to 5 gives MinVal -50 and MaxVal 50. No count matches,
                        ' so there are 2 intervals of 25, and the final minimum is -50.
                        Case Is < 1.2
                            MinVal = 1.2 * MinDigits
                        Case Is < 1.5
                            MinVal = 1.5 * MinDigits
                        Case Is < 2
                            MinVal = 2 * MinDigits
                        Case Is < 3
                            MinVal = 3 * MinDigits
                        Case Is < 4
                            MinVal = 4 * MinDigits
                        Case Is < 5
                            MinVal = 5 * MinDigits
                        Case Is < 6
                            MinVal = 6 * MinDigits
                        Case Is < 8
                            MinVal = 8 * MinDigits
                        Case Else
                            MinVal = 10 * MinDigits
                    End Select

                    'Set gridtick increment on axes
                    MaxVal = -MinVal
                    Select Case True
                        Case NearRealNumbers(MaxVal, 1 * MaxDigits)
                            majorInterval = 2
                        Case NearRealNumbers(MaxVal, 1.2 * MaxDigits)
                            majorInterval = 6
                        Case NearRealNumbers(MaxVal, 1.5 * MaxDigits)
                            majorInterval = 3
                        Case NearRealNumbers(MaxVal, 2 * MaxDigits)
                            majorInterval = 2
                        Case NearRealNumbers(MaxVal, 3 * MaxDigits)
                            majorInterval = 3
                        Case NearRealNumbers(MaxVal, 4 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal, 5 * MaxDigits)
                            majorInterval = 5
                        Case NearRealNumbers(MaxVal, 6 * MaxDigits)
                            majorInterval = 3
                        Case NearRealNumbers(MaxVal, 8 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MaxVal, 10 * MaxDigits)
                            majorInterval = 5
                        Case Else
                            majorInterval = 2
                    End Select
                Else
                    'The secondary axis has negative values and the primary axis has smaller negative values
                    Select Case Math.Abs(Min / MinDigits)
                        Case Is < 1.2
                            MinVal = 1.2 * MinDigits
                        Case Is < 1.5
                            MinVal = 1.5 * MinDigits
                        Case Is < 2
                            MinVal = 2 * MinDigits
                        Case Is < 3
                            MinVal = 3 * MinDigits
                        Case Is < 4
                            MinVal = 4 * MinDigits
                        Case Is < 5
                            MinVal = 5 * MinDigits
                        Case Is < 6
                            MinVal = 6 * MinDigits
                        Case Is < 8
                            MinVal = 8 * MinDigits
                        Case Else
                            MinVal = 10 * MinDigits
                    End Select

                    Select Case Math.Abs(Max / MaxDigits)
                        Case Is < 1.2
                            MaxVal = 1 * MaxDigits
                        Case Is < 1.5
                            MaxVal = 1.2 * MaxDigits
                        Case Is < 2
                            MaxVal = 1.5 * MaxDigits
                        Case Is < 3
                            MaxVal = 2 * MaxDigits
                        Case Is < 4
                            MaxVal = 3 * MaxDigits
                        Case Is < 5
                            MaxVal = 4 * MaxDigits
                        Case Is < 6
                            MaxVal = 5 * MaxDigits
                        Case Is < 8
                            MaxVal = 6 * MaxDigits
                        Case Else
                            MaxVal = 8 * MaxDigits
                    End Select

                    'Set gridtick increment on axes
                    Select Case True
                        Case NearRealNumbers(MinVal - MaxVal, 2 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MinVal - MaxVal, 4 * MaxDigits)
                            majorInterval = 4
                        Case NearRealNumbers(MinVal - MaxVal, 5 * MaxDigits)
                            majorInterval = 5
                        Case NearRealNumbers(MinVal - MaxVal, 6 * MaxDigits)
                            majorInterval = 6
                        Case NearRealNumbers(MinVal - MaxVal, 7 * MaxDigits)
                            majorInterval = 7
                        Case NearRealNumbers(MinVal - MaxVal, 9 * MaxDigits)
                            majorInterval = 3
                        Case NearRealNumbers(MinVal - MaxVal, 12 * MaxDigits)
                            majorInterval = 6
                        Case Else
                            majorInterval = 4
                    End Select
                End If
            End If
        End If

        'Set axes' endpoints
        If MinVal >= 0 Then
            'The axes are all positive
            majorInterval = (MaxVal - MinVal) / majorInterval
            ' Until the line above, majorInterval held a count of intervals. From here on it holds
            ' the step size.
            maximumValue = MaxVal
            minimumValue = MinVal

        ElseIf MaxVal > 0 Then
            'The secondary axis has negative values and the primary axis has only positive values
            majorInterval = MaxVal / majorInterval
            maximumValue = MaxVal
            ' The negative end is the first whole multiple of the step beyond the original data
            ' minimum. E.g. a step of 10 with a data minimum of -5 gives -10. If ten steps do not
            ' reach the data minimum, minimumValue keeps that data minimum.
            For I As Integer = 1 To 10
                If I * majorInterval > Math.Abs(minimumValue) Then
                    minimumValue = -(I * majorInterval)
                    Exit For
                End If
            Next

        Else
            'Both axes have all negative values
            maximumValue = 0
            minimumValue = MinVal
            majorInterval = Math.Abs(MinVal / majorInterval)

        End If

        'Minor gridticks' interval
        minorInterval = Math.Abs(RoundNumber(majorInterval / MAJOR_MINOR, 0, 4))
    End Sub

    ''' <summary>
    ''' Handles both the toggle button and Cancel, so Cancel only hides the panel. Each opening
    ''' reloads every control from the stored fields.
    ''' </summary>
    Private Sub BTN_Parameters_Click(sender As Object, e As EventArgs) Handles BTN_Parameters.Click, _
                                                                                BTN_Parameters_Cancel.Click
        '-----------------------------------------------------------------------------------------
        ' Show the parameters panel
        '-----------------------------------------------------------------------------------------
        ' Toggle visibility
        Me.PNL_Parameters.Visible = Not Me.PNL_Parameters.Visible

        If Me.PNL_Parameters.Visible = True Then
            ' Make sure the entry boxes show the correct values
            Me.CMB_IndependentProperty.AFTListSetSelectedItem(IndependentProperty.Index)
            Me.CMB_IndependentPropertyUnits.AFTListSetSelectedItem(IndependentProperty.Units)
            Me.CMB_DependentProperty1.AFTListSetSelectedItem(DependentProperty1.Index)
            Me.CMB_DependentProperty1Units.AFTListSetSelectedItem(DependentProperty1.Units)
            Me.CMB_DependentProperty2.AFTListSetSelectedItem(DependentProperty2.Index)
            Me.CMB_DependentProperty2Units.AFTListSetSelectedItem(DependentProperty2.Units)
            ' Setting Checked raises CheckedChanged only when the state changes, which redraws the
            ' sketch. PaintGraphTemplate is also called below to cover the unchanged case.
            Me.CHK_UseSecondaryAxis.Checked = Me.UseSecondaryAxis
            Me.CHK_UseStackedGraph.Checked = Me.UseStackedGraph

            ' Update the button and show the panel with the parameters
            Me.BTN_Parameters.Padding = New Padding(0, 2, 0, 1)
            Me.BTN_Parameters.FlatStyle = FlatStyle.Flat
            PaintGraphTemplate()
        Else
            ' Revert the button appearance
            Me.BTN_Parameters.Padding = New Padding(0, 4, 0, 2)
            Me.BTN_Parameters.FlatStyle = FlatStyle.Standard
        End If

        Me.GRA_Curve.Focus()

    End Sub

    ''' <summary>
    ''' Copies every control into the stored settings, then hides the panel, then rebuilds the graph
    ''' from those settings.
    ''' </summary>
    Private Sub BTN_Parameters_Apply_Click(sender As Object, e As EventArgs) Handles BTN_Parameters_Apply.Click
        '------------------------------------------------------------------------------
        ' Apply new parameters and generate new graph
        '------------------------------------------------------------------------------
        ' Store the parameters selected
        IndependentProperty.Name = Me.CMB_IndependentProperty.AFTListSelectedNameText
        IndependentProperty.Index = Me.CMB_IndependentProperty.AFTListSelectedValue
        IndependentProperty.Units = Me.CMB_IndependentPropertyUnits.AFTListSelectedNameText
        DependentProperty1.Name = Me.CMB_DependentProperty1.AFTListSelectedNameText
        DependentProperty1.Index = Me.CMB_DependentProperty1.AFTListSelectedValue
        DependentProperty1.Units = Me.CMB_DependentProperty1Units.AFTListSelectedNameText
        DependentProperty2.Name = Me.CMB_DependentProperty2.AFTListSelectedNameText
        DependentProperty2.Index = Me.CMB_DependentProperty2.AFTListSelectedValue
        DependentProperty2.Units = Me.CMB_DependentProperty2Units.AFTListSelectedNameText
        ' Apply is the only place after load where the check box states reach these fields.
        Me.UseSecondaryAxis = Me.CHK_UseSecondaryAxis.Checked
        Me.UseStackedGraph = Me.CHK_UseStackedGraph.Checked

        ' Hide the parameters panel
        BTN_Parameters.PerformClick()

        ' Generate a new graph
        GenerateGraph()
    End Sub

    ''' <summary>
    ''' MouseClick on the form fires only for clicks on the form's own surface, not on its child
    ''' controls; the chart has its own handler below.
    ''' </summary>
    Private Sub GraphPropertiesForm_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        '-----------------------------------------------------------------------------------------
        ' Hide the parameters panel if the user clicks elsewhere
        '-----------------------------------------------------------------------------------------
        HideParametersPanel()
    End Sub

    Private Sub HideParametersPanel()
        '------------------------------------------------------------------
        ' Hide the parameters panel if it is visible
        '------------------------------------------------------------------
        ' If the user clicks anywhere other than the parameters panel, hide the panel
        If Me.PNL_Parameters.Visible = True Then
            ' Goes through BTN_Parameters_Click, so hiding the panel also restores the button's
            ' normal look.
            Me.BTN_Parameters.PerformClick()
        End If

    End Sub

    Private Sub GRA_Curve_Click(sender As Object, e As EventArgs) Handles GRA_Curve.Click
        '-----------------------------------------------------------------------------------------
        ' Hide the parameters panel when clicking on the plot area
        '-----------------------------------------------------------------------------------------
        HideParametersPanel()
    End Sub

    ''' <summary>
    ''' Draws straight onto the panel with CreateGraphics. The drawing is not kept and vanishes on
    ''' the panel's next repaint, so Refresh first wipes the previous sketch.
    ''' </summary>
    Private Sub PaintGraphTemplate()
        '-----------------------------------------------------------------------------------------
        ' Paints a template graph
        '-----------------------------------------------------------------------------------------
        Dim Pn As Pen
        Dim P0 As Point
        Dim PX As Point
        Dim PY1 As Point
        Dim G As Graphics
        Dim Width As Integer
        Dim Height As Integer
        Dim Pn2 As Pen

        Pn = New Pen(Brushes.Black, 3)
        Pn2 = New Pen(Brushes.Black, 2)

        ' Prepare panel to hold pn object
        Me.PNL_Parameters.Refresh()
        ' To paint on object
        G = Me.PNL_Parameters.CreateGraphics()

        ' Define end points of plot
        Width = Me.PNL_Parameters.Width * 0.75
        ' Doubles are rounded when stored in Integers. At the design size of 525 by 331, Width is
        ' 394 and Height 232, and P0 below is (66, 265), so the axes end at x 460 and y 33.
        Height = Me.PNL_Parameters.Height * 0.7

        P0 = New Point(Me.PNL_Parameters.Width * 0.125, Me.PNL_Parameters.Height * 0.8)
        PX = New Point(P0.X + Width, P0.Y)
        PY1 = New Point(P0.X, P0.Y - Height)

        ' Draw
        G.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        G.DrawLine(Pn, P0, PX)
        G.DrawLine(Pn, P0, PY1)

        ' Draw second Y-axis only if it is shown
        If Me.CHK_UseSecondaryAxis.Checked = True Then
            Dim PY2 As Point

            ' The right-hand axis reaches the same height as PY1, at the far end of the X axis.
            PY2 = New Point(PX.X, PY1.Y)
            G.DrawLine(Pn, PX, PY2)
        End If

        G.Dispose()
        Pn.Dispose()
        Pn2.Dispose()

    End Sub

    Private Sub CMB_DependentProperty1Units_SelectionChangeCommitted(sender As Object, e As EventArgs) _
                        Handles CMB_DependentProperty1Units.SelectionChangeCommitted
        '-----------------------------------------------------------------------------------------
        ' Pass units to properties
        '-----------------------------------------------------------------------------------------
        DependentProperty1.Units = Me.CMB_DependentProperty1Units.AFTListSelectedNameText
    End Sub

    Private Sub CMB_DependentProperty2Units_SelectionChangeCommitted(sender As Object, e As EventArgs) _
                        Handles CMB_DependentProperty2Units.SelectionChangeCommitted
        '-----------------------------------------------------------------------------------------
        ' Pass units to properties
        '-----------------------------------------------------------------------------------------
        DependentProperty2.Units = Me.CMB_DependentProperty2Units.AFTListSelectedNameText
    End Sub

    Private Sub CMB_IndependentPropertyUnits_SelectionChangeCommitted(sender As Object, e As EventArgs) _
                      Handles CMB_IndependentPropertyUnits.SelectionChangeCommitted
        '-----------------------------------------------------------------------------------------
        ' Pass units to properties
        '-----------------------------------------------------------------------------------------
        IndependentProperty.Units = Me.CMB_IndependentPropertyUnits.AFTListSelectedNameText
    End Sub

End Class
