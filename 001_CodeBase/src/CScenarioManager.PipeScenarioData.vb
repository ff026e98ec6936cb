' Compares a scenario's comma-separated pipe record with its parent's record, field by field, and
' returns the text built up in Pipe1Config. Two character pointers, ScenPntr and ParentPntr, walk
' the two strings together. Plain fields go through CompareDataString. Count fields are read
' first, either directly or through SetCounterFieldInfo, and they decide how many entries the next
' step consumes: CompareVariableDataString, CViscosityModel, CHTResistance or
' CompareAddDeleteData. With ActionType 4, field indices that CompareDataString reports as coming
' from the scenario are recorded on PipeObj(0) under ScenarioName. The reads must stay in the
' exact order written, because each step starts where the previous one left both pointers.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class CScenarioManager
	
	''' <summary>
	''' Returns Pipe1Config for every ActionType. Value 4 records data origins, 2 changes the
	''' field-9 counter handling and can empty the result at the end, and 1, 2, 3 and 4 each affect
	''' field 76. ConvertingData, OrigFileAppNum and OrigFileVer are read only while field 38 is
	''' handled.
	''' </summary>
	Function BuildPipeScenarioData(ByRef ActionType As Integer, ByRef ParentString As String, ByRef ScenarioString As String, Optional ByRef ScenarioName As String = "", Optional ByRef ConvertingData As Boolean = False, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0.0!) As String
		
		'Builds a string for pipe scenario data if ActionType = 4.
		
		Dim i As Integer
		Dim DataOrigin As datasourceEnum
		Dim FieldLen, FieldLen2, ParentPntr, ScenPntr As Integer
		Dim Field, Field2, Pipe1Config As String
		Dim TempVisc As CViscosityModel
		Dim TempHTRes As CHTResistance
		Dim ChkPOWid As Integer
		
		' In EXE_Mode a failing statement is skipped and parsing continues with whatever values
		' the variables already held; outside that mode errors reach the caller.
		If EXE_Mode Then On Error Resume Next
		
		Dim SubCnt1, SubCnt2 As Integer
		Dim OptionalBools As Integer
		Dim DataLen As Integer
		Dim DataSource As datasourceEnum
		Dim NumPhysProp1, NumPhysProp2 As Integer
		Dim ReductionType As Integer
		Dim NullPntr As Integer
		
		DataLen = 0
		
		' Both pointers are 1-based character positions, matching Mid and InStr. Each
		' GetStringData call moves its pointer past the field it returns, so the next call reads
		' the following field.
		ParentPntr = 1
		ScenPntr = 1
		Pipe1Config = ""
		
		' Starts as parent and is switched to scenario in the destination/source block; the final
		' ActionType 2 check depends on which value it ends with.
		DataSource = datasourceEnum.datasourceParent
		
		' The scenario's first field seeds the result as is. The parent's first field is read only
		' so that ParentPntr stays level with ScenPntr.
		READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
		READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
		
		Pipe1Config = Field
		
		'System Data
		For i = 2 To 6
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			
			' Field 6 is a counter, so SetCounterFieldInfo gets the values used by the variable
			' block at index 7; the other fields use no reduction.
			If i = 6 Then
				SetCounterFieldInfo(ActionType, 2, NumPhysProp1, ScenPntr, ScenarioString, NumPhysProp2, ParentPntr, ParentString, DataLen, Field, Field2, FieldLen, ReductionType, 0)
			Else
				ReductionType = 0
			End If
			
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, ReductionType)
			
			' Origins are recorded only for ActionType 4 and only when the field was taken from
			' the scenario.
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
			
		Next i
		
		'Parent pipes config
		ChkPOWid = 7
		' Consumes the variable-length block at index 7, using the counts and ReductionType left
		' by the field-6 step. Both pointers end past their own entries.
		CompareVariableDataString(ActionType, 2, ChkPOWid, 2, Pipe1Config, NumPhysProp1, ScenPntr, ScenarioString, NumPhysProp2, ParentPntr, ParentString, DataLen, DataSource, ScenarioName, ReductionType, False, -999)
		
		'Parent pipe data
		For i = 8 To 9
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			If i = 8 Then
				' A non-zero FieldLen marks a blank scenario field, so the parent's count is used
				' instead. For example, a blank scenario field with a parent "1" gives SubCnt1 =
				' 1, while a scenario "0" gives 0. SubCnt2 is always the parent's value.
				If FieldLen <> 0 Then SubCnt1 = CInteger(Field2) Else SubCnt1 = CInteger(Field)
				SubCnt2 = CInteger(Field2)
				ReductionType = 0
			ElseIf i = 9 Then 
				' For ActionType 2 with differing sub-counts, ReductionType 2 is set and
				' SetCounterFieldInfo is skipped. Otherwise option 3 is passed when the scenario
				' sub-count is 0, and option 6 when it is not.
				If ActionType = 2 And SubCnt1 <> SubCnt2 Then
					ReductionType = 2
				Else
					If SubCnt1 = 0 Then
						OptionalBools = 3
					Else
						OptionalBools = 6
					End If
					SetCounterFieldInfo(ActionType, OptionalBools, NumPhysProp1, ScenPntr, ScenarioString, NumPhysProp2, ParentPntr, ParentString, DataLen, Field, Field2, FieldLen, ReductionType, 0)
				End If
			Else
				ReductionType = 0
			End If
			
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, ReductionType)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
			
		Next i
		
		'Parent pipe categorization
		ChkPOWid = 10
		' When the entry layout differs (sub-counts differ, or the counts differ with a
		' non-negative scenario count), the scenario entries are copied into the result unchanged
		' and the parent entries are skipped. Example: counts 2 and 3 with both sub-counts 0
		' copies 6 scenario fields and skips 9 parent fields.
		If SubCnt1 <> SubCnt2 Or (NumPhysProp1 <> NumPhysProp2 And NumPhysProp1 >= 0) Then
			
			'For scenario pipes
			For i = 1 To NumPhysProp1
				
				' Each entry has three fields; only a sub-count of exactly 1 adds three coverage
				' fields.
				READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
				Pipe1Config = Pipe1Config & "," & Field
				READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
				Pipe1Config = Pipe1Config & "," & Field
				READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
				Pipe1Config = Pipe1Config & "," & Field
				
				'Coverage (if applicable)
				If SubCnt1 = 1 Then
					READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
					Pipe1Config = Pipe1Config & "," & Field
					READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
					Pipe1Config = Pipe1Config & "," & Field
					READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
					Pipe1Config = Pipe1Config & "," & Field
				End If
			Next i
			
			'For parent pipes
			For i = 1 To NumPhysProp2
				
				
				' The parent values are discarded; these reads only move ParentPntr past the
				' parent's entries so later fields line up.
				READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
				READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
				READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
				
				'Coverage (if applicable)
				If SubCnt2 = 1 Then
					READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
					READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
					READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
				End If
			Next i
			' A layout change marks the whole categorization block (index 10) as coming from the
			' scenario, without a per-field comparison.
			If ActionType = 4 Then
				PipeObj(0).SetDataOrigin(ChkPOWid, ScenarioName)
			End If
		Else
			' A negative scenario count takes the parent's entries instead. Example: -2 against 3
			' copies three parent entries and skips two scenario entries, sized by Abs.
			If NumPhysProp1 <> NumPhysProp2 And NumPhysProp1 < 0 Then
				
				'Parent pipe categories
				For i = 1 To NumPhysProp2
					
					READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
					Pipe1Config = Pipe1Config & "," & Field2
					READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
					Pipe1Config = Pipe1Config & "," & Field2
					READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
					Pipe1Config = Pipe1Config & "," & Field2
					
					'Coverage (if applicable)
					If SubCnt2 = 1 Then
						READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
						Pipe1Config = Pipe1Config & "," & Field2
						READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
						Pipe1Config = Pipe1Config & "," & Field2
						READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
						Pipe1Config = Pipe1Config & "," & Field2
					End If
				Next i
				For i = 1 To System.Math.Abs(NumPhysProp1)
					
					
					READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
					READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
					READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
					
					'Coverage (if applicable)
					If SubCnt1 = 1 Then
						READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
						READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
						READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
					End If
				Next i
			Else
				
				
				' Keeps the value 2 and clears any other value, so the per-field comparisons below
				' use either reduction 2 or none.
				If ReductionType <> 2 Then ReductionType = 0
				
				'Non-applicable pipe categories
				For i = 1 To NumPhysProp2
					
					
					' The layouts match here, so the entries are compared pairwise. Any field
					' taken from the scenario marks index 10 as a whole.
					READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
					READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
					CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, ReductionType)
					
					If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
						PipeObj(0).SetDataOrigin(ChkPOWid, ScenarioName)
					End If
					
					READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
					READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
					CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, ReductionType)
					
					If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
						PipeObj(0).SetDataOrigin(ChkPOWid, ScenarioName)
					End If
					
					
					READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
					READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
					CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, ReductionType)
					
					If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
						PipeObj(0).SetDataOrigin(ChkPOWid, ScenarioName)
					End If
					
					
					'Coverage (if applicable)
					If SubCnt1 = 1 Then
						READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
						READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
						CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, ReductionType)
						
						If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
							PipeObj(0).SetDataOrigin(ChkPOWid, ScenarioName)
						End If
						
						READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
						READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
						CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, ReductionType)
						
						If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
							PipeObj(0).SetDataOrigin(ChkPOWid, ScenarioName)
						End If
						
						READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
						READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
						CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, ReductionType)
						
						If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
							PipeObj(0).SetDataOrigin(ChkPOWid, ScenarioName)
						End If
					End If
				Next i
			End If
		End If
		
		'Links1 and Links2
		For i = 11 To 25
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, 0)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
			
		Next i
		
		
		'Use the master scenario class to build the string for this particular scenario
		'configuration
		TempVisc = New CViscosityModel
		' The viscosity object reads its own block from both strings, advances both pointers and
		' returns the text to append. The next loop resumes numbering at 27.
		Pipe1Config = Pipe1Config & TempVisc.BuildConfigScenarioData(ActionType, ScenPntr, ScenarioString, ParentPntr, ParentString, DataLen, DataSource, ScenarioName)
		TempVisc = Nothing
		
		'Viscosity data
		For i = 27 To 39
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			' Field 38 yields the counts for the resistance block at index 40, with the same
			' blank-scenario fallback to the parent used for field 8.
			If i = 38 Then
				If FieldLen <> 0 Then NumPhysProp1 = CInteger(Field2) Else NumPhysProp1 = CInteger(Field)
				NumPhysProp2 = CInteger(Field2)
				
				' Only when converting data from the original app number and version tested here,
				' a scenario value of 4 is rewritten to 5. The rewrite changes both the compared
				' text and the count.
				If ConvertingData Then
					If OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer = 5 Then
						If NumPhysProp1 = 4 Then
							Field = ToSTR(5)
							NumPhysProp1 = 5
						End If
					End If
				End If
				
				
				' Collapses each value to a 0/1 count: 2, 3 or 4 give 1, and anything else gives
				' 0. For example, a rewritten 5 gives 0 while a parent 4 gives 1.
				Select Case NumPhysProp1
					Case 2, 3, 4
						NumPhysProp1 = 1
					Case Else
						NumPhysProp1 = 0
				End Select
				Select Case NumPhysProp2
					Case 2, 3, 4
						NumPhysProp2 = 1
					Case Else
						NumPhysProp2 = 0
				End Select
			End If
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, 0)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
			
		Next i
		
		ChkPOWid = 40
		'Number of resistances
		CompareVariableDataString(ActionType, 2, ChkPOWid, 2, Pipe1Config, NumPhysProp1, ScenPntr, ScenarioString, NumPhysProp2, ParentPntr, ParentString, DataLen, DataSource, ScenarioName, 0, False, -999)
		
		'HT Resistance data
		For i = 42 To 51
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, 0)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
			
		Next i
		
		'Check whether the parent data is blank (only for convert scenario cmd)
		i = 52
		READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
		READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
		' A non-zero FieldLen and FieldLen2 mark both fields as blank. Only an empty field is then
		' appended, it is treated as parent data, and no origin is recorded.
		If FieldLen <> 0 And FieldLen2 <> 0 Then
			Pipe1Config = Pipe1Config & ","
			DataOrigin = datasourceEnum.datasourceParent
		Else
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, 0)
		End If
		If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
			PipeObj(0).SetDataOrigin(i, ScenarioName)
		End If
		
		For i = 53 To 73
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			If i = 73 Then
				' Field 73 holds the count consumed by the destination-type block at index 74.
				SetCounterFieldInfo(ActionType, 4, NumPhysProp1, ScenPntr, ScenarioString, NumPhysProp2, ParentPntr, ParentString, DataLen, Field, Field2, FieldLen, ReductionType, 0)
			Else
				ReductionType = 0
			End If
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, ReductionType)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
			
		Next i
		
		ChkPOWid = 74
		'Destination types
		CompareVariableDataString(ActionType, 2, ChkPOWid, 4, Pipe1Config, NumPhysProp1, ScenPntr, ScenarioString, NumPhysProp2, ParentPntr, ParentString, DataLen, DataSource, ScenarioName, ReductionType, False, -999)
		
		'All object data
		For i = 75 To 75
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, 0)
			
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
		Next i
		
		' Field 75 gives the character length of the raw block at field 76; a blank scenario
		' length counts as 0.
		If FieldLen <> 0 Then
			NumPhysProp1 = 0
		Else
			NumPhysProp1 = CInteger(Field)
		End If
		NumPhysProp2 = CInteger(Field2)
		
		
		ChkPOWid = 76
		' The block is cut by length rather than by separators, so it may contain commas. Example:
		' ScenPntr 50 and length 12 take characters 50 to 61 and move ScenPntr to 63, skipping the
		' separator after the block.
		If NumPhysProp1 > 0 And ScenPntr + NumPhysProp1 - 1 <= Len(ScenarioString) Then
			FieldLen = 0
			
			Field = Mid(ScenarioString, ScenPntr, NumPhysProp1)
			ScenPntr = ScenPntr + NumPhysProp1 + 1
		Else
			' For ActionType 1 or 4, a scenario length that is present and equal to 0 leaves
			' FieldLen at 0, so the empty text counts as a real value. Every other failure sets
			' FieldLen to -1. Either way the pointer moves past one separator.
			If (ActionType = 1 Or ActionType = 4) And FieldLen = 0 And NumPhysProp1 = 0 Then
				Field = ""
				ScenPntr = ScenPntr + 1
			Else
				FieldLen = -1
				
				Field = ""
				ScenPntr = ScenPntr + 1
			End If
		End If
		
		' On the parent side, a zero length or a block running past the end of the string always
		' marks the field as missing with -1.
		If NumPhysProp2 > 0 And ParentPntr + NumPhysProp2 - 1 <= Len(ParentString) Then
			Field2 = Mid(ParentString, ParentPntr, NumPhysProp2)
			ParentPntr = ParentPntr + NumPhysProp2 + 1
		Else
			FieldLen2 = -1
			
			Field2 = ""
			ParentPntr = ParentPntr + 1
		End If
		
		' For ActionType 2 or 3, when the text differs but the lengths match, the length is
		' appended first so that it comes before the block text in Pipe1Config.
		If ActionType = 2 Or ActionType = 3 Then
			
			If Field <> Field2 Then
				If NumPhysProp1 = NumPhysProp2 Then Pipe1Config = Pipe1Config & ToSTR(NumPhysProp1)
			End If
		End If
		
		CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, 0)
		
		If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
			PipeObj(0).SetDataOrigin(ChkPOWid, ScenarioName)
		End If
		
		For i = 77 To 87
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			If i = 87 Then
				SetCounterFieldInfo(ActionType, 1, NumPhysProp1, ScenPntr, ScenarioString, NumPhysProp2, ParentPntr, ParentString, DataLen, Field, Field2, FieldLen, ReductionType, 0)
			Else
				ReductionType = 0
			End If
			
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, ReductionType)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
		Next i
		
		ChkPOWid = 88
		'Source types
		CompareVariableDataString(ActionType, 2, ChkPOWid, 1, Pipe1Config, NumPhysProp1, ScenPntr, ScenarioString, NumPhysProp2, ParentPntr, ParentString, DataLen, DataSource, ScenarioName, ReductionType, False, -999)
		
		'Parent/scenario data
		For i = 89 To 93
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			If i = 93 Then
				' Field 93 gives the destination count (scenario, or parent when blank) and the
				' source count (parent), and uses reduction 1.
				If FieldLen <> 0 Then NumPhysProp1 = CInteger(Field2) Else NumPhysProp1 = CInteger(Field)
				NumPhysProp2 = CInteger(Field2)
				ReductionType = 1
			Else
				ReductionType = 0
			End If
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, ReductionType)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
			
		Next i
		
		'Destination/source count differences
		If System.Math.Abs(NumPhysProp1) = NumPhysProp2 Then
			
			'Destination/source categorization differences - handle these
			'in the same way as resistances
			TempHTRes = New CHTResistance
			For i = 1 To NumPhysProp2
				
				
				Pipe1Config = Pipe1Config & TempHTRes.BuildConfigScenarioData(ActionType, ScenPntr, ScenarioString, ParentPntr, ParentString, DataLen, DataSource, ScenarioName, 0)
			Next i
			TempHTRes = Nothing
		Else
			
			' When the counts differ, the destination entries are read first; a negative scenario
			' count makes this loop run zero times.
			TempHTRes = New CHTResistance
			'Assemble differences in destinations first
			For i = 1 To NumPhysProp1
				
				
				Pipe1Config = Pipe1Config & TempHTRes.BuildConfigScenarioData(ActionType, ScenPntr, ScenarioString, ParentPntr, ParentString, DataLen, DataSource, ScenarioName, 1)
			Next i
			
			'Assemble differences in the sources next
			For i = 1 To NumPhysProp2
				
				
				' ParentString is passed as the string being walked, so ParentPntr moves past the
				' parent's source entries; NullPntr and Field2 fill the second string's slots.
				Field = Pipe1Config & TempHTRes.BuildConfigScenarioData(ActionType, ParentPntr, ParentString, NullPntr, Field2, DataLen, DataSource, ScenarioName, 1)
			Next i
			
			TempHTRes = Nothing
			
			'If re-assembling, then the string will be composed of scenario data
			'only, so set the data source to the scenario.
			DataSource = datasourceEnum.datasourceScenario
		End If
		
		'Destination/source categorization - there can only be 1 category, so
		'the number of subcategories should be 1.
		For i = 95 To 95
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			If i = 95 Then
				' Field 95 supplies the count consumed by the polygon block at index 96.
				SetCounterFieldInfo(ActionType, 2, NumPhysProp1, ScenPntr, ScenarioString, NumPhysProp2, ParentPntr, ParentString, DataLen, Field, Field2, FieldLen, ReductionType, 0)
			Else
				ReductionType = 0
			End If
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, ReductionType)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
		Next i
		
		ChkPOWid = 96
		'Number of polygons
		CompareVariableDataString(ActionType, 2, ChkPOWid, 2, Pipe1Config, NumPhysProp1, ScenPntr, ScenarioString, NumPhysProp2, ParentPntr, ParentString, DataLen, DataSource, ScenarioName, 0, False, -999)
		
		'All data for first polygon
		For i = 97 To 104
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, 0)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
			
		Next i
		' The two add/delete passes run in this order with different flag pairs (True/False with
		' 1, then False/True with 2); the next loop resumes at 110.
		CompareAddDeleteData(ActionType, 2, True, False, 1, Pipe1Config, ScenPntr, ScenarioString, ParentPntr, ParentString, DataLen, DataSource, ScenarioName, 9999, 9999)
		CompareAddDeleteData(ActionType, 2, False, True, 2, Pipe1Config, ScenPntr, ScenarioString, ParentPntr, ParentString, DataLen, DataSource, ScenarioName, 9999, 9999)
		
		'Other pipe data
		For i = 110 To 111
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			If i = 110 Then
				SetCounterFieldInfo(ActionType, 2, NumPhysProp1, ScenPntr, ScenarioString, NumPhysProp2, ParentPntr, ParentString, DataLen, Field, Field2, FieldLen, ReductionType, 0)
			Else
				ReductionType = 0
			End If
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, ReductionType)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
			
		Next i
		
		ChkPOWid = 112
		
		'Other pipe IDs
		CompareVariableDataString(ActionType, 2, ChkPOWid, 1, Pipe1Config, NumPhysProp1, ScenPntr, ScenarioString, NumPhysProp2, ParentPntr, ParentString, DataLen, DataSource, ScenarioName, 0, False, -999)
		
		'Other pipe data
		For i = 114 To 115
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, 0)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
			
		Next i
		
		For i = 116 To 132
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, 0)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
		Next i
		
		ChkPOWid = 133
		' These five fields share index 133. They are compared and appended, but no origin is
		' recorded for them.
		For i = 1 To 5
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, 0)
			
			
		Next i
		
		For i = 134 To 136
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, 0)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
		Next i
		
		For i = 137 To 140
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, 0)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
		Next i
		
		For i = 141 To 141
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			If FieldLen <> 0 Then
				NumPhysProp1 = CInteger(Field2)
			Else
				NumPhysProp1 = CInteger(Field)
			End If
			NumPhysProp2 = CInteger(Field2)
			ReductionType = 1
			
			' The count comes from field 141 with reduction 1. SetCounterFieldInfo (option 1)
			' receives it before the network block at index 142 consumes entries.
			SetCounterFieldInfo(ActionType, 1, NumPhysProp1, ScenPntr, ScenarioString, NumPhysProp2, ParentPntr, ParentString, DataLen, Field, Field2, FieldLen, ReductionType, 0)
			
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, ReductionType)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
		Next i
		
		ChkPOWid = 142
		'Other pipe network
		CompareVariableDataString(ActionType, 2, ChkPOWid, 2, Pipe1Config, NumPhysProp1, ScenPntr, ScenarioString, NumPhysProp2, ParentPntr, ParentString, DataLen, DataSource, ScenarioName, ReductionType, False, -999)
		
		'Other pipe data
		For i = 143 To 143
			
			
			READMOD.GetStringData(ScenarioString, ScenPntr, DataLen, Field, FieldLen)
			READMOD.GetStringData(ParentString, ParentPntr, DataLen, Field2, FieldLen2)
			
			CompareDataString(ActionType, Pipe1Config, Field, Field2, DataOrigin, DataSource, FieldLen, FieldLen2, 0)
			
			If ActionType = 4 And DataOrigin = datasourceEnum.datasourceScenario Then
				PipeObj(0).SetDataOrigin(i, ScenarioName)
			End If
		Next i
		
		' For ActionType 2, a result that never switched to scenario data is returned empty.
		If ActionType = 2 Then
			If DataSource = datasourceEnum.datasourceParent Then
				Pipe1Config = ""
			Else
				' Parsing is finished, so ScenPntr is reused for the position of the first comma
				' in the result. AreAllFieldsNull checks from there, and the result is emptied
				' when every field is null.
				ScenPntr = InStr(Pipe1Config, ",")
				If AreAllFieldsNull(Pipe1Config, ScenPntr) Then Pipe1Config = ""
			End If
		End If

		' The caller gets the assembled text, or an empty string from the ActionType 2 checks.
		BuildPipeScenarioData = Pipe1Config
	End Function
End Class
