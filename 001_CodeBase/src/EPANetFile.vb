' Reads an EPANET input file into an EPA_Info for the layout import. The constructor runs three
' steps in a fixed order: ReadSections splits the text into per-section rows of fields, NumberIDs
' gives every node, link, pump and valve ID an integer, and FillInfo passes the rows to EPAInfo
' using those integers. FillInfo depends on the number dictionaries and NumberIDs depends on
' Sections, so the order cannot change. At the end, a TransferEPA_Form builds the combined node
' list and spacing from the filled EPAInfo.
Option Strict Off
Option Explicit On

Imports System.IO

''' <summary>
''' An EPANET input file (*.inp) read into a TransferEPA_Form.EPA_Info for the pipe layout import.
''' Node and link IDs that are numbers keep their number; named IDs get the next free number.
''' </summary>
Friend Class EPANetFile

    Friend Property EPAInfo As TransferEPA_Form.EPA_Info
    Friend Property FileName As String

    ''' <summary>
    ''' Keyed by the upper-case section name without brackets; each entry is one line's fields, and
    ''' a whole-line comment is kept as a one-field array starting with ";".
    ''' </summary>
    Private ReadOnly Sections As New Dictionary(Of String, List(Of String()))
    ''' <summary>
    ''' Case-insensitive, so "j1" in [PIPES] finds the number given to "J1" in [JUNCTIONS].
    ''' </summary>
    Private ReadOnly NodeNumbers As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly LinkNumbers As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' Pumps and valves become nodes of the imported model; their numbers follow the nodes'.
    ''' </summary>
    Private ReadOnly PumpValveNumbers As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

    Friend Sub New(ByVal sFile As String)
        FileName = sFile
        EPAInfo = New TransferEPA_Form.EPA_Info
        ' Must run before NumberIDs and FillInfo, which read only Sections.
        ReadSections(sFile)
        NumberIDs()
        FillInfo()
    End Sub

    ''' <summary>
    ''' Splits the file into its [SECTION] blocks; each data line becomes its fields, with the text
    ''' after ";" (a comment or description) kept as a last field starting with ";".
    ''' </summary>
    Private Sub ReadSections(ByVal sFile As String)
        Dim Current As List(Of String()) = Nothing
        For Each RawLine As String In File.ReadAllLines(sFile)
            Dim Line As String = RawLine.Trim
            If Line.Length = 0 Then Continue For
            If Line.StartsWith("[") Then
                ' "[Junctions]" becomes "JUNCTIONS"; a section that appears twice appends to the
                ' same list.
                Dim Name As String = Line.Trim("["c, "]"c).ToUpper
                If Not Sections.ContainsKey(Name) Then Sections.Add(Name, New List(Of String()))
                Current = Sections(Name)
                Continue For
            End If
            ' Lines before the first section header are dropped.
            If Current Is Nothing Then Continue For
            Dim Comment As String = ""
            Dim iSemi As Integer = Line.IndexOf(";"c)
            ' Whole-line comments are stored as they stand so the [CURVES] reader can find its
            ' kind markers; Lines filters them out for everything else.
            If iSemi = 0 Then
                Current.Add(New String() {Line})
                Continue For
            ElseIf iSemi > 0 Then
                ' The comment keeps its leading ";" so later code can tell it from data, e.g. "J1
                ' 100 5 ;Main" gives {"J1","100","5",";Main"}.
                Comment = Line.Substring(iSemi)
                Line = Line.Substring(0, iSemi).Trim
            End If
            Dim Fields As New List(Of String)(Line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries))
            If Comment <> "" Then Fields.Add(Comment)
            Current.Add(Fields.ToArray)
        Next
    End Sub

    Private Function Lines(ByVal Section As String) As List(Of String())
        Dim Answer As New List(Of String())
        If Sections.ContainsKey(Section) Then
            For Each Fields As String() In Sections(Section)
                ' Comment-only rows are skipped, so callers see only data rows.
                If Fields.Length > 0 AndAlso Not Fields(0).StartsWith(";") Then Answer.Add(Fields)
            Next
        End If
        Return Answer
    End Function

    Private Shared Function IsNumber(ByVal ID As String) As Boolean
        Dim Value As Integer
        ' "12" and "-3" count as numbers, while "12.5" and "J12" do not, so those are numbered as
        ' named IDs.
        Return Integer.TryParse(ID, Value)
    End Function

    Private Shared Function Num(ByVal Fields As String(), ByVal Index As Integer) As Double
        ' A missing field or one that is the trailing comment reads as 0, so short rows don't
        ' throw.
        If Index >= Fields.Length OrElse Fields(Index).StartsWith(";") Then Return 0
        Return CommonNumbers.CDouble(Fields(Index), False, False)
    End Function

    ''' <summary>
    ''' Numeric IDs keep their value; named ones follow the highest numeric ID of their kind.
    ''' </summary>
    Private Sub NumberIDs()
        Dim NodeSections As String() = {"JUNCTIONS", "RESERVOIRS", "TANKS"}
        Dim LinkSections As String() = {"PIPES", "PUMPS", "VALVES"}
        NumberSections(NodeSections, NodeNumbers)
        ' Pumps and valves become nodes of the imported model, so they are numbered after the nodes.
        Dim NextNode As Integer = 0
        For Each Value As Integer In NodeNumbers.Values
            NextNode = Math.Max(NextNode, Value)
        Next
        ' Pipes, pumps and valves share one number range, so a named pipe follows the highest
        ' numeric ID among all three sections.
        NumberSections(LinkSections, LinkNumbers)
        For Each Section As String In New String() {"PUMPS", "VALVES"}
            For Each Fields As String() In Lines(Section)
                ' Every pump and valve gets a fresh number after the nodes, even one with a
                ' numeric ID; with nodes up to 10, pumps "5" and "P1" get 11 and 12.
                If Not PumpValveNumbers.ContainsKey(Fields(0)) Then
                    NextNode += 1
                    PumpValveNumbers.Add(Fields(0), NextNode)
                End If
            Next
        Next
    End Sub

    Private Sub NumberSections(ByVal SectionNames As String(), ByVal Numbers As Dictionary(Of String, Integer))
        Dim MaxNumber As Integer = 0
        For Each Section As String In SectionNames
            For Each Fields As String() In Lines(Section)
                ' First pass records the numeric IDs and their maximum; second pass numbers the
                ' named ones after it. Junctions 1, 7, A, B give A = 8, B = 9. A repeated ID keeps
                ' its first number.
                If IsNumber(Fields(0)) Then
                    MaxNumber = Math.Max(MaxNumber, CInt(Fields(0)))
                    If Not Numbers.ContainsKey(Fields(0)) Then Numbers.Add(Fields(0), CInt(Fields(0)))
                End If
            Next
        Next
        For Each Section As String In SectionNames
            For Each Fields As String() In Lines(Section)
                If Not Numbers.ContainsKey(Fields(0)) Then
                    MaxNumber += 1
                    Numbers.Add(Fields(0), MaxNumber)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' An ID that no node section defines gives 0, e.g. a pipe end that names an unlisted node.
    ''' </summary>
    Private Function Node(ByVal ID As String) As Integer
        If NodeNumbers.ContainsKey(ID) Then Return NodeNumbers(ID)
        Return 0
    End Function

    Private Sub FillInfo()
        Dim Emitters As New Dictionary(Of String, Double)(StringComparer.OrdinalIgnoreCase)
        For Each Fields As String() In Lines("EMITTERS")
            Emitters(Fields(0)) = Num(Fields, 1)
        Next

        For Each Fields As String() In Lines("JUNCTIONS")
            Dim JctName As String = "Branch " & Fields(0)
            ' The text after ";" on the row becomes the name; with no comment, or a bare ";", the
            ' name is "Branch " plus the ID.
            If Fields(Fields.Length - 1).StartsWith(";") AndAlso Fields(Fields.Length - 1).Length > 1 Then JctName = Fields(Fields.Length - 1).Substring(1).Trim
            ' Fields 1 and 2 are EPANET's elevation and demand; the raw ID goes along as text.
            EPAInfo.AddJct(JctName, Node(Fields(0)), Num(Fields, 1), Num(Fields, 2), 0, Fields(0))
        Next
        For Each Fields As String() In Lines("RESERVOIRS")
            EPAInfo.AddReservoir(Node(Fields(0)), Num(Fields, 1), 0)
            ' The name is set on the last element, so this relies on AddReservoir appending to the
            ' end of GetResvrs.
            EPAInfo.GetResvrs(EPAInfo.GetResvrs.Length - 1).Name = Fields(0)
        Next
        For Each Fields As String() In Lines("TANKS")
            ' Field 7 of a TANKS row is the volume curve; a trailing comment in that place means
            ' no curve.
            Dim CurveID As String = If(Fields.Length > 7 AndAlso Not Fields(7).StartsWith(";"), Fields(7), "")
            EPAInfo.AddTank(Node(Fields(0)), Num(Fields, 1), Num(Fields, 2), Num(Fields, 3), Num(Fields, 4), Num(Fields, 5), Num(Fields, 6), CurveID)
            EPAInfo.GetTanks(EPAInfo.GetTanks.Length - 1).Name = Fields(0)
        Next
        For Each Fields As String() In Lines("EMITTERS")
            EPAInfo.AddEmitter(Node(Fields(0)), Num(Fields, 1))
        Next

        For Each Fields As String() In Lines("PIPES")
            Dim Status As TransferEPA_Form.EPA_PipeStatus = TransferEPA_Form.EPA_PipeStatus.OPEN
            ' Field 7 is the pipe status; OPEN, any other word or a trailing comment in that place
            ' leaves it OPEN.
            If Fields.Length > 7 Then
                Select Case Fields(7).ToUpper
                    Case "CLOSED" : Status = TransferEPA_Form.EPA_PipeStatus.CLOSED
                    Case "CV" : Status = TransferEPA_Form.EPA_PipeStatus.CV
                End Select
            End If
            ' LinkNumbers always holds the pipe ID here because NumberSections covered [PIPES].
            ' SetPipeOnJct then registers the pipe on its first node with -1 and on its second
            ' with 1.
            EPAInfo.AddPipe(LinkNumbers(Fields(0)), Node(Fields(1)), Node(Fields(2)), Num(Fields, 3), Num(Fields, 4), Num(Fields, 5), Num(Fields, 6), Status, False, False, "Pipe " & Fields(0), Fields(0), Fields(1), Fields(2))
            EPAInfo.SetPipeOnJct(Fields(1), Fields(0), -1)
            EPAInfo.SetPipeOnJct(Fields(2), Fields(0), 1)
        Next
        For Each Fields As String() In Lines("PUMPS")
            Dim CurveID As String = ""
            ' Scanning from field 3 skips the ID and both nodes, and stopping one short keeps i +
            ' 1 in range; "P1 1 2 HEAD C1" gives C1, and the last HEAD wins.
            For i As Integer = 3 To Fields.Length - 2
                If Fields(i).ToUpper = "HEAD" Then CurveID = Fields(i + 1)
            Next
            EPAInfo.AddPump(PumpValveNumbers(Fields(0)), Node(Fields(1)), Node(Fields(2)), CurveID, Fields(0), Fields(1), Fields(2))
        Next
        For Each Fields As String() In Lines("VALVES")
            Dim ValveType As TransferEPA_Form.EPA_ValveTypes = TransferEPA_Form.EPA_ValveTypes.FCV
            ' Field 4 holds the valve type name, such as PRV or FCV, matched against the enum by
            ' name.
            If Fields.Length > 4 Then [Enum].TryParse(Fields(4).ToUpper, ValveType)
            ' Fields 3 and 5 are the diameter and the setting of an EPANET valve row.
            EPAInfo.AddValve(PumpValveNumbers(Fields(0)), Node(Fields(1)), Node(Fields(2)), Num(Fields, 3), Num(Fields, 5), ValveType, Fields(0), Fields(1), Fields(2))
        Next

        ' Curve points; a ";PUMP:", ";VOLUME:" or ";EFFICIENCY:" comment line gives the kind of the
        ' curves that follow it.
        If Sections.ContainsKey("CURVES") Then
            Dim CurveType As String = ""
            ' Reads the raw rows rather than Lines so the comment markers are seen. The kind
            ' carries over to every curve until the next marker, and curves before any marker get
            ' "". A "HEADLOSS" marker is recognised too.
            For Each Fields As String() In Sections("CURVES")
                If Fields(0).StartsWith(";") Then
                    Dim Text As String = Fields(0).Substring(1).Trim.ToUpper
                    For Each Kind As String In New String() {"PUMP", "VOLUME", "EFFICIENCY", "HEADLOSS"}
                        If Text.StartsWith(Kind) Then CurveType = Kind
                    Next
                ElseIf Fields.Length >= 2 Then
                    ' A row with only an ID and x gets y = 0 through Num.
                    EPAInfo.AddCurvePair(Fields(0), CurveType, "", "", Num(Fields, 1), Num(Fields, 2))
                End If
            Next
        End If

        For Each Fields As String() In Lines("COORDINATES")
            ' Coordinates of pumps, valves or unknown IDs are ignored; only IDs in the node
            ' sections are placed.
            If NodeNumbers.ContainsKey(Fields(0)) Then EPAInfo.AddCoord(Node(Fields(0)), Num(Fields, 1), Num(Fields, 2), Fields(0))
        Next
        For Each Fields As String() In Lines("VERTICES")
            ' Pipe vertices go under the pipe's number, pump and valve vertices under theirs.
            If LinkNumbers.ContainsKey(Fields(0)) AndAlso Lines("PIPES").Exists(Function(F) String.Compare(F(0), Fields(0), True) = 0) Then
                EPAInfo.AddVertex(LinkNumbers(Fields(0)), Num(Fields, 1), Num(Fields, 2))
            ElseIf PumpValveNumbers.ContainsKey(Fields(0)) Then
                ' As in the EPANET import window, a numeric ID keeps its own number here.
                EPAInfo.AddVertex(If(IsNumber(Fields(0)), CInt(Fields(0)), PumpValveNumbers(Fields(0))), Num(Fields, 1), Num(Fields, 2))
            End If
        Next

        ' EPANET's defaults when [OPTIONS] leaves them out.
        EPAInfo.options.Units = "GPM"
        ' These defaults are set before the loop so [OPTIONS] entries overwrite them.
        EPAInfo.options.HeadLossModel = "H-W"
        For Each Fields As String() In Lines("OPTIONS")
            If Fields.Length >= 2 AndAlso Fields(0).ToUpper = "UNITS" Then EPAInfo.options.Units = Fields(1)
            If Fields.Length >= 2 AndAlso Fields(0).ToUpper = "HEADLOSS" Then EPAInfo.options.HeadLossModel = Fields(1)
        Next

        EPAInfo.AdjustPumps()
        EPAInfo.AdjustValves()

        ' The vertices read belong to the pipes numbered like them.
        Dim Vertices As TransferEPA_Form.EPA_Vertex() = EPAInfo.GetVertices
        Dim PipeList As TransferEPA_Form.EPA_Pipe() = EPAInfo.GetPipes
        ' Both loops start at 1, skipping element 0 of each array; each vertex goes to the first
        ' pipe with its number.
        For Count As Integer = 1 To Vertices.Length - 1
            For PipeIndex As Integer = 1 To PipeList.Length - 1
                If PipeList(PipeIndex).Number = Vertices(Count).Number Then
                    EPAInfo.AddVertexToPipe(PipeIndex, Vertices(Count))
                    Exit For
                End If
            Next
        Next

        ' The common node list (junctions, reservoirs, tanks, pumps and valves with their places)
        ' and the spacing are made as for the EPANET import window.
        Using Builder As New TransferEPA_Form
            ' Maps each named node ID and every pump or valve ID to its number; numeric node IDs
            ' are left out because their number is their text. Builder is disposed once the list
            ' and spacing are made.
            Dim Corrections As New Dictionary(Of String, Integer)
            For Each ID As String In NodeNumbers.Keys
                If Not IsNumber(ID) Then Corrections(ID) = NodeNumbers(ID)
            Next
            For Each ID As String In PumpValveNumbers.Keys
                Corrections(ID) = PumpValveNumbers(ID)
            Next
            Builder.MakeAllJunctionList(EPAInfo, Corrections)
            Builder.CorrectNodeSpacing(EPAInfo)
        End Using
    End Sub

End Class
