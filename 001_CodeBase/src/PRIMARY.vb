' Switches a fixed set of File, View, zoom and bookmark toolbar items on or off together, and maps
' a primary window number to its form. Two enums name the primary window values and the demo
' setting.
Imports System.IO.File
Imports DevExpress
Imports DevExpress.Spreadsheet
Imports C1.Win.C1Command
Imports DevExpress.XtraEditors

Imports System.Management

Partial Module PRIMARY

	''' <summary>
	''' Primary windows as CheckToolVisible and CheckToolEnable compare them; the values are those
	''' of PrimaryWindowEnum.
	''' </summary>
	Friend Enum PrimaryEnum
		''' <summary>
		''' Each member copies its PrimaryWindowEnum value, so the two enums convert to each other
		''' by a cast, with no lookup.
		''' </summary>
		PrimaryWorkspace = PrimaryWindowEnum.WORKSPACE_WINDOW
		PrimaryModelData = PrimaryWindowEnum.MODEL_DATA_WINDOW
		PrimaryOutput = PrimaryWindowEnum.OUTPUT_WINDOW
		PrimaryGraph = PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
		PrimaryVisualReport = PrimaryWindowEnum.VISUAL_REPORT_WINDOW
	End Enum

	''' <summary>
	''' Demo options that DemoType holds; 0 is the full program.
	''' </summary>
	Friend Enum DemoEnum
		DemoNone = 0
	End Enum

	''' <summary>
	''' EnableAction is passed ByRef but only read, so the caller's variable keeps its value.
	''' </summary>
	Public Sub EnableMenuToolbarItemsForRenumber(ByRef EnableAction As Boolean)

		' Each item takes the requested state: True enables, False disables.
		FORMMenus.tb_File.Enabled = EnableAction
		FORMMenus.tb_File_save.Enabled = EnableAction
		FORMMenus.tb_File_saveas.Enabled = EnableAction
		FORMMenus.tb_File_exit.Enabled = EnableAction
		FORMMenus.tb_View_Zoom.Enabled = EnableAction
		FORMMenus.tb_View_Zoom25.Enabled = EnableAction
		FORMMenus.tb_View_Zoom50.Enabled = EnableAction
		FORMMenus.tb_View_Zoom75.Enabled = EnableAction
		FORMMenus.tb_View_ZoomCustom.Enabled = EnableAction
		FORMMenus.tb_View_ZoomIn.Enabled = EnableAction
		FORMMenus.tb_View_ZoomOut.Enabled = EnableAction
		FORMMenus.tb_View_ZoomNormal.Enabled = EnableAction
		FORMMenus.tb_View_Find.Enabled = EnableAction
		FORMMenus.tb_View_Last.Enabled = EnableAction
		FORMMenus.tb_View_Bookmark.Enabled = EnableAction
		FORMMenus.TB_VIEW_BOOKMARK_DELETE.Enabled = EnableAction
		FORMMenus.TB_VIEW_BOOKMARK_DELETEALL.Enabled = EnableAction
		FORMMenus.TB_VIEW_BOOKMARK_NEXT.Enabled = EnableAction
		FORMMenus.TB_VIEW_BOOKMARK_PREVIOUS.Enabled = EnableAction
		FORMMenus.TB_VIEW_BOOKMARK_SET.Enabled = EnableAction

	End Sub

	''' <summary>
	''' AForm returns the result: 1 through 5 select Workspace, Input, Output, the graph tabber and
	''' Visual, so 3 yields FORMOutput. Any other number leaves AForm as the caller passed it.
	''' </summary>
	Public Sub GetPrimaryForm(ByVal PrimaryWindow As Integer, ByRef AForm As System.Windows.Forms.Form)
		Select Case PrimaryWindow
			Case 1
				AForm = FORMWorkspace
			Case 2
				AForm = FORMInput
			Case 3
				AForm = FORMOutput
			Case 4
				AForm = FormGraphTabber
			Case 5
				AForm = FORMVisual
		End Select
	End Sub

	''' <summary>
	''' Has the shape of an event handler, but its body is empty, so a call has no effect.
	''' </summary>
	Public Sub vc(ByVal o As Object, ByVal e As System.EventArgs)
	End Sub

End Module
