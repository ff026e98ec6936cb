Option Strict Off
Option Explicit On

''' <summary>
''' How the sub-events of a multi-condition event combine.
''' </summary>
Friend Enum TransientEventOperatorEnum
    opAND
    opOR
    opNOT
End Enum

''' <summary>
''' Kind of transient event; the values are the event images of the event tree (2 multi-condition,
''' 4 simple).
''' </summary>
Friend Enum TransientEventType
    MultiCondition = 2
    Simple = 4
End Enum

''' <summary>
''' What the event lists and the event tree need of any transient event.
''' </summary>
Friend Interface ITransientEvent
    Property EventID As String
    Property Name As String
    ReadOnly Property Type As TransientEventType
    Function IsValid() As Boolean
End Interface

''' <summary>
''' One event condition: a parameter at one or two locations compared with a value, e.g. static
''' pressure at pipe 3 greater than 100 psia. Locations and objects are -1 when not set.
''' </summary>
Friend Class TransientEvent
    Friend Parameter As eventEnum
    Friend Oper As operatorEnum
    Friend Value As Single
    Friend ValueUnits As String
    Friend FirstLocation As Integer
    Friend FirstObject As Integer
    Friend SecondLocation As Integer
    Friend SecondObject As Integer

    Friend Sub New(ByVal ParameterIn As eventEnum, ByVal OperIn As operatorEnum, ByVal ValueIn As Single, ByVal ValueUnitsIn As String,
                   ByVal FirstLocationIn As Integer, ByVal FirstObjectIn As Integer, ByVal SecondLocationIn As Integer, ByVal SecondObjectIn As Integer)
        Parameter = ParameterIn
        Oper = OperIn
        Value = ValueIn
        ValueUnits = ValueUnitsIn
        FirstLocation = FirstLocationIn
        FirstObject = FirstObjectIn
        SecondLocation = SecondLocationIn
        SecondObject = SecondObjectIn
    End Sub

    ''' <summary>
    ''' The event as set in the editor.
    ''' </summary>
    Friend Sub New(ByVal Editor As TransEvent_UC)
        Me.New(Editor.SelectedParameter, Editor.SelectedOperator, Editor.SelectedValue, Editor.SelectedUnits,
               Editor.SelectedFirstLocation, -1, Editor.SelectedSecondLocation, -1)
    End Sub

    Friend Function Copy() As TransientEvent
        Return New TransientEvent(Parameter, Oper, Value, ValueUnits, FirstLocation, FirstObject, SecondLocation, SecondObject)
    End Function

    ''' <summary>
    ''' Time events need no location, difference events need two, the others one.
    ''' </summary>
    Friend ReadOnly Property LocationsNeeded As Integer
        Get
            Select Case Parameter
                Case eventEnum.eventTime, eventEnum.eventTimeDiff
                    Return 0
                Case eventEnum.eventPipeDiffPress, eventEnum.eventPipeDiffStagPress, eventEnum.eventPipeDiffHGL, eventEnum.eventPipeDiffEGL
                    Return 2
                Case Else
                    Return 1
            End Select
        End Get
    End Property

    ''' <summary>
    ''' The text of the comparison, e.g. "&gt;=".
    ''' </summary>
    Friend Shared Function OperatorText(ByVal OperIn As operatorEnum) As String
        Select Case OperIn
            Case operatorEnum.operatorGreaterThan : Return ">"
            Case operatorEnum.operatorGreaterThanEqual : Return ">="
            Case operatorEnum.operatorEqualTo : Return "="
            Case operatorEnum.operatorLessThanEqual : Return "<="
            Case operatorEnum.operatorLessThan : Return "<"
            Case Else : Return "= state"
        End Select
    End Function

    Friend Function IsValid() As Boolean
        If Parameter < 0 Then Return False
        If LocationsNeeded >= 1 And FirstLocation <= 0 Then Return False
        If LocationsNeeded >= 2 And SecondLocation <= 0 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' E.g. "Pressure Static at Pipe 3 &gt; 100 psia".
    ''' </summary>
    Friend Function Description() As String
        Dim Answer As String = GetEventText(Parameter)
        If FirstLocation > 0 Then Answer &= " " & FirstLocation
        If SecondLocation > 0 Then Answer &= " and " & SecondLocation
        Answer &= " " & OperatorText(Oper) & " " & ToSTR(Value)
        If ValueUnits <> "" Then Answer &= " " & ValueUnits
        Return Answer
    End Function
