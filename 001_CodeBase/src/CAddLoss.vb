''' <summary>
''' Holds one additional-loss record (a fitting or other loss) with its source, category, type,
''' geometry and loss model. It converts that record to and from a comma-delimited model-file
''' string, compares it with another record, builds display names, and computes a K value for a
''' pipe. BuildData writes fields in exactly the order ParseData reads them, and the loss model
''' decides which trailing fields follow, so the two methods must change together. ParseData also
''' derives values that CalcLossForItem relies on: the raw data set in solver units, R_D and the
''' Darby 3K constants. In EXE_Mode, errors during serialization or display show a message and quit
''' the program through ShutDownArrow.
''' </summary>
Friend Class CAddLoss
    'DDB structure version number
    Public DBSourceNum As Integer
    Public ReadOnly_AddLoss As Boolean

    '-----------------------------------------------------------------
    'when adding new properties be sure to update the following:
    '   1) CClass_Initialize
    '      give defaults to new properties
    '   2) BuildClassData and ParseClassData
    '      add properties in the class data functions if they are to be save to the model file
    '   3) CompareData
    '      if property is used to determine if modified from last calc, add it to CompareData function

    Enum addlossSourceEnum
        ''' <summary>
        ''' Source values are written to the model file as plain integers by BuildData and cast back
        ''' in ParseData, so existing numbers must not be renumbered.
        ''' </summary>
        addlossSourceNotUsed = -999
        addlossSourceJctDB = -1
        addlossSourceUser = 0
        addlossSourceCrane = 1
        addlossSourceIdelchik = 2
        addlossSourceMiller = 3
        addlossSourceOther = 4
        addlossSourceDarby3K = 5
    End Enum

    ''' <summary>
    ''' Categories count up from 0 and are stored as integers; a category added after Flange must
    ''' also move addlossCatMax.
    ''' </summary>
    Enum addlossCatEnum
        'categoies
        addlossCatSpecial = 0
        ''' <summary>
        ''' Elbow, Valve and ChkValve pick the Darby 3K constant table in ParseData, and only Elbow
        ''' lets ParseData derive R_D from the subtype.
        ''' </summary>
        addlossCatElbow
        addlossCatValve
        addlossCatChkValve
        addlossCatOrifice
        addlossCatEntExit
        addlossCatOther
        addlossCatFlange

        addlossCatMax = addlossCatFlange    'set to last category
    End Enum

    ''' <summary>
    ''' Decides how AddLossGeometryValue is read: GetDisplayName formats that value as degrees,
    ''' percent open, a ratio, a type number, a Darby 3K table entry or a size, depending on this
    ''' setting.
    ''' </summary>
    Enum addlossGeometryEnum
        'elbow geometry
        addlossGeometryNone = 0
        addlossGeometryAngle
        addlossGeometryPctOpen
        'orifice geometry
        addlossGeometryAreaRatio
        addlossGeometryL_D
        'tee geometry
        addlossGeometryR_D
        'Valve types
        addlossGeometryType
        ''' <summary>
        ''' For the two 3K members, AddLossGeometryValue is passed as the lookup argument to the
        ''' Darby3K text and value routines rather than shown as a number.
        ''' </summary>
        addlossGeometry3K_Elbows
        addlossGeometry3K_Valves
        addlossGeometryPipeSize

        addlossGeometryMax = addlossGeometryPipeSize
    End Enum

    Enum addlossSpecialLossEnum
        addlossSpecialLossACContractToSmaller = 1
        addlossSpecialLossACExpandToPipe
        addlossSpecialLossACContractToPipe
        addlossSpecialLossACExpandToLarger
        addlossSpecialLossAdditional = 800  'start of additional special losses
    End Enum


    ''' <summary>
    ''' Structure version written first by BuildData and set to 1 in the constructor; ParseData
    ''' reads the version into a local and does not store it here.
    ''' </summary>
    Dim mvarDataVersion As Integer

    Public ID As Integer
    Public Source As addlossSourceEnum
    Public Category As addlossCatEnum
    Public AddLossType As String                    'Type of Fitting or Loss
    Public AddLossSubType As String                 'SubType of Fitting or Loss
    Public AddLossGeometry As addlossGeometryEnum
    Public AddLossGeometryValue As Single
    Public Name As String                           'Name of Fitting or Loss
    Public Reference As String                      'Reference for Fitting or Loss
    Public LossModelType As lossModelEnum
    Public LossValue As Single
    ''' <summary>
    ''' ParseData sets LossValue2 and LossValue3 to -1 for every model except Darby 3K, where the
    ''' table lookup fills them; BuildData never writes them.
    ''' </summary>
    Public LossValue2 As Single
    Public LossValue3 As Single
    ''' <summary>
    ''' Only ParseData creates this, and only for the two K-vs-D models; it stays Nothing otherwise,
    ''' and BuildData and CalcLossForItem use it only in those model cases.
    ''' </summary>
    Public AddLossRawData As CRawDataSet
    Public CurveFitType As curvefittypeEnums
    Public NumCurveFitConsts As Integer
    Private mvarCurveFitConstant() As Single
    Public PressureType As Integer
    Public PressureUnits As String
    Public FlowType As Integer
    Public FlowUnits As String

    ''' <summary>
    ''' Not saved: ParseData resets it to 0 and sets it only from an elbow subtype starting with
    ''' "r/D="; CalcLossForItem uses the smooth-bend formula only when it is positive.
    ''' </summary>
    Public R_D As Single            'used for bend
    '----temporary items not saved in model file----
    Public IsDynamicK As Boolean
    Public OrigFromModelFile As Boolean
    Public IsFavorite As Boolean    '---- not used for db objects; assigned to addloss obj copied to local db
#Region "Methods"

    Function BuildData() As String
        ' In EXE_Mode a runtime error jumps to the handler, which reports it and shuts down;
        ' otherwise the error passes to the caller.
        If EXE_Mode Then On Error GoTo ERROR_Renamed
        Dim RetStr As String

        RetStr = ToSTR(mvarDataVersion)
        RetStr = RetStr & "," & ToSTR(ID)
        RetStr = RetStr & "," & ToSTR(Source)
        RetStr = RetStr & "," & ToSTR(Category)
        ' Each free-text field goes through RemoveFluidComma here and AddFluidComma in ParseData;
        ' a new string field needs the same pairing or the field positions will drift on reload.
        RetStr = RetStr & "," & RemoveFluidComma(AddLossType, "", True)
        RetStr = RetStr & "," & RemoveFluidComma(AddLossSubType, "", True)
        RetStr = RetStr & "," & ToSTR(AddLossGeometry)
        ' Single values go through CDecimalWrite after ToSTR, while integer and enum fields use
        ' ToSTR alone, to match the Get*Data readers in ParseData.
        RetStr = RetStr & "," & CDecimalWrite(ToSTR(AddLossGeometryValue))
        RetStr = RetStr & "," & RemoveFluidComma(Name, "", True)
        RetStr = RetStr & "," & RemoveFluidComma(Reference, "", True)
        RetStr = RetStr & "," & ToSTR(LossModelType)
        ' Only constant-K, K/f_T and Crane smooth-bend models append a value, and K-vs-D models
        ' append the raw data set. Polynomial, variable and Darby 3K models append nothing, so
        ' ParseData must read nothing more for them.
        Select Case LossModelType
            Case lossModelEnum.lossModelKConstant, lossModelEnum.lossModelKdivfT, lossModelEnum.lossModelCraneSmthBend
                RetStr = RetStr & "," & CDecimalWrite(ToSTR(LossValue))
            Case lossModelEnum.lossModelKvsD, lossModelEnum.lossModelKvsDdivfT
                ' No comma is added before the data set string here, and AddLossRawData must exist
                ' for these models or this line raises an error.
                RetStr = RetStr & AddLossRawData.BuildDataSetData(False)
            Case lossModelEnum.lossModelPolynomial
            Case lossModelEnum.lossModelKVariable
        End Select

        BuildData = RetStr

        ' Stops normal flow before the label so the error handler only runs after an error.
        Exit Function

        ERROR_Renamed:
        MsgBox("There has been an error processing your request. Arrow will take steps to shutdown gracefully." &
               vbCrLf & vbCrLf & vbCrLf & BuildErrorString(("Error in CAddLoss.BuildClassData"), True, Err), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, AFTAppName)
        ShutDownArrow()
    End Function

    ''' <summary>
    ''' Returns 1 if any compared field or the raw data differs, otherwise 0. Name, Reference,
    ''' LossValue2, LossValue3 and R_D are not compared, so a change to only those reports no
    ''' change.
    ''' </summary>
    Function CompareLossData(ByRef CheckObj As CAddLoss) As Integer
        Dim RetVal As Integer = 0
        With CheckObj
            If .ID <> ID Then RetVal = 1
            If .Source <> Source Then RetVal = 1
            If .Category <> Category Then RetVal = 1
            If .AddLossType <> AddLossType Then RetVal = 1
            If .AddLossSubType <> AddLossSubType Then RetVal = 1
            If .AddLossGeometry <> AddLossGeometry Then RetVal = 1
            If .AddLossGeometryValue <> AddLossGeometryValue Then RetVal = 1
            If .LossModelType <> LossModelType Then RetVal = 1
            If .LossValue <> LossValue Then RetVal = 1
        End With

        ' Raw data is checked only when this object has a data set; if only CheckObj has one, that
        ' alone does not set RetVal.
        If Not (AddLossRawData Is Nothing) Then
            If CheckObj.AddLossRawData Is Nothing Then
                RetVal = 1
            ElseIf AddLossRawData.NumDataPoints <> CheckObj.AddLossRawData.NumDataPoints Then
                RetVal = 1
            ElseIf AddLossRawData.NumDataPoints > 0 Then
                If AddLossRawData.HasDataChanged(CheckObj.AddLossRawData) Then RetVal = 1
            End If
        End If

        CompareLossData = RetVal
    End Function

    ''' <summary>
    ''' ShowType 1 to 3 builds comma-joined text ending in the source letter, ShowType 4 builds a
    ''' valve label, and any other ShowType returns an empty string. Example: ShowType 2, type
    ''' "Standard", empty subtype, Angle geometry with value 90 gives "Standard, 90 deg. (x)", where
    ''' x is the source letter.
    ''' </summary>
    Function GetDisplayName(ByRef ShowType As Integer, Optional ByRef ShowSourceLetter As Boolean = True) As String
        '----- build an item's display name
        If EXE_Mode Then On Error GoTo ERROR_Renamed

        Dim RetStr As String
        Dim tmpInt As Integer
        Dim TmpStr() As String
        RetStr = ""
        Select Case ShowType
            Case 1, 2, 3  '----show id; 1 = full name; 2 = category\type\subtype; 3 = category + subtype or type
                If ShowType = 1 Then RetStr = AddLossMgr.GetAddLossCatText(Category, 0)
                ' ShowType 3 skips type and subtype here and adds subtype-or-type only when
                ' geometry is None; with any other geometry only the geometry text and source
                ' letter appear.
                If ShowType <> 3 Then
                    ' A separator is added only when text already exists, so the result never
                    ' starts with ", ".
                    If Len(RetStr) > 0 Then RetStr = RetStr & ", "
                    RetStr = RetStr & AddLossType
                    If Not EmptyString(AddLossSubType) Then
                        RetStr = RetStr & ", " & AddLossSubType
                    End If
                End If
                Select Case AddLossGeometry
                    Case addlossGeometryEnum.addlossGeometryNone
                        If ShowType = 3 Then
                            If Len(RetStr) > 0 Then RetStr = RetStr & ", "
                            If Not EmptyString(AddLossSubType) Then
                                RetStr = RetStr & AddLossSubType
                            Else
                                RetStr = RetStr & AddLossType
                            End If
                        End If
                    Case addlossGeometryEnum.addlossGeometryAngle
                        If Len(RetStr) > 0 Then RetStr = RetStr & ", "
                        RetStr = RetStr & ToSTR(AddLossGeometryValue) & " deg."
                    Case addlossGeometryEnum.addlossGeometryPctOpen
                        If Len(RetStr) > 0 Then RetStr = RetStr & ", "
                        RetStr = RetStr & "PO=" & ToSTR(AddLossGeometryValue)
                    Case addlossGeometryEnum.addlossGeometryAreaRatio
                        If Len(RetStr) > 0 Then RetStr = RetStr & ", "
                        RetStr = RetStr & "AR=" & ToSTR(AddLossGeometryValue)
                    Case addlossGeometryEnum.addlossGeometryL_D
                        If Len(RetStr) > 0 Then RetStr = RetStr & ", "
                        RetStr = RetStr & "L/D=" & ToSTR(AddLossGeometryValue)
                    Case addlossGeometryEnum.addlossGeometryR_D
                        If Len(RetStr) > 0 Then RetStr = RetStr & ", "
                        RetStr = RetStr & "r/D=" & ToSTR(AddLossGeometryValue)
                    Case addlossGeometryEnum.addlossGeometryType
                        If Len(RetStr) > 0 Then RetStr = RetStr & ", "
                        RetStr = RetStr & "Type " & ToSTR(AddLossGeometryValue)
                    Case addlossGeometryEnum.addlossGeometry3K_Elbows
                        If Len(RetStr) > 0 Then RetStr = RetStr & ", "
                        RetStr = RetStr & Darby3KLossTypeText_Elbows(AddLossGeometryValue, True)
                    Case addlossGeometryEnum.addlossGeometry3K_Valves
                        If Len(RetStr) > 0 Then RetStr = RetStr & ", "
                        RetStr = RetStr & Darby3KLossTypeText_Valves(AddLossGeometryValue, True)
                    Case addlossGeometryEnum.addlossGeometryPipeSize
                        If Len(RetStr) > 0 Then RetStr = RetStr & ", "
                        RetStr = RetStr & "Size " & ToSTR(AddLossGeometryValue)
                End Select
                ' ShowSourceLetter affects only ShowType 1 to 3; the valve branch always appends
                ' the letter.
                If ShowSourceLetter Then RetStr = RetStr & " (" & AddLossMgr.GetSourceLetterFromNumber(Source) & ")"
            ' Example: valve type "Gate", subtype "Wedge", percent-open geometry with value 50
            ' gives "Gate - Wedge  PO=50 (x)". Only the first backslash in the subtype is located
            ' and shown as "/", and any other geometry adds nothing.
            Case 4 '----valve name type - subtype  and type     
                If Category = addlossCatEnum.addlossCatValve Then
                    RetStr = AddLossType
                    If Not EmptyString(AddLossSubType) Then
                        tmpInt = InStr(AddLossSubType, "\")
                        If tmpInt = 0 Then
                            RetStr = RetStr & " - " & AddLossSubType
                        Else
                            RetStr = RetStr & " - " & Left(AddLossSubType, tmpInt - 1) & "/" & RightX(AddLossSubType, tmpInt)
                        End If
                    End If
                    Select Case AddLossGeometry
                        Case addlossGeometryEnum.addlossGeometryPctOpen
                            If Len(RetStr) > 0 Then RetStr = RetStr & "  "
                            RetStr = RetStr & "PO=" & ToSTR(AddLossGeometryValue)
                    End Select
                    RetStr = RetStr & " (" & AddLossMgr.GetSourceLetterFromNumber(Source) & ")"
                Else
                    ' Non-valve records get this fixed text instead of an empty string.
                    RetStr = "Not A Valve"
                End If
        End Select

        GetDisplayName = RetStr

        Exit Function

        ERROR_Renamed:
        MsgBox("There has been an error processing your request. Arrow will take steps to shutdown gracefully." &
               vbCrLf & vbCrLf & vbCrLf & BuildErrorString(("There was an error processing your click on the form."), True, Err), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, AFTAppName)
        ShutDownArrow()
    End Function

    ''' <summary>
    ''' PipeIndex -1 means no pipe object, so InputPipeDia (in feet, like IDFeet) is used.
    ''' InputPipeFlow is read only by the polynomial case. K starts at 0, so a model with no case
    ''' here, such as the variable model, returns 0.
    ''' </summary>
    Function CalcLossForItem(ByRef PipeIndex As Integer, _
                               Optional ByRef InputPipeDia As Single = 0, _
                               Optional ByRef InputPipeFlow As Double = 0) As Single
        '------calc K for joint loss type
        If EXE_Mode Then On Error Resume Next

        Dim tmpDbl As Double    '----changed from single so big flows won't get compressed beyond most significant digits
        Dim lf_t As Single
        Dim K As Single
        Dim D As Single

        Select Case LossModelType 'do calc based on loss model type
            Case lossModelEnum.lossModelKConstant '----constant K
                K = LossValue
            Case lossModelEnum.lossModelKdivfT '----just need to calc lf_t
                If PipeIndex = -1 Then
                    ' lf_t holds the diameter in inches passed to f_t, not f_t itself. Dividing
                    ' feet by 0.08333333 converts to inches, so 0.5 ft gives about 6.0.
                    lf_t = InputPipeDia / 0.08333333
                Else
                    lf_t = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver) / 0.08333333
                    ' A solver diameter of 0 falls back to the input diameter. The K-vs-D cases
                    ' below use the solver diameter with no such fallback.
                    If lf_t = 0 Then 'for solver
                        lf_t = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput) / 0.08333333
                    End If
                End If
                K = LossValue * f_t(lf_t) 'lf_t is calculated f_t
            Case lossModelEnum.lossModelKvsD '----use K vs. D curve
                If PipeIndex = -1 Then
                    D = InputPipeDia
                Else
                    D = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver)
                End If
                ' Looks up K on the stored K-vs-D curve at diameter D; this depends on ParseData
                ' having already converted the curve to solver units.
                K = AddLossRawData.GetInterpolatedValueSolverUnits(D, 1, True, 0, False, False, False)
            Case lossModelEnum.lossModelKvsDdivfT '----K vs. D curve divided by f_t for a fact K factor (F value for 3K)
                If PipeIndex = -1 Then
                    D = InputPipeDia
                Else
                    D = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver)
                End If
                K = AddLossRawData.GetInterpolatedValueSolverUnits(D, 1, True, 0, False, False, False)
                If PipeIndex = -1 Then
                    lf_t = InputPipeDia / 0.08333333
                Else
                    lf_t = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver) / 0.08333333
                    If lf_t = 0 Then 'for solver
                        lf_t = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput) / 0.08333333
                    End If
                End If
                ' The curve value is scaled by f_t at the same diameter, with the same
                ' solver-to-input fallback as the K/f_T case.
                K = K * f_t(lf_t) 'lf_t is calculated f_t
            Case lossModelEnum.lossModelCraneSmthBend '----Crane smooth bend
                If PipeIndex = -1 Then
                    D = InputPipeDia
                Else
                    D = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver)
                    If D = 0 Then D = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
                End If
                ' The general smooth-bend formula needs a positive R_D and an angle geometry;
                ' otherwise the bend falls back to LossValue times f_t, just like the K/f_T model.
                If R_D > 0 And AddLossGeometry = addlossGeometryEnum.addlossGeometryAngle Then
                    K = K_Bend_Any_Smooth(D, R_D, AddLossGeometryValue)
                Else
                    lf_t = D / 0.08333333
                    K = LossValue * f_t(lf_t)
                End If
            Case lossModelEnum.lossModelPolynomial
                If PipeIndex > GetSpecialOutputFlags(0, True) Then
                    K = -1
                Else
                    tmpDbl = Math.Abs(InputPipeFlow) '----just need to calc short K value
                End If
            Case lossModelEnum.lossModelDarby3K 'Darcy 3K method 
                ' A pipe index of 0 or -1 returns -1 instead of a factor.
                If PipeIndex <= 0 Then
                    K = -1
                Else
                    K = CDbl(FindPipe3KFactor(PipeIndex))
                    '----we don't have operating point specific K values for alt losses so use OP = 0 if ever needed
                End If
        End Select

        CalcLossForItem = K
    End Function

    Function FindPipe3KFactor(ByRef PipeIndex As Integer) As Double
    End Function

    ''' <summary>
    ''' Reads fields in the order BuildData writes them, advancing IPos past each one; InpFmt 0
    ''' selects the delimited format.
    ''' </summary>
    Public Sub ParseData(ByRef DataString As String, ByRef IPos As Integer)
        If EXE_Mode Then On Error GoTo ERROR_Renamed

        Dim DataVers As Integer
        Dim InpFmt As Integer
        Dim SType As Integer
        Dim TmpStr As String
        Dim TmpInt As Integer

        '----If passed as string, put into double for consistent processing
        '----single seps: ","
        '----DBL == Double; TYP == Data Type: "I" = Integer; "D" = Double; "S" = String; "N" = not read - IOS file specific
        '----MSG == Message When Error
        InpFmt = 0  '--delimited format

        ' The version is read into DataVers so the position advances, but parsing does not branch
        ' on it.
        GetIntegerData(DataString, IPos, InpFmt, DataVers, SType)
        GetLongData(DataString, IPos, InpFmt, TmpInt, SType)
        ID = TmpInt
        Dim inttmp As Integer
        ' Enum fields are read through an integer temporary and then assigned, matching the
        ' integers BuildData writes.
        GetIntegerData(DataString, IPos, InpFmt, inttmp, SType)
        Source = inttmp
        GetIntegerData(DataString, IPos, InpFmt, inttmp, SType)
        Category = inttmp
        GetStringData(DataString, IPos, InpFmt, TmpStr, SType, True)
        AddLossType = AddFluidComma(TmpStr, True)
        GetStringData(DataString, IPos, InpFmt, TmpStr, SType, True)
        AddLossSubType = AddFluidComma(TmpStr, True)
        GetIntegerData(DataString, IPos, InpFmt, inttmp, SType)
        AddLossGeometry = inttmp
        GetSingleData(DataString, IPos, InpFmt, AddLossGeometryValue, SType)
        GetStringData(DataString, IPos, InpFmt, TmpStr, SType, True)
        Name = AddFluidComma(TmpStr, True)
        GetStringData(DataString, IPos, InpFmt, TmpStr, SType, True)
        Reference = AddFluidComma(TmpStr, True)
        GetIntegerData(DataString, IPos, InpFmt, inttmp, SType)
        LossModelType = inttmp
        ' Mirrors the model cases in BuildData. A K-vs-D model gets a new data set, which is
        ' parsed and then converted to solver units for CalcLossForItem. A Darby 3K model takes
        ' its three constants from the table selected by the geometry value, for elbows, valves
        ' and check valves only.
        Select Case LossModelType
            Case lossModelEnum.lossModelKConstant, lossModelEnum.lossModelKdivfT, lossModelEnum.lossModelCraneSmthBend
                GetSingleData(DataString, IPos, InpFmt, LossValue, SType)
                LossValue2 = -1
                LossValue3 = -1
            Case lossModelEnum.lossModelKvsD, lossModelEnum.lossModelKvsDdivfT
                AddLossRawData = New CRawDataSet
                AddLossRawData.ParseDataSetData(DataString, IPos, False)
                AddLossRawData.SetupArraysInSolverUnits(-1, -1, -1)
                LossValue2 = -1
                LossValue3 = -1
            Case lossModelEnum.lossModelPolynomial
                IsDynamicK = True
                LossValue2 = -1
                LossValue3 = -1
            Case lossModelEnum.lossModelDarby3K
                IsDynamicK = True
                If Category = addlossCatEnum.addlossCatElbow Then
                    Darby3KLossTypeValues_Elbows(AddLossGeometryValue, LossValue, LossValue2, LossValue3)
                ElseIf Category = addlossCatEnum.addlossCatValve Or Category = addlossCatEnum.addlossCatChkValve Then
                    Darby3KLossTypeValues_Valves(AddLossGeometryValue, LossValue, LossValue2, LossValue3)
                End If
        End Select

        ' R_D is reset first so a record that is not an elbow, or an elbow without an "r/D="
        ' subtype, never keeps an earlier value.
        R_D = 0
        If Category = addlossCatEnum.addlossCatElbow Then
            If Left(AddLossSubType, 4) = "r/D=" Then
                R_D = CSingle(RightX(AddLossSubType, 4), True, False)
            End If
        End If
        Exit Sub

        ERROR_Renamed:
        MsgBox("There has been an error processing your request. Arrow will take steps to shutdown gracefully." &
               vbCrLf & vbCrLf & vbCrLf & BuildErrorString(("There was an Error when parsing Add Losses during open of file: " & GetFileNameOnly(ProjectPathName)), True, Err), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, AFTAppName)
        ShutDownArrow()
    End Sub

#End Region

#Region "Class"

    ''' <summary>
    ''' Sets defaults the model file does not always supply: version 1 for BuildData, ID -1 until
    ''' ParseData or a caller assigns one, and the temporary flags cleared.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        '----in case added members are not used in a particular AddLoss Type

        '---- as of 2/15/2008 had never set this variable; set it now so it's 1 for first class version
        mvarDataVersion = 1  '----update for each change to structure
        ID = -1
        IsDynamicK = False '---temporary items not saved in model file
        OrigFromModelFile = False
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

#End Region

    ''' <summary>
    ''' The message of an error report, followed (IncludeDetails) by the error's number, source
    ''' and description.
    ''' </summary>
    Private Shared Function BuildErrorString(ByVal Message As String, ByVal IncludeDetails As Boolean, ByVal ErrorObject As ErrObject) As String
        Dim Answer As String = Message
        ' Details are appended only when requested and an error object is given; callers pass the
        ' live Err object.
        If IncludeDetails AndAlso ErrorObject IsNot Nothing Then
            Answer &= vbCrLf & "Error " & ErrorObject.Number & " (" & ErrorObject.Source & "): " & ErrorObject.Description
        End If
        Return Answer
    End Function

    ''' <summary>
    ''' Runs the program's shutdown after an unrecoverable error in the loss data.
    ''' </summary>
    Private Shared Sub ShutDownArrow()
        Dim Cancelled As Boolean = False
        ' Quit receives a Cancelled flag that starts as False, and its value is not checked after
        ' the call.
        WORKMOD.Quit(Cancelled)
    End Sub

End Class
