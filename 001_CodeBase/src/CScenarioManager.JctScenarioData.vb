' Builds a junction's comma-separated record for one scenario by walking the scenario's string and
' its parent's string side by side, each with its own read pointer. ActionType decides how each
' pair of fields is turned into output; the pair goes through CompareDataString,
' CompareVariableDataString or the counted-list helpers, and with ActionType 4 the field numbers
' taken from the scenario are recorded through AllJctTypeObj.SetDataOrigin. Which fields a string
' holds depends on the app number, pipe size and junction type read at its front, so the reads for
' both strings must follow exactly the same layout rules or every later field shifts. After the
' common fields, the rest of both strings goes to the junction-type object chosen by the type, and
' its text is appended. CompareAddDeleteData, ReadCountedList and WriteCountedList read a counted
' list whole from each string and write one of them back.
Partial Friend Class CScenarioManager

#Region "Jct Type"
	''' <summary>
	''' Returns the scenario record for one junction. PStart and PStartp are separate pointers into
	''' ScenarioString and ParentString, and iSep is the separator setting shared by every read.
	''' Each read helper leaves the pointer after the field it read, and the type-specific builder
	''' at the end carries on from the positions reached here. DataOrigin is passed to every compare
	''' helper, and at the end it decides whether ActionType 2 returns anything at all.
	''' </summary>
	Public Function BuildJctScenarioData(ByRef ActionType As Integer, ByRef ParentString As String, ByRef ScenarioString As String, Optional ByRef ScenarioName As String = "") As String

		' With EXE_Mode set, a runtime error in any step is passed over and the next statement
		' runs, so a malformed string can yield a partial record instead of an exception.
		If EXE_Mode Then
			On Error Resume Next
		End If
		Dim FieldFlag As Integer
		Dim iField As Integer
		Dim bSetDefaultPipeSize As Boolean
		Dim sv As Integer
		Dim FoundASME As Boolean
		Dim pt As Integer
		Dim pt2 As Integer
		Dim b As Integer
		Dim NumberPipes As Integer
		Dim APipeSize As Integer
		Dim APipeSize2 As Integer
		Dim PStart As Integer
		Dim PStartp As Integer
		Dim cp As String
		Dim ct As String
		Dim APipeAppNum As Integer
		Dim APipeAppNum2 As Integer
		Dim ctr As Integer
		Dim ctrp As Integer
		Dim FieldType As datasourceEnum
		Dim DataOrigin As datasourceEnum
		Dim JctDataOrigin As datasourceEnum
		Dim ActJctType As Integer
		Dim ParentJctType As Integer
		Dim FieldNum As Integer
		Dim VarFieldNum As Integer
		Dim ScenCount As Integer
		Dim ParentCount As Integer
		Dim SubType As Integer
		Dim iPos As Integer
		Dim iSep As Integer = 0

		BuildJctScenarioData = ""
		PStart = 1
		PStartp = 1
		DataOrigin = datasourceEnum.datasourceParent
		bSetDefaultPipeSize = False
		' ActionType 3 skips every common field. The pointers start at 2, ActJctType stays 0, and
		' the result is only whatever the type dispatch below appends.
		If ActionType = 3 Then
			PStart = 2
			PStartp = 2
			pt = 0
			pt2 = 0
		Else
			' The first field holds the junction type. The scenario's text becomes the first
			' output field unchanged, and the parent's type is kept only for the type 10 fallback
			' further down.
			GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
			GetStringData(ParentString, PStartp, iSep, ct, iField, True)
			ActJctType = CInteger(cp, False)
			BuildJctScenarioData = cp
			ParentJctType = CInteger(ct, False)
			' The second field is also copied from the scenario as it stands. The parent's value
			' is read only to keep PStartp aligned.
			GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
			GetStringData(ParentString, PStartp, iSep, ct, iField, True)
			BuildJctScenarioData = BuildJctScenarioData & "," & cp

			GetIntegerData(ScenarioString, PStart, iSep, APipeAppNum, FieldFlag)
			GetIntegerData(ParentString, PStartp, iSep, APipeAppNum2, iField)
			' An app number of 0 or below in the scenario string is written out as the current
			' AllJctTypeObj.JctDataAppNum.
			If APipeAppNum > 0 Then BuildJctScenarioData = BuildJctScenarioData & "," & ToSTR(APipeAppNum) Else BuildJctScenarioData = BuildJctScenarioData & "," & ToSTR(AllJctTypeObj.JctDataAppNum)

			' Any difference from the current app number raises the flag, including a scenario
			' value of 0 when the current number is not 0. The flag is used only for field 10
			' below.
			If APipeAppNum <> AllJctTypeObj.JctDataAppNum Then
				bSetDefaultPipeSize = True
			End If

			GetIntegerData(ScenarioString, PStart, iSep, APipeSize, FieldFlag)
			GetIntegerData(ParentString, PStartp, iSep, APipeSize2, iField)
			' The output carries the larger of the two sizes. For example, a scenario size of 2
			' and a parent size of 3 write 3, and NumberPipes becomes 3. APipeSize and APipeSize2
			' keep their own values, because each string's optional fields depend on its own size.
			If (APipeSize2 > APipeSize) Then
				BuildJctScenarioData = BuildJctScenarioData & "," & ToSTR(APipeSize2)
				NumberPipes = APipeSize2
			Else
				BuildJctScenarioData = BuildJctScenarioData & "," & ToSTR(APipeSize)
				NumberPipes = APipeSize
			End If

			FieldNum = 3
			Do Until FieldNum > 4
				GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
				GetStringData(ParentString, PStartp, iSep, ct, iField, True)
				' Field 4 is a counter. SetCounterFieldInfo turns it into the counts pt and pt2
				' and the value sv, which CompareVariableDataString then uses to read the
				' variable-length field 5 from each string.
				If FieldNum = 4 Then
					SetCounterFieldInfo(ActionType, 1, pt, PStart, ScenarioString, pt2, PStartp, ParentString, iSep, cp, ct, FieldFlag, sv, 0)
				Else
					sv = 0
				End If
				CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, sv)
				' FieldType is tested as CompareDataString leaves it for this field. Only fields
				' that came from the scenario under ActionType 4 are recorded against
				' ScenarioName.
				If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
					AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
				End If
				FieldNum = FieldNum + 1
			Loop
			VarFieldNum = 5
			CompareVariableDataString(ActionType, 1, VarFieldNum, 1, BuildJctScenarioData, pt, PStart, ScenarioString, pt2, PStartp, ParentString, iSep, DataOrigin, ScenarioName, sv, False, -999)
			FieldNum = 6
			Do Until FieldNum > 10
				GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
				GetStringData(ParentString, PStartp, iSep, ct, iField, True)

				' When the app number changed, field 10 is forced to the type's UserDefaultIcon,
				' or to type 1's icon if the type is not valid for this app. A scenario value is
				' always replaced. A parent-only value is replaced only when it differs, for
				' example parent "3" and icon 5 give cp "5". When both are empty, nothing changes.
				If FieldNum = 10 And bSetDefaultPipeSize Then
					If IsJctTypeValidForApp(ActJctType) Then
						b = ToolboxData(ActJctType).UserDefaultIcon
					Else
						b = ToolboxData(1).UserDefaultIcon
					End If
					If Len(cp) > 0 Then
						cp = ToSTR(b)
					ElseIf Len(ct) > 0 Then
						If ct <> ToSTR(b) Then
							cp = ToSTR(b)
						End If
					End If
				End If

				CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, 0)
				If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
					AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
				End If
				FieldNum = FieldNum + 1
			Loop
			' App number 6 with a scenario size of 0 has a shorter layout: fields 11 to 24 here,
			' 46 to 50 later, and none of the sized groups. This test uses only the scenario's
			' values, so the parent string is read with the same layout.
			If APipeAppNum = 6 And APipeSize = 0 Then
				FieldNum = 11
				Do Until FieldNum > 24
					GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
					GetStringData(ParentString, PStartp, iSep, ct, iField, True)
					CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, 0)
					If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
						AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
					End If
					FieldNum = FieldNum + 1
				Loop
			Else
				FoundASME = False
				FieldNum = 11
				Do Until FieldNum > 26
					GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
					GetStringData(ParentString, PStartp, iSep, ct, iField, True)
					' Field 22 must be read before fields 23 and 24 in this loop. A value of 0,
					' taken from the scenario or else from the parent, sets FoundASME. That
					' replaces a scenario value of 23 with "0" and one of 24 with "None", and
					' clears their flags.
					If FieldNum = 22 Then
						If Len(cp) > 0 Then
							If CInteger(cp, False) = 0 Then FoundASME = True
						ElseIf Len(ct) > 0 Then
							If CInteger(ct, False) = 0 Then FoundASME = True
						End If
					ElseIf FieldNum = 23 And FoundASME And Len(cp) > 0 Then
						FieldFlag = 0 : cp = "0"
					ElseIf FieldNum = 24 And FoundASME And Len(cp) > 0 Then
						FieldFlag = 0 : cp = "None"
					End If
					CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, 0)
					If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
						AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
					End If
					FieldNum = FieldNum + 1
				Loop
			End If
			' No read happens between field 27 and field 29. The next string field is therefore
			' compared and recorded as number 29.
			FieldNum = 27
			Do Until FieldNum > 27
				GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
				GetStringData(ParentString, PStartp, iSep, ct, iField, True)
				CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, 0)
				If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
					AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
				End If
				FieldNum = FieldNum + 1
			Loop

			FieldNum = 29
			Do Until FieldNum > 32
				GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
				GetStringData(ParentString, PStartp, iSep, ct, iField, True)
				CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, 0)
				If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
					AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
				End If
				FieldNum = FieldNum + 1
			Loop

			FieldNum = 33
			GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
			GetStringData(ParentString, PStartp, iSep, ct, iField, True)
			' When neither string supplies field 33, an empty slot is written without comparing.
			' FieldType is set to parent here so the origin check below does not act on the
			' previous field's result.
			If (Not (FieldFlag = 0) And Not (iField = 0)) Then
				BuildJctScenarioData = BuildJctScenarioData & ","
				FieldType = datasourceEnum.datasourceParent
			Else
				CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, 0)
			End If
			If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
				AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
			End If
			FieldNum = 34
			Do Until FieldNum > 44
				GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
				GetStringData(ParentString, PStartp, iSep, ct, iField, True)
				CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, 0)
				If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
					AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
				End If
				FieldNum = FieldNum + 1
			Loop
			' Field 44, the last one compared in the loop above, is the character length of field
			' 45. A missing scenario value counts as length 0.
			If (FieldFlag <> 0) Then
				ctr = 0
			Else
				ctr = CInteger(cp, False)
			End If
			ctrp = CInteger(ct, False)
			VarFieldNum = 45
			' Field 45 is taken by length, not by separator, so its text may itself contain
			' commas. For example, PStart 10 and ctr 5 take characters 10 to 14 and move PStart to
			' 16, past the following separator. A length running past the end of the string is
			' treated like a missing value.
			If ((ctr > 0) And (PStart + ctr - 1 <= Len(ScenarioString))) Then
				FieldFlag = 0
				cp = Mid(ScenarioString, PStart, ctr)
				PStart = PStart + ctr + 1
			ElseIf ((ActionType = 1 Or ActionType = 4) And (FieldFlag = 0) And (ctr = 0)) Then
				cp = ""
				PStart = PStart + 1
			Else
				FieldFlag = -1
				cp = ""
				PStart = PStart + 1
			End If
			If ((ctrp > 0) And (PStartp + ctrp - 1 <= Len(ParentString))) Then
				ct = Mid(ParentString, PStartp, ctrp)
				PStartp = PStartp + ctrp + 1
			Else
				iField = -1
				ct = ""
				PStartp = PStartp + 1
			End If
			' Under ActionType 2 and 3, when the texts differ but their lengths match, the length
			' is appended with no separator. It therefore joins the output already written for
			' field 44 just before field 45 is compared.
			If ((ActionType = 2) Or (ActionType = 3)) Then
				If (cp <> ct) Then
					If (ctr = ctrp) Then
						BuildJctScenarioData = BuildJctScenarioData & ToSTR(ctr)
					End If
				End If
			End If
			CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, 0)
			If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
				AllJctTypeObj.SetDataOrigin(VarFieldNum, ScenarioName)
			End If
			' In the shorter layout, fields 46 to 50 are the last common fields before the
			' type-specific part.
			If APipeAppNum = 6 And APipeSize = 0 Then
				FieldNum = 46
				Do Until FieldNum > 50
					GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
					GetStringData(ParentString, PStartp, iSep, ct, iField, True)
					CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, 0)
					If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
						AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
					End If
					FieldNum = FieldNum + 1
				Loop
			Else
				FieldNum = 46
				Do Until FieldNum > 52
					GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
					GetStringData(ParentString, PStartp, iSep, ct, iField, True)
					CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, 0)
					If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
						AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
					End If
					FieldNum = FieldNum + 1
				Loop
				FieldNum = 53
				Do Until FieldNum > 54
					' Fields 53 and 54 exist in a string only when its own size and the scenario's
					' app number pass these thresholds. For example, app 9 needs size 3 or more,
					' and app 18 needs none. A string without them is not read and counts as
					' missing (flag 1).
					If APipeSize >= 1 And (APipeAppNum = 1 Or APipeAppNum = 11) Then
						GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
					ElseIf APipeSize >= 2 And (APipeAppNum = 6 Or APipeAppNum = 16) Then
						GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
					ElseIf APipeSize >= 3 And APipeAppNum = 9 Then
						GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
					ElseIf APipeAppNum = 18 Then
						GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
					Else
						FieldFlag = 1
						cp = ""
					End If
					If APipeSize2 >= 1 And (APipeAppNum = 1 Or APipeAppNum = 11) Then
						GetStringData(ParentString, PStartp, iSep, ct, iField, True)
					ElseIf APipeSize2 >= 2 And (APipeAppNum = 6 Or APipeAppNum = 16) Then
						GetStringData(ParentString, PStartp, iSep, ct, iField, True)
					ElseIf APipeSize2 >= 3 And APipeAppNum = 9 Then
						GetStringData(ParentString, PStartp, iSep, ct, iField, True)
					ElseIf APipeAppNum = 18 Then
						GetStringData(ParentString, PStartp, iSep, ct, iField, True)
					Else
						iField = 1
						ct = ""
					End If
					CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, 0)
					If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
						AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
					End If
					FieldNum = FieldNum + 1
				Loop
				FieldNum = 55
				Do Until FieldNum > 55
					' Field 55 exists only in a string whose own size is 2 or more.
					If APipeSize >= 2 Then
						GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
					Else
						FieldFlag = 1
						cp = ""
					End If
					If APipeSize2 >= 2 Then
						GetStringData(ParentString, PStartp, iSep, ct, iField, True)
					Else
						iField = 1
						ct = ""
					End If
					CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, 0)
					If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
						AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
					End If
					FieldNum = FieldNum + 1
				Loop
				' NumberPipes is the larger size, so the lists are handled when either string may
				' hold them. Each string's own size is passed as its version, so a string of size
				' below 2 is taken as having no list. Type 17 has two name lists. After them come
				' a list with units and a list without, both with two fields per entry.
				If NumberPipes >= 2 Then
					CompareAddDeleteData(ActionType, 1, True, False, 1, BuildJctScenarioData, PStart, ScenarioString, PStartp, ParentString, iSep, DataOrigin, ScenarioName, APipeSize, APipeSize2)
					If ActJctType = 17 Then
						CompareAddDeleteData(ActionType, 1, True, False, 1, BuildJctScenarioData, PStart, ScenarioString, PStartp, ParentString, iSep, DataOrigin, ScenarioName, APipeSize, APipeSize2)
					End If
					CompareAddDeleteData(ActionType, 1, False, True, 2, BuildJctScenarioData, PStart, ScenarioString, PStartp, ParentString, iSep, DataOrigin, ScenarioName, APipeSize, APipeSize2)
					CompareAddDeleteData(ActionType, 1, False, False, 2, BuildJctScenarioData, PStart, ScenarioString, PStartp, ParentString, iSep, DataOrigin, ScenarioName, APipeSize, APipeSize2)
					' Field 65 counts the entries of field 67. A string too small to hold these
					' fields gets a count of 0.
					FieldNum = 65
					Do Until FieldNum > 66
						If APipeSize >= 2 Then
							GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
						Else
							FieldFlag = 1
							cp = ""
							ScenCount = 0
						End If
						If APipeSize2 >= 2 Then
							GetStringData(ParentString, PStartp, iSep, ct, iField, True)
						Else
							iField = 1
							ct = ""
							ParentCount = 0
						End If
						If FieldNum = 65 Then
							SetCounterFieldInfo(ActionType, 2, ScenCount, PStart, ScenarioString, ParentCount, PStartp, ParentString, iSep, cp, ct, FieldFlag, sv, 0)
						Else
							sv = 0
						End If
						CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, sv)
						If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
							AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
						End If
						FieldNum = FieldNum + 1
					Loop
					VarFieldNum = 67
					' When only one string holds field 67, that string's entries are copied into
					' the output without comparing, one field per counted entry.
					If APipeSize >= 2 And APipeSize2 >= 2 Then
						CompareVariableDataString(ActionType, 1, VarFieldNum, 1, BuildJctScenarioData, ScenCount, PStart, ScenarioString, ParentCount, PStartp, ParentString, iSep, DataOrigin, ScenarioName, 0, False, -999)
					ElseIf APipeSize2 >= 2 Then
						For FieldNum = 1 To ParentCount
							GetStringData(ParentString, PStartp, iSep, ct, iField, True)
							BuildJctScenarioData = BuildJctScenarioData & "," & ct
						Next
					ElseIf APipeSize >= 2 Then
						For FieldNum = 1 To ScenCount
							GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
							BuildJctScenarioData = BuildJctScenarioData & "," & cp
						Next
					End If
				End If
				' No read happens between field 66 and field 69, so the next string field is
				' numbered 69.
				FieldNum = 69
				Do Until FieldNum > 70
					' Fields 69 and 70 follow the scenario's app number and junction type for both
					' strings. In the last test, Not binds before And, and And before Or. Type 17
					' therefore needs size 4 or more, while other types need 3 or more, and the
					' special cases for types 8 and 26 with app 6 are checked first.
					If APipeAppNum = 6 And ActJctType = 8 Then
						If APipeSize >= 4 Then
							GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
						Else
							FieldFlag = 1
							cp = ""
						End If
					ElseIf APipeAppNum = 6 And ActJctType = 26 And APipeSize = 2 Then
						GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
					ElseIf Not (ActJctType = 17) And APipeSize >= 3 Or APipeSize >= 4 Then
						GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
					Else
						FieldFlag = 1
						cp = ""
					End If
					If APipeAppNum = 6 And ActJctType = 8 Then
						If APipeSize2 >= 4 Then
							GetStringData(ParentString, PStartp, iSep, ct, iField, True)
						Else
							iField = 1
							ct = ""
						End If
					ElseIf APipeAppNum = 6 And ActJctType = 26 And APipeSize2 = 2 Then
						GetStringData(ParentString, PStartp, iSep, ct, iField, True)
					ElseIf Not (ActJctType = 17) And APipeSize2 >= 3 Or APipeSize2 >= 4 Then
						GetStringData(ParentString, PStartp, iSep, ct, iField, True)
					Else
						iField = 1
						ct = ""
					End If
					CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, 0)
					If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
						AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
					End If
					FieldNum = FieldNum + 1
				Loop
				FieldNum = 71
				Do Until FieldNum > 71
					' Field 71 exists only in a string of size 8 or more.
					If APipeSize >= 8 Then
						GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
					Else
						FieldFlag = 1
						cp = ""
					End If
					If APipeSize2 >= 8 Then
						GetStringData(ParentString, PStartp, iSep, ct, iField, True)
					Else
						iField = 1
						ct = ""
					End If
					CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, 0)
					If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
						AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
					End If
					FieldNum = FieldNum + 1
				Loop
				' Field 72 counts the entries of field 73, and each entry holds three fields. The
				' fallback loops below copy three fields per counted entry from the one string
				' that has them.
				If NumberPipes >= 8 Then
					FieldNum = 72
					Do Until FieldNum > 72
						If APipeSize >= 8 Then
							GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
						Else
							FieldFlag = 1
							cp = ""
							ScenCount = 0
						End If
						If APipeSize2 >= 8 Then
							GetStringData(ParentString, PStartp, iSep, ct, iField, True)
						Else
							iField = 1
							ct = ""
							ParentCount = 0
						End If
						SetCounterFieldInfo(ActionType, 2, ScenCount, PStart, ScenarioString, ParentCount, PStartp, ParentString, iSep, cp, ct, FieldFlag, sv, 0)
						CompareDataString(ActionType, BuildJctScenarioData, cp, ct, FieldType, DataOrigin, FieldFlag, iField, sv)
						If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
							AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
						End If
						FieldNum = FieldNum + 1
					Loop
					VarFieldNum = 73
					If APipeSize >= 8 And APipeSize2 >= 8 Then
						CompareVariableDataString(ActionType, 1, VarFieldNum, 3, BuildJctScenarioData, ScenCount, PStart, ScenarioString, ParentCount, PStartp, ParentString, iSep, DataOrigin, ScenarioName, 0, False, -999)
					ElseIf APipeSize2 >= 8 Then
						For FieldNum = 1 To ParentCount
							GetStringData(ParentString, PStartp, iSep, ct, iField, True)
							BuildJctScenarioData = BuildJctScenarioData & "," & ct
							GetStringData(ParentString, PStartp, iSep, ct, iField, True)
							BuildJctScenarioData = BuildJctScenarioData & "," & ct
							GetStringData(ParentString, PStartp, iSep, ct, iField, True)
							BuildJctScenarioData = BuildJctScenarioData & "," & ct
						Next
					ElseIf APipeSize >= 8 Then
						For FieldNum = 1 To ScenCount
							GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
							BuildJctScenarioData = BuildJctScenarioData & "," & cp
							GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
							BuildJctScenarioData = BuildJctScenarioData & "," & cp
							GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
							BuildJctScenarioData = BuildJctScenarioData & "," & cp
						Next
					End If
				End If
				' Field 74 is read from both strings only to advance their pointers. The output
				' always holds -999 in its place.
				FieldNum = 74
				Do Until FieldNum > 74
					GetStringData(ScenarioString, PStart, iSep, cp, FieldFlag, True)
					GetStringData(ParentString, PStartp, iSep, ct, iField, True)
					BuildJctScenarioData = BuildJctScenarioData & ",-999"
					If (ActionType = 4) And (FieldType = datasourceEnum.datasourceScenario) Then
						AllJctTypeObj.SetDataOrigin(FieldNum, ScenarioName)
					End If
					FieldNum = FieldNum + 1
				Loop
			End If
		End If

		' For a type 10 junction under ActionType 1 or 4 with a scenario size of at most 1, the
		' next scenario field is read into SubType through the copy iPos, so PStart does not move.
		' If that field is missing, the parent's type is used; subtypes 1 and 2 switch to type 21.
		' The first field of the result is then rebuilt around the new type.
		If ActJctType = 10 Then
			If ((ActionType = 1) Or (ActionType = 4)) And (APipeSize <= 1) Then
				iPos = PStart
				GetLongData(ScenarioString, iPos, iSep, SubType, FieldFlag)
				If FieldFlag <> 0 Then
					ActJctType = ParentJctType
				ElseIf (SubType = 1) Or (SubType = 2) Then
					ActJctType = 21
				End If
				iPos = InStr(BuildJctScenarioData, ",")
				BuildJctScenarioData = ToSTR(ActJctType) & RightX(BuildJctScenarioData, iPos - 1)
			End If
		End If

		JctDataOrigin = datasourceEnum.datasourceParent
		' A type not valid for this app is mapped through COMPDATA.GetJctTypeFromOtherApp. Only
		' the GENCOMP result builds further data, and any other mapping appends nothing.
		If Not (IsJctTypeValidForApp(ActJctType)) Then
			cp = ""
			Select Case COMPDATA.GetJctTypeFromOtherApp(APipeAppNum, APipeSize, ActJctType)
				Case JunctionTypeEnum.GENCOMP
					cp = AllJctTypeObj.JGenComp.BuildDataFromOtherJctType(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2, ActJctType)
			End Select
		Else
			' Each builder reads on from PStart and PStartp and reports through JctDataOrigin
			' whether it used scenario data. Type 18 and any unlisted type append nothing.
			Select Case ActJctType
				Case 5
					cp = AllJctTypeObj.JAreaChange.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 1
					cp = AllJctTypeObj.JBranch.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 10
					cp = AllJctTypeObj.JCheckValve.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 9
					cp = AllJctTypeObj.JControlValve.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 11
					cp = AllJctTypeObj.JDeadEnd.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 6
					cp = AllJctTypeObj.JElbow.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 3
					cp = AllJctTypeObj.JFlowKnown.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 20
					cp = AllJctTypeObj.JGenComp.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 15
					cp = AllJctTypeObj.JHeatExch.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 18
					cp = ""
				Case 12
					cp = AllJctTypeObj.JOrifice.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 4
					cp = AllJctTypeObj.JPresKnown.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 17
					cp = AllJctTypeObj.JPump.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 21
					cp = AllJctTypeObj.JReliefValve.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 14
					cp = AllJctTypeObj.JScreen.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 26
					cp = AllJctTypeObj.JSeparator.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 16
					cp = AllJctTypeObj.JSpray.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 2
					cp = AllJctTypeObj.JTank.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 7
					cp = AllJctTypeObj.JTeeWye.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 8
					cp = AllJctTypeObj.JValve.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 27
					cp = AllJctTypeObj.JThreeWayValve.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case 13
					cp = AllJctTypeObj.JVenturi.BuildJctTypeScenarioData(ActionType, PStart, ScenarioString, pt, PStartp, ParentString, pt2, iSep, JctDataOrigin, ScenarioName, APipeAppNum, APipeSize, APipeAppNum2, APipeSize2)
				Case Else
					cp = ""
			End Select
		End If
		BuildJctScenarioData = BuildJctScenarioData & cp
		' Scenario data in the type-specific part counts toward the whole record, so ActionType 2
		' keeps it.
		If JctDataOrigin = datasourceEnum.datasourceScenario Then
			DataOrigin = datasourceEnum.datasourceScenario
		End If
		' ActionType 2 returns an empty string when no field came from the scenario. Otherwise
		' PStart is moved to the comma after the fourth field. For "7,a,3,2,,," the commas sit at
		' 2, 4, 6 and 8, so PStart becomes 8. If AreAllFieldsNull reports everything from there on
		' as null, the result is also dropped, so the four leading fields alone never make a
		' record.
		If (ActionType = 2) Then
			If (DataOrigin = datasourceEnum.datasourceParent) Then
				BuildJctScenarioData = ""
			Else
				PStart = InStr(BuildJctScenarioData, ",") + 1
				PStart = InStr(PStart, BuildJctScenarioData, ",") + 1
				PStart = InStr(PStart, BuildJctScenarioData, ",") + 1
				PStart = InStr(PStart, BuildJctScenarioData, ",")
				If AreAllFieldsNull(BuildJctScenarioData, PStart) Then
					BuildJctScenarioData = ""
				End If
			End If
		End If
	End Function
	''' <summary>
	''' One counted list of an object's cost data in a scenario string: the cost databases used
	''' (IsNameList, one name an entry), or the cost multipliers and maximum cost groups (entries of
	''' FieldsPerEntry fields, the first the cost type; HasUnits lists carry a units field after the
	''' count, always for pipes (ObjType 2), for junctions (ObjType 1) only when the count is
	''' above 0). A junction string of data version below 2 (ScenarioVersion / ParentVersion) has
	''' no such list, which counts as no list given.
	''' The list is taken whole: ActionType 2 and 3 write an empty count (and units) when the
	''' scenario's list equals the parent's, else the scenario's list; ActionType 1 and 4 write the
	''' scenario's list when its count is given, else the parent's. Both strings' pointers are left
	''' after their lists.
	''' </summary>
	Private Sub CompareAddDeleteData(ByVal ActionType As Integer, ByVal ObjType As Integer, ByVal IsNameList As Boolean, ByVal HasUnits As Boolean, ByVal FieldsPerEntry As Integer, ByRef DataString As String, ByRef ScenarioPos As Integer, ByVal ScenarioString As String, ByRef ParentPos As Integer, ByVal ParentString As String, ByVal SepType As Integer, ByRef DataOrigin As datasourceEnum, ByVal ScenarioName As String, ByVal ScenarioVersion As Integer, ByVal ParentVersion As Integer)

		Dim ScenarioList As List(Of String)
		Dim ParentList As List(Of String)
		Dim UseScenario As Boolean
		Dim ListsEqual As Boolean

		' A name list has one field per entry. A count below 1 is raised to 1 so that the number
		' of fields read never drops to zero or below.
		If FieldsPerEntry < 1 Or IsNameList Then FieldsPerEntry = 1
		' Both lists are read before anything is decided, so both pointers pass their lists
		' whichever list is written.
		ScenarioList = ReadCountedList(ObjType, HasUnits, FieldsPerEntry, ScenarioPos, ScenarioString, SepType, ScenarioVersion)
		ParentList = ReadCountedList(ObjType, HasUnits, FieldsPerEntry, ParentPos, ParentString, SepType, ParentVersion)

		Select Case ActionType
			Case 2, 3
				' The lists compare equal only when both are present and match field by field,
				' count and units included.
				ListsEqual = (Not ScenarioList Is Nothing) And (Not ParentList Is Nothing)
				If ListsEqual Then ListsEqual = (String.Join(",", ScenarioList) = String.Join(",", ParentList))
				' Under ActionType 2 and 3, a missing scenario list is written the same way as an
				' equal one: an empty count slot, plus an empty units slot for pipe lists.
				' DataOrigin is not changed.
				If ListsEqual Or ScenarioList Is Nothing Then
					DataString = DataString & ","
					If HasUnits And ObjType = 2 Then DataString = DataString & ","
					Exit Sub
				End If
				UseScenario = True
			Case Else
				' Under ActionType 1 and 4, a missing scenario list falls back to the parent's
				' list. If that is also missing, WriteCountedList writes a count of 0.
				UseScenario = Not ScenarioList Is Nothing
		End Select

		If UseScenario Then
			' Only the scenario path sets DataOrigin. It never sets it back to parent, so an
			' earlier scenario origin is kept.
			DataOrigin = datasourceEnum.datasourceScenario
			WriteCountedList(ObjType, HasUnits, FieldsPerEntry, ScenarioList, DataString)
		Else
			WriteCountedList(ObjType, HasUnits, FieldsPerEntry, ParentList, DataString)
		End If

	End Sub

	''' <summary>
	''' Reads a counted list as CompareAddDeleteData describes it. The result holds the units (when
	''' the list has them) followed by the entries' fields; Nothing when the count field is empty.
	''' </summary>
	Private Function ReadCountedList(ByVal ObjType As Integer, ByVal HasUnits As Boolean, ByVal FieldsPerEntry As Integer, ByRef Pos As Integer, ByVal DataString As String, ByVal SepType As Integer, ByVal DataVersion As Integer) As List(Of String)
		Dim Field As String = ""
		Dim Flag As Integer
		Dim Count As Integer
		Dim Result As New List(Of String)

		' The junction version check returns before any read, so Pos stays where it was and the
		' next field of that string is untouched.
		If ObjType = 1 And DataVersion < 2 Then Return Nothing

		GetStringData(DataString, Pos, SepType, Field, Flag, True)
		' An empty count still has a units field after it in pipe lists. That field is skipped so
		' Pos stays aligned, and junction lists have none to skip.
		If Flag <> 0 Or Len(Trim(Field)) = 0 Then
			If HasUnits And ObjType = 2 Then GetStringData(DataString, Pos, SepType, Field, Flag, True)
			Return Nothing
		End If
		' A negative count is clamped to 0. The normalized count is stored as the first element,
		' so "-3" is written back as 0.
		Count = System.Math.Max(CommonNumbers.CInteger(Field, False), 0)
		Result.Add(ToSTR(Count))
		' Pipe lists always carry units, even with a count of 0. Junction lists carry them only
		' when the count is above 0.
		If HasUnits And (ObjType = 2 Or Count > 0) Then
			GetStringData(DataString, Pos, SepType, Field, Flag, True)
			Result.Add(Field)
		End If
		' Count times FieldsPerEntry fields are read. For example, a count of 3 with two fields
		' per entry reads 6.
		For i As Integer = 1 To Count * FieldsPerEntry
			GetStringData(DataString, Pos, SepType, Field, Flag, True)
			Result.Add(Field)
		Next i
		Return Result
	End Function

	''' <summary>
	''' Writes a list from ReadCountedList back in the order it was read (count, units if any, then
	''' entries), each field preceded by a comma. A missing or empty list becomes a count of 0, plus
	''' an empty units slot for pipe lists. A junction list read with count 0 holds only "0" and so
	''' gives the same ",0".
	''' </summary>
	Private Sub WriteCountedList(ByVal ObjType As Integer, ByVal HasUnits As Boolean, ByVal FieldsPerEntry As Integer, ByVal List As List(Of String), ByRef DataString As String)
		If List Is Nothing OrElse List.Count = 0 Then
			DataString = DataString & ",0"
			If HasUnits And ObjType = 2 Then DataString = DataString & ","
			Exit Sub
		End If
		For Each Field As String In List
			DataString = DataString & "," & Field
		Next
	End Sub

#End Region
End Class
