Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1Command
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports System.IO
Imports System.Math
Imports CodeBase.NF3
Imports Microsoft.VisualBasic.FileIO.Common
Imports CodeBase.MathUtils
Imports C1.C1Chart
Imports System.Runtime.InteropServices


Partial Module IOFILES

    ' Line counter of the INI copies below, reset before each copy.
    Private LINE As Integer

    ''' <summary>
    ''' Rewrites only the [Solution Preferences] section of the INI file. Lines before it are copied
    ''' through a temp file, the old entries are replaced, and every later section is kept.
    ''' </summary>
    Public Sub Write_INI_SolutionPreferences()

        Dim Str As String
        Dim SolSectionStr As String = ""
        Dim FileNum1 As Integer, FileNum2 As Integer
        Dim TempFile As String

        LINE = 0

        'FIRST COPY THE EXISTING INI FILE TO A TEMP FILE
        TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)

        SolSectionStr = "[Solution Preferences]"
        On Error GoTo PROC_ERROR
        ' FreeFile is called after the temp file is opened, so the INI gets a different file
        ' number.
        FileNum2 = FreeFile()
        FileOpen(FileNum2, TempFile, OpenMode.Output)

        FileNum1 = FreeFile()
        FileOpen(FileNum1, INI_FileName, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

        'MOVE THROUGH THE FILE UNTIL WE FIND OR PASS THE SOLUTION HEADER
        Str = ""
        ' The header line is printed before the test ends the loop, so a found header stays in the
        ' output. Under Option Compare Text the match ignores case. Lines copied here lose their
        ' leading and trailing blanks.
        Do Until Str = SolSectionStr Or EOF(FileNum1)
            Str = LineInput(FileNum1)
            Str = Trim(Str)
            PrintLine(FileNum2, Str)
        Loop

        'if hit the end (not likely) and no section, add section header
        If Str <> SolSectionStr Then
            PrintLine(FileNum2, " ")
            PrintLine(FileNum2, SolSectionStr)
        End If

        ' The new entries always go directly after the header line.
        WriteSolutionControlToFile(FileNum2) 'put the new data in.

        PrintLine(FileNum2, " ") 'print a blank line.

        'skip over the rest of the file until get to another header
        Str = ""
        ' This drops the old entries of the section. Only a line whose first character is "[" ends
        ' the skip. The line is not trimmed, so an indented header counts as an old entry.
        Do Until Left(Str, 1) = "[" Or EOF(FileNum1)
            Str = LineInput(FileNum1)
        Loop

        If Left(Str, 1) = "[" Then
            ' The skip loop already read the next header, so it has to be printed here or that
            ' section loses its header.
            PrintLine(FileNum2, Str)
            'copy the rest of the file to the temp file
            Str = ""
            ' Lines in the remaining sections are also trimmed as they are copied.
            Do Until EOF(FileNum1)
                Str = LineInput(FileNum1)
                Str = Trim(Str)
                PrintLine(FileNum2, Str)
            Loop
        End If

        ' Both files are closed first so the temp file is complete and the INI is no longer open
        ' before it is overwritten.
        FileClose(FileNum2)
        FileClose(FileNum1)

        ' FileCopy replaces the whole INI with the rebuilt copy.
        FileCopy(TempFile, INI_FileName) 'copy the temp file to the ini file
        Kill(TempFile) 'delete the temp file
        ' The backup runs only after the INI has been replaced.
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Exit Sub

PROC_ERROR:
        FileClose(FileNum1) 'assume locked true error
        ' Resume retries the statement that raised the error, now that an empty INI file exists.
        If Err.Number = 53 Then 'file did not yet exist error, create a dummy ini file
            FileOpen(FileNum1, INI_FileName, OpenMode.Output)
            FileClose(FileNum1)
            Resume
        End If
        Cursor.Current = Cursors.Default
        Str = "Error updating initialization file solution control preferences. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description 'Error !
        MsgBox(Str, MsgBoxStyle.Information, AFTAppName)


' Execution also falls into this block after the message box. Both file numbers are closed here
' and any leftover temp file is deleted.
FILE_ERROR:
        On Error GoTo 0
        FileClose(FileNum1)
        FileClose(FileNum2)
        If CommonFiles.FileExists(TempFile) Then Kill(TempFile)
        Exit Sub

    End Sub

    ''' <summary>
    ''' Follows the same copy, replace and append pattern for [System Data Preferences], with
    ''' WriteSystemDataToFile supplying the entries.
    ''' </summary>
    Public Sub Write_INI_SystemDataPreferences()

        Dim Str As String
        Dim SysDataSectionStr As String = ""
        Dim FileNum1 As Integer, FileNum2 As Integer
        Dim TempFile As String

        LINE = 0

        'FIRST COPY THE EXISTING INI FILE TO A TEMP FILE
        TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)

        SysDataSectionStr = "[System Data Preferences]"
        On Error GoTo PROC_ERROR
        ' FreeFile is called after the temp file is opened, so the INI gets a different file
        ' number.
        FileNum2 = FreeFile()
        FileOpen(FileNum2, TempFile, OpenMode.Output)

        FileNum1 = FreeFile()
        FileOpen(FileNum1, INI_FileName, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

        'MOVE THROUGH THE FILE UNTIL WE FIND OR PASS THE SYSTEM DATA HEADER
        Str = ""
        Do Until Str = SysDataSectionStr Or EOF(FileNum1)
            Str = LineInput(FileNum1)
            Str = Trim(Str)
            PrintLine(FileNum2, Str)
        Loop

        'if hit the end (not likely) and no section, add section header
        If Str <> SysDataSectionStr Then
            PrintLine(FileNum2, " ")
            PrintLine(FileNum2, SysDataSectionStr)
        End If

        WriteSystemDataToFile(FileNum2) 'put the new data in.

        PrintLine(FileNum2, " ") 'print a blank line.

        'skip over the rest of the file until get to another header
        Str = ""
        ' Only a line starting with "[" in the first column ends the skip.
        Do Until Left(Str, 1) = "[" Or EOF(FileNum1)
            Str = LineInput(FileNum1)
        Loop

        If Left(Str, 1) = "[" Then
            ' The skip loop consumed the next header, so it is printed here.
            PrintLine(FileNum2, Str)
            'copy the rest of the file to the temp file
            Str = ""
            Do Until EOF(FileNum1)
                Str = LineInput(FileNum1)
                Str = Trim(Str)
                PrintLine(FileNum2, Str)
            Loop
        End If

        ' Both files must be closed before the INI is overwritten.
        FileClose(FileNum2)
        FileClose(FileNum1)

        FileCopy(TempFile, INI_FileName) 'copy the temp file to the ini file
        Kill(TempFile) 'delete the temp file
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Exit Sub

PROC_ERROR:
        FileClose(FileNum1) 'assume locked true error
        If Err.Number = 53 Then 'file did not yet exist error, create a dummy ini file
            FileOpen(FileNum1, INI_FileName, OpenMode.Output)
            FileClose(FileNum1)
            Resume
        End If
        Cursor.Current = Cursors.Default
        Str = "Error updating initialization file system data preferences. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description 'Error !
        MsgBox(Str, MsgBoxStyle.Information, AFTAppName)


FILE_ERROR:
        On Error GoTo 0
        FileClose(FileNum1)
        FileClose(FileNum2)
        If CommonFiles.FileExists(TempFile) Then Kill(TempFile)
        Exit Sub

    End Sub

    Public Sub Write_INI_Sectioning()

        'for the moment, this is now stored in gridoptions so it will carry over between runs

    End Sub

    Public Sub Write_INI_RuntimeEstimates()

        'for the moment, this is now stored in gridoptions so it will carry over between runs

    End Sub


    ''' <summary>
    ''' Writes the solution-control entries as "Key= value" lines. Every value is passed through
    ''' CDecimalWrite.
    ''' </summary>
    Private Sub WriteSolutionControlToFile(ByRef FileNum As Integer)


        PrintLine(FileNum, "PresTolType= " & CDecimalWrite(ToSTR(SolutionData.PressureType))) 'Print 1
        PrintLine(FileNum, "PresAbsTolType= " & CDecimalWrite(ToSTR(SolutionData.AbsPressureType))) 'Print 1
        ' Tolerances that have units are written as value, a comma, then the units string, as in
        ' "PresAbsTol= 0.5,psia".
        PrintLine(FileNum, "PresAbsTol= " & CDecimalWrite(ToSTR(SolutionData.AbsPressure)) & "," & SolutionData.PressureUnits) 'Print 1
        PrintLine(FileNum, "PresRelTol= " & CDecimalWrite(ToSTR(SolutionData.RelPressure))) 'Print 1
        PrintLine(FileNum, "Exhaustive= " & CDecimalWrite(ToSTR(SolutionData.UseExhaustivePressureTolerance))) 'Print 1

        PrintLine(FileNum, "EnthTolType= " & CDecimalWrite(ToSTR(SolutionData.TemperatureEnthalpyType))) 'Print 2
        PrintLine(FileNum, "EnthAbsTol= " & CDecimalWrite(ToSTR(SolutionData.AbsTemperatureEnthalpy)) & "," & SolutionData.TemperatureEnthalpyUnits) 'Print 2
        PrintLine(FileNum, "EnthRelTol= " & CDecimalWrite(ToSTR(SolutionData.RelTemperatureEnthalpy))) 'Print 2

        PrintLine(FileNum, "FlowTolType= " & CDecimalWrite(ToSTR(SolutionData.FlowType))) 'Print 3
        PrintLine(FileNum, "FlowAbsTolType= " & CDecimalWrite(ToSTR(SolutionData.AbsFlowType))) 'Print 3
        PrintLine(FileNum, "FlowAbsTol= " & CDecimalWrite(ToSTR(SolutionData.AbsFlow)) & "," & SolutionData.FlowUnits)   'Print 3
        PrintLine(FileNum, "FlowRelTol= " & CDecimalWrite(ToSTR(SolutionData.RelFlow))) 'Print 3

        PrintLine(FileNum, "ConsTolType= " & CDecimalWrite(ToSTR(SolutionData.ConcentrationType))) 'Print 4
        PrintLine(FileNum, "ConsAbsTol= " & CDecimalWrite(ToSTR(SolutionData.AbsConcentration)) & "," & SolutionData.ConcentrationUnits) 'Print 4
        PrintLine(FileNum, "ConsRelTol= " & CDecimalWrite(ToSTR(SolutionData.RelConcentration))) 'Print 4

        PrintLine(FileNum, "Method= " & CDecimalWrite(ToSTR(SolutionData.SolutionMethod))) 'Print 5
        PrintLine(FileNum, "Segment Units= " & CDecimalWrite(SolutionData.LengthSegmentUnits)) 'Print 5b
        PrintLine(FileNum, "Segments= " & CDecimalWrite(ToSTR(SolutionData.LengthSegments))) 'Print 5
        PrintLine(FileNum, "Mach Size= " & CDecimalWrite(ToSTR(SolutionData.MachSize))) 'Print 6
        PrintLine(FileNum, "IsothermalTemp= " & CDecimalWrite(ToSTR(SolutionData.IsothermalTemperature))) 'Print 7b
        PrintLine(FileNum, "IsothermalTempUnits= " & CDecimalWrite(SolutionData.IsothermalTemperatureUnits)) 'Print 8
        PrintLine(FileNum, "UsePipeIsothermal= " & CDecimalWrite(ToSTR(SolutionData.UsePipeIsothermalWhenAvailable))) 'Print 9
        PrintLine(FileNum, "UseLumpedMethodToInitialize= " & CDecimalWrite(ToSTR(SolutionData.UseLumpedMethodToInitialize))) 'Print 10

        PrintLine(FileNum, "RelaxationType= " & CDecimalWrite(ToSTR(SolutionData.RelaxationType))) 'Print 11
        PrintLine(FileNum, "FlowRelaxation= " & CDecimalWrite(ToSTR(SolutionData.FlowRelaxation))) 'Print 11
        PrintLine(FileNum, "PresRelaxation= " & CDecimalWrite(ToSTR(SolutionData.PressureRelaxation))) 'Print 11
        PrintLine(FileNum, "ResistRelaxation= " & CDecimalWrite(ToSTR(SolutionData.ResistanceRelaxation))) 'Print 11

        ' The temperature and pressure limits share a single units string per quantity, trimmed
        ' before it is written.
        PrintLine(FileNum, "TempLimitUpper= " & CDecimalWrite(ToSTR(SolutionData.MaxTemperatureLimit)) & "," & Trim(SolutionData.MaxMinTemperatureLimitUnits)) 'Print 12
        PrintLine(FileNum, "TempLimitLower= " & CDecimalWrite(ToSTR(SolutionData.MinTemperatureLimit)) & "," & Trim(SolutionData.MaxMinTemperatureLimitUnits)) 'Print 12
        PrintLine(FileNum, "PresLimitUpper= " & CDecimalWrite(ToSTR(SolutionData.MaxPressureLimit)) & "," & Trim(SolutionData.MaxMinPressureLimitUnits))
        PrintLine(FileNum, "PresLimitLower= " & CDecimalWrite(ToSTR(SolutionData.MinPressureLimit)) & "," & Trim(SolutionData.MaxMinPressureLimitUnits))
        PrintLine(FileNum, "FlowBalance= " & CDecimalWrite(ToSTR(SolutionData.FlowBalance))) 'Print 36
        PrintLine(FileNum, "EnergyBalance= " & CDecimalWrite(ToSTR(SolutionData.EnergyBalance))) 'Print 37
        PrintLine(FileNum, "ConcentrationBalance= " & CDecimalWrite(ToSTR(SolutionData.ConcentrationBalance))) 'Print 37

        PrintLine(FileNum, "Maximum Iterations= " & CDecimalWrite(ToSTR(SolutionData.MaxIterations))) 'Print 31
        PrintLine(FileNum, "Maximum Local Iterations= " & CDecimalWrite(ToSTR(SolutionData.Max_Local_Iterations))) 'Print 32
        PrintLine(FileNum, "MaxLocalIterationRetries= " & CDecimalWrite(ToSTR(SolutionData.MaxLocalIterationRetries))) 'Print 32
        PrintLine(FileNum, "Local Iteration Tolerance= " & CDecimalWrite(ToSTR(SolutionData.ToleranceOnLocalIteration))) 'Print 32a

        PrintLine(FileNum, "NumInternalSectionsSimplied= " & CDecimalWrite(ToSTR(SolutionData.NumInternalSectionsForSimpliedMethods))) 'Print 34
        PrintLine(FileNum, "SolverNonProgress= " & CDecimalWrite(ToSTR(SolutionData.SolverNonProgressIterations))) 'Print 35

        PrintLine(FileNum, "Keep Iteration History= " & CDecimalWrite(ToSTR(SolutionData.KeepHistory))) 'Print 32b
        PrintLine(FileNum, "Matrix Method= " & CDecimalWrite(ToSTR(SolutionData.MatrixMethod))) 'Print 38
        PrintLine(FileNum, "GS Relax= " & CDecimalWrite(ToSTR(SolutionData.GSRelax))) 'Print 39
        PrintLine(FileNum, "AutoDetect= " & CDecimalWrite(ToSTR(SolutionData.MaxIterBetweenFlowChangeLowering))) 'Print 40
        PrintLine(FileNum, "AutoRelax= " & CDecimalWrite(ToSTR(SolutionData.UseAutoRelaxWhenFixed))) 'Print 41
        PrintLine(FileNum, "NumHEXThermSections= " & CDecimalWrite(ToSTR(SolutionData.NumHEXThermSections)))

    End Sub

    Private Sub WriteSystemDataToFile(ByRef FileNum As Integer)


    End Sub


    ''' <summary>
    ''' Rewrites only the [Advanced Solution Parameters] section. Lines before it are copied through
    ''' a temp file, the old entries are replaced, and every later section is kept.
    ''' </summary>
    Public Sub Write_INI_AdvancedSolutionParameters()

        Dim Str As String
        Dim SolSectionStr As String = ""
        Dim FileNum1 As Integer, FileNum2 As Integer
        Dim TempFile As String

        LINE = 0

        'FIRST COPY THE EXISTING INI FILE TO A TEMP FILE
        TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)

        SolSectionStr = "[Advanced Solution Parameters]"
        On Error GoTo PROC_ERROR
        ' FreeFile is called after the temp file is opened, so the INI gets a different file
        ' number.
        FileNum2 = FreeFile()
        FileOpen(FileNum2, TempFile, OpenMode.Output)

        FileNum1 = FreeFile()
        FileOpen(FileNum1, INI_FileName, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

        'MOVE THROUGH THE FILE UNTIL WE FIND OR PASS THE SOLUTION HEADER
        Str = ""
        ' The header line is printed before the loop ends, so a found header is kept. Under Option
        ' Compare Text the match ignores case.
        Do Until Str = SolSectionStr Or EOF(FileNum1)
            Str = LineInput(FileNum1)
            Str = Trim(Str)
            PrintLine(FileNum2, Str)
        Loop

        'if hit the end (not likely) and no section, add section header
        If Str <> SolSectionStr Then
            PrintLine(FileNum2, " ")
            PrintLine(FileNum2, SolSectionStr)
        End If

        WriteAdvancedSolutionControlToFile(FileNum2) 'put the new data in.

        PrintLine(FileNum2, " ") 'print a blank line.

        'skip over the rest of the file until get to another header
        Str = ""
        ' Old entries are skipped until a line whose first character is "[".
        Do Until Left(Str, 1) = "[" Or EOF(FileNum1)
            Str = LineInput(FileNum1)
        Loop

        If Left(Str, 1) = "[" Then
            ' The skip loop consumed the next header, so it is printed here.
            PrintLine(FileNum2, Str)
            'copy the rest of the file to the temp file
            Str = ""
            Do Until EOF(FileNum1)
                Str = LineInput(FileNum1)
                Str = Trim(Str)
                PrintLine(FileNum2, Str)
            Loop
        End If

        ' Both files must be closed before the INI is overwritten.
        FileClose(FileNum2)
        FileClose(FileNum1)

        FileCopy(TempFile, INI_FileName) 'copy the temp file to the ini file
        Kill(TempFile) 'delete the temp file
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Exit Sub

PROC_ERROR:
        FileClose(FileNum1) 'assume locked true error
        ' Resume retries the statement that raised the error, now that an empty INI file exists.
        If Err.Number = 53 Then 'file did not yet exist error, create a dummy ini file
            FileOpen(FileNum1, INI_FileName, OpenMode.Output)
            FileClose(FileNum1)
            Resume
        End If
        Cursor.Current = Cursors.Default
        Str = "Error updating initialization file advanced solution control parameters. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description 'Error !
        MsgBox(Str, MsgBoxStyle.Information, AFTAppName)


' Execution also falls into this block after the message box. Both file numbers are closed here
' and any temp file is deleted.
FILE_ERROR:
        On Error GoTo 0
        FileClose(FileNum1)
        FileClose(FileNum2)
        If CommonFiles.FileExists(TempFile) Then Kill(TempFile)
        Exit Sub

    End Sub

    ''' <summary>
    ''' Writes the advanced entries as "Key= value" lines. The values are passed through ToSTR and
    ''' CDecimalWrite, with no units.
    ''' </summary>
    Private Sub WriteAdvancedSolutionControlToFile(ByRef FileNum As Integer)


        PrintLine(FileNum, "CheckRelaxResistance= " & CDecimalWrite(ToSTR(SolutionData.CheckRelaxResistance))) 'Print 44
        PrintLine(FileNum, "ResistanceTol= " & CDecimalWrite(ToSTR(SolutionData.ResistanceTol))) 'Print 45
        PrintLine(FileNum, "DisableEnthalpyMatchLogic= " & CDecimalWrite(ToSTR(SolutionData.DisableEnthalpyMatchLogic))) 'Print 46

        PrintLine(FileNum, "UseImprovedStagStaticMethod= " & CDecimalWrite(ToSTR(SolutionData.UseImprovedStagStaticMethod))) 'Print 46
        PrintLine(FileNum, "PressureMinAllowed= " & CDecimalWrite(ToSTR(SolutionData.PressureMinAllowed))) 'Print 46

    End Sub

End Module
