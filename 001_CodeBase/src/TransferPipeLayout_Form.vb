' Designer half of a Windows Forms window that holds the form's controls, the import folders
' remembered across instances, and working state for temporary diagram objects, saved selections,
' nodes and drawing brushes. The constructor builds the controls through InitializeComponent, and
' Dispose releases the designer's component container before the base form.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports GlobalDeclarations

Imports Northwoods.Go


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class TransferPipeLayout_Form
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls with Handles clauses.
    ''' </summary>
    Friend WithEvents RenveviaButtonSplit1 As AFTButtonSplit
    Friend WithEvents lblSmallestPipeDiameterUnits As System.Windows.Forms.Label
    Friend WithEvents txtSmallestPipeDiameter As System.Windows.Forms.TextBox
    Friend WithEvents lblSmallestPipeDiameter As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkIgnoreFittingLengths As CheckBox
    Friend WithEvents NVB_Status As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents GRP_Folder As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarGroupControlContainer1 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents NavBarItem1 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarGroupControlContainer2 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents NavBarGroupControlContainer5 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents GRP_Objects As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents GRP_Options As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents pnlAllCollapse As System.Windows.Forms.Panel
    Friend WithEvents pnlAll As System.Windows.Forms.Panel
    Friend WithEvents btn_Materials As System.Windows.Forms.Button

    ''' <summary>
    ''' Starts as FormUsageENumPCF on every new instance unless a caller assigns another value.
    ''' </summary>
    Public Property FormUsage As FormUsageEnum = FormUsageEnum.FormUsageENumPCF
    Friend PCFObjs As PCFObjects
    ''' <summary>
    ''' SetFormStyles styles: 0 is the program's standard window, PopupForm a dialog without its
    ''' grid colouring.
    ''' </summary>
    Private Enum FormStyleEnum
        PopupForm = 1
    End Enum
    ''' <summary>
    ''' The folder last browsed to for each import format, offered again the next time.
    ''' </summary>
    Friend Shared LastEPAImportDirectory As String = ""
    ''' <summary>
    ''' Being Shared, these four values are common to every instance of the form and outlive each
    ''' one; each starts as an empty string.
    ''' </summary>
    Friend Shared LastPCFImportDirectory As String = ""
    Friend Shared LastCNFImportDirectory As String = ""
    Friend Shared LastGISImportDirectory As String = ""
    Private SimpleSize As Size

    ''' <summary>
    ''' SortedDictionary keeps the integer keys in ascending order when enumerated; adding a key
    ''' that already exists throws.
    ''' </summary>
    Friend TempObjects As New SortedDictionary(Of Integer, GoObject)
    Dim TempGrp As New TempGroup
    ''' <summary>
    ''' Maps an integer key to a JunctionTypeEnum, also enumerated in ascending key order.
    ''' </summary>
    Dim SavedChanges As New SortedDictionary(Of Integer, JunctionTypeEnum)
    Dim SavedSelected As New List(Of Integer)
    Dim lastloc As PointF
    Dim lastzoom As Single
    Dim ObjectsExist As Boolean
    ''' <summary>
    ''' Starts at 1 rather than 0.
    ''' </summary>
    Dim CurrentAppNumber As Integer = 1
    Dim TempSelectedJunctions As New List(Of CJctCommon)
    Dim TempSelectedPipes As New List(Of CPipe)
    Dim LastFile As String = ""
    Private frmProps As System.Windows.Forms.Form
    Dim nodes As New Dictionary(Of String, Cnode)
    Dim NodePoints As New Dictionary(Of Integer, PCFPoint)
    Dim DisplayFiniteTankWarning As Boolean = True
    Dim tempbool2 As Boolean = True
    Dim pipemod As Integer = 0
    Dim tempbool As Boolean = True
    Dim pipeindex As Integer
    Private Origin As New PointF(0, 0)
    ''' <summary>
    ''' These brushes are created once per form instance and reused.
    ''' </summary>
    Private brName As New SolidBrush(Color.LemonChiffon)
    Private brData As New SolidBrush(Color.PeachPuff)
    Private brIcon As New SolidBrush(SystemColors.Control)
    Private brNum As New SolidBrush(Color.MistyRose)
    Private brSelect As New SolidBrush(Color.PowderBlue)
    ''' <summary>
    ''' SystemColors values are read when the brush is created, so a later change to the system
    ''' theme does not reach these two brushes.
    ''' </summary>
    Private brHiLite As New SolidBrush(SystemColors.Highlight)
    Private brHiLiteText As New SolidBrush(SystemColors.HighlightText)
    Dim ContractingOrExpandingAll As Boolean
    Dim SuppressNavGroupResize As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose call, where disposing is True,
            ' and only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub


End Class
