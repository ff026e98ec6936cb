' Fills the form's unit drop-downs for restricted area, initial temperature, multiplier diameter,
' flow area and inner diameter, then calls LoadAutoFillgrid.
Imports System.Drawing

Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform, JUNCTION.iSpecWinOptimization

#Region "Loading Procedures"

    Private Sub Load_Units()
        ' In EXE_Mode, a loader that fails is skipped and the rest still run; otherwise the error
        ' reaches the caller.
        If EXE_Mode Then On Error Resume Next
        Load_Area_Units(CMB_RestrictedAreaUnits)
        Load_Temperature_Units(CMB_InitialTemperatureUnits)
        Load_Diameter_Units(CMB_MultiplierDiameterUnits)
        Call LoadUnitsInControl(CMB_FlowAreaUnits, 1)

        Call Load_Diameter_Units(CMB_IDUnits)
        LoadAutoFillgrid()
    End Sub


#End Region

End Class
