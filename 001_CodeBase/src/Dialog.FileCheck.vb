' Checks that a loaded input file can be opened, and writes optimization settings as one
' comma-separated record. FileOK reads the first line already loaded into AFTFiles for the given
' file number. It matches that line against known application header prefixes and parses the
' version number that follows. It then reports, through its ByRef arguments, which application
' wrote the file and whether that file's version is acceptable to the running application.
' SaveOptimizationPref works separately: it serializes OptimizationData and prints it with
' PrintLine to an open file number.
Partial Module Dialog
	
	Private Function FileOK(ByVal FileNum As Integer, ByRef FileFromOtherApp As Boolean, ByRef OrigFileAppNum As appNumbers, ByRef OriginalFileVersion As Single, ByRef ErrorFlag As Integer) As Boolean
		' Check to make sure file is OK
		
		Dim tfile As String
		Dim ReturnVal As Boolean
		Dim Msg As String
		Dim Response As Long
		Dim FileVer As Single
		Dim ThisRecord As String
		
		' Outputs are reset first so every exit path, including the early GoTo exits, leaves the
		' caller with defined values. ErrorFlag is written only when a check fails.
		ReturnVal = True
		FileFromOtherApp = False
		OrigFileAppNum = appNumbers.appNumberCurrent
		OriginalFileVersion = 0
		
		' Demo option 1 refuses every file before the disk is touched. This path does not call
		' FileClose.
		If DemoType = 1 Then
			Cursor.Current = System.Windows.Forms.Cursors.Default
			Msg = "Cannot open input files with Demo Option 1."
			Msg = Msg & vbNewLine & vbNewLine & "Choose 'Change Demo Option' from the Help menu to select a different demo option."
			COMMON.ShowMessage(Msg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
			ErrorFlag = -1
			ReturnVal = False
			GoTo EarlyExit
		End If
		
		
		tfile = "Opening File"
		If Not FileExists(ProjectPathName) Then
			Cursor.Current = System.Windows.Forms.Cursors.Default
			Msg = "The following file does not exist:"
			Msg = Msg & vbNewLine & vbNewLine & ProjectPathName
			COMMON.ShowMessage(Msg, MessageBoxIcon.Information, MessageBoxButtons.OK, -1)
			ErrorFlag = -1
			ReturnVal = False
			GoTo EarlyExit
		End If
		
		tfile = "Checking " & AppName & " Version"
		' The header is trimmed and uppercased, so the prefix tests below do not depend on case or
		' surrounding spaces.
		ThisRecord = ToUpperAFT(AFTFiles(FileNum).Lines(0).Trim())
		
		'   Is it RENVEVIA Arrow File?
		
		If InStr(ThisRecord, "SUPERFILE") > 0 Then
			Cursor.Current = System.Windows.Forms.Cursors.Default
			Msg = "Input file is a Superfile."
			COMMON.ShowMessage(Msg, MessageBoxIcon.Information, MessageBoxButtons.OK, -1)
			FileClose(FileNum)
			ErrorFlag = -1
			ReturnVal = False
			GoTo EarlyExit
		ElseIf Left(ThisRecord, 18) = "RENVEVIA FATHOM VERSION" Then 
			' Each branch strips its prefix and keeps only the text after it, which holds the
			' version number.
			ThisRecord = Right(ThisRecord, Len(ThisRecord) - 18)
			OrigFileAppNum = appNumbers.appNumberFathom
		ElseIf Left(ThisRecord, 19) = "RENVEVIA MERCURY VERSION" Then 
			ThisRecord = Right(ThisRecord, Len(ThisRecord) - 19)
			OrigFileAppNum = appNumbers.appNumberMercury
		ElseIf Left(ThisRecord, 17) = "RENVEVIA ARROW VERSION" Then 
			ThisRecord = Right(ThisRecord, Len(ThisRecord) - 17)
			OrigFileAppNum = appNumbers.appNumberArrow
		ElseIf Left(ThisRecord, 17) = "RENVEVIA TITAN VERSION" Then 
			ThisRecord = Right(ThisRecord, Len(ThisRecord) - 17)
			OrigFileAppNum = appNumbers.appNumberTitan
		ElseIf Left(ThisRecord, 19) = "RENVEVIA IMPULSE VERSION" Then 
			ThisRecord = Right(ThisRecord, Len(ThisRecord) - 19)
			OrigFileAppNum = appNumbers.appNumberImpulse
		ElseIf Left(ThisRecord, 19) = "RENVEVIA XSTREAM VERSION" Then 
			ThisRecord = Right(ThisRecord, Len(ThisRecord) - 19)
			OrigFileAppNum = appNumbers.appNumberXStream
		ElseIf Left(ThisRecord, 12) = "PSIM VERSION" Then 
			ThisRecord = Right(ThisRecord, Len(ThisRecord) - 12)
			OrigFileAppNum = appNumbers.appNumberPSIM
		Else
			Cursor.Current = System.Windows.Forms.Cursors.Default
			Msg = "Input file is not an " & AFTAppName & " input file."
			COMMON.ShowMessage(Msg, MessageBoxIcon.Information, MessageBoxButtons.OK, -1)
			FileClose(FileNum)
			ErrorFlag = -1
			ReturnVal = False
			GoTo EarlyExit
		End If
		
		' Val reads leading numeric text and skips spaces. For example, " 7.2 X" gives 7.2, and
		' text that starts with no digits gives 0, which the test below rejects.
		FileVer = Val(ThisRecord)
		OriginalFileVersion = FileVer
		
		' A file written by a different application skips all the version checks below and is
		' returned as OK with FileFromOtherApp set.
		If OrigFileAppNum <> GetAppNumber("") Then
			FileFromOtherApp = True
		End If
		
		'   Is it a version number that's not supported?
		
		If FileVer < 1 And (Not FileFromOtherApp) Then
			FileClose(FileNum)
			Cursor.Current = System.Windows.Forms.Cursors.Default
			Msg = "Cannot open Arrow Version " & ToSTR(FileVer) & " input file."
			COMMON.ShowMessage(Msg, MessageBoxIcon.Information, MessageBoxButtons.OK, -1)
			ErrorFlag = -1
			ReturnVal = False
		ElseIf FileVer = 1 And (Not FileFromOtherApp) Then 
			FileClose(FileNum)
			Cursor.Current = System.Windows.Forms.Cursors.Default
			Msg = "Arrow Version 1 input files must be converted before they can be used."
			Msg = Msg & vbNewLine & vbNewLine & "Please run the RENVEVIA File Conversion application located in the same folder as "
			Msg = Msg & AFTAppName & ". Click Help for additional infomation."
			COMMON.ShowMessage(Msg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
			ErrorFlag = -1
			ReturnVal = False
		ElseIf FileVer > GetAppVersion("") And (Not FileFromOtherApp) Then 
			Cursor.Current = System.Windows.Forms.Cursors.Default
			Msg = "Input file is from a later version of " & AFTAppName & " than " & Format(GetAppVersion(""), "#.0") & ", which you are currently running."
			Msg = Msg & " Thus the file format may not be consistent with " & AFTAppName & " " & Format(GetAppVersion(""), "#.0") & ". Do you want to try"
			Msg = Msg & " to open the file anyway?"
			Response = MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore, AFTAppName)
			If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Then
				FileClose(FileNum)
				ErrorFlag = -1
				ReturnVal = False
			End If
		End If
		
' Every failure path jumps here or falls through with ReturnVal False, so the single assignment
' below is the only place the result is set.
EarlyExit: 
        FileOK = ReturnVal
	End Function
	
    ''' <summary>
    ''' Writes one line: five header fields, then NumDOTCtrlData DOT values, then NumGACtrlData GA
    ''' values.
    ''' </summary>
    Sub SaveOptimizationPref(ByVal FileNum As Integer)
        ' In EXE_Mode, runtime errors are skipped and execution continues with the next statement.
        If EXE_Mode Then On Error Resume Next

        Dim sTemp, sTemp2 As String
        Dim xi As Integer

        sTemp = CDecimalWrite(ToSTR(OptimizationData.OptimizeLevel)) & ","
        sTemp = sTemp & CDecimalWrite(ToSTR(OptimizationData.GeneralStrategy)) & ","
        sTemp = sTemp & CDecimalWrite(ToSTR(OptimizationData.Method)) & ","
        sTemp = sTemp & CDecimalWrite(ToSTR(OptimizationData.NumDOTCtrlData)) & ","
        sTemp = sTemp & CDecimalWrite(ToSTR(OptimizationData.NumGACtrlData)) & ","

        For xi = 1 To OptimizationData.NumDOTCtrlData
            sTemp = sTemp & CDecimalWrite(ToSTR(OptimizationData.DOTCtrlData(xi).ParamVal)) & ","
        Next
        ' The GA loop stops one short so the last value is written without a trailing comma. With
        ' 2 DOT and 3 GA entries, the line holds 10 fields separated by 9 commas.
        For xi = 1 To OptimizationData.NumGACtrlData - 1
            sTemp = sTemp & CDecimalWrite(ToSTR(OptimizationData.GACtrlData(xi).ParamVal)) & ","
        Next
        sTemp = sTemp & CDecimalWrite(ToSTR(OptimizationData.GACtrlData(OptimizationData.NumGACtrlData).ParamVal))

        PrintLine(FileNum, sTemp)

    End Sub

	
End Module
