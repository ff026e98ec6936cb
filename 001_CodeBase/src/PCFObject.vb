Option Strict Off
Option Explicit On

Imports System.IO

''' <summary>
''' Kind of a piping component read from a PCF, CAESAR neutral, EPANET or GIS file.
''' </summary>
Friend Enum PCFObjectTypeEnum
    None
    Pipe
    Bend
    Elbow
    Tee
    Branch
    Reducer
    Valve
    CheckValve
    ControlValve
    ControlValveFCV
    ControlValvePRV
    ControlValvePSV
    ReliefValve
    Filter
    Coupling
    Instrument
    Outlet
    DeadEnd
    HeatExch
    Pump
    Tank
    Spray
    AssignedPressure
    ItemCode
End Enum

''' <summary>
''' One component of an imported pipe layout: its points, the source's description and the
''' properties the transfer gives to the pipe or junction made from it.
''' </summary>
Friend Class PCFObject

    Friend PCFObjectType As PCFObjectTypeEnum
    ''' <summary>
    ''' Junction type chosen by the user for this component, -1 when none was chosen.
    ''' </summary>
    Friend Property PCFObjectTypeOverride As Integer = -1
    Friend PCFOriginalType As String = ""
    Friend PCFPoints As New List(Of PCFPoint)
    Friend PCFProperties As New List(Of PCFProperty)
    Friend PCFMisc As String = ""
    Friend PCFFromNode As Integer
    Friend PCFToNode As Integer
    Friend PCFTypeIndex As Integer
    Friend PCFUniqueIndex As Integer
    Friend PCFObjectLink As PCFObject
    Friend EPAJct As TransferEPA_Form.EPA_CommonJct
    Friend EPAPipe As TransferEPA_Form.EPA_Pipe
    Friend Ignored As Boolean

    Friend PropDiameter As Single
    Friend PropDiameterUnits As String = ""
    Friend PropLength As Single
    Friend PropLengthUnits As String = ""
    Friend PropElevationIn As Single
    Friend PropElevationOut As Single
    Friend PropElevationUnits As String = ""
    Friend PropBendAngle As Single
    Friend PropBendRadius As Single
    Friend PropMessageRoundText As String = ""
    Friend PropPipeBendLosses As New List(Of Tuple(Of Single, Single))

    Friend PipeRENVEVIAMaterial As String = ""
    Friend PipeRENVEVIASize As String = ""
    Friend PipeRENVEVIAType As String = ""

    Friend Sub New(ByVal ObjectType As PCFObjectTypeEnum)
        PCFObjectType = ObjectType
    End Sub

    ''' <summary>
    ''' The first end point (or the first point when there is no end point).
    ''' </summary>
    Friend ReadOnly Property PCFPointStart As PCFPoint
        Get
            For Each P As PCFPoint In PCFPoints
                If P.PointName = "END-POINT" Then Return P
            Next
            If PCFPoints.Count > 0 Then Return PCFPoints(0)
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The last end point (or the last point when there is no end point).
    ''' </summary>
    Friend ReadOnly Property PCFPointEnd As PCFPoint
        Get
            For i As Integer = PCFPoints.Count - 1 To 0 Step -1
                If PCFPoints(i).PointName = "END-POINT" Then Return PCFPoints(i)
            Next
            If PCFPoints.Count > 0 Then Return PCFPoints(PCFPoints.Count - 1)
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The centre point; without one, the middle of the two end points.
    ''' </summary>
    Friend ReadOnly Property PCFPointCenter As PCFPoint
        Get
            For Each P As PCFPoint In PCFPoints
                If P.PointName = "CENTRE-POINT" Then Return P
            Next
            Dim P1 As PCFPoint = PCFPointStart
            Dim P2 As PCFPoint = PCFPointEnd
            If P1 Is Nothing Then Return Nothing
            Dim Center As New PCFPoint("CENTRE-POINT", (P1.X + P2.X) / 2, (P1.Y + P2.Y) / 2, (P1.Z + P2.Z) / 2, P1.NominalDiameter, P1.DisplayInfo)
            Center.pointCartesian = New PointF((P1.pointCartesian.X + P2.pointCartesian.X) / 2, (P1.pointCartesian.Y + P2.pointCartesian.Y) / 2)
            Return Center
        End Get
    End Property

    ''' <summary>
    ''' The points as text for the grid, e.g. "(0, 0, 0) (1000, 0, 0)".
    ''' </summary>
    Friend Function PCFGetPoints() As String
        Dim Answer As New System.Text.StringBuilder
        For Each P As PCFPoint In PCFPoints
            If Answer.Length > 0 Then Answer.Append(" ")
            Answer.Append("(" & P.X & ", " & P.Y & ", " & P.Z & ")")
        Next
        Return Answer.ToString
    End Function

    ''' <summary>
    ''' The end points on the 2D drawing (the start, any intermediate end points, the end).
    ''' </summary>
    Friend Function PCFGet2dPointsPoints() As PointF()
        Dim Answer As New List(Of PointF)
        For Each P As PCFPoint In PCFPoints
            If P.PointName = "END-POINT" AndAlso Not P.DoNotUseAsSegment Then Answer.Add(P.pointCartesian)
        Next
        If Answer.Count = 0 Then
            For Each P As PCFPoint In PCFPoints
                Answer.Add(P.pointCartesian)
            Next
        End If
        Return Answer.ToArray
    End Function

    ''' <summary>
    ''' The straight 3D distance from start to end.
    ''' </summary>
    Friend Function Length3D() As Single
        Dim P1 As PCFPoint = PCFPointStart
        Dim P2 As PCFPoint = PCFPointEnd
        If P1 Is Nothing Then Return 0
        Return CSng(Math.Sqrt((P2.X - P1.X) ^ 2 + (P2.Y - P1.Y) ^ 2 + (P2.Z - P1.Z) ^ 2))
    End Function

    Public Overrides Function ToString() As String
        Return ToString(False)
    End Function

    ''' <summary>
    ''' The component's description: its type and points, then (WithDetails) its attributes and
    ''' the source's own text.
    ''' </summary>
    Public Overloads Function ToString(ByVal WithDetails As Boolean) As String
        Dim Answer As New System.Text.StringBuilder
        Answer.AppendLine(PCFOriginalType)
        For Each P As PCFPoint In PCFPoints
            Answer.AppendLine("    " & P.PointName & " " & P.X & " " & P.Y & " " & P.Z & " " & P.NominalDiameter)
        Next
        If WithDetails Then
            For Each Prop As PCFProperty In PCFProperties
                Answer.AppendLine("    " & Prop.Name & " " & Prop.Value)
            Next
            If PCFMisc <> "" Then Answer.AppendLine(PCFMisc)
        End If
        Return Answer.ToString
    End Function

