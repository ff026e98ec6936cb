' Declares the state an output form keeps: display controls, transient result data, saved scroll
' positions, warning and slider flags, a grid cell selection, and tag strings for the pipe and
' junction grids.
Imports System.Windows.Forms.DataVisualization.Charting
Imports VB = Microsoft.VisualBasic
Imports RENVEVIA.Arrow

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class Output_Form
    Inherits System.Windows.Forms.Form

    'Windows Form Designer generated code
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents RenveviaListCopy1 As CodeBase.RENVEVIAListCopy
    Friend WithEvents RenveviaLabelPoweredBy1 As DevExpress.XtraBars.BarStaticItem

    ''' <summary>
    ''' Nothing in this class links the integer to the data set, so code that fills one must keep
    ''' the other in step.
    ''' </summary>
    Friend TransientFileDataType As Integer
    Friend TransientFileData As RawDataSet


    Private JctTopShow As Single 'this global stores current scroll position.
    Private PipeTopShow As Single 'this global stores current scroll position.
    Private SummaryTopShow As Single 'this global stores current scroll position.
    Private Popup As Integer
    
    ''' <summary>
    ''' Both warning fields start at zero and False until code sets them.
    ''' </summary>
    Private mvarWarningLevel As Integer
    Private mvarDesignAlertsExist As Boolean
    Friend GSCWarning As Boolean
    Friend CurrentStep As Integer
    Friend CurrentTime As Single

    Private SliderSetupActive As Boolean
    Private SliderMouseMove As Boolean

    Private NumNonJctSpecTabs As Integer

    ''' <summary>
    ''' With QuickGrid, these bounds describe a cell region of a single grid; nothing here keeps the
    ''' start row from being past the end row.
    ''' </summary>
    Private QuickRowStart As Integer
    Private QuickRowEnd As Integer
    Private QuickColumnX As Integer
    Private QuickColumnY As Integer
    Private ObjectText As String
    Private QuickGrid As RENVEVIAGrid

    ''' <summary>
    ''' Each tag is Nothing until assigned, so reads before setup get Nothing, not an empty string.
    ''' </summary>
    Private mvarGridTagPipe As String
    Private mvarGridTagPipeTransient As String
    Private mvarGridTagPipeComposition As String
    Private mvarGridTagPipeHeatTransfer As String
    Private mvarGridTagPipeOptimization As String
    Private mvarGridTagPipeConstraints As String
    Private mvarGridTagPipeDatabaseSource As String
    Private mvarGridTagPipeMaxMinSummary As String
    Private mvarGridTagForceSummary As String
    Private mvarGridTagPipeSlurry As String
    Private mvarGridTagPipeSlurryTransient As String

    Private mvarGridTagJct As String
    Private mvarGridTagJctTransient As String
    Private mvarGridTagJctComposition As String
    Private mvarGridTagJctOptimization As String
    Private mvarGridTagJctDatabaseSource As String
    Private mvarGridTagJctMultiLoss As String
    Private mvarGridTagPipeInternal As String

End Class
