' Runs a parametric sweep: it sets one chosen parameter on one model object to evenly spaced
' values, runs the solver after each change, reads back one result parameter, and plots the
' collected pairs. The constructor fills the type and parameter lists and picks default types,
' which triggers the handlers that list the tag numbers for those types. Execute reads every
' input, loops through set, run and get calls on one service object, and stops at the first
' failure. A nested chart form receives the pairs, sizes its axes from their extremes, and can
' copy the data with Ctrl+C.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class ParametricStudy_Form

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Every enum value is offered as a type, but the tag handlers only accept Pipe and
        ' Junction and throw for any other choice.
        PopulateComboBoxWithEnum(Me.CMB_VarType, GetType(AFTAPI.ObjectType))
        PopulateComboBoxWithEnum(Me.CMB_VarParam, GetType(AFTAPI.SetParameters))

        PopulateComboBoxWithEnum(Me.CMB_ResType, GetType(AFTAPI.ObjectType))
        PopulateComboBoxWithEnum(Me.CMB_ResParam, GetType(AFTAPI.GetParameters))

        ' Assigning SelectedItem fires the matching SelectedIndexChanged handler, which fills the
        ' tag list, so the tag checks below see populated lists.
        Me.CMB_VarType.SelectedItem = AFTAPI.ObjectType.Junction
        Me.CMB_ResType.SelectedItem = AFTAPI.ObjectType.Pipe

        If Me.CMB_VarTag.Items.Count > 0 Then Me.CMB_VarTag.SelectedIndex = 0
        If Me.CMB_ResTag.Items.Count > 0 Then Me.CMB_ResTag.SelectedIndex = 0
        Me.CMB_VarParam.SelectedIndex = 0
        Me.CMB_ResParam.SelectedIndex = 0


    End Sub

    ''' <summary>
    ''' Replaces the tag list with the Number of each pipe or junction, read from index 1 up to the
    ''' max index, so tags stay consistent with the chosen type.
    ''' </summary>
    Private Sub CMB_VarType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_VarType.SelectedIndexChanged
        Me.CMB_VarTag.Items.Clear()
        Select Case CMB_VarType.SelectedItem
            Case AFTAPI.ObjectType.Pipe
                For i As Integer = 1 To MaxPipeIndex
                    CMB_VarTag.Items.Add(PipeObj(i).Number)
                Next i
            Case AFTAPI.ObjectType.Junction
                For i As Integer = 1 To MaxJctIndex
                    CMB_VarTag.Items.Add(JctObj(i).Number)
                Next i
            Case Else
                Throw New NotImplementedException()
        End Select
        ' With no objects of the chosen type the list is empty and nothing is selected.
        If Me.CMB_VarTag.Items.Count > 0 Then Me.CMB_VarTag.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Works like the variable handler, but fills the result tag list.
    ''' </summary>
    Private Sub CMB_ResType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_ResType.SelectedIndexChanged
        Me.CMB_ResTag.Items.Clear()
        Select Case CMB_ResType.SelectedItem
            Case AFTAPI.ObjectType.Pipe
                For i As Integer = 1 To MaxPipeIndex
                    CMB_ResTag.Items.Add(PipeObj(i).Number)
                Next i
            Case AFTAPI.ObjectType.Junction
                For i As Integer = 1 To MaxJctIndex
                    CMB_ResTag.Items.Add(JctObj(i).Number)
                Next i
            Case Else
                Throw New NotImplementedException()
        End Select
        If Me.CMB_ResTag.Items.Count > 0 Then Me.CMB_ResTag.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Adds the boxed enum values, not their names, so later code can convert SelectedItem straight
    ''' back to the enum with CInt.
    ''' </summary>
    Private Shared Sub PopulateComboBoxWithEnum(ComboBox As ComboBox, EnumType As Type)
        For Each EnumItem In System.Enum.GetValues(EnumType)
            ComboBox.Items.Add(EnumItem)
        Next
    End Sub

    Private Sub BTN_Execute_Click(sender As Object, e As EventArgs) Handles BTN_Execute.Click
        Execute()
    End Sub

    ''' <summary>
    ''' Any failure ends the sweep at once, and the chart is shown only when no flag is set and at
    ''' least one pair was read.
    ''' </summary>
    Private Sub Execute()

        ' The form is disabled so its inputs cannot change while the sweep runs.
        Me.Enabled = False
        Dim ErrorOccured As Boolean = False
        Dim SetError As Boolean = False
        Dim RunError As Boolean = False
        Dim GetError As Boolean = False
        Dim Evals As New List(Of Double())
        Dim GetParam As AFTAPI.GetParameters
        Dim SetParam As AFTAPI.SetParameters
        Dim GetUnit As String
        Dim SetUnit As String

        Try

            ' A non-numeric entry makes these conversions throw, which the outer Catch records as
            ' ErrorOccured.
            Dim NumSteps As Integer = CInt(TXT_NumSteps.Text)
            Dim MinVal As Double = CDbl(TXT_MinVal.Text)
            Dim MaxVal As Double = CDbl(TXT_MaxVal.Text)

            Dim SetType As AFTAPI.ObjectType = CInt(CMB_VarType.SelectedItem)
            Dim SetTag As Integer = CInt(CMB_VarTag.SelectedItem)
            SetParam = CInt(CMB_VarParam.SelectedItem)

            Dim [GetType] As AFTAPI.ObjectType = CInt(CMB_ResType.SelectedItem)
            Dim GetTag As Integer = CInt(CMB_ResTag.SelectedItem)
            GetParam = CInt(CMB_ResParam.SelectedItem)

            ' Spreads the values evenly with both ends included; for example Min 0, Max 10 and 5
            ' steps give an increment of 2.5 and set values 0, 2.5, 5, 7.5, 10. One step gives an
            ' increment of 0, so only MinVal is run, and zero steps run nothing, so the error
            ' message appears.
            Dim Increment As Single = If(NumSteps > 1, CSng((MaxVal - MinVal) / (NumSteps - 1)), 0)

            ' The same service instance handles every set, run and get call of the sweep.
            Dim AFTAPI_Obj As New AFTAPI.AFTAPIService

            For i As Integer = 0 To NumSteps - 1
                Dim SetVal As Double = MinVal + (i * Increment)

                Try
                    ' The reply is XML; a value of "ERR" under Set/Parameter counts as a failed
                    ' set, the same as an exception.
                    Dim RetString As String = AFTAPI_Obj.AFTAPISetDoubleValue(SetType, SetTag, SetParam, AFTAPI.SetType.SetEqualTo, SetVal, Nothing)
                    Dim value As String = XElement.Parse(RetString).Element("Set").Element("Parameter").Element("value").Value
                    If value = "ERR" Then
                        SetError = True
                        Exit For
                    End If
                Catch ex As Exception
                    SetError = True
                    Exit For
                End Try

                Try
                    ' The solver reruns after each change, so each read below reflects the value
                    ' just set.
                    Dim ActionReturn As AFTAPI.ActionErrorEnum = AFTAPI_Obj.AFTAPIStartRun()
                    If ActionReturn = AFTAPI.ActionErrorEnum.Errors Then
                        RunError = True
                        Exit For
                    End If
                Catch ex As Exception
                    RunError = True
                    Exit For
                End Try

                Try
                    ' Both reads also take the units text, so after a good run the labels carry
                    ' the units from the last iteration.
                    Dim GetVal As String = AFTAPI_Obj.AFTAPIGetValue([GetType], GetTag, GetParam)
                    Dim value As String = XElement.Parse(GetVal).Element("Get").Element("Parameter").Element("value").Value
                    GetUnit = XElement.Parse(GetVal).Element("Get").Element("Parameter").Element("units").Value

                    ' Reads the varied parameter back by converting the set enum to the get enum
                    ' numerically, so the plotted x value is the one the model reports rather than
                    ' SetVal.
                    Dim PVal As String = AFTAPI_Obj.AFTAPIGetValue(SetType, SetTag, CType(SetParam, AFTAPI.GetParameters))
                    Dim Pvalue As String = XElement.Parse(PVal).Element("Get").Element("Parameter").Element("value").Value
                    SetUnit = XElement.Parse(PVal).Element("Get").Element("Parameter").Element("units").Value

                    If value = "ERR" OrElse Pvalue = "ERR" Then
                        GetError = True
                        Exit For
                    Else
                        Dim ResVal As Double = CDbl(value)
                        Dim PVar As Double = CDbl(Pvalue)
                        ' Each pair is stored as {x, y}; the chart and the clipboard copy both use
                        ' index 0 as x and index 1 as y.
                        Evals.Add(New Double() {PVar, ResVal})
                    End If

                Catch ex As Exception
                    GetError = True
                    Exit For
                End Try
            Next i

        Catch ex As Exception
            ErrorOccured = True
        End Try

        Me.Enabled = True

        ' The units strings are only used here when Evals holds a pair, which means the get block
        ' assigned them.
        If Not (ErrorOccured OrElse SetError OrElse GetError OrElse RunError) AndAlso Evals.Count > 0 Then

            Dim rc As New ResultChart(Evals, SetParam.ToString + " (" + SetUnit + ")", GetParam.ToString + " (" + GetUnit + ")")
            rc.Show()
        Else
            Common_Mod.ShowMessage("Error during run...  Good Luck :)", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub BTN_Close_Click(sender As Object, e As EventArgs) Handles BTN_Close.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A code-built chart window for the sweep data; it needs at least one pair, because axis setup
    ''' reads evals(0).
    ''' </summary>
    Private Class ResultChart
        Inherits Form

        ''' <summary>
        ''' The fields are set before InitializeComponent because that method reads evals and both
        ''' titles to set up the axes.
        ''' </summary>
        Friend Sub New(ByVal evals As List(Of Double()), ByVal xTitle As String, ByVal yTitle As String)
            MyBase.New()
            Me.evals = evals
            Me.xTitle = xTitle
            Me.yTitle = yTitle
            InitializeComponent()
        End Sub

        Private ReadOnly evals As List(Of Double())
        Private xTitle As String
        Private yTitle As String

        Private Sub FormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

            ' With KeyPreview on, Ctrl+C reaches the form's KeyDown handler even while the chart
            ' has focus.
            Me.KeyPreview = True

            'Clean up any old series
            Me.chart1.Series.Clear()

            'Setup series of chart
            Dim newSeries1 As New Series()
            ' Draws the points in list order as a line with circle markers, so the sweep order
            ' shows as the path of the line.
            newSeries1.Name = "Series1"
            newSeries1.ChartType = SeriesChartType.Line
            newSeries1.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
            Me.chart1.Series.Add(newSeries1)

            'Loop thru all our data points
            For Each pt In evals
                'Add a new data point
                Dim newPoint As New DataPoint(pt(0), pt(1))
                newPoint.Color = Color.Black
                'Add the data point to our results series
                newSeries1.Points.Add(newPoint)
            Next pt

            'Refresh the chart
            Me.chart1.Invalidate()
        End Sub

        'Form overrides dispose to clean up the component list.
        Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
            If Disposing And Not (components Is Nothing) Then
                components.Dispose()
            End If
            MyBase.Dispose(Disposing)
        End Sub

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer = Nothing

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer. 
        'Do not modify it using the code editor.
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim DataVisualization_Charting_ChartArea_1 As DataVisualization.Charting.ChartArea = New DataVisualization.Charting.ChartArea()
            Dim DataVisualization_Charting_Legend_1 As DataVisualization.Charting.Legend = New DataVisualization.Charting.Legend()
            Me.chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
            CType(Me.chart1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'chart1
            '
            DataVisualization_Charting_ChartArea_1.Name = "ChartArea1"
            Dim VarStepSize As Double
            Dim VarUpper As Double = Me.MaxVarEval
            Dim VarLower As Double = Me.MinVarEval
            Me.GetNiceValueRange(VarLower, VarUpper, VarStepSize, 10)
            Dim ObjStepSize As Double
            Dim ObjUpper As Double = Me.MaxObjEval
            Dim ObjLower As Double = Me.MinObjEval
            Me.GetNiceValueRange(ObjLower, ObjUpper, ObjStepSize, 10)
            DataVisualization_Charting_ChartArea_1.AxisX.Interval = VarStepSize
            DataVisualization_Charting_ChartArea_1.AxisX.Maximum = VarUpper
            DataVisualization_Charting_ChartArea_1.AxisX.Minimum = VarLower
            DataVisualization_Charting_ChartArea_1.AxisX.Title = Me.xTitle
            DataVisualization_Charting_ChartArea_1.AxisY.Interval = ObjStepSize
            DataVisualization_Charting_ChartArea_1.AxisY.Maximum = ObjUpper
            DataVisualization_Charting_ChartArea_1.AxisY.Minimum = ObjLower
            DataVisualization_Charting_ChartArea_1.AxisY.Title = Me.yTitle
            DataVisualization_Charting_ChartArea_1.AxisX.IntervalAutoMode = IntervalAutoMode.FixedCount
            Me.chart1.ChartAreas.Add(DataVisualization_Charting_ChartArea_1)
            Me.chart1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.chart1.Location = New System.Drawing.Point(0, 50)
            Me.chart1.Name = "chart1"
            Me.chart1.TabIndex = 0
            Me.chart1.Text = "chart1"
            '
            'Form1
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(284, 262)
            Me.Controls.Add(Me.chart1)
            Me.Name = "Form1"
            Me.Text = "Parametric Study Results"
            Me.ShowIcon = False
            CType(Me.chart1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub
        Private chart1 As System.Windows.Forms.DataVisualization.Charting.Chart

        ''' <summary>
        ''' Widens the limits in place to multiples of a rounded step. For example 0 to 10: target 1
        ''' becomes step 2, floor and ceiling stay 0 and 10, and both ends lie within 5% of the
        ''' range, so the result is -2 to 12 with step 2.
        ''' </summary>
        Private Sub GetNiceValueRange(ByRef LowerLimit As Double, ByRef UpperLimit As Double, ByRef StepSize As Double, Optional ByVal TargetStepCount As Integer = 10)

            '  if the two limits were the same just return a negative and postive value 
            ' about the same value
            If (UpperLimit = LowerLimit) Then
                ' Equal limits would give a zero range and a zero target step, so a fixed span of
                ' plus and minus one is used instead.
                UpperLimit = UpperLimit + 1
                LowerLimit = LowerLimit - 1
                StepSize = 1
                Exit Sub
            End If

            '  Calculate an initial guess at step size
            Dim range As Double = Math.Abs(UpperLimit - LowerLimit) 'the range should be good and strictly positive
            Dim target As Double = range / TargetStepCount

            '  Get the next biggest "nice" value from the initial guess
            StepSize = RoundStepSizeToNiceValue(target)
            ' Floor and Ceiling snap the limits outward to multiples of the step, so the data
            ' always stays inside the axis.
            Dim NiceLower As Double = Math.Floor(LowerLimit / StepSize) * StepSize
            Dim NiceUpper As Double = Math.Ceiling(UpperLimit / StepSize) * StepSize


            '  Since we'll be rounding the upper and lower limits to the nearest step, it's possible 
            '  that the number of steps will trip over `TargetStepCount` since we aren't being told
            '  what global limits to use.  To take this into account we calculate how far over/under 
            '  the top and bottom limits the step lines go - then if they go over the 'end' value we
            '  add an extra step line at the end.
            Dim range_fma As Double = Math.Abs(UpperLimit - LowerLimit)
            Dim riter As Integer = CInt((range_fma / StepSize))
            ' Each end's rounding overshoot is measured as a fraction of the raw range; a small
            ' overshoot means the outermost points would sit on the edge of the axis.
            Dim overstep As Double = (Math.Abs(NiceUpper - UpperLimit)) / range_fma
            Dim understep As Double = (Math.Abs(NiceLower - LowerLimit)) / range_fma

            ' A small "fudge factor" for the over/under step check
            Dim FudgeFactor As Double = 0.05

            ' When a point falls within 5% of the range from an edge, one more step is added on
            ' that side as a margin.
            If (overstep < FudgeFactor) Then
                NiceUpper += StepSize
            End If

            If (understep < FudgeFactor) Then
                NiceLower -= StepSize
            End If

            LowerLimit = NiceLower
            UpperLimit = NiceUpper
        End Sub

        ''' <summary>
        ''' Rounds up to the next 1, 2 or 5 times a power of ten and never returns the input
        ''' unchanged; for example 0.35 has mantissa 3.5 and becomes 0.5, and exactly 2 becomes 5.
        ''' </summary>
        Private Function RoundStepSizeToNiceValue(ByVal Value As Double) As Double
            Dim exponent As Integer = CInt(Math.Floor(Math.Log10(Math.Abs(Value))))
            Dim mantissa As Double = Value / Math.Pow(10, exponent)

            If mantissa < 1 Then
                mantissa = 1
            ElseIf mantissa < 2 Then
                mantissa = 2
            ElseIf mantissa < 5 Then
                mantissa = 5
            Else
                ' A mantissa of 5 or more rolls over to 1 at the next power of ten, so 7 becomes
                ' 10.
                mantissa = 1
                exponent = exponent + 1
            End If

            Return mantissa * Math.Pow(10, exponent)
        End Function

        ''' <summary>
        ''' These four properties each make a linear scan seeded from the first pair, so they throw
        ''' if the list is empty.
        ''' </summary>
        Private ReadOnly Property MaxVarEval As Double
            Get
                Dim max As Double = Me.evals(0)(0)
                For Each ele In Me.evals
                    If ele(0) > max Then
                        max = ele(0)
                    End If
                Next ele
                Return max
            End Get
        End Property

        Private ReadOnly Property MinVarEval As Double
            Get
                Dim min As Double = Me.evals(0)(0)
                For Each ele In Me.evals
                    If ele(0) < min Then
                        min = ele(0)
                    End If
                Next ele
                Return min
            End Get
        End Property

        Private ReadOnly Property MaxObjEval As Double
            Get
                Dim max As Double = Me.evals(0)(1)
                For Each ele In Me.evals
                    If ele(1) > max Then
                        max = ele(1)
                    End If
                Next ele
                Return max
            End Get
        End Property

        Private ReadOnly Property MinObjEval As Double
            Get
                Dim min As Double = Me.evals(0)(1)
                For Each ele In Me.evals
                    If ele(1) < min Then
                        min = ele(1)
                    End If
                Next ele
                Return min
            End Get
        End Property

        ''' <summary>
        ''' Ctrl+C puts one line per pair on the clipboard, x then y separated by a tab and ended
        ''' with CRLF, in sweep order.
        ''' </summary>
        Private Sub CopyDataToClipBoard(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
            If e.Control AndAlso e.KeyCode = Keys.C Then
                Dim DataStr As String = ""
                For Each pt In evals
                    DataStr += pt(0).ToString + vbTab + pt(1).ToString + vbCrLf
                Next
                My.Computer.Clipboard.SetText(DataStr)
            End If
        End Sub

    End Class
End Class
