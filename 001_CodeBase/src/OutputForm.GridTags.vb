' Holds part of the output form: the alert state, the read-only grid tag strings kept in private
' fields, a print option reset, and the routine that hides and empties output controls by area.
' Each alert setter and the alert reset call FORMMDI.DisplayAlerts, so the main window redraws its
' alerts after every change. ClearFormOutputCtrls takes an area code and resets only the matching
' panel: 1 the general lists and grids on P1, 2 the pipe grids on P2, 3 the junction grids on P3,
' and 0 all three. The tab panel is hidden while this runs and shown again at the end.
Imports C1.Win.C1Chart
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Ribbon
Imports C1.Win.C1SuperTooltip
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Web.UI.WebControls
Imports AFTOUTFORMAT

Partial Friend Class OutputForm
    Inherits System.Windows.Forms.Form


    Public WithEvents BTN_TransientGrid_ToEnd As System.Windows.Forms.Button
    Public WithEvents BTN_TransientGrid_ForwardOne As System.Windows.Forms.Button
    Public WithEvents BTN_TransientGrid_ToBeginning As System.Windows.Forms.Button
    Public WithEvents BTN_TransientGrid_BackOne As System.Windows.Forms.Button
    Public WithEvents LBL_Directions As System.Windows.Forms.Label
    Friend WithEvents RenveviaListCopy1 As CodeBase.RENVEVIAListCopy
    Public WithEvents GRD_ForceSummary As CodeBase.RENVEVIAGrid
    Public WithEvents LST_PFA As System.Windows.Forms.ListBox
    Friend WithEvents RenveviaLabelPoweredBy1 As CodeBase.AFTLabelPoweredBy
#Region "    Problem Directories  Property Procedures "

    ''' <summary>
    ''' Built once with a reference to this form when the form is created, so later reads return
    ''' that same instance unless the property is assigned.
    ''' </summary>
    Public Property PrintFormat As New PrintFormatProps(Me)

#End Region

#Region "    Warning Level Property Procedures "

    ''' <summary>
    ''' Zeroes the level and the design alert flag together. This is the only way to lower the
    ''' level, because the WarningLevel setter only ever raises it.
    ''' </summary>
    Public Sub ClearWarningLevel()
        mvarWarningLevel = 0
        mvarDesignAlertsExist = False
        FORMMDI.DisplayAlerts()
    End Sub

    Public Property WarningLevel() As Integer
        Get
            Return mvarWarningLevel
        End Get
        Set(ByVal Value As Integer)
            ' Keeps the highest level seen. With a stored level of 2, setting 1 leaves it at 2,
            ' while setting 3 raises it to 3.
            If Value > mvarWarningLevel Then mvarWarningLevel = Value
            ' Runs even when the new value was lower and so ignored.
            FORMMDI.DisplayAlerts()
        End Set
    End Property

    Public Property DesignAlertsExist() As Boolean
        Get
            Return mvarDesignAlertsExist
        End Get
        Set(ByVal Value As Boolean)
            ' Unlike WarningLevel, any value is stored, so assigning False clears the flag.
            mvarDesignAlertsExist = Value
            FORMMDI.DisplayAlerts()
        End Set
    End Property

#End Region

