Option Strict Off
Option Explicit On

Partial Module GlobalMod

    ''' <summary>
    ''' The label index a grid message gives for a junction's row: the junction object type.
    ''' </summary>
    Public Const JCTLABEL_INDEX As Integer = COMPDATA.objtypesEnum.objtypeJct

    ''' <summary>
    ''' The rows of the message windows' grids, each as its message type, text, object number,
    ''' label index and detail joined by tabs, in the order they were posted.
    ''' </summary>
    Public MsgFormGridMessages As New List(Of String)

    ''' <summary>
    ''' Whether junction JctNumber is in the model and is a junction type that takes transient
    ''' data, so that events added to it in a transient calculation are reported.
    ''' </summary>
    Public Function IsATransCalcWhatifJct(ByVal JctNumber As Integer) As Boolean
        Dim JctIndex As Integer

        JctIndex = JctIndexFromTag(JctNumber)
        If JctIndex < 1 Then Return False
        Return JctObj(JctIndex).JctSupportsTransientData
    End Function

    ''' <summary>
    ''' Posts a message row to the message windows' grids. OnlyIfNew leaves out a row whose text is
    ''' already posted for the same object.
    ''' </summary>
    Public Sub AddNewGridMessageToMsgForms(ByVal MsgType As Integer, ByVal Message As String, ByVal ObjNumber As Integer, ByVal LabelIndex As String, ByRef Detail As String, ByVal OnlyIfNew As Boolean)
        Dim Row As String

        Row = ToSTR(MsgType) & vbTab & Message & vbTab & ToSTR(ObjNumber) & vbTab & LabelIndex & vbTab & Detail
        If OnlyIfNew And MsgFormGridMessages.Contains(Row) Then Exit Sub
        MsgFormGridMessages.Add(Row)
    End Sub

End Module
