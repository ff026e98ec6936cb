Option Strict Off
Option Explicit On
''' <summary>
''' The solution progress window that RunSolver shows while it iterates: the run title, the
''' iteration count, the largest relative pressure change and flow imbalance against their
''' tolerances, a convergence bar, Cancel, and the iteration history (HistoryForm).
''' </summary>
Friend Class IterateForm
	Inherits System.Windows.Forms.Form

	''' <summary>Set by Cancel (or APICancel); RunSolver stops after the current iteration.</summary>
	Public CancelRequested As Boolean

	Public Enum solutionformEnum
		solutionformIdle = 0
		solutionformRunning = 1
	End Enum

	''' <summary>Running from StartRun until EndRun, so the control API can tell a run is on.</summary>
	Public SolutionFormStatus As solutionformEnum = solutionformEnum.solutionformIdle

	''' <summary>Clears the window for a new run and shows it.</summary>
	Public Sub StartRun(ByVal Title As String)
		CancelRequested = False
		SolutionFormStatus = solutionformEnum.solutionformRunning
		If Len(Title) > 0 Then
			LBL_Title.Text = Title
		Else
			LBL_Title.Text = "Running model"
		End If
		LBL_Iteration.Text = "Iteration: 0"
		LBL_Pressure.Text = ""
		LBL_Flow.Text = ""
		LBL_Status.Text = "Initializing solver..."
		PRG_Convergence.Value = 0
		BTN_Cancel.Text = "Cancel"
		BTN_History.Enabled = False
		Me.Show()
		Me.Refresh()
	End Sub

	''' <summary>
	''' Shows one iteration. The bar follows the larger of the two ratios of the residual to its
	''' tolerance on a log scale: empty at 1e6 times the tolerance, full at the tolerance.
	''' </summary>
	Public Sub ShowIteration(ByVal Iteration As Integer, ByVal MaxIterations As Integer, ByVal RelPressureChange As Double, ByVal PressureTolerance As Double, ByVal RelFlowImbalance As Double, ByVal FlowTolerance As Double)
		Dim Ratio As Double
		Dim Pct As Integer

		LBL_Iteration.Text = "Iteration: " & ToSTR(Iteration) & " of at most " & ToSTR(MaxIterations)
		LBL_Pressure.Text = "Max. relative pressure change = " & RelPressureChange.ToString("0.000E+00") & "  (tolerance " & PressureTolerance.ToString("0.0E+00") & ")"
		LBL_Flow.Text = "Max. relative flow imbalance = " & RelFlowImbalance.ToString("0.000E+00") & "  (tolerance " & FlowTolerance.ToString("0.0E+00") & ")"
		LBL_Status.Text = "Iterating..."

		Ratio = Math.Max(RelPressureChange / Math.Max(PressureTolerance, 1.0E-30), RelFlowImbalance / Math.Max(FlowTolerance, 1.0E-30))
		If Ratio <= 1 Then
			Pct = 100
		Else
			Pct = CInt(100 * (1 - Math.Log10(Ratio) / 6))
		End If
		If Pct < 0 Then Pct = 0
		If Pct > 100 Then Pct = 100
		PRG_Convergence.Value = Pct
		Me.Refresh()
	End Sub

	''' <summary>Ends a run: the window closes when the run succeeded and stays to show why when it did not.</summary>
	Public Sub EndRun(ByVal Succeeded As Boolean)
		SolutionFormStatus = solutionformEnum.solutionformIdle
		BTN_History.Enabled = HistoryNumber > 0
		If Succeeded Then
			LBL_Status.Text = "Solution converged."
			PRG_Convergence.Value = 100
			Me.Hide()
		ElseIf CancelRequested Then
			LBL_Status.Text = "Run cancelled."
			Me.Hide()
		Else
			LBL_Status.Text = "Solution did not converge."
			BTN_Cancel.Text = "Close"
		End If
	End Sub

	''' <summary>Cancel requested from outside the window (the program's API).</summary>
	Public Sub APICancel()
		CancelRequested = True
		Call CancelSolver()
	End Sub

	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		If BTN_Cancel.Text = "Close" Then
			Me.Hide()
		Else
			CancelRequested = True
			Call CancelSolver()
			LBL_Status.Text = "Cancelling..."
		End If
	End Sub

	Private Sub BTN_History_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_History.Click
		Dim Form As New HistoryForm
		Form.ShowDialog()
	End Sub

	Private Sub IterateForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		'the window is kept for the next run; closing it by the user means cancel
		If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
			e.Cancel = True
			CancelRequested = True
			Call CancelSolver()
			Me.Hide()
		End If
	End Sub

End Class
