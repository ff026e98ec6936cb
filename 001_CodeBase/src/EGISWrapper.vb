Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text

''' <summary>
''' How the friction data field of a GIS pipe file is to be read.
''' </summary>
Friend Enum eGISFriction
    HazenWillams
    ManningsN
    KozenyCarmen
    WilliamsHazenModified
    WilliamsHazen
    ColebrookWhite
    UserDefined
    FrictionFactor
End Enum

''' <summary>
''' One point of a shape as stored in the shapefile.
''' </summary>
Friend Class PointData
    Private ReadOnly mX As Double
    Private ReadOnly mY As Double
    Private ReadOnly mPointNumber As Integer

    Friend Sub New(ByVal PointNumber As Integer, ByVal X As Double, ByVal Y As Double)
        mPointNumber = PointNumber
        mX = X
        mY = Y
    End Sub

    Friend Function GetX() As Double
        Return mX
    End Function

    Friend Function GetY() As Double
        Return mY
    End Function

    ''' <summary>
    ''' The point's place in its part, from 0.
    ''' </summary>
    Friend Function GetpointNumber() As Integer
        Return mPointNumber
    End Function
End Class

''' <summary>
''' One shape (record) of a shapefile: its parts, each a list of points, and its attribute
''' values from the .dbf file in field order.
''' </summary>
Friend Class ShapeData
    Private ReadOnly mShapeIndex As Integer
    Private ReadOnly mParts As New Dictionary(Of Integer, List(Of PointData))
    Private ReadOnly mFieldData As New List(Of String)

    Friend Sub New(ByVal ShapeIndex As Integer)
        mShapeIndex = ShapeIndex
    End Sub

    ''' <summary>
    ''' The shape's place in the file, from 0.
    ''' </summary>
    Friend Function GetShapeIndex() As Integer
        Return mShapeIndex
    End Function

    ''' <summary>
    ''' The parts by part number (from 0).
    ''' </summary>
    Friend Function GetParts() As Dictionary(Of Integer, List(Of PointData))
        Return mParts
    End Function

    Friend Function GetFieldData() As List(Of String)
        Return mFieldData
    End Function
End Class

''' <summary>
''' Reads an ESRI shapefile (.shp with its .dbf attribute table) for the GIS import, and holds the
''' user's choices for it: which attribute fields give the label, length, diameter, friction,
''' elevation and flow, and the scale from file coordinates to lengths and to the workspace.
''' </summary>
Friend Class EGISWrapper

    Friend ReadOnly FilePath As String
    Private ReadOnly Shapes As New List(Of ShapeData)
    Private ReadOnly FieldNames As New List(Of String)
    Private ScaledPipeLengths As New List(Of Double)

    ''' <summary>
    ''' COMPDATA.objtypesEnum of the objects the file holds (pipes or junctions).
    ''' </summary>
    Friend ShapeFileObjectType As Integer
    Friend JunctionObjectType As JunctionTypeEnum
    Friend SelectedUnits As String = ""

    ''' <summary>
    ''' Workspace grid points that stand for UserScalePoints length units.
    ''' </summary>
    Friend UserGridPoints As Double = 100
    Friend UserScalePoints As Double = 100
    ''' <summary>
    ''' File coordinate units per length unit (UserGridPoints / UserScalePoints).
    ''' </summary>
    Friend ScalingFactor As Double = 1
    ''' <summary>
    ''' Workspace units per file coordinate unit; the drawing spans about 1000 workspace units.
    ''' </summary>
    Friend WorkspaceScalingFactor As Double = 1
    ''' <summary>
    ''' The smallest x and the largest y of the file, the workspace's top left corner.
    ''' </summary>
    Friend XOffset As Double
    Friend YOffset As Double

    ' Attribute fields chosen for each input (-1 none) and their units ("-1" none).
    Private SelectedLabelIndex As Integer = -1
    Private LengthDataIndex As Integer = -1
    Private LengthUnits As String = "-1"
    Private InnerDiameterIndex As Integer = -1
    Private InnerDiameterUnits As String = "-1"
    Private FrictionDataIndex As Integer = -1
    Private FrictionMethodSelection As eGISFriction = eGISFriction.FrictionFactor
    Private FrictionUnits As String = "None"
    Private ElevationDataIndex As Integer = -1
    Private ElevationUnits As String = "-1"
    Private AssignedFlowRateIndex As Integer = -1
    Private AssignedFlowRateUnits As String = "-1"

    Friend Sub New(ByVal FilePathIn As String)
        FilePath = FilePathIn
    End Sub

    Friend Function GetShapes() As List(Of ShapeData)
        Return Shapes
    End Function

    ''' <summary>
    ''' The attribute field names of the .dbf file, in field order.
    ''' </summary>
    Friend Function GetFieldNames() As List(Of String)
        Return FieldNames
    End Function

    ''' <summary>
    ''' The attribute fields (their places in GetFieldNames, -1 for none) and units chosen for the
    ''' label and for each input.
    ''' </summary>
    Friend Sub SetFieldSelections(ByVal LabelIndex As Integer, ByVal LengthIndex As Integer, ByVal LengthUnitsIn As String,
                                  ByVal DiameterIndex As Integer, ByVal DiameterUnitsIn As String,
                                  ByVal FrictionIndex As Integer, ByVal FrictionMethod As eGISFriction, ByVal FrictionUnitsIn As String,
                                  ByVal ElevationIndex As Integer, ByVal ElevationUnitsIn As String,
                                  ByVal FlowIndex As Integer, ByVal FlowUnitsIn As String)
        SelectedLabelIndex = LabelIndex
        LengthDataIndex = LengthIndex
        LengthUnits = If(LengthIndex = -1 OrElse LengthUnitsIn = "", "-1", LengthUnitsIn)
        InnerDiameterIndex = DiameterIndex
        InnerDiameterUnits = If(DiameterIndex = -1 OrElse DiameterUnitsIn = "", "-1", DiameterUnitsIn)
        FrictionDataIndex = FrictionIndex
        FrictionMethodSelection = FrictionMethod
        FrictionUnits = If(FrictionUnitsIn = "", "None", FrictionUnitsIn)
        ElevationDataIndex = ElevationIndex
        ElevationUnits = If(ElevationIndex = -1 OrElse ElevationUnitsIn = "", "-1", ElevationUnitsIn)
        AssignedFlowRateIndex = FlowIndex
        AssignedFlowRateUnits = If(FlowIndex = -1 OrElse FlowUnitsIn = "", "-1", FlowUnitsIn)
    End Sub

    Friend Function GetTotalNumberOfPoints() As Integer
        Dim Total As Integer = 0
        For Each Shape As ShapeData In Shapes
            For Each Part As List(Of PointData) In Shape.GetParts.Values
                Total += Part.Count
            Next
        Next
        Return Total
    End Function

    Friend Function GetSelectedLabelIndex() As Integer
        Return SelectedLabelIndex
    End Function
    Friend Function GetLengthDataIndex() As Integer
        Return LengthDataIndex
    End Function
    Friend Function GetLengthUnits() As String
        Return LengthUnits
    End Function
    Friend Function GetInnerDiameterIndex() As Integer
        Return InnerDiameterIndex
    End Function
    Friend Function GetInnerDiameterUnits() As String
        Return InnerDiameterUnits
    End Function
    Friend Function GetFrictionDataIndex() As Integer
        Return FrictionDataIndex
    End Function
    Friend Function GetFrictionMethodSelection() As eGISFriction
        Return FrictionMethodSelection
    End Function
    Friend Function GetFrictionUnits() As String
        Return FrictionUnits
    End Function
    Friend Function GetElevationDataIndex() As Integer
        Return ElevationDataIndex
    End Function
    Friend Function GetElevationUnits() As String
        Return ElevationUnits
    End Function
    Friend Function GetAssignedFlowRateIndex() As Integer
        Return AssignedFlowRateIndex
    End Function
    Friend Function GetAssignedFlowRateUnits() As String
        Return AssignedFlowRateUnits
    End Function

    ''' <summary>
    ''' Length of pipe PipeNumber (parts counted from 0 across all shapes) after ScalePipeLengths.
    ''' </summary>
    Friend Function GetScaledPipeLengths(ByVal PipeNumber As Integer) As Double
        If PipeNumber < 0 OrElse PipeNumber >= ScaledPipeLengths.Count Then Return 0
        Return ScaledPipeLengths(PipeNumber)
    End Function

    ''' <summary>
    ''' Sets the scale (GridPoints file units stand for Scale length units) and works out each
    ''' part's length along its points in length units.
    ''' </summary>
    Friend Sub ScalePipeLengths(ByVal GridPoints As Double, ByVal Scale As Double)
        UserGridPoints = GridPoints
        UserScalePoints = Scale
        If GridPoints > 0 And Scale > 0 Then ScalingFactor = GridPoints / Scale Else ScalingFactor = 1
        ScaledPipeLengths = New List(Of Double)
        For Each Shape As ShapeData In Shapes
            For Each Part As List(Of PointData) In Shape.GetParts.Values
                Dim Length As Double = 0
                For i As Integer = 1 To Part.Count - 1
                    Length += Math.Sqrt((Part(i).GetX - Part(i - 1).GetX) ^ 2 + (Part(i).GetY - Part(i - 1).GetY) ^ 2)
                Next
                ScaledPipeLengths.Add(Length / ScalingFactor)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Reads the shapes and their attributes. Returns False with the reason in ErrorString when
    ''' the file cannot be read.
    ''' </summary>
    Friend Function ProcessShapeFile(ByRef ErrorString As String) As Boolean
        Try
            Shapes.Clear()
            FieldNames.Clear()
            If Not File.Exists(FilePath) Then
                ErrorString = "The file " & FilePath & " does not exist."
                Return False
            End If
            If Not ReadShapes() Then
                ErrorString = "The file " & FilePath & " is not a shapefile."
                Return False
            End If
            Dim DbfPath As String = Path.ChangeExtension(FilePath, ".dbf")
            If File.Exists(DbfPath) Then ReadAttributes(DbfPath)
            SetWorkspaceScale()
            ScalePipeLengths(UserGridPoints, UserScalePoints)
            Return True
        Catch ex As Exception
            ErrorString = "The file " & FilePath & " could not be read: " & ex.Message
            Return False
        End Try
    End Function

    Private Shared Function ReadBigEndianInt32(ByVal Reader As BinaryReader) As Integer
        Dim Bytes As Byte() = Reader.ReadBytes(4)
        Array.Reverse(Bytes)
        Return BitConverter.ToInt32(Bytes, 0)
    End Function

    ''' <summary>
    ''' The .shp file: a 100-byte header (file code 9994, big-endian) then records, each a
    ''' big-endian number and length (16-bit words) followed by the shape: point types give one
    ''' point, multipoints one part of points, polylines and polygons their parts.
    ''' </summary>
    Private Function ReadShapes() As Boolean
        Using Reader As New BinaryReader(File.OpenRead(FilePath))
            If Reader.BaseStream.Length < 100 Then Return False
            If ReadBigEndianInt32(Reader) <> 9994 Then Return False
            Reader.BaseStream.Seek(100, SeekOrigin.Begin)
            Dim ShapeIndex As Integer = 0
            While Reader.BaseStream.Position + 8 <= Reader.BaseStream.Length
                ReadBigEndianInt32(Reader)
                Dim ContentBytes As Long = CLng(ReadBigEndianInt32(Reader)) * 2
                Dim ContentStart As Long = Reader.BaseStream.Position
                Dim Shape As New ShapeData(ShapeIndex)
                Dim ShapeType As Integer = Reader.ReadInt32()
                Select Case ShapeType
                    Case 1, 11, 21 'Point, PointZ, PointM
                        Dim Part As New List(Of PointData)
                        Part.Add(New PointData(0, Reader.ReadDouble(), Reader.ReadDouble()))
                        Shape.GetParts.Add(0, Part)
                    Case 8, 18, 28 'MultiPoint
                        Reader.BaseStream.Seek(32, SeekOrigin.Current)
                        Dim NumPoints As Integer = Reader.ReadInt32()
                        Dim Part As New List(Of PointData)
                        For i As Integer = 0 To NumPoints - 1
                            Part.Add(New PointData(i, Reader.ReadDouble(), Reader.ReadDouble()))
                        Next
                        Shape.GetParts.Add(0, Part)
                    Case 3, 5, 13, 15, 23, 25 'PolyLine, Polygon and their Z and M forms
                        Reader.BaseStream.Seek(32, SeekOrigin.Current)
                        Dim NumParts As Integer = Reader.ReadInt32()
                        Dim NumPoints As Integer = Reader.ReadInt32()
                        Dim PartStarts(NumParts) As Integer
                        For p As Integer = 0 To NumParts - 1
                            PartStarts(p) = Reader.ReadInt32()
                        Next
                        PartStarts(NumParts) = NumPoints
                        For p As Integer = 0 To NumParts - 1
                            Dim Part As New List(Of PointData)
                            For i As Integer = PartStarts(p) To PartStarts(p + 1) - 1
                                Part.Add(New PointData(i - PartStarts(p), Reader.ReadDouble(), Reader.ReadDouble()))
                            Next
                            Shape.GetParts.Add(p, Part)
                        Next
                End Select
                ' A null shape (type 0) keeps no parts.
                Shapes.Add(Shape)
                ShapeIndex += 1
                Reader.BaseStream.Seek(ContentStart + ContentBytes, SeekOrigin.Begin)
            End While
        End Using
        Return True
    End Function

    ''' <summary>
    ''' The .dbf (dBase) table: the record count, header and record lengths, 32-byte field
    ''' descriptors ended by 0x0D, then fixed-width records each led by a deletion flag.
    ''' Record i gives the attribute values of shape i.
    ''' </summary>
    Private Sub ReadAttributes(ByVal DbfPath As String)
        Using Reader As New BinaryReader(File.OpenRead(DbfPath))
            Reader.ReadBytes(4)
            Dim NumRecords As Integer = Reader.ReadInt32()
            Dim HeaderLength As Integer = Reader.ReadInt16()
            Dim RecordLength As Integer = Reader.ReadInt16()
            Reader.BaseStream.Seek(32, SeekOrigin.Begin)
            Dim FieldLengths As New List(Of Integer)
            While Reader.BaseStream.Position < HeaderLength - 1
                Dim Descriptor As Byte() = Reader.ReadBytes(32)
                If Descriptor.Length < 32 OrElse Descriptor(0) = &HD Then Exit While
                FieldNames.Add(Encoding.ASCII.GetString(Descriptor, 0, 11).TrimEnd(Chr(0), " "c))
                FieldLengths.Add(Descriptor(16))
            End While
            Reader.BaseStream.Seek(HeaderLength, SeekOrigin.Begin)
            For r As Integer = 0 To Math.Min(NumRecords, Shapes.Count) - 1
                Dim Record As Byte() = Reader.ReadBytes(RecordLength)
                If Record.Length < RecordLength Then Exit For
                Dim Position As Integer = 1
                For Each FieldLength As Integer In FieldLengths
                    Shapes(r).GetFieldData.Add(Encoding.Default.GetString(Record, Position, FieldLength).Trim)
                    Position += FieldLength
                Next
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The top left corner of the file's points and a workspace scale that spans them over
    ''' about 1000 workspace units.
    ''' </summary>
    Private Sub SetWorkspaceScale()
        Dim MinX As Double = Double.MaxValue, MaxX As Double = Double.MinValue
        Dim MinY As Double = Double.MaxValue, MaxY As Double = Double.MinValue
        For Each Shape As ShapeData In Shapes
            For Each Part As List(Of PointData) In Shape.GetParts.Values
                For Each P As PointData In Part
                    MinX = Math.Min(MinX, P.GetX) : MaxX = Math.Max(MaxX, P.GetX)
                    MinY = Math.Min(MinY, P.GetY) : MaxY = Math.Max(MaxY, P.GetY)
                Next
            Next
        Next
        If MinX = Double.MaxValue Then Exit Sub
        XOffset = MinX
        YOffset = MaxY
        Dim Extent As Double = Math.Max(MaxX - MinX, MaxY - MinY)
        If Extent > 0 Then WorkspaceScalingFactor = 1000 / Extent
    End Sub

End Class
