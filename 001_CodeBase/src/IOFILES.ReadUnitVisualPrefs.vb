Option Compare Text
Option Strict Off
Option Explicit On

Partial Module IOFILES

#Region "Initialization Files Option"

    ''' <summary>
    ''' SourceType 1 tries the database chosen by GetDBDefault first and falls back to the INI file.
    ''' Any other value reads only the INI file.
    ''' </summary>
    Public Sub Read_INI_FittingAndLossesFavorites(ByVal SourceType As Integer)


        Dim ErrInfo As String
        Dim SectionHeader As String
        Dim ErrorMsg As String
        Dim HeadingFound, FileNum, FoundItem As Integer

        Dim DBInUse As Integer
        Dim DBNum As Integer
        Dim DBFileName As String

        If SourceType = 1 Then
            ' The code 22 here must match the one passed to GetDBSectionHeader below, so that the
            ' database and the INI file are searched under the same section.
            Call GetDBDefault(22, DBInUse, DBNum)
            Select Case DBInUse

                Case 1 'Database selected in parameters global dbNum record.
                    DBFileName = DatabaseObj(DBNum).CheckDBFileName
                    ErrInfo = "Opening " & DBFileName & " file"
                    FileNum = FreeFile()
                    FileOpen(FileNum, DBFileName, OpenMode.Input, , OpenShare.Shared)
                Case 0, 2
                    SourceType = 0 'set it to read from INI file since no database is speciified by global record.

            End Select
        End If

        ' This loop runs at most twice: once over the database file, then once over the INI file
        ' after SourceType drops to 0.
        While True
            If SourceType = 0 Then
                ErrInfo = "Opening " & INI_FileName
                FileNum = FreeFile()
                FileOpen(FileNum, INI_FileName, OpenMode.Input, , OpenShare.Shared)
            End If

            ' The section header always comes from DatabaseObj(1), whichever database DBNum
            ' selected.
            SectionHeader = DatabaseObj(1).GetDBSectionHeader(22, False)
            Call LoadHeadingData(FileNum, SectionHeader, HeadingFound, False, False)
            If HeadingFound = 0 Then

                ' A missing heading in the INI file is an error. A missing heading in the database
                ' only closes it and retries against the INI file.
                If SourceType = 0 Then
                    ErrInfo = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(22, False)
                    GoTo ReadError
                End If
                'heading was not found in database
                'close database and set source type so search the INI file
                'change to search the ini file
                FileClose(FileNum)
                SourceType = 0
            Else 'heading was found in the database
                Exit While
            End If

        End While


        FoundItem = 0
        ' The favourites are cleared before reading, so entries from an earlier load never mix
        ' with the new ones.
        AddLossMgr.ClearAllFavorties() 'clear out the presets
        Call FittingAndLossesFavoriteRead(FoundItem, ErrInfo) 'read the presets
        ' With Option Strict Off this And is bitwise. True is -1, so the jump happens only when
        ' ErrInfo is non-empty and FoundItem is non-zero.
        If ((Len(ErrInfo) > 0) And FoundItem) Then GoTo ReadError

        FileClose(FileNum)

        Exit Sub
