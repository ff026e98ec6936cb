Option Strict Off
Option Explicit On

''' <summary>
''' Names of the heat transfer resistance layer settings (CHTResistance).
''' </summary>
Friend Module HTProperties

    ''' <summary>
    ''' Values of CHTResistance.ConductivitySourceType. 0 is a conductivity typed in. Otherwise the
    ''' layer decides: the pipe wall (layer 2) takes its conductivity from the pipe material
    ''' database (1); insulation layers (3 to 5) take it from a custom insulation named in full (2)
    ''' or from the liner material named in parentheses at the end of the name (1).
    ''' </summary>
    Friend Enum ConductivitySourceTypeEnum
        ConstantDataEntry = 0
        PipeDatabase = 1
        LinerCustomMaterial = 1
        CustomInsulation = 2
    End Enum

End Module
