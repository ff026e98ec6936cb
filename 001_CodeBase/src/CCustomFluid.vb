''' <summary>
''' Holds one user-defined fluid: its units, temperature limits, equation names and reference
''' enthalpy data. It also keeps five polynomial coefficients for each of density, viscosity, vapor
''' pressure, specific heat and thermal conductivity. BuildData flattens these fields into one
''' comma-separated record, and ParseData reads such a record back in the same field order.
''' SetUpCustomData fills the same fields from the matching line of the database file chosen by
''' DBSourceNum. The indexed properties keep coefficient access within indexes 0 to 4, and the
''' Get...Value functions evaluate the fourth-degree polynomial at a temperature when the matching
''' equation name is "None" or empty.
''' </summary>
Friend Class CCustomFluid
    Public CustomName As String
    Public DBSourceNum As Integer
    Public Duplicate As Boolean
    Public ReadOnly_Renamed As Boolean
    Public TemperatureUnits As String
    Public DensityUnits As String
    Public ViscosityUnits As String
    Public VaporPressureUnits As String
    Public SpecificHeatUnits As String
    Public ThermalConductivityUnits As String
    Public MaxTemp As Single
    Public MinTemp As Single
    ''' <summary>
    ''' Each coefficient array has upper bound 4, so it holds five Singles at indexes 0 to 4. In the
    ''' Get...Value functions, the coefficient at index i multiplies Temperature to the power i.
    ''' </summary>
    Private mvarDensityConstant(4) As Single
    Private mvarViscosityConstant(4) As Single
    Private mvarVaporPressureConstant(4) As Single
    Private mvarSpecificHeatConstant(4) As Single
    Private mvarThermalConductivityConstant(4) As Single
    Public DensityEquation As String
    Public ViscosityEquation As String
    Public VaporPressureEquation As String
    Public SpecificHeatEquation As String
    Public ThermalConductivityEquation As String
    Public FileName As String
    Public RefTemp As Single
    Public RefEnthalpy As Single
    Public RefEnthalpyUnits As String


    ''' <summary>
    ''' Joins 43 fields with ", " in a fixed order: the name, six unit strings, MaxTemp, MinTemp,
    ''' the 25 coefficients grouped by property, five equation names, FileName, RefTemp, RefEnthalpy
    ''' and RefEnthalpyUnits. ParseData and the database lines read by SetUpCustomData use this same
    ''' order, so a new field must go at the same position in all three. DBSourceNum, Duplicate and
    ''' ReadOnly_Renamed are not written.
    ''' </summary>
    Function BuildData() As String
        ' When EXE_Mode is true, a runtime error in this method is skipped and execution resumes
        ' at the next statement instead of raising.
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim MyString As String

        MyString = ""
        MyString = CustomName
        MyString = MyString & ", " & TemperatureUnits
        MyString = MyString & ", " & DensityUnits
        MyString = MyString & ", " & ViscosityUnits
        MyString = MyString & ", " & VaporPressureUnits
        MyString = MyString & ", " & SpecificHeatUnits
        MyString = MyString & ", " & ThermalConductivityUnits
        ' Single values are formatted through CDecimalWrite, while strings are appended unchanged.
        MyString = MyString & ", " & CDecimalWrite(MaxTemp)
        MyString = MyString & ", " & CDecimalWrite(MinTemp)
        For i = 0 To 4
            MyString = MyString & ", " & CDecimalWrite(mvarDensityConstant(i))
        Next i
        For i = 0 To 4
            MyString = MyString & ", " & CDecimalWrite(mvarViscosityConstant(i))
        Next i
        For i = 0 To 4
            MyString = MyString & ", " & CDecimalWrite(mvarVaporPressureConstant(i))
        Next i
        For i = 0 To 4
            MyString = MyString & ", " & CDecimalWrite(mvarSpecificHeatConstant(i))
        Next i
        For i = 0 To 4
            MyString = MyString & ", " & CDecimalWrite(mvarThermalConductivityConstant(i))
        Next i
        MyString = MyString & ", " & DensityEquation
        MyString = MyString & ", " & ViscosityEquation
        MyString = MyString & ", " & VaporPressureEquation
        MyString = MyString & ", " & SpecificHeatEquation
        MyString = MyString & ", " & ThermalConductivityEquation
        MyString = MyString & ", " & FileName
        MyString = MyString & ", " & CDecimalWrite(RefTemp)
        MyString = MyString & ", " & CDecimalWrite(RefEnthalpy)
        MyString = MyString & ", " & RefEnthalpyUnits

        BuildData = MyString
    End Function
    ''' <summary>
    ''' Copies only the name, the database source number and the read-only flag. Units,
    ''' coefficients, equations and reference data keep their current values.
    ''' </summary>
    Public Sub CopyMeFrom(ByRef OtherFluidObj As CCustomFluid)
        If EXE_Mode Then On Error Resume Next
        With OtherFluidObj
            CustomName = .CustomName
            DBSourceNum = .DBSourceNum
            ReadOnly_Renamed = .ReadOnly_Renamed
        End With
    End Sub

    ''' <summary>
    ''' Because this is the default property, fluid(i) on an instance reads or writes density
    ''' coefficient i. An index outside 0 to 4 makes Get return 0, the Single default, and makes Set
    ''' do nothing, so a bad index does not raise.
    ''' </summary>
    Default Public Property DensityConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If (Index >= 0 And Index <= 4) Then
                DensityConstant = mvarDensityConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If (Index >= 0 And Index <= 4) Then
                mvarDensityConstant(Index) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Uses the same 0 to 4 guard as DensityConstant: out-of-range reads give 0 and out-of-range
    ''' writes are dropped.
    ''' </summary>
    Public Property SpecificHeatConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If (Index >= 0 And Index <= 4) Then
                SpecificHeatConstant = mvarSpecificHeatConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If (Index >= 0 And Index <= 4) Then
                mvarSpecificHeatConstant(Index) = Value
            End If
        End Set
    End Property
    Public Property ThermalConductivityConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If (Index >= 0 And Index <= 4) Then
                ThermalConductivityConstant = mvarThermalConductivityConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If (Index >= 0 And Index <= 4) Then
                mvarThermalConductivityConstant(Index) = Value
            End If
        End Set
    End Property
    Public Property VaporPressureConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If (Index >= 0 And Index <= 4) Then
                VaporPressureConstant = mvarVaporPressureConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If (Index >= 0 And Index <= 4) Then
                mvarVaporPressureConstant(Index) = Value
            End If
        End Set
    End Property
    Public Property ViscosityConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If (Index >= 0 And Index <= 4) Then
                ViscosityConstant = mvarViscosityConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If (Index >= 0 And Index <= 4) Then
                mvarViscosityConstant(Index) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reads a record in BuildData order back into the fields. The same Ptr, starting at 1, and
    ''' SepType 0 are passed to every read, so each field is taken after the previous one. The
    ''' status returned in ICode is never checked, and DBSourceNum, Duplicate and ReadOnly_Renamed
    ''' are not touched.
    ''' </summary>
    Public Sub ParseData(ByRef DataString As String)
        If EXE_Mode Then On Error Resume Next

        Dim ICode As Integer
        Dim Ptr As Integer = 1
        Dim i As Integer
        Dim SepType As Integer = 0
        GetStringData(DataString, Ptr, SepType, CustomName, ICode)
        GetStringData(DataString, Ptr, SepType, TemperatureUnits, ICode)
        GetStringData(DataString, Ptr, SepType, DensityUnits, ICode)
        GetStringData(DataString, Ptr, SepType, ViscosityUnits, ICode)
        GetStringData(DataString, Ptr, SepType, VaporPressureUnits, ICode)
        GetStringData(DataString, Ptr, SepType, SpecificHeatUnits, ICode)
        GetStringData(DataString, Ptr, SepType, ThermalConductivityUnits, ICode)
        GetSingleData(DataString, Ptr, SepType, MaxTemp, ICode)
        GetSingleData(DataString, Ptr, SepType, MinTemp, ICode)
        For i = 0 To 4
            GetSingleData(DataString, Ptr, SepType, mvarDensityConstant(i), ICode)
        Next i
        For i = 0 To 4
            GetSingleData(DataString, Ptr, SepType, mvarViscosityConstant(i), ICode)
        Next i
        For i = 0 To 4
            GetSingleData(DataString, Ptr, SepType, mvarVaporPressureConstant(i), ICode)
        Next i
        For i = 0 To 4
            GetSingleData(DataString, Ptr, SepType, mvarSpecificHeatConstant(i), ICode)
        Next i
        For i = 0 To 4
            GetSingleData(DataString, Ptr, SepType, mvarThermalConductivityConstant(i), ICode)
        Next i
        GetStringData(DataString, Ptr, SepType, DensityEquation, ICode)
        GetStringData(DataString, Ptr, SepType, ViscosityEquation, ICode)
        GetStringData(DataString, Ptr, SepType, VaporPressureEquation, ICode)
        GetStringData(DataString, Ptr, SepType, SpecificHeatEquation, ICode)
        GetStringData(DataString, Ptr, SepType, ThermalConductivityEquation, ICode)
        GetStringData(DataString, Ptr, SepType, FileName, ICode)
        GetSingleData(DataString, Ptr, SepType, RefTemp, ICode)
        GetSingleData(DataString, Ptr, SepType, RefEnthalpy, ICode)
        GetStringData(DataString, Ptr, SepType, RefEnthalpyUnits, ICode)

    End Sub
    ''' <summary>
    ''' Fills this fluid from the file of DatabaseObj(DBSourceNum), although the section heading
    ''' searched for always comes from DatabaseObj(1). After the heading, a count gives NumFluids,
    ''' then one line is read per fluid. The first line whose leading field equals CustomName is
    ''' parsed in BuildData order and the file is closed.
    ''' </summary>
    Public Sub SetUpCustomData(ByRef ErrFlag As Integer)
        If EXE_Mode Then On Error Resume Next

        ErrFlag = 0
        Dim myFile As String
        Dim fileID As Integer
        Dim i As Integer, NumFluids As Integer
        Dim q As Integer
        Dim k As Integer
        Dim SepType As Integer = 0
        Dim FluidName As String
        Dim MyLine As String

        myFile = DatabaseObj(DBSourceNum).FileName
        fileID = FreeFile()
        FileOpen(fileID, myFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        FindHeading(fileID, DatabaseObj(1).GetDBSectionHeader(1, False), ErrFlag)
        ' If FindHeading or ReadNumberOfItems leaves ErrFlag nonzero, the file is closed and that
        ' value is returned to the caller.
        If ErrFlag Then FileClose(fileID) : Exit Sub
        ReadNumberOfItems(fileID, "Number", NumFluids, ErrFlag)
        If ErrFlag Then FileClose(fileID) : Exit Sub
        ' When NumFluids is 0 the loop body never runs, and the method ends with ErrFlag = 1.
        For i = 1 To NumFluids
            ' Resetting q to 1 for each line makes parsing start at that line's first character.
            q = 1
            MyLine = LineInput(fileID)
            GetStringData(MyLine, q, SepType, FluidName, ErrFlag)
            ' Lines for other fluids are read and then discarded, which moves the file position on
            ' to the next entry.
            If FluidName = CustomName Then
                GetStringData(MyLine, q, SepType, TemperatureUnits, ErrFlag)
                GetStringData(MyLine, q, SepType, DensityUnits, ErrFlag)
                GetStringData(MyLine, q, SepType, ViscosityUnits, ErrFlag)
                GetStringData(MyLine, q, SepType, VaporPressureUnits, ErrFlag)
                GetStringData(MyLine, q, SepType, SpecificHeatUnits, ErrFlag)
                GetStringData(MyLine, q, SepType, ThermalConductivityUnits, ErrFlag)

                GetSingleData(MyLine, q, SepType, MaxTemp, ErrFlag)
                GetSingleData(MyLine, q, SepType, MinTemp, ErrFlag)

                For k = 0 To 4
                    GetSingleData(MyLine, q, SepType, mvarDensityConstant(k), ErrFlag)
                Next k
                For k = 0 To 4
                    GetSingleData(MyLine, q, SepType, mvarViscosityConstant(k), ErrFlag)
                Next k
                For k = 0 To 4
                    GetSingleData(MyLine, q, SepType, mvarVaporPressureConstant(k), ErrFlag)
                Next k
                For k = 0 To 4
                    GetSingleData(MyLine, q, SepType, mvarSpecificHeatConstant(k), ErrFlag)
                Next k
                For k = 0 To 4
                    GetSingleData(MyLine, q, SepType, mvarThermalConductivityConstant(k), ErrFlag)
                Next k

                GetStringData(MyLine, q, SepType, DensityEquation, ErrFlag)
                GetStringData(MyLine, q, SepType, ViscosityEquation, ErrFlag)
                GetStringData(MyLine, q, SepType, VaporPressureEquation, ErrFlag)
                GetStringData(MyLine, q, SepType, SpecificHeatEquation, ErrFlag)
                GetStringData(MyLine, q, SepType, ThermalConductivityEquation, ErrFlag)
                ' FileName is also taken from the line, replacing any value set before.
                GetStringData(MyLine, q, SepType, FileName, ErrFlag)
                GetSingleData(MyLine, q, SepType, RefTemp, ErrFlag)
                GetSingleData(MyLine, q, SepType, RefEnthalpy, ErrFlag)
                ' ErrFlag is overwritten by every read, so after a match it holds only the status
                ' of this final read.
                GetStringData(MyLine, q, SepType, RefEnthalpyUnits, ErrFlag)
                ' The file must be closed here because Exit Sub skips the FileClose that follows
                ' the loop.
                FileClose(fileID)
                Exit Sub
            End If
        Next i
        FileClose(fileID)
        ' This is reached only when no line in the section carried CustomName.
        ErrFlag = 1
    End Sub

    ''' <summary>
    ''' Sets every unit and equation string to "None" and MaxTemp, MinTemp and all 25 coefficients
    ''' to zero. It also sets RefTemp to -99999 and FileName to an empty string. Because the
    ''' equation names are "None", the Get...Value functions use the polynomial. DBSourceNum and the
    ''' two flags keep their type defaults of 0 and False.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        If EXE_Mode Then On Error Resume Next
        CustomName = "None"
        TemperatureUnits = "None"
        MaxTemp = (0)
        MinTemp = (0)
        ViscosityUnits = "None"
        ViscosityEquation = "None"
        SpecificHeatUnits = "None"
        SpecificHeatEquation = "None"
        ThermalConductivityUnits = "None"
        ThermalConductivityEquation = "None"
        DensityUnits = "None"
        DensityEquation = "None"
        VaporPressureUnits = "None"
        VaporPressureEquation = "None"
        Dim i As Integer
        For i = 0 To 4
            mvarViscosityConstant(i) = (0)
            mvarSpecificHeatConstant(i) = (0)
            mvarThermalConductivityConstant(i) = (0)
            mvarDensityConstant(i) = (0)
            mvarVaporPressureConstant(i) = (0)
        Next i
        RefTemp = -99999
        RefEnthalpy = (0)
        RefEnthalpyUnits = "None"
        FileName = vbNullString
    End Sub
    ''' <summary>
    ''' Runs the initializer so each new instance starts from those defaults before ParseData or
    ''' SetUpCustomData fill it.
    ''' </summary>
    Public Sub New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' When DensityEquation is "None" or empty, evaluates c0 + c1*T + c2*T^2 + c3*T^3 + c4*T^4 with
    ''' the density coefficients. For example, coefficients 1000, -0.5, 0, 0, 0 at T = 20 give 1000
    ''' - 10 = 990. With any other equation name, the result stays at its default of 0.
    ''' </summary>
    Public Function GetDensityValue(ByRef Temperature As Single) As Single
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        If DensityEquation = "None" Or Len(DensityEquation) = 0 Then
            GetDensityValue = 0
            For i = 0 To 4
                ' Temperature ^ i is computed as a Double, and the running total is stored back
                ' into the Single result at each step.
                GetDensityValue = GetDensityValue + mvarDensityConstant(i) * Temperature ^ i
            Next i
        End If
    End Function
    ''' <summary>
    ''' Uses the same polynomial form as GetDensityValue, with the viscosity coefficients. At T = 0
    ''' only c0 is returned, since T^0 is 1 and every higher power is 0.
    ''' </summary>
    Public Function GetViscosityValue(ByRef Temperature As Single) As Single
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        If ViscosityEquation = "None" Or Len(ViscosityEquation) = 0 Then
            GetViscosityValue = 0
            For i = 0 To 4
                GetViscosityValue = GetViscosityValue + mvarViscosityConstant(i) * Temperature ^ i
            Next i
        End If
    End Function
    ''' <summary>
    ''' Unlike the other evaluators, this one keeps the sum in a Double and converts it to Single
    ''' only once, at the end. When VaporPressureEquation names an equation, the temperature is
    ''' stored in AwkVariable and PressureValue stays 0, so 0 is returned.
    ''' </summary>
    Public Function GetVaporPressureValue(ByRef Temperature As Single) As Single
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim PressureValue As Double
        If VaporPressureEquation = "None" Or Len(VaporPressureEquation) = 0 Then
            PressureValue = 0.0#
            For i = 0 To 4
                PressureValue = PressureValue + mvarVaporPressureConstant(i) * Temperature ^ i
            Next i
        Else
            AwkVariable = Temperature
        End If
        GetVaporPressureValue = PressureValue
    End Function
    ''' <summary>
    ''' Uses the same polynomial form with the specific-heat coefficients; any other equation name
    ''' leaves the result at 0.
    ''' </summary>
    Public Function GetSpecificHeatValue(ByRef Temperature As Single) As Single
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        If SpecificHeatEquation = "None" Or Len(SpecificHeatEquation) = 0 Then
            GetSpecificHeatValue = 0
            For i = 0 To 4
                GetSpecificHeatValue = GetSpecificHeatValue + mvarSpecificHeatConstant(i) * Temperature ^ i
            Next i
        End If
    End Function
    ''' <summary>
    ''' Uses the same polynomial form with the thermal-conductivity coefficients; any other equation
    ''' name leaves the result at 0.
    ''' </summary>
    Public Function GetThermalConductivityValue(ByRef Temperature As Single) As Single
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        If ThermalConductivityEquation = "None" Or Len(ThermalConductivityEquation) = 0 Then
            GetThermalConductivityValue = 0
            For i = 0 To 4
                GetThermalConductivityValue = GetThermalConductivityValue + mvarThermalConductivityConstant(i) * Temperature ^ i
            Next i
        End If
    End Function
End Class
