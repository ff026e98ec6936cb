' Fills the master-default grid for heat exchanger junctions. It also keeps a snapshot of their
' parameters so a dialog can be cancelled, and computes the junction's base flow area.
' TransferMDSettings copies the parameter list from the shared heat exchanger reference object.
' MakeTempJctTypeMDSettings snapshots that list into mvarMDStore, and ResetJctTypeMDToTempSettings
' replays the snapshot, so the snapshot must be taken before any reset. FillJctTypeMDGrid writes
' one parameter per call as tab-separated columns appended to ClipString. GetPropertyDefinedString
' walks the parallel definition arrays one line per call, using PrevLineNumber as the cursor.
#Region "Imports"

Imports System.Math
Imports VB = Microsoft.VisualBasic

#End Region

Partial Friend Class CJctHeatExch

    ' The same master-default parameter numbers as PI, under the names read here.
    Private Enum MDParamEnum
        ''' <summary>
        ''' Each member equals its PI constant, so a Select Case on ParamNum can mix these members
        ''' with PI constants directly.
        ''' </summary>
        JCT_MD_HEATEXCH_TYPE = PI.JunctionHeatExType_MDI
        JCT_MD_HEAT_LOSS_TYPE = PI.JunctionHeatLossModel_MDI
        JCT_MD_HEAT_LOSS_VALUE = PI.JunctionHeatLoss_MDI
        JCT_MD_FLOW_OR_PRESSURE_LOSS = PI.JunctionHeatLossInd_MDI
        JCT_MD_CURVE_FIT_TYPE = PI.JunctionHeatLossConst_MDI
        JCT_MD_REF_FLOW_DENSITY = PI.JunctionHeatRefDens_MDI
        JCT_MD_BASE_AREA = PI.JunctionHeatAreaBase_MDI
        JCT_MD_OPTIMIZE = PI.JunctionAutoSizeLevel_MDI
    End Enum

#Region "Heat Exchanger Variable Declarations"

    '---------------------------------------------------------------------------------
    'Parameters not part of the Modeling Dialog
    '---------------------------------------------------------------------------------
    ' These parameters are not part of the modeling dialog box, so they have to be
    ' part of the class structure
    '---------------------------------------------------------------------------------

    'Outer Jacket Heat Transfer
    Public PressureType As Integer '0=headloss 1=pressure loss
    Public PressureUnits As String
    Public FlowType As Integer '0=vol,1=mass,2=velocity,3=reynolds no
    Public FlowUnits As String
    ''' <summary>
    ''' FillJctTypeMDGrid also treats -2 the same as 1, printing the curve-fit constants.
    ''' </summary>
    Public CurveFitType As Integer '1=Curve_Fit, 2=XY_Data

    'Inner Coil Geometry

    Private mvarMDStore As CDynArray 'Only stores original values
    ''' <summary>
    ''' Count of used entries in the two parallel arrays below, which are indexed from 1; element 0
    ''' is never read.
    ''' </summary>
    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    ''' <summary>
    ''' Status per definition line: 0 is reported as "Undefined" and any other value as "Defined".
    ''' </summary>
    Private mvarPropDefStatus() As Integer

    '---------------------------------------------------------------------------------
    ' Variable used to make sure that base area stuff is not calculated before load
    '---------------------------------------------------------------------------------
    Private LoadFlag As Boolean

#End Region

