' Reads keyed lines from a preferences file through GetInputLine into shared program state: the
' connected database list (DatabaseObj), the toolbox layout (ToolboxData), ParameterData and the
' AddLossMgr favorites. Each reader follows the same pattern: fetch a line by its label, stop
' early when it is missing and AllRequired is set, and otherwise parse the buffer. ToolboxPrefRead
' encodes tool order in each tool's Position: positive means shown in that order, negative means
' unused in that order, and 0 means untouched. ArrangeWorkspaceToolbox then reads those positions
' to rebuild the workspace tool strip.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Reflection

Imports Arrow.commonmodule
Imports RENVEVIA

Partial Module IOFILES

	''' <summary>
	''' The static databases are set up first. Then each "DatabaseN" line from 1 to the stored count
	''' is parsed. An entry already connected under the same description is re-parsed in place. A
	''' known database, or one of category 4, is appended with a resolved file name. An unknown one
	''' is searched for on disk and, if found, is appended and queued for the database library. Any
	''' failure produces an information message rather than an error.
	''' </summary>
	Public Sub DBConnectRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)

		'Reads preferences file to get what databases are connected.

		Dim j, index As Integer
		Dim buf, InputString As String
		Dim ValueCount, ddb, t, dblist As Integer
		Dim DBIO, DBFileName, Msg As String
		Dim GoodDatabase As Boolean
		Dim pFileNames() As String
		Dim pDescriptions() As String
		Dim pParentDB() As String
		Dim pParentDescriptions() As String
		Dim pCategorys() As CDatabaseObject.dbcategoryEnum
		Dim NumDBToAdd As Integer = 0

		' In EXE_Mode a runtime error resumes at the next statement, so one bad entry does not
		' abort the whole read.
		If EXE_Mode Then On Error Resume Next

		ErrLocation = ""

		Call SetStaticDatabases()
		' Records the count before any file-listed entry is appended; the final trim compares
		' against it.
		NumStaticDatabases = NumDatabases

		Dim JTB As Integer
		Call SetPipeMaterialDBConnect(JTB)
		Dim CurDB As CDatabaseObject

		InputString = "Number of Databases"
		GetInputLine(InputString, ValueCount, buf, ErrLocation)
		' If the count line is missing and AllRequired is nonzero, only the static databases
		' remain connected.
		If ValueCount = 0 And AllRequired Then Exit Sub
		If ValueCount > 0 Then
			dblist = CInteger(buf, False)
			' The array is grown for every listed entry up front; with 3 static and 4 listed, the
			' upper bound becomes 7. Slots left empty by skipped entries are trimmed at the end.
			ReDim Preserve DatabaseObj(NumDatabases + dblist)
		End If
		For index = 1 To dblist
			CurDB = Nothing
			DBIO = "Database" & ToSTR(index)
			GetInputLine(DBIO, ValueCount, buf, ErrLocation)
			If ValueCount = 0 And AllRequired Then Exit Sub
			If ValueCount > 0 Then
				CurDB = New CDatabaseObject
				CurDB.ParseDBInfo(buf, "")
				GoodDatabase = True
				Dim FoundAlreadyConnected As Integer = 0
				' The match is on Description alone and, under Option Compare Text, ignores case.
				For t = 1 To NumDatabases
					If CurDB.Description = DatabaseObj(t).Description Then
						FoundAlreadyConnected = t
						Exit For
					End If
				Next
				If FoundAlreadyConnected > 0 Then
					' The existing file name is kept, so no new slot is used for this entry.
					DatabaseObj(FoundAlreadyConnected).ParseDBInfo(buf, DatabaseObj(FoundAlreadyConnected).FileName)
				Else

					'   check for if database is a static DB or a LSB database
					If Not DBExists(CurDB.Description) And CurDB.DBCategory <> 4 Then
						' The entry stays bad unless its file is found in one of the database
						' locations.
						GoodDatabase = False
						If Not EmptyString(ProjectPathName) Then
							' Slot 0 of the search list is overwritten with the project's folder,
							' so that folder is tried first.
							ReDim Preserve GeneralPref.DatabaseLocations(GeneralPref.NumDatabaseLocations)
							GeneralPref.DatabaseLocations(0) = GetDir(ProjectPathName, False)
						End If
						' The search stops at the first location holding the file, leaving
						' DBFileName as that full path.
						For ddb = 0 To GeneralPref.NumDatabaseLocations
							DBFileName = GeneralPref.DatabaseLocations(ddb) & "\" & CurDB.FileName
							If FileExists(DBFileName) Then
								GoodDatabase = True
								Exit For
							End If
						Next

						If GoodDatabase Then
							'      Keep track of database names and paths to add to library
							NumDBToAdd = NumDBToAdd + 1
							ReDim Preserve pFileNames(NumDBToAdd)
							ReDim Preserve pDescriptions(NumDBToAdd)
							ReDim Preserve pCategorys(NumDBToAdd)
							ReDim Preserve pParentDB(NumDBToAdd)
							ReDim Preserve pParentDescriptions(NumDBToAdd)
							pFileNames(NumDBToAdd) = DBFileName
							pDescriptions(NumDBToAdd) = CurDB.Description
							' Engineering and energy-cost entries keep their category. Any other
							' entry is classed as means cost data if its path contains ".mcd" in
							' any case, or as cost otherwise, and only these carry parent database
							' details.
							If CurDB.DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering Then
								pCategorys(NumDBToAdd) = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
							ElseIf CurDB.DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost Then
								pCategorys(NumDBToAdd) = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost
							Else
								'          Determine if cost database or MCD database
								If InStr(DBFileName, ".mcd", vbTextCompare) Then
									pCategorys(NumDBToAdd) = CDatabaseObject.dbcategoryEnum.dbcategoryMeansCostData
								Else
									pCategorys(NumDBToAdd) = CDatabaseObject.dbcategoryEnum.dbcategoryCost
								End If
								pParentDB(NumDBToAdd) = CurDB.DBParentFileName
								pParentDescriptions(NumDBToAdd) = CurDB.DBParentDesc
							End If
							' The new entry is parsed with the path found on disk, not the bare
							' name from the preferences line.
							NumDatabases = NumDatabases + 1
							DatabaseObj(NumDatabases) = New CDatabaseObject
							DatabaseObj(NumDatabases).ParseDBInfo(buf, DBFileName)
						Else
							Msg = CurDB.Description & " - is not an available database."
							Msg = Msg & " Could not connect to database."
							If (ToUpperAFT(ProjectName) = "UNTITLED") Then
								Msg = Msg & vbCrLf & vbCrLf
								Msg = Msg & "To eliminate this warning message"
								Msg = Msg & " set a new User Default on the Available Databases Tab in Database Manager window."
							End If
							Call ShowMessage(Msg, MessageBoxIcon.Information, MessageBoxButtons.OK, -1)
						End If
					Else
						' For category 4 the path comes from the current scenario's KBase output.
						' When the stored name differs and that path does not exist, "None" is
						' used.
						If CurDB.DBCategory = 4 Then
							If ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).KBaseOutputFileName = CurDB.FileName Then
								DBFileName = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).KBaseOutputFileNameFullPath
							Else
								DBFileName = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).KBaseOutputFileNameFullPath
								If Not FileExists(DBFileName) Then DBFileName = "None"
							End If
						Else
							' Other known databases have their file resolved from the description.
							DBFileName = GetDBFileName(CurDB.Description)
						End If

						NumDatabases = NumDatabases + 1
						DatabaseObj(NumDatabases) = New CDatabaseObject
						DatabaseObj(NumDatabases).ParseDBInfo(buf, DBFileName)
						' A cost database whose parent resolved to "None" is withdrawn after the
						' warning. Its slot is cleared and the count is decremented, so the next
						' entry reuses that slot.
						If DatabaseObj(NumDatabases).DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryCost And DatabaseObj(NumDatabases).DBParentFileName = "None" Then
							Msg = "Could not connect to database."
							Msg = Msg & vbCrLf & vbCrLf & CurDB.Description & " cost database does not have an available engineering database."
							Msg = Msg & vbCrLf & "It was looking for the following database description."
							Msg = Msg & vbCrLf & Space(10) & DatabaseObj(NumDatabases).DBParentDesc
							If (ToUpperAFT(ProjectName) = "UNTITLED") Then
								Msg = Msg & vbCrLf & vbCrLf
								Msg = Msg & "To eliminate this warning message"
								Msg = Msg & " set a new User Default on the Available Databases Tab in Database Manager window."
							End If
							Call ShowMessage(Msg, MessageBoxIcon.Information, MessageBoxButtons.OK, -1)
							DatabaseObj(NumDatabases) = Nothing
							NumDatabases = NumDatabases - 1
						End If
					End If
				End If
			End If
		Next


		'   now add databases to library
		If NumDBToAdd > 0 Then
			' Library additions happen once after the loop, from the 1-based parallel arrays
			' holding NumDBToAdd entries.
			Call AddFilesToDatabaseLib(NumDBToAdd, pFileNames, pDescriptions, pCategorys, _
										pParentDB, pParentDescriptions)

			Dim jsave As System.Windows.Forms.Cursor
			jsave = System.Windows.Forms.Cursor.Current
			' The cursor is set to the default so the modal dialog below can be used normally.
			System.Windows.Forms.Cursor.Current = Cursors.Default

			Dim InfoFormObj As New InfoForm
			With InfoFormObj
				.Text = "Databases Added"
				.LBL_Header.Text = "The following databases have been added:"
				If .HelpTopic = 0 Then .HelpTopic = 511
				' A blank separator line goes in first if the list already holds items.
				If .LST_Info.Items.Count > 0 Then .LST_Info.AFTListAdd(" ")
				.LST_Info.BindStart()
				.LST_Info.AFTListAdd("These databases were not found in your available database list and were added.")
				.LST_Info.AFTListAdd("Choose Database Manager from the Database menu to add, remove or modify ")
				.LST_Info.AFTListAdd("available or connected databases.")
				.LST_Info.AFTListAdd(" ")
				For j = 1 To NumDBToAdd
					' Each added database is listed as its description followed by its full path.
					.LST_Info.AFTListAdd(pDescriptions(j) & " (" & pFileNames(j) & ")")
				Next
				.LST_Info.BindEnd()
				.ShowData(0, 0, True)
			End With
			InfoFormObj.ShowDialog()

		End If


		' Trims DatabaseObj when some listed entries were not appended. For example, 3 static and
		' 4 listed with 2 connected gives NumDatabases 5, which is less than 7, so the upper bound
		' becomes 5.
		If NumDatabases < dblist + NumStaticDatabases Then
			ReDim Preserve DatabaseObj(NumDatabases)
		End If

		CurDB = Nothing

	End Sub

	''' <summary>
	''' Tools 1 to 29 are seeded with a sentinel and then placed by the used and unused lists, which
	''' carry their icon, rotation and color values. Any tool still holding the sentinel is appended
	''' afterwards. Any missing required line jumps to ErrHandler, which reloads the defaults.
	''' </summary>
	Public Sub ToolboxPrefRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)

		'Reads preferences file to get toolbox settings.

		Dim ValueCount, ToolsUsed, trow, NumberAvailable As Integer
		Dim buf As String
		Dim T, icount, inote, index As Integer
		Dim TAvail() As Integer
		Dim TNotAvail(29) As Integer
		Dim I As Integer

		NumberAvailable = 0

		ErrLocation = ""

		' The viewer version skips reading entirely and leaves ToolboxData unchanged.
		If ViewerVersion Then Exit Sub

		' A tool with a nonzero AFTPosition starts at -999 so that the final pass can detect it
		' was never listed. A tool with zero AFTPosition starts at 0, and the Position <> 0 checks
		' below keep it at 0.
		For I = 1 To 29
			With ToolboxData(I)

				If .AFTPosition Then
					.Position = -999
				Else
					.Position = 0
				End If
			End With
		Next I

		GetInputLine("NumberOfToolsUsed", ValueCount, buf, ErrLocation)
		' A missing count under AllRequired, or zero used tools, sends control to ErrHandler and
		' the defaults.
		If (ValueCount = 0 And AllRequired) Then GoTo ErrHandler
		If ValueCount > 0 Then ToolsUsed = CInteger(buf, False)
		If ToolsUsed = 0 Then
			GoTo ErrHandler
		End If


		' Get Tools
		GetInputLine("ToolsUsed", ValueCount, buf, ErrLocation)
		If ValueCount = 0 Then
			GoTo ErrHandler
		End If
		If ValueCount > 0 Then
			' TAvail maps list slot T to a tool number, so the icon, rotation and color lines,
			' given in the same order, are applied to the same tools.
			ReDim TAvail(ToolsUsed)
			icount = 0
			index = 1
			For T = 1 To ToolsUsed
				' index and icount are reset before each line, so each line is read from its first
				' value.
				GetIntegerData(buf, index, CType(inote, sepTypeEnum), trow, icount)
				TAvail(T) = trow

				' A line of "5,2,9" gives tool 5 position 1, tool 2 position 2 and tool 9 position
				' 3.
				If trow > 0 And ToolboxData(trow).Position <> 0 Then ToolboxData(trow).Position = T
			Next
		End If

		'   Get tool icons
		GetInputLine("ToolIcons", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then
			GoTo ErrHandler
		End If
		If ValueCount > 0 Then
			icount = 0
			index = 1
			For T = 1 To ToolsUsed
				GetIntegerData(buf, index, CType(inote, sepTypeEnum), trow, icount)
				If trow > 0 Then
					' A positive value sets both the user default and the revert default; a value
					' of 0 or less keeps the tool's current value.
					ToolboxData(TAvail(T)).UserDefaultIcon = trow
					ToolboxData(TAvail(T)).RevertDefaultIcon = trow
				End If
			Next
		End If

		'   get tool rotation
		GetInputLine("ToolIconRotation", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then
			GoTo ErrHandler
		End If
		If ValueCount > 0 Then
			icount = 0
			index = 1
			For T = 1 To ToolsUsed
				GetIntegerData(buf, index, CType(inote, sepTypeEnum), trow, icount)
				If trow > 0 Then
					ToolboxData(TAvail(T)).UserDefaultRotation = trow
					ToolboxData(TAvail(T)).RevertDefaultRotation = trow
				End If
			Next
		End If

		'   Get tool color
		GetInputLine("ToolIconColor", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then
			GoTo ErrHandler
		End If
		If ValueCount > 0 Then
			icount = 0
			index = 1
			For T = 1 To ToolsUsed
				GetIntegerData(buf, index, CType(inote, sepTypeEnum), trow, icount)
				If trow > 0 Then
					' Colors are stored as OLE color integers and converted with
					' ColorTranslator.FromOle.
					ToolboxData(TAvail(T)).UserDefaultColor = ColorTranslator.FromOle(trow)
					ToolboxData(TAvail(T)).RevertDefaultColor = ColorTranslator.FromOle(trow)
				End If
			Next
		End If

		'  Get not used tools
		GetInputLine("NumberOfToolsNotUsed", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then
			GoTo ErrHandler
		End If
		If ValueCount > 0 Then NumberAvailable = CInteger(buf, False)
		If NumberAvailable > 0 Then


			'   Get tools not available
			GetInputLine("ToolsNotUsed", ValueCount, buf, ErrLocation)
			If ValueCount = 0 Then
				GoTo ErrHandler
			End If
			If ValueCount > 0 Then
				' TAvail is reused for the unused list. Positions are stored negated, so the first
				' unused tool gets -1 and the second gets -2.
				ReDim TAvail(NumberAvailable)
				icount = 0
				index = 1
				For T = 1 To NumberAvailable
					GetIntegerData(buf, index, CType(inote, sepTypeEnum), trow, icount)
					TAvail(T) = trow

					If trow > 0 And ToolboxData(trow).Position <> 0 Then _
							ToolboxData(trow).Position = -T
				Next
			End If

			'    Get tools icons not availible
			GetInputLine("ToolsNotUsedIcons", ValueCount, buf, ErrLocation)
			If ValueCount = 0 And AllRequired Then
				GoTo ErrHandler
			End If
			If ValueCount > 0 Then
				icount = 0
				index = 1
				For T = 1 To NumberAvailable
					GetIntegerData(buf, index, CType(inote, sepTypeEnum), trow, icount)
					' For unused tools only the user default icon and rotation are read; revert
					' values and colors are left unchanged.
					If trow > 0 Then ToolboxData(TAvail(T)).UserDefaultIcon = trow
				Next
			End If

			'   get tool rotation not used
			GetInputLine("ToolsNotUsedIconRotation", ValueCount, buf, ErrLocation)
			If ValueCount = 0 And AllRequired Then
				GoTo ErrHandler
			End If
			If ValueCount > 0 Then
				icount = 0
				index = 1
				For T = 1 To NumberAvailable
					GetIntegerData(buf, index, CType(inote, sepTypeEnum), trow, icount)
					If trow > 0 Then ToolboxData(TAvail(T)).UserDefaultRotation = trow
				Next
			End If
		End If

		'   Get toolbox short cut info
		GetInputLine("ShowShortcutButton", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then
			GoTo ErrHandler
		End If
		If ValueCount > 0 Then
			icount = 0
			index = 1
			GetIntegerData(buf, index, CType(inote, sepTypeEnum), trow, icount)
			' Both shortcut flags are held on ToolboxData(1) only, and any nonzero integer becomes
			' True.
			ToolboxData(1).ShowShortcutButton = CBool(trow)
		End If
		GetInputLine("ShowShortcutLabel", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then
			GoTo ErrHandler
		End If
		If ValueCount > 0 Then
			icount = 0
			index = 1
			GetIntegerData(buf, index, CType(inote, sepTypeEnum), trow, icount)
			ToolboxData(1).ShowShortcutLabel = CBool(trow)
		End If


		' make sure all tools are available or not set - first 29 tools
		For T = 1 To 29
			' A tool still at the -999 sentinel was named in neither list. It is appended after
			' the used tools if AFTPosition is positive, and after the unused tools otherwise. For
			' example, with 10 used tools, a missing tool becomes position 11.
			If ToolboxData(T).Position <= -990 Then
				If ToolboxData(T).AFTPosition > 0 Then
					ToolsUsed = ToolsUsed + 1
					ToolboxData(T).Position = ToolsUsed
				Else
					NumberAvailable = NumberAvailable + 1
					ToolboxData(T).Position = -NumberAvailable
				End If
			End If
		Next T

		ErrLocation = ""
		Exit Sub
' The cursor is reset, a warning is shown, the defaults are reloaded and ErrLocation is set, so
' the caller sees the failure.
ErrHandler:
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		MsgBox("There was an error reading the Toolbox Preferences", MsgBoxStyle.Exclamation, AFTAppName)
		LoadToolboxPrefDefaults(Color.Empty)
		ErrLocation = "Reading Toolbox Preferences"
	End Sub

	''' <summary>
	''' Rebuilds ToolStrip1 with the float, pipe and annotation items first, then the junction
	''' buttons in key order, then the tooltip label. Shown tools are keyed by their positive
	''' Position. Hidden or invalid tools are keyed by j+99, so they come after any position below
	''' 100.
	''' </summary>
	Public Sub ArrangeWorkspaceToolbox()
		Dim btn As System.Windows.Forms.ToolStripButton
		Dim btn2 As System.Windows.Forms.ToolStripButton
		Dim NumJcts As Integer
		Dim j As Integer
		Dim totalcnt As Integer

		Dim srtBtn As System.Collections.Generic.SortedList(Of Integer, System.Windows.Forms.ToolStripButton) = New SortedList(Of Integer, System.Windows.Forms.ToolStripButton)
		Dim btn3 As System.Windows.Forms.ToolStripButton
    Dim jItem As ToolStripItem

		NumJcts = 32 ' # of available toolbox items (requires increment for each new item)

		j = 0
		totalcnt = j + NumJcts - 1

		' The toolbox buttons must exist before IMG_Toolbox is indexed.
		If Not FORMWorkspace.ToolboxInitialized Then FORMWorkspace.initializeToolbox()

    For j = 1 To 29
        If IsJctTypeValidForApp(j) Then
            If ViewerVersion Then
                If ToolboxData(j).Position > 0 Then
                    ' In the viewer version every positive position is negated, so no junction
                    ' icon is drawn, and this change persists in ToolboxData.
                    ToolboxData(j).Position = -ToolboxData(j).Position
                End If
            End If
            jItem = FORMWorkspace.IMG_Toolbox(j)
            If ToolboxData(j).Position > 0 Then
                Try
                    ' If drawing the icon fails, or if a duplicate Position makes SortedList.Add
                    ' throw, the error is logged and that button is left out of the strip.
                    jItem.Image = JUNCTION.GetJunctionIcon(CType(j, JunctionTypeEnum), ToolboxData(j).UserDefaultIcon, _
                                                           ToolboxData(j).UserDefaultRotation, _
                                                           ToolboxData(j).UserDefaultColor, False)
                    jItem.ImageTransparentColor = System.Drawing.Color.FromArgb(255, 174, 201)
                    jItem.Tag = j
                    jItem.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(j), "", "", "", "")
                    srtBtn.Add(ToolboxData(j).Position, FORMWorkspace.IMG_Toolbox(j))
                Catch ex As Exception
                    WriteLog(ex)
                End Try
            Else
                srtBtn.Add(j + 99, FORMWorkspace.IMG_Toolbox(j))
            End If
            jItem = Nothing
        Else
            srtBtn.Add(j + 99, FORMWorkspace.IMG_Toolbox(j))
        End If
    Next

    ' The strip is emptied first so that the re-added items follow the new order.
    FORMWorkspace.ToolStrip1.Items.Clear()

    FORMWorkspace.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() _
            {FORMWorkspace.tbFloat, FORMWorkspace.ToolboxPipe, FORMWorkspace.ToolboxAnnotation})

		For Each btn3 In srtBtn.Values
            FORMWorkspace.ToolStrip1.Items.Add(btn3)
        Next

    FORMWorkspace.ToolStrip1.Items.Add(FORMWorkspace.TooltipLabel)


    For j = 1 To 29
        If IsJctTypeValidForApp(j) AndAlso ToolboxData(j).Position > 0 Then
            ' Only valid tools with a positive position are made visible here; other buttons keep
            ' their current Visible setting.
            FORMWorkspace.IMG_Toolbox(j).Visible = True
        End If
    Next
		btn2 = FORMWorkspace.ToolStrip1.Items(23)
		btn = FORMWorkspace.ToolStrip1.Items(29)


	End Sub

	Public Sub AddLossRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)
	End Sub

	Public Sub ParamPrefRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)
		Dim buf As String
		Dim ValueCount As Integer = 0

		ErrLocation = ""

		' Pressure and flow types are reset to 1 on every read; the file does not supply them.
		ParameterData.PressureType = 1
		ParameterData.FlowType = 1

		'   Get Loss model
		GetInputLine("Loss Model", ValueCount, buf, ErrLocation)
		' A missing line under AllRequired ends the read, which keeps the values already set and
		' leaves later fields unchanged.
		If ValueCount = 0 And AllRequired Then Exit Sub
		If ValueCount > 0 Then ParameterData.LossType = CInteger(buf, False)

		'   Get Elevation Specified
		GetInputLine("Elevation Specified", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then Exit Sub
		If ValueCount > 0 Then ParameterData.ElevationSpecified = CInteger(buf, False)
		' A value of -1, which is how VB stores True as an integer, is normalized to 1.
		If ParameterData.ElevationSpecified = -1 Then ParameterData.ElevationSpecified = 1

		'   Get Default Elevation
		GetInputLine("Default Elevation", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then Exit Sub
		If ValueCount > 0 Then
			ErrLocation = "Default Elevation"
			' The number and its units are split apart. If the split reports an error, the method
			' exits with ErrLocation still set, so the caller can tell which entry failed.
			SplitValueAndUnits(buf, ParameterData.DefaultElevation, ParameterData.DefaultElevationUnits, ErrLocation)
			If Len(ErrLocation) > 0 Then Exit Sub
		End If

		'    Get Tank default use elevation
		GetInputLine("TankUseElev", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then Exit Sub
		If ValueCount > 0 Then ParameterData.TankDefaultUseElevation = CBoolean(buf)

		'  Get design factor for pipes
		GetInputLine("PipeDesign", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then Exit Sub
		If ValueCount > 0 Then ParameterData.DesignFactorPipe = CSingle(buf, True, False)

		'  Get design factor for pipe losses
		GetInputLine("PipeDesignLosses", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then Exit Sub
		If ValueCount > 0 Then ParameterData.DesignFactorPipeLosses = CSingle(buf, True, False)

		GetInputLine("PipeDesignHeatTransfer", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then Exit Sub
		If ValueCount > 0 Then ParameterData.DesignFactorHeatTransfer = CSingle(buf, True, False)

		'  Get design factor for junctions
		GetInputLine("JctDesign", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then Exit Sub
		If ValueCount > 0 Then ParameterData.DesignFactorJct = CSingle(buf, True, False)

		'  Get design factor for pumps
		GetInputLine("PumpDesign", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then Exit Sub
		If ValueCount > 0 Then ParameterData.DesignFactorPump = CSingle(buf, True, False)

		'   Get use last used pipe material and diameter
		GetInputLine("UseLastPipe", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then Exit Sub
		If ValueCount > 0 Then ParameterData.UseLastPipeAsDefault = CInteger(buf, False)

		'  Get Default material
		GetInputLine("DefaultMaterial", ValueCount, buf, ErrLocation)
		If ValueCount = 0 And AllRequired Then Exit Sub
		If ValueCount > 0 Then ParameterData.DefaultMaterial = Trim(buf)

		' When not all lines are required, ErrLocation is cleared so a skipped line does not read
		' as a failure.
		If Not AllRequired Then
			ErrLocation = ""
		Else
			Exit Sub
		End If
		Exit Sub

	End Sub

	Public Sub FittingAndLossesFavoriteRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)
		'Reads preferences file to get fitting and loss favorites.

		Dim buf As String
		Dim ValueCount As Integer
		Dim LossCalcType As CAddLoss.addlossCatEnum

		ErrLocation = ""

		' Reads one line per category from Elbow through the last category, keyed by the category
		' text.
		For LossCalcType = CAddLoss.addlossCatEnum.addlossCatElbow To CAddLoss.addlossCatEnum.addlossCatMax
			GetInputLine(AddLossMgr.GetAddLossCatText(LossCalcType, 0), ValueCount, buf, ErrLocation)
			If ValueCount = 0 And AllRequired Then
				Exit Sub
			End If
			If ValueCount > 0 Then
				' Each category's favorites line is parsed by that category's own AddLossMgr
				' entry.
				AddLossMgr(LossCalcType).ParseFavoriteString(buf)
			End If
		Next LossCalcType

		' The same rule as the parameter reader applies: without AllRequired, ErrLocation is
		' cleared before returning.
		If Not AllRequired Then
			ErrLocation = ""
		End If
		Exit Sub
	End Sub

End Module
