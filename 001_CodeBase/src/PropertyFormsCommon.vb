Option Strict Off
Option Explicit On
''' <summary>
''' Helpers the pipe and junction property windows and their global edit windows share.
''' </summary>
Module PropertyFormsCommon

    ''' <summary>
    ''' HelpTopic of an InfoForm that no caller has set.
    ''' </summary>
    Public Const HELP_TOPIC_NOT_SPECIFIED As Integer = 0

    ''' <summary>
    ''' Removes repeated messages from StrArray(1 To NumItems), keeping the first of each in
    ''' order, and sets NumItems to the count left. With ReDimArray the array is cut to that
    ''' count.
    ''' </summary>
    Public Sub RemDupsInStrArray(ByRef StrArray() As String, ByRef NumItems As Integer, ByVal ReDimArray As Boolean)
        Dim i As Integer
        Dim j As Integer
        Dim NumKept As Integer
        Dim IsDup As Boolean

        NumKept = 0
        For i = 1 To NumItems
            IsDup = False
            For j = 1 To NumKept
                If StrArray(j) = StrArray(i) Then
                    IsDup = True
                    Exit For
                End If
            Next j
            If Not IsDup Then
                NumKept = NumKept + 1
                StrArray(NumKept) = StrArray(i)
            End If
        Next i

        NumItems = NumKept
        If ReDimArray Then ReDim Preserve StrArray(NumItems)

    End Sub

    ''' <summary>
    ''' True when an open form has this caption.
    ''' </summary>
    Public Function IsFormLoaded(ByVal FormCaption As String) As Boolean
        Dim OpenForm As System.Windows.Forms.Form

        For Each OpenForm In System.Windows.Forms.Application.OpenForms
            If OpenForm.Text = FormCaption Then Return True
        Next

        Return False
    End Function

    ''' <summary>
    ''' Reports an error no handler expected, naming the routine it happened in.
    ''' </summary>
    Public Sub UnexpectedErrorMessage(ByVal RoutineName As String)
        MsgBox("An unexpected error occurred in " & RoutineName & ":" & vbCrLf & Err.Description, MsgBoxStyle.Exclamation, AFTAppName)
    End Sub

    ''' <summary>
    ''' Fills a unit list with the torque units (family TORQUE_UNITS), as the other Load_*_Units.
    ''' </summary>
    Public Sub Load_Torque_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInControl(Combo, TORQUE_UNITS)
    End Sub

    ''' <summary>
    ''' Clears the Selected flag of every pipe (objtypePipe) or junction output parameter, before
    ''' a parameter list is filled anew.
    ''' </summary>
    Public Sub ClearOutParamSelected(ByVal ObjType As objtypesEnum)
        Dim ParamIndex As Integer

        If ObjType = objtypesEnum.objtypePipe Then
            If PipeOutputParams Is Nothing Then Exit Sub
            For ParamIndex = 0 To UBound(PipeOutputParams)
                If PipeOutputParams(ParamIndex) IsNot Nothing Then PipeOutputParams(ParamIndex).Selected = False
            Next ParamIndex
        Else
            If JctOutputParams Is Nothing Then Exit Sub
            For ParamIndex = 0 To UBound(JctOutputParams)
                If JctOutputParams(ParamIndex) IsNot Nothing Then JctOutputParams(ParamIndex).Selected = False
            Next ParamIndex
        End If

    End Sub

    ''' <summary>
    ''' The number of checked items of a property window's list once the ItemCheck under way, if
    ''' any, is done: from ItemCheck the list still holds the item's old state.
    ''' </summary>
    Public Function CheckedCountAfter(ByVal List As System.Windows.Forms.CheckedListBox, ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs) As Integer
        CheckedCountAfter = List.CheckedItems.Count
        If ChangingItem IsNot Nothing Then CheckedCountAfter += If(ChangingItem.NewValue = System.Windows.Forms.CheckState.Unchecked, 0, 1) - If(ChangingItem.CurrentValue = System.Windows.Forms.CheckState.Unchecked, 0, 1)
    End Function

    ''' <summary>
    ''' True when the grid holds data: a row from FirstRow on with text in the columns FirstCol to
    ''' LastCol (-1: to the last column), in every one of them when AllColumns, else in any.
    ''' </summary>
    Public Function GridHasData(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal FirstRow As Integer, ByVal FirstCol As Integer, ByVal LastCol As Integer, ByVal AllColumns As Boolean) As Boolean
        Dim Row As Integer
        Dim Col As Integer
        Dim Filled As Integer

        If LastCol < 0 Then LastCol = Grid.Cols - 1
        If LastCol < FirstCol Then Return False

        For Row = FirstRow To Grid.Rows - 1
            Filled = 0
            For Col = FirstCol To LastCol
                If Len(Trim(Grid.TextMatrix(Row, Col))) > 0 Then Filled = Filled + 1
            Next Col
            If AllColumns Then
                If Filled = LastCol - FirstCol + 1 Then Return True
            ElseIf Filled > 0 Then
                Return True
            End If
        Next Row

        Return False
    End Function

    ''' <summary>
    ''' CheckParameterMagnitude for a value rather than a text box: the same minimum and maximum
    ''' types (magnitudeValueTypeEnum: 0 the bound itself is allowed, 1 it is not, 2 no bound).
    ''' OutOfRange comes back True when the value is not a number or breaks a bound; ShowMessage
    ''' tells the user why (Units, when given, follows the bounds in the message).
    ''' </summary>
    Public Sub CheckParameterMagnitudeAsValue(ByVal ParameterValue As String, ByVal Description As String, ByVal MinValue As Double, ByVal MinValueType As Integer, ByVal MaxValue As Double, ByVal MaxValueType As Integer, ByVal ShowMessage As Boolean, ByVal Units As String, ByRef OutOfRange As Boolean)
        Dim Value As Double
        Dim MsgStr As String = ""
        Dim UnitsText As String = ""

        If Len(Trim(Units)) > 0 Then UnitsText = " " & Trim(Units)

        If Not IsNumeric(ParameterValue) Then
            MsgStr = "Improper entry for " & Description & "."
        Else
            Value = CDbl(ParameterValue)
            If (MinValueType = magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo And Value < MinValue) Or (MinValueType = magnitudeValueTypeEnum.magnitudeGreaterThan And Value <= MinValue) Then
                MsgStr = "The " & Description & " must be greater than " & IIf(MinValueType = magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, "or equal to ", "") & ToSTR(MinValue) & UnitsText & "."
            ElseIf (MaxValueType = 0 And Value > MaxValue) Or (MaxValueType = 1 And Value >= MaxValue) Then
                MsgStr = "The " & Description & " must be less than " & IIf(MaxValueType = 0, "or equal to ", "") & ToSTR(MaxValue) & UnitsText & "."
            End If
        End If

        If Len(MsgStr) = 0 Then
            OutOfRange = False
            Exit Sub
        End If

        OutOfRange = True
        If ShowMessage Then MsgBox(MsgStr & " Please enter a new " & Description & ".", MsgBoxStyle.Exclamation, AFTAppName)
    End Sub

End Module
