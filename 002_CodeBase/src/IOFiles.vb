Option Strict Off
Option Explicit On

Imports System.Math
Imports Microsoft.Win32

''' <summary>
''' This module reads and writes the project file and the INI file. Every INI writer here rebuilds
''' the whole file through a temporary file. It copies lines up to and including its section header,
''' writes its own keys, skips the old keys up to the next line starting with "[", and copies the
''' rest. Then it copies the temporary file over the INI and deletes it. The first copy loop trims
''' lines, so headers in a file written here carry no surrounding spaces, and the readers' exact
''' header comparisons rely on that.
''' </summary>
Module IOFiles

    'This module stores the procedures for the Input/Output data files

#Region "General File IO Subroutines"


    ''' <summary>
    ''' Returns up to nine lines of the support file, each ending in CRLF, or "" if opening or
    ''' reading failed. Under Resume Next an error does not stop the routine; the Err.Number checks
    ''' decide the result.
    ''' </summary>
    Friend Function Get_DistributorText() As String

        On Error Resume Next

        Dim filPath As String
        Dim filHand As Integer
        Dim tempString As String
        Dim distText As String

        filPath = BuildFilePath("support.fil", 1, 0)
        filHand = FreeFile()
        FileOpen(filHand, filPath, OpenMode.Input)

        distText = ""
        tempString = ""
        Dim lineCount As Integer
        ' A failed open skips the read loop.
        If Err.Number = 0 Then
            lineCount = 0
            Do Until EOF(filHand)
                tempString = LineInput(filHand)
                distText = distText & tempString & vbCrLf
                lineCount += 1
                'If we hit this an error has occured with the users file. This is to avoid a runaway loop.
                If lineCount >= 9 Then Exit Do
            Loop
        End If

        If Err.Number = 0 Then
            Get_DistributorText = distText
        Else
            Get_DistributorText = ""
        End If

        ' Runs on every path, including a failed open.
        FileClose(filHand)

    End Function


    ''' <summary>
    ''' Builds one comma-separated project-file line: type index, name, units, a range code, then
    ''' the values. Example: property 2 of type 5 named Temperature, in K, as two points 300 and
    ''' 400, gives "5,Temperature,K,1,300,400". Values are written with a "." decimal point
    ''' whatever the culture, as ParseAndLoadInProp reads them.
    ''' </summary>
    Friend Function GetInputProps(ByVal inputIndex As Integer) As String

        Dim propVal As Integer
        Dim i As inputmodeEnum
        Dim propIncrement As Double
        Dim propName As String
        Dim propUnits As String
        Dim propIndex As propertyEnum
        Dim aText As String
        Dim propValue1, propValue2 As Double
        Dim inputProp As inputmodeEnum
        Dim inc2 As Double
        Dim units2 As String
        Dim index2 As propertyEnum
        Dim Text2 As String
        Dim value1, value2 As Double

        GetInputProps = String.Empty
        aText = String.Empty
        propVal = 0


        Dim formRef As CPViewMain = MainForm
        Select Case inputIndex
            Case 1
                propIndex = MainForm.Property1Type
                propName = MainForm.Property1Name
                propUnits = MainForm.Property1Units
                propValue1 = MainForm.Property1Value1
                propValue2 = MainForm.Property1Value2
                propIncrement = MainForm.Property1Increment
                propVal = propIndex
                aText = propVal.ToString & "," & propName
                aText &= "," & propUnits.ToString
                i = MainForm.InputMode
                If i = inputmodeEnum.inputmode2ndRange Then
                    aText = aText & "," & (0).ToString & "," & CDecimalWrite(propValue1.ToString)
                    aText = aText & "," & CDecimalWrite(propValue2.ToString) & "," & CDecimalWrite(propIncrement.ToString)
                ElseIf i = inputmodeEnum.inputmodeTwoPoints Then
                    aText = aText & "," & (1).ToString & "," & CDecimalWrite(propValue1.ToString)
                    aText = aText & "," & CDecimalWrite(propValue2.ToString)
                Else
                    aText = aText & "," & (0).ToString & "," & CDecimalWrite(propValue1.ToString)
                End If
            Case 2
                index2 = MainForm.Property2Type
                Text2 = MainForm.Property2Name
                units2 = MainForm.Property2Units
                value1 = MainForm.Property2Value1
                value2 = MainForm.Property2Value2
                inc2 = MainForm.Property2Increment
                propVal = index2
                aText = propVal.ToString & "," & Text2
                aText = aText & "," & units2
                inputProp = MainForm.InputMode
                If inputProp = inputmodeEnum.inputmode2ndRange Then
                    aText = aText & "," & (2).ToString & "," & CDecimalWrite(value1.ToString)
                    aText = aText & "," & CDecimalWrite(value2.ToString) & "," & CDecimalWrite(inc2.ToString)
                ElseIf inputProp = inputmodeEnum.inputmodeTwoPoints Then
                    aText = aText & "," & (1).ToString & "," & CDecimalWrite(value1.ToString)
                    aText = aText & "," & CDecimalWrite(value2.ToString)
                Else
                    aText = aText & "," & (0).ToString & "," & CDecimalWrite(value1.ToString)
                End If
        End Select
        formRef = Nothing

        GetInputProps = aText

    End Function

    Private Sub ParseAndLoadInProp(ByVal propNum As Integer, ByVal dataLine As String)

        Dim scratch As Double
        Dim dataIndex As Integer
        Dim errNum As Integer
        Dim propVal As Integer
        Dim typeRange As Integer
        Dim units As String
        Dim aText As String
        Dim scratch2 As Double
        Dim scratch3 As Double
        Dim sepType As sepTypeEnum

        scratch = 0
        scratch2 = 0
        scratch3 = 0
        propVal = 0
        typeRange = 0
        units = ""
        aText = ""
        dataIndex = 1
        sepType = sepTypeEnum.sepTypeComma
        errNum = 0

        ' Field order must match GetInputProps: type index, name, units, range code, then the
        ' values. Any parse failure jumps to the handler before the form is touched, so the combos
        ' keep their previous selections.
        Call ReadMod.GetIntegerData(dataLine, dataIndex, sepType, propVal, errNum)
        If errNum <> 0 Then GoTo GetInPropError
        ' The second field is the property name as GetInputProps writes it, and it lands in units.
        ' The unit text used for the combo lookup is the third field, which is read into aText.
        ReadMod.GetStringData(dataLine, dataIndex, sepType, units, errNum)
        If errNum <> 0 Then GoTo GetInPropError

        ' For mixture or vapour fraction only the type and name are read. typeRange and scratch
        ' stay 0, so the first value box is set to "0" below.
        If propVal <> propertyEnum.Property_MixtureFraction And propVal <> propertyEnum.Property_VaporFraction Then
            ' A property without units (saturated liquid or vapour) is saved with an empty units
            ' field, which GetStringData reports as -1.
            ReadMod.GetStringData(dataLine, dataIndex, sepType, aText, errNum)
            If errNum > 0 Then GoTo GetInPropError
            ReadMod.GetIntegerData(dataLine, dataIndex, sepType, typeRange, errNum)
            If errNum <> 0 Then GoTo GetInPropError
            If typeRange = 0 Then
                ReadMod.GetSingleData(dataLine, dataIndex, sepType, scratch, errNum)
                If errNum <> 0 Then GoTo GetInPropError
            ElseIf typeRange = 1 Then
                ReadMod.GetSingleData(dataLine, dataIndex, sepType, scratch, errNum)
                If errNum <> 0 Then GoTo GetInPropError
                ReadMod.GetSingleData(dataLine, dataIndex, sepType, scratch2, errNum)
                If errNum <> 0 Then GoTo GetInPropError
            ElseIf typeRange = 2 Then
                ReadMod.GetSingleData(dataLine, dataIndex, sepType, scratch, errNum)
                If errNum <> 0 Then GoTo GetInPropError
                ReadMod.GetSingleData(dataLine, dataIndex, sepType, scratch2, errNum)
                If errNum <> 0 Then GoTo GetInPropError
                ReadMod.GetSingleData(dataLine, dataIndex, sepType, scratch3, errNum)
                If errNum <> 0 Then GoTo GetInPropError
            End If
        End If

        With MainForm
            If propNum = 1 Then
                .CMB_Property1.AFTListSetSelectedItem(propVal)
                'property one
                Call LoadInputStateSelections(2, False)
                Call LoadStateUnits(.CMB_Property1, .CMB_Property1Units)
                Call LoadStateUnits(.CMB_Property2, .CMB_Property2Units)
                ' The unit list has to be reloaded for the newly selected property before the
                ' saved unit text is looked up in it.
                .CMB_Property1Units.SelectedIndex = Find_ComboBox_ListIndex(.CMB_Property1Units, aText)
                If typeRange = 0 Then
                    .TXT_Property1Value1.Text = CStr(scratch)
                ElseIf typeRange = 1 Then
                    .TXT_Property1Value1.Text = CStr(scratch)
                    .TXT_Property1Value2.Text = CStr(scratch2)
                ElseIf typeRange = 2 Then
                    .TXT_Property1Value1.Text = CStr(scratch)
                    .TXT_Property1Value2.Text = CStr(scratch2)
                    .TXT_Property1Inc.Text = CStr(scratch3)
                End If
            ElseIf propNum = 2 Then
                .CMB_Property2.AFTListSetSelectedItem(propVal)
                'property two
                Call LoadInputStateSelections(1, False)
                Call LoadStateUnits(.CMB_Property2, .CMB_Property2Units)
                .CMB_Property2Units.SelectedIndex = Find_ComboBox_ListIndex(.CMB_Property2Units, aText)
                If typeRange = 0 Then
                    .TXT_Property2Value1.Text = CStr(scratch)
                ElseIf typeRange = 1 Then
                    .TXT_Property2Value1.Text = CStr(scratch)
                    .TXT_Property2Value2.Text = CStr(scratch2)
                ElseIf typeRange = 2 Then
                    .TXT_Property2Value1.Text = CStr(scratch)
                    .TXT_Property2Value2.Text = CStr(scratch2)
                    .TXT_Property2Inc.Text = CStr(scratch3)
                End If
            End If
        End With

        Exit Sub
GetInPropError:

        ' Only the first value box is cleared. The second value, the increment and the combos keep
        ' whatever they held.
        If propNum = 1 Then
            MainForm.TXT_Property1Value1.Clear()
        ElseIf propNum = 2 Then
            MainForm.TXT_Property2Value1.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Initialise Printer Set-Up with Microsoft common dialog
    ''' </summary>
    ''' <remarks>This allows you to select paper size and printer from
    ''' the installed printers.</remarks>
    Friend Sub PrintSetupDialog()
        On Error Resume Next

        Dim msgText As String
        Dim dialogSettings As New System.Windows.Forms.PrintDialog()
        Dim StatusResult As DialogResult

        StatusResult = dialogSettings.ShowDialog()

        If StatusResult = DialogResult.Cancel Then
            Exit Sub
        ElseIf StatusResult <> DialogResult.OK Then
            msgText = "An error occurred while attempting to access printer setup."
            MsgBox(msgText, MsgBoxStyle.Critical, AFTAppName)
            Exit Sub
        End If

        Exit Sub

    End Sub

    Friend Sub PrintDialog()

        On Error Resume Next

        Dim msgText As String
        Dim DialogSettings As New System.Windows.Forms.PrintDialog
        Dim StatusResult As DialogResult

        StatusResult = DialogSettings.ShowDialog

        If StatusResult = DialogResult.OK Then
            Cursor.Current = Cursors.Default
        ElseIf StatusResult = DialogResult.Cancel Then
        Else
            msgText = "An error occurred while attempting to print."
            MsgBox(msgText, MsgBoxStyle.Critical, AFTAppName)
        End If

    End Sub

    ''' <summary>
    ''' Uses windows font common dialog to allow the user to select 
    ''' printing font. 
    ''' </summary>
    Friend Sub FontSelectDialog()

        On Error Resume Next

        Dim msgText As String
        Dim FontDialog As New FontDialog
        Dim StatusResult As DialogResult

        ' Limits the sizes offered in the dialog to 6 through 14 points.
        FontDialog.MinSize = 6
        FontDialog.MaxSize = 14
        Dim styleFlags As FontStyle = New FontStyle

        ' Italic and Bold are separate bit flags, so adding them gives the same value as Or.
        If PrintFontItalic = True Then styleFlags += System.Drawing.FontStyle.Italic

        If PrintFontBold = True Then styleFlags += System.Drawing.FontStyle.Bold

        FontDialog.Font = New System.Drawing.Font(PrintFontName, PrintFontSize, styleFlags)
        StatusResult = FontDialog.ShowDialog()

        If StatusResult = DialogResult.Cancel Then
            Exit Sub
        ElseIf StatusResult <> DialogResult.OK Then
            msgText = "An error occurred while retrieving your font."
            MsgBox(msgText, MsgBoxStyle.Critical, AFTAppName)
            Exit Sub
        End If

        PrintFontName = FontDialog.Font.Name
        PrintFontSize = FontDialog.Font.Size
        PrintFontBold = FontDialog.Font.Bold
        PrintFontItalic = FontDialog.Font.Italic

        ' The choice is saved to the INI at once, not at exit.
        Call Write_INI_PrinterFont()


    End Sub

    ''' <summary>
    ''' Updates "CP0.INI" with the printer output font selections.
    ''' </summary>
    ''' <remarks>Called from FontSelectDialog at the time the commonDlg
    ''' function returns. Can alternitively be used via procedures -
    ''' PrintFontBold, PrintFontItalic, PrintFontName, PrintFontSize - 
    ''' by writing to the INI_FileName.</remarks>
    Friend Sub Write_INI_PrinterFont()

        On Error GoTo ErrorOccurred

        Dim filHandTemp As Integer
        Dim filHand As Integer
        Dim filPathTemp As String
        Dim filPath As String
        Dim tempString As String

        filPathTemp = BuildFilePath("fthmtemp.fil", 8, 0)
        filHandTemp = FreeFile()

        FileOpen(filHandTemp, filPathTemp, OpenMode.Output)

        'If file can't be found, then create three headings.
        filPath = INI_FileName
        filHand = FreeFile()
        FileOpen(filHand, filPath, OpenMode.Input)

        tempString = ""

        ' Copies through the section header. If the end is reached without finding it, the header
        ' is appended and the new keys go at the end of the file.
        Do Until tempString = "[Printer Font]" Or EOF(filHand)
            tempString = LineInput(filHand)
            tempString = Trim(tempString)
            PrintLine(filHandTemp, tempString)
        Loop

        If EOF(filHand) = True Then
            PrintLine(filHandTemp, "[Printer Font]")
        End If

        PrintLine(filHandTemp, "Name= " & PrintFontName)
        ' Str puts a leading space before non-negative numbers, hence the Trim.
        ' Read_INI_PrinterFont expects these four keys in this order, directly after the header.
        PrintLine(filHandTemp, "Size= " & Trim(Str(PrintFontSize)))
        PrintLine(filHandTemp, "Italic= " & Trim(Str(PrintFontItalic)))
        PrintLine(filHandTemp, "Bold= " & Trim(Str(PrintFontBold)))

        'Read file lines until we get to the next master file heading.
        tempString = ""
        ' Skips the old keys of this section. The next header line found is written back, then
        ' everything after it is copied.
        Do Until Left(tempString, 1) = "[" Or EOF(filHand)
            tempString = LineInput(filHand)
        Loop
        ' If this section was the last one, nothing follows to copy.
        If EOF(filHand) = True Then GoTo BypassTextCopy
        PrintLine(filHandTemp, tempString)
        tempString = ""
        Do Until EOF(filHand)
            tempString = LineInput(filHand)
            tempString = Trim(tempString)
            PrintLine(filHandTemp, tempString)
        Loop

BypassTextCopy:

        PrintLine(filHandTemp)

        FileClose(filHandTemp)
        FileClose(filHand)

        ' The INI is replaced only after the temporary file is complete and closed. A failure
        ' before this point leaves the INI as it was.
        FileCopy(filPathTemp, INI_FileName)
        Kill(filPathTemp)

        Exit Sub


ErrorOccurred:

        ' Error 53 is file not found. An empty INI is created, and Resume re-runs the statement
        ' that failed (the input open), which then finds an empty file and appends the section.
        ' Any other error discards the temporary file without touching the INI.
        If Err.Number = 53 Then
            'means file is non-existent.
            FileOpen(filHand, INI_FileName, OpenMode.Output)
            FileClose(filHand)
            Resume

        End If

        FileClose(filHandTemp)
        FileClose(filHand)
        Kill(filPathTemp)

    End Sub

    ''' <summary>
    ''' Reads "CP0.INI" with the printer output font selections.
    ''' </summary>
    ''' <remarks>Called from main form any time printer dialogs are opened/
    ''' It is used/available as variables - PrintFontBold, PrintFontItalic, 
    ''' PrintFontName, PrintFontSize - when reading from the INI_FileName in memory.
    ''' </remarks>
    Friend Sub Read_INI_PrinterFont()

        On Error GoTo ErrorOccurred

        Dim filHand As Integer
        Dim filPath As String
        Dim tempString As String

        filPath = INI_FileName
        filHand = FreeFile()
        FileOpen(filHand, filPath, OpenMode.Input)

        tempString = ""

        ' The header comparison is exact and untrimmed.
        Do Until tempString = "[Printer Font]" Or EOF(filHand)
            tempString = LineInput(filHand)
        Loop

        If EOF(filHand) = True Then
            'if EOF section not found then use defaults.
            PrintFontName = "Arial"
            PrintFontSize = 10
            PrintFontBold = False
            PrintFontItalic = False
        Else
            tempString = LineInput(filHand)
            tempString = Trim(tempString)
            ' Each key is checked by prefix, and its value is taken after the key and "=".
            ' Example: "Size= 10" has length 8, so Right(…, 3) gives " 10", which the conversion
            ' accepts. A key out of order jumps to the handler.
            If Left(tempString, 4) <> "Name" Then GoTo ErrorOccurred
            tempString = Right(tempString, Len(tempString) - 5)
            PrintFontName = Trim(tempString)

            tempString = LineInput(filHand)
            tempString = Trim(tempString)
            If Left(tempString, 4) <> "Size" Then GoTo ErrorOccurred
            tempString = Right(tempString, Len(tempString) - 5)
            PrintFontSize = CSingle(tempString, False, False)

            tempString = LineInput(filHand)
            tempString = Trim(tempString)
            If Left(tempString, 6) <> "Italic" Then GoTo ErrorOccurred
            tempString = Right(tempString, Len(tempString) - 7)
            PrintFontItalic = CBoolean(tempString)

            tempString = LineInput(filHand)
            tempString = Trim(tempString)
            If Left(tempString, 4) <> "Bold" Then GoTo ErrorOccurred
            tempString = Right(tempString, Len(tempString) - 5)
            PrintFontBold = CBoolean(tempString)
        End If

        FileClose(filHand)

        Exit Sub

