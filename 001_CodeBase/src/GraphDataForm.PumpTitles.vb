' Builds a display title for each series in the FORMGraph data chart from that series' legend
' text, and stores it in NumSetTitles one slot above the series index. The legend is split on
' colons into tags. Composite, system, correction-loss and operating-region tags get fixed titles.
' Other legends are titled from the first numeric tag, read as a pump tag, plus its running speed.
Option Compare Text

Imports CodeBase.MathFuncs
Imports DevExpress.XtraCharts
Imports DevExpress.Utils

Partial Friend Class GraphDataForm
    Inherits Form

    Public Sub SetPumpTitles(ByVal NumPumpsInCurve As Integer, ByVal PumpOrCompressor As String, Optional ByVal useTags As Boolean = False)

        'only title if number of operating pumps is less than those in solve tag order
        Dim FirstPumpInSeries As Integer = 0
        Dim LastPumpInSeries As Integer = 0
        Dim jj As Integer = 0
        Dim kk As Integer = 0
        Dim nCompositeCurves As Integer = 0
        Dim nEfficiencyCurves As Integer = 0
        Dim i As Integer

        Dim slist As New List(Of String)   'list of individual components of a legend to separate nodes from features

        Dim sComposite As String = ""
        Dim sCorrect As String = ""
        Dim sMin As String = ""
        Dim sEfficiency As String = " Curve"
        Dim sPumpOrCompressor As String = PumpOrCompressor
        ' Each series i writes NumSetTitles(i + 1), so NumSetTitles must hold at least
        ' Series.Count + 1 entries.
        For i = 0 To FORMGraph.GRA_Data.Series.Count - 1

            slist.Clear()
            ' The legend is upper-cased before splitting, so the exact-match tag checks below
            ' ignore the legend's original case.
            slist.AddRange(FORMGraph.GRA_Data.Series(i).LegendText.ToUpper.Split(":"))
            sComposite = ""
            sCorrect = ""
            sMin = ""
            sEfficiency = " Curve"
            ' The suffixes and PumpOrCompressor are reset for every series because the efficiency
            ' branch blanks PumpOrCompressor for one series only.
            PumpOrCompressor = sPumpOrCompressor

            'check if legend is a composite
            If slist.Contains("COMPOSITE") Then
                If slist.Contains("FULL") Then sComposite = " @ 100%"
                If slist.Contains("CORRECTED") Then sCorrect = "Corrected "
                If slist.Contains("MIN") Then sMin = "Minimum "
                ' For example, tags COMPOSITE:CORRECTED:FULL with "Pump" give "Composite Pump
                ' Curve Corrected (All @ 100%)".
                NumSetTitles(i + 1) = "Composite " & PumpOrCompressor & " Curve " & sCorrect & sMin & "(All" & sComposite & ")"

            ElseIf slist.Contains("SYSTEM") Then   'check if a system curve
                If slist.Contains("CORRECTED") Then sCorrect = ""
                NumSetTitles(i + 1) = "System Curve" & sCorrect
            ElseIf slist.Contains("PUMPCORRECTIONLOSS") Then
                NumSetTitles(i + 1) = "Pump Correction Loss"
            ElseIf slist.Contains("AOR LOWER") Then
                ' Val reads only the leading number, so "12:AOR LOWER" becomes "12 LOWER" and
                ' yields "Pump J12 AOR Lower".
                NumSetTitles(i + 1) = "Pump J" & Val(FORMGraph.GRA_Data.Series(i).LegendText.Replace(":AOR", "")) & " AOR Lower"
            ElseIf slist.Contains("AOR UPPER") Then
                NumSetTitles(i + 1) = "Pump J" & Val(FORMGraph.GRA_Data.Series(i).LegendText.Replace(":AOR", "")) & " AOR Upper"
            ElseIf slist.Contains("POR UPPER") Then
                NumSetTitles(i + 1) = "Pump J" & Val(FORMGraph.GRA_Data.Series(i).LegendText.Replace(":POR", "")) & " POR Upper"
            ElseIf slist.Contains("POR LOWER") Then
                NumSetTitles(i + 1) = "Pump J" & Val(FORMGraph.GRA_Data.Series(i).LegendText.Replace(":POR", "")) & " POR Lower"
            ElseIf slist.Contains("AOR") Then
                NumSetTitles(i + 1) = "Pump J" & Val(FORMGraph.GRA_Data.Series(i).LegendText.Replace(":AOR", "")) & " AOR"
            ElseIf slist.Contains("POR") Then
                NumSetTitles(i + 1) = "Pump J" & Val(FORMGraph.GRA_Data.Series(i).LegendText.Replace(":POR", "")) & " POR"
            Else
                Dim p As Integer = 0
                ' Only the first numeric tag is taken as the pump tag. A legend with no numeric
                ' tag leaves p at 0.
                For Each s As String In slist
                    If IsNumeric(s) Then
                        p = s
                        Exit For
                    End If
                Next

                If p > 0 Then

                    If FirstPumpInSeries = 0 Then FirstPumpInSeries = p
                    ' jj counts each change of pump tag between consecutive series.
                    If LastPumpInSeries <> p Then
                        LastPumpInSeries = p
                        jj += 1
                    End If

                    If slist.Contains("CORRECTED") Then sCorrect = " Corrected"
                    If slist.Contains("PUMPCORRECTION") Then sCorrect = " Correction" : sEfficiency = ""
                    ' An efficiency series drops the "Pump" or "Compressor" word and any
                    ' correction text. For "3:EFFICIENCY" at 90% speed the title is "Efficiency
                    ' (J3 @ 90%)".
                    If slist.Contains("EFFICIENCY") Then sCorrect = "" : sEfficiency = "Efficiency" : PumpOrCompressor = ""
                    If slist.Contains("FULL") Then sComposite = " @ 100%"
                    If slist.Contains("MIN") Then
                        sMin = " Min"
                        ' The last tag containing "%" wins. For example, "3:MIN:80%" gives " Min @
                        ' 80%".
                        For Each s As String In slist
                            If s.Contains("%") Then sMin = " Min @ " & s
                        Next
                    End If


                    ' The speed fraction is shown as a whole percent with at least two digits, so
                    ' 0.85 gives " @ 85%" and 0.05 gives " @ 05%".
                    Dim speedStr As String = " @ " & Format(GetPumpSpeed(JctIndexFromTag(p), False) * 100, "00") & "%"
                    ' The speed is omitted at exactly full speed or when a FULL or MIN suffix
                    ' already states the condition. So "3" with "Pump" at full speed gives "Pump
                    ' Curve (J3)".
                    If (GetPumpSpeed(JctIndexFromTag(p), False) = 1.0F) Or (sComposite <> "") Or (sMin <> "") Then speedStr = ""

                    If FirstPumpInSeries = p Then
                        NumSetTitles(i + 1) = PumpOrCompressor & sEfficiency & sCorrect & " (J" & CStr(p) & speedStr & sComposite & sMin & ")"
                    Else
                        NumSetTitles(i + 1) = PumpOrCompressor & sEfficiency & sCorrect & " (J" & CStr(p) & speedStr & sComposite & sMin & ")"
                    End If

                Else
                    ' Legends with no positive pump number keep their original, non-upper-cased
                    ' text as the title.
                    NumSetTitles(i + 1) = FORMGraph.GRA_Data.Series(i).LegendText
                End If
            End If
        Next
    End Sub

End Class