ReadError:
        ' No warning is shown when the read stopped at end of file. The favourites are still
        ' cleared.
        If Not EOF(FileNum) Then
            ErrorMsg = "Error reading " & INI_FileName & " Fitting & Losses favorites. "
            If Len(ErrInfo) > 0 Then ErrorMsg = ErrorMsg & vbCrLf & ErrInfo
            MsgBox(ErrorMsg, MsgBoxStyle.Exclamation, AFTAppName)
        End If
        AddLossMgr.ClearAllFavorties() 'clear out the presets due to error
        FileClose(FileNum)


    End Sub


    Public Sub Read_INI_UnitPref(ByVal SourceType As Integer)

        Dim ErrInfo As String
        Dim SectionHeader As String
        Dim ErrorMsg As String
        Dim HeadingFound, FileNum As Integer

        Dim DBInUse As Integer
        Dim DBNum As Integer
        Dim DBFileName As String
        Dim i As Integer

        ' This follows the same database-then-INI order as the favourites reader, using section
        ' code 8.
        If SourceType = 1 Then
            Call GetDBDefault(8, DBInUse, DBNum)
            Select Case DBInUse

                Case 1 'Database selected in parameters global dbNum record.
                    DBFileName = DatabaseObj(DBNum).CheckDBFileName
                    ErrInfo = "Opening " & DBFileName & " file"
                    FileNum = FreeFile()
                    FileOpen(FileNum, DBFileName, OpenMode.Input, , OpenShare.Shared)
                Case 0, 2
                    SourceType = 0 'set it to read from INI file since no database is speciified by global record.

            End Select
        End If

        While True
            If SourceType = 0 Then
                ErrInfo = "Opening " & INI_FileName
                ' The defaults are loaded only on the INI path and before the file opens. A
                ' missing INI heading then leaves the defaults in place.
                Call LoadUnitPrefDefaults() 'load up with the app defaults
                FileNum = FreeFile()
                FileOpen(FileNum, INI_FileName, OpenMode.Input, , OpenShare.Shared)
            End If

            SectionHeader = DatabaseObj(1).GetDBSectionHeader(8, False)
            Call LoadHeadingData(FileNum, SectionHeader, HeadingFound, False, False)
            If HeadingFound = 0 Then
                ' Unlike the other readers, a missing heading in the INI file is silent here and
                ' keeps the defaults.
                If SourceType = 0 Then
                    FileClose(FileNum)
                    Exit Sub
                End If

                'heading was not found in database
                'close database and set source type so search the INI file
                'change to search the ini file
                FileClose(FileNum)
                SourceType = 0
            Else 'heading was found in the database
                Exit While
            End If
        End While


        i = 0
        Call UnitPrefRead(i, ErrInfo, False)
        ' Success depends only on ErrInfo being empty after UnitPrefRead. The counter is not
        ' checked here.
        If Not (Len(ErrInfo) > 0) Then
            FileClose(FileNum)
            Exit Sub
        End If

        If Not EOF(FileNum) Then
            ErrorMsg = "Error reading " & INI_FileName & " custom unit preferences. "
            ErrorMsg = ErrorMsg & AppName & " default unit preferences were used."
            If Len(ErrInfo) > 0 Then ErrorMsg = ErrorMsg & vbCrLf & ErrInfo
            MsgBox(ErrorMsg, MsgBoxStyle.Exclamation, AFTAppName)
        End If
        ' The defaults are reloaded on error whether or not the warning was shown.
        Call LoadUnitPrefDefaults()
        FileClose(FileNum)

    End Sub


    Public Sub Read_INI_WorkspacePref(ByVal SourceType As Integer)


        Dim ErrInfo As String
        Dim SectionHeader As String
        Dim ErrorMsg As String
        Dim HeadingFound, FileNum As Integer

        Dim DBInUse As Integer
        Dim DBNum As Integer
        Dim DBFileName As String
        Dim i As Integer
        Dim WSInfo As COMPDATA.WorkspaceInfo


        If SourceType = 1 Then
            Call GetDBDefault(5, DBInUse, DBNum)
            Select Case DBInUse

                Case 1 'Database selected in parameters global dbNum record.
                    DBFileName = DatabaseObj(DBNum).CheckDBFileName
                    ErrInfo = "Opening " & DBFileName & " file"
                    FileNum = FreeFile()
                    FileOpen(FileNum, DBFileName, OpenMode.Input, , OpenShare.Shared)
                Case 0, 2
                    SourceType = 0 'set it to read from INI file since no database is speciified by global record.
            End Select
        End If


        While True


            If SourceType = 0 Then
                ErrInfo = "Opening " & INI_FileName
                ' The defaults are loaded before the INI read, so settings absent from the file
                ' keep their default values.
                Call LoadWorkspacePrefDefaults()
                FileNum = FreeFile()
                FileOpen(FileNum, INI_FileName, OpenMode.Input, , OpenShare.Shared)
            End If

            SectionHeader = DatabaseObj(1).GetDBSectionHeader(5, False)
            Call LoadHeadingData(FileNum, SectionHeader, HeadingFound, False, False)
            If HeadingFound = 0 Then
                If SourceType = 0 Then
                    ErrInfo = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(5, False)
                    GoTo ReadError
                End If
                'heading was not found in database
                'close database and set source type so search the INI file
                'change to search the ini file
                FileClose(FileNum)
                SourceType = 0
            Else 'heading was found in the database
                Exit While
            End If
        End While

        i = 0
        Call WorkspacePrefRead(i, ErrInfo)
        ' i is shared with WorkspaceFlowSymbolRead below, so the second read starts from the count
        ' the first one left.
        If ((Len(ErrInfo) > 0) And i) Then GoTo ReadError

        Call WorkspaceFlowSymbolRead(i, ErrInfo)
        If ((Len(ErrInfo) > 0) And i) Then GoTo ReadError

        If EXE_Mode = True Then
            ' In EXE_Mode a failure while applying the view settings is ignored, and Err.Clear
            ' discards it so nothing stale carries forward. Outside EXE_Mode such an error
            ' propagates.
            On Error Resume Next
        End If

        Call UpdateViewSettings(WorkspacePref, FORMWorkspace.DiagramWS, WSInfo, True)
        Err.Clear()

        FileClose(FileNum)
        Exit Sub
