' Computes a pipe material's density from its inside diameter, outside diameter and weight per
' unit length, and shows it in the chosen density unit. Diameters are converted to feet and weight
' to lbm/ft, then divided over the annulus area to give lbm/ft³. Any edit to an input clears the
' result, and an empty result disables OK. Convert is enabled only while all three inputs are
' positive numbers. Changing only the density unit re-runs the conversion on the shown result.
Option Strict Off
Option Explicit On
Friend Class WeightDensityConversionForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set True only by Cancel and reset on load, so closing with OK leaves it False.
    ''' </summary>
    Public Cancelled As Boolean
    Private Sub Label2_Click()

    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Cancelled = True
        Me.Close()
    End Sub

    Private Sub BTN_Convert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Convert.Click
        Dim InsideDiameter As Single
        Dim MaterialDensity As Single
        Dim OD As Single
        Dim ID As Single
        Dim Msg As String
        Dim AreaOfMaterial As Single

        ' Both diameters share one unit selection, so the ID-to-OD comparison and the area are in
        ' consistent feet.
        ID = CSingle(TXT_ID.Text) * Convert_To_Feet(CMB_DiameterUnits.Text)
        OD = CSingle(TXT_OD.Text) * Convert_To_Feet(CMB_DiameterUnits.Text)

        ' Equal or reversed diameters would give a zero or negative area, so the calculation stops
        ' here.
        If ID >= OD Then
            Msg = "Pipe Outside Diameter must be greater than the Inside Diameter."
            MsgBox(Msg, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        Dim PipeUnitW As Single = CSingle(TXT_UnitWeight.Text) * Convert_To_lbm_p_ft(CMB_UnitWeightUnits.Text)

        ' 0.785398175 approximates π/4, giving the ring area in ft²; for example, OD 1 ft and ID
        ' 0.5 ft gives 0.785398175 × 0.75 ≈ 0.589 ft².
        AreaOfMaterial = 0.785398175 * (OD ^ 2 - ID ^ 2)
        ' Holds weight over area in lbm/ft³; 10 lbm/ft over 0.589 ft² gives about 16.98.
        InsideDiameter = PipeUnitW / AreaOfMaterial
        MaterialDensity = InsideDiameter * Convert_From_lbm_ft3(CMB_DensityUnits.Text) 'lbm/cu/ft.

        TXT_MaterialDensity.Text = ToSTR(MaterialDensity)

    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Me.Close()
    End Sub

    Private Sub CMB_DiameterUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_DiameterUnits.SelectedIndexChanged
        TXT_MaterialDensity.Text = ""
    End Sub

    Private Sub CMB_UnitWeightUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_UnitWeightUnits.SelectedIndexChanged
        TXT_MaterialDensity.Text = ""
    End Sub

    Private Sub CMB_DensityUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_DensityUnits.SelectedIndexChanged
        ' Unlike the other unit lists, this one does not clear the result, so an existing value is
        ' recalculated in the new unit.
        If BTN_Convert.Enabled And Len(TXT_MaterialDensity.Text) > 0 Then
            BTN_Convert_Click(BTN_Convert, New System.EventArgs())
        End If
    End Sub

    Private Sub WeightDensityConversionForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)
        Cancelled = False
        CenterForm(Me)

        Load_Density_Units(CMB_DensityUnits)
        Load_WeightPerLength_Units(CMB_UnitWeightUnits)
        Load_Diameter_Units(CMB_DiameterUnits)

        EnableTextBox(TXT_MaterialDensity)
    End Sub

    Private Sub TXT_MaterialDensity_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaterialDensity.TextChanged
        If Len(TXT_MaterialDensity.Text) = 0 Then
            BTN_OK.Enabled = False
        Else
            BTN_OK.Enabled = True
        End If
    End Sub

    Private Sub TXT_ID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_ID.TextChanged
        TXT_MaterialDensity.Text = ""
        CheckCalcEnabled()
    End Sub

    Private Sub TXT_OD_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_OD.TextChanged
        TXT_MaterialDensity.Text = ""
        CheckCalcEnabled()
    End Sub

    Private Sub CheckCalcEnabled()
        ' AndAlso stops at the first failed test, so CSingle only runs on text already checked as
        ' numeric.
        If IsNumeric(TXT_ID.Text) AndAlso IsNumeric(TXT_OD.Text) AndAlso IsNumeric(TXT_UnitWeight.Text) AndAlso CSingle(TXT_ID.Text) > 0 AndAlso CSingle(TXT_OD.Text) > 0 AndAlso CSingle(TXT_UnitWeight.Text) > 0 Then
            BTN_Convert.Enabled = True
        Else
            BTN_Convert.Enabled = False
        End If
    End Sub

    Private Sub TXT_UnitWeight_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_UnitWeight.TextChanged
        TXT_MaterialDensity.Text = ""
        CheckCalcEnabled()
    End Sub
End Class
