' Holds keyboard-modifier and lock-display enums for the workspace form, passes the alert-text
' button click on to FORMMDI, and converts raw shapefile attribute values into typed variables.
' ConvertDataFromShapefile chooses a conversion from the type name passed as text. On any failure
' it appends a readable message to the shared DataConversionErrorString array and sets the target
' to Nothing. Option Compare Text makes the Select Case on type names case-insensitive, so
' "double" matches "Double".
Option Compare Text

Imports COMPDATA
Imports System.Drawing.Drawing2D
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet

Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form

#Region "DATA TYPE DEFINITIONS"
    ''' <summary>
    ''' Shift and Ctrl are separate bits, so Both (3) equals Shift Or Ctrl.
    ''' </summary>
    Public Enum CtrlKeyDownEnum As Integer
        None = 0
        Shift = 1
        Ctrl = 2
        Both = 3
    End Enum

    Public Enum ShowLockStateEnum As Integer
        None = 0
        All = 1
        Selected = 2
    End Enum
#End Region

#Region "WORKSPACE FORM EVENT SUBS"
    Private Sub DiagramWS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramWS.Click
    End Sub

    ''' <summary>
    ''' Hands the same sender and event args to FORMMDI's handler.
    ''' </summary>
    Private Sub BTN_AlertText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AlertText.Click
        FORMMDI.BTN_AlertText_Click(sender, e)
    End Sub


#End Region

#Region "DATA CONVERSION SUBS"
    Private Sub ConvertDataFromShapefile(ByVal DataVariableName As String, ByRef DataVariable As Object, ByVal DataToConvert As Object, ByVal DataTypeOfVariable As String, ByVal ShapeIndex As Integer, ByVal ShapeType As COMPDATA.objtypesEnum, Optional ByVal JunctionType As GlobalMod.JunctionTypeEnum = 0)

        Try
            ' A type name not listed here leaves DataVariable unchanged and records no error.
            Select Case DataTypeOfVariable
                Case "String"
                    DataVariable = CStr(DataToConvert)
                Case "Integer"
                    DataVariable = CInt(DataToConvert)
                Case "Single"
                    ' Single and Double pass the text form through CommonNumbers.CDecimalRead
                    ' before converting, while Integer and String use the plain VB conversions.
                    DataVariable = CSng(CommonNumbers.CDecimalRead(CStr(DataToConvert)))
                Case "Double"
                    DataVariable = CDbl(CommonNumbers.CDecimalRead(CStr(DataToConvert)))
            End Select

        Catch ex As Exception
            ' The first error makes two slots and writes index 1, leaving index 0 Nothing; after
            ' that each error adds one slot, e.g. length 2 becomes 3 and the message goes to index
            ' 2.
            If DataConversionErrorString Is Nothing Then ReDim DataConversionErrorString(1) Else ReDim Preserve DataConversionErrorString(DataConversionErrorString.Length)
            ' Other shape types, or junction types outside these four, still grow the array but
            ' leave the new slot Nothing.
            Select Case ShapeType
                Case objtypesEnum.objtypePipe
                    DataConversionErrorString(DataConversionErrorString.Length - 1) = DataVariableName & " error on pipe " & CStr(ShapeIndex) & ". Could not convert """ & DataToConvert & """ to a " & DataTypeOfVariable & "."
                Case objtypesEnum.objtypeJct
                    Select Case JunctionType
                        Case GlobalMod.JunctionTypeEnum.BRANCH
                            DataConversionErrorString(DataConversionErrorString.Length - 1) = DataVariableName & " error on branch " & CStr(ShapeIndex) & ". Could not convert """ & DataToConvert & """ to a " & DataTypeOfVariable & "."
                        Case GlobalMod.JunctionTypeEnum.PUMP
                            DataConversionErrorString(DataConversionErrorString.Length - 1) = DataVariableName & " error on pump " & CStr(ShapeIndex) & ". Could not convert """ & DataToConvert & """ to a " & DataTypeOfVariable & "."
                        Case GlobalMod.JunctionTypeEnum.TANK
                            DataConversionErrorString(DataConversionErrorString.Length - 1) = DataVariableName & " error on reservoir " & CStr(ShapeIndex) & ". Could not convert """ & DataToConvert & """ to a " & DataTypeOfVariable & "."
                        Case GlobalMod.JunctionTypeEnum.VALVE
                            DataConversionErrorString(DataConversionErrorString.Length - 1) = DataVariableName & " error on valve " & CStr(ShapeIndex) & ". Could not convert """ & DataToConvert & """ to a " & DataTypeOfVariable & "."
                    End Select
            End Select

            ' The caller gets Nothing rather than a stale or partial value.
            DataVariable = Nothing
        End Try

    End Sub

#End Region

End Class
