Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Chart
Imports C1.Win.C1Command
Imports System.Drawing.Printing
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.Office.Utils
Imports DevExpress.XtraPrinting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class OrificeForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iSpecWinOptimization

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this field. Assigning a new object to any WithEvents
    ''' field moves those handlers to the new object.
    ''' </summary>
    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer

    ''' <summary>
    ''' A Dim at class level is Private, so only this form can read or change the usage mode.
    ''' </summary>
    Dim mvarFormUsage As GlobalMod.specwinUsageEnum
    Public FormJctObj As CJctCommon 'The form object from the SW class specific to this junction type. This variable must be specifically named!
    Dim OriginalCustomData As String 'placeholder for the original test string, used to tell if anything was changed.
    Dim CloseFormFlag As Boolean 'Indicates that the formm should be closed
    Dim LoadFlag As Boolean 'Indicates that the form is in the process of being loaded

    'Orifice specific form level variables
    Dim UpstreamPipeArea As Single 'SI Area of the upstream pipe
    Dim DownstreamPipeArea As Single 'SI Area of the downstream pipe
    Dim HighlightOn As Integer 'Current state of the connected pipe labels highlight
    ''' <summary>
    ''' This is False by default and stays False unless code in this form sets it.
    ''' </summary>
    Public Cancelled As Boolean
    Public JumpToJctIndex As Integer 'If the orifice form wants to jump to the downstream junction, this is the index into the
    Public JumpToPipeIndex As Integer 'If the orifice form wants to jump to the downstream junction, this is the index into the
    ''' <summary>
    ''' An Integer field starts at zero, so before it is assigned it cannot be told apart from a
    ''' real index of zero.
    ''' </summary>
    Public CurrentJctIndex As Integer
    ''' <summary>
    ''' This starts as Nothing, and each paste dialog works on this object rather than on the
    ''' junction's saved data.
    ''' </summary>
    Public TempRawDataObj As CRawDataSet 'Temporarily holds the raw data in grid form before the user selects COpy, Paste, Clear, or Cancel
    ''' <summary>
    ''' This holds the overwrite choice only until the paste dialog ends with OK or Cancel.
    ''' </summary>
    Public TempRawDataOverwrite As Integer 'Holds the value of the Overwrite flag until the user selects an OK or a Cancel in the paste dialog, then after dealing with the paste changes from the dialogs.
    Public RawDataFileName As String
    ''' <summary>
    ''' These four focus positions start at row 0, column 0 until a grid cell is first focused.
    ''' </summary>
    Dim RowOnFocus As Integer
    Dim ColOnFocus As Integer
    Dim RowOnFocusConst As Integer
    Dim ColOnFocusConst As Integer
    ''' <summary>
    ''' This starts at zero whenever a new form is created.
    ''' </summary>
    Dim ButtonFlashCount As Integer
    ''' <summary>
    ''' Single holds about seven significant digits. Ratios of very unequal areas lose precision in
    ''' the smaller term.
    ''' </summary>
    Private UpStreamAreaRatio As Single
    Private NewGridComboIndex As Integer
    ''' <summary>
    ''' This starts at zero, matching the undimensioned SaveDAIDs array.
    ''' </summary>
    Private NumSaveDAIDs As Integer
    ''' <summary>
    ''' This array has no bounds, so it stays Nothing until it is dimensioned. Any code that reads
    ''' it before then must check for Nothing or rely on NumSaveDAIDs being zero.
    ''' </summary>
    Private SaveDAIDs() As Integer
    ''' <summary>
    ''' This is written in Dispose and nowhere else in this part of the class.
    ''' </summary>
    Private _Dispose_Called As Boolean

    ''' <summary>
    ''' The debugger steps over this constructor and over Dispose instead of into them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' When Disposing is False the call comes from the finalizer, where other managed objects
        ' may already be gone. In that case only the base class runs.
        If Disposing Then
            ' The flag is set only on a disposing call, so a finalizer call leaves it False.
            ' Setting it more than once has no further effect.
            If Not _Dispose_Called Then
                _Dispose_Called = True
            End If
            ' components stays Nothing when the designer created no container-held components,
            ' such as a form without timers or tooltips. This check keeps Dispose from throwing in
            ' that case.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs on both paths and after components are released. The base form then disposes
        ' its child controls and frees its window handle, so nothing here may touch the controls
        ' afterwards.
        MyBase.Dispose(Disposing)
    End Sub

End Class
