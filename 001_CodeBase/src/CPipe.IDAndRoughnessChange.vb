Option Strict Off
Option Explicit On

Partial Friend Class CPipe

    ''' <summary>
    ''' Follows a change of the inside diameter or its units: the diameter in feet is taken from
    ''' the user's value when its units are known, and the flow area and solver copies are
    ''' recalculated from it (CalcPipeArea does nothing while the pipe is loading), and a relative
    ''' roughness with it.
    ''' </summary>
    Private Sub IDChange()
        If EXE_Mode Then On Error Resume Next

        If UnitsExist(mvarIDUnits) Then mvarIDFeet = mvarID * Convert_To_Feet(mvarIDUnits)
        CalcPipeArea(diaChangeEnum.diaInput, True)
        RoughnessChange()
    End Sub

    ''' <summary>
    ''' Follows a change of the roughness, its units or its type: an absolute roughness (type 0)
    ''' is kept in feet, a relative one (type 1) is turned into feet with the inside diameter.
    ''' The other types (friction factors, Hazen-Williams) give no roughness height, so the stored
    ''' one is left as it is.
    ''' </summary>
    Private Sub RoughnessChange()
        If EXE_Mode Then On Error Resume Next

        Select Case mvarRoughnessType
            Case 0
                If UnitsExist(mvarRoughnessUnits) Then mvareps = mvarRoughness * Convert_To_Feet(mvarRoughnessUnits)
            Case 1
                mvareps = CSng(mvarRoughness * mvarIDFeet)
        End Select
    End Sub

End Class
