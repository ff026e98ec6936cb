' Printing setting constants: which dialog to show, page orientation, brush and pen styles, and
' the print-page action. Each setting has its own enum in its own region, and each member holds a
' small fixed integer value.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Namespace VSPrinter8Lib

#Region "PrintDialogSettings constants "
    Public Enum PrintDialogSettings
        pdPrinterSetup = 0
        pdPagesetup = 1
    End Enum
#End Region
#Region "OrientationSettings constants "
    Public Enum OrientationSettings
        orPortrait = 0
        orLandscape = 1
    End Enum
#End Region
#Region "BrushStyleSettings constants "
    Public Enum BrushStyleSettings
        bsSolid = 0
    End Enum
#End Region
#Region "PenStyleSettings constants "
    Public Enum PenStyleSettings
        psSolid = 0
        psDash = 1
        psTransparent = 2
    End Enum
#End Region
#Region "ActionSettings constants "
    Public Enum ActionSettings
        paPrintPage = 0
    End Enum
#End Region

End Namespace
