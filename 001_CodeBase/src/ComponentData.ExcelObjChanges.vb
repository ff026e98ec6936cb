' Imports a batch of pipe and junction parameter changes from an Excel workbook into the loaded
' model, one worksheet row per change. A single procedure opens the workbook read-only through
' Excel interop. It turns each row marked for processing into an ExcelChangeLine record that holds
' either parsed values or an error code, and it collects the target scenarios in a list ordered by
' ScenarioMgr generation. It then applies the records grouped by that list, loading a scenario
' only when the target differs from the one loaded, and calls ChangeObjectParams for each
' error-free record while building success and error text. After closing Excel it reloads the
' starting scenario, runs ChkPipeMSTConsistency on pipes changed through certain parameters, and
' shows a log dialog before refreshing model status.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports System.Text

Imports RenveviaExcelFunctions
Imports CodeBase.ComponentData.objtypesEnum
Imports CodeBase.ComponentData.ChangeObjErrorEnum

Partial Module ComponentData
	
	''' <summary>
	''' Reads the "RENVEVIA Transfer" sheet one change per row, from row 2 down. Column 2 is the
	''' process flag, 3 the object type, 4 the object ID, 5 the parameter, 6 the change code, 7 the
	''' new value and 8 the scenario. All rows are checked before any change is applied. Changes
	''' then run grouped by scenario, the starting scenario is reloaded, and finally the log is
	''' shown.
	''' </summary>
	Friend Sub ReadExcelObjChanges()
        
        Dim objApp As Excel.Application
        Dim objBook As Excel.Workbook
        Dim objSheet As Excel.Worksheet
        Dim FileName As String
        ' Holds whether the row being read is a pipe or a junction; objtypeBoth marks either the
        ' end of data or an unreadable type cell, and the type Select treats it as invalid.
        Dim objChangeType As ComponentData.objtypesEnum

        Dim ObjID As Integer
        Dim ParamID As ComponentData.ChangeParamsEnum
        Dim ChangeCode As ComponentData.ChangeCodeEnum
        Dim ChangeSingle As Single
        Dim ChangeInt As Integer
        Dim ChangeString As String
        Dim ChangeScenario As String
        ' Holds the first problem found for a row; once it is not chngerrNone each later read for
        ' that row is skipped, and at apply time the result of ChangeObjectParams replaces it.
        Dim ObjError As ComponentData.ChangeObjErrorEnum
        Dim ExcelError As String
        Dim CellRow As Integer
        ' CellText1 is scratch text for each cell and later for the log line; CellText2 keeps the
        ' raw text of column 7 so GetChangeCodeText can show the value as the user typed it.
        Dim CellText1, CellText2 As String
        Dim ChangeOK As Boolean
        Dim ChangeProcessed As Boolean
        Dim Index As Integer
        ' ChngScen and ChangeErrLines are 1-based log arrays: each ReDim Preserve to the new count
        ' leaves index 0 unfilled, and the display loops run from 1.
        Dim ChngScen() As String
        ' NChangeErrors gets no explicit start value, so it starts at the Integer default of 0.
        Dim NChanges, NChangeErrors As Integer
        Dim ChangeErrLines() As String
        Dim PipesWithChangesCount As Integer
        ' Created only when the first pipe change that needs a recheck is logged, so it stays
        ' Nothing unless PipesWithChangesCount is above zero, which is the only case in which it
        ' is read.
        Dim TmpPipeList As DynamicArray
        Dim EndOfData As Boolean
        Dim ScenIndex As Integer, Answer As System.Windows.Forms.DialogResult
        Dim I As Integer, tmpScen As Integer
        Dim FORMDataDisplay As General_Info_Form

        Dim SaveJunctionType As GlobalDeclarations.JunctionTypeEnum
        ' Starts False and is set True by the first row whose type is given as text. It is not
        ' reset for later rows, so from then on the parameter and change code columns of every row
        ' go through the text lookups instead of CInt.
        Dim JctParamImportOK As Boolean = False, ObjExcelParam As Integer
        ' ScenSaveIndex tracks which scenario is loaded during the apply phase; GenSort holds one
        ' scenario's generation while its place in the list is found.
        Dim ScenSaveIndex As Integer, GenSort As Integer
        ' One record per processed row in sheet order, rows in error included; ChangeLinesSort
        ' below gets the same records regrouped by scenario.
        Dim ChangeLines As New List(Of ComponentData.ExcelChangeLine)
        Dim ChangeLinesSort As New List(Of ComponentData.ExcelChangeLine)
        Dim TmpChgLine As ComponentData.ExcelChangeLine
        Dim ScenarioList As New List(Of String)
        Dim GenList As New List(Of Integer)
        Dim Nel As Integer, Pos As Integer
        ' Maps the type text from column 3 to a junction type number.
        Dim ColIndexLookup As Dictionary(Of String, Integer)

        ' Clearing first means a nonzero Err.Number after the dialog call comes from that call and
        ' not from earlier work.
        Err.Clear()

        ' open file and get the objects to change
        Dim FTitle As String = "Excel Object Changes"
        ' Filter entries are description|pattern pairs; the .xlsx pair comes first and matches
        ' FDefExt.
        Dim FTypes As String = "MS Excel (*.xlsx)|*.xlsx|MS Excel (*.xls)|*.xls|All (*.*)|*.*"
        Dim FDefExt As String = ".xlsx"
        Dim FFileName As String = "*.xlsx"
        Answer = DisplayOpenFileDialog(FTitle, FTypes, FDefExt, FFileName, Nothing, Nothing)
        ' Cancel returns before Excel is started, so nothing needs closing.
        If Answer = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        ElseIf Err.Number <> 0 Then
            Dim sb As New StringBuilder
            sb.AppendLine("The following error occurred while opening the file:")
            sb.AppendLine()
            ' The error text from CMDialogErrorCheck is indented six spaces under the heading
            ' line.
            sb.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
            ShowMessage(sb, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, HelpSource.HelpEnum.Bogus_Help_Topic, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' The path is taken from FORMMDI.CMDialogOpen, not from FFileName.
        FileName = FORMMDI.CMDialogOpen.FileName

        ' Outside EXE_Mode, run-time errors from here on continue at the next statement, and the
        ' Err.Number tests after each cell read depend on this to turn a failed read into a row
        ' error. In EXE_Mode an error leaves the procedure instead.
        If EXE_Mode = False Then On Error Resume Next

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Get the junction/pipe objects and parameters from the spreadsheet

        FORMMDI.displayStatus("Opening the Excel File.")
        ' A new Excel instance is started for this import; the missing-sheet exit and the end of
        ' the procedure both close the workbook and quit this instance.
        objApp = New Excel.Application
        FORMMDI.displayStatus("Opening the Excel File...")
        ' The third argument of Workbooks.Open is ReadOnly, set True here, so the workbook is
        ' opened read-only and Close(False) later has nothing to save.
        objBook = objApp.Workbooks.Open(FileName, Type.Missing, True, Type.Missing, Type.Missing, Type.Missing, _
                Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing)
        FORMMDI.displayStatus("Opening the Excel File (finding RENVEVIA Transfer sheet).")
        ' If no sheet has this name the lookup raises an error; when errors are resumed the
        ' assignment is skipped and objSheet stays Nothing, which the test below catches.
        objSheet = objBook.Worksheets("RENVEVIA Transfer")
        If objSheet Is Nothing Then
            ' The status bar goes back to the current scenario name before the message, as it does
            ' at the end of a normal run.
            FORMMDI.displayStatus(GetTrimmedScenarioName((ScenarioMgr.CurrentPathName), "Scenario: "))
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            ' Use a string rather than the literal when calling ShowMessage here and below.
            Dim Msg As String = "The file you selected does not contain a sheet named 'RENVEVIA Transfer'. Please select another file."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, HelpSource.HelpEnum.Bogus_Help_Topic, MessageBoxDefaultButton.Button1, Nothing)

            ' Close(False) closes without saving, Quit ends the Excel instance started above, and
            ' the three references are dropped.
            objBook.Close(False)
            objApp.Quit()
            objSheet = Nothing
            objBook = Nothing
            objApp = Nothing
            Exit Sub
        End If

        ' CellRow is raised at the top of each pass, so the first row read is 2 and row 1 is left
        ' for headings.
        CellRow = 1
        PipesWithChangesCount = 0
        EndOfData = False
        NChanges = 0
        ' Keeps the starting scenario so it can be reloaded after the changes and so log lines can
        ' tell whether a row targeted another scenario. ScenSaveIndex starts equal to it, so rows
        ' for the starting scenario need no load.
        tmpScen = ScenarioMgr.CurrentNumber
        ScenSaveIndex = tmpScen
        ColIndexLookup = New Dictionary(Of String, Integer)
        ' The row parsing tests for Pipe with = before it consults the dictionary, so this entry
        ' is never matched there.
        ColIndexLookup.Add("Pipe", 0)
        ' Only the junction type numbers 1 to 29 that Version.IsJctTypeValidForApp accepts get a
        ' key, so the text of a junction type not valid in this application is reported as
        ' chngerrJctTypeInvalid.
        For I = 1 To 29
            If Version.IsJctTypeValidForApp(I) Then ColIndexLookup.Add(ComponentData.JunctionTypeText(I), I)
        Next

        ' Read Excel spreadsheet 
        Do
            ' Each pass handles one row; the loop ends only when EndOfData is set, and both places
            ' that set it do so on a blank type cell.
            CellRow = CellRow + 1

            ' Init some parameters
            ChangeOK = True
            ' Value fields are reset each row, but objChangeType, ObjID, ParamID, ChangeCode,
            ' ScenIndex, SaveJunctionType and ObjExcelParam are not, so a row whose reading stops
            ' early keeps whatever values earlier rows left in them.
            ChangeProcessed = False
            ChangeInt = 0
            ChangeSingle = 0
            ChangeString = ""
            ChangeScenario = ""
            ObjError = chngerrNone
            ExcelError = ""

            ' Get the code (blank, N or NO: skip the row; anything else: process it)
            CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 2)
            ' A blank flag cell alone does not end the data: the row is skipped unless column 3 is
            ' blank too. Example: flag blank and type Pipe, so the row is skipped and row CellRow
            ' + 1 is read next.
            If String.IsNullOrWhiteSpace(CellText1) Then
                ChangeProcessed = False

                ' End of File?
                CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 3)
                If CellText1.Trim.Length = 0 Then
                    ' end of file
                    EndOfData = True
                    ' Nothing is stored for this row, because the processing block below is
                    ' skipped once EndOfData is True.
                    objChangeType = objtypeBoth
                End If
            Else
                ' Only N or NO, after ToUpperAFT, skip the row. Any other text, such as Y or
                ' X, marks it for processing.
                If CommonStrings.ToUpperAFT(CellText1) = "N" Or CommonStrings.ToUpperAFT(CellText1) = "NO" Then
                    ChangeProcessed = False
                Else
                    ChangeProcessed = True
                End If
            End If

            FORMMDI.displayStatus("Reading Row #" & CommonStrings.ToSTR(CellRow))

            ' No more changes?
            If EndOfData = False Then

                ' See if the Change is to be processed
                If ChangeProcessed = True Then
                    ObjError = chngerrNone

                    ' Get the object type and try to set the object parameters based on type
                    CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 3)
                    ' The type text is trimmed, so spaces around it do not affect the match.
                    CellText1 = CellText1.Trim

                    ' Setup the object change type
                    If Err.Number > 0 Then
                        ' A failed read of the type cell becomes a row error; objtypeBoth then
                        ' sends the row to the Case Else branch, which keeps this error because it
                        ' sets its own only when none is present.
                        ObjError = chngerrExcelDataInvalid
                        ExcelError = "Object Type in row = " & CellRow.ToString & ", col = " & 3 .ToString & " is invalid"
                        Err.Clear()
                        objChangeType = objtypeBoth
                    Else
                        If CellText1.Trim.Length = 0 Then
                            ' end of file
                            EndOfData = True
                            ' A row marked for processing with a blank type cell ends the read,
                            ' but it still passes through the type Select as objtypeBoth and is
                            ' stored as an object-type error, so it shows in the error log.
                            objChangeType = objtypeBoth
                        ElseIf IsNumeric(CellText1) Then
                            ' A numeric type is converted straight to objtypesEnum under Option
                            ' Strict Off and leaves JctParamImportOK and SaveJunctionType as they
                            ' were.
                            objChangeType = CType(CellText1, ComponentData.objtypesEnum)
                        Else
                            ' An Object Type has been specified: "pipe" or one of the junction types
                            ' Get corresponding object type and junction type
                            JctParamImportOK = True
                            ' Under Option Compare Text this = test ignores case, so pipe or PIPE
                            ' also selects a pipe; pipes get the undefined junction type.
                            If CellText1 = "Pipe" Then
                                objChangeType = objtypePipe
                                SaveJunctionType = GlobalDeclarations.JunctionTypeEnum.JctTypeUndefined
                            ElseIf ColIndexLookup.ContainsKey(CellText1) Then
                                objChangeType = objtypeJct
                                SaveJunctionType = CType(ColIndexLookup(CellText1), GlobalDeclarations.JunctionTypeEnum)
                            Else
                                ' objChangeType is not assigned on this path, so the Select below
                                ' follows whatever value it still holds; the error set here stops
                                ' the parameter, code, value and scenario reads, since each is
                                ' gated on chngerrNone.
                                ObjError = chngerrJctTypeInvalid
                                ExcelError = "Object Type in row = " & CellRow.ToString & ", col = " & 3 .ToString & " is invalid: " & CellText1
                            End If
                        End If
                    End If

                    Select Case objChangeType
                        Case ComponentData.objtypesEnum.objtypeJct
                            ' Read the object ID from the spreadsheet
                            CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 4)
                            ' String.Contains and Replace are ordinal and ignore Option Compare
                            ' Text, hence both cases. Every J is removed, not only a leading one:
                            ' J12 and 1J2 both give 12, while J1a leaves 1a, which fails IsNumeric
                            ' and is blanked to raise the error.
                            If CellText1.Contains("J") Then CellText1 = CellText1.Replace("J", "")
                            If CellText1.Contains("j") Then CellText1 = CellText1.Replace("j", "")
                            If Not IsNumeric(CellText1) Then CellText1 = ""
                            If Err.Number > 0 Or CellText1.Length = 0 Then
                                ObjError = chngerrExcelDataInvalid
                                ExcelError = "Object ID in row = " & CellRow.ToString & ", col = " & 4 .ToString & " is invalid"
                                Err.Clear()
                            Else
                                ' CInt rounds a fractional ID half to even: 12.6 gives 13 and 12.5
                                ' gives 12.
                                ObjID = CInt(CellText1)
                            End If

                            ' Next read the parameter ID
                            If ObjError = chngerrNone Then
                                CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 5)
                                If Err.Number > 0 Or CellText1.Length = 0 Then
                                    ObjError = chngerrExcelDataInvalid
                                    ExcelError = "Parameter ID in row = " & CellRow.ToString & ", col = " & 5 .ToString & " is invalid"
                                    Err.Clear()
                                Else
                                    If JctParamImportOK Then
                                        ' With text parameters in use, the junction type taken
                                        ' from column 3 decides which parameter names are
                                        ' accepted.
                                        ParamID = GetExcelParamForJctType(SaveJunctionType, CellText1, ObjError)
                                        If ParamID = 0 Then
                                            ' If the ParamID is 0 (because the Junction Type is 0 and the parameter is invalid), set the exel error text
                                            ExcelError = CellText1
                                        End If
                                    Else
                                        ' Without text types in use the column must hold the
                                        ' numeric parameter ID.
                                        ParamID = CInt(CellText1)
                                    End If
                                End If
                            End If

                            ' The parameter ID decides how column 7 is parsed and which change
                            ' code texts GetExcelChangeCodeFromText accepts. This Select also runs
                            ' for rows already in error, where ParamID may still hold an earlier
                            ' row's value.
                            Select Case ParamID
                                Case ComponentData.ChangeParamsEnum.prmPipeSpecialCond, ComponentData.ChangeParamsEnum.prmPipeOptLevel, _
                                        ComponentData.ChangeParamsEnum.prmJctTankLiqSurfType, ComponentData.ChangeParamsEnum.prmJctSprayNumHoles, _
                                        ComponentData.ChangeParamsEnum.prmJctPumpPDNumHeads, ComponentData.ChangeParamsEnum.prmJctWeirType
                                    ObjExcelParam = 2
                                Case ComponentData.ChangeParamsEnum.prmPipeName
                                    ObjExcelParam = 3
                                Case Else
                                    ObjExcelParam = 1
                            End Select

                            ' Next read the action code
                            If ObjError = chngerrNone Then
                                CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 6)
                                If Err.Number > 0 Or CellText1.Length = 0 Then
                                    ObjError = chngerrExcelDataInvalid
                                    ExcelError = "Change Code in row = " & CellRow.ToString & ", col = " & 6 .ToString & " is invalid"
                                    Err.Clear()
                                Else
                                    If JctParamImportOK Then
                                        ' ObjExcelParam = 1: Param of type float
                                        ' ObjExcelParam = 2: Param of type Integer
                                        ' ObjExcelParam = 3: Param of type String
                                        ChangeCode = GetExcelChangeCodeFromText(ObjExcelParam, CellText1, ObjError)
                                        If ParamID = 0 Then
                                            ' If the ParamID is 0 (because the Junction Type is 0 and the parameter is invalid), set the exel error text
                                            ExcelError = CellText1
                                        End If
                                    Else
                                        ' The integer is converted to the change code enum under
                                        ' Option Strict Off.
                                        ChangeCode = CInt(CellText1)
                                    End If
                                End If
                            End If

                            ' Next read the value
                            If ObjError = chngerrNone Then
                                ' Every branch reads column 7 and fails on a blank cell. Each one
                                ' copies the raw text to CellText2 for the log, whichever of
                                ' ChangeInt, ChangeString or ChangeSingle it fills.
                                Select Case ObjExcelParam
                                    Case 2
                                        CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 7)
                                        If Err.Number > 0 Or CellText1.Length = 0 Then
                                            ObjError = chngerrExcelDataInvalid
                                            ExcelError = "Change Value in row = " & CellRow.ToString & ", col = " & 7 .ToString & " is invalid"
                                            Err.Clear()
                                        Else
                                            ' CInt rounds a fractional entry: 3.7 gives 4.
                                            ChangeInt = CInt(CellText1)
                                        End If
                                        CellText2 = CellText1
                                    Case 3
                                        CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 7)
                                        If Err.Number > 0 Or CellText1.Length = 0 Then
                                            ObjError = chngerrExcelDataInvalid
                                            ExcelError = "Change Value in row = " & CellRow.ToString & ", col = " & 7 .ToString & " is invalid"
                                            Err.Clear()
                                        Else
                                            ' Text values are stored as read, with no trimming in
                                            ' this code.
                                            ChangeString = CellText1
                                        End If
                                        CellText2 = CellText1
                                    Case Else
                                        CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 7)
                                        If Err.Number > 0 Or CellText1.Length = 0 Then
                                            ObjError = chngerrExcelDataInvalid
                                            ExcelError = "Change Value in row = " & CellRow.ToString & ", col = " & 7 .ToString & " is invalid"
                                            Err.Clear()
                                        Else
                                            ChangeSingle = CSingle(CellText1, False, False)
                                        End If
                                        CellText2 = CellText1
                                End Select
                            End If

                            ' Now get the scenario
                            If ObjError = chngerrNone Then
                                ' Unlike the other columns, a blank scenario cell is not an error;
                                ' it stands for the scenario that was current when the import
                                ' began, since nothing is loaded during reading.
                                CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 8)
                                If Err.Number > 0 Then
                                    ObjError = chngerrExcelDataInvalid
                                    ExcelError = "Scenario path in row = " & CellRow.ToString & ", col = " & 8 .ToString & " is invalid"
                                    Err.Clear()
                                Else
                                    If CellText1.Trim.Length = 0 Then
                                        ChangeScenario = ScenarioMgr.CurrentPathName
                                    Else
                                        ' Whether the text is a full path or a simple name is
                                        ' settled after the Select.
                                        ChangeScenario = CellText1.Trim
                                    End If
                                End If
                            End If

                        ' This branch follows the junction branch except for the P stripping,
                        ' GetExcelParamForPipe, which takes no type argument, and its own
                        ' parameter-to-value-type map.
                        Case ComponentData.objtypesEnum.objtypePipe
                            ' Read the object ID from the spreadsheet
                            CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 4)
                            ' The same ordinal stripping as for junctions: P7 and p7 both give 7.
                            If CellText1.Contains("P") Then CellText1 = CellText1.Replace("P", "")
                            If CellText1.Contains("p") Then CellText1 = CellText1.Replace("p", "")
                            If Not IsNumeric(CellText1) Then CellText1 = ""
                            If Err.Number > 0 Or CellText1.Length = 0 Then
                                ObjError = chngerrExcelDataInvalid
                                ExcelError = "Object ID in row = " & CellRow.ToString & ", col = " & 4 .ToString & " is invalid"
                                Err.Clear()
                            Else
                                ObjID = CInt(CellText1)
                            End If

                            ' Next read the parameter ID
                            If ObjError = chngerrNone Then
                                CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 5)
                                If Err.Number > 0 Or CellText1.Length = 0 Then
                                    ObjError = chngerrExcelDataInvalid
                                    ExcelError = "Parameter ID in row = " & CellRow.ToString & ", col = " & 5 .ToString & " is invalid"
                                    Err.Clear()
                                Else
                                    If JctParamImportOK Then
                                        ParamID = GetExcelParamForPipe(CellText1, ObjError)
                                        If ParamID = 0 Then
                                            ' If the ParamID is 0 (because the Junction Type is 0 and the parameter is invalid), set the exel error text
                                            ExcelError = CellText1
                                        End If
                                    Else
                                        ParamID = CInt(CellText1)
                                    End If
                                End If
                            End If

                            Select Case ParamID
                                ' Besides the entries shared with the junction map, the nominal
                                ' size increment is read as an integer, and the nominal size and
                                ' type settings are read as text.
                                Case ComponentData.ChangeParamsEnum.prmPipeSpecialCond, ComponentData.ChangeParamsEnum.prmPipeOptLevel, ComponentData.ChangeParamsEnum.prmPipeNominalSizeInc
                                    ObjExcelParam = 2
                                Case ComponentData.ChangeParamsEnum.prmPipeName, ComponentData.ChangeParamsEnum.prmPipeNominalSizeSet, ComponentData.ChangeParamsEnum.prmPipeNominalTypeSet
                                    ObjExcelParam = 3
                                Case Else
                                    ObjExcelParam = 1
                            End Select

                            ' Next read the action code
                            If ObjError = chngerrNone Then
                                CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 6)
                                If Err.Number > 0 Or CellText1.Length = 0 Then
                                    ObjError = chngerrExcelDataInvalid
                                    ExcelError = "Change Code in row = " & CellRow.ToString & ", col = " & 6 .ToString & " is invalid"
                                    Err.Clear()
                                Else
                                    If JctParamImportOK Then
                                        ' ObjExcelParam = 1: Param of type float
                                        ' ObjExcelParam = 2: Param of type Integer
                                        ' ObjExcelParam = 3: Param of type String
                                        ChangeCode = GetExcelChangeCodeFromText(ObjExcelParam, CellText1, ObjError)
                                        If ParamID = 0 Then
                                            ' If the ParamID is 0 (because the Junction Type is 0 and the parameter is invalid), set the exel error text
                                            ExcelError = CellText1
                                        End If
                                    Else
                                        ChangeCode = CInt(CellText1)
                                    End If
                                End If
                            End If

                            ' Next read the value
                            If ObjError = chngerrNone Then
                                Select Case ObjExcelParam
                                    Case 2
                                        CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 7)
                                        If Err.Number > 0 Or CellText1.Length = 0 Then
                                            ObjError = chngerrExcelDataInvalid
                                            ExcelError = "Change Value in row = " & CellRow.ToString & ", col = " & 7 .ToString & " is invalid"
                                            Err.Clear()
                                        Else
                                            ChangeInt = CInt(CellText1)
                                        End If
                                        CellText2 = CellText1
                                    Case 3
                                        CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 7)
                                        If Err.Number > 0 Or CellText1.Length = 0 Then
                                            ObjError = chngerrExcelDataInvalid
                                            ExcelError = "Change Value in row = " & CellRow.ToString & ", col = " & 7 .ToString & " is invalid"
                                            Err.Clear()
                                        Else
                                            ChangeString = CellText1
                                        End If
                                        CellText2 = CellText1
                                    Case Else
                                        CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 7)
                                        If Err.Number > 0 Or CellText1.Length = 0 Then
                                            ObjError = chngerrExcelDataInvalid
                                            ExcelError = "Change Value in row = " & CellRow.ToString & ", col = " & 7 .ToString & " is invalid"
                                            Err.Clear()
                                        Else
                                            ChangeSingle = CSingle(CellText1, False, False)
                                        End If
                                        CellText2 = CellText1
                                End Select
                            End If

                            ' Now get the scenario
                            If ObjError = chngerrNone Then
                                CellText1 = GetCellTextFromWorksheet(objSheet, CellRow, 8)
                                If Err.Number > 0 Then
                                    ObjError = chngerrExcelDataInvalid
                                    ExcelError = "Scenario path in row = " & CellRow.ToString & ", col = " & 8 .ToString & " is invalid"
                                    Err.Clear()
                                Else
                                    If CellText1.Trim.Length = 0 Then
                                        ChangeScenario = ScenarioMgr.CurrentPathName
                                    Else
                                        ChangeScenario = CellText1.Trim
                                    End If
                                End If
                            End If

                        ' Reached for objtypeBoth and for any type other than pipe or junction. An
                        ' earlier error is kept, and ChangeOK False stops any value or scenario
                        ' from being stored.
                        Case Else
                            If ObjError = chngerrNone Then
                                ObjError = chngerrObjTypeInvalid
                                ' The number in the message is the enum value cast to Integer.
                                ExcelError = "Object type is invalid, ObjType = " & CommonStrings.ToSTR(CInt(objChangeType))
                                ChangeOK = False
                            End If

                    End Select

                    ' Now get the scenario index if we have one
                    If ChangeScenario.Length > 0 Then
                        ' Rows that failed earlier still have an empty ChangeScenario and skip
                        ' this. The lookup is by full path first; if that gives 0 it tries the
                        ' simple name, where 0 means no match and -1 means several scenarios share
                        ' that name.
                        ScenIndex = ScenarioMgr.GetScenarioIndex(ChangeScenario)
                        If ScenIndex = 0 Then
                            ' Not found by full path. Try by simple name
                            ScenIndex = ScenarioMgr.GetScenarioIndexFromSimpleName(ChangeScenario)
                            If ScenIndex = 0 Then
                                ObjError = chngerrScenarioNotFound
                                ExcelError = ChangeScenario
                            ElseIf ScenIndex = -1 Then
                                ObjError = chngerrScenarioNotUnique
                                ExcelError = ChangeScenario
                            Else
                                ' A simple name is replaced by the full path, so every row naming
                                ' that scenario by simple name stores the same path, and the log
                                ' shows it in full.
                                ChangeScenario = ScenarioMgr.Scenario(ScenIndex).FullPath()
                            End If
                        End If
                    End If

                    ' Save the change line info
                    With TmpChgLine
                        ' Every processed row is stored, rows in error included, so the log can
                        ' report each one by RowNum.
                        .ErrorFlag = ObjError
                        .ExcelErrorString = ExcelError
                        .RowNum = CellRow
                        ' Every row carries its object type, ID, parameter and change code, which
                        ' the log shows for rows with an error too. Only error-free rows carry the
                        ' new value and scenario; a row with an error gets scenario index 0 and is
                        ' listed under the blank scenario path.
                        .ObjType = objChangeType
                        .ObjID = ObjID
                        .PrameterID = ParamID
                        .ChangeCode = ChangeCode
                        ' A failed scenario lookup above also counts as an error here, so that row
                        ' is stored with index 0 whatever ScenIndex came back as.
                        If ChangeOK And ObjError = chngerrNone Then
                            .NewSingleParam = ChangeSingle
                            .NewIntParam = ChangeInt
                            .NewStringParam = ChangeString
                            .ScenarioPath = ChangeScenario
                            .ScenarioIndex = ScenIndex
                            .ChangeValueAsString = CellText2
                        Else
                            .ScenarioIndex = 0
                            ' Clearing ChangeScenario makes the list step below record the blank
                            ' path for rows in error.
                            ChangeScenario = ""
                        End If
                    End With
                    ChangeLines.Add(TmpChgLine)

                    ' create a list of scenarios.....and save indexes in sorted order (oldest first and most recent last)
                    If ScenarioList.Count = 0 Then
                        ' The first path simply starts both lists.
                        ScenarioList.Add(ChangeScenario)
                        GenSort = ScenarioMgr.GetScnearioGeneration(ChangeScenario)
                        GenList.Add(GenSort)
                    Else
                        ' List.Contains compares with ordinal string equality, not Option Compare
                        ' Text, so paths that differ only in case become separate entries.
                        If Not ScenarioList.Contains(ChangeScenario) Then
                            ' add it to the list
                            GenSort = ScenarioMgr.GetScnearioGeneration(ChangeScenario)
                            ' find the location.....
                            Pos = -1
                            ' The new path goes before the first entry with a larger generation,
                            ' else at the end. Example: with generations [1, 3], a path of
                            ' generation 2 stops at I = 1 and is inserted there, giving [1, 2, 3].
                            ' A path of generation 3 finds no larger entry and is appended after
                            ' the existing 3, so equal generations keep first-seen order.
                            Nel = ScenarioList.Count - 1
                            For I = 0 To Nel
                                If GenSort < GenList(I) Then
                                    Pos = I
                                    Exit For
                                End If

                            Next I

                            If Pos < 0 Then
                                ' add it to the end of the list
                                ScenarioList.Add(ChangeScenario)
                                GenList.Add(GenSort)
                            Else
                                ' insert the item at location pos
                                ScenarioList.Insert(Pos, ChangeScenario)
                                GenList.Insert(Pos, GenSort)
                            End If
                        End If
                    End If

                End If
            End If
        Loop Until EndOfData = True

        ' Records are grouped by matching each listed path's looked-up index against their
        ' ScenarioIndex, keeping sheet order within a scenario. Rows in error carry index 0, so
        ' they are picked up only where a listed path looks up to 0.
        For Each ScenPath As String In ScenarioList
            ScenIndex = ScenarioMgr.GetScenarioIndex(ScenPath)
            ' get the list of changes to be made for the selected scenario and put them in the correct order in ChangeLinesSort
            For Each TmpChgLine In ChangeLines
                If TmpChgLine.ScenarioIndex = ScenIndex Then
                    ChangeLinesSort.Add(TmpChgLine)
                End If

            Next TmpChgLine
        Next ScenPath

        ' Now, with ChangeLinesSort, for each scenario, make all the changes...
        For Each TmpChgLine In ChangeLinesSort
            'get the values
            With TmpChgLine
                ' The stored values go back into the same locals used while reading, so the apply
                ' and logging code below works on them unchanged.
                ObjError = .ErrorFlag
                ExcelError = .ExcelErrorString
                objChangeType = .ObjType
                ObjID = .ObjID
                ParamID = .PrameterID
                ChangeCode = .ChangeCode
                ChangeSingle = .NewSingleParam
                ChangeInt = .NewIntParam
                ChangeString = .NewStringParam
                ChangeScenario = .ScenarioPath
                ScenIndex = .ScenarioIndex
                CellText2 = .ChangeValueAsString
            End With

            'check if need to change scenarios
            If ObjError = chngerrNone Then
                ' Set the current scenario
                If ScenSaveIndex <> ScenIndex Then
                    ' Take care of any housekeeping that was waiting for a scenario to deactivate
                    ScenarioMgr.UpdateCurrentScenario(True, True)
                    ' ScenSaveIndex remembers the last scenario loaded, so consecutive records for
                    ' the same scenario need a single load.
                    ScenSaveIndex = ScenIndex
                    ' see clsScenario.Activate: does not seem to hurt to not clear, and not clearing keeps the view of the model from moving around
                    ' the model layout get messed up on load.....
                    FORMWorkspace.ClearLastView()
                    ' The path comes from the scenario index, so a scenario given by simple name
                    ' is loaded by its full path; CurrentPathName is set before LoadNewScenario
                    ' runs.
                    ChangeScenario = ScenarioMgr.Scenario(ScenSaveIndex).FullPath()
                    ScenarioMgr.CurrentPathName = ChangeScenario
                    ScenarioMgr.LoadNewScenario(ChangeScenario, False, False)
                End If
            End If

            If ObjError = chngerrNone Then
                ' The result replaces the stored error code, so a change the model rejects is
                ' logged the same way as a row that failed to read.
                ObjError = ChangeObjectParams(objChangeType, ObjID, ParamID, ChangeCode, ChangeSingle, ChangeInt, ChangeString) 'NOTE: can change scenarios

                ' We need to erase the output on a model save (if performing a run without saving after an import, 
                ' we don't automatically create the output for the run)
                ModelSavedFlag = GlobalDeclarations.ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
            End If

            ' Check for errors
            If ObjError = chngerrNone Then
                ' If no errors, record success
                NChanges = NChanges + 1
                ' Grows by one slot per success; NChanges counts from 1, so index 0 is never
                ' filled.
                ReDim Preserve ChngScen(NChanges)
                Select Case objChangeType
                    Case ComponentData.objtypesEnum.objtypeJct
                        ' Index is the position of the tagged object; for pipes it is reused below
                        ' to queue the pipe for the recheck.
                        Index = Workspace_Mod.JctIndexFromTag(ObjID)
                        CellText1 = "Junction " & GlobalDeclarations.JctObj(Index).NumberAndName(True, 1, False) & " " & GetChangeParamText(objChangeType, ParamID) & " " & GetChangeCodeText(ChangeCode, CellText2)
                    Case ComponentData.objtypesEnum.objtypePipe
                        Index = Workspace_Mod.PipeIndexFromTag(ObjID)
                        CellText1 = "Pipe " & GlobalDeclarations.PipeObj(Index).NumberAndName(True, 1, False) & " " & GetChangeParamText(objChangeType, ParamID) & " " & GetChangeCodeText(ChangeCode, CellText2)
                    Case Else
                        CellText1 = "Object ID = " & CommonStrings.ToSTR(ObjID)
                End Select

                ' add full path if the change was on more than one scenario
                CellText1 = "Row = " & CommonStrings.ToSTR(TmpChgLine.RowNum) & ":  " & CellText1
                ' The path is appended when the list holds more than one entry or the row is not
                ' in the starting scenario. The blank path of rows in error counts as an entry: if
                ' all changes target the starting scenario and one row fails, the list has two
                ' entries and every success line shows its path.
                If ScenarioList.Count > 1 Or TmpChgLine.ScenarioIndex <> tmpScen Then
                    CellText1 = CellText1 & " in " & TmpChgLine.ScenarioPath
                End If
                ChngScen(NChanges) = CellText1

                'for pipes: are any of these changes one where the pipe needs to be refreshed 
                'geometry: length isdeltapressure isregulatorattempt specialcondition optimizer bypass
                If objChangeType = ComponentData.objtypesEnum.objtypePipe Then
                    ' ParamID values in these ranges put the pipe on the recheck list; the enum is
                    ' compared as Integer.
                    Select Case CInt(ParamID)

                        Case 11 To 13, 15 To 19, 43 To 44

                            ' this change requires more checking later
                            PipesWithChangesCount = PipesWithChangesCount + 1
                            If PipesWithChangesCount = 1 Then
                                TmpPipeList = New DynamicArray
                            End If

                            ' A pipe changed by several qualifying rows is added once per row, so
                            ' it is checked once per entry.
                            TmpPipeList.AddElement(Index, -1)

                    End Select

                End If

            Else
                ' Record the error
                NChangeErrors = NChangeErrors + 1
                ' Grows the same 1-based way as ChngScen.
                ReDim Preserve ChangeErrLines(NChangeErrors)

                ' Each line starts with the row number and the general text for the code; the
                ' Select then adds the detail that code needs.
                CellText1 = "Row = " & CommonStrings.ToSTR(TmpChgLine.RowNum) & ":  " & GetChangeCodeErrorText(ObjError)
                Select Case ObjError
                    Case ComponentData.ChangeObjErrorEnum.chngerrObjNotFound
                        ' Line object not found
                        CellText1 = CellText1 & ", ObjectID = " & CommonStrings.ToSTR(ObjID)
                    Case ComponentData.ChangeObjErrorEnum.chngerrInvalidParamID
                        ' Invalid parameter id code
                        If JctParamImportOK = True Then
                            CellText1 = CellText1 & ", ObjectID=" & CommonStrings.ToSTR(ObjID) & ", Param=" & ExcelError
                        Else
                            CellText1 = CellText1 & ", ObjectID=" & CommonStrings.ToSTR(ObjID) & ", ParamID=" & CommonStrings.ToSTR(CInt(ParamID))
                        End If
                    Case ComponentData.ChangeObjErrorEnum.chngerrParamConflict
                        ' Parameter conflicts with something else on object
                        CellText1 = CellText1 & ", ObjectID=" & CommonStrings.ToSTR(ObjID) & ", Param= " & GetChangeParamText(objChangeType, ParamID) & " (ID=" & CommonStrings.ToSTR(CInt(ParamID)) & ") is not appropriate with current settings."
                    Case ComponentData.ChangeObjErrorEnum.chngerrParamValueInvalid
                        ' Invalid parameter value
                        CellText1 = CellText1 & ", ObjectID=" & CommonStrings.ToSTR(ObjID) & ", Param= " & GetChangeParamText(objChangeType, ParamID) & " (ID=" & CommonStrings.ToSTR(CInt(ParamID)) & ") value is out of range or not valid."
                    Case ComponentData.ChangeObjErrorEnum.chngerrChangeTypeInvalid
                        ' Invalid change code for requested change
                        CellText1 = CellText1 & ", ObjectID=" & CommonStrings.ToSTR(ObjID) & ", ChangeCode=" & CommonStrings.ToSTR(CInt(ChangeCode)) & ", type not appropriate or supported."
                    ' For read errors, ExcelError already names the row, column and field.
                    Case ComponentData.ChangeObjErrorEnum.chngerrExcelDataInvalid
                        CellText1 = CellText1 & ", " & ExcelError
                    Case ComponentData.ChangeObjErrorEnum.chngerrParamNoUnits
                        CellText1 = CellText1 & ", ObjectID=" & CommonStrings.ToSTR(ObjID) & ", Param= " & GetChangeParamText(objChangeType, ParamID) & " (ID=" & CommonStrings.ToSTR(CInt(ParamID)) & ")"
                    Case ComponentData.ChangeObjErrorEnum.chngerrObjTypeInvalid
                        CellText1 = CellText1 & " " & ExcelError
                    ' For scenario errors, ExcelError holds the scenario text as it appeared in
                    ' the sheet.
                    Case ComponentData.ChangeObjErrorEnum.chngerrScenarioNotFound, ComponentData.ChangeObjErrorEnum.chngerrScenarioNotUnique
                        CellText1 = CellText1 & ": " & ExcelError
                    Case Else
                        CellText1 = CellText1 & ", ObjectID=" & CommonStrings.ToSTR(ObjID) & ", Param= " & GetChangeParamText(objChangeType, ParamID) & " (ID=" & CommonStrings.ToSTR(CInt(ParamID)) & ")"
                End Select

                ChangeErrLines(NChangeErrors) = CellText1

            End If
        Next TmpChgLine

        ' close the spreadsheet
        objBook.Close(False)
        ' Excel is shut down before any scenario reload, because every record was built during the
        ' read.
        objApp.Quit()
        objSheet = Nothing
        objBook = Nothing
        objApp = Nothing

        ' go back to the scenario we started on
        If ScenSaveIndex <> tmpScen Then
            ' Take care of any housekeeping that was waiting for a scenario to deactivate
            ScenarioMgr.UpdateCurrentScenario(True, True)
            ' If the last scenario loaded is not the starting one, it is reloaded the same way as
            ' in the apply loop, so the user ends on the scenario they began with.
            ScenSaveIndex = tmpScen
            ChangeScenario = ScenarioMgr.Scenario(ScenSaveIndex).FullPath()
            ScenarioMgr.CurrentPathName = ChangeScenario
            ScenarioMgr.LoadNewScenario(ChangeScenario, False, False)
        End If


        ' Next, special check for changes on pipes
        If PipesWithChangesCount > 0 Then
            ' There were changes on one or more pipes
            FORMMDI.displayStatus("Updating the Pipes That Have Changes.")
            ' The recheck runs after the starting scenario is back, against
            ' GlobalDeclarations.PipeObj as it stands then, using the indexes recorded while the
            ' changes were applied.
            Dim NumberOfPipeErrors As Integer = 0
            For I = 1 To PipesWithChangesCount
                Index = TmpPipeList.Item(I)
                ' Entries of 0 or less are skipped.
                If Index > 0 Then
                    Dim Index1 As Integer = 0, Index2 As Integer = 0, WarnFlag As Integer = 0, WarnMsg1 As String = ""
                    GlobalDeclarations.PipeObj(Index).ChkPipeMSTConsistency(Index1, Index2, WarnFlag, WarnMsg1)
                    ' When ChkPipeMSTConsistency leaves WarnFlag at 0 the pipe is updated; any
                    ' other value sends WarnMsg1 to the error log instead.
                    If WarnFlag = 0 Then
                        GlobalDeclarations.PipeObj(Index).UpdatePipeOnMSTAndIDChange(False)
                    Else
                        NumberOfPipeErrors = NumberOfPipeErrors + 1
                        ' The heading is added once, before the first failing pipe, with a blank
                        ' line before it when error lines already exist. These lines raise
                        ' NChangeErrors, so the count shown in the log includes them.
                        If NumberOfPipeErrors = 1 Then
                            ' this is the first pipe with problems
                            If NChangeErrors > 0 Then
                                ' add blank line if there have been errors since there is more info to display
                                NChangeErrors = NChangeErrors + 1
                                ReDim Preserve ChangeErrLines(NChangeErrors)
                                ChangeErrLines(NChangeErrors) = ""
                            End If
                            NChangeErrors = NChangeErrors + 1
                            ReDim Preserve ChangeErrLines(NChangeErrors)
                            ChangeErrLines(NChangeErrors) = "The following pipes had errors setting the Material, Size and Type"
                        End If

                        NChangeErrors = NChangeErrors + 1
                        ReDim Preserve ChangeErrLines(NChangeErrors)
                        ' Each line is WarnMsg1 followed by the instruction to correct the pipe
                        ' settings.
                        ChangeErrLines(NChangeErrors) = WarnMsg1 & "'. Open the Pipe Properties Window and correct the settings."

                    End If

                End If

            Next I
        End If

        TmpPipeList = Nothing

        FORMMDI.displayStatus("Done with Excel Changes.")
        ' A new General_Info_Form carries the log and is shown modally further down.
        FORMDataDisplay = New General_Info_Form

        With FORMDataDisplay

            .Text = "Object Change Log"
            .LBL_Header.Text = ""

            ' A Bogus_Help_Topic default is replaced with the Excel import topic.
            If .HelpTopic = HelpSource.HelpEnum.Bogus_Help_Topic Then .HelpTopic = HelpSource.HelpEnum.Importing_Excel_Data


            'Put the change errors at the beginning 
            If NChangeErrors > 0 Then
                ' The leading blank line is added only if the list already has items.
                If .LST_Info.Items.Count > 0 Then .LST_Info.AFTListAdd(" ")
                If NChangeErrors = 1 Then
                    .LST_Info.AFTListAdd("The following error occurred processing the changes.")
                Else
                    .LST_Info.AFTListAdd("The following " & CommonStrings.ToSTR(NChangeErrors) & " ERROR(S) occurred processing the changes.")
                End If
                .LST_Info.AFTListAdd(" ")
                For I = 1 To NChangeErrors
                    .LST_Info.AFTListAdd(ChangeErrLines(I))
                Next I
            End If

            'Now put Completed changes
            If .LST_Info.Items.Count > 0 Then
                ' The separator appears only when something is above it, such as the error lines.
                .LST_Info.AFTListAdd(" ")
                .LST_Info.AFTListAdd(New String("="c, 50))
                .LST_Info.AFTListAdd(" ")
            End If

            ' With zero changes the singular heading is used, followed by the NONE line.
            If NChanges <= 1 Then
                .LST_Info.AFTListAdd("The following change was made.")
            ElseIf NChanges > 1 Then
                .LST_Info.AFTListAdd("The following " & CommonStrings.ToSTR(NChanges) & " changes were made.")
            End If

            .LST_Info.AFTListAdd(" ")
            If NChanges = 0 Then
                .LST_Info.AFTListAdd("***** NONE *****")
            End If

            For I = 1 To NChanges
                .LST_Info.AFTListAdd(ChngScen(I))
            Next I

            .ShowData(0, 0, True)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End With


        ' ShowDialog blocks until the user closes the log, so the model status updates below run
        ' only after that.
        FORMDataDisplay.ShowDialog(FORMMDI)

        ' Take care of any last minute adjustments for junctions that have changed
        ModelChangeEffect(0, False, False)
		
		SetModelStatus(False, False, True)
		RefreshObjectStatus()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' The status bar ends on the current scenario name, which is the starting scenario once it
        ' has been reloaded.
        FORMMDI.displayStatus(GetTrimmedScenarioName((ScenarioMgr.CurrentPathName), "Scenario: "))

    End Sub

End Module
