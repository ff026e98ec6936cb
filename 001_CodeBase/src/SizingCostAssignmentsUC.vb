' Declares the disposal logic, constructor and private state of a Windows Forms user control. The
' constructor runs InitializeComponent, and Dispose releases the components container before the
' base control. The remaining fields hold grid column positions, mouse and selection tracking
' values, and string flag constants, none of which is read in this part of the class.
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base UserControl dispose run even when disposing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose call, when disposing is True,
            ' and only if the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private LoadFlag As Boolean
    ''' <summary>
    ''' Zero-based grid column positions; grdcolStartGroupNames begins at -1.
    ''' </summary>
    Private grdcolObjType As Integer = 0
    Private grdcolSizeObjNotExist As Integer = 1
    Private grdcolSizeObjExisting As Integer = 2
    Private grdcolDontSizeIncCost As Integer = 3
    Private grdcolDontSizeNoCost As Integer = 4
    Private grdcolIndidual As Integer = 5
    Private grdcolStartGroupNames As Integer = -1
    Private grdcolMaterialStart As Integer = 5
    Private grdcolInstallationStart As Integer = 6
    Private grdcolMaintenanceStart As Integer = 7



    Private GridSelectionArray() As Boolean
    Private MouseRowRangeStart As Integer
    Private MouseRowRangeEnd As Integer
    Private MouseRow As Integer
    Private MouseCol As Integer
    Private PreviousRowSelection As Boolean
    Private PreviouslySelectedRow As Integer
    Private MouseX As Integer
    Private MouseY As Integer
    Private RightMouseButton As Boolean
    Private LeftMouseIsDown As Boolean
    Private PipeGroupingLeft As Integer
    Private SizeOptionsLeft As Integer
    Private HeaderBottom As Integer
    Private FilledRow As Integer
    Private FilledCol As Integer
    Private AlreadySetButtonsAfterScroll As Boolean


    Private Const PipeFlag As String = "P"
    Private Const JctTypeFlag As String = "JT"
    Private Const CandidateSetFlag As String = "CS"
    Private Const SepChar As String = "-"
    Private Const AllJctFlag As Integer = 9999
    Private ActiveSizeCostObjType As sizecostTypeEnum
    Private OptimizationButtonIcons As New ImageList

    Private GroupNameListUse As groupNameListUseType

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
