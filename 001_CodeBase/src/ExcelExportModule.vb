''' <summary>
''' Holds the one shared export settings object and the Excel form instance.
''' </summary>
Module ExcelExportModule
    Friend ExcelExportObject As New cExcelExport
    Friend FormExcel As New CodeBase.ExcelForm
End Module
