Option Strict Off
Option Explicit On

''' <summary>
''' The objects the control API (AFTAPI) passes between reading or changing a parameter and
''' writing the XML answer.
''' </summary>
Partial Module IOFILES

    ''' <summary>
    ''' The pipe or junction a request names. ObjError stays "None" while the object is found.
    ''' </summary>
    Friend Class APIObjectInfo
        Friend Type As AFTAPI.ObjectType
        Friend Tag As Integer
        Friend Index As Integer
        Friend Name As String = ""
        Friend JctType As Integer
        Friend ObjError As String = "None"

        Friend Sub New(ByVal TypeIn As AFTAPI.ObjectType, ByVal TagIn As Integer)
            Type = TypeIn
            Tag = TagIn
        End Sub
    End Class

    ''' <summary>
    ''' One parameter of the object: its API id, name, value as text with its data type ("Single",
    ''' "Integer", "String" or "ERR") and units, and the matching change parameter of the model.
    ''' </summary>
    Friend Class APIParameterInfo
        Friend ID As Integer
        Friend Name As String = ""
        Friend DataType As String = ""
        Friend Value As String = ""
        Friend Units As String = ""
        Friend TimeStep As String = ""
        Friend ParamError As String = "None"
        Friend ChangeParamEquivalentID As Integer = -1

        Friend Sub New(ByVal IDIn As Integer)
            ID = IDIn
        End Sub
    End Class

    ''' <summary>
    ''' A request to read one parameter of one object.
    ''' </summary>
    Friend Class APIGetInfo
        Friend ObjectInfo As APIObjectInfo
        Friend ParamInfo As APIParameterInfo

        Friend Sub New(ByVal ObjectType As AFTAPI.ObjectType, ByVal ObjectTag As Integer, ByVal ParameterID As AFTAPI.GetParameters)
            ObjectInfo = New APIObjectInfo(ObjectType, ObjectTag)
            ParamInfo = New APIParameterInfo(ParameterID)
        End Sub
    End Class

    ''' <summary>
    ''' A request to change one parameter of one object: how (SetType), the value and units the user
    ''' gave, the value before the change, and the model's change code for it (-1 when none fits).
    ''' </summary>
    Friend Class APISetInfo
        Friend ObjectInfo As APIObjectInfo
        Friend ParamInfo As APIParameterInfo
        Friend SetType As AFTAPI.SetType
        Friend UserValue As Object
        Friend UserUnits As String
        Friend ParamPreviousValue As String = ""
        Friend ChangeCodeEquivalentID As Integer = -1

        Friend Sub New(ByVal ObjectType As AFTAPI.ObjectType, ByVal ObjectTag As Integer, ByVal ParameterID As AFTAPI.SetParameters, ByVal ChangeCode As AFTAPI.SetType, ByVal ChangeValue As Object, ByVal ChangeUnits As String)
            ObjectInfo = New APIObjectInfo(ObjectType, ObjectTag)
            ParamInfo = New APIParameterInfo(ParameterID)
            SetType = ChangeCode
            UserValue = ChangeValue
            UserUnits = ChangeUnits
        End Sub
    End Class

    ''' <summary>
    ''' Writes an XML answer element by element: BeginElement opens an element, AddFullElement
    ''' writes one with its text, EndElement closes the last one opened.
    ''' </summary>
    Friend Class XMLStringWriter
        Private ReadOnly Text As New System.Text.StringBuilder
        Private ReadOnly OpenElements As New Stack(Of String)

        Private Shared Function AttributeText(ByVal Attributes As Dictionary(Of String, String)) As String
            If Attributes Is Nothing Then Return ""
            Dim Answer As New System.Text.StringBuilder
            For Each Attribute As KeyValuePair(Of String, String) In Attributes
                Answer.Append(" " & Attribute.Key & "=""" & System.Security.SecurityElement.Escape(If(Attribute.Value, "")) & """")
            Next
            Return Answer.ToString
        End Function

        Friend Sub BeginElement(ByVal Name As String, Optional ByVal Attributes As Dictionary(Of String, String) = Nothing)
            Text.Append("<" & Name & AttributeText(Attributes) & ">")
            OpenElements.Push(Name)
        End Sub

        Friend Sub AddFullElement(ByVal Name As String, ByVal Value As Object, Optional ByVal Attributes As Dictionary(Of String, String) = Nothing)
            Dim ValueText As String = If(Value Is Nothing, "", CStr(Value))
            Text.Append("<" & Name & AttributeText(Attributes) & ">" & System.Security.SecurityElement.Escape(ValueText) & "</" & Name & ">")
        End Sub

        Friend Sub EndElement()
            If OpenElements.Count > 0 Then Text.Append("</" & OpenElements.Pop() & ">")
        End Sub

        Friend Sub CloseAllOpenedElements()
            While OpenElements.Count > 0
                EndElement()
            End While
        End Sub

        Public Overrides Function ToString() As String
            Return Text.ToString
        End Function
    End Class

End Module
