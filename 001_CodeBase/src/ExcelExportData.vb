''' <summary>
''' The contents of one export to a workbook: the header rows written above the table, the
''' category (column) names and one row of values per item, in category order. ExcelExportForm
''' lets the user order and hide the categories and writes the sheet.
''' </summary>
Friend Class ExcelExportData
    Friend ReadOnly Headers As String()()
    Friend ReadOnly Categories As String()
    Friend ReadOnly Items As New List(Of Object())

    Friend Sub New(ByVal Headers As String()(), ByVal Categories As String())
        Me.Headers = Headers
        Me.Categories = Categories
    End Sub

    ''' <summary>
    ''' Adds one row; the values are given in the order of Categories.
    ''' </summary>
    Friend Sub AddItem(ByVal ParamArray Values() As Object)
        Items.Add(Values)
    End Sub
End Class
