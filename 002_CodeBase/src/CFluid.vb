' CFluid holds one fluid's description: name, alias, type, temperature limits and units, plus
' either a single compound's IR number or an array of CCPMixture components. BuildData turns it
' into a delimited text record through BuildCPFluidString and the AddProgramFluidData hook.
' ParseData clears the components and reads a record back through ParseCPFluidString and
' ParseProgramFluidData, and CopyMeFromFluidData copies one fluid into another by that round trip.
' mvarCPMixture and mvarCPNumFluidsInMixture must change together, which ClearAllMixtures,
' AddMixtureItem, RemoveMixtureItem and the parser do. When EXE_Mode is set, most methods skip
' runtime errors and carry on with whatever state they reached.
Option Strict Off
Option Explicit On
'---------------------------------------------------------------------------
''' <summary>
''' These GUIDs fix the COM class, interface and event identities. COM clients find the class by
''' them.
''' </summary>
<ComClass("4BC6885C-0651-44BF-83B1-6638FB62DFDC", "A7454C88-023B-4B43-8F1E-D4A0CCFA2400", "A4461F04-C81D-409F-A64D-720E67ACDD5C")>
Public Class CFluid

  ''' <summary>
  ''' The class's own code never reads these constants; the ComClass attribute above carries its own
  ''' GUID literals.
  ''' </summary>
  Public Const InterfaceId As String = "9dd642d3-5877-4fda-bc9a-09165a0c854f"
  Public Const EventsId As String = "1603cc7c-9322-45a8-bcd0-73533e3eb376"
  Public Const ClassId As String = "267d054b-ccf9-4a3b-95b0-61c5ee352eb6"

  Private mDBSourceNum As Integer
  Private mCanEdit As Boolean
  Private mFluidType As Integer
  Private mTemperatureUnits As String
  Private mMaxTemp As Single
  Private mMinTemp As Single
  Private mCPFluidIR As Integer
  Private mFluidName As String
  Private mFluidNameAlias As String
  Private mCPMixtureNumber As Integer
  ''' <summary>
  ''' Number of entries in mvarCPMixture. When it is zero, the array is Nothing or empty; otherwise
  ''' the array's upper bound is this count minus one.
  ''' </summary>
  Private mvarCPNumFluidsInMixture As Integer
  Private mvarCPMixture() As CCPMixture
  Private mMixtureFractionType As Integer

  '=========================================================================
  '  Public properties
  '=========================================================================

  Public Property DBSourceNum As Integer
    Get
      Return mDBSourceNum
    End Get
    Set(ByVal value As Integer)
      mDBSourceNum = value
    End Set
  End Property

  Public Property CanEdit As Boolean
    Get
      Return mCanEdit
    End Get
    Set(ByVal value As Boolean)
      mCanEdit = value
    End Set
  End Property

  Public Property FluidType As Integer
    Get
      Return mFluidType
    End Get
    Set(ByVal value As Integer)
      mFluidType = value
    End Set
  End Property

  Public Property TemperatureUnits As String
    Get
      Return mTemperatureUnits
    End Get
    Set(ByVal value As String)
      mTemperatureUnits = value
    End Set
  End Property

  Public Property MaxTemp As Single
    Get
      Return mMaxTemp
    End Get
    Set(ByVal value As Single)
      mMaxTemp = value
    End Set
  End Property

  Public Property MinTemp As Single
    Get
      Return mMinTemp
    End Get
    Set(ByVal value As Single)
      mMinTemp = value
    End Set
  End Property

  Public Property CPFluidIR As Integer
    Get
      Return mCPFluidIR
    End Get
    Set(ByVal value As Integer)
      mCPFluidIR = value
    End Set
  End Property

  Public Property FluidName As String
    Get
      Return mFluidName
    End Get
    Set(ByVal value As String)
      mFluidName = value
    End Set
  End Property

  Public Property FluidNameAlias As String
    Get
      Return mFluidNameAlias
    End Get
    Set(ByVal value As String)
      mFluidNameAlias = value
    End Set
  End Property

  Public Property CPMixtureNumber As Integer
    Get
      Return mCPMixtureNumber
    End Get
    Set(ByVal value As Integer)
      mCPMixtureNumber = value
    End Set
  End Property

  ''' <summary>
  ''' Returns the field's array reference, not a copy, so a caller changing an element changes this
  ''' fluid; it is Nothing when no components exist.
  ''' </summary>
  Public ReadOnly Property CPMixture(
  ) As CCPMixture()
    Get
      Return mvarCPMixture
    End Get
  End Property

  Public Property MixtureFractionType As Integer
    Get
      Return mMixtureFractionType
    End Get
    Set(ByVal value As Integer)
      mMixtureFractionType = value
    End Set
  End Property


  '=========================================================================
  '  Private functions
  '=========================================================================

  Private Function BuildCPFluidString(
  ) As String

    '  Adds the current fluid properties in a string value.

    Dim dataString As String, sepString As String
    Dim ptr As Integer

    ' With EXE_Mode set, a failing field is skipped and the record is still returned with the
    ' fields already added.
    If EXE_Mode Then On Error Resume Next

    '  Add a record ID and the compound name

    sepString = GetSepTypeCharacter(0)

    ' Layout: name, type, max, min and units joined with commas, then the mixture number,
    ' component count and component fields joined with sepString.
    dataString = RemoveFluidComma(FluidName, ChrW(21))
    dataString = dataString & "," & CDecimalWrite(FluidType)
    dataString = dataString & "," & CDecimalWrite(MaxTemp)
    dataString = dataString & "," & CDecimalWrite(MinTemp)
    dataString = dataString & "," & TemperatureUnits
    ' ParseCPFluidString reads every field with sepTypeComma, so the record reads back only if
    ' GetSepTypeCharacter(0) gives the separator that sepTypeComma splits on.
    dataString = dataString & sepString & CDecimalWrite(CPMixtureNumber)

    ' A pure fluid is written as one component with fraction 1, for example
    ' "...,0,1,name,alias,IR,1"; the parser takes its pure branch only when the count is 1 and the
    ' mixture number is 0.
    If CPNumFluidsInMixture = 0 Then

      '  Add the names and the IR number

      dataString = dataString & sepString & CDecimalWrite(1)
      dataString = dataString & sepString & RemoveFluidComma(FluidName, ChrW(21))
      dataString = dataString & sepString & RemoveFluidComma(FluidNameAlias, ChrW(21))
      dataString = dataString & sepString & CDecimalWrite(CPFluidIR)
      dataString = dataString & sepString & CDecimalWrite(1)

    Else
      '  Add the IR numbers and the mixture fraction

      dataString = dataString & sepString & CDecimalWrite(CPNumFluidsInMixture)

      ' Each component adds four fields, so two components give the count 2, then eight fields,
      ' then MixtureFractionType.
      For ptr = 0 To CPNumFluidsInMixture - 1
        With mvarCPMixture(ptr)
          dataString = dataString & sepString & RemoveFluidComma(.FluidName, ChrW(21))
          dataString = dataString & sepString & RemoveFluidComma(.FluidNameAlias, ChrW(21))
          dataString = dataString & sepString & CDecimalWrite(.FluidIR)
          dataString = dataString & sepString & CDecimalWrite(.MixtureFraction)
        End With
      Next ptr
      dataString = dataString & sepString & CDecimalWrite(MixtureFractionType)
    End If

    '  Set the return value

    BuildCPFluidString = dataString

  End Function

  ''' <summary>
  ''' The iPos argument is overwritten with 1 below, so parsing always starts at the record's first
  ''' field whatever the caller passes.
  ''' </summary>
  Private Sub ParseCPFluidString(
    ByVal dataString As String,
    ByVal iPos As Integer
  )

    '  Reads the fluid properties from a string value.

    Dim errorFlag As Integer

    If EXE_Mode Then On Error Resume Next

    Dim TempI As Integer
    Dim ptr As Integer
    Dim FluidFraction As Single
    Dim tempString As String
    Dim sepTypeMixture As sepTypeEnum
    Dim sepTypeMixtureProperties As sepTypeEnum

    sepTypeMixture = sepTypeEnum.sepTypeComma
    sepTypeMixtureProperties = sepTypeEnum.sepTypeComma

    iPos = 1

    errorFlag = 0

    '  Set the compound name

    TempI = 0

    FluidFraction = 0
    tempString = ""

    GetStringData(dataString, iPos, sepTypeMixture, tempString, errorFlag)
    FluidName = AddFluidComma(tempString)
    GetIntegerData(dataString, iPos, sepTypeMixture, FluidType, errorFlag)
    GetSingleData(dataString, iPos, sepTypeMixture, MaxTemp, errorFlag)
    GetSingleData(dataString, iPos, sepTypeMixture, MinTemp, errorFlag)
    GetStringData(dataString, iPos, sepTypeMixtureProperties, TemperatureUnits, errorFlag)
    GetIntegerData(dataString, iPos, sepTypeMixtureProperties, CPMixtureNumber, errorFlag)
    ' TempI now holds the component count written by BuildCPFluidString.
    GetIntegerData(dataString, iPos, sepTypeMixtureProperties, TempI, errorFlag)

    ' A count of 1 with a nonzero mixture number goes to the else branch and builds a one-element
    ' component array instead.
    If TempI = 1 And CPMixtureNumber = 0 Then
      mvarCPNumFluidsInMixture = 0
      ' This field repeats FluidName in the pure-fluid layout, so it is read and discarded; the
      ' trailing fraction field is never read here.
      GetStringData(dataString, iPos, sepTypeMixtureProperties, tempString, errorFlag)
      GetStringData(dataString, iPos, sepTypeMixtureProperties, tempString, errorFlag)
      FluidNameAlias = AddFluidComma(tempString)
      GetIntegerData(dataString, iPos, sepTypeMixtureProperties, CPFluidIR, errorFlag)
    Else
      mvarCPNumFluidsInMixture = TempI

      ' For a count of 0 this creates an empty array (upper bound -1) and the loop below does not
      ' run.
      ReDim mvarCPMixture(mvarCPNumFluidsInMixture - 1)

      For ptr = 0 To CPNumFluidsInMixture - 1
        mvarCPMixture(ptr) = New CCPMixture
        With mvarCPMixture(ptr)
          GetStringData(dataString, iPos, sepTypeMixtureProperties, tempString, errorFlag)
          .FluidName = AddFluidComma(tempString)
          GetStringData(dataString, iPos, sepTypeMixtureProperties, tempString, errorFlag)
          .FluidNameAlias = AddFluidComma(tempString)
          ' Reusing TempI is safe because the count was already stored in
          ' mvarCPNumFluidsInMixture.
          GetIntegerData(dataString, iPos, sepTypeMixtureProperties, TempI, errorFlag)
          .FluidIR = TempI
          GetSingleData(dataString, iPos, sepTypeMixtureProperties, FluidFraction, errorFlag)
          .MixtureFraction = FluidFraction
        End With
      Next ptr
      ' errorFlag is only examined here, so a failure in any earlier field also forces
      ' MixtureFractionType to its default.
      GetIntegerData(dataString, iPos, sepTypeMixtureProperties, TempI, errorFlag)
      If errorFlag = 0 Then
        MixtureFractionType = TempI
      End If
      ' Missing, failed or zero fraction types become 1.
      If errorFlag <> 0 Or MixtureFractionType = 0 Then
        MixtureFractionType = 1
      End If
    End If
    ' Any type other than 2 or 3 is inferred from the component count: 0 or 1 component gives 2,
    ' more give 3. For example, type 0 with three components becomes 3.
    If FluidType <> 2 And FluidType <> 3 Then
      If CPNumFluidsInMixture <= 1 Then
        FluidType = 2
      Else
        FluidType = 3
      End If
    End If

    ' An empty or whitespace alias falls back to the name, so consumers always find some text in
    ' the alias.
    If String.IsNullOrWhiteSpace(FluidNameAlias) Then
      FluidNameAlias = FluidName
    End If

  End Sub

  '=========================================================================
  '  Public methods
  '=========================================================================

  Public Function BuildData(
  ) As String

    '  Return a comma-separated value string that represents the fluid.

    If EXE_Mode Then On Error Resume Next

    ' The base record comes first; the hook may only append to it, and ParseProgramFluidData later
    ' reads the same whole string.
    Dim dataString As String = BuildCPFluidString()
    ' A host program that keeps more of the fluid adds its fields to the record.
    AddProgramFluidData(dataString)
    BuildData = dataString

  End Function

  Partial Private Sub AddProgramFluidData(ByRef dataString As String)
  End Sub

  Partial Private Sub ParseProgramFluidData(ByVal dataString As String)
  End Sub

  ''' <summary>
  ''' Copies only the name, DBSourceNum and CanEdit; the components, type and temperatures stay as
  ''' they were. CopyMeFromFluidData copies the record fields.
  ''' </summary>
  Public Sub CopyMeFrom(
    ByVal OtherFluidObj As CFluid
  )

    ' Copy the fluid from another fluid into me 

    If EXE_Mode Then On Error Resume Next

    With OtherFluidObj
      FluidName = .FluidName
      DBSourceNum = .DBSourceNum
      CanEdit = .CanEdit
    End With

  End Sub

  Public Sub ParseData(
    ByVal dataString As String
  )

    '  Set the fluid according to the comma-separated value string.

    If EXE_Mode Then On Error Resume Next

    Dim iPos As Integer
    Dim errorFlag As Integer
    Dim sepType As sepTypeEnum

    '  Remove any existing mixture items.

    ClearAllMixtures()

    sepType = sepTypeEnum.sepTypeComma
    errorFlag = 0

    iPos = 1

    Dim Temp As String = ""

    ' These two reads are superseded: ParseCPFluidString reads the same first fields again from
    ' position 1 and sets FluidType itself.
    GetStringData(dataString, iPos, sepType, Temp, errorFlag)

    GetIntegerData(dataString, iPos, sepType, FluidType, errorFlag)

    iPos = 1    ' Set this variable back to 1

    ' Parse the Component FullView 

    ParseCPFluidString(dataString, iPos)
    ' And reads back what AddProgramFluidData added.
    ParseProgramFluidData(dataString)

  End Sub

  '=========================================================================
  '  Constructor/destructor methods
  '=========================================================================

  Public Sub New(
  )

    '  Set up a default base fluid.

    If EXE_Mode Then On Error Resume Next

    ' The defaults describe a pure fluid (type 2, no components), matching the type rule
    ' ParseCPFluidString enforces.
    FluidType = 2
    FluidName = EMPTY_VALUE
    FluidNameAlias = FluidName
    TemperatureUnits = EMPTY_VALUE
    MaxTemp = 0
    MinTemp = 0

    mvarCPNumFluidsInMixture = 0
    CPFluidIR = 0
    CPMixtureNumber = 0

  End Sub

  ''' <summary>
  ''' Indexes the array directly. An index outside 0 to count-1, or any index while the array is
  ''' Nothing, raises an error. The setter replaces an element without changing the count.
  ''' </summary>
  Public Property CPMixture(
    ByVal index As Integer
  ) As CCPMixture
    Get
      Return mvarCPMixture(index)
    End Get
    Set(ByVal vdata As CCPMixture)
      mvarCPMixture(index) = vdata
    End Set
  End Property

  Public Sub ClearAllMixtures(
  )

    If EXE_Mode Then On Error Resume Next

    ' Clearing both fields together keeps the count and the array in step.
    mvarCPMixture = Nothing
    mvarCPNumFluidsInMixture = 0

  End Sub

  Public Sub AddMixtureItem(
  )

    If EXE_Mode Then On Error Resume Next

    ' Growing the count first lets the ReDim size follow it. For example, count 2 becomes 3, the
    ' array keeps elements 0 and 1, and slot 2 gets a new CCPMixture.
    mvarCPNumFluidsInMixture = mvarCPNumFluidsInMixture + 1

    ReDim Preserve mvarCPMixture(mvarCPNumFluidsInMixture - 1)

    mvarCPMixture(mvarCPNumFluidsInMixture - 1) = New CCPMixture

  End Sub

  Public Sub RemoveMixtureItem(
    ByVal IndexToRemove As Integer
  )

    If EXE_Mode Then On Error Resume Next

    Dim ptr As Integer

    ' Elements after IndexToRemove slide down one place; with count 3 and index 0, slots 0 and 1
    ' take the old 1 and 2, then slot 2 is cleared and cut off.
    If mvarCPNumFluidsInMixture > 1 Then
      For ptr = IndexToRemove To mvarCPNumFluidsInMixture - 2
        mvarCPMixture(ptr) = mvarCPMixture(ptr + 1)
      Next
    End If

    mvarCPMixture(mvarCPNumFluidsInMixture - 1) = Nothing
    mvarCPNumFluidsInMixture = mvarCPNumFluidsInMixture - 1

    ' Removing the last component leaves the array Nothing, the same state ClearAllMixtures
    ' produces.
    If mvarCPNumFluidsInMixture > 0 Then
      ReDim Preserve mvarCPMixture(mvarCPNumFluidsInMixture - 1)
    Else
      mvarCPMixture = Nothing
    End If

  End Sub

  Public ReadOnly Property CPNumFluidsInMixture As Integer
    Get
      CPNumFluidsInMixture = mvarCPNumFluidsInMixture
    End Get
  End Property

  Public Sub CopyMeFromFluidData(
    ByVal OtherFluidObj As CFluid
  )

    If EXE_Mode Then On Error Resume Next

    Dim TempStr As String

    ' BuildData writes neither DBSourceNum nor CanEdit, so the round trip leaves those two as they
    ' were on this fluid.
    TempStr = OtherFluidObj.BuildData()
    ParseData(TempStr)

  End Sub

  Public Property CPMixtureObject(
  ) As Object
    Get
      If mvarCPMixture Is Nothing Then
        CPMixtureObject = Nothing
      Else
        ' ToArray builds a new Object array that holds the same CCPMixture instances, so changing
        ' an element's members still changes this fluid.
        CPMixtureObject = mvarCPMixture.Cast(Of Object)().ToArray()
      End If
    End Get
    Set(
      ByVal value As Object
    )
      ' With Option Strict Off, each element's members are read late-bound by name, so any object
      ' exposing FluidName, FluidNameAlias, FluidIR and MixtureFraction is accepted.
      Dim valueArray As Object = CType(value, Array)
      Dim ii As Object

      ClearAllMixtures()

      If valueArray Is Nothing Then
        mvarCPMixture = Nothing
        Exit Property
      End If

      For ii = 0 To valueArray.Length - 1
        Try
          AddMixtureItem()
          ' This replaces the CCPMixture that AddMixtureItem just created. If a member read fails
          ' afterwards, the error is shown and the item stays in the array with the values set so
          ' far.
          mvarCPMixture(ii) = New CCPMixture
          mvarCPMixture(ii).FluidName = valueArray(ii).FluidName
          mvarCPMixture(ii).FluidNameAlias = valueArray(ii).FluidNameAlias
          mvarCPMixture(ii).FluidIR = valueArray(ii).FluidIR
          mvarCPMixture(ii).MixtureFraction = valueArray(ii).MixtureFraction
        Catch ex As Exception
          ShowErrorMessage(ex, "CFluid", "CPMixtureObject")
        End Try
      Next
    End Set
  End Property

  Private Sub Finalize(
  )
    ' Releases the component array when the object is collected.
    ClearAllMixtures()
  End Sub

End Class 'CFluid
'---------------------------------------------------------------------------
