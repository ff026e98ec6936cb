' Stand-in for the MatLib library (MatLibArrow6): the version it reports and the insulation curve types.

Namespace MatLibArrow6

    ''' <summary>How an insulation property is given: by polynomial constants or by a table of raw data.</summary>
    Public Enum InsulationCurveTypes
        PolynomialFit = 1
        RawDataEntry = 2
    End Enum

    Public Enum VerInfoTypeEnum
        VerInfoMajor = 1
        VerInfoMinor = 2
        VerInfoBuild = 3
    End Enum

    ''' <summary>The library object the program asks for the library's version.</summary>
    Public Class MatLib

        ''' <summary>A part of this library's own version: 1 major, 2 minor, 3 build, 4 revision.</summary>
        Public Function VerInfo(ByVal part As Integer) As Integer
            Dim v As Version = GetType(MatLib).Assembly.GetName().Version
            Select Case part
                Case VerInfoTypeEnum.VerInfoMajor : Return v.Major
                Case VerInfoTypeEnum.VerInfoMinor : Return v.Minor
                Case VerInfoTypeEnum.VerInfoBuild : Return v.Build
                Case 4 : Return v.Revision
                Case Else : Throw New ArgumentOutOfRangeException(NameOf(part))
            End Select
        End Function

        ''' <summary>
        ''' The library's information by part number. This stand-in holds no information beyond
        ''' its version, so it gives the parts of VerInfo.
        ''' </summary>
        Public Function MatrixInfo(ByVal part As Integer) As Integer
            Return VerInfo(part)
        End Function
    End Class

End Namespace
