Partial Module UNITS

    ' Where a unit type comes from (CUnitType.Source).
    Public Enum eSource
        vbRENVEVIASourceStandard = 0
        vbRENVEVIASourceCustom = 1
    End Enum

End Module
