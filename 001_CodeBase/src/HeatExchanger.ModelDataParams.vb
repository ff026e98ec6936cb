Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports EGIS
Partial Friend Class HeatExchanger
#Region "Variable Declarations"

    ' ******************************************************************************************
    ' Type of Junctions
    ' ******************************************************************************************

    ' ******************************************************************************************
    ' ParentJctIndex variable used when saving transient data in a text format file
    ' ******************************************************************************************
    'Index 1 = 2nd flow temp time curve

#End Region
#Region "Methods"

    ' Purpose:     For Junctions - used to add the junction type specific multidisplay parameters to the multi-display
    '              Handles the column headers ONLY (OK - there are no type-specific parameters for Junctions that DO NOT HAVE column headers)
    '    Inputs:  LocalGrid - The multi-display grid - passed to so that necessary changes to grid columns can be made
    '             GridCol - An offset to the column number to be used by the calling program
    '             MDParam - The parameter to be added to the multi-display grid
    '    Output:  The grid's MDParam column header is set (as needed)
    ' Called By:
    '     Calls:  SetGridColAlignment
    ' Requires:   LoadMultiDisplayHeader (if a JctTypeSpecificMDHeader exists) OK - no type-specific parameters for Junctions that don't have column headers
    '  Revised:   1/23/02
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
        ' When EXE_Mode is set, a runtime error skips to the next statement. A failing grid call
        ' can then leave a header unset while GridCol still advances, so the caller's column count
        ' stays in step.
        If EXE_Mode Then On Error Resume Next

        With LocalGrid
            ' Each case must add exactly as many columns as the caller reserves for that
            ' parameter. Most measured values take two columns (value, then units); 104 takes four
            ' and 105 takes five.
            Select Case ParamNum

                Case 106    ' Heat exchanger type
                    ' GridCol is passed ByRef and moves one step per column written, so on return
                    ' it holds the last column this parameter used. For example, GridCol = 5 with
                    ' ParamNum 104 fills columns 6 to 9 and returns 9. A ParamNum with no case
                    ' here leaves GridCol and the grid unchanged.
                    GridCol = GridCol + 1           ' Next column to the right
                    .Col = GridCol                  ' Make this the current column
                    .Text = "Type"                  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 102    ' Loss model
                    GridCol = GridCol + 1           ' Next column to the right
                    .Col = GridCol                  ' Make this the current column
                    .Text = "Loss" & vbCrLf & "Model"   ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 103    ' Loss value
                    GridCol = GridCol + 1           ' Next column to the right
                    .Col = GridCol                  ' Make this the current column
                    .Text = "Loss" & vbCrLf & "Value"   ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 132    ' Reference density
                    GridCol = GridCol + 1           ' Next column to the right
                    .Col = GridCol                  ' Make this the current column
                    .Text = "Reference" & vbCrLf & "Density"    ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Reference" & vbCrLf & "Density Units"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 104    ' Curve fit parameters
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Independent" & vbCrLf & "Variable"     ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Ind. Variable" & vbCrLf & "Units"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Dependent" & vbCrLf & "Variable"       ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Dep. Variable" & vbCrLf & "Units"      ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 105    ' Polynomial constants
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Loss" & vbCrLf & "Constant a"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Loss" & vbCrLf & "Constant b"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Loss" & vbCrLf & "Constant c"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Loss" & vbCrLf & "Constant d"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Loss" & vbCrLf & "Constant e"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 115    ' Base area
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Base Area"                     ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Base Area" & vbCrLf & "Units" ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 107    ' Heat rate
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Heat Rate"                    ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Heat Rate" & vbCrLf & "Units" ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 108    ' Discharge temperature
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Discharge Temperature"                    ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Discharge Temperature" & vbCrLf & "Units"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 129    ' Heat rate variable
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Heat Rate" & vbCrLf & "Variable"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 127    ' Temperature rise
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Temperature Rise"                     ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Temperature Rise" & vbCrLf & "Units"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 128    ' Enthalpy rise
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Enthalpy Rise"                     ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Enthalpy Rise" & vbCrLf & "Units"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 112    ' Heat transfer area
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Heat Transfer" & vbCrLf & "Area"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Heat Transfer" & vbCrLf & "Area Units"     ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 113    ' Overall U
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Overall U"                 ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Overall U" & vbCrLf & "Units"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 109    ' 2nd flow rate
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "2nd Flow Rate"             ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "2nd Flow Rate" & vbCrLf & "Units"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 111    ' 2nd inlet temperature
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "2nd Inlet Temp"            ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "2nd Inlet Temp" & vbCrLf & "Units"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 110    ' 2nd specific heat
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "2nd Specific Heat"             ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "2nd Specific Heat" & vbCrLf & "Units"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 114    ' Design factor heat transfer
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Design Factor" & vbCrLf & "Heat Transfer"              ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 116    ' Sizing level
                    GridCol = GridCol + 1       ' The column number is one greater than the passed value, which is the column number for the column just left of this one
                    .Col = GridCol              ' Make this the current column
                    .Text = "Sizing" & vbCrLf & "Level" ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 118    ' Cost library
                    GridCol = GridCol + 1               ' Next column to the right
                    .Col = GridCol                      ' Make this the current column
                    .Text = "Jct. Cost" & vbCrLf & "Library"  ' Column header
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

            End Select
        End With
    End Sub

    Friend Sub GetJctTypeMDParamDictionary(ByRef LocalDictionary As Dictionary(Of Integer, String)) ' Revised 8/25/10
        If EXE_Mode Then On Error Resume Next

        With LocalDictionary
            ' Dictionary.Add throws on a key that is already present. Under EXE_Mode that error is
            ' skipped and the existing name is kept; otherwise the exception reaches the caller.
            ' The dictionary should therefore not already hold these keys.
            .Add(106, "Heat Exchanger Type")
            .Add(102, "Loss Model")
            .Add(103, "Loss Value")
            .Add(115, "Base Area")
            ' Reference density and the thermal parameters below are offered only when
            ' ComplexityLevel is below 100. At 100 or above they are left out of the dictionary
            ' entirely.
            If ComplexityLevel < 100 Then
                .Add(132, "Reference Density")
            End If
            .Add(104, "Curve Fit Parameters")                                ' Revised 8/25/10
            .Add(105, "Polynomial Constants")                              ' Revised 8/25/10

            If ComplexityLevel < 100 Then
                .Add(107, "Heat Rate")
                .Add(108, "Discharge Temperature")
                .Add(129, "Heat Rate Variable")
                .Add(127, "Temperature Rise")
                .Add(128, "Enthalpy Rise")
                .Add(112, "Heat Transfer Area")
                .Add(113, "Overall U")
                .Add(109, "2nd Flow Rate")
                .Add(111, "2nd Inlet Temperature")
                .Add(110, "2nd Specific Heat")
                .Add(114, "Design Factor Heat Transfer")
            End If

            ' Transient data parameters

            Dim AllowTransients As Boolean = True
            AllowTransients = XTSEnabled

            If AllowTransients Then
                ' Keys 133 to 140 and 101 have no case in LoadJctTypeMDHeader, so selecting them
                ' adds no column header there.
                .Add(133, "First Transient Data Exists")
                .Add(134, "Second Transient Data Exists")
                .Add(135, "Absolute Transient Data")
                .Add(136, "Transient Special Condition")
                .Add(137, "Repeat Transient")
                .Add(138, "Transient Start")
                .Add(139, "First Event")
                .Add(140, "Second Event")
            End If

            ' Automated Sizing Results
            If IsAutomatedSizingUsedAny() Then
                .Add(116, "Sizing Level")
                .Add(118, "Cost Library")
            End If

            ' Special Condition is added last and regardless of complexity, transient or sizing
            ' settings.
            .Add(101, "Special Condition")

        End With
    End Sub

    Friend Function JctTypeMDParamIsSelected(ByVal iMDParam As Integer) As Boolean
        ' A position of 0 means absent, because slot 0 of mvarMDParameters is never used.
        Return (MDParamIndex(iMDParam) > 0)
    End Function

    Friend Sub SelectJctTypeMDParamsInListBox(ByVal LocalList As AFTCheckedListBox)
        With LocalList
            For X As Integer = 0 To .AFTList.Count - 1
                ' Every item is set explicitly, so items that are not in the selected list are
                ' unchecked rather than left as they were.
                .SetItemChecked(X, JctTypeMDParamIsSelected(LocalList.AFTList(X).Value))
            Next X
        End With
    End Sub


    ' Purpose:     Used to select / deselect type-specific parameters in the multi-display
    '    Inputs:  Param - The parameter to be added or deleted
    '             Selected - Flag denoting whether the parameter is to be selected (True) or deselected (False)
    '    Output:  mvarNumMDParameters and mvarMDParameters(1 To total # of selected mult-display parameters)
    ' Called By:  Global Sub SetElementMDParam (called when settings are applied for the multi-display)
    '     Calls:  Function MDParamIndex
    ' Requires:
    '  Revised:   1/31/02
    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        If EXE_Mode Then On Error Resume Next

        Dim Loc As Integer
        Dim X As Integer

        Loc = MDParamIndex(Param)
        ' The Loc = 0 test keeps a parameter from being stored twice. Selecting an already
        ' selected parameter, or deselecting an absent one, changes nothing.
        If Selected And (Loc = 0) Then 'Selected Parameter is not in the list, so add it
            mvarNumMDParameters = mvarNumMDParameters + 1
            ' ReDim Preserve sets the upper bound to the new count and keeps existing entries, so
            ' the new parameter goes in the last slot.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And (Loc > 0) Then 'Deselected Parameter is in the list, so remove it
            ' Entries after the removed one shift left by one slot. For example, with 107, 108,
            ' 109 in slots 1 to 3, removing 108 (Loc = 2) moves 109 into slot 2; the count becomes
            ' 2 and slot 3 is dropped.
            For X = Loc + 1 To mvarNumMDParameters
                mvarMDParameters(X - 1) = mvarMDParameters(X)
            Next X
            mvarNumMDParameters = mvarNumMDParameters - 1
            ' When the count reaches 0, only the unused slot 0 remains.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If
    End Sub

    ' Purpose:     When this method is called, it is assumed that an element's ObjectList item is set so that
    '              GetCurrentElement returns an element object.
    ' Called By:   Function JctTypeMDParamIsSelected
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        ' Purpose Determine if the proposed junction type specific multi-display parameter has been selected
        ' Subs and Functions Called:    None

        If EXE_Mode Then On Error Resume Next

        Dim J As Integer

        J = 0
        ' With a count of 0 the loop does not run and 0 is returned. Only the first match is
        ' reported, which is enough because SetJctTypeMDParam never stores duplicates.
        For X As Integer = 1 To mvarNumMDParameters
            If mvarMDParameters(X) = Param Then
                J = X
                Exit For
            End If
        Next X
        MDParamIndex = J
    End Function

    ''' <summary>
    ''' Section heading used when heat exchanger data is written as a list.
    ''' </summary>
    Public Function GetCustomHeader() As String
        Return "[Heat Exchanger List]"
    End Function

#End Region
#Region "Transient Data Methods"
    Public Function GetTransientTextData() As String
        Dim ThisString As New StringBuilder
        Dim AbsoluteTimeEnd As Integer      'Last Absolute Event Index
        Dim X As Integer                    'Absolute Event Index
        Dim I As Integer                    'Loop Counter

        ' Both curves are read here, so mvarTransientData must have entries 0 and 1. When neither
        ' curve's first Y group varies, nothing is written and an empty string is returned.
        If mvarTransientData(0).YDataVaries(1) Or mvarTransientData(1).YDataVaries(1) Then
            ' ParentJctIndex must point at this junction's entry in JctObj for the heading to name
            ' the right junction.
            ThisString.Append(JctObj(ParentJctIndex).NumberAndName(True, 1, False) & " Transient Data:")
            If TransientSpecialCondition = 1 Then
                ThisString.Append(vbCrLf & vbTab & "Transient Special Condition set - transient data will be ignored")
            End If
            If PctDependentValues = 1 Then
                ThisString.Append(vbCrLf & vbTab & "Dependent values are a percent of steady-state values")
            End If

            ' By default only curve 0 is written. Curve 1 is written only for dual-event modes 2
            ' and 3, which raise AbsoluteTimeEnd to 1.
            AbsoluteTimeEnd = 0
            X = 0
            Select Case AbsoluteTime
                Case 0      'Time Dependent Transient Data
                    ThisString.Append(vbCrLf & vbTab & "Time Data")
                Case 1      'Absolute Data
                    ThisString.Append(vbCrLf & vbTab & "Single Event Transient Data")
                Case 2      'Cyclic Data First Loop
                    ThisString.Append(vbCrLf & vbTab & "First Event of Cyclic Dual Event Transient Data")
                    AbsoluteTimeEnd = 1
                Case 3      'Sequential Data First Loop
                    ThisString.Append(vbCrLf & vbTab & "First Event of Sequential Dual Event Transient Data")
                    AbsoluteTimeEnd = 1
            End Select

            'First Pass gets Absolute Data for the first (or only) Event
            For X = 0 To AbsoluteTimeEnd
                ' A curve whose data does not vary is skipped entirely, including its event lines
                ' and column headings.
                If mvarTransientData(X).YDataVaries(1) Then
                    If X = 1 Then
                        ' The extra line break leaves a blank line between the first and second
                        ' event blocks.
                        ThisString.Append(vbCrLf)
                        Select Case AbsoluteTime
                            Case 2      'Absolute Data - Second Loop
                                ThisString.Append(vbCrLf & vbTab & "Second Event of Cyclic Dual Event Transient Data")
                            Case 3      'Absolute Data - Second Loop
                                ThisString.Append(vbCrLf & vbTab & "Second Event of Sequential Dual Event Transient Data")
                        End Select
                    End If
                    ' Event lines are written only for event-based modes (AbsoluteTime 1 to 3).
                    ' Time data (mode 0) has no triggering event.
                    If AbsoluteTime >= 1 Then
                        ThisString.Append(vbCrLf & vbTab & "Event Parameter: " & GetEventText(mvarEventParameter(X), False))
                        'Location/Object of Cond/Valve/Pipe Event
                        Select Case EventParameterType(mvarEventParameter(X))
                            Case -1     ' Pipe Inlet or Outlet
                                ThisString.Append(vbCrLf & vbTab & "Event Location: Pipe " & ToSTR(mvarEventFirstObject(X)))
                                If mvarEventFirstLocation(X) = 1 Then
                                    ThisString.Append(" inlet")
                                Else
                                    ThisString.Append(" outlet")
                                End If
                            Case -2     ' Pipe decoupling (internode)
                                ThisString.Append(vbCrLf & vbTab & "Event First Location: Pipe " & ToSTR(mvarEventFirstObject(X)))
                                If mvarEventFirstLocation(X) = 1 Then
                                    ThisString.Append(" inlet")
                                Else
                                    ThisString.Append(" outlet")
                                End If
                                ThisString.Append(vbCrLf & vbTab & "Event Second Location: Pipe " & ToSTR(mvarEventSecondObject(X)))
                                If mvarEventSecondLocation(X) = 1 Then
                                    ThisString.Append(" inlet")
                                Else
                                    ThisString.Append(" outlet")
                                End If
                            Case 1, 2, 3        ' Junction Event
                                ThisString.Append(vbCrLf & vbTab & "Event Location: Junction " & ToSTR(mvarEventFirstObject(X)))
                        End Select
                        'Event Criteria / Operator
                        If mvarEventParameter(X) <> 31 Then
                            ThisString.Append(vbCrLf & vbTab & "Event Criteria: ")
                        Else
                            ' Event parameter 31 takes its criteria from the multi-condition list.
                            ' The key is "M" plus the operator padded to three digits, so operator
                            ' 7 looks up "M007".
                            ThisString.Append(GetMultiConditionEventInfo(TransientEventMultiConditionList("M" & Format(mvarEventOperator(X), "000")), 5, TransientEventSimpleList, TransientEventMultiConditionList))
                        End If
                    End If
                    'Column Header items that depend on Special Condition Type at Jct
                    Select Case HexType
                        Case 7, 8       'Outlet temperature varies
                            ThisString.Append(vbCrLf & vbTab & "Time" & vbTab & "Outlet Temperature " & AddParen(HeatRateUnits, False))

                        Case 10         'Draft Fan - Temp Rise in Blower Itself
                            ThisString.Append(vbCrLf & vbTab & "Time" & vbTab & "Temperature Rise " & AddParen(HeatRateUnits, False))

                        Case 11         'Draft Fan - Enthalpy Rise in Blower Itself
                            ThisString.Append(vbCrLf & vbTab & "Time" & vbTab & "Enthalpy Rise " & AddParen(HeatRateUnits, False))

                        Case 0          'Heat exchanger - heat rate varies
                            ThisString.Append(vbCrLf & vbTab & "Time" & vbTab & "Heat Rate " & AddParen(HeatRateUnits, False))

                        ' These types write two dependent columns, flow rate and inlet
                        ' temperature, which match the second Y group written below.
                        Case 1, 2, 3, 4, 5, 6, 9            'Flow rate and inlet temp vary
                            ThisString.Append(vbCrLf & vbTab & "Time" & vbTab & "Flow Rate " & AddParen(SecondFlowRateUnits, False))
                            If PctDependentValues = 1 Then ThisString.Append(" " & AddParen("Percent of Steady Value", False))
                            ThisString.Append(vbTab & "Inlet Temperature " & AddParen(SecondInletTempUnits, False))

                        Case 12         'Solar collector
                            ThisString.Append(vbCrLf & vbTab & "Time" & vbTab & "Flow Rate " & AddParen(HeatRateFlowUnits, False))
                            If PctDependentValues = 1 Then ThisString.Append(" " & AddParen("Percent of Steady Value", False))
                            ThisString.Append(vbTab & "Heat Rate " & AddParen(HeatRateCurveUnits, False))
                    End Select

                    If PctDependentValues = 1 Then ThisString.Append(" " & AddParen("Percent of Steady Value", False))

                    'Write Column Data
                    For I = 1 To mvarTransientData(X).NumDataPoints
                        ' Each row is tab-separated: time, then the first dependent value.
                        ThisString.Append(vbCrLf & vbTab & ToSTR(mvarTransientData(X).XValue(I)) & vbTab & ToSTR(mvarTransientData(X).YValue(I, 1)))
                        ' A second dependent column is written only when the curve holds more than
                        ' one Y group.
                        If mvarTransientData(X).NumYGroups > 1 Then
                            ThisString.Append(vbTab & ToSTR(mvarTransientData(X).YValue(I, 2)))
                        End If
                    Next
                    ' -1 is the Visual Basic True value, so the repeat note appears only when
                    ' repeating is on.
                    If mvarRepeatTransient(X) = -1 Then ThisString.Append(vbCrLf & vbTab & "Repeat data at end")
                End If
            Next X

        End If
        Return ThisString.ToString

    End Function

#End Region
End Class
