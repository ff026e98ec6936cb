Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Math
Imports MatLibArrow6.MathFunctions
Imports MatLibArrow6.MathFunctions.Solver
Imports System.Runtime.InteropServices
Imports AFTSmartCtls60

Partial Module COMPDATA


	Public Sub ReadExcelObjChanges()

		Dim ChngObjType As objtypesEnum
		Dim ChngValueTxt As String
		'UPGRADE_WARNING: Lower bound of array AllChngRows was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9CE5-4B1D-ACD7-1AA76EB1EB04"'
		Dim AllChngRows() As String
		Dim BadExcelFileName As String
		Dim ChngParam As ChangeParamsEnum
		Dim ChngVal As Integer
		Dim ChngObjError As ChangeObjErrorEnum
		Dim ChngMessage As String
		Dim ChngObjID As Integer
		Dim ChngObjIndex As Integer
		Dim i As Integer
		Dim AcceptFlag As Boolean
		Dim AllChngErrors() As String
		Dim InfoForm As InfoForm
		Dim FileName As String
		Dim ErrorString As String
		Dim MatSz As String
		Dim NumChng As Integer
		Dim ChngValue As Single
		Dim ChngRow_Renamed As Integer
		Dim ChngError_Renamed As Integer
		Dim NumErr As Integer
		Dim ChngObjCode As ChangeCodeEnum
		Dim DoneAllFlag As Boolean
		Dim AFTWSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim AFTWb As Microsoft.Office.Interop.Excel.Workbook
		Dim AFT As Microsoft.Office.Interop.Excel.Application
		Dim ExcelRetn As DialogResult
		Dim CellText As String
		Dim RtnValue As String
		Dim NumChngErrors As Integer
		Dim NumPipeChngEl As Integer
		Dim ChngPipes As CDynArray

        Err.Clear()
        With FORMMDI.CMDialogOpen
            .ShowReadOnly = False
            .CheckPathExists = True
            .Title = "Excel Object Changes"
            .Filter = "MS Excel (*.xls)|*.xls|All (*.*)|*.*"
            .DefaultExt = ".xls"
            .FilterIndex = 1
            .FileName = "*.xls"
            ExcelRetn = .ShowDialog()
        End With
		If ExcelRetn = DialogResult.Cancel Then Exit Sub

		If Err.Number <> 0 Then
			MsgBox("The following error occurred while opening the file:" & vbCrLf & vbCrLf & Space(6) & CMDialogErrorCheck(Err.Number), MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, AFTAppName)
			Exit Sub
		End If

		FileName = FORMMDI.CMDialogOpen.FileName
		' Every Err.Number check after a cell read relies on this handler. In EXE_Mode no handler
		' is set here, so a failed read or conversion is raised instead of being logged as a row
		' error.
		If Not EXE_Mode Then On Error Resume Next

		System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        FORMMDI.displayStatus("Opening the Excel File.")
        AFT = New Microsoft.Office.Interop.Excel.Application
        FORMMDI.displayStatus("Opening the Excel File...")
        AFTWb = AFT.Workbooks.Open(FileName, , True)
        FORMMDI.displayStatus("Opening the Excel File (finding AFT Transfer sheet).")
        AFTWSheet = AFTWb.Worksheets.Item("AFT Transfer")
        ' Outside EXE_Mode a missing sheet makes Item fail without raising, so AFTWSheet is still
        ' Nothing here.
        If AFTWSheet Is Nothing Then
            FORMMDI.displayStatus(GetTrimmedScenarioName(ScenarioMgr.CurrentPathName, "Scenario: "))
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            RtnValue = "The file you selected does not contain a sheet named 'AFT Transfer'. Please select another file."
            MsgBox(RtnValue, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, AFTAppName)
            ' The Excel instance started above is closed here as well, so it does not keep running
            ' after the early exit.
            AFTWb.Close(False)
            AFT.Quit()
            AFTWSheet = Nothing
            AFTWb = Nothing
            AFT = Nothing
            Exit Sub
        End If

        ' Row 1 is the heading row. The increment at the top of the loop makes the first data row
        ' 2, and the row numbers in the error log are sheet rows.
        i = 1
        ChngRow_Renamed = 0
        ChngError_Renamed = 0
        NumPipeChngEl = 0
        ' The loop ends at the first row whose accept cell (column 2) and object type cell (column
        ' 3) are both blank, or at an unknown object type. A row marked N or NO that has a type
        ' filled in is skipped, and reading continues.
        Do
            i = i + 1
            ' True means keep reading. It is reset for every row.
            DoneAllFlag = True
            ' The value fields are cleared for each row so that one row's value cannot reach
            ' ChangeObjectParams for the next row. The object ID, parameter and change code are
            ' not cleared.
            ChngVal = 0
            ChngValue = 0.0#
            MatSz = ""
            CellText = GetCellTextFromWorksheet(AFTWSheet, i, 2)
            If Len(Trim(CellText)) = 0 Then
                AcceptFlag = False
            Else
                ' With Option Compare Text these comparisons ignore case. Any other non-blank text
                ' accepts the row.
                If (ToUpperAFT(CellText) = "N") Or (ToUpperAFT(CellText) = "NO") Then
                    AcceptFlag = False
                Else
                    AcceptFlag = True
                End If
            End If
            FORMMDI.displayStatus("Processing Row #" & ToSTR(i))
            If AcceptFlag Then
                'worksheet: Object number
                'worksheet: object ID
                'worksheet: parameter code
                'worksheet: change code
                'worksheet: value
                'worksheet: unit values

                ChngObjError = ChangeObjErrorEnum.chngerrNone
                CellText = GetCellTextFromWorksheet(AFTWSheet, i, 3)
                If Err.Number > 0 Or CellText.Length = 0 Then
                    ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                    ChngMessage = "Object Type in row = " & i.ToString & ", col = " & 3.ToString & " is invalid"
                    Err.Clear()
                    ' objtypeBoth marks an unreadable type cell. Because an error is already set,
                    ' the Case Else below does not end the loop, and the ElseIf near the end skips
                    ' the row. The row is then logged once, as invalid Excel data.
                    ChngObjType = objtypesEnum.objtypeBoth
                Else
                    ChngObjType = CType(CellText, objtypesEnum)
                End If
                Select Case ChngObjType
                    Case objtypesEnum.objtypeJct
                        CellText = GetCellTextFromWorksheet(AFTWSheet, i, 4)
                        If Err.Number > 0 Or CellText.Length = 0 Then
                            ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                            ChngMessage = "Object ID in row = " & i.ToString & ", col = " & 4.ToString & " is invalid"
                            Err.Clear()
                        Else
                            ChngObjID = CInt(CellText)
                        End If
                        ' In the junction branch each later column is read only while no earlier
                        ' one has failed, so ChngMessage names the first bad column.
                        If ChngObjError = ChangeObjErrorEnum.chngerrNone Then
                            CellText = GetCellTextFromWorksheet(AFTWSheet, i, 5)
                            If Err.Number > 0 Or CellText.Length = 0 Then
                                ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                ChngMessage = "Parameter ID in row = " & i.ToString & ", col = " & 5.ToString & " is invalid"
                                Err.Clear()
                            Else
                                ChngParam = CType(CellText, ChangeParamsEnum)
                            End If
                        End If
                        If ChngObjError = ChangeObjErrorEnum.chngerrNone Then
                            CellText = GetCellTextFromWorksheet(AFTWSheet, i, 6)
                            If Err.Number > 0 Or CellText.Length = 0 Then
                                ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                ChngMessage = "Change Code in row = " & i.ToString & ", col = " & 6.ToString & " is invalid"
                                Err.Clear()
                            Else
                                ChngObjCode = CType(CellText, ChangeCodeEnum)
                            End If
                        End If
                        If ChngObjError = ChangeObjErrorEnum.chngerrNone Then
                            ' Column 7 is parsed according to the parameter: these take an integer
                            ' in ChngVal, a name goes as text in MatSz, and everything else
                            ' becomes a Single in ChngValue. Either way, ChngValueTxt keeps the
                            ' raw text for the change log.
                            Select Case ChngParam
                                Case ChangeParamsEnum.prmPipeSpecialCond, ChangeParamsEnum.prmPipeOptLevel, ChangeParamsEnum.prmJctSprayNumHoles, ChangeParamsEnum.prmJctTankLiqSurfType
                                    CellText = GetCellTextFromWorksheet(AFTWSheet, i, 7)
                                    If Err.Number > 0 Or CellText.Length = 0 Then
                                        ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                        ChngMessage = "Change Value in row = " & i.ToString & ", col = " & 7.ToString & " is invalid"
                                        Err.Clear()
                                    Else
                                        ChngVal = CInt(CellText)
                                    End If
                                    ChngValueTxt = CellText
                                Case ChangeParamsEnum.prmPipeName
                                    CellText = GetCellTextFromWorksheet(AFTWSheet, i, 7)
                                    If Err.Number > 0 Or CellText.Length = 0 Then
                                        ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                        ChngMessage = "Change Value in row = " & i.ToString & ", col = " & 7.ToString & " is invalid"
                                        Err.Clear()
                                    Else
                                        MatSz = CellText
                                    End If
                                    ChngValueTxt = CellText
                                Case Else
                                    CellText = GetCellTextFromWorksheet(AFTWSheet, i, 7)
                                    If Err.Number > 0 Or CellText.Length = 0 Then
                                        ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                        ChngMessage = "Change Value in row = " & i.ToString & ", col = " & 7.ToString & " is invalid"
                                        Err.Clear()
                                    Else
                                        ChngValue = CSingle(CellText)
                                    End If
                                    ChngValueTxt = CellText
                            End Select
                        End If
                    Case objtypesEnum.objtypePipe
                        CellText = GetCellTextFromWorksheet(AFTWSheet, i, 4)
                        If Err.Number > 0 Or CellText.Length = 0 Then
                            ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                            ChngMessage = "Object ID in row = " & i.ToString & ", col = " & 4.ToString & " is invalid"
                            Err.Clear()
                        Else
                            ChngObjID = CInt(CellText)
                        End If
                        If ChngObjError = ChangeObjErrorEnum.chngerrNone Then
                            CellText = GetCellTextFromWorksheet(AFTWSheet, i, 5)
                            If Err.Number > 0 Or CellText.Length = 0 Then
                                ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                ChngMessage = "Parameter ID in row = " & i.ToString & ", col = " & 5.ToString & " is invalid"
                                Err.Clear()
                            Else
                                ChngParam = CType(CellText, ChangeParamsEnum)
                            End If
                        End If
                        If ChngObjError = ChangeObjErrorEnum.chngerrNone Then
                            CellText = GetCellTextFromWorksheet(AFTWSheet, i, 6)
                            If Err.Number > 0 Or CellText.Length = 0 Then
                                ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                ChngMessage = "Change Code in row = " & i.ToString & ", col = " & 6.ToString & " is invalid"
                                Err.Clear()
                            Else
                                ChngObjCode = CType(CellText, ChangeCodeEnum)
                            End If
                        End If
                        Select Case ChngParam
                            Case ChangeParamsEnum.prmPipeSpecialCond, ChangeParamsEnum.prmPipeOptLevel, ChangeParamsEnum.prmPipeNominalSizeInc
                                CellText = GetCellTextFromWorksheet(AFTWSheet, i, 7)
                                If Err.Number > 0 Or CellText.Length = 0 Then
                                    ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                    ChngMessage = "Change Value in row = " & i.ToString & ", col = " & 7.ToString & " is invalid"
                                    Err.Clear()
                                Else
                                    ChngVal = CInt(CellText)
                                End If
                                ChngValueTxt = CellText
                            ' For pipes, the name, nominal size and nominal type are passed as
                            ' text in MatSz.
                            Case ChangeParamsEnum.prmPipeName, ChangeParamsEnum.prmPipeNominalSizeSet, ChangeParamsEnum.prmPipeNominalTypeSet
                                CellText = GetCellTextFromWorksheet(AFTWSheet, i, 7)
                                If Err.Number > 0 Or CellText.Length = 0 Then
                                    ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                    ChngMessage = "Change Value in row = " & i.ToString & ", col = " & 7.ToString & " is invalid"
                                    Err.Clear()
                                Else
                                    MatSz = CellText
                                End If
                                ChngValueTxt = CellText
                            Case Else
                                CellText = GetCellTextFromWorksheet(AFTWSheet, i, 7)
                                If Err.Number > 0 Or CellText.Length = 0 Then
                                    ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                    ChngMessage = "Change Value in row = " & i.ToString & ", col = " & 7.ToString & " is invalid"
                                    Err.Clear()
                                Else
                                    ChngValue = CSingle(CellText)
                                End If
                                ChngValueTxt = CellText
                        End Select
                    Case Else
                        ' A readable type that is neither junction nor pipe stops the loop after
                        ' this row. It is logged as an invalid type unless it equals objtypeBoth.
                        If ChngObjError = ChangeObjErrorEnum.chngerrNone Then DoneAllFlag = False
                End Select
                If DoneAllFlag Then
                    If ChngObjError = ChangeObjErrorEnum.chngerrNone Then
                        ' ModelSavedFlag is cleared whenever a change is attempted, even if
                        ' ChangeObjectParams then returns an error.
                        ChngObjError = ChangeObjectParams(ChngObjType, ChngObjID, ChngParam, ChngObjCode, ChngValue, ChngVal, MatSz)
                        ModelSavedFlag = False
                    End If
                    If ChngObjError = ChangeObjErrorEnum.chngerrNone Then
                        ChngRow_Renamed = ChngRow_Renamed + 1
                        ' AllChngRows and AllChngErrors grow one slot at a time and are used from
                        ' index 1. Index 0 stays empty, which matches the 1-based loops that fill
                        ' the log.
                        ReDim Preserve AllChngRows(ChngRow_Renamed)
                        Select Case ChngObjType
                            Case objtypesEnum.objtypeJct
                                ChngObjIndex = JctIndexFromTag(ChngObjID)
                                ErrorString = "Junction " & JctObj(ChngObjIndex).NumberAndName(True, 1, False) & " " & GetChangeParamText(ChngObjType, ChngParam) & " " & GetChangeCodeText(ChngObjCode, ChngValueTxt)
                            Case objtypesEnum.objtypePipe
                                ' The ChngObjIndex set here is also the index stored in ChngPipes
                                ' below, so this lookup must stay ahead of the pipe list.
                                ChngObjIndex = PipeIndexFromTag(ChngObjID)
                                ErrorString = "Pipe " & PipeObj(ChngObjIndex).NumberAndName(True, 1, False) & " " & GetChangeParamText(ChngObjType, ChngParam) & " " & GetChangeCodeText(ChngObjCode, ChngValueTxt)
                            Case Else
                                ErrorString = "Object ID = " & ToSTR(ChngObjID)
                        End Select
                        AllChngRows(ChngRow_Renamed) = ErrorString
                        If ChngObjType = objtypesEnum.objtypePipe Then
                            Select Case ChngParam
                                ' These parameters change size, type or cross-section. The pipes
                                ' they touch are rechecked for material, size and type consistency
                                ' after all rows have been read.
                                Case ChangeParamsEnum.prmPipeNominalSizeSet, ChangeParamsEnum.prmPipeNominalSizeInc, ChangeParamsEnum.prmPipeNominalTypeSet, ChangeParamsEnum.prmPipeID, ChangeParamsEnum.prmPipeDuctHeight, ChangeParamsEnum.prmPipeDuctWidth, ChangeParamsEnum.prmPipeFlowArea, ChangeParamsEnum.prmPipeWetPerim
                                    NumPipeChngEl = NumPipeChngEl + 1
                                    ' ChngPipes exists only after the first such row, which is why
                                    ' its use below is guarded by NumPipeChngEl > 0.
                                    If NumPipeChngEl = 1 Then ChngPipes = New CDynArray
                                    ChngPipes.AddElement(ChngObjIndex, -1)
                            End Select
                        End If
                    Else
                        ChngError_Renamed = ChngError_Renamed + 1
                        ReDim Preserve AllChngErrors(ChngError_Renamed)
                        ' For a missing object the line reads, for example, "Row = 7:  " then the
                        ' error text, then ", ObjectID = 12".
                        ErrorString = "Row = " & ToSTR(i) & ":  " & GetChangeCodeErrorText(ChngObjError)
                        Select Case ChngObjError
                            Case ChangeObjErrorEnum.chngerrObjNotFound
                                ErrorString = ErrorString & ", ObjectID = " & ToSTR(ChngObjID)
                            Case ChangeObjErrorEnum.chngerrInvalidParamID
                                ErrorString = ErrorString & ", ObjectID=" & ToSTR(ChngObjID) & ", ParamID=" & ToSTR(ChngParam)
                            Case ChangeObjErrorEnum.chngerrParamConflict
                                ErrorString = ErrorString & ",  ObjectID=" & ToSTR(ChngObjID) & ", ParamID=" & ToSTR(ChngParam) & ", parameter not appropriate with current settings."
                            Case ChangeObjErrorEnum.chngerrParamValueInvalid
                                ErrorString = ErrorString & ", ObjectID=" & ToSTR(ChngObjID) & ", ParamID=" & ToSTR(ChngParam) & ", parameter out of range or not valid."
                            Case ChangeObjErrorEnum.chngerrChangeTypeInvalid
                                ErrorString = ErrorString & ", ObjectID=" & ToSTR(ChngObjID) & ", ChangeCode=" & ToSTR(ChngObjCode) & ", type not appropriate or supported."
                            Case ChangeObjErrorEnum.chngerrExcelDataInvalid
                                ErrorString = ErrorString & ", " & ChngMessage
                            Case ChangeObjErrorEnum.chngerrParamNoUnits
                                ErrorString = ErrorString & ", ObjectID=" & ToSTR(ChngObjID) & ", ParamID=" & ToSTR(ChngParam)
                            Case Else
                                ErrorString = ErrorString & ", ObjectID=" & ToSTR(ChngObjID) & ", ParamID=" & ToSTR(ChngParam)
                        End Select
                        AllChngErrors(ChngError_Renamed) = ErrorString
                    End If
                ElseIf ChngObjType <> objtypesEnum.objtypeBoth Then
                    ChngError_Renamed = ChngError_Renamed + 1
                    ReDim Preserve AllChngErrors(ChngError_Renamed)
                    ErrorString = "Row = " & ToSTR(i) & ":  Object type is invalid, ObjType = " & ToSTR(ChngObjType)
                    AllChngErrors(ChngError_Renamed) = ErrorString
                End If
            Else
                CellText = CType(AFTWSheet.Cells(i, 3), Microsoft.Office.Interop.Excel.Range).Text
                If Len(Trim(CellText)) = 0 Then DoneAllFlag = False
            End If
        Loop Until Not DoneAllFlag
        ' Excel is closed and quit before the pipe updates and the log dialog. The workbook was
        ' opened read-only (third argument of Workbooks.Open), and Close(False) discards changes,
        ' so no save prompt appears.
        AFTWb.Close(False)
		AFT.Quit()

		AFTWSheet = Nothing
		AFTWb = Nothing
		AFT = Nothing

		If NumPipeChngEl > 0 Then
			'==============================================================================
			'           Update all of the pipes that have been re-sized
			'==============================================================================
			FORMMDI.displayStatus("Updating the Pipes That Have Changes.")
			NumChngErrors = 0
			For NumChng = 1 To NumPipeChngEl
				' ChngPipes is read from 1 up to the number of entries added. Indices of 0 or less
				' are skipped.
				ChngObjIndex = CInt(ChngPipes(NumChng))
				If ChngObjIndex > 0 Then
					' NumErr and BadExcelFileName are read back as the results of this check. Only
					' a pipe with NumErr = 0 is updated.
					PipeObj(ChngObjIndex).ChkPipeMSTConsistency(0, 0, NumErr, BadExcelFileName)
					If NumErr = 0 Then
						PipeObj(ChngObjIndex).UpdatePipeOnMSTAndIDChange()
					Else
						NumChngErrors = NumChngErrors + 1
						' A heading is added once, before the first failed pipe. A blank line goes
						' in front of it when row errors are already listed.
						If NumChngErrors = 1 Then
							If ChngError_Renamed > 0 Then
								ChngError_Renamed = ChngError_Renamed + 1
								ReDim Preserve AllChngErrors(ChngError_Renamed)
								AllChngErrors(ChngError_Renamed) = ""
							End If
							ChngError_Renamed = ChngError_Renamed + 1
							ReDim Preserve AllChngErrors(ChngError_Renamed)
							AllChngErrors(ChngError_Renamed) = "The following pipes had errors setting the Material, Size and Type"
						End If
						ChngError_Renamed = ChngError_Renamed + 1
                        ReDim Preserve AllChngErrors(ChngError_Renamed)
                        AllChngErrors(ChngError_Renamed) = BadExcelFileName & "'. Open the Pipe Properties Window and correct the settings."
					End If
				End If
			Next 
		End If
		'UPGRADE_NOTE: Object ChngPipes may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		ChngPipes = Nothing

		FORMMDI.displayStatus("Done with Excel Changes.")
		InfoForm = New InfoForm
		With InfoForm
			.Text = "Object Change Log"
			.LBL_Header.Text = ""
			' An existing help topic is kept; 600 is set only when none is assigned.
			If .HelpTopic = 0 Then .HelpTopic = 600
			If ChngError_Renamed > 0 Then
				' A blank line separates anything already in the list from the error section.
				If .LST_Info.Items.Count > 0 Then .LST_Info.AFTListAdd(" ")
				If ChngError_Renamed = 1 Then
					.LST_Info.AFTListAdd("The following error occurred processing the changes.")
				Else
					' ChngError_Renamed also counts the blank line and the heading added by the
					' pipe check: 2 row errors and 1 failed pipe give 5.
					.LST_Info.AFTListAdd("The following " & ToSTR(ChngError_Renamed) & " ERROR(S) occurred processing the changes.")
				End If
				.LST_Info.AFTListAdd(" ")
				For i = 1 To ChngError_Renamed
					.LST_Info.AFTListAdd(AllChngErrors(i))
				Next 
			End If
			If .LST_Info.Items.Count > 0 Then
				.LST_Info.AFTListAdd(" ")
				.LST_Info.AFTListAdd(New String("="c, 50))
				.LST_Info.AFTListAdd(" ")
			End If
			' Zero changes also use the singular heading, followed by the NONE line below.
			If ChngRow_Renamed <= 1 Then
				.LST_Info.AFTListAdd("The following change was made.")
			ElseIf ChngRow_Renamed > 1 Then 
				.LST_Info.AFTListAdd("The following " & ToSTR(ChngRow_Renamed) & " changes were made.")
			End If
			.LST_Info.AFTListAdd(" ")
			If ChngRow_Renamed = 0 Then
				.LST_Info.AFTListAdd("***** NONE *****")
			End If
			For i = 1 To ChngRow_Renamed
				.LST_Info.AFTListAdd(AllChngRows(i))
			Next 
			.ShowData(0, 0, True)
			System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
		End With

		InfoForm.ShowDialog(FORMMDI)
		ModelChangeEffect(0, False, False)
		SetModelStatus(False, False, True)
		RefreshObjectStatus()

		System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        FORMMDI.displayStatus(GetTrimmedScenarioName(ScenarioMgr.CurrentPathName, "Scenario: "))

	End Sub

    Friend Function ChangeObjectParams(ByRef ObjType As objtypesEnum, _
            ByRef ObjID As Integer, _
            ByRef PrameterID As ChangeParamsEnum, _
            ByRef ChangeCode As ChangeCodeEnum, _
            ByRef NewSingleParam As Single, _
            ByRef NewIntParam As Integer, _
            ByRef NewStringParam As String) As ChangeObjErrorEnum
        ' In EXE mode runtime errors are skipped, so an error thrown inside a change call can
        ' leave ErrFlag as chngerrNone.
        If EXE_Mode Then On Error Resume Next
        Dim ObjIndex As Integer 'index to object
        Dim Retval As Integer 'redundant test results
        Dim ErrFlag As ChangeObjErrorEnum 'change code error flag
        'init
        ErrFlag = ChangeObjErrorEnum.chngerrNone
        'try to change object and params
        Select Case ObjType
            Case objtypesEnum.objtypeJct
                ObjIndex = JctIndexFromTag(ObjID)
                ' A tag lookup result of 0 means no junction has that ID.
                If ObjIndex = 0 Then
                    ErrFlag = ChangeObjErrorEnum.chngerrObjNotFound
                Else
                    With JctObj(ObjIndex)
                        ErrFlag = .ChangeJctParams(PrameterID, ChangeCode, NewSingleParam, NewIntParam, NewStringParam)
                        ' The definition check runs after the change even when ChangeJctParams
                        ' reports an error. Pipes use different arguments for the same check.
                        Retval = .IsJctDefined(False, True)
                    End With
                End If
            Case objtypesEnum.objtypePipe
                ObjIndex = PipeIndexFromTag(ObjID)
                If ObjIndex = 0 Then
                    ErrFlag = ChangeObjErrorEnum.chngerrObjNotFound
                Else
                    With PipeObj(ObjIndex)
                        ErrFlag = .ChangePipeParams(PrameterID, ChangeCode, NewSingleParam, NewIntParam, NewStringParam)
                        Retval = .IsPipeDefined(False, False)
                    End With
                End If
        End Select 'ObjType
        'return result
        ChangeObjectParams = ErrFlag
    End Function

    '''<summary>Returns string representation of the change code error flag</summary>
    Private Function GetChangeCodeErrorText(ByRef ErrFlag As ChangeObjErrorEnum) As String
        If EXE_Mode Then On Error Resume Next
        Dim RetString As String 'function return
        Select Case ErrFlag
            Case ChangeObjErrorEnum.chngerrObjNotFound
                RetString = "Object not found"
            Case ChangeObjErrorEnum.chngerrInvalidParamID
                RetString = "Invalid parameter ID"
            Case ChangeObjErrorEnum.chngerrParamConflict
                RetString = "Parameter conflict"
            Case ChangeObjErrorEnum.chngerrParamValueInvalid
                RetString = "Invalid parameter value"
            Case ChangeObjErrorEnum.chngerrChangeTypeInvalid
                RetString = "Invalid change type"
            Case ChangeObjErrorEnum.chngerrExcelDataInvalid
                RetString = "Problem with data formating in Excel"
            Case ChangeObjErrorEnum.chngerrParamNoUnits
                RetString = "Parameter is not currently set in the model and/or has no units"
            Case ChangeObjErrorEnum.chngerrScenarioNotFound
                RetString = "Scenario not found in the model"
            Case ChangeObjErrorEnum.chngerrScenarioNotUnique
                RetString = "Scenario name is not unique in the model (use full scenario path name)"
            Case Else
                ' Unknown flags are shown by number, so codes without text are still reported.
                RetString = "Other error #" & CommonStrings.ToSTR(ErrFlag)
        End Select
        'return result
        GetChangeCodeErrorText = RetString
    End Function

    '''<summary>
    '''Returns string representation of the change code specified in the
    '''input argument.
    '''</summary>
    '''<param name="ChangeCode">ChangeCodeEnum to consider</param>
    '''<param name="ChangeValue">Value to modify change</param>
    '''<returns>String representation of ChangeCode</returns>
    Public Function GetChangeCodeText(ByRef ChangeCode As ChangeCodeEnum, _
        Optional ByRef ChangeValue As String = "") As String
        If EXE_Mode Then On Error Resume Next
        Dim RetString As String 'function return
        'assign change string
        Select Case ChangeCode
            Case ChangeCodeEnum.chngSetEqualTo, ChangeCodeEnum.chngSetIntegerTo
                RetString = "set equal to"
                If ChangeValue <> "" Then
                    RetString = RetString & " " & ChangeValue
                End If
            ' For example, chngAddValue with "5" gives "added 5 to original value", and with "" it
            ' gives "added to original value".
            Case ChangeCodeEnum.chngAddValue, ChangeCodeEnum.chngAddIntegerValue
                RetString = "added"
                If ChangeValue <> "" Then
                    RetString = RetString & " " & ChangeValue
                End If
                RetString = RetString & " to original value"
            Case ChangeCodeEnum.chngAddValuePct
                RetString = "changed by"
                If ChangeValue <> "" Then
                    RetString = RetString & " " & ChangeValue
                End If
                RetString = RetString & " percent"
            Case ChangeCodeEnum.chngSetStringTo
                RetString = "set equal to"
                If ChangeValue <> "" Then
                    ' String values are wrapped in single quotes. Numeric values are not.
                    RetString = RetString & " " & "'" & ChangeValue & "'"
                End If
            Case ChangeCodeEnum.chngAddString
                RetString = "added"
                If ChangeValue <> "" Then
                    RetString = RetString & " " & "'" & ChangeValue & "'"
                End If
            Case ChangeCodeEnum.chngDeleteString
                RetString = "deleted"
                If ChangeValue <> "" Then
                    RetString = RetString & " " & "'" & ChangeValue & "'"
                End If
        End Select
        'return result
        GetChangeCodeText = RetString
    End Function

    ' Text shown in cell (Row, Col) of Sheet.
    Friend Function GetCellTextFromWorksheet(ByVal Sheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal Row As Integer, ByVal Col As Integer) As String
        Return CStr(CType(Sheet.Cells(Row, Col), Microsoft.Office.Interop.Excel.Range).Text)
    End Function

End Module
