''' <summary>
''' Writes chosen solver results into an Excel workbook. Callers fill Items with cExcelExportItem
''' mappings, set the folder and file name, then call Export. Export opens or creates the workbook
''' and finds or adds each named worksheet. For each item it asks GetValueAndUnits for a value,
''' optional special-value text and units. GetValueAndUnits picks the display-order table and solver
''' getter by object type, and uses FindParameter to locate the units entry; progress goes out
''' through the StatusMessage event, and the Excel COM objects are released at the end.
''' </summary>
Friend Class cExcelExport
    Private _WorkBookPath As String = "C:\Excel"
    Friend Property WorkBookPath() As String
        Get
            Return _WorkBookPath
        End Get
        Set(ByVal value As String)
            _WorkBookPath = value
        End Set
    End Property

    Private _WorkBookFileName As String = "Workbook.xls"
    Friend Property WorkBookFileName() As String
        Get
            Return _WorkBookFileName
        End Get
        Set(ByVal value As String)
            _WorkBookFileName = value
        End Set
    End Property

    ''' <summary>
    ''' Keyed by string, but Export only reads the values, so the keys serve only to keep entries
    ''' distinct.
    ''' </summary>
    Private _Items As New Dictionary(Of String, cExcelExportItem)
    Friend Property Items() As Dictionary(Of String, cExcelExportItem)
        Get
            Return _Items
        End Get
        Set(ByVal value As Dictionary(Of String, cExcelExportItem))
            _Items = value
        End Set
    End Property

    Public Sub New()
        ' The field initializer for ObjectNameToObjectTypeEnum runs before this body even though
        ' the field is declared at the end of the class, so the dictionary already exists here.
        ' Each instance gets a fresh dictionary, so these Add calls cannot meet a duplicate key.
        Try
            ' this may or may not be a good idea, but needed a way to convert the table
            ObjectNameToObjectTypeEnum.Add("Both", COMPDATA.objtypesEnum.objtypeBoth)
            ObjectNameToObjectTypeEnum.Add("Junction", COMPDATA.objtypesEnum.objtypeJct)
            ObjectNameToObjectTypeEnum.Add("Pipe", COMPDATA.objtypesEnum.objtypePipe)
            ObjectNameToObjectTypeEnum.Add("Group", COMPDATA.objtypesEnum.objtypeGroup)
            ObjectNameToObjectTypeEnum.Add("Annotation", COMPDATA.objtypesEnum.objtypeAnnotation)
            ObjectNameToObjectTypeEnum.Add("AddLoss", COMPDATA.objtypesEnum.objtypeAddLoss)
            ObjectNameToObjectTypeEnum.Add("RawData", COMPDATA.objtypesEnum.objtypeRawData)
            ObjectNameToObjectTypeEnum.Add("Flange", COMPDATA.objtypesEnum.objtypeFlange_DEAD)
            ObjectNameToObjectTypeEnum.Add("Energy", COMPDATA.objtypesEnum.objtypeEnergy)
            ObjectNameToObjectTypeEnum.Add("PipeInternal", COMPDATA.objtypesEnum.objtypePipeInternal)
            ObjectNameToObjectTypeEnum.Add("PipeOptOutput", COMPDATA.objtypesEnum.objtypePipeOptOutput)
            ObjectNameToObjectTypeEnum.Add("PipeJctAnnotation", COMPDATA.objtypesEnum.objtypePipeJctAnnotation)
            ObjectNameToObjectTypeEnum.Add("SummaryTables", COMPDATA.objtypesEnum.objtypeSummaryTables)
            ObjectNameToObjectTypeEnum.Add("PumpSummary", COMPDATA.objtypesEnum.objtypePumpSummary)
            ObjectNameToObjectTypeEnum.Add("HexSummary", COMPDATA.objtypesEnum.objtypeHexSummary)
            ObjectNameToObjectTypeEnum.Add("ValveSummary", COMPDATA.objtypesEnum.objtypeValveSummary)
            ObjectNameToObjectTypeEnum.Add("CostReport", COMPDATA.objtypesEnum.objtypeCostReport)
            ObjectNameToObjectTypeEnum.Add("PipeHTOutput", COMPDATA.objtypesEnum.objtypePipeHTOutput)
            ObjectNameToObjectTypeEnum.Add("TankSummary", COMPDATA.objtypesEnum.objtypeTankSummary)
            ObjectNameToObjectTypeEnum.Add("SlurryOutput", COMPDATA.objtypesEnum.objtypeSlurryOutput)
            ObjectNameToObjectTypeEnum.Add("Database", COMPDATA.objtypesEnum.objtypeDatabase)
            ObjectNameToObjectTypeEnum.Add("PipeTransient", COMPDATA.objtypesEnum.objtypePipeTransient)
            ObjectNameToObjectTypeEnum.Add("JctTransient", COMPDATA.objtypesEnum.objtypeJctTransient)
            ObjectNameToObjectTypeEnum.Add("PumpTransient", COMPDATA.objtypesEnum.objtypePumpTransient)
            ObjectNameToObjectTypeEnum.Add("HexTransient", COMPDATA.objtypesEnum.objtypeHexTransient)
            ObjectNameToObjectTypeEnum.Add("ValveTransient", COMPDATA.objtypesEnum.objtypeValveTransient)
            ObjectNameToObjectTypeEnum.Add("TankTransient", COMPDATA.objtypesEnum.objtypeTankTransient)
            ObjectNameToObjectTypeEnum.Add("PipeRangeSet", COMPDATA.objtypesEnum.objtypePipeRangeSet)
            ObjectNameToObjectTypeEnum.Add("SlurryTransient", COMPDATA.objtypesEnum.objtypeSlurryTransient)
            ObjectNameToObjectTypeEnum.Add("ForceSet", COMPDATA.objtypesEnum.objtypeForceSet)
        Catch ex As Exception
            Stop
        End Try
    End Sub

    Public Function Export() As Boolean

        Dim xlSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim xlBook As Microsoft.Office.Interop.Excel.Workbook

        ' Caches worksheets by name for this run, so items that share a sheet skip the search
        ' through xlBook.Sheets.
        Dim WorkSheetHash As New Hashtable

        Dim bNewFile As Boolean = False

        ' Starts a new Excel instance on each call; the Finally block below quits it and releases
        ' it.
        Dim xlApp As New Microsoft.Office.Interop.Excel.Application

        Dim oValueAndUnits As Tuple(Of Double, String, String)
        ' The folder is joined to the file name with one backslash, so "C:\Excel" and
        ' "Workbook.xls" give "C:\Excel\Workbook.xls".
        Dim sFileName As String = WorkBookPath & "\" & WorkBookFileName

        RaiseEvent StatusMessage("Opening/Creating Excel File...")
        Try

            ' An existing workbook is edited in place and saved later by Close(True). A new one is
            ' flagged so the Finally block saves it under sFileName with SaveAs.
            If IO.File.Exists(sFileName) Then
                xlBook = xlApp.Workbooks.Open(sFileName)
            Else
                xlBook = xlApp.Workbooks.Add
                bNewFile = True
            End If

            ' Every entry in Items is written, in dictionary order, and the Apply flag is not read
            ' here. When two items target the same cell, the later one wins.
            For Each ExportItem As cExcelExportItem In Items.Values
                RaiseEvent StatusMessage("Opening/Creating Worksheet: " & ExportItem.ObjExcelSheet & "...")

                If WorkSheetHash.Contains(ExportItem.ObjExcelSheet) Then
                    xlSheet = WorkSheetHash(ExportItem.ObjExcelSheet)
                Else
                    For Each ws As Microsoft.Office.Interop.Excel.Worksheet In xlBook.Sheets
                        If ws.Name = ExportItem.ObjExcelSheet Then
                            xlSheet = ws
                        End If
                    Next

                    ' If no sheet matched, xlSheet is still Nothing, so a new worksheet is added
                    ' and renamed to the item's sheet name.
                    If xlSheet Is Nothing Then
                        xlSheet = xlBook.Worksheets.Add()
                        xlSheet.Name = ExportItem.ObjExcelSheet
                    End If

                    WorkSheetHash.Add(ExportItem.ObjExcelSheet, xlSheet)
                End If


                RaiseEvent StatusMessage("Setting Values: " & ExportItem.ObjExcelValueCell & ", " & ExportItem.ObjExcelUnitsCell & "...")
                oValueAndUnits = Me.GetValueAndUnits(ExportItem.ObjType, ExportItem.ObjTag, ExportItem.ObjParameter)
                ' A non-empty Item2 means the value fell in the special-output range, so its text
                ' is written in place of the number. The units cell gets Item3 either way, and it
                ' is empty when the units were "None".
                If oValueAndUnits.Item2 = "" Then
                    xlSheet.Range(ExportItem.ObjExcelValueCell).Value2 = oValueAndUnits.Item1
                Else
                    xlSheet.Range(ExportItem.ObjExcelValueCell).Value2 = oValueAndUnits.Item2
                End If
                xlSheet.Range(ExportItem.ObjExcelUnitsCell).Value2 = oValueAndUnits.Item3
                ' Cleared so the next item starts with no sheet, which lets the Nothing test above
                ' detect a name that is not cached.
                xlSheet = Nothing

            Next

            RaiseEvent StatusMessage("Export Succeeded")
            Return True

        Catch ex As Exception
            ' Any failure ends the loop, but values already written stay in the workbook, and the
            ' Finally block still saves and closes it.
            MsgBox(ex.ToString)
            RaiseEvent StatusMessage("Export Failed")
            Return False
        Finally
            ' Creating the folder and saving run even after a failure. Errors here are shown and
            ' assign False to the function result rather than escaping, so the closing and
            ' releasing below still happen.
            Try
                If Not FileIO.FileSystem.DirectoryExists(WorkBookPath) Then
                    FileIO.FileSystem.CreateDirectory(WorkBookPath)
                End If

                If bNewFile Then xlBook.SaveAs(sFileName)

            Catch ex As Exception
                MsgBox(ex.Message)
                Export = False
            End Try

            Try
                If xlBook IsNot Nothing Then xlBook.Close(True)
            Finally
                ' Quit sits in an inner Finally so Excel is asked to exit even when Close throws.
                ' The COM references are then released in sheet, book, application order.
                xlApp.Quit()

                ReleaseObject(xlSheet)
                ReleaseObject(xlBook)
                ReleaseObject(xlApp)
            End Try

        End Try

    End Function

    ''' <summary>
    ''' Calls ReleaseComObject until the wrapper's reference count reaches zero, so the runtime
    ''' holds no references to the Excel object. Any exception, such as one for an object that is
    ''' not a COM wrapper, is swallowed, and a full garbage collection runs on every call.
    ''' </summary>
    Private Sub ReleaseObject(ByVal obj As Object)
        Try
            Do While System.Runtime.InteropServices.Marshal.ReleaseComObject(obj) > 0
            Loop
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Raised at each stage of Export with a short progress text. Handlers run synchronously on the
    ''' exporting thread.
    ''' </summary>
    Friend Delegate Sub StatusMessageEventHandler(msg As String)
    Friend Event StatusMessage As StatusMessageEventHandler

    ''' <summary>
    ''' Returns the value, the special text and the units. Pipe and Junction results come from
    ''' arrays sized so the object's index is the last slot. Summary types pass a single selection
    ''' in TypeArr(1) and read the result from s(1). Units come from the parameter's display-order
    ''' entry with "None" stripped, so a unitless parameter gives an empty string.
    ''' </summary>
    Public Function GetValueAndUnits(ByVal parmType As ExcelForm.ObjTypeEnum, ByVal tag As Integer, ByVal parameter As Integer) As Tuple(Of Double, String, String)
        Dim sOutputUnits As String = ""
        ' Stays Double.MaxValue, with empty units, for any object type not handled below.
        Dim value As Double = Double.MaxValue
        Dim valueString As String = ""
        ' Two slots, so the summary getters can use slot 1 to match the 1-based TypeArr.
        Dim s(1) As Double
        Dim TypeArr(1) As Integer
        Dim index As Integer
        Dim startval As Integer

        Select Case parmType
            Case ExcelForm.ObjTypeEnum.Pipe
                sOutputUnits = COMPDATA.OutputData.DisplayOrderPipe(FindParameter(parameter, COMPDATA.OutputData.DisplayOrderPipe)).OutputDisplayUnits.Replace("None", "")
                index = WORKMOD.PipeIndexFromTag(tag)
                ' The upper bound equals index, so s(index) exists; a pipe at index 4 gets a
                ' five-element array, and its value is read from s(4).
                s = New Double(index) {}
                SolveMod.GetPipeOutputVars(s, parameter, sOutputUnits, index, False, True, -1, False, 3)
                value = s(index)
            Case ExcelForm.ObjTypeEnum.Junction
                sOutputUnits = COMPDATA.OutputData.DisplayOrderJct(FindParameter(parameter, COMPDATA.OutputData.DisplayOrderJct)).OutputDisplayUnits.Replace("None", "")
                index = WORKMOD.JctIndexFromTag(tag)
                s = New Double(index) {}
                SolveMod.GetJctOutputVars(s, parameter, sOutputUnits, index, True, -1, False, 3)
                value = s(index)
            Case ExcelForm.ObjTypeEnum.HexSummary
                sOutputUnits = COMPDATA.OutputData.DisplayOrderHexSum(FindParameter(parameter, COMPDATA.OutputData.DisplayOrderHexSum)).OutputDisplayUnits.Replace("None", "")
                ' The summary getters receive a count of 1 and the junction index in TypeArr(1),
                ' and they return the result in s(1).
                TypeArr(1) = WORKMOD.JctIndexFromTag(tag)
                SolveMod.GetHexSumOutputVars(1, TypeArr, s, parameter, sOutputUnits, 1, True, -1, False)
                value = s(1)
            Case ExcelForm.ObjTypeEnum.PumpSummary
                sOutputUnits = COMPDATA.OutputData.DisplayOrderPumpSum(FindParameter(parameter, COMPDATA.OutputData.DisplayOrderPumpSum)).OutputDisplayUnits.Replace("None", "")
                TypeArr(1) = WORKMOD.JctIndexFromTag(tag)
                startval = 1
                Dim paramToSubmit As GlobalMod.pumpsumOutputEnum = parameter
                SolveMod.GetPumpSumOutputVars(startval, TypeArr, s, paramToSubmit, sOutputUnits, 1, True, True, -1, False)
                parameter = paramToSubmit
                value = s(1)
            Case ExcelForm.ObjTypeEnum.TankSummary
                sOutputUnits = COMPDATA.OutputData.DisplayOrderTankSum(FindParameter(parameter, COMPDATA.OutputData.DisplayOrderTankSum)).OutputDisplayUnits.Replace("None", "")
                TypeArr(1) = WORKMOD.JctIndexFromTag(tag)
                SolveMod.GetTankSumOutputVars(1, TypeArr, s, parameter, sOutputUnits, 1, True, -1, False)
                value = s(1)
            Case ExcelForm.ObjTypeEnum.ValveSummary
                sOutputUnits = COMPDATA.OutputData.DisplayOrderValveSum(FindParameter(parameter, COMPDATA.OutputData.DisplayOrderValveSum)).OutputDisplayUnits.Replace("None", "")
                TypeArr(1) = WORKMOD.JctIndexFromTag(tag)
                SolveMod.GetValveSumOutputVars(1, TypeArr, s, parameter, sOutputUnits, 1, True, -1, False)
                value = s(1)
                'Checking for special values
        End Select
        ' Values at or below the threshold returned by GetSpecialOutputFlags(0, True) get text,
        ' and that text makes Export write words in place of the number.
        If value <= COMMON.GetSpecialOutputFlags(0, True) Then _
            valueString = COMMON.GetSpecialOutputText(value)
        Return New Tuple(Of Double, String, String)(value, valueString, sOutputUnits)
    End Function

    ''' <summary>
    ''' Linear search that returns the first position whose ParamID equals paramid. With no match it
    ''' returns 0, so the first entry's units are used. For ParamIDs 5, 9, 2, a paramid of 9 gives 1
    ''' and a paramid of 7 gives 0.
    ''' </summary>
    Public Function FindParameter(ByVal paramid As Integer, ByVal displayOrder() As COMPDATA.OutputDisplayStruct) As Integer
        Dim k As Integer

        For k = 0 To displayOrder.Length - 1
            If displayOrder(k).ParamID = paramid Then
                Return k
            End If
        Next
        FindParameter = 0
    End Function
    ''' <summary>
    ''' Maps object type names to COMPDATA.objtypesEnum values. The constructor fills it once per
    ''' instance, and, as with any default Dictionary, its keys are case-sensitive.
    ''' </summary>
    Friend ObjectNameToObjectTypeEnum As New Dictionary(Of String, COMPDATA.objtypesEnum)
End Class
