' Holds the designer-managed controls and the state fields of a partial Windows Forms class, with
' one favorites checkbox for each fitting category (bend, flange, valve, check valve, orifice,
' entrance, other), plus a pipe diameter, a cancellation flag and a loss data string.
#Region "Imports"

Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

#End Region

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class AddLossPipeForm
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents IML_AreaChange As System.Windows.Forms.ImageList
	Friend WithEvents CHK_ShowFavorites_Bend As System.Windows.Forms.CheckBox
	Friend WithEvents CHK_ShowFavorites_Flange As System.Windows.Forms.CheckBox
	Friend WithEvents CHK_ShowFavorites_Valve As System.Windows.Forms.CheckBox
	Friend WithEvents CHK_ShowFavorites_CheckValve As System.Windows.Forms.CheckBox
	Friend WithEvents CHK_ShowFavorites_Orifice As System.Windows.Forms.CheckBox
	Friend WithEvents CHK_ShowFavorites_Entrance As System.Windows.Forms.CheckBox
	Friend WithEvents CHK_ShowFavorites_Other As System.Windows.Forms.CheckBox

#End Region

#Region "Variable Declarations"

	''' <summary>
	''' Public, so code outside the form can set or read it directly.
	''' </summary>
	Public PipeDiameter As Single

	Private mvarCancelled As Boolean 'Local copy
	Private mvarLossDataString As String 'Local copy

	Dim LoadFlag As Boolean
	''' <summary>
	''' Being Const, this value is fixed at compile time and cannot be reassigned.
	''' </summary>
	Private Const ACStartTag As Integer = -9999

#End Region

End Class