ReadError:
        If Not EOF(FileNum) Then
            ErrorMsg = "Error reading " & INI_FileName & " custom workspace preferences. "
            ErrorMsg = ErrorMsg & AppName & " default workspace preferences were used."
            If Len(ErrInfo) > 0 Then ErrorMsg = ErrorMsg & vbCrLf & ErrInfo
            MsgBox(ErrorMsg, MsgBoxStyle.Exclamation, AFTAppName)
            ' The defaults are reloaded only when the warning is shown, which is when the file is
            ' not at its end.
            Call LoadWorkspacePrefDefaults()
        End If
        FileClose(FileNum)

    End Sub


    Public Sub Read_INI_VisualPref(ByVal SourceType As Integer, ByVal LocalOutputUDT As GRAPHICS.VisualPrefInfo)


        Dim ErrInfo As String
        Dim SectionHeader As String
        Dim ErrorMsg As String
        Dim FileNum, FoundItem As Integer
        Dim HeadingFound As Long

        Dim DBInUse As Integer
        Dim DBNum As Integer
        Dim DBFileName As String

        If SourceType = 1 Then
            Call GetDBDefault(10, DBInUse, DBNum)
            Select Case DBInUse

                Case 1 'Database selected in parameters global dbNum record.
                    DBFileName = DatabaseObj(DBNum).CheckDBFileName
                    ErrInfo = "Opening " & DBFileName & " file"
                    FileNum = FreeFile()
                    ' This reader opens with OpenShare.Default, whereas the other readers use
                    ' OpenShare.Shared.
                    FileOpen(FileNum, DBFileName, OpenMode.Input, , OpenShare.Default)
                Case 0, 2
                    SourceType = 0 'set it to read from INI file since no database is speciified by global record.

            End Select
        End If

        While True

            If SourceType = 0 Then
                ErrInfo = "Opening " & INI_FileName
                FileNum = FreeFile()
                FileOpen(FileNum, INI_FileName, OpenMode.Input, , OpenShare.Default)
            End If

            SectionHeader = DatabaseObj(1).GetDBSectionHeader(10, False)
            Call LoadHeadingData(FileNum, SectionHeader, HeadingFound, False, False)
            If HeadingFound = 0 Then

                If SourceType = 0 Then
                    ErrInfo = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(10, False)
                    GoTo ReadError
                End If
                'heading was not found in database
                'close database and set source type so search the INI file
                'change to search the ini file

                FileClose(FileNum)
                SourceType = 0
            Else 'heading was found in the database
                Exit While
            End If
        End While

        ' The report settings are reset before the build, so items missing from the file keep
        ' their reset values.
        Call ResetVRSettings(LocalOutputUDT)

        FoundItem = 0
        ErrInfo = ""
        Call BuildVRControlData(-1, LocalOutputUDT, "", ErrInfo)
        If Len(ErrInfo) > 0 Then GoTo ReadError

        FileClose(FileNum)

        Exit Sub
