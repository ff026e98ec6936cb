''' <summary>
''' Holds a named 3D point with a nominal diameter and display text, and orders points by
''' coordinate. Elevation is set from the same value as Z at construction, while pointCartesian and
''' DoNotUseAsSegment are left to callers. CompareTo orders exactly by X, then Y, then Z;
''' CompareToClose uses the same order on values rounded to whole numbers, so nearby points compare
''' equal.
''' </summary>
Class PCFPoint
    Implements System.IComparable

    Friend Property PointName As String
    Friend Property X As Single
    Friend Property Y As Single
    Friend Property Z As Single
    Friend Property NominalDiameter As Single
    Friend Property Elevation As Single
    Friend Property DisplayInfo As String
    Friend Property pointCartesian As System.Drawing.PointF
    Friend Property DoNotUseAsSegment As Boolean = False
    ''' <summary>
    ''' Elevation is a separate copy of zVal, so later changes to Z do not update it.
    ''' </summary>
    Public Sub New(ByVal sPointName As String, ByVal xVal As Single, ByVal yVal As Single, ByVal zVal As Single, ByVal nomDiam As Single, ByVal Info As String)
        PointName = sPointName
        X = xVal
        Y = yVal ' standard cartesian space
        Z = zVal
        Elevation = zVal
        NominalDiameter = nomDiam
        DisplayInfo = Info
    End Sub
    ''' <summary>
    ''' The copy goes through the constructor, so pointCartesian and DoNotUseAsSegment are not
    ''' carried over and Elevation is reset to Z.
    ''' </summary>
    Friend Function Copy() As PCFPoint
        Copy = New PCFPoint(PointName, X, Y, Z, NominalDiameter, DisplayInfo)
    End Function

    Friend Function Copy(ByVal NewName As String) As PCFPoint
        Copy = New PCFPoint(NewName, X, Y, Z, NominalDiameter, DisplayInfo)
    End Function

    Friend Function CompareTo(ByVal obj As Object) As Integer _
        Implements IComparable.CompareTo
        If obj Is Nothing Then
            Return 1
        Else
            If TypeOf obj Is PCFPoint Then
                Dim other As PCFPoint = CType(obj, PCFPoint)
                ' A larger value in other returns 1, placing this point after it, so sorting gives
                ' descending X, then Y, then Z.
                If other.X <> Me.X Then
                    If other.X > Me.X Then Return 1 Else Return -1
                Else
                    If other.Y <> Me.Y Then
                        If other.Y > Me.Y Then Return 1 Else Return -1
                    Else
                        If other.Z <> Me.Z Then
                            If other.Z > Me.Z Then Return 1 Else Return -1
                        Else
                            Return 0
                        End If
                    End If
                End If
            Else
                Return 1
            End If
        End If
    End Function
    Friend Function CompareToClose(ByVal obj As Object) As Integer
        Try
            If obj Is Nothing Then
                Return 1
            Else
                If TypeOf obj Is PCFPoint Then
                    Dim other As PCFPoint = CType(obj, PCFPoint)
                    ' Values beyond Long.MaxValue would overflow CLng, so they are ordered before
                    ' conversion; any other conversion failure reaches the Catch and returns 1.
                    If other.X > Long.MaxValue Then Return 1
                    If other.Y > Long.MaxValue Then Return 1
                    If other.Z > Long.MaxValue Then Return 1
                    If Me.X > Long.MaxValue Then Return -1
                    If Me.Y > Long.MaxValue Then Return -1
                    If Me.Z > Long.MaxValue Then Return -1
                    ' CLng rounds to nearest, so X values of 3.6 and 4.4 both give 4 and the
                    ' comparison moves on to Y.
                    If CLng(other.X) <> CLng(Me.X) Then
                        If other.X > Me.X Then Return 1 Else Return -1
                    Else
                        If CLng(other.Y) <> CLng(Me.Y) Then
                            If other.Y > Me.Y Then Return 1 Else Return -1
                        Else
                            If CLng(other.Z) <> CLng(Me.Z) Then
                                If other.Z > Me.Z Then Return 1 Else Return -1
                            Else
                                Return 0
                            End If
                        End If
                    End If
                Else
                    Return 1
                End If
            End If
        Catch
            Return 1
        End Try
    End Function

End Class
