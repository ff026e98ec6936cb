Partial Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    Public WithEvents TXT_SolidName As System.Windows.Forms.TextBox
    Public WithEvents LBL_PropNote As System.Windows.Forms.Label
    Public WithEvents LBL_SolidDensity As System.Windows.Forms.Label
    Public WithEvents LBL_SolidSpecifiHeat As System.Windows.Forms.Label
    Public WithEvents LBL_SolidConductivity As System.Windows.Forms.Label
    Public WithEvents LBL_SolidName As System.Windows.Forms.Label
    Public WithEvents LBL_SolidTempUnits As System.Windows.Forms.Label
    Public WithEvents FRM_SolidConstants As System.Windows.Forms.GroupBox
    Public WithEvents LBL_Name As System.Windows.Forms.Label
    Public WithEvents LBL_ConfigurationStatus As System.Windows.Forms.Label
    Public WithEvents LBL_PumpConfigurations As System.Windows.Forms.Label
End Class
