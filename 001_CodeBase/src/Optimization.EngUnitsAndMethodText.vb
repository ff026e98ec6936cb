' Turns a cost type and a units string into a single-precision factor converting from cubic feet,
' square feet or pounds mass, and turns an optimization method index into its display name. The
' two functions are independent lookups with no shared state, though the units function may
' rewrite the caller's Units argument.
Partial Module Optimization

#Region "Units Conversion"

    '----------------------------------------------------------------------------
    '                      Name: GetEngUnitConversionFactor
    '----------------------------------------------------------------------------
    Public Function GetEngUnitConversionFactor(ByRef CostType As optobjCostTypeEnum, ByRef Units As String) As Single

        If EXE_Mode Then
            ' In EXE mode a failing conversion call is skipped, so the function then returns zero
            ' instead of raising.
            On Error Resume Next
        End If

        ' Stays zero for any cost type not matched below.
        Dim ConversionFactor As Single

        Select Case CostType

            Case optobjCostTypeEnum.optobjCostTypeFlowVolume

                ' Units is ByRef, so an unit outside family 2 is replaced in the caller with that
                ' family's preferred unit before converting.
                If IsUnitsInFamily(2, Units) = False Then Units = ParameterData.PreferredUnits(2)
                ConversionFactor = Convert_From_Feet_Cubed(Units)

            Case optobjCostTypeEnum.optobjCostTypeInnerSurface

                If IsUnitsInFamily(1, Units) = False Then Units = ParameterData.PreferredUnits(1)
                ConversionFactor = Convert_From_Feet_Squared(Units)

            ' Both weight cost types share family 28 and the pounds-mass conversion.
            Case optobjCostTypeEnum.optobjCostTypePipeWeight, optobjCostTypeEnum.optobjCostTypePipeFluidWeight

                If IsUnitsInFamily(28, Units) = False Then Units = ParameterData.PreferredUnits(28)
                ConversionFactor = Convert_From_lbm(Units)

        End Select

        GetEngUnitConversionFactor = ConversionFactor

    End Function

#End Region

#Region "GetOptimizationMethodText"

    '----------------------------------------------------------------------------
    '                      Name: GetOptimizationMethodText
    '----------------------------------------------------------------------------
    Public Function GetOptimizationMethodText(ByRef Index As Int32, Optional ByRef Default_Renamed As Boolean = False) As String

        Dim Text As String

        Select Case Index

            Case 1 : Text = "Modified Method of Feasible Directions"

                ' Only index 1 can carry the "(Default)" suffix.
                If Default_Renamed = True Then
                    Text = Text & " (Default)"
                End If

            Case 2 : Text = "Sequential Linear Programming"
            Case 3 : Text = "Sequential Quadratic Programming"
            Case 4 : Text = "Modern Penalty Method"
            Case 5 : Text = "Genetic Algorithm"
            Case 6 : Text = "Genetic Algorithm - Start Continuous MMFD"
            Case 7 : Text = "Genetic Algorithm - Start Continuous SQP"
            Case 8 : Text = "Genetic Algorithm - Start Continuous SLP"
            Case 9 : Text = "Genetic Algorithm - Start Continuous MPM"
            ' An unknown index is logged and Text is returned unassigned, i.e. Nothing.
            Case Else : Call WriteLog()

        End Select

        GetOptimizationMethodText = Text

    End Function

#End Region

End Module
