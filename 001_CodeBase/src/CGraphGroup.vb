Option Strict Off
Option Explicit On

''' <summary>
''' A folder of the graph list. Its items (CGraphSet) name it in their Group. A folder can keep the
''' tiled layout of its items (Layout, with the item count it was saved for) and, for a
''' multi-scenario folder, the format its graphs share.
''' </summary>
Friend Class CGraphGroup

    ''' <summary>Folder key; "" for the default folder.</summary>
    Public Property Name As String = ""
    ''' <summary>Text shown for the default folder, whose Name is "".</summary>
    Public Property DisplayName As String = ""
    ''' <summary>Position among the folders.</summary>
    Public Property Index As Integer
    Public Property MultiScenario As Boolean
    ''' <summary>Saved tiler layout of the folder's graphs; "" when none.</summary>
    Public Property Layout As String = ""
    ''' <summary>Number of items the folder held when its layout was saved.</summary>
    Public Property GraphCount As Integer
    Public Property Format As New CGraphSetFormat

    Public Sub New()
    End Sub

    Public Sub New(ByVal Name As String)
        Me.Name = If(Name, "")
    End Sub

    ''' <summary>
    ''' Writes the [GRAPH GROUPS] section: one line per folder.
    ''' </summary>
    Public Shared Sub SaveAllGraphGroups(ByRef FileNum As Integer)
        Dim i As Integer
        If EXE_Mode Then On Error GoTo ErrHandler

        If CurrentGraphGroups.Count = 0 Then Exit Sub

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[GRAPH GROUPS]")
        PrintLine(FileNum, "NumberOfGraphGroups =" & ToSTR(CurrentGraphGroups.Count))
        i = 0
        For Each g As CGraphGroup In CurrentGraphGroups.Values
            i += 1
            PrintLine(FileNum, "Graph Group " & ToSTR(i) & " =" & g.BuildData)
        Next
        Exit Sub

ErrHandler:
        WriteLog(Err.GetException())
    End Sub

    ''' <summary>
    ''' Reads the section written by SaveAllGraphGroups into CurrentGraphGroups. The default
    ''' folder (key "") is always there afterwards, as the graph list needs it.
    ''' </summary>
    Public Shared Sub ReadAllGraphGroups(ByRef FileNum As Integer)
        Dim Length As Integer
        Dim ReadError As Integer
        Dim Result As String = ""
        Dim ErrLocation As String = ""
        Dim NumInFile As Integer
        Dim i As Integer
        If EXE_Mode Then On Error GoTo ErrHandler

        CurrentGraphGroups.Clear()
        Call NEWLoadHeadingData(FileNum, "[GRAPH GROUPS]", Length, False, False, True)
        If Length > 0 Then
            GetInputLine("NumberOfGraphGroups", ReadError, Result, ErrLocation)
            If ReadError > 0 Then NumInFile = CInteger(Result, False)

            For i = 1 To NumInFile
                GetInputLine("Graph Group " & ToSTR(i), ReadError, Result, ErrLocation)
                If ReadError > 0 Then
                    Dim g As New CGraphGroup
                    g.ParseData(Result)
                    If Not CurrentGraphGroups.ContainsKey(g.Name) Then CurrentGraphGroups.Add(g.Name, g)
                End If
            Next i
        End If

AddDefault:
        If Not CurrentGraphGroups.ContainsKey("") Then
            Dim d As New CGraphGroup("")
            d.DisplayName = "My Graphs"
            CurrentGraphGroups.Add("", d)
        End If
        Exit Sub

ErrHandler:
        WriteLog(Err.GetException())
        Resume AddDefault
    End Sub

    Private Function BuildData() As String
        Dim f As New List(Of String)
        f.Add(CGraphSet.PackField("Name", Name))
        f.Add(CGraphSet.PackField("DisplayName", DisplayName))
        f.Add(CGraphSet.PackField("Index", Index))
        f.Add(CGraphSet.PackField("MultiScenario", MultiScenario))
        f.Add(CGraphSet.PackField("Layout", Layout))
        f.Add(CGraphSet.PackField("GraphCount", GraphCount))
        f.Add(CGraphSet.PackField("Format", Format.GetProperties))
        Return String.Join("|", f)
    End Function

    Private Sub ParseData(ByVal s As String)
        Dim d As Dictionary(Of String, String) = CGraphSet.UnpackFields(s)
        Name = CGraphSet.GetStr(d, "Name")
        DisplayName = CGraphSet.GetStr(d, "DisplayName")
        Index = CGraphSet.GetInt(d, "Index")
        MultiScenario = CGraphSet.GetBool(d, "MultiScenario")
        Layout = CGraphSet.GetStr(d, "Layout")
        GraphCount = CGraphSet.GetInt(d, "GraphCount")
        Format.SetProperties(CGraphSet.GetStr(d, "Format"))
    End Sub

End Class
