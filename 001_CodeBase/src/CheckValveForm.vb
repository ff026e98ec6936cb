' Partial Windows form class that implements the common junction form, curve data and optimization
' interfaces and declares the state fields that the class's other parts share.
Imports GlobalMod
Imports CodeCollection
Imports CodeLibrary
Imports JUNCTION
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports C1.Win.C1FlexGrid


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class CheckValveForm

    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iSpecWinOptimization

#Region "Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Declared WithEvents so that handlers in the class can attach to this label's events through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents LBL_ThorleyReference As System.Windows.Forms.Label
#End Region

    Private mvarFormUsage As GlobalMod.specwinUsageEnum
    Public FormJctObj As CJctCommon
    Private OriginalCustomData As String
    Private CloseFormFlag As Boolean
    Private HighlightOn As Integer
    Private LoadFlag As Boolean
    Public Cancelled As Boolean
    Public JumpToJctIndex As Integer
    Public JumpToPipeIndex As Integer
    Public CurrentJctIndex As Integer
    ''' <summary>
    ''' This field and the two below are Public, so code outside the form can read or set them.
    ''' </summary>
    Public TempRawDataObj As CRawDataSet
    Public TempRawDataOverwrite As Integer
    Public RawDataFileName As String
    Private RowOnFocus As Integer
    Private ColOnFocus As Integer
    Private RowOnFocusConst As Integer
    Private ColOnFocusConst As Integer
    Private ButtonFlashCount As Integer
    Private NewGridComboIndex As Integer
    Private NumSaveDAIDs As Integer
    ''' <summary>
    ''' This array is declared without bounds, so it is Nothing until code sizes it, for example
    ''' with ReDim.
    ''' </summary>
    Private SaveDAIDs() As Integer

End Class
