' Styles one chart series from the text in its Tag, setting legend text, line dash, thickness and
' a colour picked by index from SpecialFormats. A base style is set first, then a chain of name
' tests may replace it, and the later independent tests for AOR, POR, SYSTEM and COMPOSITE
' override whatever came before, so the last matching test wins. SystemPlotToggle is kept across
' calls, so SYSTEM colours depend on call order.
Imports DevExpress.XtraCharts


Imports Longbow.Utilities
Imports VB = Microsoft.VisualBasic
Imports DevExpress.Office.Utils
Imports DevExpress.XtraSpreadsheet.Layout

Partial Friend Class GraphForm
	Inherits System.Windows.Forms.UserControl

	Public Sub SetSpecialFormat(ByRef dss As DevExpress.XtraCharts.Series)
		' The colour list is filled lazily on first use.
		If SpecialFormats.Count = 0 Then LoadSpecialFormats()

		Dim sv As SwiftPlotSeriesView = CType(dss.View, SwiftPlotSeriesView)
		sv.Antialiasing = True
		dss.LegendText = dss.Tag.ToString

		Dim lName As String = dss.Tag.ToString
		If lName.Contains("-") Then
			' Keeps the text from the last dash on, dash included, so "P1 - Corrected" becomes "-
			' Corrected".
			lName = lName.Substring(lName.LastIndexOf("-"))
		End If

		Dim PumpIndex As Integer = -1
		dss.View.Color = SpecialFormats(2)
		sv.LineStyle.Thickness = 2
		sv.LineStyle.DashStyle = DashStyle.DashDotDot

		Dim TypeSpecificIndexes As SortedList(Of String, Integer)

		If GraphGraphset.GraphType = GraphDataForm.formusageEnum.usePumpGraph Then
			Dim lPump As String = dss.Tag.ToString
			If lPump Is Nothing Then lPump = ""
			Dim lGraph As String = ""
			If lPump.Contains(" - ") Then
				' On pump graphs the Tag text before the last " - " picks the colour-index table.
				TypeSpecificIndexes = PumpColorIndexes(lPump.Substring(0, lPump.LastIndexOf(" - ")))
				lPump = lPump.Substring(lPump.LastIndexOf(" - "))
			Else
				TypeSpecificIndexes = PumpColorIndexes("")
			End If
		Else
			TypeSpecificIndexes = PumpColorIndexes("")
		End If

		' Keys are tested against the uppercased name, and the first contained key sets PumpIndex.
		For Each lKey As String In TypeSpecificIndexes.Keys
			If lName.ToUpper.Contains(lKey) Then
				PumpIndex = TypeSpecificIndexes(lKey)
				Exit For
			End If
		Next

		If lName.ToUpper.Contains("100%") Then
			sv.LineStyle.DashStyle = DashStyle.DashDotDot
			sv.LineStyle.Thickness = 2
			dss.View.Color = SpecialFormats(2)
		ElseIf lName.ToUpper.Contains("MIN") Then
			sv.LineStyle.DashStyle = DashStyle.DashDotDot
			sv.LineStyle.Thickness = 2
			dss.View.Color = SpecialFormats(2)
		ElseIf lName.ToUpper.Contains("CORRECTED") And PumpIndex > 0 Then
			sv.LineStyle.DashStyle = DashStyle.Solid
			sv.LineStyle.Thickness = 3
			dss.View.Color = SpecialFormats(PumpIndex)
		ElseIf lName.ToUpper.Contains("EFFICIENCY") And PumpIndex > 0 Then
			sv.LineStyle.DashStyle = DashStyle.DashDot
			sv.LineStyle.Thickness = 2
			dss.View.Color = SpecialFormats(PumpIndex)
		ElseIf lName.ToUpper.Contains("CORRECTION") Then
			sv.LineStyle.DashStyle = DashStyle.Solid
			sv.LineStyle.Thickness = 2
			dss.View.Color = SpecialFormats(1)
		End If

		If lName.ToUpper.Contains("AOR") Then
			sv.LineStyle.DashStyle = DashStyle.Dash
			sv.LineStyle.Thickness = 2
			sv.Color = SpecialFormats(4)
			dss.View.Color = SpecialFormats(4)
		End If

		If lName.ToUpper.Contains("POR") Then
			sv.LineStyle.DashStyle = DashStyle.Dash
			sv.LineStyle.Thickness = 2
			sv.Color = SpecialFormats(6)
			dss.View.Color = SpecialFormats(6)
		End If

		If lName.ToUpper.Contains("SYSTEM") Then
			sv.LineStyle.DashStyle = DashStyle.Solid
			sv.LineStyle.Thickness = 3
			' sv is the same view as dss.View, and successive SYSTEM series alternate between
			' colours 4 and 5.
			sv.Color = SpecialFormats(4 + SystemPlotToggle)
			If SystemPlotToggle <> 0 Then
				SystemPlotToggle = 0
			Else
				SystemPlotToggle = 1
			End If
		End If

		' Applied last, so COMPOSITE overrides every earlier colour and style.
		If lName.ToUpper.Contains("COMPOSITE") Then
			sv.LineStyle.DashStyle = DashStyle.Solid
			sv.LineStyle.Thickness = 3
			sv.Color = SpecialFormats(7)

		End If

	End Sub

End Class
