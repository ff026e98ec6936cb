Option Strict Off

Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class WorkspaceLayers_ColorMap_Form
    Inherits System.Windows.Forms.UserControl


#Region " Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods attach to these controls through a Handles clause. Assigning another
    ''' control to one of these fields moves those handlers from the old control to the new one, and
    ''' setting the field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents BTN_DefaultLocation As System.Windows.Forms.Button
    Friend WithEvents IMG_HeatMap As PictureBox
    Friend WithEvents TXT_MinValue As TextBox
    Friend WithEvents TXT_MaxValue As TextBox
    Friend WithEvents LBL_MinValue As Label
    Friend WithEvents LBL_MaxValue As Label
    Friend WithEvents LBL_Value1 As Label
    Friend WithEvents LBL_Value2 As Label
    Friend WithEvents LBL_Value3 As Label
    Friend WithEvents LBL_Value4 As Label
    Friend WithEvents LBL_Value5 As Label
    Friend WithEvents LBL_Value6 As Label
    Friend WithEvents LBL_Value7 As Label
    Friend WithEvents LBL_Value9 As Label
    Friend WithEvents LBL_Value8 As Label
    Friend WithEvents lbl_ParameterUnits As Label
    Friend WithEvents CMB_AnimParameter As AFTComboBox
    Friend WithEvents LBL_Parameter As Label
    Friend WithEvents CMB_ParameterUnits As AFTUnitComboBox
    Friend WithEvents FRM_Data As GroupBox
    Friend WithEvents OPT_DataType_Minimum As RadioButton
    Friend WithEvents OPT_DataType_Maximum As RadioButton
    Friend WithEvents OPT_DataType_Relative As RadioButton
    Friend WithEvents OPT_DataType_Absolute As RadioButton
    Friend WithEvents PNL_AnimSettings As Panel
    Friend WithEvents FRM_Parameter As Panel
    Friend WithEvents PIC_AnimOutputWarning As PictureBox

#End Region

#Region "Declarations"
    ''' <summary>
    ''' Both flags start as False when the control is created.
    ''' </summary>
    Friend RENVEVIAComboBoxesInitialized As Boolean
    Friend RENVEVIAListBoxesInitialized As Boolean

    Private RefreshCheckBox As Integer
    Private CheckedByUser As Integer
    Private ActiveColor As Integer
    Private ResetDBFlag As Integer 'this is used to determine if  the available list needs to reload after changing the constituent.
    Private LoadFlag As Boolean
    'this is the max and the min values of the scale for the autoscale
    'this is a local instantiation of the ColorMap info object
    Private LocalColorMapInfo As Graphics.ColorMapInfo
    Private LayerID As Integer

#End Region

End Class
