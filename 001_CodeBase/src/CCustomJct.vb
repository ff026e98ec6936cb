Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' One user-defined junction type: it wraps the matching built-in junction object and the raw curve
''' sets read for it.
''' </summary>
Friend Class CCustomJct
    Public JctType As Integer
    Public CustomName As String
    Public DBSourceNum As Integer
    Public Icon As Integer
    Public Duplicate As Boolean
    Public DataLine As String
    Public JctDataVersion As Integer

    ' which application this custom pipe uses,if it is a preset custom, the type of custom junction
    Private mvarInternalType As Object ' internal object
    ' Raw Data -------------------
    Private mvarNumRawDataSets As Integer ' number of sets of data
    Private mvarRawDataSet() As CRawDataSet ' raw data for curves if there are any
    ' ----------------------------

    Public Function BuildJctTypeOnlyData() As String
        ' Passes through the request to build that type-only data from the internal object if any
        ' Returned data will be the delimited data starting with the delimiting flag used
        If Not mvarInternalType Is Nothing Then BuildJctTypeOnlyData = mvarInternalType.BuildJctTypeData(True)
    End Function

    Public ReadOnly Property InternalJctObj() As Object
        Get
            ' Returns Nothing when this junction type has no internal object.
            If Not mvarInternalType Is Nothing Then InternalJctObj = mvarInternalType
        End Get
    End Property

    ' Number of raw data sets
    Public ReadOnly Property NumRawDataSets() As Integer

        Get
            ' Valid set numbers run from 1 to this count. It is 0 after UnloadCustomData.
            NumRawDataSets = mvarNumRawDataSets
        End Get

    End Property

    ' Raw data set
    ' Description: returns the raw data set for the given set number,
    '              or nothing if it does not exist.

    Public ReadOnly Property RawDataSet(Optional ByVal SetNumber As Integer = 1) As CRawDataSet
        Get
            ' Errors are suppressed only in EXE_Mode; otherwise they reach the caller.
            If EXE_Mode Then On Error Resume Next

            ' if the requested item exists then assign it's array position,
            ' otherwise return nothing
            If SetNumber > 0 And SetNumber <= mvarNumRawDataSets Then
                ' set the object's position, if it's nothing it will stay
                If Not mvarRawDataSet(SetNumber) Is Nothing Then RawDataSet = mvarRawDataSet(SetNumber)
            End If

        End Get
    End Property

    ' Is There Raw Data
    ' Returns True if raw data exists for the given set number, false otherwise
    Public Function IsThereRawData(Optional ByRef SetNumber As Integer = 1) As Boolean
        ' SetNumber is only read, never changed, even though it is passed ByRef.
        If EXE_Mode Then On Error Resume Next

        ' assume false
        IsThereRawData = False

        ' if the requested item exists then assign it's array position,
        ' otherwise return nothing
        If SetNumber > 0 And SetNumber <= mvarNumRawDataSets Then
            ' set the object's position, if it's nothing it will stay
            If Not mvarRawDataSet(SetNumber) Is Nothing Then IsThereRawData = True
        End If

    End Function

    ''' <summary>
    ''' ManualControlValve, Transition, Welds, NodeBreaker, Stack and unlisted types create no
    ''' object. They leave mvarInternalType as it was, which is Nothing after UnloadCustomData.
    ''' </summary>
    Public Sub InitializeJctType()
        ' Puts the correct internal object (if there is one, if not leaves mvarInternalType uninstanced) and sets internal info
        ' NOTE: MUST BE CALLED PRIOR TO USING INTERNAL OBJECT!
        If EXE_Mode Then On Error Resume Next

        ' Initialize internal object and internal type variables
        If JctType = JunctionTypeEnum.AREA_CHANGE Then
            ' Area Change Jct
            mvarInternalType = New CJctAreaChange
        ElseIf JctType = JunctionTypeEnum.BRANCH Then ' Moved from standard Jct's
            ' Branch
            mvarInternalType = New CJctBranch
        ElseIf JctType = JunctionTypeEnum.CHECK_VALVE Then
            ' Check Valve
            mvarInternalType = New CJctCheckValve
        ElseIf JctType = JunctionTypeEnum.CONTROL_VALVE Then
            ' Control Valve
            mvarInternalType = New CJctControlValve
        ElseIf JctType = JunctionTypeEnum.DEAD_END Then
            ' DeadEnd
            mvarInternalType = New CJctDeadEnd
        ElseIf JctType = JunctionTypeEnum.ELBOW Then
            ' Elbow
            mvarInternalType = New CJctElbow
        ElseIf JctType = JunctionTypeEnum.FLOW_KNOWN Then
            ' Flow Known
            mvarInternalType = New CJctFlowKnown
        ElseIf JctType = JunctionTypeEnum.GENCOMP Then
            ' Generic Compressor
            mvarInternalType = New CJctGenComp
        ElseIf JctType = JunctionTypeEnum.HEAT_EXCH Then
            ' Heat Exchanger
            mvarInternalType = New CJctHeatExch
        ElseIf JctType = JunctionTypeEnum.ManualControlValve Then
            ' Manaual Control Valve
        ElseIf JctType = JunctionTypeEnum.ORIFICE Then
            ' Orifice
            mvarInternalType = New CJctOrifice
        ElseIf JctType = JunctionTypeEnum.PRESSURE_KNOWN Then
            ' Pressure Known
            mvarInternalType = New CJctPressureKnown
        ElseIf JctType = JunctionTypeEnum.PUMP Then ' Moved from standard Jct's
            ' Pump
            mvarInternalType = New CJctPump
        ElseIf JctType = JunctionTypeEnum.RELIEF_VALVE Then
            ' Relief Valve
            mvarInternalType = New CJctReliefValve
        ElseIf JctType = JunctionTypeEnum.SCREEN_LOSS Then ' Junction Screen Type
            ' Screen
            mvarInternalType = New CJctScreen
        ElseIf JctType = JunctionTypeEnum.SPRAY Then
            ' Spray Model
            mvarInternalType = New CJctSpray
        ElseIf JctType = JunctionTypeEnum.TANK Then
            ' Tank
            mvarInternalType = New CJctTank
        ElseIf JctType = JunctionTypeEnum.TEE_AND_WYE Then ' Moved from standard Jct's
            ' Tee Wye
            mvarInternalType = New CJctTeeWye
        ElseIf JctType = JunctionTypeEnum.THREE_WAY_VALVE Then
            ' Three Way Valve
            mvarInternalType = New CJctThreeWayValve
        ElseIf JctType = JunctionTypeEnum.Transition Then
        ElseIf JctType = JunctionTypeEnum.VALVE Then
            ' Valve
            mvarInternalType = New CJctValve
        ElseIf JctType = JunctionTypeEnum.VENTURI Then
            ' Venturi
            mvarInternalType = New CJctVenturi
        ElseIf JctType = JunctionTypeEnum.Welds Then
        ElseIf JctType = JunctionTypeEnum.NodeBreaker Then
        ElseIf JctType = JunctionTypeEnum.Stack Then
        End If
        ' Now call the rese of the initialization
        Dim tmpInt1 As Integer
        Dim tmpStr As String
        Dim tmpInt2 As Integer
        ' The arguments are throwaway locals: tmpStr starts as Nothing and both integers as 0.
        ' Nothing the internal object hands back through them is used here.
        If Not mvarInternalType Is Nothing Then mvarInternalType.InitializeJctType(tmpStr, tmpInt1, tmpInt2)

    End Sub

    ''' <summary>
    ''' Discards every existing set and leaves exactly one new empty set in slot 1.
    ''' </summary>
    Public Sub InitializeRawDataSet()
        ' initializes a single curve in the set and keeps the rest

        Dim temp As Integer

        ' first unload all the curves
        For temp = 1 To mvarNumRawDataSets
            If Not mvarRawDataSet(temp) Is Nothing Then
                ' reset the the data
                mvarRawDataSet(temp) = Nothing
            End If
        Next temp

        ' Sets are 1-based. ReDim to N gives slots 0..N, and slot 0 is never used.
        mvarNumRawDataSets = 1 '(now initalize for just one curve)
        ' dimension the array and instantiate the collection obj
        ReDim mvarRawDataSet(mvarNumRawDataSets)
        mvarRawDataSet(mvarNumRawDataSets) = New CRawDataSet

    End Sub

    ''' <summary>
    ''' ErrFlag is 0 on success and nonzero on failure. A non-empty tempDBFileName is read instead
    ''' of the database's own file.
    ''' </summary>
    Public Sub SetUpCustomData(ByRef ErrFlag As Integer, Optional ByRef tempDBFileName As String = "")
        ' Sets up the junction data including all temps pressures or whatever curves, raw cdata, etc.

        Dim ReadDBFileName As String
        Dim curSetNum As Integer, FileNumJct As Integer, AppNum As Integer, AppVer As Single, RecNum As Integer
        Dim SepType As Integer
        Dim tmpSetNum As Integer
        Dim TempPressFlag As Integer
        Dim strData As String
        Dim tempStr As String

        If EXE_Mode Then On Error Resume Next
        ErrFlag = 0 'no error yet

        ' Every field in the record is read with separator type 0.
        SepType = 0

        ' first unload ALL data
        UnloadCustomData()

        ' Re initialize internal values
        InitializeJctType()

        ' only get the data from the DB if one exists, otherwise it should already be on the project file
        ' ie check if custom name is really a rank 1 db record only type object
        If DBSourceNum > 0 Then
            If Len(tempDBFileName) > 0 Then
                ReadDBFileName = tempDBFileName
            Else
                ReadDBFileName = DatabaseObj(DBSourceNum).FileName
            End If

            ' open db file
            FileNumJct = FreeFile()
            ' Opened as shared input so the file is only read.
            FileOpen(FileNumJct, ReadDBFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            ' find the custom junction section
            FindHeading(FileNumJct, AllJctTypeObj.GetCustomHeader(JctType), ErrFlag, False, False)
            If ErrFlag <> 0 Then FileClose(FileNumJct) : Exit Sub

            ' and read the number of custom pipes
            ReadNumberOfItems(FileNumJct, "Number", RecNum, ErrFlag, False)
            If ErrFlag <> 0 Then FileClose(FileNumJct) : Exit Sub

        Else
            ' otherwise there is only one record and it is on the project file
            ' custom junction section found so load up
            ' first is the rank 1 data which is custom pipe pressure and flow
            RecNum = 1
            ' With no database source, DataLine is the single record. It is parsed in the loop
            ' below without reading any file.
            strData = DataLine
        End If ' DBSourceNum > 0

        ' now read the number of custom junctions each with flag
        ' Assume that cusom pipe names are unique

        Dim index As Integer
        For index = 1 To RecNum
            ' Every record line is parsed from its first field.
            tmpSetNum = 1

            ' read the next line if from database, datatline is filled
            ' if not from db

            If DBSourceNum > 0 Then
                ' if reading from db read the line otherwise DataLine is current and everything else is read
                ' NOTE: that in this case the value read in is not upper cased to allow capitals for custom names
                strData = LineInput(FileNumJct)
            End If 'DBSourceNum > 0

            ' first check that this is the record we want
            GetStringData(strData, tmpSetNum, CType(SepType, sepTypeEnum), tempStr, ErrFlag, True)
            ' Case-sensitive match. Only the first record with this name is loaded, and any later
            ' record with the same name is never read.
            If tempStr = CustomName Then ' updated to treat case sensitive

                ' record found so load up all the data
                ' first is the rank 1 data which is custom pipe pressure and flow
                GetStringData(strData, tmpSetNum, CType(SepType, sepTypeEnum), tempStr, ErrFlag, True)

                ' convert the stringdata to an AppNum and AppVersion
                AppNum = GetAppNumber(tempStr)
                ' App number and app version both come from the same field.
                AppVer = GetAppVersion(tempStr)

                ' Temp and Press are optionally included based on app number and version
                Select Case AppNum
                    ' Apps 6, 9 and 16 carry the temperature/pressure flag only from version 3 on.
                    ' For older versions TempPressFlag keeps its initial value of 0.
                    Case 6, 9, 16 ' the old version with temp and press
                        'standard values
                        If AppVer >= 3 Then
                            GetIntegerData(strData, tmpSetNum, CType(SepType, sepTypeEnum), TempPressFlag, ErrFlag)
                        End If
                    Case 1, 11 ' appver 6 doesn't have pressure & temperature
                        ' Apps 1 and 11 carry the flag only above version 5. Otherwise
                        ' TempPressFlag stays 0, which is distinct from the -1 given to other
                        ' apps.
                        If AppVer > 5 Then
                            GetIntegerData(strData, tmpSetNum, CType(SepType, sepTypeEnum), TempPressFlag, ErrFlag)
                        End If 'appver
                    Case Else
                        ' -1 marks an app number that never carries the flag.
                        TempPressFlag = -1
                End Select

                ' read the lines of data
                GetIntegerData(strData, tmpSetNum, CType(SepType, sepTypeEnum), mvarNumRawDataSets, ErrFlag)

                ' update the number of raw data sets to allow for the first set
                ' note that the user will not be allowed to set these values
                ReDim mvarRawDataSet(mvarNumRawDataSets)

                ' loop for the number of sets of data
                For curSetNum = 1 To mvarNumRawDataSets
                    ' Assign all data values and modifiers from the string to the variables
                    ' first see if there is any data to load up before instancing the object
                    Dim tmpStartVariable As Integer
                    ' Remember where this set starts so the position can be rewound. Peeking at
                    ' the first field moves tmpSetNum forward, and ParseDataSetData must read the
                    ' set from its first field.
                    tmpStartVariable = tmpSetNum
                    GetStringData(strData, tmpSetNum, CType(SepType, sepTypeEnum), tempStr, ErrFlag, True)

                    ' if the first string is not blank then there is data
                    If Not EmptyString(tempStr) Then
                        ' instance the object
                        mvarRawDataSet(curSetNum) = New CRawDataSet

                        ' Pump data sets are given three Y groups before the set is parsed.
                        If JctType = JunctionTypeEnum.PUMP Then
                            ' reset the number of Y groups
                            mvarRawDataSet(curSetNum).ResetNumYGroups(3)
                        End If

                        ' assign all data values and modifiers from the string to the variables
                        tmpSetNum = tmpStartVariable
                        ' ParseDataSetData advances tmpSetNum past this set, so the next set, and
                        ' then ParseJctTypeData, read on from where it stops.
                        mvarRawDataSet(curSetNum).ParseDataSetData(strData, tmpSetNum, True)
                    End If 'not empty string
                Next curSetNum

                ' Now load all the unique internal values
                ' Place the remaining junction data up to 5000 characters in the string for the custom jct to use
                ' If the same type of junction is internally used, it MUST determine its String maxlength and properl split
                If Not mvarInternalType Is Nothing Then Call mvarInternalType.ParseJctTypeData(strData, tmpSetNum, SepType, True, TempPressFlag, ErrFlag)

                ' close file
                If DBSourceNum > 0 Then
                    FileClose(FileNumJct)
                End If

                ' Stop at the first match. The file is closed just above, so nothing further is
                ' read.
                Exit Sub

            End If 'is the custom pipe name found (CustomName)
        Next index


        If DBSourceNum > 0 Then
            FileClose(FileNumJct)
        End If
        ' Reached only when no record matched CustomName, including when RecNum is 0. ErrFlag 1
        ' means the record was not found.
        ErrFlag = 1
    End Sub

    ''' <summary>
    ''' Clears the sets and the internal object only. JctType, CustomName and the other public
    ''' fields are kept, so the junction can be set up again.
    ''' </summary>
    Public Sub UnloadCustomData()
        '---------------------------------------------------------------
        ' DESCRIPTION:
        ' This routine deletes all the custom data in the custom pipe
        '---------------------------------------------------------------
        Dim curSetNum As Integer

        If EXE_Mode Then On Error Resume Next

        ' unload the raw data sets
        For curSetNum = 1 To mvarNumRawDataSets
            If Not mvarRawDataSet(curSetNum) Is Nothing Then
                ' reset the the data
                mvarRawDataSet(curSetNum) = Nothing
            End If
        Next curSetNum

        ' set base to no dataset
        mvarNumRawDataSets = 0

        ' release the internal type object
        If Not mvarInternalType Is Nothing Then
            mvarInternalType = Nothing
        End If

    End Sub

    Private Sub Class_Initialize_Renamed()
        ' unused at the present time
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()

        ' release memory
        ' but no need to do anything more than needed for the present object

    End Sub
End Class
