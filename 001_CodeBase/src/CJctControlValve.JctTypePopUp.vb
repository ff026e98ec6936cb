' Writes, summarizes, copies and checks the type-specific settings of a control valve junction.
' BuildJctTypeData joins the valve's fields into one string in a fixed order, and the
' CustomJctDataOnly flag drops the optimization, event, transient and failure-data sections.
' FillJctTypePopUp turns the same fields into readable lines, and TypeFlag 2 adds lines that are
' otherwise shown only when a setting is not at its default. CopyJctTypeFrom takes the settings
' from another junction, but only one whose JctType is 9. JctConnectionsOK and JctPropertiesOK
' each append entries to the shared mvarPropDefString and mvarPropDefStatus arrays and only ever
' advance mvarNumPropDefs, so repeated calls keep adding entries.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class CJctControlValve

    ' = 0 Pressure Reducing Valve
    ' = 1 Pressure Sustaining Valve
    ' = 2 Flow Control Valve
    ' = 3 Pressure Drop Control Valve

    '**************** Stagnation = 0=use stagnation pressure, = 1= use static pressure ****

    'Variables used in specifying control by remote pressure

    'Variables to specify action in case of closure

    'Variables to define how loss through fully open valve is specified
    ' = -1   No loss when fully open
    ' = 0    Cv
    ' = 7    Kv
    ' = 1    Kf (deprecated)
    'Note that mvarTransientData(0)=first transient data, =1 second transient data and =2 failure data

    'The following variables are used to determine the percent open to assign to the valve.
    '       flow setting, otherwise =0 - pof fCV is controlling, open always (this does not work very well)
    '     this is specified on the percent open datasets

    'Override Variables
    'Variables to specify override for a valve

    ' this variable holds the name of the control valve list (if it exists) to which the control valve is linked

    'Link information for control valve lists

    'Control Valve Costing Info

    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        'Build Junction data string for inclusion in COMPDATA file for the specific JunctionDataure
        If EXE_Mode Then On Error Resume Next
        ' Each field is added with a leading comma, so the result starts with a comma and can be
        ' appended straight after other comma-separated data. A field's meaning comes only from
        ' its position, so a reader must take the fields in exactly this order, and moving or
        ' inserting one shifts every later field.
        Dim JctToFileBuilder As String
        Dim IPtr As Integer

        JctToFileBuilder = ""
        ' Numeric and flag fields go through ToSTR and then CDecimalWrite. Unit strings are only
        ' trimmed, and free-text names are passed through CommonStrings.RemoveFluidComma instead.
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(ValveType))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(ControlType))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Stagnation))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(ControlValue))
        JctToFileBuilder = JctToFileBuilder & "," & Trim(ControlUnits)
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(RemoteJct))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(RemoteJctInOut))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(ClosedType))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(ValveState))

        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(LossType))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR((FullOpenLoss)))

        ' The open-percent data set writes its own variable-length block, so where every later
        ' field sits depends on how much that set writes.
        JctToFileBuilder = JctToFileBuilder & "," & mvarOpenPctInfo.BuildDataSetData(True)
        ' In custom mode this block is skipped along with two later ones, so a custom string and a
        ' full string have different layouts and can't be read the same way.
        If Not CustomJctDataOnly Then
            JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(mvarOptimizeFlag))
            JctToFileBuilder = JctToFileBuilder & "," & CommonStrings.RemoveFluidComma(CVListName)
            JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(LinkData))
            'Build # constraints
            JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.mvarNumConstraints))
            For IPtr = 1 To mvarNumConstraints
                JctToFileBuilder = JctToFileBuilder & "," & CommonStrings.RemoveFluidComma(mvarConstraintName(IPtr))
            Next IPtr


            'Build Valve Optimization info
            JctToFileBuilder = JctToFileBuilder & "," & CommonStrings.RemoveFluidComma(Me.JctCostDBDesc)

        End If
        ' AlwaysControl and UseDefaultFailureAction are written with CBooleanWrite rather than
        ' CDecimalWrite.
        JctToFileBuilder = JctToFileBuilder & "," & CBooleanWrite(CType(ToSTR(AlwaysControl), Boolean))
        JctToFileBuilder = JctToFileBuilder & "," & CBooleanWrite(CType(ToSTR(UseDefaultFailureAction), Boolean))

        ' The failure actions are written in both modes, unlike the sections guarded by
        ' CustomJctDataOnly around them.
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(FailureActionInlet))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(FailureActionOutlet))
        If Not CustomJctDataOnly Then
            JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(PctDependentValues))

            JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.TransientSpecialCondition))

            ' Indices 0 and 1 hold the repeat flags for the first and second transient data sets.
            JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(mvarRepeatTransient(0)))
            JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(mvarRepeatTransient(1)))

            JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.AbsoluteTime))
            'Not really used, included to satisfy limitations imposed by UI
            'PD pipe does not use this one either
            For IPtr = 0 To 1
                ' Both event slots are written whether or not they are defined, eight fields each,
                ' so this part always adds sixteen fields in full mode.
                JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.mvarEventParameter(IPtr)))
                JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.mvarEventOperator(IPtr)))
                JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.mvarEventValue(IPtr)))
                JctToFileBuilder = JctToFileBuilder & "," & Trim(Me.mvarEventValueUnits(IPtr))
                JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.mvarEventFirstLocation(IPtr)))
                JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.mvarEventFirstObject(IPtr)))
                JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.mvarEventSecondLocation(IPtr)))
                JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.mvarEventSecondObject(IPtr)))
            Next IPtr
            ' Transient sets 0 and 1 are written here. Set 2 is written later, after the diameter
            ' fields and only in full mode, so the three sets are not next to each other in the
            ' string.
            JctToFileBuilder = JctToFileBuilder & "," & mvarTransientData(0).BuildDataSetData(True)
            JctToFileBuilder = JctToFileBuilder & "," & mvarTransientData(1).BuildDataSetData(True)
        End If
        ' Xt, FD, FL and the valve diameter with its units are written in both modes.
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(FullOpenXt))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(FD))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(FL))

        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.ID))
        JctToFileBuilder = JctToFileBuilder & "," & Trim(Me.IDUnits)


        If Not CustomJctDataOnly Then
            JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(PctDependentValuesFailure))
            JctToFileBuilder = JctToFileBuilder & "," & mvarTransientData(2).BuildDataSetData(True)
        End If
        ' OverrideFunction is an enum, so it is cast to Integer before being written as a number.
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(CInt(Me.OverrideFunction)))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(OverrideType))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(OverrideStagnation))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(OverrideValue))
        JctToFileBuilder = JctToFileBuilder & "," & Trim(OverrideUnits)
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(OverrideAtSteady))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(CvKvFromTable))

        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.ApplyClosingRate))
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.ApplyOpeningRate))
        ' The point count comes first, then four fields per point in the order from-percent,
        ' to-percent, closing rate, opening rate. For example, a count of 2 adds eight more
        ' fields, and a count of 0 adds none.
        JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.NumberofRateDataPoints))

        For IPtr = 1 To NumberofRateDataPoints
            JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.FromRatePercent(IPtr)))
            JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.ToRatePercent(IPtr)))
            JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.MaxUserClosingRate(IPtr)))
            JctToFileBuilder = JctToFileBuilder & "," & CDecimalWrite(ToSTR(Me.MaxUserOpeningRate(IPtr)))
        Next

        BuildJctTypeData = JctToFileBuilder
    End Function


    ''' <summary>
    ''' Returns the line array itself, with no declared type. The number of valid lines is passed
    ''' back through NumJctTypePopUpLines, not through the array's size.
    ''' </summary>
    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon)
        ' In EXE mode a failing statement is skipped and the method goes on with the next line, so
        ' a line whose text could not be built is left out or left partly filled.
        If EXE_Mode Then On Error Resume Next
        Dim TmpStr As String
        Dim JunctionStringMax As Integer
        Dim TmpPopUp() As String 'Variable to hold the JunctionData data for the pop-up display

        Dim NumElements As Integer

        TmpStr = "Unspecified"

        ' The array has slots 0 to 30. NumElements is raised before each write, so lines sit in
        ' slots 1 to NumElements and slot 0 is never filled.
        JunctionStringMax = 30
        ReDim TmpPopUp(JunctionStringMax)
        NumElements = 0

        ' A special condition of 0 (none) is listed only in the full view, while failed closed (1)
        ' and failed open (2) are always listed.
        Select Case Parent.SpecialCondition
            Case 0
                If TypeFlag = 2 Then
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Special Condition: None"
                End If
            Case 1
                NumElements = NumElements + 1
                TmpPopUp(NumElements) = "Special Condition: Failed Closed"

            Case 2
                NumElements = NumElements + 1
                TmpPopUp(NumElements) = "Special Condition: Failed Open"
        End Select

        NumElements = NumElements + 1
        Select Case ValveType
            Case 0
                TmpPopUp(NumElements) = "Valve Type: Pressure Reducing (PRV)"
                ' The control setting line appears only when CommonStrings.UnitsExist accepts
                ' ControlUnits, so a setting without units is not shown.
                If CommonStrings.UnitsExist(ControlUnits) Then
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Control Pressure: " & ToSTR(ControlValue) & " " & ControlUnits
                    ' A Stagnation of 0 is labelled stagnation, and any other value is labelled
                    ' static.
                    If Stagnation = 0 Then
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & " (stagnation)"
                    Else
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & " (static)"
                    End If
                End If
            Case 1
                TmpPopUp(NumElements) = "Valve Type: Pressure Sustaining (PSV)"
                If CommonStrings.UnitsExist(ControlUnits) Then
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Control Pressure= " & ToSTR(ControlValue) & " " & ControlUnits
                    If Stagnation = 0 Then
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & " (stagnation)"
                    Else
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & " (static)"
                    End If
                End If
            Case 2
                TmpPopUp(NumElements) = "Valve Type: Flow Control (FCV)"
                If CommonStrings.UnitsExist(ControlUnits) Then
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Control Flow= " & ToSTR(ControlValue) & " " & ControlUnits
                End If
            Case 3
                TmpPopUp(NumElements) = "Valve Type: Pressure Drop Control (PDCV)"
                If CommonStrings.UnitsExist(ControlUnits) Then
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Control Pressure Drop= " & ToSTR(ControlValue) & " " & ControlUnits
                End If
        End Select

        ' A pressure drop control valve (type 3) gets no Always Control line and no action lines.
        If ValveType <> 3 Then
            If AlwaysControl Then
                NumElements = NumElements + 1
                TmpPopUp(NumElements) = "Always Control (add pressure if necessary): Yes"
            ElseIf TypeFlag = 2 Then
                NumElements = NumElements + 1
                TmpPopUp(NumElements) = "Always Control (add pressure if necessary): No"
            End If
            'Valve Action if Specs Cannot be Met
            Select Case ValveType
                Case 0 'PRV
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Action if Unachievable Upstream Pressure: "
                    ' For PRV and PSV, a failure action of 0 means Open Fully and any other value
                    ' means Close, checked separately for the inlet and the outlet.
                    If FailureActionInlet = 0 Then
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & "Open Fully"
                    Else
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & "Close"
                    End If
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Action if Unachievable Downstream Pressure: "
                    If FailureActionOutlet = 0 Then
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & "Open Fully"
                    Else
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & "Close"
                    End If
                Case 1 'PSV
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Action if Unachievable Upstream Pressure: "
                    If FailureActionInlet = 0 Then
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & "Open Fully"
                    Else
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & "Close"
                    End If
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Action if Unachievable Downstream Pressure: "
                    If FailureActionOutlet = 0 Then
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & "Open Fully"
                    Else
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & "Close"
                    End If
                Case 2 ' FCV
                    ' e.g. To accomodate case that valve is intended to be mounted in the
                    ' middle of the pipe

                Case 3
            End Select
            ' A flow control valve shows a single insufficient-pressure action, taken only from
            ' FailureActionInlet; FailureActionOutlet is not shown for it.
            Select Case ValveType
                Case 2
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Action if Insufficient Pressure: "
                    If FailureActionInlet = 0 Then
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & "Open Fully"
                    Else
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & "Close"
                    End If
            End Select
        End If

        'Loss Type When Fully Open
        NumElements = NumElements + 1
        ' A LossType of -1 means no loss, 0 means Cv and 7 means Kv. Any other value, including 1,
        ' falls through to the plain K label.
        If LossType = -1 Then
            'EPS FIX
            TmpPopUp(NumElements) = "No Loss When Fully Open"
        ElseIf LossType = 0 Then

            'Modification 12/08/05 for Cv/Kv
            If CvKvFromTable = 0 Then
                ' A nonzero CvKvFromTable only changes the label to "from Table"; the value shown
                ' is still FullOpenLoss.
                TmpPopUp(NumElements) = "Full Open Cv= " & ToSTR(FullOpenLoss)
            Else
                TmpPopUp(NumElements) = "Full Open Cv from Table = " & ToSTR(FullOpenLoss)
            End If

            ' Xt is shown only for Cv and Kv losses and only in the full view.
            If TypeFlag = 2 Then
                NumElements = NumElements + 1
                TmpPopUp(NumElements) = "Xt= " & ToSTR(FullOpenXt)
            End If

        ElseIf LossType = 7 Then

            If CvKvFromTable = 0 Then
                TmpPopUp(NumElements) = "Full Open Kv= " & ToSTR(FullOpenLoss)
            Else
                TmpPopUp(NumElements) = "Full Open Kv from Table = " & ToSTR(FullOpenLoss)
            End If

            If TypeFlag = 2 Then
                NumElements = NumElements + 1
                TmpPopUp(NumElements) = "Xt= " & ToSTR(FullOpenXt)
            End If

        Else
            TmpPopUp(NumElements) = "Full Open K= " & ToSTR(FullOpenLoss)

        End If
        'End Modification 12/08/05 for Cv/Kv

        If TypeFlag = 2 Then
            ' The diameter line needs both the full view and diameter units that UnitsExist
            ' accepts.
            If CommonStrings.UnitsExist(IDUnits) Then
                NumElements = NumElements + 1
                TmpPopUp(NumElements) = "Valve Diameter= " & ToSTR(ID) & " " & Me.IDUnits
            End If
        End If


        If TypeFlag = 2 Then
            NumElements = NumElements + 1
            ' Only a heading is added here; the open-percent values themselves are not listed.
            TmpPopUp(NumElements) = "Open Percentages"
        End If

        ' Event and transient lines are added only when ShowTransientFeatures returns True.
        If ShowTransientFeatures() Then

            ' A negative event parameter means the event is undefined. Outside the full view, this
            ' block is entered only when AbsoluteTime is at least 1 and at least one of the two
            ' event parameters is zero or more.
            If TypeFlag = 2 Or (AbsoluteTime >= 1 And (mvarEventParameter(0) >= 0 Or mvarEventParameter(1) >= 0)) Then
                NumElements = NumElements + 1
                If mvarEventParameter(0) < 0 Then
                    'Parameter not associated with an event."
                    If TypeFlag = 2 Then
                        TmpPopUp(NumElements) = "First Event Undefined"
                    End If
                Else
                    TmpPopUp(NumElements) = "First Event Defined " & CommonStrings.AddParen(JUNCTION.GetEventText(Me.EventParameter(0), False), False)
                End If
                ' A second event line is added only when AbsoluteTime is 2 or 3 (dual events) or
                ' in the full view.
                If AbsoluteTime >= 2 Or TypeFlag = 2 Then
                    NumElements = NumElements + 1
                    If mvarEventParameter(1) < 0 Then
                        'Parameter not associated with an event."
                        If TypeFlag = 2 Then
                            TmpPopUp(NumElements) = "Second Event Undefined"
                        End If
                    Else
                        TmpPopUp(NumElements) = "Second Event Defined " & CommonStrings.AddParen(JUNCTION.GetEventText(Me.EventParameter(1), False), False)
                    End If
                End If
            End If

            ' The transient block appears if any of the three transient sets reports
            ' YDataVaries(1), or in the full view. A first set that doesn't vary is shown as "=
            ' None".
            If mvarTransientData(0).YDataVaries(1) Or mvarTransientData(1).YDataVaries(1) Or mvarTransientData(2).YDataVaries(1) Or TypeFlag = 2 Then
                NumElements = NumElements + 1

                ' AbsoluteTime 0 to 3 maps to start time, single event, cyclic dual events and
                ' sequential dual events. Other values add a counted line with no text.
                Select Case AbsoluteTime
                    Case 0
                        TmpPopUp(NumElements) = "Transient Initiation: Start Time"
                    Case 1
                        TmpPopUp(NumElements) = "Transient Initiation: Single Event"
                    Case 2
                        TmpPopUp(NumElements) = "Transient Initiation: Cyclic Dual Events"
                    Case 3
                        TmpPopUp(NumElements) = "Transient Initiation: Sequential Dual Events"
                End Select

                NumElements = NumElements + 1
                TmpPopUp(NumElements) = "First Transient Data"
                If Not mvarTransientData(0).YDataVaries(1) Then
                    TmpPopUp(NumElements) = TmpPopUp(NumElements) & " = None"
                End If

                If AbsoluteTime >= 2 Or TypeFlag = 2 Then
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Second Transient Data"
                    If Not mvarTransientData(1).YDataVaries(1) Then
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & " = None"
                    End If
                End If

                If TypeFlag = 2 Then
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Repeat Transient= "
                    ' The repeat flags are combined with Or, so Yes is shown if either transient
                    ' repeats.
                    If (mvarRepeatTransient(0) Or mvarRepeatTransient(1)) Then
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & "Yes"
                    Else
                        TmpPopUp(NumElements) = TmpPopUp(NumElements) & "No"
                    End If
                End If

                ' A transient special condition of 1 (ignore data) is always listed, while 0 is
                ' listed only in the full view.
                Select Case TransientSpecialCondition
                    Case 0
                        If TypeFlag = 2 Then
                            NumElements = NumElements + 1
                            TmpPopUp(NumElements) = "Transient Special Condition: None"
                        End If
                    Case 1
                        NumElements = NumElements + 1
                        TmpPopUp(NumElements) = "Transient Special Condition: Ignore Data"
                End Select
            End If
        End If

        ' Sizing info takes priority. The cost-report lines are used only when no automated sizing
        ' is in use anywhere and Optimization.ShowFullCostInfo is set.
        If IsAutomatedSizingUsedAny() Then
            ' An optimize flag of 5 shows Sized, 3 shows cost used in sizing, 2 shows cost report
            ' only, and any other value shows None.
            Select Case mvarOptimizeFlag
                Case 5
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Sizing Level= Sized"
                Case 2, 3 'sizing level = cost? why
                    NumElements = NumElements + 1
                    If mvarOptimizeFlag = 3 Then
                        TmpPopUp(NumElements) = "Sizing Level= Cost Used in Sizing"
                    Else
                        TmpPopUp(NumElements) = "Sizing Level= Cost Report Only"
                    End If
                Case Else
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Sizing Level= None"
            End Select
            NumElements = NumElements + 1
            TmpPopUp(NumElements) = "# Constraints= " & ToSTR(mvarNumConstraints)
            ' A constraint's name is added only when there is exactly one; with two or more, only
            ' the count is shown.
            If NumConstraints = 1 Then
                TmpPopUp(NumElements) = TmpPopUp(NumElements) & " (" & mvarConstraintName(1) & ")"
            End If
        ElseIf Optimization.ShowFullCostInfo Then
            ' Without sizing, only an optimize flag of 2 counts as a cost report; 3 and 5 show Not
            ' Included.
            Select Case mvarOptimizeFlag
                Case 2
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Cost Report= Included"
                Case Else
                    NumElements = NumElements + 1
                    TmpPopUp(NumElements) = "Cost Report= Not Included"
            End Select
        End If

        ' This is stored so callers can tell how many of the returned slots hold lines.
        NumJctTypePopUpLines = NumElements
        FillJctTypePopUp = TmpPopUp
    End Function

    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon)
        If EXE_Mode Then On Error Resume Next
        Dim IPtr As Integer

        ' Only a source junction whose JctType is 9 is copied from; any other type returns without
        ' changing this valve.
        If OtherJct.JctType <> 9 Then Exit Sub
        With OtherJct.JControlValve
            ValveType = .ValveType
            ControlType = .ControlType
            Stagnation = .Stagnation
            ControlValue = .ControlValue
            ControlUnits = .ControlUnits

            RemoteJct = .RemoteJct
            RemoteJctInOut = .RemoteJctInOut
            ClosedType = .ClosedType

            AlwaysControl = .AlwaysControl

            UseDefaultFailureAction = .UseDefaultFailureAction
            ' The defaults are applied after UseDefaultFailureAction is copied, and then the
            ' source's explicit inlet and outlet actions overwrite them. If the steps were
            ' swapped, the defaults would replace the copied values.
            Me.SetDefaultFailureActions()

            FailureActionInlet = .FailureActionInlet
            FailureActionOutlet = .FailureActionOutlet

            ValveState = .ValveState

            LossType = .LossType
            CvKvFromTable = .CvKvFromTable
            FullOpenLoss = .FullOpenLoss
            FullOpenXt = .FullOpenXt
            ID = .ID
            IDUnits = .IDUnits

            FD = .FD
            FL = .FL

            ' The open-percent data is cleared first so CopyMeFrom starts from an empty set and no
            ' old entries remain.
            Me.ClearAllOpenPctData(False)

            mvarOpenPctInfo.CopyMeFrom(.OpenPctInfo)

            ' The optimization settings, which include what BuildJctTypeData writes from
            ' mvarOptimizeFlag and the constraints, are copied by CopyOptimizationData instead of
            ' being assigned here.
            Me.CopyOptimizationData(OtherJct.JControlValve) 'Reason code should not be needed

            PctDependentValues = .PctDependentValues
            PctDependentValuesFailure = .PctDependentValuesFailure

            TransientSpecialCondition = .TransientSpecialCondition

            RepeatTransient(0) = .RepeatTransient(0)
            RepeatTransient(1) = .RepeatTransient(1)

            AbsoluteTime = .AbsoluteTime
            ' Both event slots are copied element by element into the backing arrays, so this
            ' valve does not share array objects with the source.
            For IPtr = 0 To 1
                mvarEventParameter(IPtr) = .EventParameter(IPtr)
                mvarEventOperator(IPtr) = .EventOperator(IPtr)
                mvarEventValue(IPtr) = .EventValue(IPtr)
                mvarEventValueUnits(IPtr) = .EventValueUnits(IPtr)
                mvarEventFirstLocation(IPtr) = .EventFirstLocation(IPtr)
                mvarEventFirstObject(IPtr) = .EventFirstObject(IPtr)
                mvarEventSecondLocation(IPtr) = .EventSecondLocation(IPtr)
                mvarEventSecondObject(IPtr) = .EventSecondObject(IPtr)
            Next IPtr
            ' Each of the three transient sets (first, second and failure) is cleared before
            ' copying, for the same reason as the open-percent data.
            For IPtr = 0 To 2
                Me.ClearAllTransientData(IPtr, False)
                mvarTransientData(IPtr).CopyMeFrom(.TransientData(IPtr))
            Next IPtr

            OverrideFunction = .OverrideFunction
            OverrideType = .OverrideType
            OverrideStagnation = .OverrideStagnation
            OverrideValue = .OverrideValue
            OverrideUnits = .OverrideUnits
            OverrideAtSteady = .OverrideAtSteady
        End With
    End Sub

    ' returns true if Junction has appropriate number of elements
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        ' Each check below can only change the result from True to False, so every failing rule is
        ' applied, not just the first.
        Dim Result As Boolean 'Variable to set to return the value of a function

        Result = True 'Initialize result to true; set to false if error found
        ' A control valve must connect exactly two pipes.
        If Parent.NumberOfPipes <> 2 Then Result = False
        ' The two pipe numbers must have opposite signs. For example, 5 and -7 give 1 + (-1) = 0
        ' and pass, while 5 and 7 give 2 and fail. Two zeros also sum to 0, which is why the next
        ' check is needed.
        If Math.Sign(Parent.PipeNumber(1)) + Math.Sign(Parent.PipeNumber(2)) <> 0 Then Result = False
        If Parent.PipeNumber(1) = 0 Then Result = False
        ' NumJctTypePipes is set to the parent's pipe count whether or not the checks passed.
        If NumJctTypePipes <> Parent.NumberOfPipes Then
            NumJctTypePipes = Parent.NumberOfPipes
        End If

        ' One "Pipe Connections" entry is appended per call, with status 1 for pass and 0 for
        ' fail.
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"

        If Result Then
            mvarPropDefStatus(mvarNumPropDefs) = 1
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 0
        End If

        JctConnectionsOK = Result
    End Function

    ' this returns a boolean indicating whether this junction has all the properties correctly defined needed by the TM/SIF file
    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
        Dim tmpLocal As Boolean
        Dim Result As Boolean

        Result = True

        ' A control setting counts as defined when its units pass UnitsExist.
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Control Setting"
        If Not CommonStrings.UnitsExist(ControlUnits) Then
            Result = False
            mvarPropDefStatus(mvarNumPropDefs) = 0
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 1
        End If

        ' For Cv (0) and Kv (7), both the loss value and Xt are checked. A zero loss is accepted
        ' only for a pressure drop control valve (type 3), but a zero Xt fails for every valve
        ' type.
        If LossType = 0 Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Loss Value"
            If FullOpenLoss = 0 And (ValveType <> 3) Then
                Result = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If

            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Full Open Xt"
            If FullOpenXt = 0 Then
                Result = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        ElseIf LossType = 7 Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Loss Value"
            If FullOpenLoss = 0 And (ValveType <> 3) Then
                Result = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If

            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Full Open Xt"
            If FullOpenXt = 0 Then
                Result = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        ElseIf LossType = 1 Then
            ' A LossType of 1 checks only the loss value, and -1 adds no loss entries.
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Loss Value"
            If FullOpenLoss = 0 And (ValveType <> 3) Then
                Result = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If

        End If


        ' Event values are checked only for event-based starts and only when EventParameterType is
        ' 2 or less. For example, AbsoluteTime 1 adds an "Event Value" entry, while AbsoluteTime 2
        ' adds "First Event Value" and then the second-event check.
        tmpLocal = (AbsoluteTime >= 1)
        If tmpLocal And EventParameterType(Me.EventParameter(0)) <= 2 Then
            If AbsoluteTime = 1 Then
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Event Value"
            Else
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "First Event Value"
            End If

            If Not CommonStrings.UnitsExist(EventValueUnits(0)) Then
                Result = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        tmpLocal = (AbsoluteTime >= 2)
        If tmpLocal And EventParameterType(Me.EventParameter(1)) <= 2 Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Second Event Value"

            If Not CommonStrings.UnitsExist(EventValueUnits(1)) Then
                Result = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        ' When any override function is set, missing override units make the whole check fail.
        If OverrideFunction <> cvoverrideFunctionEnum.cvoverrideFunctionNone Then
            If Not CommonStrings.UnitsExist(OverrideUnits) Then
                Result = False
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Override Function Information"
            End If
        End If

        JctPropertiesOK = Result
    End Function

End Class