End Class

''' <summary>
''' The components of one imported layout, with the work that turns them into pipes and
''' junctions on the workspace: lengths, the 2D drawing points, scaling and short-pipe removal.
''' </summary>
Friend Class PCFObjects
    Inherits List(Of PCFObject)

    Friend Usage As TransferPipeLayout_Form.FormUsageEnum
    Friend FileName As String = ""
    Friend CoordUnits As String = ""
    Friend BoreUnits As String = ""
    Friend ImportBendsAsPipes As Boolean
    Friend IgnoreFittingLengths As Boolean

    Friend CalcScaleNumber As Single = -1
    Friend CalcSmallestPipeLengthOverride As Single
    Friend CalcSmallestPipeDiameterOverride As Single
    Friend CalcPipeLengthMin As Single
    Friend CalcPipeLengthMax As Single
    Friend CalcIgnoredPipeCount As Integer
    Friend Bounds2D As RectangleF

    Friend Sub New(ByVal UsageIn As TransferPipeLayout_Form.FormUsageEnum, Optional ByVal sFile As String = "")
        Usage = UsageIn
        FileName = sFile
        If UsageIn = TransferPipeLayout_Form.FormUsageEnum.FormUsageENumPCF AndAlso sFile <> "" AndAlso File.Exists(sFile) Then ReadPCFFile(sFile)
    End Sub

    ''' <summary>
    ''' PCF units as the program writes them: INCH -> inches, MM -> mm, FEET/FT -> feet, METRE -> meters.
    ''' </summary>
    Friend Shared Function TranslateUnits(ByVal UnitLabel As String) As String
        Dim Label As String = If(UnitLabel, "").Trim.ToUpper
        Select Case True
            Case Label.StartsWith("IN") : Return "inches"
            Case Label.StartsWith("MM") OrElse Label.StartsWith("MILLIM") : Return "mm"
            Case Label.StartsWith("CM") OrElse Label.StartsWith("CENTIM") : Return "cm"
            Case Label.StartsWith("FT") OrElse Label.StartsWith("FEET") OrElse Label.StartsWith("FOOT") : Return "feet"
            Case Label = "M" OrElse Label.StartsWith("METER") OrElse Label.StartsWith("METRE") : Return "meters"
            Case Else : Return UnitLabel
        End Select
    End Function

    Private Shared Function TypeFromPCF(ByVal Keyword As String) As PCFObjectTypeEnum
        Select Case True
            Case Keyword = "PIPE" : Return PCFObjectTypeEnum.Pipe
            Case Keyword.StartsWith("BEND") : Return PCFObjectTypeEnum.Bend
            Case Keyword.StartsWith("ELBOW") : Return PCFObjectTypeEnum.Elbow
            Case Keyword.StartsWith("TEE") OrElse Keyword.StartsWith("CROSS") : Return PCFObjectTypeEnum.Tee
            Case Keyword.StartsWith("OLET") OrElse Keyword.StartsWith("BRANCH") : Return PCFObjectTypeEnum.Branch
            Case Keyword.StartsWith("REDUCER") : Return PCFObjectTypeEnum.Reducer
            Case Keyword.StartsWith("CHECK") OrElse Keyword.StartsWith("VALVE-CHECK") : Return PCFObjectTypeEnum.CheckValve
            Case Keyword.StartsWith("VALVE") : Return PCFObjectTypeEnum.Valve
            Case Keyword.StartsWith("FILTER") : Return PCFObjectTypeEnum.Filter
            Case Keyword.StartsWith("COUPLING") : Return PCFObjectTypeEnum.Coupling
            Case Keyword.StartsWith("INSTRUMENT") : Return PCFObjectTypeEnum.Instrument
            Case Else : Return PCFObjectTypeEnum.None
        End Select
    End Function

    ''' <summary>
    ''' Reads a PCF file: header lines (UNITS-BORE, UNITS-CO-ORDS ...) then components, each a
    ''' keyword line followed by indented attribute lines (END-POINT x y z bore, CENTRE-POINT,
    ''' BRANCH1-POINT, ANGLE, ...).
    ''' </summary>
    Private Sub ReadPCFFile(ByVal sFile As String)
        Dim Current As PCFObject = Nothing
        Dim TypeCount As New Dictionary(Of String, Integer)
        For Each RawLine As String In File.ReadAllLines(sFile)
            If RawLine.Trim = "" Then Continue For
            Dim Fields As String() = RawLine.Trim.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            Dim Keyword As String = Fields(0).ToUpper
            Dim Indented As Boolean = Char.IsWhiteSpace(RawLine(0))
            If Not Indented Then
                Current = Nothing
                Select Case Keyword
                    Case "UNITS-BORE" : If Fields.Length > 1 Then BoreUnits = TranslateUnits(Fields(1))
                    Case "UNITS-CO-ORDS" : If Fields.Length > 1 Then CoordUnits = TranslateUnits(Fields(1))
                    Case "ISOGEN-FILES", "UNITS-BOLT-LENGTH", "UNITS-BOLT-DIA", "UNITS-WEIGHT", "PIPELINE-REFERENCE", "MATERIALS", "ITEM-CODE", "DESCRIPTION", "PROJECT-IDENTIFIER", "AREA", "REVISION"
                    Case Else
                        If Keyword.StartsWith("UNITS-") OrElse Keyword.StartsWith("PIPING-SPEC") OrElse Keyword.StartsWith("PIPELINE-") Then Continue For
                        Current = New PCFObject(TypeFromPCF(Keyword))
                        Current.PCFOriginalType = Fields(0)
                        If Not TypeCount.ContainsKey(Keyword) Then TypeCount.Add(Keyword, 0)
                        TypeCount(Keyword) += 1
                        Current.PCFTypeIndex = TypeCount(Keyword)
                        Add(Current)
                End Select
            ElseIf Current IsNot Nothing Then
                If Keyword.EndsWith("-POINT") AndAlso Fields.Length >= 4 Then
                    Dim Bore As Single = If(Fields.Length > 4, CommonNumbers.CSingle(Fields(4), False, False), 0)
                    Current.PCFPoints.Add(New PCFPoint(Keyword, CommonNumbers.CSingle(Fields(1), False, False), CommonNumbers.CSingle(Fields(2), False, False), CommonNumbers.CSingle(Fields(3), False, False), Bore, ""))
                    If Bore > 0 And Current.PropDiameter = 0 Then
                        Current.PropDiameter = Bore
                        Current.PropDiameterUnits = BoreUnits
                    End If
                Else
                    Dim Value As String = If(Fields.Length > 1, String.Join(" ", Fields, 1, Fields.Length - 1), "")
                    Current.PCFProperties.Add(New PCFProperty(Fields(0), Value))
                    Select Case Keyword
                        Case "ANGLE" : Current.PropBendAngle = CommonNumbers.CSingle(Fields(1), False, False)
                        Case "BEND-RADIUS" : Current.PropBendRadius = CommonNumbers.CSingle(Fields(1), False, False)
                        Case "MESSAGE-ROUND", "TEXT" : Current.PropMessageRoundText = Value
                    End Select
                End If
            End If
        Next
        ' PCF angles are in hundredths of a degree when above 360.
        For Each Obj As PCFObject In Me
            If Obj.PropBendAngle > 360 Then Obj.PropBendAngle /= 100
            If Obj.PropLengthUnits = "" Then Obj.PropLengthUnits = CoordUnits
        Next
    End Sub

    ''' <summary>
    ''' Fittings become junctions, and two junctions need a pipe between them. Where two fittings
    ''' meet at an end point that no pipe reaches, a pipe is made from the centre of one to the
    ''' centre of the other.
    ''' </summary>
    Friend Sub MakeExtraPipes()
        Dim Fittings As New List(Of PCFObject)
        Dim PipeEnds As New List(Of PCFPoint)
        For Each Obj As PCFObject In Me
            If Obj.PCFObjectType = PCFObjectTypeEnum.Pipe Then
                If Obj.PCFPointStart IsNot Nothing Then
                    PipeEnds.Add(Obj.PCFPointStart)
                    PipeEnds.Add(Obj.PCFPointEnd)
                End If
            ElseIf Obj.PCFPoints.Count > 0 Then
                Fittings.Add(Obj)
            End If
        Next

        Dim Extras As New List(Of PCFObject)
        For i As Integer = 0 To Fittings.Count - 2
            For j As Integer = i + 1 To Fittings.Count - 1
                For Each P1 As PCFPoint In Fittings(i).PCFPoints
                    If P1.PointName = "CENTRE-POINT" Then Continue For
                    Dim Meets As Boolean = False
                    For Each P2 As PCFPoint In Fittings(j).PCFPoints
                        If P2.PointName <> "CENTRE-POINT" AndAlso P1.CompareToClose(P2) = 0 Then Meets = True
                    Next
                    If Not Meets Then Continue For
                    If PipeEnds.Exists(Function(P As PCFPoint) P.CompareToClose(P1) = 0) Then Continue For
                    Dim Pipe As New PCFObject(PCFObjectTypeEnum.Pipe)
                    Pipe.PCFOriginalType = "PIPE"
                    Pipe.PCFPoints.Add(Fittings(i).PCFPointCenter.Copy("END-POINT"))
                    Pipe.PCFPoints.Add(Fittings(j).PCFPointCenter.Copy("END-POINT"))
                    Pipe.PropDiameter = If(Fittings(i).PropDiameter > 0, Fittings(i).PropDiameter, Fittings(j).PropDiameter)
                    Pipe.PropDiameterUnits = If(Fittings(i).PropDiameterUnits <> "", Fittings(i).PropDiameterUnits, BoreUnits)
                    Pipe.PropLengthUnits = CoordUnits
                    Pipe.PCFMisc = "Generated to join " & Fittings(i).PCFOriginalType & " and " & Fittings(j).PCFOriginalType
                    Extras.Add(Pipe)
                    PipeEnds.Add(P1)
                    Exit For
                Next
            Next
        Next
        AddRange(Extras)
    End Sub

    ''' <summary>
    ''' Pipe lengths from the 3D points. Fittings with a length of their own keep none when
    ''' IgnoreFittingLengths is set.
    ''' </summary>
    Friend Sub Make3DPipeLengths()
        For Each Obj As PCFObject In Me
            If Obj.PCFObjectType = PCFObjectTypeEnum.Pipe OrElse (ImportBendsAsPipes And Obj.PCFObjectType = PCFObjectTypeEnum.Bend) Then
                Obj.PropLength = Obj.Length3D
            ElseIf IgnoreFittingLengths Then
                Obj.PropLength = 0
            Else
                Obj.PropLength = Obj.Length3D
            End If
            If Obj.PropLengthUnits = "" Then Obj.PropLengthUnits = CoordUnits
        Next
    End Sub

    ''' <summary>
    ''' Pipe lengths measured on the 2D drawing points.
    ''' </summary>
    Friend Sub Make2DPipeLengths()
        For Each Obj As PCFObject In Me
            If Obj.PCFObjectType <> PCFObjectTypeEnum.Pipe Then Continue For
            Dim Pts As PointF() = Obj.PCFGet2dPointsPoints
            Dim Total As Double = 0
            For i As Integer = 1 To Pts.Length - 1
                Total += Math.Sqrt((Pts(i).X - Pts(i - 1).X) ^ 2 + (Pts(i).Y - Pts(i - 1).Y) ^ 2)
            Next
            Obj.PropLength = CSng(Total)
            If Obj.PropLengthUnits = "" Then Obj.PropLengthUnits = CoordUnits
        Next
    End Sub

    ''' <summary>
    ''' The 2D drawing points: an isometric view of the 3D points (x to the lower right, y to the
    ''' upper right, z up), y growing downwards as on the workspace.
    ''' </summary>
    Friend Sub MakeCartesianPoints()
        Dim Cos30 As Double = Math.Cos(Math.PI / 6)
        For Each Obj As PCFObject In Me
            For Each P As PCFPoint In Obj.PCFPoints
                Dim X2D As Double = (P.X - P.Y) * Cos30
                Dim Y2D As Double = -((P.X + P.Y) * 0.5 + P.Z)
                P.pointCartesian = New PointF(CSng(X2D), CSng(Y2D))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Bounds of the 2D points, pipe length range and, when CalcScaleNumber is -1, a scale that
    ''' fits the drawing in 1000 workspace units.
    ''' </summary>
    Friend Sub BoundsCalculate2D()
        Dim MinX As Single = Single.MaxValue, MinY As Single = Single.MaxValue
        Dim MaxX As Single = Single.MinValue, MaxY As Single = Single.MinValue
        CalcPipeLengthMin = Single.MaxValue
        CalcPipeLengthMax = 0
        For Each Obj As PCFObject In Me
            For Each P As PCFPoint In Obj.PCFPoints
                MinX = Math.Min(MinX, P.pointCartesian.X) : MaxX = Math.Max(MaxX, P.pointCartesian.X)
                MinY = Math.Min(MinY, P.pointCartesian.Y) : MaxY = Math.Max(MaxY, P.pointCartesian.Y)
            Next
            If Obj.PCFObjectType = PCFObjectTypeEnum.Pipe AndAlso Not Obj.Ignored Then
                CalcPipeLengthMin = Math.Min(CalcPipeLengthMin, Obj.PropLength)
                CalcPipeLengthMax = Math.Max(CalcPipeLengthMax, Obj.PropLength)
            End If
        Next
        If CalcPipeLengthMin = Single.MaxValue Then CalcPipeLengthMin = 0
        If MinX = Single.MaxValue Then
            Bounds2D = New RectangleF(0, 0, 0, 0)
        Else
            Bounds2D = New RectangleF(MinX, MinY, MaxX - MinX, MaxY - MinY)
        End If
        If CalcScaleNumber = -1 Then
            Dim Extent As Single = Math.Max(Bounds2D.Width, Bounds2D.Height)
            CalcScaleNumber = If(Extent > 0, Extent / 1000, 1)
        End If
        If CalcScaleNumber <= 0 Then CalcScaleNumber = 1
        ' Drawing points are brought to workspace units from the top left corner.
        For Each Obj As PCFObject In Me
            For Each P As PCFPoint In Obj.PCFPoints
                P.pointCartesian = New PointF((P.pointCartesian.X - Bounds2D.X) / CalcScaleNumber, (P.pointCartesian.Y - Bounds2D.Y) / CalcScaleNumber)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Pipes shorter than CalcSmallestPipeLengthOverride or narrower than
    ''' CalcSmallestPipeDiameterOverride are left out of the transfer.
    ''' </summary>
    Friend Sub RemoveShortPipes()
        CalcIgnoredPipeCount = 0
        For Each Obj As PCFObject In Me
            If Obj.PCFObjectType <> PCFObjectTypeEnum.Pipe Then Continue For
            Obj.Ignored = (CalcSmallestPipeLengthOverride > 0 AndAlso Obj.PropLength < CalcSmallestPipeLengthOverride) OrElse
                          (CalcSmallestPipeDiameterOverride > 0 AndAlso Obj.PropDiameter > 0 AndAlso Obj.PropDiameter < CalcSmallestPipeDiameterOverride)
            If Obj.Ignored Then CalcIgnoredPipeCount += 1
        Next
        RemoveAll(Function(Obj As PCFObject) Obj.Ignored)
    End Sub

    ''' <summary>
    ''' Consecutive pipes of the same diameter that meet end to start, with no other component at
    ''' the joint, become one pipe through all their points.
    ''' </summary>
    Friend Sub MakeCombinedPipes()
        Dim i As Integer = 0
        While i < Count - 1
            Dim P1 As PCFObject = Item(i)
            Dim P2 As PCFObject = Item(i + 1)
            If P1.PCFObjectType = PCFObjectTypeEnum.Pipe AndAlso P2.PCFObjectType = PCFObjectTypeEnum.Pipe AndAlso
               P1.PropDiameter = P2.PropDiameter AndAlso P1.PCFPointEnd IsNot Nothing AndAlso P2.PCFPointStart IsNot Nothing AndAlso
               P1.PCFPointEnd.CompareToClose(P2.PCFPointStart) = 0 Then
                For k As Integer = 1 To P2.PCFPoints.Count - 1
                    P1.PCFPoints.Add(P2.PCFPoints(k))
                Next
                P1.PropLength += P2.PropLength
                For Each Loss As Tuple(Of Single, Single) In P2.PropPipeBendLosses
                    P1.PropPipeBendLosses.Add(Loss)
                Next
                If P2.PCFMisc <> "" Then P1.PCFMisc &= vbCrLf & P2.PCFMisc
                RemoveAt(i + 1)
            Else
                i += 1
            End If
        End While
    End Sub

    ''' <summary>
    ''' Numbers the components in list order (PCFUniqueIndex, the grid row less one).
    ''' </summary>
    Friend Sub IndexObjects(ByVal UsageIn As TransferPipeLayout_Form.FormUsageEnum)
        Usage = UsageIn
        For i As Integer = 0 To Count - 1
            Item(i).PCFUniqueIndex = i
        Next
    End Sub

    ''' <summary>
    ''' Moves the drawing so that its top left corner is at Origin; a stretch factor above zero
    ''' multiplies the x or y spacing.
    ''' </summary>
    Friend Sub ChangeOriginAndStretch(ByVal Origin As PointF, ByVal StretchX As Single, ByVal StretchY As Single)
        Dim MinX As Single = Single.MaxValue, MinY As Single = Single.MaxValue
        For Each Obj As PCFObject In Me
            For Each P As PCFPoint In Obj.PCFPoints
                MinX = Math.Min(MinX, P.pointCartesian.X)
                MinY = Math.Min(MinY, P.pointCartesian.Y)
            Next
        Next
        If MinX = Single.MaxValue Then Exit Sub
        Dim FX As Single = If(StretchX > 0, StretchX, 1)
        Dim FY As Single = If(StretchY > 0, StretchY, 1)
        For Each Obj As PCFObject In Me
            For Each P As PCFPoint In Obj.PCFPoints
                P.pointCartesian = New PointF(Origin.X + (P.pointCartesian.X - MinX) * FX, Origin.Y + (P.pointCartesian.Y - MinY) * FY)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fills the properties still open from the points: elevations in and out, length, and the
    ''' units of each.
    ''' </summary>
    Friend Sub FinalizePFCProperties()
        For Each Obj As PCFObject In Me
            Dim P1 As PCFPoint = Obj.PCFPointStart
            Dim P2 As PCFPoint = Obj.PCFPointEnd
            If P1 IsNot Nothing Then
                If Obj.PropElevationUnits = "" Then
                    Obj.PropElevationIn = P1.Elevation
                    Obj.PropElevationOut = P2.Elevation
                    Obj.PropElevationUnits = CoordUnits
                End If
                If Obj.PropLength = 0 AndAlso Obj.PCFObjectType = PCFObjectTypeEnum.Pipe Then Obj.PropLength = Obj.Length3D
            End If
            If Obj.PropLengthUnits = "" Then Obj.PropLengthUnits = CoordUnits
            If Obj.PropDiameterUnits = "" Then Obj.PropDiameterUnits = BoreUnits
        Next
    End Sub

End Class
