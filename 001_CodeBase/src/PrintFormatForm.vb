' Collects, for one print format, which report sections are printed, exported or saved, then runs
' the chosen action. The caller is expected to call SetUpFormBeforeLoad, which picks the output or
' input window's PrintFormatProps and fills the four checked lists and option boxes from it. On
' OK, Transfer_PrintFormats writes the checks and options back into that same format object before
' acting on FormatType: closing for print, exporting to a chosen file, or running a save dialog.
' mvarFormUsageType is set while loading selections and later decides the window titles and which
' format the font button edits.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class PrintFormatForm
	Inherits System.Windows.Forms.Form
	
	Public Cancelled As Boolean
	
	''' <summary>
	''' Backs FormatType. Its setter also switches panel visibility and the window title.
	''' </summary>
	Private mvarFormatType As FormatOutputEnum
	''' <summary>
	''' Set by LoadSelections from the parent form's type. Until then it holds formUsageInput, the
	''' enum's zero value.
	''' </summary>
	Private mvarFormUsageType As formusageEnum
	Public Sub SetUpFormBeforeLoad()

        Me.ForeColor = System.Drawing.SystemColors.WindowText
		
		' Cancel closes the form through DialogResult, so no shown code sets this back to True.
		Cancelled = False
        
		    'Activate special options item
		If IsAutomatedSizingUsedAny Then
            ' The special list and its three buttons appear when automated sizing is used anywhere
            ' or a cost calculation mode is active. Otherwise their designer visibility is left
            ' unchanged.
            LBL_Special.Visible = True
            LST_Special.Visible = True
            BTN_SelectSpecial_All.Visible = True
            BTN_SelectSpecial_Invert.Visible = True
            BTN_SelectSpecial_None.Visible = True
        Else
            If FORMMDI.costcalcMode <> costcalcmodeEnum.costcalcDoNotCalc Then
                LBL_Special.Visible = True
                LST_Special.Visible = True
                BTN_SelectSpecial_All.Visible = True
                BTN_SelectSpecial_Invert.Visible = True
                BTN_SelectSpecial_None.Visible = True
            End If
        End If
		
		
		
		'Set the default format type
		If IsNothing(Me.FormatType) Then Me.FormatType = FormatOutputEnum.Print
		
		'Show the types of things that can be printed or exported for:
        ' input window active
        ' output window active
        If BatchMode Then
            ' In batch mode the output window's format is used no matter which window is active.
            LoadSelections(FORMOutput.PrintFormat)
            ShowFont(FORMOutput.PrintFormat)
        Else
            ' There is no Case Else, so for any other active window no lists are filled and no
            ' font is shown.
            Select Case FORMMDI.PrimaryWindowActive
                Case PrimaryWindowEnum.OUTPUT_WINDOW
                    FRM_GeneralOptions.Visible = True
                    LoadSelections(FORMOutput.PrintFormat)
                    ShowFont(FORMOutput.PrintFormat)
                Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                    FRM_GeneralOptions.Visible = False
                    ' The input form is refreshed before its print format is read, so the lists
                    ' reflect its current state.
                    FORMInput.RefreshForm()
                    LoadSelections(FORMInput.PrintFormat)
                    ShowFont(FORMInput.PrintFormat)
            End Select
        End If

		' Resets a wait cursor that callers may have set before setup.
		Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
		
	End Sub
	
	''' <summary>
	''' Edits the font of the format belonging to the loaded usage type. Input edits the input
	''' form's format; any other value edits the output form's format.
	''' </summary>
	Private Sub BTN_Font_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Font.Click
		Dim F As New System.Windows.Forms.FontDialog
		Dim pf As PrintFormatProps
		
        Select Case mvarFormUsageType
            Case formusageEnum.formUsageInput
                pf = FORMInput.PrintFormat
            Case Else
                pf = FORMOutput.PrintFormat
        End Select
		' Seeds the dialog with the current font so that cancelling leaves it unchanged.
		F.Font = pf.Font

		' The font is stored and the preview label redrawn only on OK.
		If F.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			pf.Font = F.Font
			ShowFont(pf)
		End If
	End Sub
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(537)
	End Sub
	''' <summary>
	''' Dispatches on FormatType. Every branch runs after Transfer_PrintFormats.
	''' </summary>
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		Dim Cancel As Boolean
		Dim FileName, SepType, ReturnArg As String
		
		' Selections are stored first, so they persist even if the export save dialog is cancelled
		' afterwards.
		Call Transfer_PrintFormats()
		
		Select Case Me.FormatType
			Case FormatOutputEnum.Print
				Me.Close()
				
			Case FormatOutputEnum.Export
				'Export selected to file.
				
				With FORMMDI.CMDialogSave
					
					' Asks before overwriting and requires an existing folder. The title depends
					' on whether model data or output is being exported.
					.OverwritePrompt = True
					.CheckPathExists = True
					.ShowHelp = True

                    If mvarFormUsageType = formusageEnum.formUsageInput Then
                        .Title = "Export Model Data As"
                    Else
                        .Title = "Export Output As"
                    End If
					.Filter = "Text (*.txt)|*.txt|Data (*.dat)|*.dat|CSV (*.csv)|*.csv"
					.FilterIndex = 1
					.DefaultExt = "txt"
					' Starts with a *.txt pattern, matching FilterIndex 1 and DefaultExt.
					.FileName = "*.txt"
					
					Cancel = (.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) 'User hit cancel button.
				End With
				
				' On cancel the method exits and this form stays open, with its selections already
				' written back.
				If Cancel Then Exit Sub
				
				' If the VB Err object holds an error, a message is shown and Exit Select skips
				' the export, leaving the form open.
				If Err.Number Then
					ReturnArg = "The following error occurred while saving to file:" & vbCrLf & vbCrLf
					ReturnArg = ReturnArg & Space(6) & CMDialogErrorCheck(Err.Number)
					MsgBox(ReturnArg, MsgBoxStyle.Exclamation, AFTAppName)
					Exit Select
				End If
				
				Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
				
                ' Maps the checked option in FRM_Format to a separator. Index 0 is comma, 1 blank,
                ' 2 double space, 3 tab.
                Select Case CommonControls.GetOption(FRM_Format, -1)
                    Case 0
                        SepType = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
                    Case 1
                        SepType = GetSepTypeCharacter(sepTypeEnum.septypeBlank)
                    Case 2
                        SepType = GetSepTypeCharacter(sepTypeEnum.septypeDoubleSpace)
                    Case 3
                        SepType = GetSepTypeCharacter(sepTypeEnum.sepTypeTab)
                End Select

                ' FileName is reused here as the quote string passed to ExportOutput. It is one
                ' double-quote character when Quotes is checked, and empty otherwise.
                If CHK_Quotes.CheckState = System.Windows.Forms.CheckState.Checked Then
                    FileName = """"
                Else
                    FileName = ""
                End If
				
				
				Call ExportOutput(FORMMDI.CMDialogSave.FileName, SepType, FileName, False)
				
				Cursor.Current = System.Windows.Forms.Cursors.Default
				Me.Close()
			Case FormatOutputEnum.SaveText
				' Both save modes hand off to their dialog routines, then close without checking a
				' result.
				Call SaveOutputFileDialog()
				Cursor.Current = System.Windows.Forms.Cursors.Default
				Me.Close()
			Case FormatOutputEnum.SaveTextAs
				Call SaveOutputFileAsDialog()
				Cursor.Current = System.Windows.Forms.Cursors.Default
				Me.Close()
		End Select
		
	End Sub
	''' <summary>
	''' Picks the format object the same way SetUpFormBeforeLoad did, then copies the form's checks
	''' back into it. List rows are matched to dictionary entries by comparing the row Name with the
	''' entry Text, not by position. This is needed because LoadSelectionList lists only entries
	''' with Show set, so list indices skip hidden keys.
	''' </summary>
	Private Sub Transfer_PrintFormats()
        Dim Index As Integer
		Dim pf As PrintFormatProps
		
        If BatchMode Then
            pf = FORMOutput.PrintFormat
        Else
            Select Case FORMMDI.PrimaryWindowActive
                Case PrimaryWindowEnum.OUTPUT_WINDOW
                    pf = FORMOutput.PrintFormat
                Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                    pf = FORMInput.PrintFormat
            End Select
        End If
		
		
		If CHK_NewPage.CheckState = System.Windows.Forms.CheckState.Checked Then
			pf.PrintSectionNewPage = True
		Else
			pf.PrintSectionNewPage = False
		End If
		
		
		With LST_General
			For Index = 0 To .AFTList.Count - 1
				' Every general entry whose Text matches gets the row's check state. Two entries
				' sharing one Text both receive it.
				For Each var As String In pf.General.Keys
                    If pf.General(var).Text = LST_General.AFTList(Index).Name Then
                        pf.General(var).Selected = .GetItemChecked(Index)
                    End If
                Next
            Next
        End With
		With LST_Pipes
            For Index = 0 To .AFTList.Count - 1
                For Each var As String In pf.Pipe.Keys
                    If pf.Pipe(var).Text = LST_Pipes.AFTList(Index).Name Then pf.Pipe(var).Selected = .GetItemChecked(Index)
                Next
            Next
        End With
		With LST_Junctions
            For Index = 0 To .AFTList.Count - 1
                For Each var As String In pf.Junction.Keys
                    If pf.Junction(var).Text = LST_Junctions.AFTList(Index).Name Then
                        pf.Junction(var).Selected = .GetItemChecked(Index)
                        ' Unlike the other three loops, junction matching stops at the first entry
                        ' with that Text.
                        Exit For
                    End If
                Next
            Next
        End With
		With LST_Special
            For Index = 0 To .AFTList.Count - 1
                For Each var As String In pf.Special.Keys
                    If pf.Special(var).Text = LST_Special.AFTList(Index).Name Then pf.Special(var).Selected = .GetItemChecked(Index)
                Next
            Next
        End With
		
        ' The model-data option is written back only for the output window or batch mode. For the
        ' input window the stored value is left as it was.
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.OUTPUT_WINDOW Or BatchMode Then
            If CHK_ModelData.CheckState = System.Windows.Forms.CheckState.Checked Then
                pf.PrintModelDataExtra = True
            Else
                pf.PrintModelDataExtra = False
            End If
        End If

	End Sub
	''' <summary>
	''' Ctrl+K is consumed by an empty branch. F1 runs the same handler as the Help button.
	''' </summary>
	Private Sub PrintFormatForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then

        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then 
			BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyCode = 0
		End If
	End Sub
	Private Sub PrintFormatForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Call CommonControls.SetFonts(Me)
		
        ' LoadSelections always makes this group visible. When Load runs after setup, this is what
        ' hides it again unless the output window is active, including in batch mode.
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.OUTPUT_WINDOW Then
            FRM_GeneralOptions.Visible = True
        Else
            FRM_GeneralOptions.Visible = False
        End If
		
	End Sub
	
	''' <summary>
	''' Previews the font by naming it and drawing the label in it. For example, a 10-point Arial
	''' font shows "Arial" on one line and "10 pts" below.
	''' </summary>
	Private Sub ShowFont(ByVal pf As PrintFormatProps)
		
		LBL_Font.Text = pf.Font.Name & vbCrLf & pf.Font.SizeInPoints.ToString & " pts"
		
		LBL_Font.Font = pf.Font
		
	End Sub
	
	''' <summary>
	''' Only entries with Show set are listed, and the second argument to AFTListAdd is the
	''' position among shown entries, not among all keys. Checks are applied after the whole list is
	''' filled.
	''' </summary>
	Private Sub LoadSelections(ByVal pf As PrintFormatProps)
		
        ' A parent that is neither form type keeps the previous usage type.
        If TypeOf pf.ParentForm Is OutputForm Then
            mvarFormUsageType = formusageEnum.formUsageOutput
        ElseIf TypeOf pf.ParentForm Is InputForm Then
            mvarFormUsageType = formusageEnum.formUsageInput
        End If
		
		FRM_GeneralOptions.Visible = True
		
        ' The check boxes mirror the stored flags exactly, replacing whatever state was left from
        ' earlier.
        If pf.PrintModelDataExtra Then
            CHK_ModelData.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CHK_ModelData.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
		
		'Set selection for new page
        If pf.PrintSectionNewPage Then
            CHK_NewPage.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CHK_NewPage.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
		
        ' Each list is filled from its own dictionary. Transfer_PrintFormats later reads them back
        ' list by list.
        LoadSelectionList(LST_General, pf.General)
        LoadSelectionList(LST_Pipes, pf.Pipe)
        LoadSelectionList(LST_Junctions, pf.Junction)
        LoadSelectionList(LST_Special, pf.Special)
	
	End Sub
	
	''' <summary>
	''' Lists the entries of one group that have Show set, then checks the selected ones.
	''' </summary>
    Private Sub LoadSelectionList(ByVal List As AFTCheckedListBox, ByVal Items As Dictionary(Of String, PrintInfo))

        ' Holds list positions, not dictionary positions. For keys A (shown, selected), B (hidden)
        ' and C (shown, selected), A becomes row 0 and C row 1, and this holds {0, 1}.
        Dim SelectedIndecies As New List(Of Integer)
        Dim Index As Integer = 0

        For Each var As String In Items.Keys
            If Items(var).Show Then
                'Add text to list
                List.AFTListAdd(Items(var).Text, Index)
                'Enable selected switch
                If Items(var).Selected Then SelectedIndecies.Add(Index)
                'Increment index
                Index = Index + 1
            End If
        Next

        ' With no selected item, the list's SelectedIndexChanged handler takes no action while the
        ' checks are applied.
        List.SelectedIndex = -1

        ' Checks are set only after all rows exist, because the recorded indices refer to the
        ' finished list.
        For Each SelectedIndex As Integer In SelectedIndecies
            List.SetItemChecked(SelectedIndex, True)
        Next

    End Sub
	
	''' <summary>
	''' Makes the pipe items whose list values are 1 and 2 exclusive. Checking one unchecks the
	''' other, but only for the output window or in batch mode.
	''' </summary>
	Private Sub LST_Pipes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Pipes.SelectedIndexChanged
		Dim I, TempIndex As Integer
		
		'Select complimentary pipe information
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.OUTPUT_WINDOW Or BatchMode Then
            With LST_Pipes
                ' A negative SelectedIndex means no row is selected, which is the state
                ' LoadSelectionList sets while applying checks.
                If .SelectedIndex >= 0 Then
                    If .GetItemChecked(.SelectedIndex) Then
                        TempIndex = LST_Pipes.AFTListSelectedValue
                        I = -1
                        ' The selected row's value, not its position, picks the partner.
                        ' AFTListGetIndex turns the partner value back into a row position.
                        Select Case TempIndex
                            Case 1
                                I = LST_Pipes.AFTListGetIndex(2)
                            Case 2
                                I = LST_Pipes.AFTListGetIndex(1)
                        End Select
                        ' A negative result, including the initial -1 when the value is neither 1
                        ' nor 2, leaves every row unchanged.
                        If I >= 0 Then .SetItemChecked(I, False)
                    End If
                End If
            End With
        End If
		
	End Sub
	
	''' <summary>
	''' Setting this switches which panels show and sets the window title.
	''' </summary>
	Public Property FormatType() As FormatOutputEnum
		Get
			FormatType = mvarFormatType
		End Get
		Set(ByVal value As FormatOutputEnum)
            mvarFormatType = value

            ' Print shows the font controls and hides the separator options. Export does the
            ' reverse. Both save modes hide both. The export and save titles read
            ' mvarFormUsageType, so they reflect whatever usage type is loaded when this is
            ' assigned.
            Select Case mvarFormatType
                Case FormatOutputEnum.Print
                    FRA_Font.Visible = True
                    FRA_Format.Visible = True
                    BTN_Font.Visible = True
                    FRM_Format.Visible = False

                    Me.Text = "Print Content"
                Case FormatOutputEnum.Export
                    FRA_Font.Visible = False
                    FRA_Format.Visible = False
                    BTN_Font.Visible = False
                    FRM_Format.Visible = True

                    'Set the type of print you are doing in the title bar of the print dialog
                    If mvarFormUsageType = formusageEnum.formUsageInput Then
                        Me.Text = "Export Model Data"
                    ElseIf mvarFormUsageType = formusageEnum.formUsageOutput Then
                        Me.Text = "Export Output"
                    End If

                Case FormatOutputEnum.SaveText, FormatOutputEnum.SaveTextAs
                    FRA_Font.Visible = False
                    FRA_Format.Visible = False
                    BTN_Font.Visible = False
                    FRM_Format.Visible = False

                    'Set the type of print you are doing in the title bar of the print dialog
                    If mvarFormUsageType = formusageEnum.formUsageInput Then
                        Me.Text = "Save Model Data to File"
                    ElseIf mvarFormUsageType = formusageEnum.formUsageOutput Then
                        Me.Text = "Save Output"
                    End If
            End Select

        End Set
    End Property
    ''' <summary>
    ''' In each select handler the first argument encodes the button: -1 for All, 1 for Invert, 0
    ''' for None. The general, junction and special handlers also pass True.
    ''' </summary>
    Private Sub BTN_SelectGeneral_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectGeneral_All.Click
        CommonControls.ListSelect(-1, LST_General, True)
    End Sub
	
	Private Sub BTN_SelectGeneral_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectGeneral_Invert.Click
        CommonControls.ListSelect(1, LST_General, True)
    End Sub
	
	Private Sub BTN_SelectGeneral_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectGeneral_None.Click
        CommonControls.ListSelect(0, LST_General, True)
    End Sub
	
	''' <summary>
	''' The pipe handlers omit the third argument. In EXE_Mode they swallow any error from
	''' ListSelect; otherwise errors propagate.
	''' </summary>
	Private Sub BTN_SelectPipe_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipe_All.Click
		If EXE_Mode Then
			On Error Resume Next
		End If
        CommonControls.ListSelect(-1, LST_Pipes)
    End Sub
	
	Private Sub BTN_SelectPipe_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipe_Invert.Click
		If EXE_Mode Then
			On Error Resume Next
		End If
        CommonControls.ListSelect(1, LST_Pipes)
    End Sub
	
	Private Sub BTN_SelectPipe_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipe_None.Click
		If EXE_Mode Then
			On Error Resume Next
		End If
        CommonControls.ListSelect(0, LST_Pipes)
    End Sub
	
	Private Sub BTN_SelectJct_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJct_All.Click
        CommonControls.ListSelect(-1, LST_Junctions, True)
    End Sub
	
	Private Sub BTN_SelectJct_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJct_Invert.Click
        CommonControls.ListSelect(1, LST_Junctions, True)
    End Sub
	
	Private Sub BTN_SelectJct_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJct_None.Click
        CommonControls.ListSelect(0, LST_Junctions, True)
    End Sub
	
	Private Sub BTN_SelectSpecial_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectSpecial_All.Click
        CommonControls.ListSelect(-1, LST_Special, True)
    End Sub
	
	Private Sub BTN_SelectSpecial_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectSpecial_Invert.Click
        CommonControls.ListSelect(1, LST_Special, True)
    End Sub
	
	Private Sub BTN_SelectSpecial_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectSpecial_None.Click
        CommonControls.ListSelect(0, LST_Special, True)
    End Sub

    Private Sub FRA_Format_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FRA_Format.Enter

    End Sub

    Private Sub CHK_NewPage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_NewPage.CheckedChanged

    End Sub
    Private Sub CHK_Empty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'NOT USED
    End Sub
    ''' <summary>
    ''' formUsageInput is 0, so a fresh form starts in input usage until LoadSelections runs.
    ''' </summary>
    Private Enum formusageEnum
        formUsageInput = 0
        formUsageOutput
    End Enum

End Class