#Region "Heat Exchanger Mod Property Methods"

    ''' <summary>
    ''' The result goes into BaseAreaSqFt, with -1 meaning no area was found. Types 2 and 3 use the
    ''' user's area or diameter, and types 0, 1, 4 and 5 read the area from a connected pipe. Of
    ''' those, types 4 and 5 take the pipe's reduced solver diameter.
    ''' </summary>
    Private Sub CalcBaseArea()
        ' Calculates the base area in square feet from the user value
        ' or from the connected upstream/downstream pipe

        Dim ParentIndex As Integer
        Dim NewAreaSqFt As Single
        Dim OldAreaSqFt As Single
        Dim PipeIndex As Integer
        Dim PipeTag As Integer

        ' Skipped while loading, because the parent junction and its pipes may not exist yet.
        If LoadFlag Then Exit Sub

        ' Stays -1 if the units are unknown or no pipe is found, so BaseAreaSqFt is then set to -1
        ' unless it already holds -1.
        NewAreaSqFt = -1
        OldAreaSqFt = BaseAreaSqFt

        ' The parent index may be stored negative, so only its magnitude is used; 0 means there is
        ' no parent, and the area is then left as it was.
        ParentIndex = Abs(ParentJctIndex)
        If ParentIndex = 0 Then Exit Sub

        Select Case mvarBaseAreaType
            Case 2
                If UnitsExist(mvarBaseAreaUnits) Then
                    NewAreaSqFt = mvarBaseAreaValue * UNITS.Convert_To_Feet_Squared(mvarBaseAreaUnits)
                End If
            Case 3
                If UnitsExist(mvarBaseAreaUnits) Then
                    ' Treats the value as a diameter and uses pi/4 times d squared, for example a
                    ' 2 ft diameter gives 0.785398175 * 4 = 3.1416 sq ft.
                    NewAreaSqFt = CSng(0.785398175 * (mvarBaseAreaValue * UNITS.Convert_To_Feet(mvarBaseAreaUnits)) ^ 2)
                End If
            Case 0, 4
                ' Upstream is taken as the parent junction's first pipe; the pipe tag may be
                ' negative, so its absolute value is looked up.
                PipeTag = Abs(JctObj(ParentIndex).PipeNumber(1))
                PipeIndex = PipeIndexFromTag(PipeTag)
                If PipeIndex <> 0 Then
                    If mvarBaseAreaType = 0 Then
                        NewAreaSqFt = PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolver)
                    ElseIf mvarBaseAreaType = 4 Then
                        NewAreaSqFt = PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolverReduced)
                    End If
                End If
                ' Pipe-based types keep no user value, so any previous value and units are
                ' cleared.
                mvarBaseAreaValue = 0
                mvarBaseAreaUnits = "None"
            Case 1, 5
                ' Downstream is the second pipe when there is one; a junction with only one pipe
                ' falls back to that pipe.
                If JctObj(ParentIndex).NumberOfPipes > 1 Then
                    PipeTag = Abs(JctObj(ParentIndex).PipeNumber(2))
                Else
                    PipeTag = Abs(JctObj(ParentIndex).PipeNumber(1))
                End If
                PipeIndex = PipeIndexFromTag(PipeTag)
                If PipeIndex <> 0 Then
                    If mvarBaseAreaType = 1 Then
                        NewAreaSqFt = PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolver)
                    ElseIf mvarBaseAreaType = 5 Then
                        NewAreaSqFt = PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolverReduced)
                    End If
                End If
                mvarBaseAreaValue = 0
                mvarBaseAreaUnits = "None"
        End Select

        ' BaseAreaSqFt is written only when the value changed.
        If NewAreaSqFt <> OldAreaSqFt Then
            BaseAreaSqFt = NewAreaSqFt
        End If

    End Sub
    ''' <summary>
    ''' Call protocol driven by PrevLineNumber. -2 resets the list. Any other negative value counts
    ''' the matching lines and returns that count in PrevLineNumber. A value of 0 or more returns
    ''' the next matching line after that index, or 0 and "" when none is left. ReturnStatus 2
    ''' matches every status; otherwise a line must have exactly that status.
    ''' </summary>
    Public Sub GetPropertyDefinedString( _
        ByRef PrevLineNumber As Integer, _
        ByRef ReturnStatus As Integer, _
        ByRef DefinitionOnly As Boolean, _
        ByRef DefinedString As String)

        Dim TmpCounter As Integer
        Dim IndexNo As Integer
        Dim ElementNo As Integer

        ' With EXE_Mode set, a runtime error skips to the next statement instead of stopping the
        ' call.
        If EXE_Mode Then On Error Resume Next

        ' Resets the number of Menu Elements to zero
        If PrevLineNumber = -2 Then

            mvarNumPropDefs = 0

            ' ReDim without Preserve drops any earlier definitions; the count is also zeroed, so
            ' old entries are never read.
            ReDim mvarPropDefString(10)
            ReDim mvarPropDefStatus(10)

            Exit Sub

        Else

            'Make sure that you are actually asking for the next element in the list
            If PrevLineNumber < 0 Then
                IndexNo = 1
            Else
                IndexNo = PrevLineNumber + 1
            End If

            ' This is a terminating condition.  If the next menu line is not part of
            ' this list return this condition.  Everything that is not part of the
            ' menu list should be checked before we get here.
            If IndexNo > mvarNumPropDefs Then
                ' Returning 0 with an empty string tells the caller the list is finished.
                PrevLineNumber = 0
                DefinedString = ""
                Exit Sub
            End If

            'We are looking for the next valid element of this list
            TmpCounter = 0

            For ElementNo = IndexNo To mvarNumPropDefs

                'If valid element generate the Menu String
                If mvarPropDefStatus(ElementNo) = ReturnStatus Or ReturnStatus = 2 Then

                    ' Counting mode: every matching line from index 1 onward is counted, and the
                    ' count is returned below.
                    If PrevLineNumber < 0 Then

                        TmpCounter = TmpCounter + 1

                    Else

                        If DefinitionOnly = True Then
                            DefinedString = mvarPropDefString(ElementNo)
                        Else
                            If mvarPropDefStatus(ElementNo) = 0 Then
                                DefinedString = mvarPropDefString(ElementNo) & " = Undefined"
                            Else
                                DefinedString = mvarPropDefString(ElementNo) & " = Defined"
                            End If
                        End If
                        ' The returned index becomes the cursor for the next call.
                        PrevLineNumber = ElementNo
                        Exit For

                    End If

                Else  ' If current element not valid, hit the last menu element?
                    ' If the search reaches the last line without a match, the caller receives the
                    ' end-of-list result.
                    If (ElementNo = mvarNumPropDefs) And PrevLineNumber >= 0 Then
                        PrevLineNumber = 0
                        DefinedString = ""
                    End If

                End If

            Next ElementNo

        End If

        If PrevLineNumber < 0 Then
            PrevLineNumber = TmpCounter
            DefinedString = ""
        End If

    End Sub
    ''' <summary>
    ''' Needs a prior MakeTempJctTypeMDSettings, because it reads mvarMDStore. Passing ClearTempOnly
    ''' drops the snapshot and leaves the current parameters untouched.
    ''' </summary>
    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        ' Copies the parameters that are stored in the temporary
        ' storage back to the class variables. Useful for resetting the class
        ' to compare cancel results.

        Dim ParamNum As Integer

        If EXE_Mode Then On Error Resume Next

        If ClearTempOnly = True Then
            mvarMDStore = Nothing
            Exit Sub
        End If

        ' Parameters are cleared first so that the replayed snapshot is the whole set, not a merge
        ' with current values.
        Call ClearAllJctTypeMDParams()

        For ParamNum = 1 To mvarMDStore.NumElements
            ' The True argument is passed through to SetJctTypeMDParam for every restored entry.
            SetJctTypeMDParam(mvarMDStore(ParamNum), True)
        Next ParamNum

    End Sub
    Public Sub MakeTempJctTypeMDSettings()
        ' store the current mod settings in the temp array
        ' in case the cancel button is pushed

        Dim ParamNum As Integer

        If EXE_Mode Then On Error Resume Next

        'It is assumed that only one set of paramters will be reset
        mvarMDStore = Nothing
        mvarMDStore = New CDynArray

        For ParamNum = 1 To mvarNumMDParameters
            ' Parameters are indexed from 1, matching the loop in ResetJctTypeMDToTempSettings.
            mvarMDStore.AddElement(mvarMDParameters(ParamNum), -1)
        Next ParamNum

    End Sub
    Public Sub TransferMDSettings()
        ' transfer the user mods to this junction
        ' this just copies the reference objects MD settings into the junctions
        Dim ParamNum As Integer
        Dim RefJctObj As CJctHeatExch

        If EXE_Mode Then On Error Resume Next

        ' The shared reference heat exchanger holds the master-default values that every such
        ' junction copies.
        RefJctObj = AllJctTypeObj.JHeatExch

        mvarNumMDParameters = RefJctObj.NumMDParams
        ' ReDim replaces this junction's parameter array with one sized to the reference object's
        ' count.
        ReDim mvarMDParameters(mvarNumMDParameters)

        For ParamNum = 1 To mvarNumMDParameters
            mvarMDParameters(ParamNum) = RefJctObj.MDParam(ParamNum)
        Next ParamNum

        RefJctObj = Nothing

    End Sub
    ''' <summary>
    ''' Appends the columns for one parameter to ClipString, each preceded by a tab. The number of
    ''' columns per parameter is fixed where possible, so rows built from several junctions line up
    ''' in the grid.
    ''' </summary>
    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
        ' Gets mod data from junction object
        ' Called from JMD_GRID.frm

        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        Select Case ParamNum
            Case MDParamEnum.JCT_MD_HEATEXCH_TYPE
                ' Heat exchanger kind as text, using the shared junction text table.
                ClipString = ClipString & vbTab & JUNCTION.HeatExchTypeText(HexType)
            Case MDParamEnum.JCT_MD_HEAT_LOSS_TYPE
                Select Case LossType
                    Case 1
                        ClipString = ClipString & vbTab & "K Constant"
                    Case 2
                        ClipString = ClipString & vbTab & "K Variable"
                    Case 3
                        ClipString = ClipString & vbTab & "Resistance Curve"
                End Select
            Case MDParamEnum.JCT_MD_HEAT_LOSS_VALUE
                Select Case LossType
                    Case 1
                        ClipString = ClipString & vbTab & CommonStrings.ToSTR(mvarUserLossValue)
                    ' Only a constant K has a single value to show; the other loss models show
                    ' "Variable".
                    Case 2, 3, 4
                        ClipString = ClipString & vbTab & "Variable"
                End Select
            Case MDParamEnum.JCT_MD_FLOW_OR_PRESSURE_LOSS
                Select Case LossType
                    Case 0, 1, 4
                        ' Loss types without flow data still add four empty columns, matching the
                        ' four columns written for types 2 and 3.
                        ClipString = ClipString & vbTab & vbTab & vbTab & vbTab
                    Case 2, 3
                        ' Two columns for the flow quantity (name and units) follow, then two for
                        ' the loss quantity.
                        Select Case FlowType

                            Case 0  'discharge
                                ClipString = ClipString & vbTab & "Vol. Flow Rate"
                                ClipString = ClipString & vbTab & Trim(FlowUnits)

                            Case 1 'mass flow rate
                                ClipString = ClipString & vbTab & "Mass Flow Rate"
                                ClipString = ClipString & vbTab & Trim(FlowUnits)

                            Case 2 'velocity
                                ClipString = ClipString & vbTab & "Velocity"
                                ClipString = ClipString & vbTab & Trim(FlowUnits)

                            Case 3
                                ClipString = ClipString & vbTab & "Reynolds No." & vbTab & "None"

                        End Select
                        If LossType = 2 Then
                            ClipString = ClipString & vbTab & "K" & vbTab & "None"
                        ElseIf LossType = 3 Then
                            If PressureType = 0 Then
                                ClipString = ClipString & vbTab & "Head Loss"
                                ClipString = ClipString & vbTab & Trim(PressureUnits)
                            Else
                                ClipString = ClipString & vbTab & "Pressure Loss"
                                ClipString = ClipString & vbTab & Trim(PressureUnits)
                            End If
                        End If
                End Select
            Case MDParamEnum.JCT_MD_CURVE_FIT_TYPE
                Select Case LossType
                    Case 0, 1, 4
                        ' Five empty columns stand in for the five curve-fit constants.
                        ClipString = ClipString & vbTab & vbTab & vbTab & vbTab & vbTab
                    Case 2, 3
                        ' Constants 0 to 4 are always written; those above NumCurveFitConsts print
                        ' as 0. For example, with NumCurveFitConsts = 2, constants 3 and 4 show 0.
                        If CurveFitType = 1 Or CurveFitType = -2 Then
                            For i = 0 To 4
                                If i <= NumCurveFitConsts Then
                                    ClipString = ClipString & vbTab & CommonStrings.ToSTR(mvarCurveFitConstant(i))
                                Else
                                    ClipString = ClipString & vbTab & CommonStrings.ToSTR(0)
                                End If
                            Next
                        ElseIf CurveFitType = 2 Then
                            ' XY data has no constants, so each of the five columns reads
                            ' "XY-Data".
                            For i = 0 To 4
                                ClipString = ClipString & vbTab & "XY-Data"
                            Next

                        End If
                End Select
            Case MDParamEnum.JCT_MD_REF_FLOW_DENSITY
                Select Case RefDensityType
                    Case GlobalMod.refdensityEnum.NoCorrection
                        ' The trailing tab leaves the units column empty, so every
                        ' reference-density choice fills two columns.
                        ClipString = ClipString & vbTab & "No Correction" & vbTab
                    Case GlobalMod.refdensityEnum.WaterAtSTP
                        ClipString = ClipString & vbTab & "Water @STP" & vbTab
                    Case GlobalMod.refdensityEnum.UserSpecified
                        ClipString = ClipString & vbTab & RefDensityUserValue.ToString & vbTab & RefDensityUserUnits
                End Select
            Case MDParamEnum.JCT_MD_BASE_AREA
                Select Case mvarBaseAreaType
                    Case 2
                        ' User-entered area (type 2) and diameter (type 3) both show the value and
                        ' its units.
                        ClipString = ClipString & vbTab & CommonStrings.ToSTR(mvarBaseAreaValue) & vbTab & Trim(mvarBaseAreaUnits)
                    Case 3
                        ClipString = ClipString & vbTab & CommonStrings.ToSTR(mvarBaseAreaValue) & vbTab & Trim(mvarBaseAreaUnits)
                    Case 0
                        ' Pipe-based types show only their source text, followed by an empty units
                        ' column.
                        ClipString = ClipString & vbTab & "Upstream Pipe" & vbTab
                    Case 1
                        ClipString = ClipString & vbTab & "Downstream Pipe" & vbTab
                    Case 4
                        ClipString = ClipString & vbTab & "Upstream Pipe Reduced" & vbTab
                    Case 5
                        ClipString = ClipString & vbTab & "Downstream Pipe Reduced" & vbTab
                End Select
            ' HeatRate with its units shows under the one of these four quantities the type
            ' specifies (as the exchanger window holds it); the other three are left empty.
            Case PI.JunctionHeatRate_MDI, PI.JunctionHeatTDIS_MDI, PI.JunctionHeatDT_MDI, PI.JunctionHeatDH_MDI
                Select Case HexType
                    ' Selects which of the four quantities the current exchanger kind uses.
                    Case HexEnum.HexHeatInConstant : i = PI.JunctionHeatRate_MDI
                    Case HexEnum.HexControlledDischargeTempStatic, HexEnum.HexControlledDischargeTempStag : i = PI.JunctionHeatTDIS_MDI
                    Case HexEnum.HexTemperatureStagRise : i = PI.JunctionHeatDT_MDI
                    Case HexEnum.HexEnthalpyStagRise : i = PI.JunctionHeatDH_MDI
                End Select
                ' HeatRate is printed only in the column of the quantity that matches the
                ' exchanger kind.
                If UnitsExist(HeatRateUnits) And i = ParamNum Then
                    ClipString = ClipString & vbTab & CommonStrings.ToSTR(HeatRate)
                    ClipString = ClipString & vbTab & Trim(HeatRateUnits)
                Else
                    ' Without valid units, or for another quantity, both the value and units
                    ' columns are left empty.
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case PI.JunctionHeatVariable_MDI
                'Only used for primary heat types
                If HexType = 12 Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & ""
                End If
            Case PI.JunctionHeatTranArea_MDI
                ' Each second-side quantity is printed only when its units are known; otherwise
                ' both its value and units columns stay empty.
                If UnitsExist(SecondAreaUnits) Then
                    ClipString = ClipString & vbTab & CommonStrings.ToSTR(SecondArea)
                    ClipString = ClipString & vbTab & Trim(SecondAreaUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case PI.JunctionHeatOverallU_MDI
                If UnitsExist(SecondConvCoefficientUnits) Then
                    ClipString = ClipString & vbTab & CommonStrings.ToSTR(SecondConvCoefficient)
                    ClipString = ClipString & vbTab & Trim(SecondConvCoefficientUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case PI.JunctionHeatFlow2_MDI
                If UnitsExist(SecondFlowRateUnits) Then
                    ClipString = ClipString & vbTab & CommonStrings.ToSTR(SecondFlowRate)
                    ClipString = ClipString & vbTab & Trim(SecondFlowRateUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case PI.JunctionHeatTemp2_MDI
                If UnitsExist(SecondInletTempUnits) Then
                    ClipString = ClipString & vbTab & CommonStrings.ToSTR(SecondInletTemp)
                    ClipString = ClipString & vbTab & Trim(SecondInletTempUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case PI.JunctionHeatCp2_MDI
                If UnitsExist(SecondSpecificHeatUnits) Then
                    ClipString = ClipString & vbTab & CommonStrings.ToSTR(SecondSpecificHeat)
                    ClipString = ClipString & vbTab & Trim(SecondSpecificHeatUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case PI.JunctionHeatTranFac_MDI
                ' The design factor has no units, so only one column is written.
                ClipString = ClipString & vbTab & CommonStrings.ToSTR(DesignFactorHeatTransfer)
            Case MDParamEnum.JCT_MD_OPTIMIZE
                ' Flags 5, 3 and 2 have labels; any other value shows "None".
                If mvarOptimizeFlag = 5 Then
                    ClipString = ClipString & vbTab & "Sized"
                ElseIf mvarOptimizeFlag = 3 Then
                    ClipString = ClipString & vbTab & "Cost in Sizing"
                ElseIf mvarOptimizeFlag = 2 Then
                    ClipString = ClipString & vbTab & "Cost Report Only"
                Else
                    ClipString = ClipString & vbTab & "None"
                End If
            Case PI.JunctionAutoSizeCostDB_MDI
                ' One column holding the cost database description, with surrounding spaces
                ' trimmed.
                ClipString = ClipString & vbTab & Trim(JctCostDBDesc)
        End Select

    End Sub

#End Region

End Class
