' Declares part of a Windows Forms form class: four buttons exposed as event-bound fields, and
' private fields for a loading flag, tempstr, two GraphFormatSeries_Form references, the last
' tooltip text, the currently loaded format name and a highlight colour.
Imports DevExpress
Imports DevExpress.Office
Imports DevExpress.Spreadsheet
Imports DevExpress.Office.Services
Imports DevExpress.Office.Utils
Imports DevExpress.XtraSpreadsheet.Menu
Imports DevExpress.Office.Drawing
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Office.History
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class GraphFormat_Form
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class attach to these buttons' events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents BTN_AppDefaults As System.Windows.Forms.Button
    Friend WithEvents BTN_SetAsDefault As System.Windows.Forms.Button
    Friend WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents BTN_UserDefaults As System.Windows.Forms.Button

    ''' <summary>
    ''' Being a Boolean field, this starts as False until code sets it.
    ''' </summary>
    Dim loading As Boolean
    Dim tempstr As String

#Region "Graphing Tab"
    ''' <summary>
    ''' Both references start as Nothing, so they must be assigned before any member is used.
    ''' </summary>
    Dim frmLines As GraphFormatSeries_Form
    Dim frmLinesKey As GraphFormatSeries_Form
    Dim lastTooltip As String

    Dim CurrentGraphFormatLoaded As String
    Private hiliteColor As Drawing.Color

#End Region

End Class
