Partial Friend Class CScenario
    'local variable(s) to hold property value(s)
    '********************************************
    'Data Line Arrays & Total Lines Counter
    Private mvarNumSysPropLines As Integer 'local copy
    Private mvarSysPropDataName() As String
    Private mvarSysPropDataLine() As String
    Private mvarNumOutputLines As Integer                 'local copy
    Private mvarOutputDataName() As String
    Private mvarOutputDataLine() As String

    Private mvarNumDBConnectionLines As Integer 'local copy
    Private mvarDBConnectionName() As String
    Private mvarDBConnectionLine() As String

    ''' <summary>
    ''' Upgrades the fluid block of this scenario to the current layout. Version 2 Arrow files get
    ''' their fluid lines rebuilt, Arrow files up to version 4 get a material spelling fix, and
    ''' Arrow or Titan files below version 5 get a property renamed. The arrays are 1-based; index 0
    ''' is never read.
    ''' </summary>
    Sub ReadScenarioFluids_Arrow(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef OrigFileAppNum As GlobalMod.appNumbers, ByRef OrigFileVer As Single, ByRef ErrLocation As String)
        'Reads the fluid block of the data file
        'and stores them in this object.

        If EXE_Mode Then
            ' In EXE mode a failing statement is skipped and reading goes on. Otherwise the error
            ' escapes with ErrLocation still set, so the caller can tell which block failed.
            On Error Resume Next
        End If

        'The following items will assume that the file pointer has already been
        'set to the first line of the fluid array block and that this has been
        'verified during the preanalysis of the file.
        Dim RENVEVIAErrNum As Integer
        Dim FilePos As Long
        Dim k, Count, StateModel, EnthalpyModel As Integer
        Dim FluidName As String
        Dim Fluid As CFluid
        Dim DataType As Integer
        Dim LineFile As String
        '----------------------------------------------------------------------
        '   Read in the data file line by line and parse for data values that
        '   will be stored in the sys prop arrays.  At this time, neither the
        '   heading nor the number of lines is known.
        '----------------------------------------------------------------------
        ErrLocation = "Scenario Fluids"
        '----------------------------------------------------------------------
        '   Load the data into the array
        '----------------------------------------------------------------------
        If ScenarioNum = 1 Then
            ' Scenario 1 may be stored under the unnumbered heading, so that heading is tried
            ' first. The numbered heading is the fallback.
            LineFile = "[FLUID DATA]"
            ' Try to read in the data.
            Call NEWLoadHeadingData(FileNum, LineFile, mvarNumSysPropLines, False, False, True)
            '----------------------------------------------------------------------
            '   If the [FLUID DATA]
            '   block wasn't found then try searching for the [FLUID DATA --
            '   SCENARIO #< > -- < >] block.
            '----------------------------------------------------------------------
            If mvarNumSysPropLines = 0 Then
                ' The heading must match the scenario number and Name exactly, or the block is
                ' treated as absent and the count stays 0.
                LineFile = "[FLUID DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
                ' Try to read in the data.
                Call NEWLoadHeadingData(FileNum, LineFile, mvarNumSysPropLines, False, False, True)
            End If
        Else
            LineFile = "[FLUID DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
            ' Try to read in the data.
            Call NEWLoadHeadingData(FileNum, LineFile, mvarNumSysPropLines, False, False, True)
        End If
        '----------------------------------------------------------------------
        '   Fluid data line was found -- the value of the number of lines in
        '   the file is returned in the mvarNumSysPropLines variable and will
        '   be used to assign the size of the array.
        '----------------------------------------------------------------------
        If mvarNumSysPropLines > 0 Then
            ' Sized to count + 1 so that entries 1 to N line up with the loops below.
            ReDim mvarSysPropDataName(mvarNumSysPropLines), mvarSysPropDataLine(mvarNumSysPropLines)
            ' name and subname.
            Call ReturnLinesStored(mvarSysPropDataName, mvarSysPropDataLine)
        End If
        '----------------------------------------------------------------------
        '   Now read through the data line storing the line value and description name in
        '   the appropriate array.
        '----------------------------------------------------------------------
        If OrigFileAppNum = GlobalMod.appNumbers.appNumberArrow And OrigFileVer = 2 Then
            For Count = 1 To mvarNumSysPropLines
                If ToUpperAFT(mvarSysPropDataName(Count)) = "FLUID DATABASE SOURCE" Then
                    ' DataType is kept across iterations. Fluid lines are only rebuilt correctly
                    ' if this source line comes before them in the block.
                    DataType = CInteger(mvarSysPropDataLine(Count), False)
                    ' A source value of 0 is upgraded to 2, so those files take the DataType = 2
                    ' path below.
                    If DataType = 0 Then
                        DataType = 2
                    End If
                    mvarSysPropDataLine(Count) = ToSTR(DataType)
                ElseIf ToUpperAFT(mvarSysPropDataName(Count)) = "FRACTION UNITS" Then
                    mvarSysPropDataName(Count) = "Fraction Units Type"
                ElseIf Left(ToUpperAFT(mvarSysPropDataName(Count)), 5) = "FLUID" Then
                    If InStr(mvarSysPropDataLine(Count), "Steam (Simplified)") > 0 Then
                        mvarSysPropDataLine(Count) = ReplaceStringWithString(mvarSysPropDataLine(Count), " (Simplified)", "", False)
                    End If
                    ' Each fluid line is parsed from its first character.
                    FilePos = 1

                    If DataType = 1 Then
                        ' Get the Name.
                        GetStringData(mvarSysPropDataLine(Count), FilePos, GlobalMod.sepTypeEnum.SepTypeComma, FluidName, RENVEVIAErrNum, True)
                        ' Skip the property values.
                        For k = 2 To 11
                            ' Get the property value.
                            GetStringData(mvarSysPropDataLine(Count), FilePos, GlobalMod.sepTypeEnum.SepTypeComma, LineFile, RENVEVIAErrNum, True)
                        Next k
                        ' Fields 12 and 13 of the line hold the state and enthalpy models. Only
                        ' the values from the last DataType = 1 line survive, because they are
                        ' written once after the loop.
                        GetIntegerData(mvarSysPropDataLine(Count), FilePos, GlobalMod.sepTypeEnum.SepTypeComma, StateModel, RENVEVIAErrNum)
                        GetIntegerData(mvarSysPropDataLine(Count), FilePos, GlobalMod.sepTypeEnum.SepTypeComma, EnthalpyModel, RENVEVIAErrNum)
                        Fluid = Nothing
                        Fluid = New CFluid
                        ' A known custom fluid is rebuilt from the custom fluid data rather than
                        ' from the text on the line.
                        If GetCustomFluidIndex(FluidName) > 0 Then
                            Call SetUpCustomFluidData(FluidName, Fluid, 0, RENVEVIAErrNum)
                        Else
                            Call Fluid.ReadInArrow2FluidString(mvarSysPropDataLine(Count))
                        End If
                        ' The models move out of the fluid line into the two block-level lines
                        ' added after the loop.
                        Fluid.StateModel_NOTUSED = 0 'make sure state model initialized to zero so it won't show up in file
                        Fluid.EnthalpyModel_NOTUSED = 0 'make sure enthalpy model initialized to zero so it won't show up in file
                        mvarSysPropDataLine(Count) = Fluid.BuildData(False, False)

                    ElseIf DataType = 2 Then
                        'remove extraneous commas
                        mvarSysPropDataLine(Count) = RemoveFluidComma(mvarSysPropDataLine(Count), "", True)
                        'change tabs to commas
                        mvarSysPropDataLine(Count) = ReplaceStringWithString(mvarSysPropDataLine(Count), vbTab, ",", False)
                        GetStringData(mvarSysPropDataLine(Count), FilePos, GlobalMod.sepTypeEnum.SepTypeComma, FluidName, RENVEVIAErrNum, True)
                        'We need to reinsert new character properties into the line which the user had
                        'previously turned off. We will set temp and above property as the defaults.
                        'Remove the fluid name from the string
                        'by setting the string to everything that is to the right of the position
                        mvarSysPropDataLine(Count) = RightX(mvarSysPropDataLine(Count), Len(FluidName) + 1)
                        'Insert the name and default values back at the start of the line
                        LineFile = FluidName
                        ' Example: "Water,1.0,..." becomes "Water,2,0,0,deg. F,1.0,...". This
                        ' restores the defaults that older files omitted.
                        LineFile = LineFile & "," & ToSTR(2)
                        LineFile = LineFile & "," & "0" & "," & "0" & "," & "deg. F"
                        mvarSysPropDataLine(Count) = LineFile & "," & mvarSysPropDataLine(Count)

                    End If
                End If
            Next Count
            ' The two model lines are always appended for version 2 files, even when the block was
            ' empty or no DataType = 1 line set the models. In that case both are written as 0.
            mvarNumSysPropLines = mvarNumSysPropLines + 2

            'put back into a new variable array with the correct size
            ReDim Preserve mvarSysPropDataName(mvarNumSysPropLines), mvarSysPropDataLine(mvarNumSysPropLines)
            mvarSysPropDataName(mvarNumSysPropLines - 1) = "StateModel"
            mvarSysPropDataName(mvarNumSysPropLines) = "EnthalpyModel"
            mvarSysPropDataLine(mvarNumSysPropLines - 1) = ToSTR(StateModel)
            mvarSysPropDataLine(mvarNumSysPropLines) = ToSTR(EnthalpyModel)
        End If

        ' This runs after the version 2 rebuild, so version 2 files receive both upgrades.
        If OrigFileAppNum = GlobalMod.appNumbers.appNumberArrow And OrigFileVer <= 4 Then

            For Count = 1 To mvarNumSysPropLines

                If Left(ToUpperAFT(mvarSysPropDataName(Count)), 5) = "FLUID" Then
                    If InStr(mvarSysPropDataLine(Count), "Sulfer") > 0 Then
                        mvarSysPropDataLine(Count) = ReplaceStringWithString(mvarSysPropDataLine(Count), "Sulfer", "Sulfur", False)
                    End If
                End If
            Next
        End If

        ' Only the name changes to the new upper-case form; the value is kept.
        If (OrigFileAppNum = GlobalMod.appNumbers.appNumberArrow Or OrigFileAppNum = GlobalMod.appNumbers.appNumberTitan) And OrigFileVer < 5 Then
            For Count = 1 To mvarNumSysPropLines
                If ToUpperAFT(mvarSysPropDataName(Count)) = "ATMOSPHERIC PRESSURE" Then
                    mvarSysPropDataName(Count) = "AMBIENT PRESSURE"
                End If
            Next
        End If

        ' ErrLocation is cleared only when the end is reached. Under Resume Next it is cleared
        ' even if a statement failed.
        ErrLocation = ""

    End Sub
    '************************************************************************************************
    '   Loads scenario based DB Products into the object from the data file
    '   being read.
    '************************************************************************************************
    Sub ReadScenarioDBConnections(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef OrigFileAppNum As GlobalMod.appNumbers, ByRef OrigFileVer As Single, ByRef ErrLocation As String)

        ' Upgrades database connection lines from Mercury and Titan files up to version 7. When a
        ' connection points at the default internal database, its pipe cost data is rewritten with
        ' converted material names. The old file is kept as "-old".
        Dim ModName As String
        Dim NameDB, NameFileName, MatDB As String
        Dim NewMatDB, NewNameDB As String
        ' The capacity is passed as the buffer size, so a description longer than 128 characters
        ' comes back truncated and fails the comparison below.
        Dim DefaultName As New System.Text.StringBuilder(128)
        Dim NumPipes As Integer
        Dim PipeNum As Integer
        Dim DBObj As CDatabaseObject
        Dim DBDefaultFilePathAndName As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        'The following items will assume that the file pointer has already been
        'set to the first line of the fluid array block and that this has been
        'verified during the preanalysis of the file.
        Dim RENVEVIAErrNum As Integer
        Dim FilePos As Integer
        Dim Pointer, FileCount As Integer
        Dim FilePointer0 As Integer
        Dim LineFile As String
        Dim Modified As Boolean
        Dim ReadOkay As Boolean
        Dim Success As Integer
        Dim Count As Integer
        '----------------------------------------------------------------------
        '   Read in the data file line by line and parse for data values that
        '   will be stored in the sys prop arrays.  At this time, neither the
        '   heading nor the number of lines is known.
        '----------------------------------------------------------------------
        ErrLocation = "Scenario Database Connections"
        '----------------------------------------------------------------------------
        '   Perform search for Database block.  At the end of this operation the
        '   LineFile variable should contain the UpperCase header name.
        '       mvarNumDBConnectionLines = number of connection lines in block.
        '----------------------------------------------------------------------------
        If ScenarioNum = 1 Then
            ' Scenario 1 tries the unnumbered heading first and falls back to the numbered one.
            LineFile = "[DATABASE CONNECTIONS]"
            ' Try to read in the data.
            Call NEWLoadHeadingData(FileNum, LineFile, mvarNumDBConnectionLines, False, False, True)
            '----------------------------------------------------------------------
            '   If the [DATABASE CONNECTIONS]
            '   block wasn't found then try searching for the [DATABASE CONNECTIONS --
            '   SCENARIO #< > -- < >] block.
            '----------------------------------------------------------------------
            If mvarNumDBConnectionLines = 0 Then
                LineFile = "[DATABASE CONNECTIONS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
                ' Try to read in the data.
                Call NEWLoadHeadingData(FileNum, LineFile, mvarNumDBConnectionLines, False, False, True)
            Else
                'Client wants the defaults to come from the database connections that were previously read in
                'from the project file so nothing needs to be done at this point in the code.
            End If
        Else
            LineFile = "[DATABASE CONNECTIONS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
            Call NEWLoadHeadingData(FileNum, LineFile, mvarNumDBConnectionLines, False, False, True)
        End If
        '----------------------------------------------------------------------------
        '   DB block was found = store all the lines in the array. The array
        '   has a starting index of 1 and an ending index equal to the value read
        '   in the file.
        '----------------------------------------------------------------------------
        If mvarNumDBConnectionLines > 0 Then
            ReDim mvarDBConnectionName(mvarNumDBConnectionLines)
            ReDim mvarDBConnectionLine(mvarNumDBConnectionLines)
            Call ReturnLinesStored(mvarDBConnectionName, mvarDBConnectionLine)
        End If
        '----------------------------------------------------------------------------
        '   Check to see if the line is the number of databases -- if not then
        '   update the database connection stored in the line.
        '----------------------------------------------------------------------------
        If (OrigFileAppNum = GlobalMod.appNumbers.appNumberMercury Or OrigFileAppNum = GlobalMod.appNumbers.appNumberTitan) And OrigFileVer <= 7 Then

            For Count = 1 To mvarNumDBConnectionLines
                ' The count line carries no connection and is left as read.
                If ToUpperAFT(mvarDBConnectionName(Count)) <> "NUMBER OF DATABASES" Then
                    DBObj = New CDatabaseObject
                    Call DBObj.ParseDBInfo(mvarDBConnectionLine(Count), "")
                    If DBObj.IsDBFieldConnected(12) Then
                        Dim TempFileName As String
                        If DBObj.DBParentDesc = "RENVEVIA DEFAULT INTERNAL DATABASE" Then
                            ' The INI keys are read from the copy in the project folder.
                            DBDefaultFilePathAndName = GetFolderPathOnly(ProjectPathName) & "\" & DBObj.FileName
                            If FileExists(DBObj.FileName) Then
                                ' If the key is missing, "NONE" is returned and the database file
                                ' is left untouched.
                                Success = GetPrivateProfileString("GENERAL", "EngDataDescription", "NONE", DefaultName, DefaultName.Capacity, DBDefaultFilePathAndName)
                                If DefaultName.ToString.Trim = "RENVEVIA DEFAULT INTERNAL DATABASE" Then 'then read in database and resave pipecostdata
                                    ' FreeFile is called again only after the first FileOpen, so
                                    ' the two handles differ.
                                    FileCount = FreeFile()
                                    ' Open the data file for reading.
                                    FileOpen(FileCount, DBObj.FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                                    FilePointer0 = FreeFile()
                                    ' Open the data file for writing.
                                    FileOpen(FilePointer0, DBObj.FileName & "-new", OpenMode.Output)
                                    Modified = False
                                    LineFile = ""
                                    ' Every line up to and including the heading is copied
                                    ' trimmed. If the heading is never found, the whole file is
                                    ' copied unchanged and still replaces the original below.
                                    Do Until LineFile = "[PIPE COST DATA]" Or EOF(FileCount)
                                        LineFile = LineInput(FileCount)
                                        LineFile = Trim(LineFile)
                                        PrintLine(FilePointer0, LineFile)
                                    Loop
                                    If LineFile = "[PIPE COST DATA]" Then

                                        Modified = True
                                        ' Find NumProdLines at end of line
                                        LineFile = LineInput(FileCount) 'If able to read lines then finds NumProdLines
                                        LineFile = Trim(LineFile)
                                        PrintLine(FilePointer0, LineFile)
                                        ' The pipe count is read from the characters after the
                                        ' first eight of the line following the heading.
                                        LineFile = LineFile.Substring(8)
                                        NumPipes = CInteger(LineFile, False)

                                        ReadOkay = False

                                        For Pointer = 1 To NumPipes

                                            ' Pipe lines are not trimmed, unlike the header lines.
                                            LineFile = LineInput(FileCount)
                                            FilePos = 1
                                            GetIntegerData(LineFile, FilePos, GlobalMod.sepTypeEnum.SepTypeComma, PipeNum, RENVEVIAErrNum)
                                            GetStringData(LineFile, FilePos, GlobalMod.sepTypeEnum.SepTypeComma, ModName, RENVEVIAErrNum, True)
                                            GetStringData(LineFile, FilePos, GlobalMod.sepTypeEnum.SepTypeComma, MatDB, RENVEVIAErrNum, True)
                                            GetStringData(LineFile, FilePos, GlobalMod.sepTypeEnum.SepTypeComma, NameDB, RENVEVIAErrNum, True)
                                            TempFileName = LineFile
                                            NameFileName = ModName
                                            NewMatDB = MatDB
                                            NewNameDB = NameDB
                                            'The following subroutine will look for the old pipe descriptions and
                                            'make the final name equal to the new name that they should be. This
                                            'occured in conjunction with Titan 6.0 since new materials were being
                                            'introduced.
                                            PIPEMod.ConvertOldAFTMaterial(NameFileName, NewMatDB, NewNameDB)
                                            ' A line is rebuilt only when the name changed;
                                            ' otherwise it is written back exactly as read.
                                            ' FilePos is 1-based and points past the fourth field,
                                            ' so Substring(FilePos - 1) keeps the rest of the line
                                            ' unchanged.
                                            If NameFileName <> ModName Then
                                                TempFileName = PipeNum.ToString
                                                TempFileName = TempFileName & "," & Trim(NameFileName)
                                                TempFileName = TempFileName & "," & Trim(NewMatDB)
                                                TempFileName = TempFileName & "," & Trim(NewNameDB)
                                                TempFileName = TempFileName & "," & LineFile.Substring(FilePos - 1)
                                            End If
                                            PrintLine(FilePointer0, TempFileName)
                                            ' Parent connections are reset once, from the first
                                            ' pipe line's possibly converted name.
                                            If ReadOkay = False Then
                                                'now update all files with the connection to this one
                                                DBObj.ResetParentConnectionOnConvert(NameFileName & ".dat", NameFileName)
                                                ReadOkay = True
                                            End If
                                        Next Pointer
                                    End If
                                    Call FileClose(FileCount)
                                    Call FileClose(FilePointer0)
                                    ' The INI keys go into the "-new" file before it replaces the
                                    ' original.
                                    DBDefaultFilePathAndName = GetFolderPathOnly(ProjectPathName) & "\" & DBObj.FileName & "-new"
                                    Success = WritePrivateProfileString("GENERAL", "EngDataFileName", DBObj.DBParentFileName, DBDefaultFilePathAndName)
                                    Success = WritePrivateProfileString("GENERAL", "EngDataDescription", DBObj.DBParentDesc, DBDefaultFilePathAndName)
                                    ' Order matters: the original is copied to "-old" before being
                                    ' deleted, then "-new" is copied into its place. The "-new"
                                    ' file is left on disk.
                                    FileCopy(DBObj.FileName, DBObj.FileName & "-old")
                                    Kill(DBObj.FileName)
                                    FileCopy(DBObj.FileName & "-new", DBObj.FileName)
                                End If
                            Else
                                DBObj.ResetParentConnectionOnConvert(DBObj.DBParentDesc.Trim & ".dat", DBObj.DBParentDesc.Trim)
                            End If
                            'Update this value in the line
                            mvarDBConnectionLine(Count) = DBObj.BuildDBString
                        End If
                    End If
                End If
            Next Count

        End If

        ErrLocation = ""

    End Sub

    '************************************************************************************************
    '   Loads scenario based Output Info into the object from the data file 
    '   being read.
    '************************************************************************************************
    Sub ReadScenarioOutput(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef OrigFileAppNum As GlobalMod.appNumbers, ByRef OrigFileVer As Single, ByRef ErrLocation As String)

        ' Upgrades the output block. Cost report codes are remapped, summary names are renamed,
        ' and summary order codes from older Arrow and Titan files are renumbered. In EXE mode
        ' failing statements are skipped.
        If EXE_Mode Then
            On Error Resume Next
        End If

        'The following items will assume that the file pointer has already been
        'set to the first line of the fluid array block and that this has been
        'verified during the preanalysis of the file.
        Dim RENVEVIAErrNum As Integer
        Dim FilePos As Integer
        Dim Count As Integer
        Dim SummaryType As Integer
        Dim LineFile As String
        '----------------------------------------------------------------------
        '   Read in the data file line by line and parse for data values that
        '   will be stored in the sys prop arrays.  At this time, neither the
        '   heading nor the number of lines is known.
        '----------------------------------------------------------------------
        ErrLocation = "Scenario Output Control"
        '----------------------------------------------------------------------
        '   Load the data into the array
        '----------------------------------------------------------------------
        If ScenarioNum = 1 Then
            ' For scenario 1 the unnumbered heading comes from the first database object. The
            ' numbered "[OUTPUT -- SCENARIO #...]" heading is the fallback.
            LineFile = DatabaseObj(1).GetDBSectionHeader(4, False)
            Call NEWLoadHeadingData(FileNum, LineFile, mvarNumOutputLines, False, False, True)
            '----------------------------------------------------------------------
            '   If the [OUTPUT]
            '   block wasn't found then try searching for the [OUTPUT --
            '   SCENARIO #< > -- < >] block.
            '----------------------------------------------------------------------

            If mvarNumOutputLines = 0 Then
                LineFile = "[OUTPUT -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
                ' Try to read in the data.
                Call NEWLoadHeadingData(FileNum, LineFile, mvarNumOutputLines, False, False, True)
            End If
        Else
            LineFile = "[OUTPUT -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
            ' Try to read in the data.
            Call NEWLoadHeadingData(FileNum, LineFile, mvarNumOutputLines, False, False, True)
        End If
        '----------------------------------------------------------------------
        '   Output block was found = store all the lines in the array. The array
        '   has a starting index of 1 and an ending index equal to the value read
        '   in the file.
        '----------------------------------------------------------------------

        If mvarNumOutputLines > 0 Then
            ' Sized to count + 1; entries 1 to N are used.
            ReDim mvarOutputDataName(mvarNumOutputLines), mvarOutputDataLine(mvarNumOutputLines)
            Call ReturnLinesStored(mvarOutputDataName, mvarOutputDataLine)
        End If

        If (OrigFileAppNum = GlobalMod.appNumbers.appNumberFathom Or OrigFileAppNum = GlobalMod.appNumbers.appNumberMercury) And OrigFileVer <= 6 Then
            For Count = 1 To mvarNumOutputLines
                If ToUpperAFT(mvarOutputDataName(Count)) = "COST REPORT ORDER" Then
                    LineFile = ""
                    FilePos = 1
                    Do
                        ' Reading stops at the first failed parse, which is normally the end of
                        ' the line.
                        GetIntegerData(mvarOutputDataLine(Count), FilePos, GlobalMod.sepTypeEnum.SepTypeComma, SummaryType, RENVEVIAErrNum)
                        If RENVEVIAErrNum <> 0 Then Exit Do
                        ' Codes 1 and 2 are kept, 3 to 10 shift by 7, and 11 to 14 shift by 9. Any
                        ' other code is dropped. Example: "1,3,11" becomes "1,10,20".
                        Select Case SummaryType
                            Case 1, 2
                                LineFile = LineFile & ToSTR(SummaryType) & ","
                            Case 3 To 10
                                LineFile = LineFile & ToSTR(SummaryType + 7) & ","
                            Case 11 To 14
                                LineFile = LineFile & ToSTR(SummaryType + 9) & ","
                        End Select
                    Loop Until RENVEVIAErrNum <> 0
                    ' Drops the trailing comma. If no code was kept, the value becomes empty.
                    If Len(LineFile) > 0 Then
                        LineFile = Left(LineFile, Len(LineFile) - 1)
                    End If
                    mvarOutputDataLine(Count) = LineFile
                End If
            Next Count
        End If

        If (OrigFileAppNum = GlobalMod.appNumbers.appNumberFathom Or OrigFileAppNum = GlobalMod.appNumbers.appNumberMercury) And OrigFileVer <= 7 Then
            For Count = 1 To mvarNumOutputLines
                If InStr(ToUpperAFT(mvarOutputDataName(Count)), ToUpperAFT("Reservoir Summary Order")) > 0 Then
                    LineFile = ReplaceStringWithString(mvarOutputDataName(Count), "Reservoir Summary Order", "Tank Summary Order", False)
                    mvarOutputDataName(Count) = LineFile
                End If
            Next Count
        End If
        If (OrigFileAppNum = GlobalMod.appNumbers.appNumberArrow Or OrigFileAppNum = GlobalMod.appNumbers.appNumberTitan) And OrigFileVer <= 4 Then
            If OrigFileVer = 2.0 Then
                For Count = 1 To mvarNumOutputLines
                    If InStr(ToUpperAFT(mvarOutputDataName(Count)), ToUpperAFT("Data Units")) > 0 Then
                        LineFile = mvarOutputDataLine(Count)
                        LineFile = ReplaceStringWithString(LineFile, "Fraction", "Decimal", False)
                        mvarOutputDataLine(Count) = LineFile
                    End If
                Next Count
            End If
            ' Replacements run from the highest code down. Otherwise a value just written, such as
            ' 13 to 17, would be rewritten again by 17 to 21.
            If OrigFileVer = 3.0 Then
                For Count = 1 To mvarNumOutputLines
                    If InStr(ToUpperAFT(mvarOutputDataName(Count)), ToUpperAFT("Valve Summary Order")) > 0 Then
                        LineFile = mvarOutputDataLine(Count)
                        LineFile = ReplaceStringWithString(LineFile, "17", "21", False)
                        LineFile = ReplaceStringWithString(LineFile, "16", "20", False)
                        LineFile = ReplaceStringWithString(LineFile, "15", "19", False)
                        LineFile = ReplaceStringWithString(LineFile, "14", "18", False)
                        LineFile = ReplaceStringWithString(LineFile, "13", "17", False)
                        mvarOutputDataLine(Count) = LineFile
                    End If
                    If InStr(ToUpperAFT(mvarOutputDataName(Count)), ToUpperAFT("Compressor Summary Order")) > 0 Then
                        LineFile = mvarOutputDataLine(Count)
                        ' None of the new codes (29 and 31 to 35) is the source of a later
                        ' replacement, so each value is moved once.
                        LineFile = ReplaceStringWithString(LineFile, "27", "31", False)
                        LineFile = ReplaceStringWithString(LineFile, "26", "29", False)
                        LineFile = ReplaceStringWithString(LineFile, "25", "35", False)
                        LineFile = ReplaceStringWithString(LineFile, "24", "34", False)
                        LineFile = ReplaceStringWithString(LineFile, "23", "33", False)
                        LineFile = ReplaceStringWithString(LineFile, "22", "32", False)
                        mvarOutputDataLine(Count) = LineFile
                    End If
                    If InStr(ToUpperAFT(mvarOutputDataName(Count)), ToUpperAFT("Hex Summary Order")) > 0 Then
                        LineFile = mvarOutputDataLine(Count)
                        ' 13 is replaced before 12 becomes 14, and 10 before 11. A code 9 is
                        ' matched only after a comma, and a leading 9 is handled on the next line.
                        LineFile = ReplaceStringWithString(LineFile, "13", "22", False)
                        LineFile = ReplaceStringWithString(LineFile, "12", "14", False)
                        LineFile = ReplaceStringWithString(LineFile, "10", "20", False)
                        LineFile = ReplaceStringWithString(LineFile, "11", "21", False)
                        LineFile = ReplaceStringWithString(LineFile, ",9", ",19", False) 'this is a bug fix so commas are not lost in the middle of the line
                        If Left(LineFile, 2) = "9," Then LineFile = "19," & Right(LineFile, Len(LineFile) - 2)
                        mvarOutputDataLine(Count) = LineFile
                    End If
                Next Count
            End If
            ' The rename must come after the version 3 renumbering, which finds the line by its
            ' "Compressor Summary Order" name.
            For Count = 1 To mvarNumOutputLines
                If InStr(ToUpperAFT(mvarOutputDataName(Count)), ToUpperAFT("Compressor Summary Order")) > 0 Then
                    LineFile = ReplaceStringWithString(mvarOutputDataName(Count), "Compressor Summary Order", "Pump Summary Order", False)
                    mvarOutputDataName(Count) = LineFile
                End If
            Next Count
        End If
        ' This applies to every Mercury and Titan version. Both the mixed-case and upper-case
        ' spellings are replaced.
        If OrigFileAppNum = GlobalMod.appNumbers.appNumberMercury Or OrigFileAppNum = GlobalMod.appNumbers.appNumberTitan Then
            For Count = 1 To mvarNumOutputLines
                If InStr(ToUpperAFT(mvarOutputDataName(Count)), ToUpperAFT("Optimization")) > 0 Then
                    LineFile = ReplaceStringWithString(mvarOutputDataName(Count), "Optimization", "Sizing", False)
                    LineFile = ReplaceStringWithString(LineFile, "OPTIMIZATION", "SIZING", False)
                    mvarOutputDataName(Count) = LineFile
                End If
            Next Count

        End If

        ' Cleared only on reaching the end, so a value left behind marks where an escaped error
        ' occurred.
        ErrLocation = ""

    End Sub

End Class
