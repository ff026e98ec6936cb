' Reads and writes the print page settings kept in the INI file, for the five page kinds Draft,
' Final, Report, Manual1 and Manual2, all held in PrinterMod.PrintPageConfigs. PrintPageConfigRead
' fetches one line per setting key through GetInputLine, splits it on commas and gives fields 1 to
' 5 to the five page kinds in that fixed order. In text fields it turns Chr(20) back into a comma
' and Chr(21) into CrLf. Write_INI_PrintPageConfig rebuilds the INI file through a temp file: it
' copies every section except [PrintPageConfig], whose body SavePrintPageConfig writes afresh.
' Option Compare Text makes the string tests here, including the section header match, ignore
' case.
Option Compare Text

Imports System.Configuration
Imports System.IO
Imports System.Reflection

Imports EGIS.ShapeFileLib

Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32


Partial Module IOFILES

''' <summary>
''' Any exception outside the BoxMiddleText block stops the read at that key and sets ErrLocation to
''' "Print Page Configuration". Keys read before it keep their new values. A line with fewer than
''' six comma fields raises an index error and ends the read this way.
''' </summary>
Public Sub PrintPageConfigRead(ByRef ErrLocation As String)

Dim InputLine As String
Dim NumInList As Integer
Dim InputList() As String

Try

' NumInList is zeroed only once here, so each If below relies on GetInputLine to set it for its
' own key.
NumInList = 0
InputLine = ""
Call GetInputLine("BoxFont", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  ' Field 0 is never used; fields 1..5 map to Draft, Final, Report, Manual1, Manual2. A value that
  ' holds a real comma would shift every later field, which is why text values store commas as
  ' Chr(20).
  InputList = InputLine.Split(",")
        ' Each value is decoded first and then turned into a Font by FontFromString, so the stored
        ' font text can hold commas.
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).BoxFont = FontFromString(InputList(1).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).BoxFont = FontFromString(InputList(2).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).BoxFont = FontFromString(InputList(3).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).BoxFont = FontFromString(InputList(4).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).BoxFont = FontFromString(InputList(5).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf))
End If

Call GetInputLine("BoxHeight", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  InputList = InputLine.Split(",")
        ' Fields are assigned as raw strings, so a value that does not fit the field's type throws
        ' and ends the whole read through the outer Catch.
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).BoxHeight = InputList(1)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).BoxHeight = InputList(2)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).BoxHeight = InputList(3)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).BoxHeight = InputList(4)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).BoxHeight = InputList(5)
End If

Call GetInputLine("BoxMiddleText", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
    ' This inner Try keeps a failure in BoxMiddleText from ending the read. Entries set before the
    ' failure keep their values, and reading goes on with BoxPosition.
    Try
        InputList = InputLine.Split(",")
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).BoxMiddleText = InputList(1).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).BoxMiddleText = InputList(2).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).BoxMiddleText = InputList(3).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).BoxMiddleText = InputList(4).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).BoxMiddleText = InputList(5).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf)
    Catch e As Exception
        '' It's OK  - this might throw an error if BoxMiddleText string is blank
    End Try
End If

Call GetInputLine("BoxPosition", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  InputList = InputLine.Split(",")
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).BoxPosition = InputList(1)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).BoxPosition = InputList(2)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).BoxPosition = InputList(3)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).BoxPosition = InputList(4)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).BoxPosition = InputList(5)
End If

Call GetInputLine("ImagePath", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  InputList = InputLine.Split(",")
        ' Image paths go through the same Chr(20)/Chr(21) decoding, so a path with a comma
        ' survives the split.
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).ImagePath = InputList(1).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).ImagePath = InputList(2).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).ImagePath = InputList(3).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).ImagePath = InputList(4).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).ImagePath = InputList(5).Replace(Chr(20), ",").Replace(Chr(21), ControlChars.CrLf)
End If

Call GetInputLine("Landscape", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  InputList = InputLine.Split(",")
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).Landscape = InputList(1)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).Landscape = InputList(2)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).Landscape = InputList(3)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).Landscape = InputList(4)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).Landscape = InputList(5)
End If

Call GetInputLine("LineColor", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  InputList = InputLine.Split(",")
        ' ColorTranslator.FromOle takes an OLE color integer laid out as 0x00BBGGRR. For example,
        ' a field of "255" gives pure red and "16711680" gives pure blue.
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).LineColor = System.Drawing.ColorTranslator.FromOle(InputList(1))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).LineColor = System.Drawing.ColorTranslator.FromOle(InputList(2))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).LineColor = System.Drawing.ColorTranslator.FromOle(InputList(3))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).LineColor = System.Drawing.ColorTranslator.FromOle(InputList(4))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).LineColor = System.Drawing.ColorTranslator.FromOle(InputList(5))
End If

Call GetInputLine("LineStyle", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  InputList = InputLine.Split(",")
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).LineStyle = InputList(1)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).LineStyle = InputList(2)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).LineStyle = InputList(3)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).LineStyle = InputList(4)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).LineStyle = InputList(5)
End If

Call GetInputLine("LineWidth", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  InputList = InputLine.Split(",")
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).LineWidth = InputList(1)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).LineWidth = InputList(2)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).LineWidth = InputList(3)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).LineWidth = InputList(4)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).LineWidth = InputList(5)
End If

Call GetInputLine("marginBottom", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  InputList = InputLine.Split(",")
        ' Margins go through CDecimalRead rather than a plain implicit conversion, so their number
        ' format is whatever that helper accepts.
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).marginBottom = CDecimalRead(InputList(1))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).marginBottom = CDecimalRead(InputList(2))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).marginBottom = CDecimalRead(InputList(3))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).marginBottom = CDecimalRead(InputList(4))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).marginBottom = CDecimalRead(InputList(5))
End If

Call GetInputLine("marginLeft", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  InputList = InputLine.Split(",")
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).marginLeft = CDecimalRead(InputList(1))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).marginLeft = CDecimalRead(InputList(2))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).marginLeft = CDecimalRead(InputList(3))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).marginLeft = CDecimalRead(InputList(4))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).marginLeft = CDecimalRead(InputList(5))
End If

Call GetInputLine("marginRight", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  InputList = InputLine.Split(",")
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).marginRight = CDecimalRead(InputList(1))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).marginRight = CDecimalRead(InputList(2))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).marginRight = CDecimalRead(InputList(3))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).marginRight = CDecimalRead(InputList(4))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).marginRight = CDecimalRead(InputList(5))
End If

Call GetInputLine("marginTop", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  InputList = InputLine.Split(",")
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).marginTop = CDecimalRead(InputList(1))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).marginTop = CDecimalRead(InputList(2))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).marginTop = CDecimalRead(InputList(3))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).marginTop = CDecimalRead(InputList(4))
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).marginTop = CDecimalRead(InputList(5))
End If

Call GetInputLine("Scaling", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  InputList = InputLine.Split(",")
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).Scaling = InputList(1)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).Scaling = InputList(2)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).Scaling = InputList(3)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).Scaling = InputList(4)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).Scaling = InputList(5)
End If

Call GetInputLine("StretchImage", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  InputList = InputLine.Split(",")
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).StretchImage = InputList(1)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).StretchImage = InputList(2)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).StretchImage = InputList(3)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).StretchImage = InputList(4)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).StretchImage = InputList(5)
End If

Call GetInputLine("PaperKind", NumInList, InputLine, ErrLocation)
If NumInList > 0 Then
  InputList = InputLine.Split(",")
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Draft).PaperKind = InputList(1)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Final).PaperKind = InputList(2)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Report).PaperKind = InputList(3)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual1).PaperKind = InputList(4)
        PrinterMod.PrintPageConfigs(PrinterForm.PageEnum.Manual2).PaperKind = InputList(5)
End If

' ErrLocation is cleared only after every key has been read without an uncaught exception.
ErrLocation = ""
Catch exPrintPageConfigRead As Exception
  ErrLocation = "Print Page Configuration"
End Try

End Sub

''' <summary>
''' Writes to a temp file and then copies it over INI_FileName, so the INI file is only replaced
''' once the new content is complete.
''' </summary>
Public Sub Write_INI_PrintPageConfig()
Dim INIFile As Integer
Dim INIINPUT As Integer
Dim ErrMessage As String
Dim INITempFile As String
Dim ReadLine As String

Try

  INITempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
  INIFile = FreeFile()
  FileOpen(INIFile, INITempFile, OpenMode.Output)

  ' FreeFile returns the lowest unused file number, so it must be called after the first FileOpen.
  ' Calling it before would return the same number twice.
  INIINPUT = FreeFile()
  FileOpen(INIINPUT, INI_FileName, OpenMode.Input, , OpenShare.Shared)

  ReadLine = ""
  ' Copies lines up to and including the [PrintPageConfig] header. Each line is trimmed, so
  ' leading and trailing spaces in this part of the file are not kept.
  Do Until ReadLine = "[PrintPageConfig]" Or EOF(INIINPUT)
   ReadLine = LineInput(INIINPUT)
   ReadLine = Trim(ReadLine)
   PrintLine(INIFile, ReadLine)
  Loop

  ' When the header was never found, a blank line and a new header are added at the end. If the
  ' header was the very last line, this test is false and it is not written again.
  If EOF(INIINPUT) And ReadLine <> "[PrintPageConfig]" Then
    PrintLine(INIFile, " ")
    PrintLine(INIFile, "[PrintPageConfig]")
  End If
  ' SavePrintPageConfig writes the new section body right after the header.
  Call SavePrintPageConfig(INIFile)
  ReadLine = ""
  ' Reads past the old section body without copying it, up to the next line that starts with "["
  ' or the end of the file.
  Do Until Left(ReadLine, 1) = "[" Or EOF(INIINPUT)
   ReadLine = LineInput(INIINPUT)
  Loop
  ' Only when another section follows is its header written and the rest of the file copied,
  ' trimmed line by line. If the end was reached first, the last line read belonged to the old
  ' body and is dropped.
  If Left(ReadLine, 1) = "[" Then
    PrintLine(INIFile, ReadLine)
    ReadLine = ""
    Do Until EOF(INIINPUT)
     ReadLine = LineInput(INIINPUT)
     ReadLine = Trim(ReadLine)
     PrintLine(INIFile, ReadLine)
    Loop
  End If

  FileClose(INIFile)
  FileClose(INIINPUT)

  ' The original file is overwritten only at this point. The temp file is then deleted and
  ' BackupFile is asked to back up the INI file.
  FileCopy(INITempFile, INI_FileName)
  Kill(INITempFile)

  Call BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

Catch ex As Exception
  ' VB error 53 means file not found. In that case an empty INI file is created, so a later open
  ' for input finds a file.
  FileClose(INIINPUT)
  If Err.Number = 53 Then
    FileOpen(INIINPUT, INI_FileName, OpenMode.Output)
    FileClose(INIINPUT)
  End If
  ' The message tells the user nothing was saved and includes the VB error number and description.
  ErrMessage = "Error updating initialization file general preferences. User updates not made. " & _
              "Error #" & ToSTR(Err.Number) & ": " & Err.Description
  MsgBox(ErrMessage, MsgBoxStyle.Information, AFTAppName)
  FileClose(INIFile)
  FileClose(INIINPUT)
  ' The temp file is removed only if it was created, so a failure before GetTempFileName returns
  ' does not make Kill fail too.
  If FileExists(INITempFile) Then Kill(INITempFile)
End Try

End Sub

Sub AutoVaryControlsRead(ByVal AllRequired As Integer, ByVal ErrLocation As String)

End Sub

Sub Read_INI_AutoVaryControls()

End Sub


''' <summary>
''' Reads the whole file and appends CrLf unless its last two characters already are CrLf. An empty
''' file gets a CrLf as well, because Right returns "" for it. FileName is ByRef but is not changed.
''' </summary>
Public Sub InsureBlankLineAtEOF(ByRef FileName As String)

Dim INI As String
Dim LastChar As String
''INITIALIZATION FILE

INI = My.Computer.FileSystem.ReadAllText(FileName)
LastChar = Right(INI, 2)
If LastChar = vbCrLf Then
  Exit Sub
Else
  ' WriteAllText with append True adds the line break without rewriting the rest of the file.
  My.Computer.FileSystem.WriteAllText(FileName, vbCrLf, True)
End If

End Sub

End Module