End Class

''' <summary>
''' A named single-condition event, keyed "S001", "S002" ...
''' </summary>
Friend Class TransientEventSimple
    Implements ITransientEvent

    Friend EventData As TransientEvent

    Friend Sub New(ByVal EventIDIn As String, ByVal EventDataIn As TransientEvent, ByVal NameIn As String)
        EventID = EventIDIn
        EventData = EventDataIn
        Name = NameIn
    End Sub

    ''' <summary>
    ''' Rebuilds an event from the text made by BuildData.
    ''' </summary>
    Friend Sub New(ByVal Data As String)
        Dim Fields As String() = Data.Split(ControlChars.Tab)
        EventID = Fields(0)
        Name = Fields(1)
        EventData = New TransientEvent(CInt(Fields(2)), CInt(Fields(3)), CommonNumbers.CSingle(Fields(4), False, False), Fields(5),
                                       CInt(Fields(6)), CInt(Fields(7)), CInt(Fields(8)), CInt(Fields(9)))
    End Sub

    Friend Property EventID As String Implements ITransientEvent.EventID
    Friend Property Name As String Implements ITransientEvent.Name

    Friend ReadOnly Property Type As TransientEventType Implements ITransientEvent.Type
        Get
            Return TransientEventType.Simple
        End Get
    End Property

    Friend Function IsValid() As Boolean Implements ITransientEvent.IsValid
        Return Name IsNot Nothing AndAlso Name.Trim <> "" AndAlso EventData IsNot Nothing AndAlso EventData.IsValid
    End Function

    ''' <summary>
    ''' The event as one tab-separated line: key, name, parameter, operator, value, units and the
    ''' four location fields.
    ''' </summary>
    Friend Function BuildData() As String
        With EventData
            Return String.Join(ControlChars.Tab, New String() {EventID, Name, CInt(.Parameter).ToString, CInt(.Oper).ToString, ToSTR(.Value), .ValueUnits,
                                                              .FirstLocation.ToString, .FirstObject.ToString, .SecondLocation.ToString, .SecondObject.ToString})
        End With
    End Function
End Class

''' <summary>
''' A named event made of other events (their keys in Events) joined by AND, OR or NOT, keyed
''' "M001", "M002" ... A key "X000" marks a sub-event not chosen yet.
''' </summary>
Friend Class TransientEventMultiCondition
    Implements ITransientEvent

    Friend Oper As TransientEventOperatorEnum
    Friend Events As New List(Of String)

    Friend Sub New(ByVal EventIDIn As String, ByVal OperIn As TransientEventOperatorEnum, Optional ByVal EventsIn As List(Of String) = Nothing)
        EventID = EventIDIn
        Oper = OperIn
        If EventsIn IsNot Nothing Then Events.AddRange(EventsIn)
    End Sub

    Friend Property EventID As String Implements ITransientEvent.EventID
    Friend Property Name As String Implements ITransientEvent.Name

    Friend ReadOnly Property Type As TransientEventType Implements ITransientEvent.Type
        Get
            Return TransientEventType.MultiCondition
        End Get
    End Property

    ''' <summary>
    ''' NOT takes exactly one sub-event, AND and OR at least two; every sub-event must be chosen.
    ''' </summary>
    Friend Function IsValid() As Boolean Implements ITransientEvent.IsValid
        If Oper = TransientEventOperatorEnum.opNOT Then
            If Events.Count <> 1 Then Return False
        Else
            If Events.Count < 2 Then Return False
        End If
        For Each Key As String In Events
            If Key Is Nothing OrElse Key.Length < 2 OrElse Val(Key.Substring(1)) = 0 Then Return False
        Next
        Return True
    End Function

    Friend Function Copy() As TransientEventMultiCondition
        Dim Answer As New TransientEventMultiCondition(EventID, Oper, Events)
        Answer.Name = Name
        Return Answer
    End Function
End Class

''' <summary>
''' Simple events by key, in key order.
''' </summary>
Friend Class TransientEventSimpleCollection
    Inherits SortedDictionary(Of String, TransientEventSimple)
