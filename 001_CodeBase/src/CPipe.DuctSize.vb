Partial Friend Class CPipe

    ''' <summary>
    ''' Sets the duct width in feet, the user's (diaInput) or the solver's (diaSolver, with the
    ''' width reduced for internal insulation kept alongside), as DuctWidthFeet reads them.
    ''' </summary>
    Public Sub DuctWidthFeetSet(ByVal NewWidthFeet As Double, ByVal diaChangeType As diaChangeEnum)
        Select Case diaChangeType
            Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                mvarDuctWidthFeet = NewWidthFeet
            Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                mvarSolverDuctWidthFeet = NewWidthFeet
                If InternalInsulationExists Then
                    mvarSolverDuctWidthFeetReduced = ReducedDuctDimensionForInternalInsulation(mvarSolverDuctWidthFeet, False)
                Else
                    mvarSolverDuctWidthFeetReduced = mvarSolverDuctWidthFeet
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Sets the duct height in feet, the user's or the solver's, as DuctHeightFeet reads them.
    ''' </summary>
    Public Sub DuctHeightFeetSet(ByVal NewHeightFeet As Double, ByVal diaChangeType As diaChangeEnum)
        Select Case diaChangeType
            Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                mvarDuctHeightFeet = NewHeightFeet
            Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                mvarSolverDuctHeightFeet = NewHeightFeet
                If InternalInsulationExists Then
                    mvarSolverDuctHeightFeetReduced = ReducedDuctDimensionForInternalInsulation(mvarSolverDuctHeightFeet, False)
                Else
                    mvarSolverDuctHeightFeetReduced = mvarSolverDuctHeightFeet
                End If
        End Select
    End Sub

End Class
