' Reads junction and pipe parameter changes from a worksheet in an Excel workbook, applies them to
' the loaded model, and then shows a log of the changes made and the rows that failed.
' ReadExcelObjChanges asks for a file and opens it read-only through Excel interop. It then walks
' the sheet row by row from row 2, reading an accept flag and then the object type, ID, parameter,
' change code and value from columns 2 to 7. Each accepted row goes to ChangeObjectParams, which
' finds the object by its ID and hands the change to the junction or pipe object itself. Pipes
' whose size or cross-section changed are collected and rechecked only after Excel has been
' closed. GetChangeCodeErrorText, GetChangeCodeText and GetChangeParamText turn the enum values
' into the wording used in the log.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Math
Imports MatLibArrow6.MathFunctions
Imports MatLibArrow6.MathFunctions.Solver
Imports System.Runtime.InteropServices
Imports AFTSmartCtls60

Partial Module COMPDATA


	''' <summary>
	''' Runs the whole import in order: file dialog, row scan, deferred pipe updates, log dialog and
	''' model refresh. Successes and failures are counted in ChngRow_Renamed and ChngError_Renamed
	''' and kept in AllChngRows and AllChngErrors. Both arrays are used from index 1, because each
	''' count is raised before its ReDim Preserve, so slot 0 stays empty. The routine returns
	''' without touching the model if the dialog is cancelled or reports an error, or if the
	''' workbook lacks the transfer sheet.
	''' </summary>
	Public Sub ReadExcelObjChanges()

		Dim ChngObjType As objtypesEnum
		' Raw text of column 7 for the current row, kept only to word the change log, whatever
		' type the value was parsed into.
		Dim ChngValueTxt As String
		'UPGRADE_WARNING: Lower bound of array AllChngRows was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-9CE5-4B1D-ACD7-1AA76EB1EB04"'
		Dim AllChngRows() As String
		' Passed to ChkPipeMSTConsistency for each resized pipe; the text it holds afterwards
		' begins that pipe's line in the error log.
		Dim BadExcelFileName As String
		Dim ChngParam As ChangeParamsEnum
		' Whole-number form of the change value. ChngValue holds the Single form and MatSz the
		' text form; a row fills at most one of the three, and all three are reset at the top of
		' each pass.
		Dim ChngVal As Integer
		' Outcome of the current row. It starts at chngerrNone and is set either by a failed cell
		' read in the scan or by ChangeObjectParams; once set, the guarded reads of later columns
		' are skipped.
		Dim ChngObjError As ChangeObjErrorEnum
		' Row and column description of an unreadable cell, appended to the error line only when
		' the error is chngerrExcelDataInvalid.
		Dim ChngMessage As String
		' Column 4 value, used as the tag that JctIndexFromTag or PipeIndexFromTag turns into an
		' index into JctObj or PipeObj.
		Dim ChngObjID As Integer
		' Index into JctObj or PipeObj; after the scan it is reused for the indexes read back from
		' ChngPipes.
		Dim ChngObjIndex As Integer
		Dim i As Integer
		' True when column 2 holds anything other than blank, N or NO.
		Dim AcceptFlag As Boolean
		Dim AllChngErrors() As String
		Dim InfoForm As InfoForm
		Dim FileName As String
		Dim ErrorString As String
		Dim MatSz As String
		' Loop counter over the entries collected in ChngPipes.
		Dim NumChng As Integer
		Dim ChngValue As Single
		Dim ChngRow_Renamed As Integer
		Dim ChngError_Renamed As Integer
		' Tested after ChkPipeMSTConsistency; zero lets the pipe be updated, and any other value
		' logs the pipe as failed.
		Dim NumErr As Integer
		Dim ChngObjCode As ChangeCodeEnum
		' Keeps the row loop running; a row clears it to end the scan after that row.
		Dim DoneAllFlag As Boolean
		' Excel interop objects for the instance, workbook and transfer sheet; each is set to
		' Nothing once the workbook is closed.
		Dim AFTWSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim AFTWb As Microsoft.Office.Interop.Excel.Workbook
		Dim AFT As Microsoft.Office.Interop.Excel.Application
		Dim ExcelRetn As DialogResult
		Dim CellText As String
		Dim RtnValue As String
		' Counts pipes that failed the consistency check, so the heading for that group is written
		' only once.
		Dim NumChngErrors As Integer
		' Number of successful rows that changed a pipe's size or cross-section; ChngPipes is
		' created only when this first reaches 1 and stays Nothing otherwise.
		Dim NumPipeChngEl As Integer
		Dim ChngPipes As CDynArray

        ' Clears any earlier error so that the Err.Number test after the dialog reflects only the
        ' dialog itself.
        Err.Clear()
        ' Sets up the shared open dialog for .xls files; the file name is pre-filled with the
        ' *.xls pattern.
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
		' Cancelling returns before Excel is started, so nothing needs cleaning up.
		If ExcelRetn = DialogResult.Cancel Then Exit Sub

		' A dialog error is reported through CMDialogErrorCheck, which supplies the message text
		' for the error number, and the import stops.
		If Err.Number <> 0 Then
			MsgBox("The following error occurred while opening the file:" & vbCrLf & vbCrLf & Space(6) & CMDialogErrorCheck(Err.Number), MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, AFTAppName)
			Exit Sub
		End If

		FileName = FORMMDI.CMDialogOpen.FileName
		' From here on, when EXE_Mode is False, run-time errors don't stop the routine. Execution
		' resumes at the next statement and Err keeps the error number, which is what the
		' Err.Number checks after each cell read and the Nothing test on the sheet depend on. When
		' EXE_Mode is True no handler is installed, and such errors go to the caller.
		If Not EXE_Mode Then On Error Resume Next

		' The wait cursor stays on through the scan and the pipe updates; it is set back before
		' the missing-sheet message and again at the end.
		System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        FORMMDI.displayStatus("Opening the Excel File.")
        ' A separate Excel instance is created for this import; it is quit both on the normal path
        ' and on the missing-sheet path.
        AFT = New Microsoft.Office.Interop.Excel.Application
        FORMMDI.displayStatus("Opening the Excel File...")
        ' The third argument opens the workbook read-only, and the Close(False) calls below
        ' discard changes, so the selected file is never written.
        AFTWb = AFT.Workbooks.Open(FileName, , True)
        FORMMDI.displayStatus("Opening the Excel File (finding AFT Transfer sheet).")
        ' The sheet is looked up by its exact name. With errors suppressed, a failed lookup leaves
        ' the reference Nothing, which the next test catches.
        AFTWSheet = AFTWb.Worksheets.Item("AFT Transfer")
        ' For a missing sheet the cleanup runs in the same order as at the end of the scan: close
        ' the workbook without saving, quit Excel, then drop the references.
        If AFTWSheet Is Nothing Then
            ' Puts the status bar back to the scenario name before the message, since no import
            ' will take place.
            FORMMDI.displayStatus(GetTrimmedScenarioName(ScenarioMgr.CurrentPathName, "Scenario: "))
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            RtnValue = "The file you selected does not contain a sheet named 'AFT Transfer'. Please select another file."
            MsgBox(RtnValue, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, AFTAppName)
            AFTWb.Close(False)
            AFT.Quit()
            AFTWSheet = Nothing
            AFTWb = Nothing
            AFT = Nothing
            Exit Sub
        End If

        ' i starts at 1 and is raised at the top of each pass, so the first row read is row 2 and
        ' row 1 is free for headings. All log and pipe counters start at zero.
        i = 1
        ChngRow_Renamed = 0
        ChngError_Renamed = 0
        NumPipeChngEl = 0
        ' Each pass handles one row. A row whose column 2 is blank, N or NO is skipped, and a
        ' skipped row whose column 3 is also blank ends the scan. Example: with rows 2 to 4 filled
        ' and row 5 empty in columns 2 and 3, rows 2 to 4 are processed and the loop stops on row
        ' 5. An accepted row with an unsupported object type also ends the scan.
        Do
            i = i + 1
            ' Set again on every pass; only the two stop cases below clear it.
            DoneAllFlag = True
            ' Resets the three value channels so that a row filling only one of them can't pass
            ' the previous row's value in the other two to ChangeObjectParams.
            ChngVal = 0
            ChngValue = 0.0#
            MatSz = ""
            ' Column 2 is the per-row accept flag.
            CellText = GetCellTextFromWorksheet(AFTWSheet, i, 2)
            If Len(Trim(CellText)) = 0 Then
                AcceptFlag = False
            Else
                ' Under Option Compare Text the = comparison ignores case. Any other non-blank
                ' text, such as Y, YES, X or 1, accepts the row.
                If (ToUpperAFT(CellText) = "N") Or (ToUpperAFT(CellText) = "NO") Then
                    AcceptFlag = False
                Else
                    AcceptFlag = True
                End If
            End If
            ' Shows the current row number on the status bar while the sheet is scanned.
            FORMMDI.displayStatus("Processing Row #" & ToSTR(i))
            If AcceptFlag Then
                'worksheet: Object number
                'worksheet: object ID
                'worksheet: parameter code
                'worksheet: change code
                'worksheet: value
                'worksheet: unit values

                ChngObjError = ChangeObjErrorEnum.chngerrNone
                ' Column 3 holds the object type. If the cell can't be read or is empty, the type
                ' is forced to objtypeBoth. That sends the row to Case Else with the error already
                ' set, so the scan goes on and the row is logged with ChngMessage.
                CellText = GetCellTextFromWorksheet(AFTWSheet, i, 3)
                If Err.Number > 0 Or CellText.Length = 0 Then
                    ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                    ChngMessage = "Object Type in row = " & i.ToString & ", col = " & 3.ToString & " is invalid"
                    Err.Clear()
                    ChngObjType = objtypesEnum.objtypeBoth
                Else
                    ' With Option Strict Off, CType converts numeric cell text to the enum value
                    ' with the same number.
                    ChngObjType = CType(CellText, objtypesEnum)
                End If
                ' Junctions and pipes read the same columns 4 to 7; they differ only in which
                ' parameters take an integer value or a text value.
                Select Case ChngObjType
                    Case objtypesEnum.objtypeJct
                        ' Column 4 is the object ID. CInt rounds non-integer text half to even, so
                        ' 2.5 becomes 2 and 3.5 becomes 4.
                        CellText = GetCellTextFromWorksheet(AFTWSheet, i, 4)
                        If Err.Number > 0 Or CellText.Length = 0 Then
                            ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                            ChngMessage = "Object ID in row = " & i.ToString & ", col = " & 4.ToString & " is invalid"
                            Err.Clear()
                        Else
                            ChngObjID = CInt(CellText)
                        End If
                        ' Each later column is read only while no error has been recorded, so the
                        ' message for the first bad cell is the one that is kept.
                        If ChngObjError = ChangeObjErrorEnum.chngerrNone Then
                            CellText = GetCellTextFromWorksheet(AFTWSheet, i, 5)
                            If Err.Number > 0 Or CellText.Length = 0 Then
                                ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                ChngMessage = "Parameter ID in row = " & i.ToString & ", col = " & 5.ToString & " is invalid"
                                Err.Clear()
                            Else
                                ' Column 5 holds the parameter code, converted to ChangeParamsEnum
                                ' the same way as the type.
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
                                ' Column 6 holds the change code, which ChangeObjectParams passes
                                ' on to tell the object how to apply the value.
                                ChngObjCode = CType(CellText, ChangeCodeEnum)
                            End If
                        End If
                        If ChngObjError = ChangeObjErrorEnum.chngerrNone Then
                            ' Picks the value channel for a junction: four parameters take an
                            ' integer, prmPipeName takes text (it is shown as the junction name in
                            ' the log), and every other parameter must be numeric.
                            Select Case ChngParam
                                Case ChangeParamsEnum.prmPipeSpecialCond, ChangeParamsEnum.prmPipeOptLevel, ChangeParamsEnum.prmJctSprayNumHoles, ChangeParamsEnum.prmJctTankLiqSurfType
                                    CellText = GetCellTextFromWorksheet(AFTWSheet, i, 7)
                                    ' Only an empty cell is flagged here; non-empty text goes
                                    ' straight to CInt.
                                    If Err.Number > 0 Or CellText.Length = 0 Then
                                        ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                        ChngMessage = "Change Value in row = " & i.ToString & ", col = " & 7.ToString & " is invalid"
                                        Err.Clear()
                                    Else
                                        ChngVal = CInt(CellText)
                                    End If
                                    ' The raw text is stored even when the read failed, but it is
                                    ' only used in the log line of a successful row.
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
                                    ' IsNumeric rejects both empty and non-numeric text, so 12.5
                                    ' passes while an empty cell or abc is logged as invalid.
                                    If Err.Number > 0 Or Not IsNumeric(CellText) Then
                                        ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                        ChngMessage = "Change Value in row = " & i.ToString & ", col = " & 7.ToString & " is invalid"
                                        Err.Clear()
                                    Else
                                        ' CSingle keeps about seven significant digits, so the
                                        ' value applied is the Single nearest to the displayed
                                        ' text.
                                        ChngValue = CSingle(CellText)
                                    End If
                                    ChngValueTxt = CellText
                            End Select
                        End If
                    ' Pipe rows read columns 4 to 6 with the same guarded steps as junction rows.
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
                        ' Picks the value channel for a pipe: special condition, optimization
                        ' level and nominal size increment take an integer, while name, nominal
                        ' size and nominal type take text in MatSz. Every other parameter must be
                        ' numeric.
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
                            ' The nominal size and type are passed as text, so the cell must show
                            ' the size or type exactly as it should be matched.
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
                                ' Numeric pipe values go through the same IsNumeric test and
                                ' Single conversion as the numeric junction values.
                                If Err.Number > 0 Or Not IsNumeric(CellText) Then
                                    ChngObjError = ChangeObjErrorEnum.chngerrExcelDataInvalid
                                    ChngMessage = "Change Value in row = " & i.ToString & ", col = " & 7.ToString & " is invalid"
                                    Err.Clear()
                                Else
                                    ChngValue = CSingle(CellText)
                                End If
                                ChngValueTxt = CellText
                        End Select
                    ' Any other type stops the scan after this row unless an error was already
                    ' recorded; an unreadable type cell keeps the scan going so the row can be
                    ' logged.
                    Case Else
                        If ChngObjError = ChangeObjErrorEnum.chngerrNone Then DoneAllFlag = False
                End Select
                ' Reached for junction and pipe rows and for rows whose type cell was unreadable;
                ' any other row skips to the ElseIf below.
                If DoneAllFlag Then
                    If ChngObjError = ChangeObjErrorEnum.chngerrNone Then
                        ' The change is applied only when every cell was read. ModelSavedFlag is
                        ' cleared whenever ChangeObjectParams is called, even if it then returns
                        ' an error.
                        ChngObjError = ChangeObjectParams(ChngObjType, ChngObjID, ChngParam, ChngObjCode, ChngValue, ChngVal, MatSz)
                        ModelSavedFlag = False
                    End If
                    If ChngObjError = ChangeObjErrorEnum.chngerrNone Then
                        ' A successful row adds one line to the change log; the count is raised
                        ' before the ReDim, so the new line lands at index ChngRow_Renamed.
                        ChngRow_Renamed = ChngRow_Renamed + 1
                        ReDim Preserve AllChngRows(ChngRow_Renamed)
                        Select Case ChngObjType
                            Case objtypesEnum.objtypeJct
                                ' The object's index is looked up again here to build the log text
                                ' from the object's number and name.
                                ChngObjIndex = JctIndexFromTag(ChngObjID)
                                ErrorString = "Junction " & JctObj(ChngObjIndex).NumberAndName(True, 1, False) & " " & GetChangeParamText(ChngObjType, ChngParam) & " " & GetChangeCodeText(ChngObjCode, ChngValueTxt)
                            Case objtypesEnum.objtypePipe
                                ChngObjIndex = PipeIndexFromTag(ChngObjID)
                                ' Example: a length change with chngAddValue and cell text 5 gives
                                ' a line like Pipe <number and name> Length added 5 to original
                                ' value.
                                ErrorString = "Pipe " & PipeObj(ChngObjIndex).NumberAndName(True, 1, False) & " " & GetChangeParamText(ChngObjType, ChngParam) & " " & GetChangeCodeText(ChngObjCode, ChngValueTxt)
                            Case Else
                                ErrorString = "Object ID = " & ToSTR(ChngObjID)
                        End Select
                        AllChngRows(ChngRow_Renamed) = ErrorString
                        ' Pipe changes to nominal size or type, ID, duct height or width, flow
                        ' area or wetted perimeter are queued, and the pipes are rechecked after
                        ' the scan.
                        If ChngObjType = objtypesEnum.objtypePipe Then
                            Select Case ChngParam
                                Case ChangeParamsEnum.prmPipeNominalSizeSet, ChangeParamsEnum.prmPipeNominalSizeInc, ChangeParamsEnum.prmPipeNominalTypeSet, ChangeParamsEnum.prmPipeID, ChangeParamsEnum.prmPipeDuctHeight, ChangeParamsEnum.prmPipeDuctWidth, ChangeParamsEnum.prmPipeFlowArea, ChangeParamsEnum.prmPipeWetPerim
                                    NumPipeChngEl = NumPipeChngEl + 1
                                    ' The dynamic array is created on the first queued pipe, so it
                                    ' is only used when at least one entry exists.
                                    If NumPipeChngEl = 1 Then ChngPipes = New CDynArray
                                    ChngPipes.AddElement(ChngObjIndex, -1)
                            End Select
                        End If
                    Else
                        ' A failed row adds one error line that starts with the row and the
                        ' generic text from GetChangeCodeErrorText, followed by details chosen by
                        ' error kind. Example: for row 5 with an empty ID cell the line reads Row
                        ' = 5, then Problem with data formating in Excel, then the message naming
                        ' row 5, column 4.
                        ChngError_Renamed = ChngError_Renamed + 1
                        ReDim Preserve AllChngErrors(ChngError_Renamed)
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
                                ' For cell-read errors the message built during the scan names the
                                ' exact row and column.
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
                ' For a skipped row, column 3 decides whether the data block has ended.
                CellText = CType(AFTWSheet.Cells(i, 3), Microsoft.Office.Interop.Excel.Range).Text
                If Len(Trim(CellText)) = 0 Then DoneAllFlag = False
            End If
        Loop Until Not DoneAllFlag
        ' Excel is closed and released before the queued pipe updates run; nothing after this
        ' point reads the sheet.
        AFTWb.Close(False)
		AFT.Quit()

		AFTWSheet = Nothing
		AFTWb = Nothing
		AFT = Nothing

		' Each queued pipe gets a consistency check of its material, size and type. Only pipes
		' that pass are updated, and failing pipes are added to the error log under their own
		' heading.
		If NumPipeChngEl > 0 Then
			'==============================================================================
			'           Update all of the pipes that have been re-sized
			'==============================================================================
			FORMMDI.displayStatus("Updating the Pipes That Have Changes.")
			NumChngErrors = 0
			For NumChng = 1 To NumPipeChngEl
				' Reads back the index stored by AddElement; an index of zero or less is ignored.
				ChngObjIndex = CInt(ChngPipes(NumChng))
				If ChngObjIndex > 0 Then
					' NumErr and BadExcelFileName are read after this call to decide whether to
					' update the pipe and how to word its error line.
					PipeObj(ChngObjIndex).ChkPipeMSTConsistency(0, 0, NumErr, BadExcelFileName)
					If NumErr = 0 Then
						' Called only after a clean consistency check.
						PipeObj(ChngObjIndex).UpdatePipeOnMSTAndIDChange()
					Else
						NumChngErrors = NumChngErrors + 1
						' The heading is written once, before the first failing pipe. If row
						' errors already exist, a blank line separates them: with two row errors
						' and one failing pipe, the list grows to five lines, namely the two
						' errors, a blank, the heading and the pipe line.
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
                        ' Each failing pipe adds one line that starts with the text left in
                        ' BadExcelFileName.
                        AllChngErrors(ChngError_Renamed) = BadExcelFileName & "'. Open the Pipe Properties Window and correct the settings."
					End If
				End If
			Next 
		End If
		'UPGRADE_NOTE: Object ChngPipes may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		ChngPipes = Nothing

		' Builds the log dialog: errors first, then a line of 50 equals signs if any entries
		' precede it, then the list of changes.
		FORMMDI.displayStatus("Done with Excel Changes.")
		InfoForm = New InfoForm
		With InfoForm
			.Text = "Object Change Log"
			.LBL_Header.Text = ""
			' Help topic 600 is used only when the form hasn't already set one.
			If .HelpTopic = 0 Then .HelpTopic = 600
			If ChngError_Renamed > 0 Then
				' A blank spacer is added first only if the list already holds entries.
				If .LST_Info.Items.Count > 0 Then .LST_Info.AFTListAdd(" ")
				If ChngError_Renamed = 1 Then
					.LST_Info.AFTListAdd("The following error occurred processing the changes.")
				Else
					' Example: with three errors the heading reads The following 3 ERROR(S)
					' occurred processing the changes.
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
			' Zero or one change uses the singular heading; for zero, the NONE marker below
			' follows it.
			If ChngRow_Renamed <= 1 Then
				.LST_Info.AFTListAdd("The following change was made.")
			ElseIf ChngRow_Renamed > 1 Then 
				.LST_Info.AFTListAdd("The following " & ToSTR(ChngRow_Renamed) & " changes were made.")
			End If
			.LST_Info.AFTListAdd(" ")
			If ChngRow_Renamed = 0 Then
				.LST_Info.AFTListAdd("***** NONE *****")
			End If
			' Lists the change lines from index 1, matching how AllChngRows was filled.
			For i = 1 To ChngRow_Renamed
				.LST_Info.AFTListAdd(AllChngRows(i))
			Next 
			.ShowData(0, 0, True)
			System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
		End With

		' The dialog is modal, so the model refresh calls below run only after the log is closed.
		' They run even when no change was made.
		InfoForm.ShowDialog(FORMMDI)
		ModelChangeEffect(0, False, False)
		SetModelStatus(False, False, True)
		RefreshObjectStatus()

		System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        ' Puts the status bar back to the current scenario name once the import is finished.
        FORMMDI.displayStatus(GetTrimmedScenarioName(ScenarioMgr.CurrentPathName, "Scenario: "))

	End Sub

    ''' <summary>
    ''' Applies one change to one object and returns the result as a ChangeObjErrorEnum. The
    ''' object's array index is found from ObjID (its tag); an index of 0 means no such object and
    ''' gives chngerrObjNotFound. Otherwise the parameter code, change code and all three value
    ''' forms go to the object's own ChangeJctParams or ChangePipeParams, which decides which value
    ''' form to use. Any type other than junction or pipe returns chngerrNone without changing
    ''' anything.
    ''' </summary>
    Friend Function ChangeObjectParams(ByRef ObjType As objtypesEnum, _
            ByRef ObjID As Integer, _
            ByRef PrameterID As ChangeParamsEnum, _
            ByRef ChangeCode As ChangeCodeEnum, _
            ByRef NewSingleParam As Single, _
            ByRef NewIntParam As Integer, _
            ByRef NewStringParam As String) As ChangeObjErrorEnum
        ' Unlike the import routine, errors are suppressed here only when EXE_Mode is True.
        If EXE_Mode Then On Error Resume Next
        Dim ObjIndex As Integer 'index to object
        Dim Retval As Integer 'redundant test results
        Dim ErrFlag As ChangeObjErrorEnum 'change code error flag
        'init
        ErrFlag = ChangeObjErrorEnum.chngerrNone
        'try to change object and params
        Select Case ObjType
            Case objtypesEnum.objtypeJct
                ' JctIndexFromTag returns 0 when no junction carries this tag.
                ObjIndex = JctIndexFromTag(ObjID)
                If ObjIndex = 0 Then
                    ErrFlag = ChangeObjErrorEnum.chngerrObjNotFound
                Else
                    With JctObj(ObjIndex)
                        ' The junction's own method reports the result. Afterwards IsJctDefined is
                        ' called, and its result is kept only in Retval, so ErrFlag alone decides
                        ' what is returned.
                        ErrFlag = .ChangeJctParams(PrameterID, ChangeCode, NewSingleParam, NewIntParam, NewStringParam)
                        Retval = .IsJctDefined(False, True)
                    End With
                End If
            Case objtypesEnum.objtypePipe
                ' The pipe path works the same as the junction path, using PipeIndexFromTag and
                ' PipeObj.
                ObjIndex = PipeIndexFromTag(ObjID)
                If ObjIndex = 0 Then
                    ErrFlag = ChangeObjErrorEnum.chngerrObjNotFound
                Else
                    With PipeObj(ObjIndex)
                        ErrFlag = .ChangePipeParams(PrameterID, ChangeCode, NewSingleParam, NewIntParam, NewStringParam)
                        ' The result of IsPipeDefined is likewise kept only in Retval and doesn't
                        ' affect the returned flag.
                        Retval = .IsPipeDefined(False, False)
                    End With
                End If
        End Select 'ObjType
        'return result
        ChangeObjectParams = ErrFlag
    End Function

    '''<summary>Returns string representation of the change code error flag</summary>
    Private Function GetChangeCodeErrorText(ByRef ErrFlag As ChangeObjErrorEnum) As String
        ' Used to word the error log. Codes without their own text, chngerrNone among them, give
        ' Other error # followed by the code's number.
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
        ' Builds the verb phrase of a change log line from the change code, with the value
        ' inserted when one is given. Examples: chngAddValuePct with 10 gives changed by 10
        ' percent; chngSetStringTo with Steel gives set equal to 'Steel'; chngAddValue with no
        ' value gives added to original value.
        If EXE_Mode Then On Error Resume Next
        ' Left unassigned for change codes not listed below, so those codes return Nothing, which
        ' & concatenation in the caller treats as empty text.
        Dim RetString As String 'function return
        'assign change string
        Select Case ChangeCode
            ' Numeric and integer assignments share the same wording, and the value is shown
            ' without quotes.
            Case ChangeCodeEnum.chngSetEqualTo, ChangeCodeEnum.chngSetIntegerTo
                RetString = "set equal to"
                If ChangeValue <> "" Then
                    RetString = RetString & " " & ChangeValue
                End If
            Case ChangeCodeEnum.chngAddValue, ChangeCodeEnum.chngAddIntegerValue
                RetString = "added"
                If ChangeValue <> "" Then
                    RetString = RetString & " " & ChangeValue
                End If
                ' The suffix is added whether or not a value was given.
                RetString = RetString & " to original value"
            Case ChangeCodeEnum.chngAddValuePct
                RetString = "changed by"
                If ChangeValue <> "" Then
                    RetString = RetString & " " & ChangeValue
                End If
                RetString = RetString & " percent"
            ' String codes put the value in single quotes so that leading or trailing spaces stay
            ' visible in the log.
            Case ChangeCodeEnum.chngSetStringTo
                RetString = "set equal to"
                If ChangeValue <> "" Then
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
        ' Range.Text is the text as displayed, so cell formatting changes what the import parses:
        ' 0.12345 shown with two decimals is read as 0.12.
        Return CStr(CType(Sheet.Cells(Row, Col), Microsoft.Office.Interop.Excel.Range).Text)
    End Function

    ''' <summary>
    ''' Gives the log label for a parameter code, and the label depends on whether the object is a
    ''' junction or a pipe. For junctions, some codes named prmPipe carry junction labels:
    ''' prmPipeDesignFctAddLoss is shown as Elevation and prmPipeName as Junction Name. A code
    ''' missing from the object's list gives an Unknown Parameter label; an object type other than
    ''' junction or pipe returns Nothing.
    ''' </summary>
    Friend Function GetChangeParamText(ByRef ObjType As objtypesEnum, ByRef ParamID As ChangeParamsEnum) As String
        If EXE_Mode Then On Error Resume Next

        Select Case ObjType
            Case objtypesEnum.objtypeJct
                Select Case ParamID
                    Case ChangeParamsEnum.prmPipeDesignFctAddLoss
                        GetChangeParamText = "Elevation"
                    Case ChangeParamsEnum.prmPipeDesignFctHT
                        GetChangeParamText = "Outlet Elevation"
                    Case ChangeParamsEnum.prmPipeDesignFct
                        GetChangeParamText = "Design Factor"
                    Case ChangeParamsEnum.prmPipeSpecialCond
                        GetChangeParamText = "Special Conditions"
                    Case ChangeParamsEnum.prmPipeOptLevel
                        ' The optimization-level label depends on the model: Sizing Setting when
                        ' IsAutomatedSizingUsedAny reports that automated sizing is in use
                        ' anywhere, and Cost Setting otherwise.
                        If IsAutomatedSizingUsedAny() Then
                            GetChangeParamText = "Sizing Setting"
                        Else
                            GetChangeParamText = "Cost Setting"
                        End If
                    Case ChangeParamsEnum.prmPipeName
                        GetChangeParamText = "Junction Name"
                    Case ChangeParamsEnum.prmPipeInitialGuessFlowrate
                        GetChangeParamText = "Pressure Initial Guess"
                    Case ChangeParamsEnum.prmJctCommInitialGuessTemperature
                        GetChangeParamText = "Temperature Initial Guess"
                    Case ChangeParamsEnum.prmJctAirValveType
                        GetChangeParamText = "Valve Type"
                    Case ChangeParamsEnum.prmJctAirValveOrificeCdAInflow
                        GetChangeParamText = "Full Open Orifice CdA Inflow"
                    Case ChangeParamsEnum.prmJctAirValveOrificeCdAOutflow
                        GetChangeParamText = "Full Open Orifice CdA Outlow"
                    Case ChangeParamsEnum.prmJctAirValveOrificeCdAIntermediate
                        GetChangeParamText = "Full Open Orifice CdA Intermediate"
                    Case ChangeParamsEnum.prmJctAirValveGasPressure
                        GetChangeParamText = "Gas External Pressure"
                    Case ChangeParamsEnum.prmJctAirValveGasTemperature
                        GetChangeParamText = "Gas Temperature"
                    Case ChangeParamsEnum.prmJctAirValveInitialGasMass
                        GetChangeParamText = "Initial Gas Mass"
                    Case ChangeParamsEnum.prmJctAirValveCrackPressure
                        GetChangeParamText = "Inlet Cracking Pressure"
                    Case ChangeParamsEnum.prmJctAirValveTrigger
                        GetChangeParamText = "Intermediate Orifice Activation Value"
                    Case ChangeParamsEnum.prmJctAChangeLossValue
                        GetChangeParamText = "User Specified K"
                    Case ChangeParamsEnum.prmJctAChangeCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctBranchImposedFlow
                        GetChangeParamText = "Source/Sink Flow Rate"
                    Case ChangeParamsEnum.prmJctBranchImposedTemp
                        GetChangeParamText = "Source/Sink Temperature/Enthalpy"
                    Case ChangeParamsEnum.prmJctCheckVlvLossValue
                        GetChangeParamText = "Full Open Loss Value"
                    Case ChangeParamsEnum.prmJctCheckVlvFBArea
                        GetChangeParamText = "Disk/Plug Area"
                    Case ChangeParamsEnum.prmJctCheckVlvEstVelDecelerationInterval
                        GetChangeParamText = "Deceleration Calculation Interval"
                    Case ChangeParamsEnum.prmJctCheckVlvFBSwingDistanceToCG
                        GetChangeParamText = "Distance to CG"
                    Case ChangeParamsEnum.prmJctCheckVlvCustomVelForwardCloseVelocity
                        GetChangeParamText = "Forward Velocity to Close Valve"
                    Case ChangeParamsEnum.prmJctCheckVlvFBSwingInertia
                        GetChangeParamText = "Disk Inertia"
                    Case ChangeParamsEnum.prmJctCheckVlvFBTransMaxLength
                        GetChangeParamText = "Plug Max Travel Length"
                    Case ChangeParamsEnum.prmJctCheckVlvEstVelMinVelocityToOpen
                        GetChangeParamText = "Min. Velocity Required to Fully Open Valve (Vo)"
                    Case ChangeParamsEnum.prmJctCheckVlvCustomVelPressureToOpen
                        GetChangeParamText = "Delta Pressure/Head to Reopen"
                    Case ChangeParamsEnum.prmJctCheckVlvFBSpringConst
                        GetChangeParamText = "Spring Constant"
                    Case ChangeParamsEnum.prmJctCheckVlvFBTransSpringForce
                        GetChangeParamText = "Spring Force with Valve Closed"
                    Case ChangeParamsEnum.prmJctCheckVlvFBSwingSpringTorque
                        GetChangeParamText = "Spring Torque with Valve Closed"
                    Case ChangeParamsEnum.prmJctCheckVlvFBWeight
                        GetChangeParamText = "Disk/Plug Submerged Weight"
                    Case ChangeParamsEnum.prmJctCheckVlvXt
                        GetChangeParamText = "Xt Value"
                    Case ChangeParamsEnum.prmJctCheckVlvCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctCtrlValveSetting
                        GetChangeParamText = "Setpoint"
                    Case ChangeParamsEnum.prmJctCtrlValveFullOpenLoss
                        GetChangeParamText = "Loss When Fully Open"
                    Case ChangeParamsEnum.prmJctCtrlValveXt
                        GetChangeParamText = "Xt When Full Open"
                    Case ChangeParamsEnum.prmJctElbowLossValue
                        GetChangeParamText = "User Specified K"
                    Case ChangeParamsEnum.prmJctElbowCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctFlowKnownFlowSet
                        GetChangeParamText = "Flow Rate"
                    Case ChangeParamsEnum.prmJctFlowKnownFlowTemp
                        GetChangeParamText = "Static Temperature"
                    Case ChangeParamsEnum.prmJctGasAccInitialGas
                        GetChangeParamText = "Initial Gas Volume"
                    Case ChangeParamsEnum.prmJctGasAccPolyConst
                        GetChangeParamText = "Polytropic Constant in Transient"
                    Case ChangeParamsEnum.prmJctGasAccTankVolume
                        GetChangeParamText = "Tank Volume"
                    Case ChangeParamsEnum.prmJctGasAccTankHeight
                        GetChangeParamText = "Tank Height"
                    Case ChangeParamsEnum.prmJctGasAccTankLength
                        GetChangeParamText = "Tank Length"
                    Case ChangeParamsEnum.prmJctGasAccTankDiameter
                        GetChangeParamText = "Tank Diameter"
                    Case ChangeParamsEnum.prmJctGasAccTankMaxGasVolume
                        GetChangeParamText = "Maximum Gas Volume"
                    Case ChangeParamsEnum.prmJctGasAccTankMinGasVolume
                        GetChangeParamText = "Minimum Gas Volume"
                    Case ChangeParamsEnum.prmJctGasAccTankPrechargePress
                        GetChangeParamText = "Precharge Gas Pressure"
                    Case ChangeParamsEnum.prmJctGasAccTankPrechargeVol
                        GetChangeParamText = "Precharge Gas Volume"
                    Case ChangeParamsEnum.prmJctGasAccTankPrechargeTemp
                        GetChangeParamText = "Precharge Gas Temperature"
                    Case ChangeParamsEnum.prmJctGenCompLossValue
                        GetChangeParamText = "K Factor"
                    Case ChangeParamsEnum.prmJctGenCompCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctHEXLossValue
                        GetChangeParamText = "K Factor"
                    Case ChangeParamsEnum.prmJctHEXHeatRate
                        GetChangeParamText = "Heat Rate Into System"
                    Case ChangeParamsEnum.prmJctHEXControlTemp
                        GetChangeParamText = "Controlled Outlet Temperature"
                    Case ChangeParamsEnum.prmJctHEXSecFlow
                        GetChangeParamText = "Secondary Fluid Flow Rate"
                    Case ChangeParamsEnum.prmJctHEXSecTemp
                        GetChangeParamText = "Secondary Fluid Inlet Temperature"
                    Case ChangeParamsEnum.prmJctHEXSecSpecHeat
                        GetChangeParamText = "Secondary Fluid Specific Heat"
                    Case ChangeParamsEnum.prmJctHEXOverallHTCoef
                        GetChangeParamText = "Overall Heat Transfer Coefficient"
                    Case ChangeParamsEnum.prmJctHEXHTArea
                        GetChangeParamText = "Heat Transfer Area"
                    Case ChangeParamsEnum.prmJctHEXDesignFctHT
                        GetChangeParamText = "Design Factor - Heat Transfer"
                    Case ChangeParamsEnum.prmJctLiquidAccInitialVolume
                        GetChangeParamText = "Initial Volume"
                    Case ChangeParamsEnum.prmJctLiquidAccElasticity
                        GetChangeParamText = "Elasticity"
                    Case ChangeParamsEnum.prmJctOrificeLossValue
                        GetChangeParamText = "Loss Value"
                    Case ChangeParamsEnum.prmJctOrificeBackPres
                        GetChangeParamText = "Exit Pressure"
                    Case ChangeParamsEnum.prmJctOrificeBackTemp
                        GetChangeParamText = "Exit Temperature"
                    Case ChangeParamsEnum.prmJctOrificeAreaOrDiameter
                        GetChangeParamText = "Area/Diamerter"
                    Case ChangeParamsEnum.prmJctOrificeCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctPresKnownPressureSet
                        GetChangeParamText = "Pressure Setting"
                    Case ChangeParamsEnum.prmJctPresKnownTemp
                        GetChangeParamText = "Temperature"
                    Case ChangeParamsEnum.prmJctPresKnownCdA
                        GetChangeParamText = "CdA"
                    Case ChangeParamsEnum.prmJctPumpSpeed
                        GetChangeParamText = "Fixed Speed (%)"
                    Case ChangeParamsEnum.prmJctPumpFlow
                        GetChangeParamText = "Fixed Flow Rate"
                    Case ChangeParamsEnum.prmJctPumpControlPoint
                        GetChangeParamText = "Control Setpoint"
                    Case ChangeParamsEnum.prmJctPumpSpeedRPM
                        GetChangeParamText = "Rated Pump Speed (rpm)"
                    Case ChangeParamsEnum.prmJctPumpChkVlvVelToClose
                        GetChangeParamText = "Forward Velocity to Close Combined Check Valve"
                    Case ChangeParamsEnum.prmJctPumpChkVlvDeltaHeadReopen
                        GetChangeParamText = "Delta Pressure to Re-Open Combined Check Valve"
                    Case ChangeParamsEnum.prmJctPumpSubmergedSuctionPress
                        GetChangeParamText = "Submerged Suction Pressure"
                    Case ChangeParamsEnum.prmJctPumpImpellerRatioPct
                        GetChangeParamText = "Trimmed Impeller Ratio as Percent"
                    Case ChangeParamsEnum.prmJctPumpPDNumHeads
                        GetChangeParamText = "Number of Heads"
                    Case ChangeParamsEnum.prmJctPumpPDOperatingSpeed
                        GetChangeParamText = "Operating Speed"
                    Case ChangeParamsEnum.prmJctPumpNominalEff
                        GetChangeParamText = "Nominal Efficiency"
                    Case ChangeParamsEnum.prmJctPumpSurfacePressureHGL
                        GetChangeParamText = "Liquid Surface Pressure/HGL"
                    Case ChangeParamsEnum.prmJctPumpLiquidDepth
                        GetChangeParamText = "Liquid Depth"
                    Case ChangeParamsEnum.prmJctPumpSuctionTeperature
                        GetChangeParamText = "Submerged Suction Temperature"
                    Case ChangeParamsEnum.prmJctPumpPolyConst
                        GetChangeParamText = "Polytropic Constant"
                    Case ChangeParamsEnum.prmJctReliefVlvLossValue
                        GetChangeParamText = "Loss Value"
                    Case ChangeParamsEnum.prmJctReliefVlvSetPres
                        GetChangeParamText = "Set Pressure"
                    Case ChangeParamsEnum.prmJctReliefVlvBackPres
                        GetChangeParamText = "Exit Pressure"
                    Case ChangeParamsEnum.prmJctReliefVlvExitTemp
                        GetChangeParamText = "Exit Temperature"
                    Case ChangeParamsEnum.prmJctReliefVlvXt
                        GetChangeParamText = "Xt Value"
                    Case ChangeParamsEnum.prmJctReliefVlvCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctReliefVlvBlowdownPres
                        GetChangeParamText = "Blowdown Pressure"
                    Case ChangeParamsEnum.prmJctReliefVlvOverPres
                        GetChangeParamText = "Overpressure"
                    Case ChangeParamsEnum.prmJctReliefVlvRemoteHighPres
                        GetChangeParamText = "Remote Pressure"
                    Case ChangeParamsEnum.prmJctReliefVlvRemoteLowPres
                        GetChangeParamText = "Remote Low Pressure"
                    Case ChangeParamsEnum.prmJctScreenLossValue
                        GetChangeParamText = "K Factor"
                    Case ChangeParamsEnum.prmJctScreenCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctSprayLossValue
                        GetChangeParamText = "Cd (Discharge Coefficient)"
                    Case ChangeParamsEnum.prmJctSprayFlowArea
                        GetChangeParamText = "Discharge Flow Area"
                    Case ChangeParamsEnum.prmJctSprayNumHoles
                        GetChangeParamText = "Number of Holes"
                    Case ChangeParamsEnum.prmJctSprayExitPres
                        GetChangeParamText = "Exit Pressure"
                    Case ChangeParamsEnum.prmJctSprayExitTemp
                        GetChangeParamText = "Exit Temperature"
                    Case ChangeParamsEnum.prmJctSprayCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctSurgeTankSurfacePres
                        GetChangeParamText = "Surface Pressure"
                    Case ChangeParamsEnum.prmJctSurgeTankContArea
                        GetChangeParamText = "Cross-Sectional Area"
                    Case ChangeParamsEnum.prmJctTankSurfPres
                        GetChangeParamText = "Pressure"
                    Case ChangeParamsEnum.prmJctTankTemp
                        GetChangeParamText = "Temperature"
                    Case ChangeParamsEnum.prmJctTankLiqSurfElev
                        GetChangeParamText = "Elevation"
                    Case ChangeParamsEnum.prmJctTankLiqSurfType
                        GetChangeParamText = "Elevation Type"
                    Case ChangeParamsEnum.prmJctTankBottomElev
                        GetChangeParamText = "Tank Bottom Elevation"
                    Case ChangeParamsEnum.prmJctTankArea
                        GetChangeParamText = "Cross-Sectional Area"
                    Case ChangeParamsEnum.prmJctThreeWayValveOpenPercentage
                        GetChangeParamText = "Actual Open Percentage"
                    Case ChangeParamsEnum.prmJctVlvLossValue
                        GetChangeParamText = "Loss Value"
                    Case ChangeParamsEnum.prmJctVlvRestrictArea
                        GetChangeParamText = "CdA"
                    Case ChangeParamsEnum.prmJctVlvOpenPercentage
                        GetChangeParamText = "Open Percentage"
                    Case ChangeParamsEnum.prmJctVlvBackPres
                        GetChangeParamText = "Back Pressure"
                    Case ChangeParamsEnum.prmJctVlvBackTemp
                        GetChangeParamText = "Back Temperature"
                    Case ChangeParamsEnum.prmJctVlvXt
                        GetChangeParamText = "Xt Value"
                    Case ChangeParamsEnum.prmJctVlvCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctVenturiLossValue
                        GetChangeParamText = "Loss Value"
                    Case ChangeParamsEnum.prmJctVenturiCdA
                        GetChangeParamText = "CdA (for sonic choking)"
                    Case ChangeParamsEnum.prmJctVenturiFlowArea
                        GetChangeParamText = "Flow Area"
                    Case ChangeParamsEnum.prmJctWeirType
                        GetChangeParamText = "Weir Type"
                    Case ChangeParamsEnum.prmJctWeirSurfacePres
                        GetChangeParamText = "Surface Pressure"
                    Case ChangeParamsEnum.prmJctWeirNotchWidth
                        GetChangeParamText = "Notch Width/Angle"
                    Case ChangeParamsEnum.prmJctWeirChannelWidth
                        GetChangeParamText = "Channel Width"
                    Case ChangeParamsEnum.prmJctWeirUpstreamBottomElev
                        GetChangeParamText = "Upstream Area Bottom Elevation"
                    Case ChangeParamsEnum.prmJctWeirUpstreamWeirHeight
                        GetChangeParamText = "Weir Height"
                    Case ChangeParamsEnum.prmJctWeirUpstreamArea
                        GetChangeParamText = "Constant Upstream Cross-Sectional Area"
                    Case ChangeParamsEnum.prmJctWeirDownstreamBottomElev
                        GetChangeParamText = "Downstream Area Bottom Elevation"
                    Case ChangeParamsEnum.prmJctWeirDownstreamWeirHeight
                        GetChangeParamText = "Downstream Weir Height"
                    Case ChangeParamsEnum.prmJctWeirDownstreamArea
                        GetChangeParamText = "Constant Downstream Cross-Sectional Area"
                    ' Junction codes without a label here still produce a log line, with this text
                    ' in place of a name.
                    Case Else
                        GetChangeParamText = "Unknown Parameter - May be incompatible with Junction Object Type"
                End Select

            Case objtypesEnum.objtypePipe
                Select Case ParamID
                    Case ChangeParamsEnum.prmPipeDesignFctAddLoss
                        GetChangeParamText = "Design Factor for Fittings & Losses"
                    Case ChangeParamsEnum.prmPipeDesignFctHT
                        GetChangeParamText = "Design Factor for Pipe Heat Transfer"
                    Case ChangeParamsEnum.prmPipeDesignFct
                        GetChangeParamText = "Design Factor for Pipe Friction"
                    Case ChangeParamsEnum.prmPipeMaterial
                        GetChangeParamText = "Pipe Material"
                    Case ChangeParamsEnum.prmPipeSpecialCond
                        GetChangeParamText = "Special Conditions"
                    Case ChangeParamsEnum.prmPipeOptLevel
                        ' Pipes pick the label for the optimization level the same way as
                        ' junctions.
                        If IsAutomatedSizingUsedAny() Then
                            GetChangeParamText = "Sizing Setting"
                        Else
                            GetChangeParamText = "Cost Setting"
                        End If
                    Case ChangeParamsEnum.prmPipeScaleFactor
                        GetChangeParamText = "ID Reduction (Scaling)"
                    Case ChangeParamsEnum.prmPipeName
                        GetChangeParamText = "Pipe Name"
                    Case ChangeParamsEnum.prmPipeInitialGuessFlowrate
                        GetChangeParamText = "Initial Flow Guess"
                    Case ChangeParamsEnum.prmPipeLength
                        GetChangeParamText = "Length"
                    ' Setting and incrementing the nominal size share one label; the change code
                    ' text after it tells the two apart.
                    Case ChangeParamsEnum.prmPipeNominalSizeSet, ChangeParamsEnum.prmPipeNominalSizeInc
                        GetChangeParamText = "Nominal Size"
                    Case ChangeParamsEnum.prmPipeNominalTypeSet
                        GetChangeParamText = "Nominal Material Type"
                    Case ChangeParamsEnum.prmPipeID
                        GetChangeParamText = "Pipe ID"
                    Case ChangeParamsEnum.prmPipeDuctHeight
                        GetChangeParamText = "Rectangular Duct Height"
                    Case ChangeParamsEnum.prmPipeDuctWidth
                        GetChangeParamText = "Rectangular Duct Width"
                    Case ChangeParamsEnum.prmPipeFlowArea
                        GetChangeParamText = "Noncylindrical Pipe Flow Area"
                    Case ChangeParamsEnum.prmPipeWetPerim
                        GetChangeParamText = "Noncylindrical Pipe Wetted Perimiter"
                    Case ChangeParamsEnum.prmPipeSpecifiedLoss
                        GetChangeParamText = "Additional K Factor"
                    Case ChangeParamsEnum.prmPipeRoughnessValue
                        GetChangeParamText = "Roughness value"
                    Case ChangeParamsEnum.prmPipeHeatFlux
                        GetChangeParamText = "External Heat Flux/Tracing Flux"
                    Case ChangeParamsEnum.prmPipeHeatRate
                        GetChangeParamText = "External Heat Rate"
                    Case ChangeParamsEnum.prmPipeAmbTemp
                        GetChangeParamText = "Ambient Temperature"
                    Case ChangeParamsEnum.prmPipeAmbVelocity
                        GetChangeParamText = "Ambient Fluid Velocity"
                    Case ChangeParamsEnum.prmPipeSoilTemp
                        GetChangeParamText = "Soil Surface Temperature"
                    Case ChangeParamsEnum.prmPipeBuriedDepth
                        GetChangeParamText = "Buried Pipe Depth"
                    Case ChangeParamsEnum.prmPipeWallThickness
                        GetChangeParamText = "Wall Thickness"
                    Case ChangeParamsEnum.prmPipeModElasticity
                        GetChangeParamText = "Modulus of Elasticity"
                    Case ChangeParamsEnum.prmPipePoissonRatio
                        GetChangeParamText = "Poisson Ratio"
                    Case ChangeParamsEnum.prmPipeUserWavespeed
                        GetChangeParamText = "User Specified Wavespeed"
                    Case ChangeParamsEnum.prmPipeUserExtConvectionCoeff
                        GetChangeParamText = "Convection Coefficient External"
                    Case ChangeParamsEnum.prmPipeUserIntConvectionCoeff
                        GetChangeParamText = "Convection Coefficient Internal"
                    Case ChangeParamsEnum.prmPipeAnnularID
                        GetChangeParamText = "Cylindrical Annulus Outer Pipe ID"
                    Case ChangeParamsEnum.prmPipeAnnularOD
                        GetChangeParamText = "Cylindrical Annulus Inner Pipe OD"

                    Case Else
                        GetChangeParamText = "Unknown Parameter - May be incompatible with Pipe Object Type"
                End Select
        End Select
    End Function

End Module
