''' <summary>
''' Shows a fixed reference table of valve and trim types with their FL, Xt and FD coefficients, and
''' lets the user pick one row to hand those three numbers back. The grid is filled once on load,
''' with every value held as text. Each time the grid cursor moves, the chosen row's coefficient
''' cells are converted into the public Single fields. The Transfer button ends the dialog with OK
''' and the Close button ends it with Cancel. Both leave the fields holding whatever the last cursor
''' move wrote, so a caller tells the two outcomes apart only through DialogResult.
''' </summary>
Friend Class ValveCVDataForm
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the FD column of the most recently selected row, rewritten on every cursor move; for
    ''' example, moving to the "6 V-port plug" row sets it to 0.30.
    ''' </summary>
    Public FD As Single
    ''' <summary>
    ''' Holds the FL column of the most recently selected row; it is refreshed together with XT and
    ''' FD, so all three always come from the same row.
    ''' </summary>
    Public FL As Single
    ''' <summary>
    ''' Holds the Xt column of the most recently selected row, converted from the grid text in the
    ''' same cursor-change handler as FL and FD.
    ''' </summary>
    Public XT As Single

	''' <summary>
	''' Cancel does not clear or restore FL, XT and FD, so after a cancelled dialog they still hold
	''' the last row the cursor touched.
	''' </summary>
	Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
		' Setting DialogResult before Close lets a modal caller see Cancel as the dialog's return
		' value.
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub BTN_Transfer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Transfer.Click
		' OK is the signal that the current FL, XT and FD are meant to be used.
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		'If OK then just leave everuthing in place on the valve spData form and vote.  i.e. XT, FL, and Fd have already been modified to the
		'new selected values. So, hopefully, just close this form and go on about you bussiness.
		Me.Close()
	End Sub

	''' <summary>
	''' Styling is applied first and the grid is filled next. Sizing comes last so that it runs
	''' against cells that already hold their text.
	''' </summary>
	Private Sub ValveCVDataForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		SetFonts(Me)
		SetFormStyles(Me, 0)
		FillGrid()
		SizeGridGeneric(GRD_Table2, 10, 0, False, False)
	End Sub

	Private Sub ValveCVDataForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
	End Sub

	''' <summary>
	''' Builds the lookup table in place: one header row followed by data rows in a fixed order,
	''' with the coefficients stored as strings that are parsed only when a row is selected.
	''' </summary>
	Private Sub FillGrid()

		With GRD_Table2
			Dim Col, Ros As Integer
			Dim ColCount, RowCount As Integer
			' RowCount must equal the number of data rows written below (36), because Rows is
			' RowCount + 1 to leave room for the header. Adding an entry without raising this
			' number would make TextMatrix write past the last row.
			RowCount = 36
			' The six columns are, in order, valve type, trim type, flow direction, FL, Xt and FD.
			' The selection handler reads the coefficients by the fixed indices 3, 4 and 5, so
			' reordering these columns would change what gets copied out.
			ColCount = 6
			.Rows = RowCount + 1
			.Cols = ColCount
			' Together with MergeCol on columns 0 and 1 at the end, this lets runs of identical
			' valve-type and trim-type text appear as merged blocks, such as the two "Contoured
			' plug" rows under "Globe, single port".
			.MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeRestrictRows
			' The descriptive columns are left-aligned and the numeric columns are centred.
			.ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftTop
			.ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftTop
			.ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftTop
			.ColAlignment(3) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterTop
			.ColAlignment(4) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterTop
			.ColAlignment(5) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterTop
			' Fixed-cell alignment is set for every column so that headings are centred whatever
			' the data alignment is.
			For Col = 0 To .Cols - 1
				.FixedAlignment(Col) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
			Next Col
			'Column headings:
			Ros = 0 'Start at row 0
			.TextMatrix(Ros, 0) = "Valve Type"
			.TextMatrix(Ros, 1) = "Trim Type"
			.TextMatrix(Ros, 2) = "Flow Direction (2)"
			.TextMatrix(Ros, 3) = "FL"
			.TextMatrix(Ros, 4) = "Xt"
			.TextMatrix(Ros, 5) = "FD"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, single port"
			.TextMatrix(Ros, 1) = "3 V-port plug"
			.TextMatrix(Ros, 2) = "Open or close"
			.TextMatrix(Ros, 3) = "0.9"
			.TextMatrix(Ros, 4) = "0.7"
			.TextMatrix(Ros, 5) = "0.48"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, single port"
			.TextMatrix(Ros, 1) = "4 V-port plug"
			.TextMatrix(Ros, 2) = "Open or close"
			.TextMatrix(Ros, 3) = "0.9"
			.TextMatrix(Ros, 4) = "0.7"
			.TextMatrix(Ros, 5) = "0.41"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, single port"
			.TextMatrix(Ros, 1) = "6 V-port plug"
			.TextMatrix(Ros, 2) = "Open or close"
			.TextMatrix(Ros, 3) = "0.9"
			.TextMatrix(Ros, 4) = "0.7"
			.TextMatrix(Ros, 5) = "0.30"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, single port"
			.TextMatrix(Ros, 1) = "Contoured plug (linear and equal percentage)"
			.TextMatrix(Ros, 2) = "Open"
			.TextMatrix(Ros, 3) = "0.9"
			.TextMatrix(Ros, 4) = "0.72"
			.TextMatrix(Ros, 5) = "0.46"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, single port"
			.TextMatrix(Ros, 1) = "Contoured plug (linear and equal percentage)"
			.TextMatrix(Ros, 2) = "Close"
			.TextMatrix(Ros, 3) = "0.8"
			.TextMatrix(Ros, 4) = "0.55"
			.TextMatrix(Ros, 5) = "1"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, single port"
			.TextMatrix(Ros, 1) = "60 equal diameter hole driller cage"
			.TextMatrix(Ros, 2) = "Outward or inward (3)"
			.TextMatrix(Ros, 3) = "0.9"
			.TextMatrix(Ros, 4) = "0.68"
			.TextMatrix(Ros, 5) = "0.13"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, single port"
			.TextMatrix(Ros, 1) = "120 equal diameter hole driller cage"
			.TextMatrix(Ros, 2) = "Outward or inward (3)"
			.TextMatrix(Ros, 3) = "0.9"
			.TextMatrix(Ros, 4) = "0.68"
			.TextMatrix(Ros, 5) = "0.09"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, single port"
			.TextMatrix(Ros, 1) = "Characterized cage, 4-port"
			.TextMatrix(Ros, 2) = "Outward (3)"
			.TextMatrix(Ros, 3) = "0.9"
			.TextMatrix(Ros, 4) = "0.75"
			.TextMatrix(Ros, 5) = "0.41"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, single port"
			.TextMatrix(Ros, 1) = "Characterized cage, 4-port"
			.TextMatrix(Ros, 2) = "Inward (3)"
			.TextMatrix(Ros, 3) = "0.85"
			.TextMatrix(Ros, 4) = "0.7"
			.TextMatrix(Ros, 5) = "0.41"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, double port"
			.TextMatrix(Ros, 1) = "Ported plug"
			.TextMatrix(Ros, 2) = "Inlet between seats"
			.TextMatrix(Ros, 3) = "0.9"
			.TextMatrix(Ros, 4) = "0.75"
			.TextMatrix(Ros, 5) = "0.28"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, double port"
			.TextMatrix(Ros, 1) = "Contoured plug"
			.TextMatrix(Ros, 2) = "Either direction"
			.TextMatrix(Ros, 3) = "0.85"
			.TextMatrix(Ros, 4) = "0.7"
			.TextMatrix(Ros, 5) = "0.32"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, angle"
			.TextMatrix(Ros, 1) = "Contoured plug (linear and equal percentage)"
			.TextMatrix(Ros, 2) = "Open"
			.TextMatrix(Ros, 3) = "0.9"
			.TextMatrix(Ros, 4) = "0.72"
			.TextMatrix(Ros, 5) = "0.46"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, angle"
			.TextMatrix(Ros, 1) = "Contoured plug (linear and equal percentage)"
			.TextMatrix(Ros, 2) = "Close"
			.TextMatrix(Ros, 3) = "0.8"
			.TextMatrix(Ros, 4) = "0.65"
			.TextMatrix(Ros, 5) = "1.0"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, angle"
			.TextMatrix(Ros, 1) = "Characterized cage, 4-port"
			.TextMatrix(Ros, 2) = "Outward (3)"
			.TextMatrix(Ros, 3) = "0.9"
			.TextMatrix(Ros, 4) = "0.65"
			.TextMatrix(Ros, 5) = "0.41"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, angle"
			.TextMatrix(Ros, 1) = "Characterized cage, 4-port"
			.TextMatrix(Ros, 2) = "Inward (3)"
			.TextMatrix(Ros, 3) = "0.85"
			.TextMatrix(Ros, 4) = "0.60"
			.TextMatrix(Ros, 5) = "0.41"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, angle"
			.TextMatrix(Ros, 1) = "Venturi"
			.TextMatrix(Ros, 2) = "Close"
			.TextMatrix(Ros, 3) = "0.5"
			.TextMatrix(Ros, 4) = "0.2"
			.TextMatrix(Ros, 5) = "1.0"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, small flow trim"
			.TextMatrix(Ros, 1) = "V-notch"
			.TextMatrix(Ros, 2) = "Open"
			.TextMatrix(Ros, 3) = "0.98"
			.TextMatrix(Ros, 4) = "0.84"
			.TextMatrix(Ros, 5) = "0.7"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, small flow trim"
			.TextMatrix(Ros, 1) = "Flat seat (short travel)"
			.TextMatrix(Ros, 2) = "Close"
			.TextMatrix(Ros, 3) = "0.85"
			.TextMatrix(Ros, 4) = "0.7"
			.TextMatrix(Ros, 5) = "0.3"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe, small flow trim"
			.TextMatrix(Ros, 1) = "Tapered needle"
			.TextMatrix(Ros, 2) = "Open"
			.TextMatrix(Ros, 3) = "0.95"
			.TextMatrix(Ros, 4) = "0.84"
			' This FD cell, like the "N/A" cells further down, is text rather than a number. It is
			' still passed through CommonNumbers.CSingle when the row is selected, and the result
			' for such text is decided there.
			.TextMatrix(Ros, 5) = "User"

			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Rotary"
			.TextMatrix(Ros, 1) = "Eccentric spherical plug"
			.TextMatrix(Ros, 2) = "Open"
			.TextMatrix(Ros, 3) = "0.85"
			.TextMatrix(Ros, 4) = "0.6"
			.TextMatrix(Ros, 5) = "0.42"

			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Rotary"
			.TextMatrix(Ros, 1) = "Eccentric spherical plug"
			.TextMatrix(Ros, 2) = "Close"
			.TextMatrix(Ros, 3) = "0.68"
			.TextMatrix(Ros, 4) = "0.4"
			.TextMatrix(Ros, 5) = "0.42"

			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Rotary"
			.TextMatrix(Ros, 1) = "Eccentric conical plug"
			.TextMatrix(Ros, 2) = "Open"
			.TextMatrix(Ros, 3) = "0.77"
			.TextMatrix(Ros, 4) = "0.54"
			.TextMatrix(Ros, 5) = "0.44"

			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Rotary"
			.TextMatrix(Ros, 1) = "Eccentric conical plug"
			.TextMatrix(Ros, 2) = "Close"
			.TextMatrix(Ros, 3) = "0.79"
			.TextMatrix(Ros, 4) = "0.55"
			.TextMatrix(Ros, 5) = "0.44"

			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Butterfly (centered shaft)"
			.TextMatrix(Ros, 1) = "Swing-through (70 deg.)"
			.TextMatrix(Ros, 2) = "Either"
			.TextMatrix(Ros, 3) = "0.62"
			.TextMatrix(Ros, 4) = "0.35"
			.TextMatrix(Ros, 5) = "0.57"

			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Butterfly (centered shaft)"
			.TextMatrix(Ros, 1) = "Swing-through (60 deg.)"
			.TextMatrix(Ros, 2) = "Either"
			.TextMatrix(Ros, 3) = "0.70"
			.TextMatrix(Ros, 4) = "0.42"
			.TextMatrix(Ros, 5) = "0.5"

			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Butterfly (centered shaft)"
			.TextMatrix(Ros, 1) = "Fluted vane"
			.TextMatrix(Ros, 2) = "Either"
			.TextMatrix(Ros, 3) = "0.67"
			.TextMatrix(Ros, 4) = "0.38"
			.TextMatrix(Ros, 5) = "0.3"

			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "High Performance Butterfly (eccentric shaft)"
			.TextMatrix(Ros, 1) = "Offseat seat (70 deg.)"
			.TextMatrix(Ros, 2) = "Either"
			.TextMatrix(Ros, 3) = "0.67"
			.TextMatrix(Ros, 4) = "0.35"
			.TextMatrix(Ros, 5) = "0.57"

			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Ball"
			.TextMatrix(Ros, 1) = "Full bore (70 deg.)"
			.TextMatrix(Ros, 2) = "Either"
			.TextMatrix(Ros, 3) = "0.74"
			.TextMatrix(Ros, 4) = "0.42"
			.TextMatrix(Ros, 5) = "0.99"

			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Ball"
			.TextMatrix(Ros, 1) = "Segmented ball"
			.TextMatrix(Ros, 2) = "Either"
			.TextMatrix(Ros, 3) = "0.6"
			.TextMatrix(Ros, 4) = "0.3"
			.TextMatrix(Ros, 5) = "0.98"

			' the following was added to reflect the cavitation situation for resistant valves
			Ros = Ros + 1
			' From here on the FD column holds "N/A" for every entry, so only FL and Xt in these
			' rows carry numbers.
			.TextMatrix(Ros, 0) = "Globe and angle"
			.TextMatrix(Ros, 1) = "Multistage Multipath, 2"
			.TextMatrix(Ros, 2) = "Either"
			.TextMatrix(Ros, 3) = "0.97"
			.TextMatrix(Ros, 4) = "0.812"
			.TextMatrix(Ros, 5) = "N/A"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe and angle"
			.TextMatrix(Ros, 1) = "Multistage Multipath, 3"
			.TextMatrix(Ros, 2) = "Either"
			.TextMatrix(Ros, 3) = "0.99"
			.TextMatrix(Ros, 4) = "0.888"
			.TextMatrix(Ros, 5) = "N/A"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe and angle"
			.TextMatrix(Ros, 1) = "Multistage Multipath, 4"
			.TextMatrix(Ros, 2) = "Either"
			.TextMatrix(Ros, 3) = "0.99"
			.TextMatrix(Ros, 4) = "0.925"
			.TextMatrix(Ros, 5) = "N/A"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe and angle"
			.TextMatrix(Ros, 1) = "Multistage Multipath, 5"
			.TextMatrix(Ros, 2) = "Either"
			.TextMatrix(Ros, 3) = "0.99"
			.TextMatrix(Ros, 4) = "0.960"
			.TextMatrix(Ros, 5) = "N/A"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe and angle"
			.TextMatrix(Ros, 1) = "Multistage Single path, 2"
			.TextMatrix(Ros, 2) = "Either"
			.TextMatrix(Ros, 3) = "0.97"
			.TextMatrix(Ros, 4) = "0.896"
			.TextMatrix(Ros, 5) = "N/A"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe and angle"
			.TextMatrix(Ros, 1) = "Multistage Single path, 3"
			.TextMatrix(Ros, 2) = "Either"
			.TextMatrix(Ros, 3) = "0.99"
			.TextMatrix(Ros, 4) = "0.935"
			.TextMatrix(Ros, 5) = "N/A"
			Ros = Ros + 1
			.TextMatrix(Ros, 0) = "Globe and angle"
			.TextMatrix(Ros, 1) = "Multistage Single path, 4"
			.TextMatrix(Ros, 2) = "Either"
			.TextMatrix(Ros, 3) = "0.99"
			.TextMatrix(Ros, 4) = "0.960"
			.TextMatrix(Ros, 5) = "N/A"
			' Merging is switched on only after all text is in place, and only for the two
			' descriptive columns. Equal coefficient values in neighbouring rows therefore stay in
			' separate cells.
			.MergeCol(0) = True
			.MergeCol(1) = True
			' The cursor starts on the header row, so the Transfer button is enabled only once the
			' user moves to a data row.
			.Row = 0
			.Col = 0 'Sets the row and column cursor.'
		End With
	End Sub

	''' <summary>
	''' Runs on every cursor move and is the only place where FL, XT and FD are set. Moving the
	''' cursor copies a row's coefficients immediately, without waiting for Transfer.
	''' </summary>
	Private Sub GRD_Table2_AfterRowColChange(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles GRD_Table2.AfterRowColChange
        ' Only a row index above 0, meaning a data row, enables Transfer. Nothing in this form
        ' disables the button again, so it stays enabled if the cursor later goes back to the
        ' header.
        Select Case eventArgs.NewRange.r1
            Case Is > 0
                BTN_Transfer.Enabled = True

        End Select

        ' The three conversions run for any row, including row 0, where the header text ("FL",
        ' "Xt", "FD") is what gets passed. For row 3 the cells "0.9", "0.7" and "0.30" give FL
        ' 0.9, XT 0.7 and FD 0.3.
        Me.FL = CommonNumbers.CSingle(GRD_Table2.TextMatrix(eventArgs.NewRange.r1, 3), False, False)
        Me.XT = CommonNumbers.CSingle(GRD_Table2.TextMatrix(eventArgs.NewRange.r1, 4), False, False)
        Me.FD = CommonNumbers.CSingle(GRD_Table2.TextMatrix(eventArgs.NewRange.r1, 5), False, False)
    End Sub
End Class
