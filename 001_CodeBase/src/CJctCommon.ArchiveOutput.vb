' Holds part of a junction object's shared behaviour: writing its results as one comma-separated
' archive record, remapping junction-type pipe values after the junction is renumbered or a pipe
' is deleted, keeping a saved copy of output concentrations, setting visibility bits, and filling
' a list box with undefined items. InitializeConcentrations sizes mvarOutputConc and
' mvarOutputConcSave, and it must run before ArchiveOutput or SaveRestoreConcentrations, because
' both loop from 1 to mvarNumConcentrations over those arrays. In EXE_Mode each routine's errors
' go to a handler that writes the message to the console and returns.
Partial Friend Class CJctCommon

#Region "   NonProperty Routines"
	
	
    ''' <summary>
    ''' The record is positional: junction number, four stagnation outputs, then each list preceded
    ''' by its count, so fields are found by order rather than by name. On an error in EXE_Mode the
    ''' function returns whatever part of the record was built before the failure.
    ''' </summary>
    Public Function ArchiveOutput() As String
        Dim i As Integer
        Dim j As Integer

        'Builds an output string for storing to a file

        If EXE_Mode Then On Error GoTo ErrorHandler

        'Setup the variable number
        ArchiveOutput = ToSTR(mvarNumber)

        'Pressure, Temperature, Enthalpy and Rg  are Output values
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(Me.OutputPressureStag))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(Me.OutputTemperatureStag))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(Me.OutputEnthalpyStag))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(Me.OutputRg))

        'Setup concentrations
        ArchiveOutput = ArchiveOutput & "," & ToSTR(mvarNumConcentrations)
        ' Arrays are used from index 1, so with 2 concentrations this step adds ",2,c1,c2"
        ' including the count written just above.
        For i = 1 To mvarNumConcentrations
            ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarOutputConc(i)))
        Next i

        ArchiveOutput = ArchiveOutput & "," & ToSTR(mvarModelStatus)

        ' The cost block is written only when automated sizing is used. Each cost entry adds three
        ' fields (type, amount, and the description passed through RemoveFluidComma), so the count
        ' written first tells how many triples follow.
        If IsAutomatedSizingUsedAny() Then
            ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarNumCostTypeAmounts))

            For i = 1 To mvarNumCostTypeAmounts
                ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarCostType(i)))
                ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarCostTypeAmount(i)))
                ArchiveOutput = ArchiveOutput & "," & RemoveFluidComma(mvarCostTypeDBDesc(i), "", True)

            Next i

            ' The constraint grid is written row by row after its two dimensions. For example, 2
            ' constraints with 3 parameters give "2,3" and then six statuses in the order
            ' (1,1),(1,2),(1,3),(2,1),(2,2),(2,3). Otherwise two zeros keep both count fields
            ' present.
            If (mvarMaxNumConstParams > 0) And mvarInternalType.JctHasConstraints Then
                ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarInternalType.NumConstraints))
                ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarMaxNumConstParams))
                For i = 1 To mvarInternalType.NumConstraints
                    For j = 1 To mvarMaxNumConstParams
                        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarContinousConstraintStatus(i, j)))
                    Next j
                Next i
            Else
                ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(0))
                ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(0))
            End If
        End If

        ' The tail starts with a tag equal to JctType, which tells how many type-specific fields
        ' follow: 2 for type 9, 4 for type 17, 2 for type 24. Any other type writes only a single
        ' 0.
        Select Case JctType
            Case 9
                ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(9))
                'UPGRADE_WARNING: Couldn't resolve default property of object mvarInternalType.ValveFailed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ArchiveOutput = ArchiveOutput & "," & CBooleanWrite(ToSTR(mvarInternalType.ValveFailed))
                'UPGRADE_WARNING: Couldn't resolve default property of object mvarInternalType.ValveFailureTime. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarInternalType.ValveFailureTime))
            Case 17
                ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(CStr(17))
                'UPGRADE_WARNING: Couldn't resolve default property of object mvarInternalType.IsPumpControlling. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ArchiveOutput = ArchiveOutput & "," & CBooleanWrite(CStr(mvarInternalType.IsPumpControlling))
                'UPGRADE_WARNING: Couldn't resolve default property of object mvarInternalType.FourQuadOutsideRangeFlag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Couldn't resolve default property of object mvarInternalType.FourQuadOutsideRangeTime. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ArchiveOutput = ArchiveOutput & "," & CBooleanWrite(CStr(mvarInternalType.FourQuadOutsideRangeFlag))
                ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(CStr(mvarInternalType.FourQuadOutsideRangeTime))
                'UPGRADE_WARNING: Couldn't resolve default property of object mvarInternalType.FourOneQuadBackflowFlag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ArchiveOutput = ArchiveOutput & "," & CBooleanWrite(CStr(mvarInternalType.FourOneQuadBackflowFlag))
            Case 24
                ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(24))
                'UPGRADE_WARNING: Couldn't resolve default property of object mvarInternalType.SurgeTankDrainedFlag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ArchiveOutput = ArchiveOutput & "," & CBooleanWrite(ToSTR(mvarInternalType.SurgeTankDrainedFlag))
                'UPGRADE_WARNING: Couldn't resolve default property of object mvarInternalType.SurgeTankDrainedTime. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarInternalType.SurgeTankDrainedTime))
            Case Else
                ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(0))
        End Select


        ' Keeps the normal path from falling into the error handler below.
        Exit Function
ErrorHandler:
        Console.WriteLine("  ERROR CJctCom.ArchiveOutput: " & Err.Description)
    End Function

	''' <summary>
	''' Rearranges the junction type's per-pipe values after a change in pipe numbering, and does
	''' nothing unless the type keeps such values. A positive OldJctIndex means the junction was
	''' renumbered and its old object, JctObj(OldJctIndex), still gives the old connection
	''' positions. Zero or less means a pipe was deleted, and old numbers are matched to the
	''' surviving pipes.
	''' </summary>
	Public Sub ResetJctTypePipeValues(ByRef OldJctIndex As Integer, ByRef OldNumPipes As Integer, ByRef OldPipeNumber() As Integer)
		
        Dim i As Integer
		Dim k As Integer
		Dim Idx As Integer
		Dim NewOtherIndex As Integer
		' Both work arrays are used from index 1 to mvarNumberOfPipes, which therefore must not
		' exceed mvarMaxNumPipes.
		Dim NewPipeNum(mvarMaxNumPipes) As Integer
		Dim PipeNum As Integer
		Dim OtherPipeIndex As Integer
		Dim PipeIdx(mvarMaxNumPipes) As Integer
		
        If EXE_Mode Then On Error GoTo ErrorHandler

		If Not mvarInternalType.JctHasPipeValues Then Exit Sub
		If OldJctIndex > 0 Then ' just renumbered...
			i = SetConnectedPipes(True)
			With JctObj(OldJctIndex)
				For k = 1 To mvarNumberOfPipes
					' Only pipes whose index is above OldNumPipes are shifted. Their old pipe
					' number comes from OldPipeNumber and is located on the old junction, and a
					' position of 0 means no match, so nothing is shifted.
					Idx = PipeIndexFromTag(mvarPipeNumber(k))
					If Idx > OldNumPipes Then
						OtherPipeIndex = OldPipeNumber(Idx)
						NewOtherIndex = .PipeConnectedAt(OtherPipeIndex)
						If NewOtherIndex > 0 Then
							'UPGRADE_WARNING: Couldn't resolve default property of object mvarInternalType.ShiftPipeValues(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							mvarInternalType.ShiftPipeValues(NewOtherIndex, k, OldJctIndex)
						End If
					End If
					
				Next k
			End With
		Else ' just deleted.. map OtherPipeNumbers to their new index
			' Each connected pipe number is matched by absolute value against old numbers above
			' OldNumPipes, and the current PipeObj number is taken with the original sign. For
			' example, -7 matching an old 7 gives -(PipeObj(i).Number). An entry with no match
			' stays 0.
			For k = 1 To mvarNumberOfPipes
				OtherPipeIndex = mvarPipeNumber(k)
				For i = OldNumPipes + 1 To MaxPipeIndex
					If System.Math.Abs(OtherPipeIndex) = System.Math.Abs(OldPipeNumber(i)) Then
						NewPipeNum(k) = PipeObj(i).Number * System.Math.Sign(OtherPipeIndex)
						Exit For
					End If
				Next i
			Next k
			i = SetConnectedPipes(True) ' mark pipes for shift...
			' After SetConnectedPipes, each current pipe is located by absolute value in
			' NewPipeNum to find its previous slot. PipeIdx(k) stays 0 when none matches.
			For k = 1 To mvarNumberOfPipes
				PipeNum = mvarPipeNumber(k)
				For i = 1 To mvarNumberOfPipes
					If System.Math.Abs(PipeNum) = System.Math.Abs(NewPipeNum(i)) Then
						PipeIdx(k) = i
						Exit For
					End If
				Next i
			Next k
			' The values are shifted from the previous slot to slot k, with 0 passed as the
			' junction index for the deletion case.
			For k = 1 To mvarNumberOfPipes
				'UPGRADE_WARNING: Couldn't resolve default property of object mvarInternalType.ShiftPipeValues(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				mvarInternalType.ShiftPipeValues(PipeIdx(k), k, 0)
			Next k
		End If
		Exit Sub
ErrorHandler: 
        Console.WriteLine("  ERROR CJctCom.ResetJctTypePipeData: " & Err.Description)
    End Sub

    ''' <summary>
    ''' dataSave copies the live concentrations into the saved array, and dataRestore copies them
    ''' back. dataClear zeroes only the saved copy and leaves the live values untouched. Any other
    ''' Action does nothing.
    ''' </summary>
    Public Sub SaveRestoreConcentrations(ByVal Action As saverestoreEnum)
        Dim i As Integer

        If EXE_Mode Then On Error GoTo ErrorHandler

        Select Case Action
            Case saverestoreEnum.dataSave
                For i = 1 To mvarNumConcentrations
                    mvarOutputConcSave(i) = mvarOutputConc(i)
                Next i
            Case saverestoreEnum.dataRestore
                For i = 1 To mvarNumConcentrations
                    mvarOutputConc(i) = mvarOutputConcSave(i)
                Next i
            Case saverestoreEnum.dataClear
                For i = 1 To mvarNumConcentrations
                    mvarOutputConcSave(i) = 0
                Next i
        End Select

        Exit Sub
ErrorHandler: 
        Console.WriteLine("  ERROR CJctCom.SaveRestoreConcentrations: " & Err.Description)
    End Sub

	''' <summary>
	''' ReDim without Preserve discards earlier values, so both arrays restart at zero. Each array
	''' is sized NumConcentrations+1 so that indices 1 to NumConcentrations are valid.
	''' </summary>
	Public Sub InitializeConcentrations(ByVal NumConcentrations As Integer)
		
		ReDim mvarOutputConc(NumConcentrations)
		ReDim mvarOutputConcSave(NumConcentrations)
		mvarNumConcentrations = NumConcentrations
		
	End Sub

    ''' <summary>
    ''' Sets bit 4 of ShowOnVR in every case, and bit 5 only when ShowOnWorkspace is 5. Bits 1 and 2
    ''' follow ShowNameNum: 1 sets bit 1, 2 sets bit 2, and 3 sets both. Any other ShowNameNum value
    ''' adds no name or number bit.
    ''' </summary>
    Private Sub SetShowOnVRDefault()

        PutBit(1, 4, ShowOnVR)
        If ShowOnWorkspace = 5 Then
            PutBit(1, 5, ShowOnVR)
        End If
        If ShowNameNum = 1 Then 'Is the acutal Name value currently shown ?
            PutBit(1, 1, ShowOnVR)
        ElseIf ShowNameNum = 2 Then 'Is the  Number value currently shown ?
            PutBit(1, 2, ShowOnVR)
        ElseIf ShowNameNum = 3 Then 'both Name and Number values currently shown
            PutBit(1, 1, ShowOnVR)
            PutBit(1, 2, ShowOnVR)
        End If

    End Sub
	
	Public Sub ShowSpecWindowStatus(ByRef LocalListBox As AFTListBox)
		
		Dim PropertyIdx As Integer
		Dim NumItems As Integer
		Dim strPropertyValues(100) As String
		Dim PropertyValue As String
		If EXE_Mode Then On Error GoTo ErrorHandler
		
		Dim nItemsDefined As Integer
		nItemsDefined = IsJctDefined(False, True)
		PropertyIdx = 0
		NumItems = 0
		' The loop relies on GetPropertyDefinedString changing PropertyIdx and ends once it is no
		' longer positive. Each positive result stores one undefined item, and strPropertyValues
		' holds at most 100 items.
		Do 
			GetPropertyDefinedString(PropertyIdx, 0, True, PropertyValue)
			If PropertyIdx > 0 Then
				NumItems = NumItems + 1
				strPropertyValues(NumItems) = PropertyValue
			End If
		Loop While PropertyIdx > 0
		
		' Slot 0 holds a heading, but the list below only shows it when there are no undefined
		' items.
		If NumItems > 0 Then
			strPropertyValues(0) = "(Undefined Items)"
		Else
			strPropertyValues(0) = "All Items Defined"
		End If
		
		'----------------------------------------------------------
        With LocalListBox
            ' Items are added between BindStart and BindEnd. Each undefined item is numbered with
            ' the " #0" format, so the first reads " 1)   " followed by the trimmed text.
            .BindStart()

            If NumItems = 0 Then
                .AFTListAdd("   " & Trim(strPropertyValues(0)))
            Else
                For nItemsDefined = 1 To NumItems
                    .AFTListAdd(Format(nItemsDefined, " #0") & ")   " & Trim(strPropertyValues(nItemsDefined)))
                Next nItemsDefined
            End If
            .BindEnd()
        End With
		
		'----------------------------------------------------------

        Exit Sub
ErrorHandler:
        Console.WriteLine("  ERROR CJctCom.ShowSpecWindowStatus: " & Err.Description)
    End Sub
#End Region
End Class
