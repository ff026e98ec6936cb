Option Strict Off
Option Explicit On
''' <summary>
''' Read-only sizing summary of the model: for every pipe and every junction that takes part in
''' sizing or cost, its sizing level, its size range and the constraint sets it uses. The pipe
''' and junction property windows open it from their Sizing Summary button.
''' </summary>
Friend Class OptSummaryForm
	Inherits System.Windows.Forms.Form
	
	Private Const COL_OBJECT As Integer = 0
	Private Const COL_LEVEL As Integer = 1
	Private Const COL_SIZERANGE As Integer = 2
	Private Const COL_CONSTRAINTS As Integer = 3
	
	Private Sub OptSummaryForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		If EXE_Mode Then On Error Resume Next
		
		Call LoadSummaryGrid()
		
	End Sub
	
	''' <summary>
	''' Text of a sizing level (GlobalMod.optlevelEnum) as shown in the summary.
	''' </summary>
	Private Function OptLevelText(ByVal OptLevel As Integer) As String
		Select Case OptLevel
			Case optlevelEnum.optlevelNone
				OptLevelText = "Not Sized, No Cost"
			Case optlevelEnum.optlevelDependentDesignCase
				OptLevelText = "Dependent Design Case"
			Case optlevelEnum.optlevelCostReportOnly
				OptLevelText = "Not Sized, Cost Reported Only"
			Case optlevelEnum.optlevelCostInObjective
				OptLevelText = "Not Sized, Cost Included"
			Case optlevelEnum.optlevelContinous
				OptLevelText = "Sized (Continuous)"
			Case optlevelEnum.optlevelDiscrete
				OptLevelText = "Sized"
			Case Else
				OptLevelText = ""
		End Select
	End Function
	
	''' <summary>
	''' One row per pipe, then one per junction whose type takes part in sizing (level not
	''' optlevelJctNA).
	''' </summary>
	Private Sub LoadSummaryGrid()
		Dim i As Integer
		Dim j As Integer
		Dim Row As Integer
		Dim ConstraintText As String
		
		If EXE_Mode Then On Error Resume Next
		
		With GRD_Summary
			.Rows = 1
			.Cols = 4
			.FixedRows = 1
			.FixedCols = 0
			.set_TextMatrix(0, COL_OBJECT, "Pipe / Junction")
			.set_TextMatrix(0, COL_LEVEL, "Sizing")
			.set_TextMatrix(0, COL_SIZERANGE, "Size Range")
			.set_TextMatrix(0, COL_CONSTRAINTS, "Constraint Sets")
			
			For i = 1 To MaxPipeIndex
				With PipeObj(i)
					ConstraintText = ""
					For j = 1 To .NumConstraints
						If j > 1 Then ConstraintText = ConstraintText & ", "
						ConstraintText = ConstraintText & .ConstraintName(j)
					Next j
					Row = GRD_Summary.Rows
					GRD_Summary.Rows = Row + 1
					GRD_Summary.set_TextMatrix(Row, COL_OBJECT, .NumberAndName(True, 1, False))
					GRD_Summary.set_TextMatrix(Row, COL_LEVEL, OptLevelText(.OptimizeFlag))
					GRD_Summary.set_TextMatrix(Row, COL_SIZERANGE, .PipeSizeRangeName)
					GRD_Summary.set_TextMatrix(Row, COL_CONSTRAINTS, ConstraintText)
				End With
			Next i
			
			For i = 1 To MaxJctIndex
				With JctObj(i)
					If .JctOptimizationLevel <> optlevelEnum.optlevelJctNA Then
						ConstraintText = ""
						If .SpecificJunctionType.JctHasConstraints Then
							For j = 1 To .SpecificJunctionType.NumConstraints
								If j > 1 Then ConstraintText = ConstraintText & ", "
								ConstraintText = ConstraintText & .SpecificJunctionType.ConstraintName(j)
							Next j
						End If
						Row = GRD_Summary.Rows
						GRD_Summary.Rows = Row + 1
						GRD_Summary.set_TextMatrix(Row, COL_OBJECT, .NumberAndName(True, 1, False))
						GRD_Summary.set_TextMatrix(Row, COL_LEVEL, OptLevelText(.JctOptimizationLevel))
						GRD_Summary.set_TextMatrix(Row, COL_CONSTRAINTS, ConstraintText)
					End If
				End With
			Next i
			
			.set_ColWidth(COL_OBJECT, 180)
			.set_ColWidth(COL_LEVEL, 180)
			.set_ColWidth(COL_SIZERANGE, 140)
			.set_ColWidth(COL_CONSTRAINTS, 200)
		End With
		
	End Sub
	
	Private Sub GRD_Summary_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Summary.BeforeEdit
		' The summary is read only.
		e.Cancel = True
	End Sub
	
	Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
		DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
End Class
