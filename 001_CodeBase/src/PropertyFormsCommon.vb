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

End Module
