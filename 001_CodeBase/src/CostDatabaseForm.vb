Option Strict Off
Option Explicit On

Imports System.IO
Imports C1.Win.C1Report
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports CDS

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class CostDatabaseForm
	Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' A WithEvents field rebinds its Handles clauses whenever it is assigned. Replacing one of
    ''' these controls moves the handlers to the new instance and detaches them from the old one.
    ''' </summary>
    Public WithEvents BTN_SaveAs As System.Windows.Forms.Button
    Public WithEvents BTN_OpenAny As System.Windows.Forms.Button
    Public WithEvents BTN_Save As System.Windows.Forms.Button
    Public WithEvents BTN_Open As System.Windows.Forms.Button
    Public WithEvents BTN_New As System.Windows.Forms.Button
    Public WithEvents BTN_Close As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents LBL_NoDBMessage As System.Windows.Forms.Label
    Public WithEvents BTN_NoneGlobal As System.Windows.Forms.Button
    Public WithEvents OPT_CostType_NonMonetary As System.Windows.Forms.RadioButton
    Public WithEvents OPT_CostType_Monetary As System.Windows.Forms.RadioButton
    Public WithEvents TXT_Association As System.Windows.Forms.TextBox
    Public WithEvents CMB_MonetaryUnit As AFTComboBox
    Public WithEvents TXT_Description As System.Windows.Forms.TextBox
    Public WithEvents TXT_Notes As System.Windows.Forms.TextBox
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TVW_Materials As System.Windows.Forms.TreeView
    Friend WithEvents TVW_Junctions As System.Windows.Forms.TreeView
    Friend WithEvents LVW_ScaleTables As System.Windows.Forms.ListView
    Friend WithEvents TVW_AddLoss As System.Windows.Forms.TreeView
    Friend WithEvents TVW_Summary As System.Windows.Forms.TreeView
    Friend WithEvents BTN_MaterialExport As System.Windows.Forms.Button
    Friend WithEvents BTN_MaterialImport As System.Windows.Forms.Button

	''' <summary>
	''' These focus indexes start at 0 until a cell is clicked, so read them only after they have
	''' been set.
	''' </summary>
	Private RowOnFocusMat As Integer ' Grid Row user clicked to edit
	Private ColOnFocusMat As Integer ' Grid Col user clicked to edit
	Private RowOnFocusJct As Integer ' Grid Row user clicked to edit
	Private ColOnFocusJct As Integer ' Grid Col user clicked to edit
	Private RowOnFocusAddLoss As Integer ' Grid Row user clicked to edit
	Private ColOnFocusAddLoss As Integer ' Grid Col user clicked to edit
	Private RowOnFocusScaleTable As Integer ' Grid Row user clicked to edit
    Private ColOnFocusScaleTable As Integer ' Grid Col user clicked to edit
    Private RowOnFocusGlblMult As Integer ' Grid Row user clicked to edit
    Private ColOnFocusGlblMult As Integer ' Grid Col user clicked to edit

    ''' <summary>
    ''' Booleans start as False, so the form counts the database as unsaved and unloaded until these
    ''' are set.
    ''' </summary>
    Private CostDBSaved As Boolean ' No changes were made since last save
    Private CostDBLoaded As Boolean ' Database file has been loaded
    Private DataChangedFlag As Boolean
    Private CostDBFilename As String ' Default puts collection files in the RENVEVIA root folder
    Private EngineeringDBFilename As String
    Private EngDBDescription As String
    Private EngDBSourceNum As Integer
    ''' <summary>
    ''' This array is Nothing until it is first sized. NumTempMaterials, not the array length, gives
    ''' how many entries are in use, so check the count before indexing.
    ''' </summary>
    Private TempMaterials() As CPipeMaterial ' Temporary storage to hold material costs when appending an external file (Each material includes an entire grid)
    Private NumTempMaterials As Integer ' Number of materials stored in TempMaterials
    ''' <summary>
    ''' This array is also Nothing until sized, and NumTempCustomJcts gives how many entries are in
    ''' use.
    ''' </summary>
    Private TempCustomJct() As CCustomJct ' Temporary storage to hold junction costs when appending an external file (Each material includes an entire grid)
    Private NumTempCustomJcts As Integer ' Number of junctions stored in TempJunctions
    ''' <summary>
    ''' This stays Nothing until an instance is assigned.
    ''' </summary>
    Private TempAddLossMgr As CAddLossMgr ' Temporary storage to hold add-loss costs when appending an external file (An add-loss manager includes an entire grid)
    Private NumTempAddLoss As Integer ' Number of materials stored in TempMaterials
    ''' <summary>
    ''' This is Nothing until a cost manager is created or loaded. Any member access before that
    ''' throws.
    ''' </summary>
    Private CostDB As CCostManager ' Instance of a single container class
    Private lvwColumnSorter As ListViewColumnSorter ' For Scale table sort
    ''' <summary>
    ''' This list is created with the form, not in InitializeComponent, so it exists before any
    ''' control does.
    ''' </summary>
    Private CostDBIcons As New ImageList ' Stores icons for certain menu items
    Private MaterialGridChanged As Boolean ' Flags that material database changed that could effect the visible grid
    Private ActiveMaterialRefersTo As String ' Keeps track of current selected material
    Private JctGridChanged As Boolean ' Flags that material database changed that could effect the visible grid
    Private ActiveJctRefersTo As String ' Keeps track of current selected material
    Private AddLossGridChanged As Boolean ' Flags that material database changed that could effect the visible grid
    Private ActiveAddLossRefersTo As String ' Keeps track of current selected material
    Private ScaleTableGridChanged As Boolean ' Flags that scale table database changed that could effect the visible grid
    ''' <summary>
    ''' This starts at 0 until a scale table is selected.
    ''' </summary>
    Private ActiveScaleTable As Integer
    Private LoadFlag As Boolean ' Flags when the Form_Load routine is running... prevents triggering of extraious events.
    Private SaveCanceled As Boolean ' Flags when the Form_Save routine is canceled or returns null.
    ''' <summary>
    ''' New String(3)() gives four outer slots, indices 0 to 3, and each inner array stays Nothing
    ''' until it is assigned. ReadOnly only fixes the outer reference, so the slots can still be
    ''' filled or replaced.
    ''' </summary>
    Private ReadOnly MaterialCostHeaders As String()() = New String(3)() {}
    ''' <summary>
    ''' This holds six labels, indices 0 to 5. ReadOnly does not stop code from overwriting single
    ''' entries.
    ''' </summary>
    Private ReadOnly MaterialCostCategories() As String = {"Material Name", "Size", "Type", "Material", "Installation", "Maintenance"}

	''' <summary>
	''' A plain = between strings is case-sensitive under the default Option Compare Binary. Text
	''' compared to these constants has to match the lowercase spelling exactly.
	''' </summary>
	Private Const AllSizes As String = "all sizes"
	Private Const AllTypes As String = "all types"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call. Managed components are released only
        ' then, never on the finalizer path.
        If Disposing Then
            ' components is Nothing when the designer created no item that needed it, so the check
            ' avoids a NullReferenceException.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the form's own handle and controls are always
        ' released.
        MyBase.Dispose(Disposing)
    End Sub
#Disable Warning IDE1006 ' Naming Styles
End Class
#Enable Warning IDE1006 ' Naming Styles