ErrorOccurred:

        ' All four settings go back to defaults here, including any read before the failure.
        Err.Number = 0
        On Error Resume Next

        FileClose(filHand)

        PrintFontName = "Arial"
        PrintFontSize = 10
        PrintFontBold = False
        PrintFontItalic = False


    End Sub

    ''' <summary>
    ''' Reads "CP0.INI" file from the last saved values.
    ''' </summary>
    ''' <param name="sourceType">
    ''' Can be either:
    ''' 0 - To read default presets.
    ''' 1 - To read user preferences.
    ''' </param>
    Friend Sub Read_INI_File(ByVal sourceType As Integer)

        On Error GoTo CouldntReadINI

        'This is just used as a test to see if the file is there.
        Dim filHand As Integer = FreeFile() : FileOpen(filHand, INI_FileName, OpenMode.Input)

        FileClose(filHand)

        ' Both readers take the argument ByRef and turn 1 into 0, so sourceType is already 0 for
        ' the second call. Either value reads the INI.
        Read_INI_UnitPref(sourceType)
        Read_INI_OutputPref(sourceType)

        FileClose(filHand)
        Exit Sub

CouldntReadINI:

        FileClose(filHand)
        Exit Sub

    End Sub

#End Region

    Friend Sub OpenProjectDialog()
        On Error Resume Next

        Dim msgText As String
        Dim dialogSettings As New OpenFileDialog()
        Dim StatusResult As DialogResult
        Dim bl As Boolean

        dialogSettings.Title = "Open"
        dialogSettings.Filter = "Chempak Viewer (*.cpv)|*.cpv|All (*.*)|*.*"
        dialogSettings.DefaultExt = "*.cpv"
        dialogSettings.FileName = "*.cpv"
        dialogSettings.Multiselect = False

        StatusResult = dialogSettings.ShowDialog()
        'Check to see if the user pressed the the cancel button.
        If StatusResult = DialogResult.OK Then

            InitializeProjectObjects()
            'Unload any input files previously open.
            Call NewProject()
            ProjectPathName = dialogSettings.FileName
            ProjectName = dialogSettings.SafeFileName
            ' Strips the extension. "pump.cpv" has its dot at 5, so Substring(0, 4) gives "pump".
            ' With no dot the call raises, and under Resume Next ProjectName keeps the whole file
            ' name.
            ProjectName = ProjectName.Substring(0, InStrRev(ProjectName, ".") - 1)
            bl = False
            OpenBuildFile(bl)
        ElseIf StatusResult = DialogResult.Cancel Then
        Else
            msgText = "An error occurred while opening your project."
            MsgBox(msgText, MsgBoxStyle.Critical, AFTAppName)
        End If

    End Sub

    Friend Sub SaveProjectDialog(Optional ByRef CancelOp As Boolean = False)
        ' The compare is trimmed and case-insensitive. An untitled project goes through Save As so
        ' that a path gets chosen; after a direct save CancelOp is False.
        If UCase(Trim(ProjectName)) <> "UNTITLED" Then
            CancelOp = False
            Cursor.Current = Cursors.WaitCursor
            SaveBuildFile(0, 0, True)
            Cursor.Current = Cursors.Default
        Else
            SaveProjectAsDialog(CancelOp)
        End If

    End Sub

    ''' <summary>
    ''' Writes the header line, a blank line, then [APPLICATION], [INPUT PREFERENCES], [OUTPUT
    ''' PREFERENCES] and [UNIT PREFERENCES]. OpenBuildFile rejects a file whose first line,
    ''' upper-cased, lacks the prefix it checks, so the wording of that line must stay in step with
    ''' that check.
    ''' </summary>
    Friend Sub SaveBuildFile(ByVal SuperFileNum As Integer, ByVal StartingScenarioIndex As Integer, ByVal IncludeChildren As Boolean)

        On Error GoTo BuildFileSaveError

        Dim buildHand As Integer
        Dim i As Integer
        Dim msgText As String

        buildHand = FreeFile()
        ' Output mode replaces an existing file, so an error part way leaves only the lines
        ' written so far.
        FileOpen(buildHand, ProjectPathName, OpenMode.Output)

        PrintLine(buildHand, "AFT Chempak Viewer " & GetAppVersionString(1) & " Input File")
        PrintLine(buildHand)

        'log application

        PrintLine(buildHand, "[APPLICATION]")
        PrintLine(buildHand, "AppName= " & AppName)
        PrintLine(buildHand, "Version= " & AppVersion)
        PrintLine(buildHand)

        PrintLine(buildHand, "[INPUT PREFERENCES]")
        PrintLine(buildHand, "Prop Type= " & CInt(MainForm.InputMode))
        TransferAliasToFluidObject()
        PrintLine(buildHand, "Fluid= " & WorkingFluidObj.BuildData)
        PrintLine(buildHand, "MixtureBasis= " & MixtureBasis)
        PrintLine(buildHand, "Property #1= " & GetInputProps(1))
        PrintLine(buildHand, "Property #2= " & GetInputProps(2))
        PrintLine(buildHand)

        PrintLine(buildHand, "[OUTPUT PREFERENCES]")
        Call SaveOutputPrefs(buildHand)
        PrintLine(buildHand)

        PrintLine(buildHand, "[UNIT PREFERENCES]")
        Call SaveUnitPref(buildHand)
        PrintLine(buildHand)

        FileClose(buildHand)

        ' Set only after every section was written and the file closed.
        ModelSavedFlag = True

        Exit Sub

BuildFileSaveError:

        If Err.Number = 0 Then
            msgText = "An unknown error has occurred during file save to disk."
        Else
            msgText = "The following error has occurred during file save to disk:" & vbCrLf
            msgText = msgText & Space(6) & Err.Description
        End If
        Beep()
        MsgBox(msgText, MsgBoxStyle.Exclamation, AFTAppName)
        FileClose(buildHand)

    End Sub

    Friend Sub SaveProjectAsDialog(Optional ByRef CancelOp As Boolean = False)
        On Error Resume Next

        Dim msgText As String
        Dim dialogSettings As New SaveFileDialog()
        Dim StatusResult As DialogResult

        dialogSettings.Title = "Save As"

        dialogSettings.Filter = "Chempak Viewer (*.cpv)|*.cpv"
        dialogSettings.DefaultExt = "cpv"
        dialogSettings.FileName = "*.cpv"
        If ProjectName <> "Untitled" Then dialogSettings.FileName = ProjectName
        StatusResult = dialogSettings.ShowDialog()
        'Check to see if the user pressed the the cancel button.

        If StatusResult = DialogResult.OK Then
            'run settings to prepare for new input file
            Cursor.Current = Cursors.WaitCursor

            ProjectPathName = dialogSettings.FileName
            ' InStrRev is 1-based, so its result used as a 0-based start lands just after the last
            ' path separator (a backslash on Windows). Example: "C:\work\pump.cpv" has its last "\" at 8,
            ' giving "pump.cpv"; the dot is then at 5, leaving "pump".
            ProjectName = ProjectPathName.Substring(InStrRev(ProjectPathName, System.IO.Path.DirectorySeparatorChar))
            ProjectName = ProjectName.Substring(0, InStrRev(ProjectName, ".") - 1)


            ' The save must come before the recent-file steps. Update_LastFileOnMenus drops
            ' entries whose file does not exist, so the new path has to be on disk already. That
            ' call also compacts the list before Write_INI_LastFiles numbers it.
            Call SaveBuildFile(0, 0, True)

            Call Update_INI_LastFiles()

            Call Update_LastFileOnMenus()

            Call Write_INI_LastFiles()
            Call SetWindowCaption()

            Cursor.Current = Cursors.Default

        ElseIf StatusResult = DialogResult.Cancel Then
            ' Tells the caller the user backed out. CancelOp is left unchanged on other results.
            CancelOp = True
        Else
            msgText = "An error occurred while saving your project."
            MsgBox(msgText, MsgBoxStyle.Exclamation, AFTAppName)
        End If

    End Sub

    ''' <summary>
    ''' Moves ProjectPathName to the front of LastFile and shifts the entries above its old slot
    ''' down by one. Example: with A,B,C,D, reopening C gives C,A,B,D, and a new E gives E,A,B,C
    ''' with D dropped. The path match is exact and case-sensitive.
    ''' </summary>
    Friend Sub Update_INI_LastFiles()

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim i As Integer
        Dim j As Integer
        Dim y As Integer

        If ProjectPathName <> "Untitled" Then
            For i = 0 To LastFile.Count - 1
                If LastFile(i) = ProjectPathName Then Exit For
            Next
            ' When the path is not in the list, the For leaves i at Count. It is clamped to the
            ' last slot, which is the one that gets overwritten.
            If i > LastFile.Count - 1 Then i = LastFile.Count - 1
            For j = i To 1 Step -1
                ' An empty entry is not copied down, so the slot below it keeps its old value.
                If LastFile(j - 1).Length > 0 Then LastFile(j) = LastFile(j - 1)
            Next
            LastFile(0) = ProjectPathName
            'menu strings now on hold until "Update_LastFileOnMenus()"
        End If

    End Sub


    ''' <summary>
    ''' Reads "CP0.INI" file output preferences.
    ''' </summary>
    ''' <param name="SourceType">Set to 0 to read the default output 
    ''' preferences. Set to 1 to read the user preferences.</param>
    ''' <remarks>Reads the "CP0.INI" file output parameters. If 
    ''' "SourceType" is set to 1, or "CP0.INI" files problems are 
    ''' encountered overrides with the default ".FOT" file.</remarks>
    Friend Function Read_INI_OutputPref(ByRef SourceType As Integer) As Boolean

        'Reads user presets file

        On Error GoTo CouldntReadINI

        Dim errLocation As String
        Dim filPath As String
        Dim outputIsRead As Boolean
        Dim filHand As Integer
        Dim byteCount As Long
        Dim s As String

        ' Only the INI is read. 1 is turned into 0, and because the parameter is ByRef the
        ' caller's variable changes with it.
        If SourceType = 1 Then SourceType = 0

TryAgain:

        errLocation = ""
        filHand = -1
        If SourceType = 0 Then
            errLocation = "Opening " & INI_FileName
            filHand = FreeFile()
            FileOpen(filHand, INI_FileName, OpenMode.Input)
        End If

        byteCount = 0
        ' byteCount stays 0 when the heading is not found. False is then returned without loading
        ' defaults, so the current values stay.
        LoadHeadingData(filHand, "[Output Preferences]", byteCount, False)
        If byteCount <> 0 Then
            'go on
        Else
            'not in file
            If SourceType = 0 Then
                FileClose(filHand)
                Return False
            Else
                FileClose(filHand)
                SourceType = 0 'file may be misplaced - use default file
                GoTo TryAgain
            End If
        End If

        'Load the output preference data from the file. If an error exists, do not attempt to reset values just use defaults.
        outputIsRead = False
        ' OutputPrefRead has no handler of its own, so a run-time error there lands in
        ' CouldntReadINI below.
        OutputPrefRead(outputIsRead, errLocation) 'note allRequired = False 

        If errLocation.Length > 0 And outputIsRead = True Then
            'Display error message in GetOutputPrefError
        Else
            'Current preference file found, read, and set. Success.
            FileClose(filHand)
            Return True
        End If

CouldntReadINI:

        ' A failure at end of file is silent and leaves the values as they are. Otherwise the user
        ' is told and the defaults are loaded.
        If Not EOF(filHand) Then
            Beep()
            s = "Error reading " & INI_FileName & " custom output preferences. "
            s &= AppName & " default output preferences were used."
            MsgBox(s, MsgBoxStyle.Exclamation, AFTAppName)
            'Load the defaults if can't find file or, file exists, but is corrupt
            LoadOutputPrefDefaults()
        End If
        FileClose(filHand)

        Return False
    End Function

    Friend Sub OutputPrefRead(ByVal AllRequired As Integer, ByRef ErrLocation As String)


        Dim rowByteNum As Integer
        Dim BadReadError As Integer
        Dim inputLine As String
        Dim paramIndex As Integer
        Dim splitValues As String()
        Dim splitUnits As String()
        Dim shownParameters() As ShownParameter
        Dim currentParam As Integer
        Dim shownIndex As Integer
        Dim unitString As String
        Dim paramCount As Integer
        Dim propIndex As Integer
        Dim shownParam As ShownParameter

        'Property Order
        BadReadError = 0
        inputLine = String.Empty
        rowByteNum = 0
        GetInputLine("Property Order", rowByteNum, inputLine, ErrLocation)
        If AllRequired <> 0 AndAlso rowByteNum = 0 Then GoTo GetOutputPrefError

        splitValues = inputLine.Split(",")

        GetInputLine("Property Units", rowByteNum, inputLine, ErrLocation)
        If AllRequired <> 0 AndAlso rowByteNum = 0 Then GoTo GetOutputPrefError

        splitUnits = inputLine.Split(",")

        ' The upper bound is the longer list's length. Slots 1 to N line up with fields 1 to N,
        ' and slot 0 keeps its default index of 0, so it is skipped.
        ReDim shownParameters(Math.Max(splitValues.Length, splitUnits.Length))

        ' first parameter is count
        paramCount = 0

        ' Order and units are paired by position. Example: order "3,x,7" with units "K,,psia"
        ' gives 3/K, a skipped slot, and 7/psia, so two entries are copied below. Blank or missing
        ' units become EMPTY_VALUE.
        For paramIndex = 1 To CInt(shownParameters.Length - 1)
            Try
                If Not Integer.TryParse(splitValues(paramIndex - 1), propIndex) Then
                    ' We don't know what this is so skip it.
                    shownParameters(paramIndex).PropertyIndex = 0
                    Continue For
                End If
            Catch ex As IndexOutOfRangeException
                shownParameters(paramIndex).PropertyIndex = 0
                Continue For
            End Try
            ' An index that parses but is zero or negative is still counted here, yet it is not
            ' copied below. That leaves default entries at the end of the array.
            paramCount += 1
            Try
                If Not String.IsNullOrWhiteSpace(splitUnits(paramIndex - 1)) Then
                    unitString = splitUnits(paramIndex - 1)
                Else
                    unitString = EMPTY_VALUE
                End If
            Catch ex As IndexOutOfRangeException
                unitString = EMPTY_VALUE
            End Try

            shownParameters(paramIndex).PropertyIndex = propIndex
            shownParameters(paramIndex).Units = unitString
        Next

        ' 1-based like the writer in SaveOutputPrefs; slot 0 is not used.
        ReDim OutputData.ShownParameters(paramCount)

        'move this array to the actual correct data
        currentParam = 1
        For Each shownParam In shownParameters
            If shownParam.PropertyIndex <= 0 Then Continue For

            OutputData.ShownParameters(currentParam) = shownParam
            currentParam += 1
        Next

        ' Digits.
        GetInputLine("Digits", rowByteNum, inputLine, ErrLocation)
        If AllRequired <> 0 AndAlso rowByteNum = 0 Then GoTo GetOutputPrefError
        If Integer.TryParse(inputLine, shownIndex) Then
            OutputData.Digits = shownIndex
        Else
            ' Defaults are 6 digits, no exponential, alignment 0 and a magnitude limit of 6.
            OutputData.Digits = 6
        End If

        ' Use Exponential.
        GetInputLine("Use Exponential", rowByteNum, inputLine, ErrLocation)
        If AllRequired <> 0 AndAlso rowByteNum = 0 Then GoTo GetOutputPrefError
        If Integer.TryParse(inputLine, shownIndex) Then
            OutputData.Exponential = shownIndex
        Else
            OutputData.Exponential = 0
        End If

        ' Column Alignment. 
        GetInputLine("Column Alignment", rowByteNum, inputLine, ErrLocation)
        If AllRequired <> 0 AndAlso rowByteNum = 0 Then GoTo GetOutputPrefError
        If Integer.TryParse(inputLine, shownIndex) Then
            OutputData.DecAlign = shownIndex
        Else
            OutputData.DecAlign = 0
        End If

        ' Magnitude Limit.
        GetInputLine("Magnitude Limit", rowByteNum, inputLine, ErrLocation)
        If AllRequired <> 0 AndAlso rowByteNum = 0 Then GoTo GetOutputPrefError
        If Integer.TryParse(inputLine, shownIndex) Then
            OutputData.Limit = shownIndex
        Else
            OutputData.Limit = 6
        End If

        ' ShortNames. 
        GetInputLine("Use Short Names", rowByteNum, inputLine, ErrLocation)
        If AllRequired <> 0 AndAlso rowByteNum = 0 Then GoTo GetOutputPrefError

        splitValues = inputLine.Split(",")
        ' Each pair key needs exactly two fields. Otherwise both halves take their defaults.
        If splitValues.Length = 2 Then
            If Integer.TryParse(splitValues(0), shownIndex) Then
                OutputData.ShortNames(0) = shownIndex
            Else
                OutputData.ShortNames(0) = 0
            End If
            If Integer.TryParse(splitValues(1), shownIndex) Then
                OutputData.ShortNames(1) = shownIndex
            Else
                OutputData.ShortNames(1) = 0
            End If
        Else
            OutputData.ShortNames(0) = 0
            OutputData.ShortNames(1) = 0
        End If

        ' WrapHeader. 
        GetInputLine("Wrap Headers", rowByteNum, inputLine, ErrLocation)
        If AllRequired <> 0 AndAlso rowByteNum = 0 Then GoTo GetOutputPrefError

        splitValues = inputLine.Split(",")
        If splitValues.Length = 2 Then
            If Integer.TryParse(splitValues(0), shownIndex) Then
                OutputData.WrapHeaders(0) = shownIndex
            Else
                OutputData.WrapHeaders(0) = 0
            End If
            If Integer.TryParse(splitValues(1), shownIndex) Then
                OutputData.WrapHeaders(1) = shownIndex
            Else
                OutputData.WrapHeaders(1) = 1
            End If
        Else
            OutputData.WrapHeaders(0) = 0
            OutputData.WrapHeaders(1) = 1
        End If

        ' Row Col Order. 
        GetInputLine("Row Col Order", rowByteNum, inputLine, ErrLocation)
        If AllRequired <> 0 AndAlso rowByteNum = 0 Then GoTo GetOutputPrefError

        splitValues = inputLine.Split(",")
        If splitValues.Length = 2 Then
            If Integer.TryParse(splitValues(0), shownIndex) Then
                OutputData.RowColOrder(0) = CType(shownIndex, rowcolEnum)
            Else
                OutputData.RowColOrder(0) = rowcolEnum.rowcolColData
            End If
            If Integer.TryParse(splitValues(1), shownIndex) Then
                OutputData.RowColOrder(1) = CType(shownIndex, rowcolEnum)
            Else
                OutputData.RowColOrder(1) = rowcolEnum.rowcolRowData
            End If
        Else
            OutputData.RowColOrder(0) = rowcolEnum.rowcolColData
            OutputData.RowColOrder(1) = rowcolEnum.rowcolRowData
        End If

        ' Not on an Integer is bitwise here as well. Only an AllRequired of -1 keeps ErrLocation;
        ' 0 or 1 clear it.
        If Not AllRequired Then ErrLocation = ""

        Exit Sub

GetOutputPrefError:

    End Sub

    Friend Sub InputPrefRead(ByVal AllRequired As Integer, ByRef ErrLocation As String)

        'input file preferences

        Dim inputLine As String
        Dim byteCount As Long

        inputLine = String.Empty
        byteCount = 0

        ErrLocation = ""

        Call ReadMod.GetInputLine("Prop Type", byteCount, inputLine, ErrLocation)
        ' A missing Prop Type means input mode 0.
        If byteCount = 0 Then inputLine = "0"
        With MainForm
            .InputMode = CInt(inputLine)
        End With

        ' Default 1. The fluid's own fraction type below overrides it whenever a fluid line is
        ' present.
        MixtureBasis = 1
        Call ReadMod.GetInputLine("Mixture Basis", byteCount, inputLine, ErrLocation)
        If Len(ErrLocation) = 0 Then
            MixtureBasis = CInteger(inputLine)
        Else
            ErrLocation = ""
        End If

        Call ReadMod.GetInputLine("Fluid", byteCount, inputLine, ErrLocation)
        If (byteCount > 0) Then
            WorkingFluidObj = Nothing
            WorkingFluidObj = New CFluid
            WorkingFluidObj.ParseData(inputLine)
            MixtureBasis = WorkingFluidObj.MixtureFractionType
            LoadChempakIntoTree()
        Else
            ' Stops before the properties are read. OpenBuildFile treats the nonempty ErrLocation
            ' as a failed load.
            ErrLocation = "No input fluid specified."
            Exit Sub
        End If

        Call ReadMod.GetInputLine("Property #1", byteCount, inputLine, ErrLocation)
        If byteCount > 0 Then
            ParseAndLoadInProp(1, inputLine)
        End If

        Call ReadMod.GetInputLine("Property #2", byteCount, inputLine, ErrLocation)
        If byteCount > 0 Then
            ParseAndLoadInProp(2, inputLine)
        End If

        ' Not on an Integer is bitwise. Not 0 and Not 1 are both nonzero, so either one clears
        ' ErrLocation; only -1 (a Boolean True passed in) keeps it. OpenBuildFile passes False, so
        ' only the missing-fluid exit above returns a message.
        If Not AllRequired Then ErrLocation = ""

    End Sub

    ''' <summary>
    ''' Writes the output file default "CP0.INI"
    ''' </summary>
    ''' <remarks>This subroutine was created for the situations
    ''' where a temporary file was not required.</remarks>
    Friend Sub Write_INI_UnitPref()

        On Error GoTo ErrorOccurred

        Dim filHandTemp As Integer
        Dim filHand As Integer
        Dim filPathTemp As String
        Dim filPath As String
        Dim errMsg As String

        filPathTemp = BuildFilePath("fthmtemp.fil", 8, 0)
        filHandTemp = FreeFile()

        FileOpen(filHandTemp, filPathTemp, OpenMode.Output)

        'If file can't be found, then create three headings.
        filPath = INI_FileName
        filHand = FreeFile()
        FileOpen(filHand, filPath, OpenMode.Input)

        ' The header must match exactly after trimming.
        Dim tempString = ""

        Do Until tempString = "[Unit Preferences]" Or EOF(filHand)
            tempString = LineInput(filHand)
            tempString = Trim(tempString)
            PrintLine(filHandTemp, tempString)
        Loop

        If EOF(filHand) = True Then
            PrintLine(filHandTemp, "[Unit Preferences]")
        End If

        SaveUnitPref(filHandTemp)

        'Read file lines until we get to the next master file heading.
        tempString = ""
        Do Until Left(tempString, 1) = "[" Or EOF(filHand)
            tempString = LineInput(filHand)
        Loop
        If EOF(filHand) = True Then GoTo BypassTextCopy
        PrintLine(filHandTemp, tempString)
        tempString = ""
        Do Until EOF(filHand)
            tempString = LineInput(filHand)
            tempString = Trim(tempString)
            PrintLine(filHandTemp, tempString)
        Loop

BypassTextCopy:

        PrintLine(filHandTemp)

        FileClose(filHandTemp)
        FileClose(filHand)

        FileCopy(filPathTemp, INI_FileName)
        Kill(filPathTemp)

        Exit Sub

ErrorOccurred:

        FileClose(filHand)

        ' filHand was closed above, and its number is reused to create an empty INI. Resume then
        ' retries the input open while the temporary file stays open.
        If Err.Number = 53 Then
            'means file is non-existent.
            FileOpen(filHand, INI_FileName, OpenMode.Output)
            FileClose(filHand)
            Resume
        End If

        errMsg = "Error updating initialization file. User updates not made."
        MsgBox(errMsg, MsgBoxStyle.Information, AFTAppName)

        FileClose(filHandTemp)
        FileClose(filHand)
        Kill(filPathTemp)


    End Sub

    Friend Sub SaveUnitPref(ByVal FileNum As Integer)

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        PrintLine(FileNum, "Unit System= " & CStr(ParameterData.UnitSystem))

        Print(FileNum, "Preferred Units= ")
        ' Writes 38 entries, indices 0 to 37, separated by commas with no trailing comma.
        ' UnitPrefRead checks the same 38 indices.
        For i As Integer = 0 To 37
            Print(FileNum, ParameterData.PreferredUnits(i))
            If i < 37 Then Print(FileNum, ",")
        Next

        ' Print does not end the line, so the CRLF is written explicitly.
        Print(FileNum, vbCrLf)

        'write units constants.
        WriteUnitConfig(FileNum)

        PrintLine(FileNum, "Atmospheric Pressure= " & CStr(ParameterData.AtmosphericPressure) & "," & ParameterData.AtmosphericPressureUnits)

    End Sub

    ''' <summary>
    ''' Reads the "CP0.INI" file.
    ''' </summary>
    ''' <param name="sourceType">Can be either 0 for Default or 1 for User tags.
    ''' default settings if variables not found.</param>
    Friend Function Read_INI_UnitPref(ByRef SourceType As Integer) As Boolean


        Dim rowByteNum As Long
        Dim filHand As Integer
        Dim errLocation As String
        Dim dispMsg As String
        Dim filPath As String
        Dim UnitsIsRead As Integer

        dispMsg = ""
        errLocation = ""



        On Error GoTo CouldntReadINI

        If SourceType = 1 Then SourceType = 0
        'Now open user presets file and try to find the section.
TryAgain:

        If SourceType = 0 Then  'Always default to defaults.
            errLocation = "Opening " & INI_FileName

            'load defaults
            LoadUnitPrefDefaults()

            filHand = FreeFile()
            FileOpen(filHand, INI_FileName, OpenMode.Input)
        End If

        'Look for proper heading.
        LoadHeadingData(filHand, "[Unit Preferences]", rowByteNum, False)
        ' When the heading is missing, False is returned with the defaults already in place.
        If rowByteNum = 0 Then
            'not in file
            If SourceType = 0 Then
                FileClose(filHand)
                Return False
            Else
                FileClose(filHand)
                SourceType = 0 'file may be misplaced - use default file
                GoTo TryAgain
            End If
        End If

        'Load the unit preference data from the file. If an error exists, do not attempt to reset values just use defaults.
        UnitsIsRead = 0
        ' UnitPrefRead resets errLocation first and, with AllRequired 0, clears it at the end. A
        ' normal return therefore takes the success branch.
        UnitPrefRead(UnitsIsRead, errLocation) 'Note setting AllRequired = False.
        If Len(errLocation) > 0 Then
            'Display error message in GetUnitPrefError
        Else
            'Current preference file found, read, and set. Success.
            FileClose(filHand)
            Return True
        End If

CouldntReadINI:

        ' The message appears only when the failure is not at end of file. Defaults are reloaded
        ' either way, replacing any values read before the failure.
        If Not EOF(filHand) Then
            dispMsg = "Error reading " & INI_FileName & " custom unit preferences. "
            dispMsg = dispMsg & AppName & " default unit preferences were used."
            If Len(errLocation) > 0 Then
                dispMsg = dispMsg & vbCrLf & errLocation
            End If
            Beep()
            MsgBox(dispMsg, MsgBoxStyle.Exclamation, AFTAppName)
        End If

        'Load the defaults if can't find file or, file exists, but is corrupt
        LoadUnitPrefDefaults()
        FileClose(filHand)
        Return False


    End Function

    Friend Sub UnitPrefRead(ByVal AllRequired As Integer, ByRef ErrLocation As String)


        Dim inputLine As String
        Dim i As Integer
        Dim UnitSysErr As Integer
        Dim PropertyIndex As Integer
        Dim SaveLine As String
        Dim rowByteNum As Long
        Dim SaveInt As Integer
        Dim UnitNum As Integer
        Dim ind As Integer
        Dim PropName As String
        Dim GotError As Boolean
        Dim ItemNum As Integer
        Dim globalErrString As String
        Dim inputUnits As String


        inputLine = String.Empty

        rowByteNum = 0
        ErrLocation = ""
        ' Unit System is read first because GetDefaultUnits below uses it when replacing preferred
        ' units that do not fit their family.
        Call ReadMod.GetInputLine("Unit System", rowByteNum, inputLine, ErrLocation)
        If (rowByteNum = 0) And (AllRequired <> 0) Then GoTo GetUnitPrefError
        If rowByteNum > 0 Then
            ParameterData.UnitSystem = CInteger(inputLine)
        End If

        Call ReadMod.GetInputLine("Preferred Units", rowByteNum, inputLine, ErrLocation)
        If (rowByteNum = 0) And (AllRequired <> 0) Then GoTo GetUnitPrefError
        If rowByteNum > 0 Then
            'split the units line into it's individual parts
            ErrLocation = "Preferred Units"
            GetStringArray(inputLine, 0, 38, ParameterData.PreferredUnits, UnitSysErr, ErrLocation)
            ' test if we have the correct unit data
            If UnitSysErr > 0 Then GoTo GetUnitPrefError
            ' All 38 entries, 0 to 37, are checked. A unit outside its family is replaced by the
            ' unit system's default.
            For ItemNum = 0 To 37
                If Not IsUnitsInFamily(ItemNum, ParameterData.PreferredUnits(ItemNum)) Then
                    ParameterData.PreferredUnits(ItemNum) = GetDefaultUnits(ItemNum, ParameterData.UnitSystem)
                End If
            Next
        End If

        'read in units constants data.
        ReadUnitConfig(ErrLocation)

        Call ReadMod.GetInputLine("Atmospheric Pressure", rowByteNum, inputLine, ErrLocation)
        If (rowByteNum = 0) And (AllRequired <> 0) Then GoTo GetUnitPrefError
        If rowByteNum > 0 Then
            ErrLocation = "Atmospheric Pressure"
            ReadMod.SplitValueAndUnits(inputLine, ParameterData.AtmosphericPressure, ParameterData.AtmosphericPressureUnits, ErrLocation)
            If Len(ErrLocation) > 0 Then GoTo GetUnitPrefError

            ' A box left empty is saved with EMPTY_VALUE units and stands for the standard pressure.
            If ParameterData.AtmosphericPressureUnits = EMPTY_VALUE Then
                ParameterData.PAtmPSIA = 14.7
            Else
                ParameterData.PAtmPSIA = ConvertPressure(ParameterData.AtmosphericPressure, ParameterData.AtmosphericPressureUnits, "psia")
            End If

        Else
            ParameterData.PAtmPSIA = 14.7 'standard if not in initialization file
        End If

        ' Not on an Integer is bitwise. Only an AllRequired of -1 keeps ErrLocation; 0 or 1 clear
        ' it.
        If Not AllRequired Then ErrLocation = ""

        Exit Sub

GetUnitPrefError:

    End Sub

    ''' <summary>
    ''' No error handler. A missing INI raises from the test open to the caller before anything is
    ''' read.
    ''' </summary>
    Friend Sub ReadApplicationInitializationFile()

        'This is just used as a test to see if the file is there.
        Dim filHand As Integer
        filHand = FreeFile()
        'new file method
        FileOpen(filHand, INI_FileName, OpenMode.Input)

        FileClose(filHand)

        ' Last files come first. Read_INI_LastFiles refreshes the menus and may change the current
        ' directory.
        Call Read_INI_LastFiles() 'Reads last files.

        Call Read_INI_PrinterFont() 'Reads printer font.

        FileClose(filHand)

    End Sub


    '**************************************[LAST FILES]********************************************
    '*
    '* These lines manage the Last Files heading in the "CP0.INI" file. Th last four input file 
    '* names and locations are cataloged and placed at equal intervals in memory.  Files 1-4 are 
    '* named accordingly and placed in respective places for use in displaying those files as well 
    '* as their locations.  When a file is opened thru the application, the file name and path is 
    '* replace file 1 in memory from 1 thru 3 which gets shifted into files 2 thru 4.  The array 
    '* indices are set up for both read and write capability. 
    '*
    '****************************************************************************************************

    Friend Sub Read_INI_LastFiles()

        ' No error handler. Reading past the end of the file raises to the caller; the writer
        ' always puts LastWorkingDir after the entries.
        Dim filHand As Integer
        Dim filPath As String
        Dim tempString As String
        Dim i As Integer
        Dim j As Integer

        filPath = INI_FileName
        filHand = FreeFile()
        FileOpen(filHand, filPath, OpenMode.Input)

        tempString = ""
        '------------ look for Last Files section -----------------------
        Do Until tempString = "[Last Files]" Or EOF(filHand)
            tempString = LineInput(filHand)
        Loop

        'Clear all last file entries before reading them
        For i = 0 To LastFile.Count - 1
            LastFile(i) = ""
        Next

        If EOF(filHand) = True Then GoTo ReadLastFilesExit

        tempString = LineInput(filHand)
        tempString = Trim(tempString)

        'loop thru the ini file setting last known files
        'into memory by their index.
        For i = 0 To LastFile.Count - 1
            ' Entries must be numbered 1, 2, … in order, with one-digit numbers. A line that does
            ' not match stops all later entries from matching, because tempString is not advanced.
            ' Example: "2=C:\a.cpv" at i=1 keeps everything after the first two characters.
            If Left(tempString, 1) = (i + 1).ToString() Then
                tempString = Right(tempString, tempString.Length - 2)
                LastFile(i) = tempString
                tempString = LineInput(filHand)
                tempString = Trim(tempString)
            End If
        Next i

        If Left(tempString, 14) = "LastWorkingDir" Then
            tempString = Trim(RightX(tempString, 15))
            If System.IO.Directory.Exists(tempString) Then
                'change to last working directory
                Environment.CurrentDirectory = tempString

            Else
                MsgBox("Could not find last working directory: " & tempString, MsgBoxStyle.Exclamation, AFTAppName)
            End If

        End If

ReadLastFilesExit:
        FileClose(filHand)

        Update_LastFileOnMenus()

    End Sub

    'This gets called from both file open and file save as procedures
    'as well as upon startup through the above function.
    Friend Sub Update_LastFileOnMenus()

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim tempString As String
        Dim tempLen As Integer
        Dim dSpace As Long
        Dim tempLine1 As String
        Dim i As Integer
        Dim lastIndex As Integer
        Dim strFrspe As String
        Dim strPath As String

        tempString = Left(ProjectDir, 1) 'Drive Letter

        'find the free space on current drive
        Dim di As System.IO.DriveInfo = My.Computer.FileSystem.GetDriveInfo(GetDrive(Environment.CurrentDirectory))

        i = 0
        lastIndex = LastFile.Count - 1
        ' Compacts LastFile in place. An empty or missing entry is removed by shifting the rest
        ' down and shrinking lastIndex. i is not advanced, so the entry shifted in is checked
        ' next; i advances only when a menu item is set.
        Do While i <= lastIndex

            If Len(LastFile(i)) = 0 OrElse Not FileExists(LastFile(i)) Then
                'if file doesn't exist clear it from path array
                For j As Integer = i To lastIndex - 1
                    'shift all items above removed file down 1 element in the array
                    LastFile(j) = LastFile(j + 1)
                Next
                'clear the last item of our list
                LastFile(lastIndex) = ""
                'decrease count of files to check
                lastIndex -= 1
            Else
                tempLen = Len(LastFile(i))
                Do
                    'reads the file name without the directory
                    If tempLen = 0 OrElse Mid(LastFile(i), tempLen, 1) = System.IO.Path.DirectorySeparatorChar Then Exit Do
                    tempLen = tempLen - 1
                Loop

                ' Example: "C:\work\pump.cpv" has its last "\" at 8, so the item reads "&1 -
                ' pump.cpv (C:\work\pump.cpv)". The & makes the number the access key.
                If tempLen > 0 Then
                    'if there is a path
                    'read file name without it's path
                    MainForm(i) = "&" & (i + 1).ToString & " - " & _
                        Right(LastFile(i), LastFile(i).Length - tempLen) & " (" & LastFile(i) & ")"

                    MainForm.ShowRecentFile(i)
                    i += 1

                End If
            End If
        Loop

    End Sub

    Friend Sub Write_INI_LastFiles()
        'Writes users file paths in CP0.INI.

        On Error GoTo BuildFileSaveError

        Dim filHandTemp As Integer
        Dim filHand As Integer
        Dim filPathTemp As String
        Dim filPath As String
        Dim tempString As String
        Dim msgText As String
        Dim i As Integer

        filPathTemp = BuildFilePath("fthmtemp.fil", 8, 0)
        filHandTemp = FreeFile()

        FileOpen(filHandTemp, filPathTemp, OpenMode.Output)

        filPath = INI_FileName
        filHand = FreeFile()
        FileOpen(filHand, filPath, OpenMode.Input)

        tempString = ""
        Do Until tempString = "[Last Files]" Or EOF(filHand)
            tempString = LineInput(filHand)
            tempString = Trim(tempString)
            PrintLine(filHandTemp, tempString)
        Loop

        If EOF(filHand) = True Then
            PrintLine(filHandTemp, "[Last Files]")
        End If

        'loop thru the LastFiles array.
        For i = 0 To LastFile.Count - 1
            ' Empty entries are skipped, but the others keep their own number, and
            ' Read_INI_LastFiles stops at any gap. SaveProjectAsDialog and OpenBuildFile run
            ' Update_LastFileOnMenus first, which compacts the list.
            If LastFile(i).Length > 0 Then PrintLine(filHandTemp, (i + 1).ToString() & "=" & LastFile(i))
        Next

        ' Read_INI_LastFiles expects this key on the line after the last entry.
        PrintLine(filHandTemp, "LastWorkingDir=" & Trim(CurDir()))

        PrintLine(filHandTemp)

        'Read file lines until we get to the next master file heading.
        tempString = ""
        Do Until Left(tempString, 1) = "[" Or EOF(filHand)
            tempString = LineInput(filHand)
        Loop
        If EOF(filHand) = True Then GoTo BypassTextCopy
        PrintLine(filHandTemp, tempString)
        tempString = ""
        Do Until EOF(filHand)
            tempString = LineInput(filHand)
            tempString = Trim(tempString)
            PrintLine(filHandTemp, tempString)
        Loop

BypassTextCopy:

        FileClose(filHandTemp)
        FileClose(filHand)

        FileCopy(filPathTemp, INI_FileName)
        Kill(filPathTemp)

        Exit Sub


BuildFileSaveError:

        FileClose(filHand)

        If Err.Number = 53 Then
            'means file is non-existent.
            FileOpen(filHand, INI_FileName, OpenMode.Output)
            FileClose(filHand)
            Resume
        End If

        msgText = "Error updating initialization file. User updates not made."
        MsgBox(msgText, MsgBoxStyle.Information, AFTAppName)

        FileClose(filHandTemp)
        FileClose(filHand)
        Err.Number = 0
        On Error Resume Next
        ' The temporary file may not exist if the failure came before it was created.
        If FileExists(filPathTemp) Then Kill(filPathTemp)

    End Sub

    'Can be called for adding more procs.
    Friend Sub Update_INI_Data()
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Call Write_INI_LastFiles()
        'Add other procedures to write to INI file here.

    End Sub

    '**************************************[OUTPUT PREFERENCES]************************************
    '*
    '* This function writes the output preferences heading in the "CP0.INI" file.
    '*
    '****************************************************************************************************

    Friend Sub Write_INI_OutputPref()

        On Error GoTo BuildFileSaveError

        Dim filPathTemp As String
        Dim filHandTemp As Integer
        Dim filPath As String
        Dim filHand As Integer
        Dim tempString As String
        Dim msgText As String

        filPathTemp = BuildFilePath("fthmtemp.fil", 8, 0)
        filHandTemp = FreeFile()

        FileOpen(filHandTemp, filPathTemp, OpenMode.Output)

        filPath = INI_FileName
        filHand = FreeFile()
        FileOpen(filHand, filPath, OpenMode.Input)

        tempString = ""
        Do Until tempString = "[Output Preferences]" Or EOF(filHand)
            tempString = LineInput(filHand)
            tempString = Trim(tempString)
            PrintLine(filHandTemp, tempString)
        Loop

        If EOF(filHand) = True Then
            PrintLine(filHandTemp, "[Output Preferences]")
        End If

        Call SaveOutputPrefs(filHandTemp)

        'Read file lines until we get to the next master file heading.
        tempString = ""
        Do Until Left(tempString, 1) = "[" Or EOF(filHand)
            tempString = LineInput(filHand)
        Loop
        If EOF(filHand) = True Then GoTo BypassTextCopy
        PrintLine(filHandTemp, tempString)
        tempString = ""
        Do Until EOF(filHand)
            tempString = LineInput(filHand)
            tempString = Trim(tempString)
            PrintLine(filHandTemp, tempString)
        Loop

BypassTextCopy:

        PrintLine(filHandTemp)

        FileClose(filHandTemp)
        FileClose(filHand)

        FileCopy(filPathTemp, INI_FileName)
        Kill(filPathTemp)

        Exit Sub

BuildFileSaveError:

        FileClose(filHand)

        If Err.Number = 53 Then
            'means file is non-existent.
            FileOpen(filHand, INI_FileName, OpenMode.Output)
            FileClose(filHand)
            Resume
        End If

        msgText = "Error updating initialization file. User updates not made."
        MsgBox(msgText, MsgBoxStyle.Information, AFTAppName)

        FileClose(filHandTemp)
        FileClose(filHand)
        Kill(filPathTemp)

    End Sub

    Friend Sub SaveOutputPrefs(ByVal fileNum As Integer)

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim i As Integer

        'shown parameter data
        Print(fileNum, "Property Order= ")
        ' The arrays are 1-based, and slot 0 is never written. Str adds a leading space for
        ' non-negative values, which Trim removes.
        For i = 1 To CInt(OutputData.ShownParameters.Length - 1)
            If i > 1 Then Print(fileNum, ",")
            Print(fileNum, Trim(Str(OutputData.ShownParameters(i).PropertyIndex)))
        Next
        ' Print does not end the line, so the CRLF is written explicitly.
        Print(fileNum, vbCrLf)

        Print(fileNum, "Property Units= ")
        For i = 1 To CInt(OutputData.ShownParameters.Length - 1)
            If i > 1 Then Print(fileNum, ",")
            ' Blank units are written as EMPTY_VALUE so every position has a token. OutputPrefRead
            ' pairs order and units by position.
            If String.IsNullOrWhiteSpace(OutputData.ShownParameters(i).Units) Then
                Print(fileNum, EMPTY_VALUE)
            Else
                Print(fileNum, OutputData.ShownParameters(i).Units)
            End If
        Next
        Print(fileNum, vbCrLf)


        PrintLine(fileNum, "Digits= " & CStr(OutputData.Digits))

        PrintLine(fileNum, "Use Exponential= " & CStr(OutputData.Exponential))

        PrintLine(fileNum, "Column Alignment= " & CStr(OutputData.DecAlign))

        PrintLine(fileNum, "Magnitude Limit= " & CStr(OutputData.Limit))

        PrintLine(fileNum, "Use Short Names= " & CStr(OutputData.ShortNames(0)) & "," & CStr(OutputData.ShortNames(1)))

        PrintLine(fileNum, "Wrap Headers= " & CStr(OutputData.WrapHeaders(0)) & "," & CStr(OutputData.WrapHeaders(1)))

        PrintLine(fileNum, "Row Col Order= " & CStr(CInt(OutputData.RowColOrder(0))) & "," & CStr(CInt(OutputData.RowColOrder(1))))

    End Sub


    ''' <returns>True if the program can quit, False otherwise.</returns>
    Friend Function Quit(Optional ByVal checkIsAtStartup As Boolean = False, Optional ByVal showMsgBox As Boolean = True) As Boolean

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ' At startup the INI is not rewritten, no user is removed from the log and ClearAppObjects
        ' is not called; only the single call below runs.
        If checkIsAtStartup = False Then
            If CancelAction(showMsgBox) Then Return False
            Cursor.Current = Cursors.WaitCursor
            Call Update_INI_Data()
            If LogUsersToFile Then Call RemoveCurrentUser(logfileTypeEnum.logfileApp)
        End If
        'cleanup memory.
        If checkIsAtStartup = False Then
            ClearAppObjects()
        Else
            Call EndCrypKey()
        End If

        Return True
    End Function

    Friend Sub INIControlsRead(ByVal allRequired As Integer, ByRef errLocation As String)

        On Error GoTo GetINIError

        'Standard read values.
        Dim rowByteNum As Long = 0
        Dim inputLine As String
        inputLine = String.Empty
        errLocation = ""

        Call ReadMod.GetInputLine("EXE_Mode", rowByteNum, inputLine, errLocation)
        If rowByteNum > 0 Then
            ' Val lets "1" or "0" through. EXE_Mode decides whether many routines in this module
            ' swallow errors with Resume Next.
            EXE_Mode = CBool(Val(inputLine))
        End If

        Call ReadMod.GetInputLine("LogUsersToFile", rowByteNum, inputLine, errLocation)
        If rowByteNum > 0 Then
            LogUsersToFile = CBool(inputLine)
        End If

        Exit Sub

' An error leaves the values as they are, normally the defaults loaded by Read_INI_INIControls.
GetINIError:


    End Sub

    Friend Sub Read_INI_INIControls()

        On Error GoTo CouldntReadINI

        Dim errLocation As String
        Dim dispMsg As String
        ' filPath holds a message, not a path. INIControlsRead clears it when it starts.
        Dim filPath As String = "Opening " & INI_FileName
        Dim filHand As Integer = FreeFile()
        Dim rowByteNum As Long
        Dim tResult As Boolean

        FileOpen(filHand, INI_FileName, OpenMode.Input)

        'look for proper heading
        LoadHeadingData(filHand, "[INI Controls]", rowByteNum, False) 'rowByteNum gets set here.

        ' With no heading there is no Exit Sub. Control falls into CouldntReadINI, which loads
        ' defaults and shows a message only when the file is not at its end.
        If rowByteNum = 0 Then
            If EOF(filHand) Then
            End If
        Else
            tResult = False
            'load defaults

            LoadINIControlDefaults()

            INIControlsRead(tResult, filPath)

            FileClose(filHand)

            Exit Sub

        End If


CouldntReadINI:
        LoadINIControlDefaults()

        If EOF(filHand) Then
        Else
            dispMsg = "Error reading " & INI_FileName & " [INI Controls] section."
            dispMsg = dispMsg & AppName & " default parameters were used."
            If (filPath.Length > 0) Then
                dispMsg &= (vbCrLf & filPath)
            End If

            Beep()
            MsgBox(dispMsg, MsgBoxStyle.Exclamation, AFTAppName)
        End If
        'close file.
        FileClose(filHand)

    End Sub

    Friend Sub ClearAppObjects()

        Call EndCrypKey()

        elEnd()

        ' ElseIf chain: at most one logout runs, even when several modes use the USB key.
        If ProtectionMode = protectmodeEnum.protectmodeUSBKey Then
            LogOutFromUSBKey()
        ElseIf ProtectionModeGSC = protectmodeEnum.protectmodeUSBKey Or ProtectionModeSSL = protectmodeEnum.protectmodeUSBKey Or _
        ProtectionModeXTS = protectmodeEnum.protectmodeUSBKey Or ProtectionModeAPS = protectmodeEnum.protectmodeUSBKey Or _
        ProtectionModeANS = protectmodeEnum.protectmodeUSBKey Then
            LogOutFromUSBKey()
        ElseIf ChempakProtectionMode = protectmodeEnum.protectmodeUSBKey Then
            LogOutFromUSBKey()
        End If

        PropOutputParams = Nothing

        UnitFamily = Nothing

        PathObj = Nothing

    End Sub

    Friend Function FindAppDir(ByVal appName As String) As String

        Dim buf As String
        Dim value As String
        Dim appKey As String

        ' Outside EXE mode the base directory is used. It ends with a separator, which is cut off
        ' to match the registry form below.
        If EXE_Mode = False Then
            Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
            Return dir.Substring(0, dir.Length - 1)
        End If

        value = "InstallFolder"
        'Installfolder is the default entry created during installation
        If Environment.Is64BitOperatingSystem And Not Environment.Is64BitProcess Then
            appKey = "HKEY_LOCAL_MACHINE\SOFTWARE\WOW6432Node\BrimeRia\" & appName
        Else
            appKey = "HKEY_LOCAL_MACHINE\SOFTWARE\BrimeRia\" & appName
        End If
        ' Nothing is returned when the key or value is absent.
        buf = Registry.GetValue(appKey, value, Nothing) 'value is InstallFolder.
        If buf IsNot Nothing Then
            'remove any "s in the string
            buf = buf.Trim(""""c)
            'remove any trailing \
            buf = buf.TrimEnd("\"c)
        End If

        Return buf

    End Function

    ''' <summary>
    ''' Sets the names of the files the program reads and writes. Runs after SetupGlobalPaths, so
    ''' the INI name comes from its search path (PathObj(1)). A missing INI is created empty, since
    ''' the INI readers open it before they look for their sections.
    ''' </summary>
    Friend Sub SetInitialFileNames()

        If EXE_Mode Then On Error Resume Next

        Dim filHand As Integer

        INI_FileName = PathObj(1).FileNameAndPath
        HelpFilePath = BuildFilePath("CPView" & AppVer(0) & ".chm", 1, 0)

        If Not FileExists(INI_FileName) Then
            filHand = FreeFile()
            FileOpen(filHand, INI_FileName, OpenMode.Output)
            FileClose(filHand)
        End If

    End Sub

    ''' <summary>
    ''' Ensures that the INI file exists and can be opened before user defaults are read from it.
    ''' ErrorFlag comes back True, after a message, when it cannot.
    ''' </summary>
    Friend Sub CheckINIFile(ByRef ErrorFlag As Boolean)

        On Error Resume Next

        Dim filHand As Integer
        Dim errString As String

        ErrorFlag = False
        filHand = FreeFile()
        FileOpen(filHand, INI_FileName, OpenMode.Input)
        ' Error 53 is the file-not-found number, and it gets its own message.
        If Err.Number = 53 Then
            errString = INI_FileName & " file not found. Defaults must first be set"
            errString &= " before they can be recalled as user defaults."
            MsgBox(errString, MsgBoxStyle.Exclamation, AFTAppName)
            ErrorFlag = True
        ElseIf Err.Number <> 0 Then
            errString = "The following error occurred when opening file " & INI_FileName & ":" & vbCrLf
            errString &= vbCrLf & "      " & Err.Description & vbCrLf
            errString &= vbCrLf & "User defaults not obtained."
            MsgBox(errString, MsgBoxStyle.Exclamation, AFTAppName)
            ErrorFlag = True
        End If

        FileClose(filHand)

    End Sub

    ''' <summary>
    ''' Get paths from the control.aft file.
    ''' </summary>
    ''' <remarks>The paths are sure to be present in the control.aft file. This file is 
    ''' generated during initial installs, and checked again in the launcher. Therefore, 
    ''' if initially the folder is not valid the user is prompted for the correct location.
    ''' If using the launch app then this is assured to be done before then this function 
    ''' is ran. If using this app alone, and control.aft is corrupted or if a chempak 
    ''' chempak data file is moved, then check this function for data path errors.
    ''' </remarks>
    Friend Sub SetupGlobalPaths()

        Dim filePath As String 'name of control.aft file with path attached.
        Dim filHand As Integer 'file handle for accesing file stored in "filePath".
        Dim folderPath As String 'retrieved from control.aft file.
        Dim result_DirExists As Integer 'result from the function "FoundPath". limits to -1,0,1.
        Dim stringErrorPrefix As String 'used for error messages.
        Dim errLocation As String
        Dim bl As Boolean

        'create path objects.
        PathObj = New CPathObj(7) {}

        PathObj(1) = New CPathObj
        PathObj(1).SetUpPathObj("INIFilePath", "CPView" & AppVer(0) & ".ini", BuildFilePath("", 8, 0))

        'define where to look for "control.aft" first. Then look in the folder based on the "top level folder code".
        'top level is the folder specified when creating a shortcut for the application.
        'if you get "control.aft" not found, then it is possible that the program is running as exe module, but the code
        'to have the "top level folder code" set equal to the folder where the executable resides is not there or 
        'the control.aft has an incorrect data reference. try manually entering the correct top level folder to troubleshoot this problem.

        Dim dataPath = "C:\AFT Products"
        Dim cpDataPath = dataPath & "\Chempak Data"

        PathObj(4) = New CPathObj
        PathObj(4).SetUpPathObj("ChempakDataPath", "CP0.DTR", cpDataPath)

        PathObj(6) = New CPathObj
        PathObj(6).SetUpPathObj("CrypKeyPath", "aft_ck.lic", dataPath & "\CrypKey")

        PathObj(7) = New CPathObj
        PathObj(7).SetUpPathObj("UsageLogPath", EMPTY_VALUE, My.Application.Info.DirectoryPath & "\Logs")

        filHand = FreeFile() 'get the next available file handle.
        ' first look for the file control.aft in the current directory.
        filePath = BuildFilePath("Control.aft", 8, 0)
        If Not FileExists(filePath) Then
            'if not found then assume that the user is not running in .exe mode and must look one directory up for this file.
            filePath = BuildFilePath("Control.aft", 1, 0)
        End If

        ' Without the control file the routine returns here. The built-in paths stay, and the
        ' protection settings and LogUsersToFile are left untouched.
        If Not FileExists(filePath) Then Exit Sub

        FileOpen(filHand, filePath, OpenMode.Input)

        folderPath = "" : stringErrorPrefix = ""
        ' rowByteNum is shared by all lookups. folderPath doubles as the value buffer and, below,
        ' as the message text.
        Dim rowByteNum As Long = 0
        Dim headingByteNum As Long = 0
        LoadHeadingData(filHand, "[CONTROL FLAGS]", headingByteNum, False)
        If headingByteNum > 0 Then 'we found the correct data
            GetInputLine("ProtectionType", rowByteNum, folderPath, stringErrorPrefix)
            If rowByteNum > 0 Then
                'read the protection mode.
                ProtectionCheckType = CInteger(folderPath)
            Else
                ProtectionCheckType = protectmodeEnum.protectmodeNoProtection
            End If

            GetInputLine("DebugTokens", rowByteNum, folderPath, stringErrorPrefix)
            If rowByteNum > 0 Then
                DebugTokens = CBoolean(folderPath)
            Else
                DebugTokens = False 'default value. no information found in heading.
            End If

            GetInputLine("USBIdleTime", rowByteNum, folderPath, stringErrorPrefix)
            If rowByteNum > 0 Then
                USBNetworkIdleTimeMin = CLong(folderPath, False)
            Else
                USBNetworkIdleTimeMin = 720 'if not found, default to 720 minutes.
            End If
        End If

        Dim dirOkay As Integer = 0

        LoadHeadingData(filHand, "[SEARCH PATHS]", headingByteNum, False)
        If headingByteNum > 0 Then
            For i As Integer = 0 To 7 'i = path enum value. 
                If PathObj(i) Is Nothing Then
                    Continue For
                End If
                'get the given file's path entry.
                GetInputLine(PathObj(i).FileKeyWord, rowByteNum, folderPath, stringErrorPrefix)
                If rowByteNum > 0 Then

                    With PathObj(i)
                        bl = True
                        .FullPathString = Trim(folderPath)
                        Select Case i
                            ' Paths 6 and 7 never trigger the exit below.
                            Case 6, 7
                                dirOkay = .FindPathToFile(1, True)
                                bl = False
                            Case Else
                                dirOkay = .FindPathToFile(1, False)
                        End Select

                        ' -1 failure
                        '  0 Foldername
                        '  1 File

                        If bl AndAlso dirOkay = -1 Then
                            Beep()
                            folderPath = "Could not find " & .FileNameAndPath & "."
                            folderPath &= vbCrLf
                            folderPath &= vbCrLf & "Make sure you have a valid directory set in your control.aft file."
                            MsgBox(folderPath, MsgBoxStyle.Critical, AFTAppName)
                            Environment.Exit(0)

                        End If

                    End With
                End If

            Next
        End If
        FileClose(filHand)

        ' DemoType 0 turns user logging on; any other value turns it off.
        If DemoType = 0 Then
            LogUsersToFile = True
        Else
            LogUsersToFile = False
        End If

    End Sub

    Friend Sub UpdateControlAFT(ByVal UpdateParameter As Integer)
        On Error GoTo UpdateControlAFTError

        'use control.aft to set the file path
        '----------------------------------------------------
        'declare variables
        Dim filePath As String
        Dim folderPath As String
        Dim filHand = FreeFile()

        filePath = BuildFilePath("Control.aft", 8, 0)
        If Not FileExists(filePath) Then filePath = BuildFilePath("Control.aft", 1, 0)
        ' If neither location has the control file, an empty one is created in the fallback
        ' location before writing.
        If Not FileExists(filePath) Then

            filePath = BuildFilePath("Control.aft", 1, 0)
            FileOpen(filHand, filePath, OpenMode.Output)
            FileClose(filHand)
        End If
        Dim bytecount As Long

        With PathObj(UpdateParameter)
            ' WritePrivateProfileString returns 0 on failure and creates the section if needed.
            ' UpdateParameter must be 1, 4, 6 or 7, the slots SetupGlobalPaths creates; any other
            ' value raises and shows the handler's message.
            bytecount = WritePrivateProfileString("SEARCH PATHS", .FileKeyWord, .FullPathString, filePath)
        End With

        If bytecount = 0 Then
            Dim msgTxt As Object
            msgTxt = "Updating CONTROL.AFT failed - this is typically caused by a write protected file."
            MsgBox(msgTxt, MsgBoxStyle.Exclamation, AFTAppName)
        End If
        Exit Sub

UpdateControlAFTError:

        Dim msgText As Object
        msgText = "Updating CONTROL.AFT failed - this is typically caused by a write protected file. Please contact your network administrator."
        MsgBox(msgText, MsgBoxStyle.Exclamation, AFTAppName)

    End Sub

#Region "Open Buildfile Procedure"

    Friend Sub OpenBuildFile(ByRef ErrorFlag As Boolean)

        ' Errors are trapped only in EXE mode; otherwise they reach the caller.
        If EXE_Mode = True Then
            On Error GoTo OpenFileError
        End If

        Dim DispErrLocation As Boolean
        Dim filHand As Integer ' master input file handle
        Dim fileVer As Integer
        Dim selPath As String
        Dim selFile As String
        Dim Msg As String
        Dim action As String
        Dim tempString As String
        Dim FileVersion As Double
        Dim MsgResult As MsgBoxResult
        Dim byteCount As Long
        Dim heading As String

        Msg = ""

        'demo software routine
        If DemoType = 1 Then
            Cursor.Current = Cursors.Default
            Msg = "Cannot open input files with Demo Option 1."
            Beep()
            ShowMessage(Msg, 64, -1)
            ErrorFlag = True
            Exit Sub
        End If

        action = "Opening File"
        filHand = FreeFile()

        If Not FileExists(ProjectPathName) Then
            Cursor.Current = Cursors.Default
            Beep()
            Msg = "The following file does not exist:"
            Msg = Msg & vbCrLf & vbCrLf & ProjectPathName
            MsgBox(Msg, MsgBoxStyle.Information, AFTAppName)
            ErrorFlag = True
            Exit Sub
        End If

        FileOpen(filHand, ProjectPathName, OpenMode.Input)

        'check version of input file on file handle "fileNum".
        action = "Checking " & AppName & " Version"
        tempString = LineInput(filHand)
        tempString = Trim(tempString)
        tempString = UCase(tempString)
        ' The first line, trimmed and upper-cased, must start with the prefix that SaveBuildFile
        ' writes.
        If Left(tempString, 26) <> "AFT CHEMPAK VIEWER VERSION" Then
            Cursor.Current = Cursors.Default
            Beep()
            Msg = "Input file is not an " & AFTAppName & " input file."
            MsgBox(Msg, MsgBoxStyle.Information, AFTAppName)
            FileClose(filHand)
            ErrorFlag = True
            Exit Sub
        End If
        FileVersion = Val(tempString.Substring(InStrRev(tempString, "VERSION") + 7, AppVer.Length))
        fileVer = Val(AppVer)
        ' Older files are refused. Newer ones open only if the user answers Yes.
        If FileVersion < fileVer Then
            Cursor.Current = Cursors.Default
            Beep()
            Msg = "Cannot open " & AFTAppName & " Version " & FileVersion & " input file."
            MsgBox(Msg, MsgBoxStyle.Information, AFTAppName)
            FileClose(filHand)
            ErrorFlag = True
            Exit Sub
        ElseIf FileVersion > fileVer Then
            Cursor.Current = Cursors.Default
            Beep()
            Msg = "The file you have selected is from a later version of " & AppName & " than that which you are currently running."
            Msg = Msg & " The file format may not be compatible with your version. Do you want to try to open the file anyway?"
            MsgResult = MsgBox(Msg, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, AFTAppName)
            If MsgResult = MsgBoxResult.No OrElse MsgResult = MsgBoxResult.Cancel Then
                FileClose(filHand)
                ErrorFlag = True
                Exit Sub
            End If
        End If

        'clear current open file attributes in project
        DispErrLocation = False
        ' Cleared only after the file has passed the header and version checks.
        Call ClearInputProps(True)

        'read the input file
        action = "Reading Input Values"
        heading = "[INPUT PREFERENCES]"

        byteCount = 0
        LoadHeadingData(filHand, heading, byteCount, False)

        If byteCount > 0 Then
            ' action doubles as the error location, and InputPrefRead clears it on success.
            ' DispErrLocation False means missing keys other than the fluid are not errors.
            InputPrefRead(DispErrLocation, action)
        Else
            action = "Can't find " & heading & " heading"
        End If

        ' A failed input section stops here. Output and unit preferences are not read, and the
        ' recent-file list is not updated.
        If action.Length > 0 Then
            DispErrMsg(action)
            FileClose(filHand)
            ErrorFlag = True
        Else

            action = "Reading Output Preferences"
            heading = "[Output Preferences]"
            Call LoadHeadingData(filHand, heading, byteCount, False)

            If byteCount > 0 Then
                OutputPrefRead(DispErrLocation, action)
            Else
                action = "Can't find " & heading & " heading"
            End If
            ' Output or unit failures do not stop the load; defaults replace that section.
            If action.Length > 0 Then
                'if any errors occured during file read then load the default preferences.
                DispErrMsg(action)
                LoadOutputPrefDefaults()
            End If

            action = "Reading Unit Preferences"
            heading = "[Unit Preferences]"
            Call LoadHeadingData(filHand, heading, byteCount, False)

            If byteCount > 0 Then
                UnitPrefRead(DispErrLocation, action)
            Else
                action = "Can't find " & heading & " heading"
            End If
            If action.Length > 0 Then
                'if any errors occured during file read then load the default preferences.
                DispErrMsg(action)
                LoadUnitPrefDefaults()
            End If

            Call SetWindowCaption()
            Call SetInputControls()

            FileClose(filHand)

            'update files list
            Update_INI_LastFiles()
            Update_LastFileOnMenus()
            Write_INI_LastFiles()

            ModelSavedFlag = True

        End If

        Exit Sub

OpenFileError:

        Cursor.Current = Cursors.Default
        Beep()
        Msg = "An error occurred reading file into " & AFTAppName & "."
        Msg = Msg & vbCrLf & action
        MsgBox(Msg, MsgBoxStyle.Exclamation)

        ' Any trapped error resets to a new empty project.
        InitializeProjectObjects()
        Call NewProject()

        FileClose(filHand)
        ErrorFlag = True

    End Sub

    Friend Sub DispErrMsg(ByVal errLocation As String)
        Beep()
        Dim Msg As String
        Msg = "An error occurred reading file into " & AFTAppName & "."
        Msg = Msg & vbCrLf & errLocation & "."
        Msg = Msg & vbCrLf & "Using " & AppName & " defaults."
        MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
    End Sub

#End Region

    '**************************************[RECENT FLUIDS]*********************************************
    '*
    '* These lines manage the Recent Fluids heading in the "CP0.INI" file.  There are two 
    '* procedures to maintain file data. 
    '*
    '****************************************************************************************************
    Friend Function Get_INI_LastKeyType() As aftHASPKeyType
        Dim keyType As Integer
        Dim Value As New System.Text.StringBuilder(128)
        Dim section As String = "PROTECTION TYPE"
        Dim defstring As String = "-1"
        ' GetPrivateProfileString returns the default "-1" when the key or section is missing.
        ' Values longer than the 128-character buffer are cut.
        Call GetPrivateProfileString(section, "App Key Type", defstring, Value, Value.Capacity, INI_FileName)
        ' With Option Strict Off the text is converted implicitly. Non-numeric text raises here,
        ' and there is no handler.
        keyType = Value.ToString
        ' Any negative value comes back as -1.
        If keyType > -1 Then Return keyType
        Return -1
    End Function

    Friend Function Get_INI_LastProtection(ByRef checkType As logfileTypeEnum) As protectmodeEnum
        Dim protectionType As Integer
        Dim Value As New System.Text.StringBuilder(128)
        Dim section As String, aKey As String, defstring As String
        Select Case checkType
            Case logfileTypeEnum.logfileApp
                section = "PROTECTION TYPE"
                aKey = "App Protection"
                defstring = "-1"
                Call GetPrivateProfileString(section, aKey, defstring, Value, Value.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileGSC
                section = "PROTECTION TYPE"
                aKey = "GSC Protection"
                defstring = "-1"
                Call GetPrivateProfileString(section, aKey, defstring, Value, Value.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileXTS
                section = "PROTECTION TYPE"
                aKey = "XTS Protection"
                defstring = "-1"
                Call GetPrivateProfileString(section, aKey, defstring, Value, Value.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileAPS
                section = "PROTECTION TYPE"
                aKey = "APS Protection"
                defstring = "-1"
                Call GetPrivateProfileString(section, aKey, defstring, Value, Value.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileANS
                section = "PROTECTION TYPE"
                aKey = "ANS Protection"
                defstring = "-1"
                Call GetPrivateProfileString(section, aKey, defstring, Value, Value.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileSSL
                section = "PROTECTION TYPE"
                aKey = "SSL Protection"
                defstring = "-1"
                Call GetPrivateProfileString(section, aKey, defstring, Value, Value.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileChempak
                section = "PROTECTION TYPE"
                aKey = "Chempak Data Protection"
                defstring = "-1"
                Call GetPrivateProfileString(section, aKey, defstring, Value, Value.Capacity, INI_FileName)
        End Select
        ' An unlisted checkType leaves Value empty. Converting "" then fails and is caught.
        protectionType = -1

        Try
            protectionType = CInt(Value.ToString)
        Catch ex As Exception
            protectionType = -1
        End Try

        ' Missing, negative or unreadable entries mean no protection.
        If protectionType > -1 Then Return protectionType

        Return protectmodeEnum.protectmodeNoProtection
    End Function

    Friend Sub Write_INI_RecentFluids()

        'takes care of mru list.
        On Error GoTo WriteRecentFluidsError

        Dim filHandTemp As Integer
        Dim filHand As Integer
        Dim filPathTemp As String
        Dim filPath As String
        Dim tempString As String
        Dim msgText As String
        Dim i As Integer

        filPathTemp = BuildFilePath("fthmtemp.fil", 8, 0)
        filHandTemp = FreeFile()

        FileOpen(filHandTemp, filPathTemp, OpenMode.Output)

        filPath = INI_FileName
        filHand = FreeFile()
        FileOpen(filHand, filPath, OpenMode.Input)

        tempString = ""
        Do Until tempString = "[Recent Fluids]" Or EOF(filHand)
            tempString = LineInput(filHand)
            tempString = Trim(tempString)
            PrintLine(filHandTemp, tempString)
        Loop

        If EOF(filHand) = True Then
            PrintLine(filHandTemp, "[Recent Fluids]")
        End If

        ' The section is a count line followed by one BuildData line per fluid.
        ' Read_INI_RecentFluids reads exactly that many lines, so the count must match.
        PrintLine(filHandTemp, NumRecentFluids.ToString)

        If NumRecentFluids > 0 Then
            For i = 0 To NumRecentFluids - 1
                PrintLine(filHandTemp, RecentFluids(i).BuildData())
            Next

        End If

        'Read file lines until we get to the next master file heading.
        tempString = ""
        Do Until Left(tempString, 1) = "[" Or EOF(filHand)
            tempString = LineInput(filHand)
        Loop
        If EOF(filHand) = True Then GoTo BypassTextCopy
        PrintLine(filHandTemp, tempString)
        tempString = ""
        Do Until EOF(filHand)
            tempString = LineInput(filHand)
            tempString = Trim(tempString)
            PrintLine(filHandTemp, tempString)
        Loop

BypassTextCopy:

        PrintLine(filHandTemp)

        FileClose(filHandTemp)
        FileClose(filHand)

        FileCopy(filPathTemp, INI_FileName)
        Kill(filPathTemp)

        Exit Sub

WriteRecentFluidsError:

        FileClose(filHand)

        If Err.Number = 53 Then
            'means file is non-existant.
            FileOpen(filHand, INI_FileName, OpenMode.Output)
            FileClose(filHand)
            Resume

        End If

        msgText = "Error updating initialization file. User updates not made."
        MsgBox(msgText, MsgBoxStyle.Information, AFTAppName)

        Err.Number = 0
        FileClose(filHandTemp)
        FileClose(filHand)
        On Error Resume Next
        If FileExists((filPathTemp)) Then
            Kill(filPathTemp)
        End If

    End Sub

    Friend Sub Read_INI_RecentFluids()

        On Error GoTo ReadRecentFluidsError

        Dim filHand As Integer
        Dim filPath As String
        Dim tempString As String
        Dim i As Integer

        filPath = INI_FileName
        filHand = FreeFile()
        FileOpen(filHand, filPath, OpenMode.Input)

        tempString = ""
        Do Until tempString = "[Recent Fluids]" Or EOF(filHand)
            tempString = LineInput(filHand)
        Loop

        If EOF(filHand) = False Then
            tempString = LineInput(filHand)
            NumRecentFluids = CInt(tempString)
            If NumRecentFluids = 0 Then
                ' Code that reads RecentFluids has to check NumRecentFluids before indexing, since
                ' a count of 0 leaves no array.
                RecentFluids = Nothing
            Else
                ReDim RecentFluids(NumRecentFluids - 1)
                For i = 0 To NumRecentFluids - 1
                    tempString = LineInput(filHand)
                    RecentFluids(i) = Nothing
                    RecentFluids(i) = New CFluid()
                    RecentFluids(i).ParseData(tempString)
                Next
            End If
        End If

        FileClose(filHand)

        UpdateRecentFluidsMenu()

        Exit Sub

' A failure part way sets NumRecentFluids to the number of fluids read so far.
ReadRecentFluidsError:

        NumRecentFluids = i
        Call UpdateRecentFluidsMenu()

        FileClose(filHand)

    End Sub

End Module
