Option Strict Off
Option Explicit On

Partial Friend Class CTransientOutput

    ''' <summary>
    ''' Pipe inputs the profile graphs take from the file: the total length (the pipe's static-area
    ''' length, in feet) and the number of length segments.
    ''' </summary>
    Public Enum PipeInputDataEnum
        pipeinputLenTotFeet = 1
        pipeinputNumLenSegs = 2
    End Enum

    ''' <summary>
    ''' A file without a water hammer or XStream description holds each pipe's results at its inlet
    ''' and outlet only: one computing section per pipe, station 0 the inlet and station 1 the
    ''' outlet.
    ''' </summary>
    Private Sub SetOneComputeSectionPerPipe()
        Dim I As Integer

        ReDim PipeNumComputeSec(NumPipesInFile)
        For I = 1 To NumPipesInFile
            PipeNumComputeSec(I) = 1
        Next I
    End Sub

    ''' <summary>
    ''' The number of time steps of the run the file holds (0 for a steady run). Steps run from 0 to
    ''' this number; the stored ones are the multiples of the file's frequency.
    ''' </summary>
    Public Function GetNumberOfTimeSteps() As Integer
        Return NumTimeSteps
    End Function

    ''' <summary>
    ''' One pipe input for the pipe at FilePipeIndex in the file. The file keeps a pipe's results at
    ''' its inlet and outlet only, that is as a single length segment, so the segment count is 1 for
    ''' every pipe of the file; 0 for an index the file does not hold.
    ''' </summary>
    Public Function GetPipeInputValue(ByVal FilePipeIndex As Integer, ByVal Item As PipeInputDataEnum) As Single
        If FilePipeIndex < 1 Or FilePipeIndex > NumPipesInFile Then Return 0

        Select Case Item
            Case PipeInputDataEnum.pipeinputLenTotFeet
                Return GetSingleValue(TransObjTypeEnum.TransObjTypePipe, FilePipeIndex, PipeOutputParameters.OUT_PIPE_L, localTimeStep:=0)
            Case PipeInputDataEnum.pipeinputNumLenSegs
                Return 1
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' The length in feet from the pipe inlet to the start of length segment Segment (0-based). With
    ''' the single segment the file keeps per pipe, segment 0 starts at the inlet and any later one
    ''' at the outlet.
    ''' </summary>
    Public Function GetPipeCumLengthToSeg(ByVal FilePipeIndex As Integer, ByVal Segment As Integer) As Single
        If Segment <= 0 Then Return 0
        Return GetPipeInputValue(FilePipeIndex, PipeInputDataEnum.pipeinputLenTotFeet)
    End Function

    ''' <summary>
    ''' The number of axial points along the pipe at FilePipeIndex for which the file holds values:
    ''' the inlet (point 0) and the outlet (point 1), at every time; 0 for an index the file does not
    ''' hold. The file keeps no computing sections inside a pipe.
    ''' </summary>
    Public Function GetNumAxPointsForPipe(ByVal FilePipeIndex As Integer, Optional ByVal Time As Single = 0, Optional ByVal TimeStep As Integer = -1) As Integer
        If FilePipeIndex < 1 Or FilePipeIndex > NumPipesInFile Then Return 0
        Return 2
    End Function

    ''' <summary>
    ''' One pipe internal parameter at axial point Section of the pipe at FilePipeIndex. The file
    ''' holds the position of the two points (0 at the inlet, the pipe length at the outlet); for
    ''' any other point or internal parameter the N/A flag is returned. Values are in Units unless
    ''' ReturnInBaseUnits.
    ''' </summary>
    Public Function GetAxPointSingleValue(ByVal Param As PipeInternalParameters, ByVal FilePipeIndex As Integer, ByVal Section As Integer,
                                          Optional ByVal Time As Single = 0, Optional ByVal TimeStep As Integer = -1,
                                          Optional ByVal Units As String = "None", Optional ByVal ReturnInBaseUnits As Boolean = False) As Single
        Dim Value As Single

        If Section < 0 Or Section >= GetNumAxPointsForPipe(FilePipeIndex, Time, TimeStep) Then Return CSng(GetSpecialOutputFlags(3, False))

        Select Case Param
            Case PipeInternalParameters.PIPE_INTERNAL_X
                Value = GetPipeCumLengthToSeg(FilePipeIndex, Section)
            Case Else
                Return CSng(GetSpecialOutputFlags(3, False))
        End Select

        If ReturnInBaseUnits Then Return Value
        Return ConvertValue(TransObjTypeEnum.TransObjTypePipe, Value, Units, "None")
    End Function

    ''' <summary>
    ''' The value of pipe profile parameter ParamID (an index into PipeProfileParameters) at axial
    ''' point Section of the pipe at FilePipeIndex, or with ParamID -1 the position of that point. At
    ''' the inlet point the parameter's inlet output is read, at the outlet point its outlet output.
    ''' </summary>
    Public Function GetAxialPointParameter(ByVal ParamID As Integer, ByVal FilePipeIndex As Integer, ByVal Section As Integer,
                                           Optional ByVal Time As Single = 0, Optional ByVal TimeStep As Integer = -1,
                                           Optional ByVal Units As String = "None", Optional ByVal ReturnInBaseUnits As Boolean = True,
                                           Optional ByVal Averaged As Boolean = False) As Single
        Dim PipeParam As Integer

        If ParamID < 0 Then
            Return GetAxPointSingleValue(PipeInternalParameters.PIPE_INTERNAL_X, FilePipeIndex, Section, Time, TimeStep, Units, ReturnInBaseUnits)
        End If

        If Section < 0 Or Section >= GetNumAxPointsForPipe(FilePipeIndex, Time, TimeStep) Then Return CSng(GetSpecialOutputFlags(3, False))
        If PipeProfileParameters Is Nothing OrElse ParamID > UBound(PipeProfileParameters) Then Return CSng(GetSpecialOutputFlags(3, False))

        If Section = 0 Then
            PipeParam = PipeProfileParameters(ParamID).InletPipeOutputType
        Else
            PipeParam = PipeProfileParameters(ParamID).OutletPipeOutputType
        End If

        Return GetSingleValue(TransObjTypeEnum.TransObjTypePipe, FilePipeIndex, PipeParam, Time, TimeStep, Units, ReturnInBaseUnits, 0, Averaged)
    End Function

End Class
