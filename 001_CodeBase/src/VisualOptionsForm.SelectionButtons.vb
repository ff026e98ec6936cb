' Event handlers and helpers for the visual options form that move control edits into the shared
' VisualOutput settings, the per-pipe and per-junction show flags, and the color map arrays. Each
' pipe or junction's show flags live in the name text of its list item as space-separated fields.
' The Object, Number, Name and Data check boxes edit those fields through SetValueAtTab and
' ClearValueAtTab, and TransferVisOpt later reads them back with GetShowValue. Many manual edits
' uncheck CHK_DB, so TransferVisOpt records the options as overridden rather than taken from the
' database. BTN_RecallOptions_Click loads saved preferences into the controls, and TransferVisOpt
' can call it to reload the database values before committing them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class VisualOptionsForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Writes "X" into the LocalTabStop-th space-separated field (1-based) of each selected item's
	''' name. The inner loop finds the space before that field, and the following InStr finds the
	''' space after it. For "a b c d" with LocalTabStop 2, spaces at 2 and 4 give FirstPart "a " and
	''' SecondPart " c d", so the name becomes "a X c d". With LocalTabStop 1 the loop does not run,
	''' FirstPart is empty, and the result is "X b c d".
	''' </summary>
	Private Sub SetValueAtTab(ByRef LocalTabStop As Integer, ByRef ShowList As AFTListBox)
		
		Dim N As Integer
		Dim TotalTabPos As Integer
		Dim CurPos As Integer
        Dim FirstPart As String = ""
		Dim SecondPart As String
		Dim ItemText As String
		
		' Skips the edit when the check box change came from code rather than the user; the
		' calling handlers test the same flag.
		If Not CheckedByUser Then Exit Sub
		
		ShowList.SuspendLayout()
		
		' Walks the list from last to first and changes only selected items, so unselected pipes
		' or junctions keep their current field text.
		For N = ShowList.AFTList.Count - 1 To 0 Step -1
			If ShowList.GetSelected(N) Then
				ItemText = ShowList.AFTList(N).Name
				TotalTabPos = 0
				For CurPos = 1 To LocalTabStop - 1
					TotalTabPos = InStr(TotalTabPos + 1, ItemText, " ", CompareMethod.Text)
				Next 
				If LocalTabStop > 0 Then
					FirstPart = VB.Left(ItemText, TotalTabPos)
				Else
					FirstPart = ""
				End If
				TotalTabPos = InStr(TotalTabPos + 1, ItemText, " ", CompareMethod.Text)
                SecondPart = VB.Right(ItemText, Len(ItemText) - TotalTabPos + 1)
                ShowList.AFTListChangeNameText(N, FirstPart & "X" & SecondPart)
                ' Re-selects the item after its text is replaced, so the user's selection survives
                ' the rename.
                ShowList.SetSelected(N, True)
            End If
		Next 
		
		ShowList.ResumeLayout()
		
	End Sub
	
	''' <summary>
	''' Commits the form's controls into VisualOutput and, unless SavePipeJctShowSettings is False,
	''' into each pipe's and junction's ShowOnVR. It does not read the check boxes for show fields
	''' directly; it reads the item text those check boxes have already rewritten.
	''' </summary>
	Private Sub TransferVisOpt(Optional ByRef SavePipeJctShowSettings As Boolean = True)
		
        Dim I As Integer
        Dim tmpID As Integer
        Dim ItemText As String
		Dim ResultsType As Integer
		Dim ResultsNum As Integer
		
		' ResultsType from this default, together with ResetDBFlag, decides below whether the
		' database options are reloaded before use.
		OUTPUT.GetDBDefault(10, ResultsType, ResultsNum)
			
		With CHK_DB
			If .Enabled Then
				If .CheckState = System.Windows.Forms.CheckState.Checked Then
					' When CHK_DB is enabled and checked, the recall handler takes its database
					' branch instead of prompting for a file. That recall unchecks CHK_DB, but
					' this branch has already been chosen, so the field below is still set to 1.
					If ResultsType = 2 Or ResetDBFlag = -1 Then
						BTN_RecallOptions_Click(BTN_RecallOptions, New System.EventArgs())
					End If
					' The visual preference field (dbFieldVisualPref) records the choice: 1 means use the database options, 2
					' means they were overridden here.
					COMPDATA.DatabaseObj(CInteger(.Tag)).DBField(CDatabaseObject.dbFieldTypes.dbFieldVisualPref) = 1
				Else 
					' Reached when CHK_DB is enabled but unchecked, which is the state the font,
					' color map, parameter and map-option handlers leave it in.
					COMPDATA.DatabaseObj(CInteger(.Tag)).DBField(CDatabaseObject.dbFieldTypes.dbFieldVisualPref) = 2
				End If
			End If
		End With
			
		' Each text-option item's Value picks the VisualOutput flag it drives, and the flag takes
		' the item's checked state; a Value matching no case is ignored.
		For I = 0 To LST_TextOptions.AFTList.Count - 1
			Select Case LST_TextOptions.AFTList(I).Value
				Case VRTitle
					VisualOutput.ShowTitle = LST_TextOptions.GetItemChecked(I)
				Case VRFilename
					VisualOutput.ShowFilename = LST_TextOptions.GetItemChecked(I)
				Case VRScenario
					VisualOutput.ShowScenarioName = LST_TextOptions.GetItemChecked(I)
				Case VRUnits
					VisualOutput.ShowUnits = LST_TextOptions.GetItemChecked(I)
				Case VRGrid
					VisualOutput.ShowGrid = LST_TextOptions.GetItemChecked(I)
				Case VRBackgroundPicture
					VisualOutput.ShowBackgroundPicture = LST_TextOptions.GetItemChecked(I)
				Case VRClosedValves
					VisualOutput.UseClosedSymbols = LST_TextOptions.GetItemChecked(I)
				Case VRClosedPipes
					VisualOutput.UseClosedStyle = LST_TextOptions.GetItemChecked(I)
				Case VRTime
					VisualOutput.ShowTime = LST_TextOptions.GetItemChecked(I)
				Case VRShowLinkedPipes
					VisualOutput.VRShowLinkedPipes = LST_TextOptions.GetItemChecked(I)
			End Select
		Next 
		
        ' CMB_Digits.Text is converted with CInteger, so the combo must hold a numeric entry at
        ' this point.
        VisualOutput.Digits = CInteger(CMB_Digits.Text)

		If CHK_AutoRefresh.CheckState = System.Windows.Forms.CheckState.Checked Then
			VisualOutput.AutoRefresh = True
		Else
			VisualOutput.AutoRefresh = False
		End If
		' The FontArray entries, as left by the three font buttons, are copied into VisualOutput
		' only here.
		VisualOutput.Font = FontArray(VRCommentFont)
		VisualOutput.TitleFont = FontArray(VRTitleFont)
		VisualOutput.LegendFont = FontArray(VRLegendFont)

        ' Each item's Value is the PipeObj or JctObj index, and its name text carries the fields
        ' written by SetValueAtTab; GetShowValue turns that text into ShowOnVR.
        If SavePipeJctShowSettings = True Then
            For I = 0 To LST_ShowPipes.AFTList.Count - 1
                tmpID = LST_ShowPipes.AFTList(I).Value
                ItemText = LST_ShowPipes.AFTList(I).Name
                PipeObj(tmpID).ShowOnVR = GetShowValue(ItemText)
            Next

            For I = 0 To LST_ShowJcts.AFTList.Count - 1
                tmpID = LST_ShowJcts.AFTList(I).Value
                ItemText = LST_ShowJcts.AFTList(I).Name
                JctObj(tmpID).ShowOnVR = GetShowValue(ItemText)
            Next
        End If

    End Sub
	
	Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
		' Clicking the image behaves exactly like clicking BTN_SameAsParent.
		Call BTN_SameAsParent_Click(BTN_SameAsParent, New System.EventArgs())
	End Sub
	
	Private Sub TAB_Output_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Output.SelectedIndexChanged
		' Every tab switch hands the whole TAB_Output control to CommonControls.DisableTabs.
		Call CommonControls.DisableTabs(TAB_Output)
    End Sub

    Private Sub BTN_Fonts_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Fonts_Data.Click
		
        Dim Cancel As Boolean
		
		' The dialog is given the comment-font entry of FontArray and reports Cancel. Only an
		' accepted choice refreshes the label and unchecks CHK_DB, marking the options as no
		' longer the database ones.
		Call Dialog.FontSelectDialogGeneral(FontArray(VRCommentFont), Cancel)
		If Not Cancel Then
			LBL_Font_Data.Text = GetFontString(FontArray(VRCommentFont))
			CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		
	End Sub
	
	Private Sub BTN_Fonts_Legend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Fonts_Legend.Click
        Dim Cancel As Boolean
		
        ' Same pattern as the data font button, applied to the legend-font entry.
        Call Dialog.FontSelectDialogGeneral(FontArray(VRLegendFont), Cancel)
		If Not Cancel Then
			LBL_Font_Legend.Text = CommonControls.GetFontString(FontArray(VRLegendFont))
			CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		
	End Sub
	
	Private Sub BTN_Fonts_Title_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Fonts_Title.Click
        Dim Cancel As Boolean
		
        ' Same pattern again, applied to the title-font entry.
        Call Dialog.FontSelectDialogGeneral(FontArray(VRTitleFont), Cancel)
		If Not Cancel Then
			LBL_Font_Title.Text = GetFontString(FontArray(VRTitleFont))
			CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		
	End Sub
	
	''' <summary>
	''' Loads saved visual preferences into the form's controls. When CHK_DB is enabled and checked,
	''' it reads the database file named by the DatabaseObj at CHK_DB.Tag; otherwise it reads an
	''' .avs file the user picks. TransferVisOpt calls this directly to reload database options.
	''' </summary>
	Private Sub BTN_RecallOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RecallOptions.Click
        Dim I, FileNum As Integer
        Dim ItemText As String
        Dim InReadLine As String
        Dim InHeading, DatabaseIndex As Integer
        Dim DlgResult As System.Windows.Forms.DialogResult
        Dim FileName As String
        Dim Parent As String
        Dim TempVRDisplayOptionsInfo As VisualPrefInfo
        Dim DBOption As Boolean = False
		
		With CHK_DB
			If .Enabled And .CheckState = System.Windows.Forms.CheckState.Checked Then
				DBOption = True
			End If
		End With
			
		If Not DBOption Then
			
			With FORMMDI.CMDialogOpen
				.ShowReadOnly = 0
				.CheckPathExists = True
				.ShowHelp = 1
				.Title = "Recall Options"
                .Filter = "RENVEVIA Arrow Visual (*.avs)|*.avs|All (*.*)|*.*"
				.FilterIndex = 1
                .DefaultExt = ".avs"
				.FileName = "*.avs"
				DlgResult = .ShowDialog()
			End With
			' A cancelled dialog returns before anything on the form or in VisualOutput changes.
			If DlgResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            If Err.Number <> 0 Then
                ItemText = "The following error occurred while opening file:" & vbNewLine & vbNewLine
                ItemText = ItemText & Space(6) & CMDialogErrorCheck(Err.Number)
                MsgBox(ItemText, MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
            End If
			FileName = FORMMDI.CMDialogOpen.FileName
		Else 
			DatabaseIndex = CInteger(CHK_DB.Tag)
			FileName = COMPDATA.DatabaseObj(DatabaseIndex).CheckDBFileName
		End If 
		
		'Copy the current display options settings -
		TempVRDisplayOptionsInfo.CopyMeFrom(VisualOutput)
		
		' A file that does not exist ends the recall without a message and before any state is
		' touched.
		If FileExists(FileName) Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			FileNum = FreeFile
			' The file is opened for shared input, so other readers of the same file are not
			' blocked.
			FileOpen(FileNum, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
		Else 
			Exit Sub
		End If 
		
		'Get the version of the file being opened
		InReadLine = COMPDATA.DatabaseObj(1).GetDBSectionHeader(CDatabaseObject.dbFieldTypes.dbFieldVisualPref)
		' The heading text always comes from DatabaseObj(1)'s visual-preference section header,
		' whichever file is open. InHeading 0 is treated below as the section being absent.
		Call LoadHeadingData(FileNum, InReadLine, InHeading)
		
		If InHeading = 0 Then
			'No visual options settings
			ItemText = "The specified file does not contain Visual Report Preferences"
			MsgBox(ItemText, MsgBoxStyle.Exclamation, AFTAppName)
			FileClose(FileNum)
		Else 
			'File's version is up to date, proceed
			I = 0
			' BuildVRControlData is handed -1, VisualOutput and an empty string while the file is
			' open. The file is closed right after, so all reading happens inside this call.
			Call BuildVRControlData(-1, VisualOutput, "", Parent)
			FileClose(FileNum)
			
			'Refresh everything
			CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
			' After the controls are refreshed, the input/output handler matching InOutType (0, 1
			' or 2) is re-run with LoadFlag True. LoadFlag is reset to False as soon as that
			' handler returns.
			Call LoadVisualControlOptions()
			LoadFlag = True
			Select Case InOutType
				Case 0
					OPT_InputOutput_Input_CheckedChanged(OPT_InputOutput_Input, New System.EventArgs())
				Case 1
					OPT_InputOutput_Output_CheckedChanged(OPT_InputOutput_Output, New System.EventArgs())
				Case 2
					OPT_InputOutput_TransientOutput_CheckedChanged(OPT_InputOutput_TransientOutput, New System.EventArgs())
			End Select
			LoadFlag = False
			
			' Setting CheckedByUser True re-enables the check box handlers and SetValueAtTab,
			' which all exit early while it is False.
			RefreshCheckBox = True
			CheckedByUser = True
			
			'If we have opened an options from a file (CHK_DB will be unchecked), then restore our current options
			If Not DBOption Then
				' For a file recall, VisualOutput is put back to the copy taken before reading.
				' The live settings therefore change only when TransferVisOpt later copies the
				' controls into them; a database recall skips this restore.
				VisualOutput.CopyMeFrom(TempVRDisplayOptionsInfo)
			End If
			
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End If
		
	End Sub
	
	''' <summary>
	''' CHK_DB is unchecked before the confirmation, so it stays unchecked even if the user answers
	''' No.
	''' </summary>
	Private Sub BTN_RemoveColor_ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RemoveColor_ClearAll.Click
		Dim Answer As Integer
		Dim Msg As String

        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        Msg = "Are you sure that you want to clear the entire Color Map?"
        Answer = MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Nothing)
		If Answer = MsgBoxResult.No Then Exit Sub
		
		' An empty map is NumMaps 0 and ActiveMap -1, with each array shrunk to its single element
		' 0. The grid and button states are then rebuilt from that state.
		NumMaps = 0
		ActiveMap = -1
		ReDim ColorMapColor(0)
		ReDim ColorMapOperator(0)
		ReDim ColorMapValue(0)
		
		Call SetupColorMapGrid()
		Call EnableOrDisableButtons()
		
	End Sub
	
	Private Sub BTN_RemoveColor_RemoveSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RemoveColor_RemoveSetting.Click
		Dim Index As Integer
		Dim Msg As String

        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        ' ActiveMap below 0 means no color map entry is selected, so there is nothing to remove.
        If ActiveMap < 0 Then
            Msg = "No map color/value selected yet. Please click on a color or value to select it."
            MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        'Pack the map settings downwards

        For Index = ActiveMap + 1 To NumMaps
			' Shifts every entry after ActiveMap down one slot; the arrays run up to index
			' NumMaps. With NumMaps 3 and ActiveMap 1, slots 2 and 3 move to 1 and 2, NumMaps
			' drops to 2, and ReDim Preserve to 2 discards the stale last slot.
			ColorMapValue(Index - 1) = ColorMapValue(Index)
			ColorMapOperator(Index - 1) = ColorMapOperator(Index)
			ColorMapColor(Index - 1) = ColorMapColor(Index)
		Next Index		
		
		NumMaps = NumMaps - 1
		
		' While entries remain, only the matching grid row is removed. When none remain, the grid
		' is rebuilt instead and the arrays are not resized.
		If NumMaps > 0 Then
            ReDim Preserve ColorMapValue(NumMaps)
            ReDim Preserve ColorMapOperator(NumMaps)
            ReDim Preserve ColorMapColor(NumMaps)
			GRD_ColorMap.RemoveItem(ActiveMap)
		Else 
			Call SetupColorMapGrid()
		End If
		
		' Clearing ActiveMap means another removal needs a fresh click on the grid.
		ActiveMap = -1
        GRD_ColorMap.Select(0, 0)
		
		Call EnableOrDisableButtons()
		
	End Sub
	
	''' <summary>
	''' The pipe and junction parameter buttons uncheck CHK_DB and then call ListSelect with -1, 1
	''' or 0, always passing True as the third argument.
	''' </summary>
	Private Sub BTN_SelectPipeParameters_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipeParameters_All.Click

        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        Call ListSelect(-1, LST_PipeResults, True)

    End Sub
	
	Private Sub BTN_SelectPipeParameters_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipeParameters_Invert.Click

        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        Call ListSelect(1, LST_PipeResults, True)

    End Sub
	
	Private Sub BTN_SelectPipeParameters_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipeParameters_None.Click

        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        Call ListSelect(0, LST_PipeResults, True)

    End Sub
	
	Private Sub BTN_SelectJctParameters_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJctParameters_All.Click

        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        Call ListSelect(-1, LST_JctResults, True)

    End Sub
	
	Private Sub BTN_SelectJctParameters_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJctParameters_Invert.Click

        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        Call ListSelect(1, LST_JctResults, True)

    End Sub
	
	Private Sub BTN_SelectJctParameters_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJctParameters_None.Click

        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        Call ListSelect(0, LST_JctResults, True)

    End Sub
	
	''' <summary>
	''' Unlike the parameter buttons, the pipe and junction selection buttons leave CHK_DB alone.
	''' They only change which items later check box edits apply to.
	''' </summary>
	Private Sub BTN_SelectPipes_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_All.Click
		
		Dim I As Integer
		
		For I = LST_ShowPipes.Items.Count - 1 To 0 Step -1
			LST_ShowPipes.SetSelected(I, True)
		Next I
		
	End Sub
	
	Private Sub BTN_SelectPipes_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Invert.Click
		
		Dim I As Integer
		
		For I = LST_ShowPipes.Items.Count - 1 To 0 Step -1
			' Flips each item's selection individually, so selected items become unselected and
			' the rest become selected.
			If LST_ShowPipes.GetSelected(I) Then
				LST_ShowPipes.SetSelected(I, False)
			Else
				LST_ShowPipes.SetSelected(I, True)
			End If
		Next I
		
	End Sub
	
	Private Sub BTN_SelectPipes_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_None.Click
		
		Dim I As Integer
		
		For I = LST_ShowPipes.Items.Count - 1 To 0 Step -1
			LST_ShowPipes.SetSelected(I, False)
		Next I
		
	End Sub
	
	''' <summary>
	''' Makes the list selection match the workspace, using each item's Value as the PipeObj index.
	''' RefreshCheckBox is set False first and is not restored here; in this code,
	''' BTN_RecallOptions_Click is where it is set True.
	''' </summary>
	Private Sub BTN_SelectPipes_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Workspace.Click
        Dim I, PipeIndex As Integer

        With LST_ShowPipes
            .SuspendLayout()
            Try
                If .Items.Count > 0 Then
                    RefreshCheckBox = False
                    For I = 0 To .Items.Count - 1
                        PipeIndex = LST_ShowPipes.Items(I).Value
                        .SetSelected(I, PipeObj(PipeIndex).Selected)
                    Next I
                End If
            Catch ex As Exception
            End Try
            ' Any exception in the loop above is swallowed, but ResumeLayout still runs.
            .ResumeLayout()
        End With
	End Sub
	
	Private Sub BTN_SelectJcts_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_All.Click
		
		Dim I As Integer
		
		For I = LST_ShowJcts.Items.Count - 1 To 0 Step -1
			LST_ShowJcts.SetSelected(I, True)
		Next I
		
	End Sub
	
	Private Sub BTN_SelectJcts_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_Invert.Click
		
		Dim I As Integer
		
		For I = LST_ShowJcts.Items.Count - 1 To 0 Step -1
			If LST_ShowJcts.GetSelected(I) Then
				LST_ShowJcts.SetSelected(I, False)
			Else
				LST_ShowJcts.SetSelected(I, True)
			End If
		Next I
		
	End Sub
	
	Private Sub BTN_SelectJcts_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_None.Click
        Dim I As Integer
		
		For I = LST_ShowJcts.Items.Count - 1 To 0 Step -1
			LST_ShowJcts.SetSelected(I, False)
		Next I
		
	End Sub
	
	''' <summary>
	''' Junction counterpart of the pipe workspace button, with each item's Value used as the JctObj
	''' index.
	''' </summary>
	Private Sub BTN_SelectJcts_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_Workspace.Click
        Dim I, JctIndex As Integer

        With LST_ShowJcts
            .SuspendLayout()
            Try
                If .Items.Count > 0 Then
                    RefreshCheckBox = False
                    For I = 0 To .Items.Count - 1
                        JctIndex = .Items(I).Value
                        .SetSelected(I, JctObj(JctIndex).Selected)
                    Next I
                    ' Scrolls the list back to its first item once the selection is applied.
                    .TopIndex = 0
                End If
            Catch ex As Exception
            End Try
            .ResumeLayout()
        End With
	End Sub
	
	''' <summary>
	''' The tab stops used by these check boxes are 1 Object, 2 Number, 3 Name and 4 Data. Checking
	''' writes "X" into that field for the selected items, and unchecking calls ClearValueAtTab for
	''' the same field.
	''' </summary>
	Private Sub CHK_Data_Junction_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Data_Junction.CheckStateChanged
		' Check changes made while CheckedByUser is False, such as during loading, leave the list
		' text untouched.
		If Not CheckedByUser Then Exit Sub
		
		If CHK_Data_Junction.CheckState = System.Windows.Forms.CheckState.Checked Then
			Call SetValueAtTab(4, LST_ShowJcts)
		Else
			Call ClearValueAtTab(4, LST_ShowJcts)
		End If
	End Sub
	
	''' <summary>
	''' Pipe version of the Data field toggle, acting on LST_ShowPipes.
	''' </summary>
	Private Sub CHK_Data_Pipe_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Data_Pipe.CheckStateChanged
		If Not CheckedByUser Then Exit Sub
		
		If CHK_Data_Pipe.CheckState = System.Windows.Forms.CheckState.Checked Then
			Call SetValueAtTab(4, LST_ShowPipes)
		Else
			Call ClearValueAtTab(4, LST_ShowPipes)
		End If
	End Sub
	
	Private Sub CHK_Name_Junction_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Name_Junction.CheckStateChanged
		If Not CheckedByUser Then Exit Sub
		
		If CHK_Name_Junction.CheckState = System.Windows.Forms.CheckState.Checked Then
			' Field 3 is the Name field for the selected junctions.
			Call SetValueAtTab(3, LST_ShowJcts)
		Else
			Call ClearValueAtTab(3, LST_ShowJcts)
		End If
	End Sub
	
	Private Sub CHK_Name_Pipe_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Name_Pipe.CheckStateChanged
		If Not CheckedByUser Then Exit Sub
		
		If CHK_Name_Pipe.CheckState = System.Windows.Forms.CheckState.Checked Then
			' Field 3 is the Name field for the selected pipes.
			Call SetValueAtTab(3, LST_ShowPipes)
		Else
			Call ClearValueAtTab(3, LST_ShowPipes)
		End If
	End Sub
	
	Private Sub CHK_Number_Junction_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Number_Junction.CheckStateChanged
		If Not CheckedByUser Then Exit Sub
		
		If CHK_Number_Junction.CheckState = System.Windows.Forms.CheckState.Checked Then
			' Field 2 is the Number field for the selected junctions.
			Call SetValueAtTab(2, LST_ShowJcts)
		Else
			Call ClearValueAtTab(2, LST_ShowJcts)
		End If
	End Sub
	
	Private Sub CHK_Number_Pipe_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Number_Pipe.CheckStateChanged
		If Not CheckedByUser Then Exit Sub
		
		If CHK_Number_Pipe.CheckState = System.Windows.Forms.CheckState.Checked Then
			' Field 2 is the Number field for the selected pipes.
			Call SetValueAtTab(2, LST_ShowPipes)
		Else
			Call ClearValueAtTab(2, LST_ShowPipes)
		End If
	End Sub
	
	Private Sub CHK_Object_Junction_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Object_Junction.CheckStateChanged
		If Not CheckedByUser Then Exit Sub
		
		If CHK_Object_Junction.CheckState = System.Windows.Forms.CheckState.Checked Then
			' Field 1 is the first field of the name text, so FirstPart is empty in SetValueAtTab.
			Call SetValueAtTab(1, LST_ShowJcts)
		Else
			Call ClearValueAtTab(1, LST_ShowJcts)
		End If
	End Sub
	
	Private Sub CHK_Object_Pipe_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Object_Pipe.CheckStateChanged
		If Not CheckedByUser Then Exit Sub
		
		If CHK_Object_Pipe.CheckState = System.Windows.Forms.CheckState.Checked Then
			' Pipe version of the field 1 toggle, acting on LST_ShowPipes.
			Call SetValueAtTab(1, LST_ShowPipes)
		Else
			Call ClearValueAtTab(1, LST_ShowPipes)
		End If
	End Sub

	''' <summary>
	''' These map-option handlers have no CheckedByUser guard, so any check change, including one
	''' made by code, unchecks CHK_DB.
	''' </summary>
	Private Sub CHK_MapOptions_ColorPipeLabels_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_MapOptions_ColorPipeLabels.CheckStateChanged
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
	End Sub
	
	Private Sub CHK_MapOptions_ColorPipes_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_MapOptions_ColorPipes.CheckStateChanged
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
	End Sub
	
	Private Sub CHK_MapOptions_DisplayInLegend_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_MapOptions_DisplayInLegend.CheckStateChanged
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
	End Sub
	
	''' <summary>
	''' Like the other map options, toggling black-and-white printing only marks the options as
	''' overridden here; its value is not read in this code.
	''' </summary>
	Private Sub CHK_MapOptions_PrintBW_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_MapOptions_PrintBW.CheckStateChanged
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

End Class
