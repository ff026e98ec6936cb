' Holds the rows of an output grid as seven parallel arrays indexed by row number from 1, with
' mvarNumItems as the shared row count that every array's upper bound follows. Rows are appended
' with AddGridItem and read back through the indexed read-only properties, which return the type's
' default for a row outside 1 to NumItems. GetRowFromTag maps a tag and scenario back to a row.
' ReOrderGridInfo applies a caller-built row permutation to all arrays at once, and ClearAll
' empties the table so rows can be added again.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class CMSOutput
    Public GridType As objtypesEnum '' we don't need this extra dimentioning/redimentioning here

    ''' <summary>
    ''' Row count; each array is sized 0 to mvarNumItems and element 0 is never written, so valid
    ''' rows run 1 to mvarNumItems.
    ''' </summary>
    Private mvarNumItems As Integer
    Private mvarObjIndex() As Integer
    Private mvarCurrentScenObjIndex() As Integer
    Private mvarObjTag() As Integer
    Private mvarScenIndex() As Integer
    Private mvarMSOutScenIndex() As Integer
    Private mvarDispText() As String
    Private mvarObjTypeIndex() As Integer

    ''' <summary>
    ''' Appends one row; the new row's number is the updated NumItems, so a caller can read it back
    ''' right after the call.
    ''' </summary>
    Public Sub AddGridItem(ByRef LocalObjIndex As Integer, ByRef LocalCurrentScenarioObjIndex As Integer, ByRef LocalTag As Integer, ByRef LocalScenIndex As Integer, ByRef LocalMSOutScenIndex As Integer, ByRef LocalDispText As String, ByRef LocalObjTypeIndex As Integer)
        If EXE_Mode Then '' ignore the error
            On Error Resume Next
        End If
        mvarNumItems = mvarNumItems + 1

        ' ReDim Preserve keeps earlier rows but copies the array on every call; all seven arrays
        ' grow together so one row number names the same record in each.
        ReDim Preserve mvarObjIndex(mvarNumItems)
        ReDim Preserve mvarCurrentScenObjIndex(mvarNumItems)
        ReDim Preserve mvarObjTag(mvarNumItems)
        ReDim Preserve mvarScenIndex(mvarNumItems)
        ReDim Preserve mvarMSOutScenIndex(mvarNumItems)
        ReDim Preserve mvarDispText(mvarNumItems)
        ReDim Preserve mvarObjTypeIndex(mvarNumItems)

        mvarObjIndex(mvarNumItems) = LocalObjIndex
        mvarCurrentScenObjIndex(mvarNumItems) = LocalCurrentScenarioObjIndex
        mvarObjTag(mvarNumItems) = LocalTag
        mvarScenIndex(mvarNumItems) = LocalScenIndex
        mvarMSOutScenIndex(mvarNumItems) = LocalMSOutScenIndex
        mvarDispText(mvarNumItems) = LocalDispText
        mvarObjTypeIndex(mvarNumItems) = LocalObjTypeIndex
    End Sub

    ''' <summary>
    ''' Erase leaves the arrays as Nothing; the next ReDim Preserve in AddGridItem creates them
    ''' again, and the accessors never touch them while the count is 0.
    ''' </summary>
    Public Sub ClearAll()
        mvarNumItems = 0
        Erase mvarObjIndex
        Erase mvarCurrentScenObjIndex
        Erase mvarObjTag
        Erase mvarScenIndex
        Erase mvarMSOutScenIndex
        Erase mvarDispText
        Erase mvarObjTypeIndex
    End Sub

    ''' <summary>
    ''' Scans from row 1 for the first row whose tag and scenario both match; with tag 7 in rows 2
    ''' and 5 under scenarios 1 and 2, FindTag 7 and InScenario 2 give 5.
    ''' </summary>
    Public Function GetRowFromTag(ByRef FindTag As Integer, ByRef InScenario As Integer) As Integer
        Dim i As Integer

        If EXE_Mode Then '' ignore the error
            On Error Resume Next
        End If
        ' 0 is returned when nothing matches or the table is empty, since row numbers start at 1.
        GetRowFromTag = 0
        For i = 1 To mvarNumItems
            If mvarObjTag(i) = FindTag Then
                If mvarScenIndex(i) = InScenario Then
                    GetRowFromTag = i
                    Exit For
                End If
            End If
        Next i
    End Function

    Public ReadOnly Property NumItems() As Integer
        Get

            NumItems = mvarNumItems
        End Get
    End Property

    ''' <summary>
    ''' Default property, so grid(3) reads the same as grid.ObjIndex(3); an index of 0 or above
    ''' NumItems returns 0.
    ''' </summary>
    Default Public ReadOnly Property ObjIndex(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumItems Then
                ObjIndex = mvarObjIndex(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property CurrentScenarioObjIndex(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumItems Then
                CurrentScenarioObjIndex = mvarCurrentScenObjIndex(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property ObjTag(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumItems Then
                ObjTag = mvarObjTag(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property ScenIndex(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumItems Then
                ScenIndex = mvarScenIndex(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property MSOutScenIndex(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumItems Then
                MSOutScenIndex = mvarMSOutScenIndex(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Outside 1 to NumItems this property returns Nothing.
    ''' </summary>
    Public ReadOnly Property DispText(ByVal Index As Integer) As String
        Get
            If Index > 0 And Index <= mvarNumItems Then
                DispText = mvarDispText(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property ObjTypeIndex(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumItems Then
                ObjTypeIndex = mvarObjTypeIndex(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' RefRowIndex(n) names the old row to place at new row n and must hold valid rows for 1 to
    ''' NumItems; a list that is not a permutation duplicates some rows and drops others.
    ''' </summary>
    Public Sub ReOrderGridInfo(ByRef RefRowIndex() As Integer)
        Dim rowNum As Integer
        Dim tempObjIndex() As Integer, tempCurrentScenObjIndex() As Integer, tempObjTag() As Integer
        Dim tempScenIndex() As Integer, tempMSOutScenIndex() As Integer, tempDispText() As String
        Dim tempObjTypeIndex() As Integer

        If Not EXE_Mode Then '' ignore the error
            On Error Resume Next
        End If
        If mvarNumItems <= 1 Then Exit Sub ''there is nothing to sort
        ReDim tempObjIndex(mvarNumItems)
        ReDim tempCurrentScenObjIndex(mvarNumItems)
        ReDim tempObjTag(mvarNumItems)
        ReDim tempScenIndex(mvarNumItems)
        ReDim tempMSOutScenIndex(mvarNumItems)
        ReDim tempDispText(mvarNumItems)
        ReDim tempObjTypeIndex(mvarNumItems)

        ' The snapshot is needed because writing the new order in place would overwrite old rows
        ' before they are read.
        For rowNum = 1 To mvarNumItems
            tempObjIndex(rowNum) = mvarObjIndex(rowNum)
            tempCurrentScenObjIndex(rowNum) = mvarCurrentScenObjIndex(rowNum)
            tempObjTag(rowNum) = mvarObjTag(rowNum)
            tempScenIndex(rowNum) = mvarScenIndex(rowNum)
            tempMSOutScenIndex(rowNum) = mvarMSOutScenIndex(rowNum)
            tempDispText(rowNum) = mvarDispText(rowNum)
            tempObjTypeIndex(rowNum) = mvarObjTypeIndex(rowNum)
        Next rowNum
        ' With RefRowIndex 3, 1, 2 for rows 1 to 3, new row 1 takes old row 3, row 2 takes old row
        ' 1 and row 3 takes old row 2.
        For rowNum = 1 To mvarNumItems
            mvarObjIndex(rowNum) = tempObjIndex(RefRowIndex(rowNum))
            mvarCurrentScenObjIndex(rowNum) = tempCurrentScenObjIndex(RefRowIndex(rowNum))
            mvarObjTag(rowNum) = tempObjTag(RefRowIndex(rowNum))
            mvarScenIndex(rowNum) = tempScenIndex(RefRowIndex(rowNum))
            mvarMSOutScenIndex(rowNum) = tempMSOutScenIndex(RefRowIndex(rowNum))
            mvarDispText(rowNum) = tempDispText(RefRowIndex(rowNum))
            mvarObjTypeIndex(rowNum) = tempObjTypeIndex(RefRowIndex(rowNum))
        Next rowNum
    End Sub

    Private Sub Class_Initialize_Renamed()
        mvarNumItems = 0
    End Sub

    ''' <summary>
    ''' Starts with an empty table; the arrays stay Nothing until the first AddGridItem.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()

        ClearAll()
    End Sub
End Class
