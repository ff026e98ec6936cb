' Declares this form's edit-mode enumeration and makes the physical-properties grid scroll five
' rows per mouse-wheel event.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class DBManage_Material_Form
	Inherits System.Windows.Forms.Form
	' Purpose: This form creates the interface for the
	'          pipe materials entries
	Private Enum editEnum
		editMaterial
		EditSize
		EditType
		editDiameter
		editFriction
		editInsulation
		editall
		editNewMaterial
		editNewSize
		editNewType
	End Enum

    Private Sub GRD_PhysicalProperties_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PhysicalProperties.MouseWheel
        With GRD_PhysicalProperties
            ' A positive Delta scrolls up, a negative one scrolls down, and the shift is five rows
            ' whatever the Delta size.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub
End Class
