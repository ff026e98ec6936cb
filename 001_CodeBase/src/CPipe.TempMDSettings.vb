Partial Friend Class CPipe

    '=======================================================================
    'set up data store for temporary MD parameters
    '=======================================================================
    Public Sub MakeTempMDSettings()
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        ' Replaces any earlier store, so repeated calls rebuild the settings instead of appending.
        mvarMDStore = Nothing
        mvarMDStore = New CDynArray

        'make the data store big enough to hold all the settings
        '......use AddElement
        For i = 1 To mvarNumMDParameters
            ' Reads from index 1, so element 0 is never used.
            Call mvarMDStore.AddElement(mvarMDParameters(i))
        Next i
    End Sub

    Public Sub ResetMDGridSize(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)

        Dim lngGridCol As Integer
        Dim i As Integer

        ' Starts at 1 for the leading column, e.g. parameters 70, 11 and 5 give 1+35+3+2 = 41
        ' columns.
        lngGridCol = 1
        For i = 1 To mvarNumMDParameters
            Select Case mvarMDParameters(i)
                Case 70
                    lngGridCol = lngGridCol + 35
                Case 11 'pumping hours
                    lngGridCol = lngGridCol + 3
                Case Else
                    lngGridCol = lngGridCol + 2
            End Select
        Next i

        LocalGrid.Cols = lngGridCol
    End Sub
End Class