#Region "  Grid Tags Property Procedures (Summary Grids) "
	Public ReadOnly Property GridTagForceSummary() As String
		Get
			Return mvarGridTagForceSummary
		End Get
	End Property

	 Public ReadOnly Property GridTagPipeSlurry() As String
		Get
			Return mvarGridTagPipeSlurry
		End Get
	End Property

	Public ReadOnly Property GridTagPipeSlurryTransient() As String
		Get
			Return mvarGridTagPipeSlurryTransient
		End Get
	End Property

	Public ReadOnly Property GridTagPipe() As String
		Get
			Return mvarGridTagPipe
		End Get
	End Property

	Public ReadOnly Property GridTagPipeOptimization() As String
		Get
			Return mvarGridTagPipeOptimization
		End Get
	End Property

    Public ReadOnly Property GridTagJctTransient() As String
        Get
            Return mvarGridTagJctTransient
        End Get
    End Property

    Public ReadOnly Property GridTagJctOptimization() As String
        Get
            Return mvarGridTagJctOptimization
        End Get
    End Property

    Public ReadOnly Property GridTagJctDatabaseSource() As String
        Get
            Return mvarGridTagJctDatabaseSource
        End Get
    End Property

    ''' <summary>
    ''' Declared as the default property, so form(i) reads this. Indexes 1 to 29 return the stored
    ''' tag. Any other index, including 0, skips the Return, and the getter yields Nothing.
    ''' </summary>
    Default Public ReadOnly Property GridTagJctAll(ByVal Index As Integer) As String
        Get
            If Index > 0 And Index <= 29 Then
                Return mvarGridTagJctAll(Index)
            End If
        End Get
    End Property


    Public ReadOnly Property GridTagJctMultiLoss() As String 'output exist for a given jct for MultiLoss data
        Get
            Return mvarGridTagJctMultiLoss
        End Get
    End Property

    ''' <summary>
    ''' Only indexes 1 to 11 are read from the array. Any index outside that range returns Nothing.
    ''' </summary>
    Public ReadOnly Property GridTagSummary(ByVal Index As Integer) As String
        Get
            If Index >= 1 And Index <= 11 Then
                Return mvarGridTagSummary(Index)
            End If
        End Get
    End Property

	Public ReadOnly Property GridTagPipeDatabaseSource() As String
		Get
			Return mvarGridTagPipeDatabaseSource
		End Get
	End Property

    Public ReadOnly Property GridTagJct() As String
        Get
            Return mvarGridTagJct
        End Get
    End Property

    Public ReadOnly Property GridTagPipeTransient() As String
        Get
            Return mvarGridTagPipeTransient
        End Get
    End Property

    Public ReadOnly Property GridTagPipeMaxMinSummary() As String
        Get
            Return mvarGridTagPipeMaxMinSummary
        End Get
    End Property

    Public ReadOnly Property GridTagPipeComposition() As String
        Get
            Return mvarGridTagPipeComposition
        End Get
    End Property

    Public ReadOnly Property GridTagJctComposition() As String
        Get
            Return mvarGridTagJctComposition
        End Get
    End Property

    Public ReadOnly Property GridTagPipeHeatTransfer() As String
        Get
            Return mvarGridTagPipeHeatTransfer
        End Get
    End Property

	Public ReadOnly Property GridTagPipeInternal() As String
		Get
			Return mvarGridTagPipeInternal
		End Get
	End Property

	Public ReadOnly Property GridTagPipeConstraints() As String
		Get
			Return mvarGridTagPipeConstraints
		End Get
	End Property

    Public ReadOnly Property GridTagJctConstraints() As String
        Get
            Return mvarGridTagJctConstraints
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Turns off the reference, new-page-per-section and extra model data print options on the
    ''' shared PrintFormat object.
    ''' </summary>
    Sub ClearAllOutputPrintOptions()
        'printing --------------
        PrintFormat.PrintReference = False
        PrintFormat.PrintSectionNewPage = False
        PrintFormat.PrintModelDataExtra = False
    End Sub

#Region "  Clear Control Contents "
	''' <summary>
	''' AreaCode 0 clears every area, and 1, 2 or 3 clear just one. The value is passed ByRef but is
	''' never changed here.
	''' </summary>
	Sub ClearFormOutputCtrls(Optional ByRef AreaCode As Integer = 0)

		Dim Jct As Integer

		' Hidden first and made visible again at the end of the routine, so the panel is not shown
		' while its children are half reset.
		pnlTabs.Visible = False 'DO NOT UNCOMMENT (NEED TO RE-ORGANIZE Code to remove this statement)
		If AreaCode = 0 Or AreaCode = 1 Then 'BUG-144-3784
			P1.Visible = False

			TAB_GeneralOutput.Visible = False
			LST_GeneralOutput.Items.Clear()
			LST_GeneralOutput.Visible = False
			LST_GeneralWarnings.Visible = False
			LST_GeneralWarnings.Items.Clear()
			LST_SonicChoking.Visible = False
			LST_EventMessagesByJct.Visible = False
			LST_EventMessagesByTime.Visible = False

			'clear lists with jct data
			LST_EventMessagesByJct.Items.Clear()
			LST_EventMessagesByTime.Items.Clear()
            LST_PFA.Visible = False

            'clear grids
            GRD_GSCVariables.Visible = False
            GRD_GSCGoals.Visible = False
            GRD_CostReport.Visible = False

			ShowLabelDirections(True)
		End If

		If AreaCode = 0 Or AreaCode = 2 Then
			P2.Visible = False

			TAB_PipeOutput.TabPages.Clear()
			TAB_PipeOutput.Visible = False
			GRD_PipeOutput.Visible = False
			' Cutting the grid back to one row drops its data rows. GRD_PipeComposition gets the
			' same treatment below.
			GRD_PipeOutput.Rows = 1
			GRD_PipeInternal.Visible = False
			GRD_TransientPipeOutput.Visible = False

			GRD_PipeComposition.Visible = False
			GRD_PipeComposition.Rows = 1

			GRD_PipeHeatTransfer.Visible = False

			GRD_PipeConstraints.Visible = False
			GRD_PipeOptOutput.Visible = False
			GRD_PipeDBSource.Visible = False

			GRD_PipeSlurry.Visible = False
			GRD_PipeSlurryTransient.Visible = False

            GRD_TransientPipeMaxMin.Visible = False
            SLD_TransientGrid.Visible = False
            pnlPipeTimeSlider.Visible = False
            BTN_TransientGrid_BackOne.Visible = False
            BTN_TransientGrid_ForwardOne.Visible = False
            BTN_TransientGrid_ToBeginning.Visible = False
            BTN_TransientGrid_ToEnd.Visible = False
			GRD_ForceSummary.Visible = False
			' The optimization grid is always hidden, but it is cut back to one row only when
			' automated sizing is used.
			If IsAutomatedSizingUsedAny() Then
				GRD_PipeOptOutput.Rows = 1
			End If
		End If

		If AreaCode = 0 Or AreaCode = 3 Then

			P3.Visible = False
			TAB_JunctionOutput.TabPages.Clear()
			TAB_JunctionOutput.Visible = False

			' Slot 0 is always reset. Slots 1 to 29 are reset only for junction types valid for
			' the app. The Count check skips the whole loop when the grid list has not been
			' filled.
			For Jct = 0 To 29
				If Jct = 0 Or IsJctTypeValidForApp(Jct) Then
					If GRDLST_JunctionOutput.Count > 0 Then
						GRDLST_JunctionOutput(Jct).Visible = False
						GRDLST_JunctionOutput(Jct).Rows = 1
					End If
				End If

			Next Jct

			GRD_JunctionTransient.Visible = False

			GRD_JunctionLoss.Visible = False

			GRD_JctComposition.Visible = False

			'new constraints layout for automated sizing
			If IsAutomatedSizingUsedAny() Then
				If GRDLST_JunctionConstraints.Count > 0 Then
					' Only the constraint grids at positions 0, 17 and 9 are hidden, and only when
					' the guard above finds the list non-empty.
					GRDLST_JunctionConstraints(0).Visible = False
					GRDLST_JunctionConstraints(17).Visible = False
					GRDLST_JunctionConstraints(9).Visible = False
				End If
			End If

			GRD_JunctionDBSource.Visible = False

			' The compressor/fan, valve, heat exchanger and tank summaries go with the junction tables.
			For Each Summary As SummaryGrid In GRDLST_Summary
				' Each summary grid is hidden and cut back to one row, the same way as the
				' junction grids.
				Summary.Visible = False
				Summary.Rows = 1
			Next Summary
		End If


		' The splitters follow their panels. A call with AreaCode 3 leaves P1 and P2 as they were,
		' so s1 and s2 just copy that state.
		s1.Visible = P1.Visible
		s2.Visible = P2.Visible
		pnlTabs.Visible = True

        'make controls invisible
        PIC_TimeStep.Visible = False
        ' Hidden for every area code, including 1 and 3, even though the area 2 block already hid
        ' it.
        pnlPipeTimeSlider.Visible = False
    End Sub

    ''' <summary>
    ''' Sets the junction view location back to the top, treats the sender as a JunctionOutputGrid,
    ''' moves its current column to 0, and then refreshes the form.
    ''' </summary>
    Private Sub JunctionOutputGrid_BeforeCollapse(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)

        FORMOutput.JctTopShow = 0 'set the location variable to the top of the grid

        Dim Jnct As New JunctionOutputGrid()
        Jnct = sender
        Jnct.Col = 0
        Refresh()
    End Sub

#End Region

End Class
