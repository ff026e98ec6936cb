' Holds one insulation material: temperature range and units plus, for each of three physical
' property slots (0 to 2), units, a curve fit type and a list of fit constants, with an optional
' raw data set. SetUpCustomData finds the material's line by name in its source database file and
' hands it to ParseData. BuildData writes the same fields, in the same order, as one
' comma-separated line. Both depend on the arrays sized in Class_Initialize_Renamed, and the
' constant count of a slot bounds every read and write of its constants.
Option Strict Off
Option Explicit On
Friend Class CInsulation
	
	'Represents an insulation .
	
	Private mvarName As String 'local copy
	
	' The insulation section of a database file; its heading is looked up through the first
	' database object, as for the other custom data.
	Private Const SectionHeading As Integer = CDatabaseObject.dbFieldTypes.dbFieldInsulation
	Private Enum DBNameEnum
		DBNameInsulation = 1
	End Enum
	Public DBSourceNum As Integer
	Public Duplicate As Boolean
	Public InsulationReadOnly As Boolean
	
	Private mvarNumPhysicalPropertyTypes As Integer
	Private mvarPropertyUnits() As String
	Private mvarCurveFitType() As Integer
	Private mvarNumCurveFitConsts() As Integer
	Private mvarCurveFitConstant(,) As Single
	Public TemperatureUnits As String
	Public MaxTemp As Single
	Public MinTemp As Single
	Private mvarNumRawDataSets As Integer
	Private mvarRawDataSet As CRawDataSet
	Private mvarVersion As Integer 'local copy
	
	''' <summary>
	''' Only property 1 has a defined-data column, which is column 1. Every other index, including
	''' out-of-range ones, gives 0.
	''' </summary>
	Function InterpolatedColumn(ByRef propertyIndex As Integer) As Integer
		'return the column in the defined data that contains the defined data
		'if any
		
		Select Case propertyIndex
			Case 1
				InterpolatedColumn = 1
			Case Else
				InterpolatedColumn = 0
		End Select
	End Function
	
	Public Property Name() As String
		Get
			
			Name = mvarName
			
		End Get
		Set(ByVal Value As String)
			mvarName = Value
		End Set
	End Property
	
	''' <summary>
	''' When EXE_Mode is set, runtime errors in either accessor are ignored. An Index outside 0 to
	''' NumCurveFitConsts-1 makes the getter return the Single default of 0.
	''' </summary>
	Default Public Property CurveFitConstant(ByVal PropertyType As Integer, ByVal Index As Integer) As Single
		Get
			If EXE_Mode Then On Error Resume Next
			
			If Index >= 0 And Index < NumCurveFitConsts(PropertyType) Then
				CurveFitConstant = mvarCurveFitConstant(PropertyType, Index)
			End If
			
		End Get
		Set(ByVal Value As Single)
			If EXE_Mode Then On Error Resume Next
			
			If Index >= 0 And Index < NumCurveFitConsts(PropertyType) Then
				mvarCurveFitConstant(PropertyType, Index) = Value
			Else
				mvarCurveFitConstant(PropertyType, Index) = 0
			End If
			
		End Set
	End Property
	
	
	Public Property CurveFitType(ByVal PropertyType As Integer) As Integer
		Get
			
			CurveFitType = mvarCurveFitType(PropertyType)
			
		End Get
		Set(ByVal Value As Integer)
			mvarCurveFitType(PropertyType) = Value
		End Set
	End Property
	
	
	Public Property NumCurveFitConsts(ByVal PropertyType As Integer) As Integer
		Get
			
			NumCurveFitConsts = mvarNumCurveFitConsts(PropertyType)
			
		End Get
		Set(ByVal Value As Integer)
			mvarNumCurveFitConsts(PropertyType) = Value
		End Set
	End Property
	
	''' <summary>
	''' Only slot 1 is fitted as a polynomial. An index outside 0 to 2 falls through the Select and
	''' returns False.
	''' </summary>
	Public ReadOnly Property PhysicalPropertyIsPolynomial(ByVal propertyIndex As Integer) As Boolean
		Get
			
			Select Case propertyIndex
				Case 0
					PhysicalPropertyIsPolynomial = False
				Case 1
					PhysicalPropertyIsPolynomial = True
				Case 2
					PhysicalPropertyIsPolynomial = False
			End Select
			
		End Get
	End Property
	
	''' <summary>
	''' Slots 0 and 1 are in use and slot 2 is not. Out-of-range indexes return False.
	''' </summary>
	Public ReadOnly Property PhysicalPropertyIsUsed(ByVal propertyIndex As Integer) As Boolean
		Get
			
			Select Case propertyIndex
				Case 0
					PhysicalPropertyIsUsed = True
				Case 1
					PhysicalPropertyIsUsed = True
				Case 2
					PhysicalPropertyIsUsed = False
			End Select
			
		End Get
	End Property
	
	Public Property PropertyUnits(ByVal PropertyType As Integer) As String
		Get
			
			PropertyUnits = mvarPropertyUnits(PropertyType)
			
		End Get
		Set(ByVal Value As String)
			mvarPropertyUnits(PropertyType) = Value
		End Set
	End Property
	
	Public ReadOnly Property Version() As Integer
		Get
			
			Version = mvarVersion
			
		End Get
	End Property
	
	Public ReadOnly Property NumRawDataSets() As Integer
		Get
			
			NumRawDataSets = mvarNumRawDataSets
			
		End Get
	End Property
	
	Public Property RawDataSet() As CRawDataSet
		Get
			If EXE_Mode Then On Error Resume Next
			
			RawDataSet = mvarRawDataSet
			
		End Get
		Set(ByVal Value As CRawDataSet)
			If EXE_Mode Then On Error Resume Next
			
			mvarRawDataSet = Value
			
		End Set
	End Property
	
	''' <summary>
	''' Field order must match ParseData: name, version, temperature units, max, min, the count 3,
	''' then per slot its index, units, fit type, constant count and constants, then the raw data
	''' set count and data. With the default 5 constants per slot that is 6 header fields, 27 slot
	''' fields and 1 count field.
	''' </summary>
	Function BuildData() As String
		
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		Dim j As Integer
		Dim SepChar As String
		Dim DataString As String
		
		'First, get the character that will separate the fields
		SepChar = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
		
		DataString = Name
		
		DataString = DataString & "," & CDecimalWrite(STR(mvarVersion))
		DataString = DataString & SepChar & TemperatureUnits
		DataString = DataString & SepChar & CDecimalWrite(STR(MaxTemp))
		DataString = DataString & SepChar & CDecimalWrite(STR(MinTemp))
		DataString = DataString & SepChar & CDecimalWrite(STR(3))
		For i = 0 To 2
			
			DataString = DataString & SepChar & CDecimalWrite(STR(i))
			DataString = DataString & SepChar & PropertyUnits(i)
			DataString = DataString & SepChar & CDecimalWrite(STR(CurveFitType(i)))
			DataString = DataString & SepChar & CDecimalWrite(STR(NumCurveFitConsts(i)))
			For j = 0 To NumCurveFitConsts(i) - 1
				DataString = DataString & SepChar & CDecimalWrite(STR(mvarCurveFitConstant(i, j)))
			Next j
			
		Next i
		
		' Forces the count to 0 when no set is attached, so the written count and the
		' BuildDataSetData call below can only describe an object that exists.
		If mvarRawDataSet Is Nothing Then
			mvarNumRawDataSets = 0
		End If
		DataString = DataString & "," & CDecimalWrite(STR(mvarNumRawDataSets))
		If mvarNumRawDataSets > 0 Then
			DataString = DataString & "," & mvarRawDataSet.BuildDataSetData(AddRefKeyInfo:=False)
		End If
		
		BuildData = DataString
		
	End Function
	
	''' <summary>
	''' Copies the temperature range and curve data only. The name, source database and raw data set
	''' are left as they were.
	''' </summary>
	Public Sub CopyMeFromPhysicalProperties(ByRef OtherInsulationObj As CInsulation)
		If EXE_Mode Then On Error Resume Next
		
		Dim i, j As Integer
		
		With OtherInsulationObj
			
			TemperatureUnits = .TemperatureUnits
			MaxTemp = .MaxTemp
			MinTemp = .MinTemp
			
			For j = 0 To 2
				PropertyUnits(j) = .PropertyUnits(j)
				CurveFitType(j) = .CurveFitType(j)
				' The count must be set before the constants, because the CurveFitConstant setter
				' checks Index against it.
				NumCurveFitConsts(j) = .NumCurveFitConsts(j)
				For i = 0 To NumCurveFitConsts(j) - 1
					CurveFitConstant(j, i) = .CurveFitConstant(j, i)
				Next i
			Next j
		End With
		
	End Sub
	
	''' <summary>
	''' Copies only the identity fields: name, source database number and read-only flag. Curve data
	''' needs CopyMeFromPhysicalProperties.
	''' </summary>
	Public Sub CopyMeFrom(ByRef OtherInsulationObj As CInsulation)
		If EXE_Mode Then On Error Resume Next
		
		With OtherInsulationObj
			
			Name = .Name
			
			DBSourceNum = .DBSourceNum
			InsulationReadOnly = .InsulationReadOnly
			
		End With
		
	End Sub
	
	''' <summary>
	''' ErrFlag is 0 on entry and is set by FindHeading, ReadNumberOfItems or an exception (1). If
	''' no line's first field equals Name, the object is left unchanged and the file is closed.
	''' </summary>
	Public Sub SetUpCustomData(ByRef ErrFlag As Integer)
		Dim DataFile As String
		Dim FileNum As Integer
		Dim i As Integer
		Dim RecordCount As Integer
		Dim IPos As Integer
		Dim TestString As String
		Dim DataLine As String
		Dim SheetLabel As String
        Dim sepType As Integer
		
		Try
			ErrFlag = 0
			sepType = sepTypeEnum.SepTypeComma
			' The data is read from the file of the database this insulation came from. The
			' section heading text, however, always comes from database object 1.
			DataFile = DatabaseObj(DBSourceNum).FileName
			FileNum = FreeFile()
			FileOpen(FileNum, DataFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
			
			'Find the section in the data file
			SheetLabel = DatabaseObj(DBNameEnum.DBNameInsulation).GetDBSectionHeader(SectionHeading, False)
			FindHeading(FileNum, SheetLabel, ErrFlag)
			If ErrFlag <> 0 Then
				FileClose(FileNum)
				Exit Sub
			End If
			
			ReadNumberOfItems(FileNum, "Number", RecordCount, ErrFlag)
			If ErrFlag <> 0 Then
				FileClose(FileNum)
				Exit Sub
			End If
			
			For i = 1 To RecordCount
				IPos = 1
				
				DataLine = LineInput(FileNum)
				GetStringData(DataLine, IPos, sepType, TestString, ErrFlag)
				' The first line whose leading field matches Name wins, and later duplicates are
				' never reached.
				If TestString = Name Then
					Call ParseData(DataLine, IPos)
					FileClose(FileNum)
					Exit Sub
				End If
			Next 
			FileClose(FileNum)
			
		Catch ex As Exception
			' Any exception is logged, the file is closed and ErrFlag is set to 1 for the caller.
			WriteLog(ex)
			FileClose(FileNum)
			ErrFlag = 1
		End Try
	End Sub
	
	''' <summary>
	''' Maps slots 0, 1 and 2 to the density, thermal resistance and conductivity unit families. Any
	''' other index returns 0.
	''' </summary>
	Function PhysicalPropertyUnitFamily(ByRef propertyIndex As Integer) As Integer
		
		Select Case propertyIndex
			Case 0
				PhysicalPropertyUnitFamily = DENSITY_UNITS
			Case 1
				PhysicalPropertyUnitFamily = THERM_RESISTANCE_UNITS
			Case 2
				PhysicalPropertyUnitFamily = CONDUCTIVITY_UNITS
		End Select
		
	End Function
	
	''' <summary>
	''' Each pass of the ReDim recreates the constant array without Preserve, so it ends sized (2,
	''' 4): three slots of five constants, all zero. Each fit type starts at 1 and each unit at
	''' "None".
	''' </summary>
	Private Sub Class_Initialize_Renamed()
		
		ReDim mvarCurveFitType(2)
		ReDim mvarNumCurveFitConsts(2)
		ReDim mvarPropertyUnits(2)
		
		TemperatureUnits = "None"
		MaxTemp = 0
		MinTemp = 0
		mvarNumPhysicalPropertyTypes = 2
		For i As Integer = 0 To 2
			mvarCurveFitType(i) = 1
			mvarNumCurveFitConsts(i) = 5
			ReDim mvarCurveFitConstant(i, mvarNumCurveFitConsts(i) - 1)
			
			For j As Integer = 0 To mvarNumCurveFitConsts(i) - 1
				mvarCurveFitConstant(i, j) = 0
			Next 
			mvarPropertyUnits(i) = "None"
		Next 
		mvarVersion = 1
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	''' <summary>
	''' IPos is reset to 1, so the line is read again from its start, including the name already
	''' matched. Each Get call advances IPos past one field.
	''' </summary>
	Private Sub ParseData(ByRef DataString As String, ByRef IPos As Integer)
		Dim sepType As Integer
		Dim ErrFlag As Integer
		
		sepType = sepTypeEnum.SepTypeComma
		IPos = 1
		GetStringData(DataString, IPos, sepType, Name, ErrFlag)
		
		GetIntegerData(DataString, IPos, sepType, mvarVersion, ErrFlag)
		
		GetStringData(DataString, IPos, sepType, TemperatureUnits, ErrFlag)
		GetSingleData(DataString, IPos, sepType, MaxTemp, ErrFlag)
        GetSingleData(DataString, IPos, sepType, MinTemp, ErrFlag)
		Dim NumTypes As Integer
		Dim PropertyTypeNumber As Integer
		' The stored slot count and each slot's index number are read only to move past them.
		' Exactly three slots are always filled.
		GetIntegerData(DataString, IPos, sepType, NumTypes, ErrFlag)
		For i As Integer = 0 To 2
			GetIntegerData(DataString, IPos, sepType, PropertyTypeNumber, ErrFlag)
			GetStringData(DataString, IPos, sepType, mvarPropertyUnits(i), ErrFlag)
			GetIntegerData(DataString, IPos, sepType, mvarCurveFitType(i), ErrFlag)
			GetIntegerData(DataString, IPos, sepType, mvarNumCurveFitConsts(i), ErrFlag)
			For j As Integer = 0 To mvarNumCurveFitConsts(i) - 1
				GetSingleData(DataString, IPos, sepType, mvarCurveFitConstant(i, j), ErrFlag)
			Next 
		Next 
		
		' NumTypes is reused for the raw data set count. Only the ErrFlag of this last read
		' decides whether a raw data set is parsed from the rest of the line.
		GetIntegerData(DataString, IPos, sepType, NumTypes, ErrFlag)
		If ErrFlag = 0 And NumTypes > 0 Then
			mvarNumRawDataSets = NumTypes
			mvarRawDataSet = Nothing
			mvarRawDataSet = New CRawDataSet
			mvarRawDataSet.ParseDataSetData(DataString, IPos, ReadRefKeyInfo:=False)
		Else
			mvarNumRawDataSets = 0
			mvarRawDataSet = Nothing
		End If
	End Sub
	
	''' <summary>
	''' Stores its own copy of the given set rather than the caller's object, and marks one set as
	''' present.
	''' </summary>
	Public Sub CreateRawDataSet(ByRef LocalRawDataObj As CRawDataSet)
		'This routine loads the raw data set used for the
		'expert system on how to select a valid insulation consultant

        mvarRawDataSet = Nothing
        mvarRawDataSet = New CRawDataSet

        mvarRawDataSet.CopyMeFrom(LocalRawDataObj)

        mvarNumRawDataSets = 1
    End Sub

    Public Sub DestroyRawDataSet()
        'this routine eliminates the raw data set if it was generated
        'in the expert system
        mvarRawDataSet = Nothing
        mvarNumRawDataSets = 0
    End Sub

    ''' <summary>
    ''' Releases the raw data set when the object is finalized.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        DestroyRawDataSet()
    End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class
