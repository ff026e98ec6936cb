' The pressure and flow references of pipe friction (ParameterData.PressureType and FlowType):
' the values GetPreferredPressureUnits and GetPreferredFlowUnits take.
Friend Enum PrsTypeEnum
    prstypePressure = 0
    prstypeStagnation = 1
End Enum

Friend Enum FlwTypeEnum
    flowtypeMassFlowRate = 0
End Enum

''' <summary>
''' Options page of the parameter types. This version uses static pressure and mass flow rate
''' for pipe friction; the page shows them, and UserOptionsForm stores them when it was opened.
''' </summary>
Friend Class OptionsParamTypes
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents LBL_Types As System.Windows.Forms.Label

    Public Sub New()
        LBL_Types = New System.Windows.Forms.Label
        LBL_Types.Location = New System.Drawing.Point(20, 20)
        LBL_Types.Size = New System.Drawing.Size(300, 60)
        LBL_Types.Text = "Pipe friction pressure: Static Pressure" & vbCrLf & "Pipe friction flow: Mass Flow Rate"
        Controls.Add(LBL_Types)
        Name = "OptionsParamTypes"
        Size = New System.Drawing.Size(340, 280)
    End Sub

    Private Sub OptionsParamTypes_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub
End Class
