Option Strict Off
Option Explicit On
'---------------------------------------------------------------------------
''' <summary>
''' The main program's fluid record: the viewer's fluid string (name, type, limits, units and the
''' Chempak parts, BuildCPFluidString), then, from the field UserFluidDataMarker on, the user fluid
''' data this program keeps (constants, curve fits, enthalpy and density tables, slurry scale data
''' and the raw data the curves were fitted to). The same line is a model's "Fluid n" line, a
''' fluid database record ([Fluid List]) and a recent fluid string. BuildData and ParseData are
''' exact inverses over the same flags.
''' </summary>
Partial Public Class CFluid

  ' The field that starts this program's part of the record. The viewer's part never holds it.
  Private Const UserFluidDataMarker As String = "[User Fluid Data]"

  ''' <summary>
  ''' The whole record. ExcludeRawData leaves out the raw data the curves were fitted to and
  ''' ExcludeNSLScaleData the slurry scale data set, so that two fluids' property data can be
  ''' compared; a record written with them must be read with the same flags.
  ''' </summary>
  Public Function BuildData(ByVal ExcludeRawData As Boolean, Optional ByVal ExcludeNSLScaleData As Boolean = False) As String

    If EXE_Mode Then On Error Resume Next

    BuildData = BuildCPFluidString() & BuildUserFluidString(ExcludeRawData, ExcludeNSLScaleData)

  End Function

  ''' <summary>
  ''' Reads a record BuildData(ExcludeRawData, ExcludeNSLScaleData) wrote. A record of the viewer
  ''' alone (no user fluid part) leaves this program's data as it was.
  ''' </summary>
  Public Sub ParseData(ByVal dataString As String, ByVal ExcludeRawData As Boolean, Optional ByVal ExcludeNSLScaleData As Boolean = False)

    If EXE_Mode Then On Error Resume Next

    ClearAllMixtures()
    ParseCPFluidString(dataString, 1)
    ParseUserFluidString(dataString, ExcludeRawData, ExcludeNSLScaleData)

  End Sub

  ' The viewer's BuildData() and ParseData(String) carry the whole record in this program.
  Private Sub AddProgramFluidData(ByRef dataString As String)
    dataString = dataString & BuildUserFluidString(False, False)
  End Sub

  Private Sub ParseProgramFluidData(ByVal dataString As String)
    ParseUserFluidString(dataString, False, False)
  End Sub

  Private Function BuildUserFluidString(ByVal ExcludeRawData As Boolean, ByVal ExcludeNSLScaleData As Boolean) As String

    Dim dataString As New System.Text.StringBuilder
    Dim PropertyType, i As Integer
    Dim Keys As List(Of Integer)

    dataString.Append("," & UserFluidDataMarker)
    ' The viewer's part keeps only its own fluid types (2 and 3); the type is kept here too.
    dataString.Append("," & CDecimalWrite(FluidType))
    dataString.Append("," & CDecimalWrite(IndependentVariableType))
    dataString.Append("," & CDecimalWrite(MolecularWeight))
    dataString.Append("," & CDecimalWrite(Z))
    dataString.Append("," & CDecimalWrite(PC))
    dataString.Append("," & PcUnits)
    dataString.Append("," & CDecimalWrite(TC))
    dataString.Append("," & TcUnits)
    dataString.Append("," & CDecimalWrite(AcentricFactor))
    dataString.Append("," & CDecimalWrite(RefTemp))
    dataString.Append("," & CDecimalWrite(RefEnthalpy))
    dataString.Append("," & RefEnthalpyUnits)
    dataString.Append("," & RemoveFluidComma(FileName, ChrW(21)))
    dataString.Append("," & CDecimalWrite(StateModel_NOTUSED))
    dataString.Append("," & CDecimalWrite(EnthalpyModel_NOTUSED))
    dataString.Append("," & CDecimalWrite(NumSolidsAdded))

    ' Per property: units, curve fit type, number of constants and the user's equation.
    For PropertyType = 0 To NumFluidProperties - 1
      dataString.Append("," & PropertyUnits(PropertyType))
      dataString.Append("," & CDecimalWrite(mvarCurveFitType(PropertyType)))
      dataString.Append("," & CDecimalWrite(mvarNumCurveFitConsts(PropertyType)))
      dataString.Append("," & RemoveFluidComma(mvarEquation(PropertyType), ChrW(21)))
    Next PropertyType

    ' Every curve's constants: the count of curves, then per curve its key, count and values.
    Keys = mvarCurveFitConstant.Keys.ToList()
    Keys.Sort()
    dataString.Append("," & CDecimalWrite(Keys.Count))
    For Each Key As Integer In Keys
      dataString.Append("," & CDecimalWrite(Key))
      dataString.Append("," & CDecimalWrite(mvarCurveFitConstant(Key).Length))
      For i = 0 To mvarCurveFitConstant(Key).Length - 1
        dataString.Append("," & CDecimalWrite(mvarCurveFitConstant(Key)(i)))
      Next i
    Next Key

    dataString.Append(BuildPressurePoints(mvarNumPressure_EnthalpyCurves, Pressure_EnthalpyUnits, mvarEnthalpyTablePressurePoint))
    dataString.Append(BuildPressurePoints(mvarNumPressure_DensityCurves, Pressure_DensityUnits, mvarDensityTablePressurePoint))

    dataString.Append("," & CDecimalWrite(IIf(NSLScaleDataUsed, 1, 0)))
    dataString.Append("," & RemoveFluidComma(NSLScaleMaterial, ChrW(21)))
    dataString.Append("," & RemoveFluidComma(NSLScaleSize, ChrW(21)))
    dataString.Append("," & RemoveFluidComma(NSLScaleMaterialType, ChrW(21)))
    dataString.Append("," & CDecimalWrite(NSLScaleID))
    dataString.Append("," & NSLScaleIDUnits)

    ' Each data set is a presence flag (0 or 1) and, when present, the set's own data.
    If Not ExcludeRawData Then
      If mvarRawDataSet Is Nothing Then
        dataString.Append(",0")
      Else
        dataString.Append(",1" & mvarRawDataSet.BuildDataSetData(False))
      End If
    End If
    If Not ExcludeNSLScaleData Then
      If NSLScaleData Is Nothing Then
        dataString.Append(",0")
      Else
        dataString.Append(",1" & NSLScaleData.BuildDataSetData(False))
      End If
    End If

    BuildUserFluidString = dataString.ToString()

  End Function

  Private Function BuildPressurePoints(ByVal NumCurves As Integer, ByVal PressureUnits As String, ByVal Points() As Single) As String

    Dim dataString As String
    Dim i As Integer

    dataString = "," & CDecimalWrite(NumCurves) & "," & PressureUnits
    If Points Is Nothing Then
      dataString = dataString & ",0"
    Else
      dataString = dataString & "," & CDecimalWrite(Points.Length)
      For i = 0 To Points.Length - 1
        dataString = dataString & "," & CDecimalWrite(Points(i))
      Next i
    End If
    BuildPressurePoints = dataString

  End Function

  Private Sub ParseUserFluidString(ByVal dataString As String, ByVal ExcludeRawData As Boolean, ByVal ExcludeNSLScaleData As Boolean)

    Dim iPos, errorFlag, PropertyType, i, j As Integer
    Dim TempI, NumCurves, Key, NumConsts As Integer
    Dim TempS As String = ""
    Dim Consts() As Single

    iPos = InStr(dataString, "," & UserFluidDataMarker & ",")
    If iPos = 0 Then Exit Sub
    iPos = iPos + Len(UserFluidDataMarker) + 2

    GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, TempI, errorFlag)
    FluidType = TempI
    GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, TempI, errorFlag)
    IndependentVariableType = TempI
    GetSingleData(dataString, iPos, sepTypeEnum.SepTypeComma, MolecularWeight, errorFlag)
    GetSingleData(dataString, iPos, sepTypeEnum.SepTypeComma, Z, errorFlag)
    GetSingleData(dataString, iPos, sepTypeEnum.SepTypeComma, PC, errorFlag)
    GetStringData(dataString, iPos, sepTypeEnum.SepTypeComma, PcUnits, errorFlag)
    GetSingleData(dataString, iPos, sepTypeEnum.SepTypeComma, TC, errorFlag)
    GetStringData(dataString, iPos, sepTypeEnum.SepTypeComma, TcUnits, errorFlag)
    GetSingleData(dataString, iPos, sepTypeEnum.SepTypeComma, AcentricFactor, errorFlag)
    GetSingleData(dataString, iPos, sepTypeEnum.SepTypeComma, RefTemp, errorFlag)
    GetSingleData(dataString, iPos, sepTypeEnum.SepTypeComma, RefEnthalpy, errorFlag)
    GetStringData(dataString, iPos, sepTypeEnum.SepTypeComma, RefEnthalpyUnits, errorFlag)
    GetStringData(dataString, iPos, sepTypeEnum.SepTypeComma, TempS, errorFlag)
    FileName = AddFluidComma(TempS)
    GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, TempI, errorFlag)
    StateModel_NOTUSED = TempI
    GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, TempI, errorFlag)
    EnthalpyModel_NOTUSED = TempI
    GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, TempI, errorFlag)
    NumSolidsAdded = TempI

    For PropertyType = 0 To NumFluidProperties - 1
      GetStringData(dataString, iPos, sepTypeEnum.SepTypeComma, TempS, errorFlag)
      mvarPropertyUnits(PropertyType) = TempS
      GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, mvarCurveFitType(PropertyType), errorFlag)
      GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, mvarNumCurveFitConsts(PropertyType), errorFlag)
      TempS = ""
      GetStringData(dataString, iPos, sepTypeEnum.SepTypeComma, TempS, errorFlag)
      mvarEquation(PropertyType) = AddFluidComma(TempS)
    Next PropertyType

    mvarCurveFitConstant = New Dictionary(Of Integer, Single())
    GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, NumCurves, errorFlag)
    For i = 1 To NumCurves
      GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, Key, errorFlag)
      GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, NumConsts, errorFlag)
      If NumConsts > 0 Then
        ReDim Consts(NumConsts - 1)
        For j = 0 To NumConsts - 1
          GetSingleData(dataString, iPos, sepTypeEnum.SepTypeComma, Consts(j), errorFlag)
        Next j
        mvarCurveFitConstant(Key) = Consts
      End If
    Next i

    ParsePressurePoints(dataString, iPos, mvarNumPressure_EnthalpyCurves, TempS, mvarEnthalpyTablePressurePoint)
    Pressure_EnthalpyUnits = TempS
    ParsePressurePoints(dataString, iPos, mvarNumPressure_DensityCurves, TempS, mvarDensityTablePressurePoint)
    Pressure_DensityUnits = TempS

    GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, TempI, errorFlag)
    NSLScaleDataUsed = (TempI <> 0)
    GetStringData(dataString, iPos, sepTypeEnum.SepTypeComma, TempS, errorFlag)
    NSLScaleMaterial = AddFluidComma(TempS)
    GetStringData(dataString, iPos, sepTypeEnum.SepTypeComma, TempS, errorFlag)
    NSLScaleSize = AddFluidComma(TempS)
    GetStringData(dataString, iPos, sepTypeEnum.SepTypeComma, TempS, errorFlag)
    NSLScaleMaterialType = AddFluidComma(TempS)
    GetSingleData(dataString, iPos, sepTypeEnum.SepTypeComma, NSLScaleID, errorFlag)
    GetStringData(dataString, iPos, sepTypeEnum.SepTypeComma, NSLScaleIDUnits, errorFlag)

    If Not ExcludeRawData Then
      GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, TempI, errorFlag)
      If TempI = 1 Then
        mvarRawDataSet = New CRawDataSet
        mvarRawDataSet.ParseDataSetData(dataString, iPos, False)
        mvarNumRawDataSets = 1
      Else
        DestroyRawDataSet()
      End If
    End If
    If Not ExcludeNSLScaleData Then
      GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, TempI, errorFlag)
      If TempI = 1 Then
        NSLScaleData = New CRawDataSet
        NSLScaleData.ParseDataSetData(dataString, iPos, False)
      Else
        NSLScaleData = Nothing
      End If
    End If

  End Sub

  Private Sub ParsePressurePoints(ByVal dataString As String, ByRef iPos As Integer, ByRef NumCurves As Integer, ByRef PressureUnits As String, ByRef Points() As Single)

    Dim errorFlag, NumPoints, i As Integer

    GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, NumCurves, errorFlag)
    GetStringData(dataString, iPos, sepTypeEnum.SepTypeComma, PressureUnits, errorFlag)
    GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, NumPoints, errorFlag)
    If NumPoints > 0 Then
      ReDim Points(NumPoints - 1)
      For i = 0 To NumPoints - 1
        GetSingleData(dataString, iPos, sepTypeEnum.SepTypeComma, Points(i), errorFlag)
      Next i
    Else
      Points = Nothing
    End If

  End Sub

  ''' <summary>
  ''' Sets this fluid up from its record in the fluid list of database DBSourceNum, found by
  ''' FluidName. The database number, the edit and read-only flags stay; KeepAlias also keeps the
  ''' fluid's own alias in place of the database's. ErrFlag is 0 when the fluid was read and 1
  ''' when the database, its fluid list or the fluid is missing.
  ''' </summary>
  Public Sub SetUpCustomData(ByRef ErrFlag As Integer, Optional ByVal KeepAlias As Boolean = False)

    If EXE_Mode Then On Error Resume Next

    Dim FileNum, NumFluids, i, IPos, ReadErr As Integer
    Dim LineIn As String
    Dim DBFluidName As String = ""
    Dim OwnAlias As String = FluidNameAlias
    Dim OwnDBSourceNum As Integer = DBSourceNum
    Dim OwnCanEdit As Boolean = CanEdit
    Dim OwnReadOnly As Boolean = FluidReadOnly
    Dim OwnDuplicate As Boolean = Duplicate

    ErrFlag = 1
    If DBSourceNum < 1 Or DBSourceNum > NumDatabases Then Exit Sub
    If Not FileExists(DatabaseObj(DBSourceNum).FileName) Then Exit Sub

    FileNum = FreeFile()
    FileOpen(FileNum, DatabaseObj(DBSourceNum).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
    FindHeading(FileNum, DatabaseObj(1).GetDBSectionHeader(1, False), ReadErr, False, False)
    If ReadErr = 0 Then ReadNumberOfItems(FileNum, "Number", NumFluids, ReadErr, False)
    If ReadErr = 0 Then
      For i = 1 To NumFluids
        If EOF(FileNum) Then Exit For
        LineIn = Trim(LineInput(FileNum))
        IPos = 1
        GetStringData(LineIn, IPos, sepTypeEnum.SepTypeComma, DBFluidName, ReadErr)
        If AddFluidComma(DBFluidName) = FluidName Then
          ParseData(LineIn, False, False)
          DBSourceNum = OwnDBSourceNum
          CanEdit = OwnCanEdit
          FluidReadOnly = OwnReadOnly
          Duplicate = OwnDuplicate
          If KeepAlias Then FluidNameAlias = OwnAlias
          ErrFlag = 0
          Exit For
        End If
      Next i
    End If
    FileClose(FileNum)

  End Sub

  ''' <summary>
  ''' Reads a fluid line of an Arrow 2 model: the name, ten property values and the state and
  ''' enthalpy models. The fluid becomes an Arrow (single) fluid of that name; the two models go
  ''' to StateModel_NOTUSED and EnthalpyModel_NOTUSED for the system properties to take over.
  ''' </summary>
  Public Sub ReadInArrow2FluidString(ByVal dataString As String)

    If EXE_Mode Then On Error Resume Next

    Dim iPos, errorFlag, k, TempI As Integer
    Dim TempS As String = ""

    ClearAllMixtures()
    iPos = 1
    GetStringData(dataString, iPos, sepTypeEnum.SepTypeComma, TempS, errorFlag, True)
    FluidName = AddFluidComma(TempS)
    FluidNameAlias = FluidName
    FluidType = FluidTypeEnum.FluidTypeArrowSingle
    ' Fields 2 to 11, the property values, are not kept by this version's fluid.
    For k = 2 To 11
      GetStringData(dataString, iPos, sepTypeEnum.SepTypeComma, TempS, errorFlag, True)
    Next k
    GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, TempI, errorFlag)
    StateModel_NOTUSED = TempI
    GetIntegerData(dataString, iPos, sepTypeEnum.SepTypeComma, TempI, errorFlag)
    EnthalpyModel_NOTUSED = TempI

  End Sub

  ''' <summary>
  ''' The raw data column of the first density table curve: the density table columns follow the
  ''' ten enthalpy table columns (see GetEnthalpyTableRawDataFirstCol).
  ''' </summary>
  Public Function GetDensityTableRawDataFirstCol() As Integer
    Return GetEnthalpyTableRawDataFirstCol() + 10
  End Function

End Class