ReadError:
        If Not EOF(FileNum) Then
            ErrorMsg = "Error reading " & INI_FileName & " custom visual report preferences. "
            ErrorMsg = ErrorMsg & AppName & " default visual report preferences were used."
            If Len(ErrInfo) > 0 Then ErrorMsg = ErrorMsg & vbCrLf & ErrInfo
            MsgBox(ErrorMsg, MsgBoxStyle.Exclamation, AFTAppName)
        End If
        FileClose(FileNum)
        ' The reset happens after the file is closed, so the settings end at their defaults after
        ' any read error.
        Call ResetVRSettings(LocalOutputUDT)

    End Sub


    Public Sub SaveDBConnects(ByRef FileNum As Integer)

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The count covers every slot above the static ones. For example, NumStaticDatabases=3 and
        ' NumDatabases=6 gives "Number of Databases= 3" with slots 4 to 6.
        PrintLine(FileNum, "Number of Databases= " & CStr(NumDatabases - NumStaticDatabases))


        Dim DBCount, i As Integer


        ' DBCount keeps running across all three passes, so entries are numbered 1 to n in the
        ' order engineering, then the cost databases (cost, Means, K-Base), then energy cost.
        DBCount = 0
        For i = NumStaticDatabases + 1 To NumDatabases
            If DatabaseObj(i).DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering Then
                DBCount = DBCount + 1
                PrintLine(FileNum, "Database" & CommonStrings.ToSTR(DBCount) & "= " & DatabaseObj(i).BuildDBString())
            End If
        Next i

        For i = NumStaticDatabases + 1 To NumDatabases
            If DatabaseObj(i).DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryCost Or DatabaseObj(i).DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryMeansCostData Or DatabaseObj(i).DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryKBaseCostData Then
                DBCount = DBCount + 1
                PrintLine(FileNum, "Database" & CommonStrings.ToSTR(DBCount) & "= " & DatabaseObj(i).BuildDBString())
            End If
        Next i

        For i = NumStaticDatabases + 1 To NumDatabases
            If DatabaseObj(i).DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost Then
                DBCount = DBCount + 1
                PrintLine(FileNum, "Database" & CommonStrings.ToSTR(DBCount) & "= " & DatabaseObj(i).BuildDBString())
            End If
        Next i

    End Sub


    Public Sub SaveAddLoss(ByRef FileNum As Integer)

        ' In EXE_Mode a failed write is skipped and the remaining lines are still attempted.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Each line pairs a fixed key with the current category name, and the order is fixed from
        ' bends to others.
        PrintLine(FileNum, "Bends =" & AddLossDefs.LossName(POINTSTYPE.BEND))
        PrintLine(FileNum, "Valves =" & AddLossDefs.LossName(POINTSTYPE.VALVE))
        PrintLine(FileNum, "Check Valves =" & AddLossDefs.LossName(POINTSTYPE.CHECKVALVE))
        PrintLine(FileNum, "Orifices =" & AddLossDefs.LossName(POINTSTYPE.ORIFICE))
        PrintLine(FileNum, "Area Changes =" & AddLossDefs.LossName(POINTSTYPE.AREACHANGE))
        PrintLine(FileNum, "Entrances =" & AddLossDefs.LossName(POINTSTYPE.ENTRANCE))
        PrintLine(FileNum, "Others =" & AddLossDefs.LossName(POINTSTYPE.OTHER))

    End Sub

#End Region 'initialization files option

End Module
