Option Strict Off
Option Explicit On

Imports System.Windows.Forms.Form
Imports System.Windows.Forms.Cursor
Imports VB = Microsoft.VisualBasic
Imports System.Web.Mail
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Resources

Friend Module Dialog

    Friend Sub SaveOutputPDFFile(ByVal FileName As String)

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Module
