Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Partial Friend Class CJctControlValve
#Region " Member variables and Properties"

  'Valve properties  

    ' This is only used in the control (not installed) object 



    '
    '***************************************************************
    ' JUNCTION TYPE DATA used only in define tasks
    '
    '***************************************************************
    '
#End Region

#Region " Parse and Clear Jct Data Section"

  ''' <summary>
  ''' Fields are read in a fixed order, and each Get call advances IPos. The order and the version
  ''' tests must match the writer exactly, or every later field shifts. mvarOpenPctInfo,
  ''' mvarTransientData and the event and repeat arrays must already exist, so InitializeJctType has
  ''' to run first.
  ''' </summary>
  Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, _
          ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As GlobalMod.appNumbers = GlobalMod.appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
    'V6 Unchanged.
    'V6.1 Limited unit changes in scope. To support new  data item CostDBDescription
    'V6.1 Data in this function which is in the base junction class is not referred to here.
    'The callingfunction or function in this module handles this data and calls its base junction class.
    'Inps       DataString$ - data to be parsed
    '           IPos% - Pointer to current position in DataString$ to be parsed
    '           SepType% - Separator type - SPACE , COMMA etc
    '           CustomJctDataOnly  - boolean - called from Jct Type define
    '           DataStringVersion? -  Integer - Version of the data structure to be parsed
    '           ErrFlag% 'V5.0.1 To allow Global.TaskOK to flag errs that needs to be created into outfil.err?
    '                         {defaults to App.ErrorNumStart }
    '                          if <> App.ErrorNumStart , a task error happened somewhere
    '                         'in this sub that needs to be created into outfil.err?
    '           OrigFileAppNum? - not used here
    'Outs       The class vars
    'Calls      Funcs      : MODULE CodeBase.ReadMod Function GetIntegerData
    '           Subs       : MODULE CodeBase.ReadMod Function GetSingleData
    '           Subs       : MODULE CodeBase.ReadMod Function GetStringData
    '           Subs       : MODULE CodeBase.ReadMod Function GetBooleanData
    '           Subs       : Both same param types MODULE      CodeBase.CJctControlValve ChangeOldClosedTypeSetting
    '           Subs       : Both same param types MODULE      CodeBase.CJctControlValve SetDefaultFailureActions

    '*****************************************************************
    '*

    ' rev history
    ' --- -------- ------- -------------------------------------------------------------
    '1.00 12/11/03 Reworked.
    '      Eliminated globals inputs sInput$(), OInput%(), pInput!(), UnitsInput$(), TransientDataSet() etc.
    '      Uses GetXXXXData functions directly instead.
    '12/09/21 To support new DJOSCVC, DJCET define and parse tasks, also the Weir task.
    '****************************************************************

    If EXE_Mode Then
      ' In EXE_Mode a failed read does not stop parsing. Execution moves to the next statement,
      ' and the field keeps its previous value.
      On Error Resume Next
    End If

    Dim TempString As String
    Dim SingleTemp As Single

    Call GetIntegerData(DataString, IPos, SepType, ValveType, ErrFlag)
    Call GetIntegerData(DataString, IPos, SepType, ControlType, ErrFlag)
    Call GetIntegerData(DataString, IPos, SepType, Stagnation, ErrFlag)
    Call GetSingleData(DataString, IPos, SepType, ControlValue, ErrFlag)
    Call GetStringData(DataString, IPos, SepType, ControlUnits, ErrFlag, True)

    ' A Flow Control Valve (type 2) keeps its read ControlType even when it is 0. Other valve
    ' types with ControlType 0 become pressure control with value 0 and units "None".
    If ValveType = 2 Then  'No Action for a Flow Control Valve; prevents erasing ControlType for all newer data files
    ElseIf ControlType = 0 Then
      ControlType = 1   'Pressure control match flow control for older data files
      ControlValue = 0
      ControlUnits = "None"
    End If
    Call GetIntegerData(DataString, IPos, SepType, RemoteJct, ErrFlag)
    Call GetIntegerData(DataString, IPos, SepType, RemoteJctInOut, ErrFlag)
    Call GetIntegerData(DataString, IPos, SepType, ClosedType, ErrFlag)
    Call GetIntegerData(DataString, IPos, SepType, ValveState, ErrFlag)
    Call GetIntegerData(DataString, IPos, SepType, LossType, ErrFlag)
    Call GetSingleData(DataString, IPos, SepType, FullOpenLoss, ErrFlag)

    ClearAllOpenPctData(False)

    ' Version-2 data stops here, after the valve settings and FullOpenLoss. Open-percent data was
    ' already cleared above, and every later field keeps whatever value the object held before
    ' this call.
    If ConvertFromVer = 2 Then
      Exit Sub ' can't convert anything in Version 2 data
    End If

    Call mvarOpenPctInfo.ParseDataSetData(DataString, IPos, True)

    If Not CustomJctDataOnly Then

      Call GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
      Call GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
      CVListName = AddFluidComma(TempString, True)

      Call GetIntegerData(DataString, IPos, SepType, LinkData, ErrFlag)
      Dim i As Integer
      Dim NumConstraints As Integer
      Call GetIntegerData(DataString, IPos, SepType, NumConstraints, ErrFlag)
      ' No names are read when NumConstraints is 0 or negative. Each name is appended to the
      ' current list, and AddConstraint drops empty ones.
      For i = 1 To NumConstraints
        Call GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
        TempString = AddFluidComma(TempString, True)
        Call AddConstraint(TempString)
      Next i

      Call GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
      JctCostDBDesc = AddFluidComma(TempString, True)

      ' Versions 1 and below carry seven more fields here. They are read into temporaries and
      ' thrown away so that IPos stays aligned.
      If DataStringVersion <= 1 Then
        Call GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)

        Call GetSingleData(DataString, IPos, SepType, SingleTemp, ErrFlag)
        Call GetSingleData(DataString, IPos, SepType, SingleTemp, ErrFlag)
        Call GetSingleData(DataString, IPos, SepType, SingleTemp, ErrFlag)

        Call GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
        Call GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)

        Call GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
      End If

    End If


    ' For versions below 2, FullOpenXt, FD, FL, ID and IDUnits are read here and again after the
    ' version-2 block. The stream must therefore hold two such sets, and the later one overwrites
    ' this one.
    If DataStringVersion < 2 Then
      Call GetSingleData(DataString, IPos, SepType, FullOpenXt, ErrFlag)
      Call GetSingleData(DataString, IPos, SepType, FD, ErrFlag)      'V6.0.1
      Call GetSingleData(DataString, IPos, SepType, FL, ErrFlag)      'V6.0.1
      Call GetSingleData(DataString, IPos, SepType, SingleTemp, ErrFlag)
      ID = SingleTemp
      ' TempString is preset so that IDUnits is "None" if the read leaves TempString unchanged.
      TempString = "None"
      Call GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
      IDUnits = TempString
    End If

    If DataStringVersion >= 2 Then

      Call GetBooleanData(DataString, IPos, SepType, AlwaysControl, ErrFlag)
      Call GetBooleanData(DataString, IPos, SepType, UseDefaultFailureAction, ErrFlag)
      Call GetIntegerData(DataString, IPos, SepType, FailureActionInlet, ErrFlag)
      Call GetIntegerData(DataString, IPos, SepType, FailureActionOutlet, ErrFlag)

      ' Fix old closed type and failure action settings
      SetDefaultFailureActions()

      ' Only values above -2 are converted; -2 means the settings are already in the current form.
      If ClosedType > -2 Then ' Change from glitch file (all closed types) to giliss with appropriate traps
        ChangeOldClosedTypeSetting()
      End If

      If Not CustomJctDataOnly Then

        Call GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)
        Call GetIntegerData(DataString, IPos, SepType, TransientSpecialCondition, ErrFlag)
        Call GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)   ' Open Percent
        Call GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)   ' Cv Kv flow coefficents
        Call GetIntegerData(DataString, IPos, SepType, AbsoluteTime, ErrFlag)

        Dim iEvent As Integer
        ' There are always exactly two events, at indices 0 and 1. The event arrays need at least
        ' that many slots.
        For iEvent = 0 To 1

          Call GetIntegerData(DataString, IPos, SepType, mvarEventParameter(iEvent), ErrFlag)
          Call GetIntegerData(DataString, IPos, SepType, mvarEventOperator(iEvent), ErrFlag)
          Call GetSingleData(DataString, IPos, SepType, mvarEventValue(iEvent), ErrFlag)
          Call GetStringData(DataString, IPos, SepType, mvarEventValueUnits(iEvent), ErrFlag, True)
          Call GetIntegerData(DataString, IPos, SepType, mvarEventFirstLocation(iEvent), ErrFlag)
          Call GetIntegerData(DataString, IPos, SepType, mvarEventFirstObject(iEvent), ErrFlag)
          Call GetIntegerData(DataString, IPos, SepType, mvarEventSecondLocation(iEvent), ErrFlag)
          Call GetIntegerData(DataString, IPos, SepType, mvarEventSecondObject(iEvent), ErrFlag)

        Next iEvent

        ' Each transient set is cleared before it is parsed, so the parsed points replace the old
        ' ones instead of adding to them. Set 2 (FL) is read only for version 3 and later.
        Call ClearAllTransientData(0, False)     '0 = ValveOpenPct
        Call mvarTransientData(0).ParseDataSetData(DataString, IPos, True)
        Call ClearAllTransientData(1, False)     '1 = FlowCoeff FD
        Call mvarTransientData(1).ParseDataSetData(DataString, IPos, True)
      End If

    End If

    Call GetSingleData(DataString, IPos, SepType, FullOpenXt, ErrFlag)
    Call GetSingleData(DataString, IPos, SepType, FD, ErrFlag)      'V6.0.1
    Call GetSingleData(DataString, IPos, SepType, FL, ErrFlag)      'V6.0.1

    Call GetSingleData(DataString, IPos, SepType, SingleTemp, ErrFlag)
    ID = SingleTemp

    TempString = "None"
    Call GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
    IDUnits = TempString

    If DataStringVersion >= 3 Then
      If Not CustomJctDataOnly Then
        Call GetIntegerData(DataString, IPos, SepType, PctDependentValuesFailure, ErrFlag)

        Call ClearAllTransientData(2, False)     '2 = FlowCoeff FL
        Call mvarTransientData(2).ParseDataSetData(DataString, IPos, True)

      End If

      ' OverrideFunction is read as an integer and stored in the enum without a check, because
      ' Option Strict is Off.
      Call GetIntegerData(DataString, IPos, SepType, OverrideFunction, ErrFlag)
      Call GetIntegerData(DataString, IPos, SepType, OverrideType, ErrFlag)
      Call GetIntegerData(DataString, IPos, SepType, OverrideStagnation, ErrFlag)
      Call GetSingleData(DataString, IPos, SepType, OverrideValue, ErrFlag)
      Call GetStringData(DataString, IPos, SepType, OverrideUnits, ErrFlag, True)
      Call GetIntegerData(DataString, IPos, SepType, OverrideAtSteady, ErrFlag)

    End If

    If DataStringVersion >= 4 Then     'V5.0.1 Add CvKv
      Call GetIntegerData(DataString, IPos, SepType, CvKvFromTable, ErrFlag)

    End If

    ' A loss type of 0 or 7 with zero full-open loss becomes -1, the same "no loss" value
    ' InitializeJctType uses. Types 2 and -2 are handled below, after this test, so a converted
    ' type 2 ends as 0, not -1.
    If (LossType = 0 And FullOpenLoss = 0) Then
      LossType = -1
    ElseIf (LossType = 7 And FullOpenLoss = 0) Then
      LossType = -1
    End If

    ' Old closed-valve data becomes loss type 0 with zero loss, and the parent junction is marked
    ' undefined. The parent is touched only when ParentJctIndex is above 0.
    If LossType = 2 Then                       'V6.0.1 - Data file conversion for old closed valves
      LossType = 0                             'V6.0.1 - Data file conversion for old closed valves
      FullOpenLoss = 0                         'V6.0.1 - Data file conversion for old closed valves
      If ParentJctIndex > 0 Then
        JctObj(ParentJctIndex).Defined = False 'V6.0.1 - Data file conversion for old closed valves will now produce an error
      End If                                   'V6.0.1 - Data file conversion for old closed valves
    ElseIf LossType = -2 Then
      LossType = 0
      CvKvFromTable = 1
    End If
  End Sub

  ''' <summary>
  ''' With TerminateObject set, the data set at Index is dropped and nothing is reset. A new
  ''' CRawDataSet must be assigned before that index is parsed or added to again. Index must be 0, 1
  ''' or 2.
  ''' </summary>
  Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)

    If TerminateObject Then
      mvarTransientData(Index) = Nothing
      Exit Sub
    End If

    With mvarTransientData(Index)

      .ClearAllXYData()
      .ResetNumYGroups(1)

      .XUnits = ParameterData.PreferredUnits(GlobalMod.datatypeconstants.datatypeTime)
      .YUnits(1) = "None"
      If .NumYGroups = 2 Then
        .YUnits(2) = "None"
      End If

    End With

  End Sub

  Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)

    If EXE_Mode Then
      On Error Resume Next
    End If

    Dim ErrFlag As Integer

    With mvarTransientData(Index)
      ' The point is added to Y group 1, with Time as X. The returned flag is not passed back to
      ' the caller.
      ErrFlag = .AddXYData(Time, Trans, 1, -2, False)
    End With

  End Sub
  ''' <summary>
  ''' This maps the old ClosedType and ValveType pair to AlwaysControl and the failure actions. For
  ''' example, ClosedType 1 with a Gate valve (0) gives the default action, inlet 0 and outlet 1. A
  ''' ValveType outside 0 to 3 leaves the failure actions unchanged. ClosedType always ends as -2,
  ''' even for values no case matches.
  ''' </summary>
  Private Sub ChangeOldClosedTypeSetting()
    '*****************************************************************
    '*
    '* PROCEDURE:  ChangeOldClosedTypeSetting()
    '* PURPOSE:    Handles conversion of old closed valves in glitch to now or installed/controlling
    '                  settings

    '* rev history
    ' --- -------- ------- --------------------------------------------------------------------------
    '3.00 04/07/11 Ported from Version 2.1 for new cv data strucure input.

    '****************************************************************

    ' V6.0.1 - Conversion from the older data file

    If (ClosedType = -2) Then    'New and not needed
      'Conversion not needed
    Else

      Select Case ClosedType
        Case -1, 0, 1
          ' AlwaysControl is set only for ClosedType -1 to 2, and it is True only for 2.
          AlwaysControl = False
        Case 2
          AlwaysControl = True
      End Select

      Select Case ClosedType
        Case -1
          Select Case ValveType
            Case 0 'Gate
              UseDefaultFailureAction = False
              FailureActionInlet = 1
              FailureActionOutlet = 1
            Case 1 'Plug
              UseDefaultFailureAction = False
              FailureActionInlet = 1
              FailureActionOutlet = 1
            Case 2 'Control
              UseDefaultFailureAction = False
              FailureActionInlet = 1
              FailureActionOutlet = 0
            Case 3 'Gate/Sphere? V6.0.1
              UseDefaultFailureAction = True
              FailureActionInlet = 0
              FailureActionOutlet = 0
          End Select

        Case 0
          Select Case ValveType
            Case 0 'Gate
              UseDefaultFailureAction = False
              FailureActionInlet = 0
              FailureActionOutlet = 0
            Case 1 'Plug
              UseDefaultFailureAction = False
              FailureActionInlet = 0
              FailureActionOutlet = 0
            Case 2  'Control
              UseDefaultFailureAction = True
              FailureActionInlet = 0
              FailureActionOutlet = 0
            Case 3 'Gate/Sphere? V6.0.1
              UseDefaultFailureAction = True
              FailureActionInlet = 0
              FailureActionOutlet = 0
          End Select

        Case 1, 2
          Select Case ValveType
            Case 0 'Gate
              UseDefaultFailureAction = True
              FailureActionInlet = 0
              FailureActionOutlet = 1
            Case 1 'Plug
              UseDefaultFailureAction = True
              FailureActionInlet = 1
              FailureActionOutlet = 0
            Case 2  'Control
              UseDefaultFailureAction = True
              FailureActionInlet = 0
              FailureActionOutlet = 0
            Case 3 'Gate/Sphere? V6.0.1
              UseDefaultFailureAction = True
              FailureActionInlet = 0
              FailureActionOutlet = 0
          End Select
      End Select


      'Reset to new and not needed
      ClosedType = -2

    End If

  End Sub

  ''' <summary>
  ''' With the default action on, Gate gives inlet 0 and outlet 1, Plug gives inlet 1 and outlet 0,
  ''' and Control gives 0 and 0. ValveType 3 is not listed, so its values stay as read. With the
  ''' default off, -1 on either side becomes 0.
  ''' </summary>
  Private Sub SetDefaultFailureActions()
    '*****************************************************************
    '*
    '* PROCEDURE:  SetDefaultFailureActions()
    '* PURPOSE:    Converts the old -1's to 0's
    '*
    '* INPUTS:
    '*   Variable            Description
    '*   --------            -------------------------------------------------------------
    '*    none
    '* OUTPUTS:
    '*   Variable            Description
    '*   --------            -------------------------------------------------------------
    '*    none
    '* CALLS TO:
    '*   Called Sub()              Module
    '*   ----------------------------------------------------------------------------
    '    none
    '*
    '* rev history
    ' --- -------- ------- --------------------------------------------------------------------------
    '3.00 04/07/11 Ported from Version 2.1 for new cv data strucure input.

    '****************************************************************



    If UseDefaultFailureAction Then
      Select Case ValveType
        Case 0 'Gate
          FailureActionInlet = 0
          FailureActionOutlet = 1
        Case 1 'Plug
          FailureActionInlet = 1
          FailureActionOutlet = 0
        Case 2  'Control
          FailureActionInlet = 0
          FailureActionOutlet = 0
      End Select

    Else
      If FailureActionInlet = -1 Then
        FailureActionInlet = 0
      End If
      If FailureActionOutlet = -1 Then
        FailureActionOutlet = 0
      End If

    End If

  End Sub

  ''' <summary>
  ''' The list is 1-based. ReDim(1) gives slots 0 and 1, and slot 0 is never used.
  ''' </summary>
  Public Sub ClearConstraints()


    mvarNumConstraints = 0
    ReDim mvarConstraintName(1)
  End Sub

  Public Sub AddConstraint(ByRef Name As String)
    '*****************************************************************
    '*
    '* PROCEDURE:  AddConstraint()
    '* PURPOSE:    Adds another Constraint name to the mvarConstraint array
    '*
    '* INPUTS:
    '*   Variable            Description
    '*   --------            -------------------------------------------------------------
    '*   Name                string - name of constraint
    '* OUTPUTS:
    '*   Variable            Description
    '*   --------            -------------------------------------------------------------
    '*    none 
    '*
    '* rev history
    ' --- -------- ------- --------------------------------------------------------------------------
    '1.00 02/23/03 First revision for pss
    '****************************************************************

    If EXE_Mode Then
      On Error Resume Next
    End If

    ' The empty test runs on the untrimmed name, so a name of only spaces is stored as an empty
    ' string.
    If Len(Name) = 0 Then Exit Sub
    mvarNumConstraints = mvarNumConstraints + 1
    ' The array grows by one slot per added name. Index mvarNumConstraints is always the last
    ' name.
    ReDim Preserve mvarConstraintName(mvarNumConstraints)
    mvarConstraintName(mvarNumConstraints) = Trim(Name)

  End Sub


  ''' <summary>
  ''' The entry at Index is replaced by the last one, so order is not kept. For example, deleting 1
  ''' from A, B, C leaves C, B. Index must be between 1 and the current count.
  ''' </summary>
  Public Sub DeleteConstraint(ByRef Index As Integer)
    '*****************************************************************
    '*
    '* PROCEDURE:  DeleteConstraint()
    '* PURPOSE:    Removes a constraint name from mvarConstraintName array
    '*
    '* INPUTS:
    '*   Variable            Description
    '*   --------            -------------------------------------------------------------
    '*   Index               integer - index to Constraint array
    '* OUTPUTS:
    '*   Variable            Description
    '*   --------            -------------------------------------------------------------
    '*    none
    '*
    '* rev history
    ' --- -------- ------- --------------------------------------------------------------------------
    '1.00 02/23/03 First revision of pss
    '****************************************************************

    If EXE_Mode Then
      On Error Resume Next
    End If

    mvarConstraintName(Index) = mvarConstraintName(mvarNumConstraints)
    mvarNumConstraints = mvarNumConstraints - 1

    If mvarNumConstraints > 0 Then
      ReDim Preserve mvarConstraintName(mvarNumConstraints)
    Else
      ' When the last name is removed, the array goes back to the same two-slot state that
      ' ClearConstraints leaves.
      ReDim mvarConstraintName(1)
    End If
  End Sub


  Private Sub Class_Initialize_Renamed()
    JctTypeName = JunctionTypeText(9)
    mvarMaxNumPipes = 2
    mvarNumMDParameters = 0
    JctTypeVerNum = 8
  End Sub

  Public Sub New()
    MyBase.New()
    ' Each event array starts with the two slots 0 and 1, as ParseJctTypeData reads them.
    ReDim mvarTransientData(1)
    ReDim mvarRepeatTransient(1)
    ReDim mvarEventParameter(1)
    ReDim mvarEventOperator(1)
    ReDim mvarEventValue(1)
    ReDim mvarEventValueUnits(1)
    ReDim mvarEventFirstLocation(1)
    ReDim mvarEventFirstObject(1)
    ReDim mvarEventSecondLocation(1)
    ReDim mvarEventSecondObject(1)
    ReDim mvarEventFirstObjectIndex(1)
    ReDim mvarEventSecondObjectIndex(1)
    Class_Initialize_Renamed()
  End Sub

  ''' <summary>
  ''' JctName, MaxNumPipes and SpcCond are outputs written through ByRef, not inputs. This also
  ''' creates the open-percent and transient data sets that ParseJctTypeData needs.
  ''' </summary>
  Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
    '*****************************************************************
    '*
    '* PROCEDURE:  InitializeJctType()
    '* PURPOSE:    Initializes the junction type's data and property values
    '* INPUTS:
    '*   Variable            Description
    '*   --------            -------------------------------------------------------------
    '*    none
    '* OUTPUTS:
    '*   Variable            Description
    '*   --------            -------------------------------------------------------------
    '*      JctName           Name of the junction type
    '*      MaxNumPipes?      Maximum number of pipes this junction type allows
    '*      SpcCond?          Boolean allows special condition
    '* CALLED FROM:
    '*   Calling Sub()                                           Module
    '*   --------------------------------------------------------------------------
    'MODULE.CODEBASE.           Function InitializeJunctionTypes() As Integer
    '* rev history
    ' --- -------- ------- --------------------------------------------------------------------------
    '1.00 02/23/03 First revision
    '****************************************************************

    If EXE_Mode Then
      On Error Resume Next
    End If

    JctName = JctTypeName

    MaxNumPipes = mvarMaxNumPipes
    SpcCond = 0

    ValveType = 0
    ControlType = ParameterData.PressureType
    Stagnation = 1
    ControlValue = 0
    ControlUnits = "None"
    RemoteJct = 0
    RemoteJctInOut = 1
    CurveFitType = 1
    ' -2 marks the closed type as already in the current form, so ParseJctTypeData skips
    ' ChangeOldClosedTypeSetting for it.
    ClosedType = -2
    AlwaysControl = True
    UseDefaultFailureAction = True
    FailureActionInlet = 0
    FailureActionOutlet = 0
    ValveState = 0
    LossType = -1
    CvKvFromTable = 0
    FullOpenLoss = 0
    FullOpenXt = 0
    IDUnits = "None"
    FD = 0
    FL = 0
    ID = 0

    OverrideFunction = GlobalMod.cvoverrideFunctionEnum.cvoverrideFunctionNone
    OverrideType = ParameterData.PressureType
    ' This copies the Stagnation value set just above, which is 1.
    OverrideStagnation = Stagnation
    OverrideValue = 0
    OverrideUnits = "None"
    OverrideState = GlobalMod.cvoverrideStateEnum.cvoverrideStateNormal

    mvarOpenPctInfo = New CRawDataSet
    With mvarOpenPctInfo
      ' Open-percent data holds three Y groups, while each transient set holds one.
      .ResetNumYGroups(3)
      .XUnits = "None"
      .YUnits(1) = "None"
      .YUnits(2) = "None"
      .YUnits(3) = "None"
    End With

    mvarOptimizeFlag = 0
    CVListName = "None"
    LinkData = 0
    Call ClearConstraints()
    JctCostDBDesc = "NA"

    Dim i As Integer
    ' There are three transient sets, indices 0 to 2, matching ParseJctTypeData: open percent, FD
    ' and FL.
    For i = 0 To 2
      mvarTransientData(i) = New CRawDataSet
      With mvarTransientData(i)
        .ResetNumYGroups(1)

        .XUnits = ParameterData.PreferredUnits(GlobalMod.datatypeconstants.datatypeTime)
        .YUnits(1) = "None"
        If .NumYGroups = 2 Then
          .YUnits(2) = "None"
        End If

      End With
    Next i

    For i = 0 To 1

      ' -1 marks an event slot as unset.
      mvarEventParameter(i) = -1
      mvarEventOperator(i) = -1
      mvarEventValueUnits(i) = "None"
      mvarEventFirstLocation(i) = -1
      mvarEventFirstObject(i) = -1
      mvarEventSecondLocation(i) = -1
      mvarEventSecondObject(i) = -1

    Next i

    PctDependentValues = 0
    PctDependentValuesFailure = 0
    TransientSpecialCondition = 0
    mvarRepeatTransient(0) = 0
    mvarRepeatTransient(1) = 0
    AbsoluteTime = 0

    JctHasPipeValues = False
    JctHasRestrictedArea = False
    JctHasConstraints = True
    JctHasEvents = True
    JctHasCostData = True
    JctSupportsSpecialCondition = True
    JctSupportsTransientData = True
    JctSupportsTransientDataInOutfile = False
    JctSupportsReferencePressure = False
    JctDirectionalType = True
    NumTransientOutput = 0
    NumTransientDataTypes = 0
    ' There is one 1-based rate point, in arrays with slots 0 and 1. It runs from 100 percent to 0
    ' percent, with both rates left at zero.
    NumberofRateDataPoints = 1
    ReDim FromRatePercent(NumberofRateDataPoints)
    ReDim ToRatePercent(NumberofRateDataPoints)
    ReDim MaxUserClosingRate(NumberofRateDataPoints)
    ReDim MaxUserOpeningRate(NumberofRateDataPoints)
    FromRatePercent(1) = 100
    ToRatePercent(1) = 0
    ApplyClosingRate = False
    ApplyOpeningRate = False

  End Sub

  Public Sub ClearAllJctTypeMDParams()

    If EXE_Mode Then
      On Error Resume Next
    End If

    mvarNumMDParameters = 0
    ' ReDim(1) leaves two slots after clearing, the same way ClearConstraints leaves the
    ' constraint list.
    ReDim mvarMDParameters(1)

  End Sub

#End Region

End Class
