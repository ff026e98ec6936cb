Option Strict Off
Option Explicit On
''' <summary>
''' The pipe window's sizing dialog: the pipe constraint sets of GeneralJunctionOptimizationForm,
''' with the project's pipe size ranges listed below them (LST_PipeSizeRangeDataSets, filled when
''' the form is made so the caller can select the pipe's range before showing it).
''' </summary>
Friend Class PipeOptimizationForm
	Inherits GeneralJunctionOptimizationForm
	
	Public WithEvents LBL_PipeSizeRangeDataSets As System.Windows.Forms.Label
	Public WithEvents LST_PipeSizeRangeDataSets As CodeBase.AFTListBox
	
	Public Sub New()
		MyBase.New()
		
		FormUsageType = FormUsageTypeEnum.Pipe
		
		LBL_PipeSizeRangeDataSets = New System.Windows.Forms.Label
		LST_PipeSizeRangeDataSets = New CodeBase.AFTListBox
		
		With LBL_PipeSizeRangeDataSets
			.AutoSize = True
			.Location = New System.Drawing.Point(12, 337)
			.Name = "LBL_PipeSizeRangeDataSets"
			.Text = "Pipe Size Ranges:"
		End With
		With LST_PipeSizeRangeDataSets
			.FormattingEnabled = True
			.Location = New System.Drawing.Point(12, 356)
			.Name = "LST_PipeSizeRangeDataSets"
			.Size = New System.Drawing.Size(180, 95)
		End With
		Me.Controls.Add(LBL_PipeSizeRangeDataSets)
		Me.Controls.Add(LST_PipeSizeRangeDataSets)
		
		' The OK and Cancel buttons move below the size range list.
		Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width, 500)
		BTN_OK.Top = 463
		BTN_Cancel.Top = 463
		
		Call LoadPipeSizeRangeList(LST_PipeSizeRangeDataSets)
		
	End Sub
	
End Class