End Class

''' <summary>
''' Multi-condition events by key, in key order.
''' </summary>
Friend Class TransientEventMultiConditionCollection
    Inherits SortedDictionary(Of String, TransientEventMultiCondition)
End Class

''' <summary>
''' The model's transient event lists and the work on them.
''' </summary>
Friend Module TransientEventMod

    Friend TransientEventSimpleList As New TransientEventSimpleCollection
    Friend TransientEventMultiConditionList As New TransientEventMultiConditionCollection

    ''' <summary>
    ''' Replaces the contents of ToList with copies of the events in FromList.
    ''' </summary>
    Friend Sub CopySimpleEvents(ByVal FromList As TransientEventSimpleCollection, ByVal ToList As TransientEventSimpleCollection)
        ToList.Clear()
        For Each Key As String In FromList.Keys
            ToList.Add(Key, New TransientEventSimple(FromList(Key).BuildData))
        Next
    End Sub

    ''' <summary>
    ''' Replaces the contents of ToList with copies of the events in FromList.
    ''' </summary>
    Friend Sub CopyMultiConditionEvents(ByVal FromList As TransientEventMultiConditionCollection, ByVal ToList As TransientEventMultiConditionCollection)
        ToList.Clear()
        For Each Key As String In FromList.Keys
            ToList.Add(Key, FromList(Key).Copy)
        Next
    End Sub

    ''' <summary>
    ''' A multi-condition event as lines of text: its name, the operator on a line of its own, then
    ''' each sub-event one level further in (sub multi-condition events opened in turn). Level is
    ''' the indent of the first line.
    ''' </summary>
    Friend Function GetMultiConditionEventInfo(ByVal MultiEvent As TransientEventMultiCondition, ByVal Level As Integer,
                                               ByVal SimpleList As TransientEventSimpleCollection, ByVal MultiList As TransientEventMultiConditionCollection) As String
        If MultiEvent Is Nothing Then Return Nothing
        Return MultiConditionInfo(MultiEvent, Level, SimpleList, MultiList, New List(Of String))
    End Function

    Private Function MultiConditionInfo(ByVal MultiEvent As TransientEventMultiCondition, ByVal Level As Integer,
                                        ByVal SimpleList As TransientEventSimpleCollection, ByVal MultiList As TransientEventMultiConditionCollection,
                                        ByVal Visited As List(Of String)) As String
        Dim Indent As String = New String(" "c, Level * 4)
        Dim Answer As New System.Text.StringBuilder
        Answer.Append(Indent & MultiEvent.Name & vbCrLf)
        Answer.Append(Indent & "    " & MultiEvent.Oper.ToString.Replace("op", "") & vbCrLf)
        Visited.Add(MultiEvent.EventID)
        For Each Key As String In MultiEvent.Events
            Dim SubIndent As String = Indent & "        "
            If SimpleList IsNot Nothing AndAlso SimpleList.ContainsKey(Key) Then
                Answer.Append(SubIndent & SimpleList(Key).Name & ": " & SimpleList(Key).EventData.Description & vbCrLf)
            ElseIf MultiList IsNot Nothing AndAlso MultiList.ContainsKey(Key) AndAlso Not Visited.Contains(Key) Then
                Answer.Append(MultiConditionInfo(MultiList(Key), Level + 2, SimpleList, MultiList, Visited))
            Else
                Answer.Append(SubIndent & "No Event Selected" & vbCrLf)
            End If
        Next
        Visited.Remove(MultiEvent.EventID)
        Return Answer.ToString
    End Function

End Module
