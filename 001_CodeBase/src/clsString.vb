''' <summary>
''' Builds long text by writing into a space-padded buffer at a running position, and separately
''' collects items, each a string with an Integer and a Single value, in three parallel 1-based
''' arrays. Clear sets both parts back to empty and is run by every constructor.
''' </summary>
Friend Class clsString

    Private m_Pos As Integer
    Private m_Data As String
    Public NumArrayItems As Integer
    Private NumArrayItemsDim As Integer

    Private mvarArrayData() As String
    Private mvarArrayLongData() As Integer
    Private mvarArraySingleData() As Single 'Problems with redimensioning twice
    Public Sub Add(ByRef s As String)

        Dim Chars As Integer = Len(s)
        Dim Length As Integer = Len(m_Data)

        If m_Pos + Chars > Length Then
            ' Grows in whole thousands of spaces; e.g. with a 10000-character buffer, m_Pos 9995
            ' and a 10-character s, 10005 exceeds 10000, so 1000 spaces are added.
            Dim n As Integer = (Chars \ 1000 + 1) * 1000
            m_Data = m_Data & Space(n)
        End If

        ' Overwrites the padding in place at m_Pos.
        Mid(m_Data, m_Pos, Chars) = s
        m_Pos = m_Pos + Chars
    End Sub

    Public Sub AddArray(ByRef s As String, Optional ByRef LongData As Integer = 0, Optional ByRef SingleData As Single = 0)

        NumArrayItems = NumArrayItems + 1
        ' Reserves 1000 more slots at a time; slot 0 is never written.
        If NumArrayItems > NumArrayItemsDim Then
            NumArrayItemsDim = NumArrayItemsDim + 1000
            ReDim Preserve mvarArrayData(NumArrayItemsDim)
            ReDim Preserve mvarArrayLongData(NumArrayItemsDim)
            ReDim Preserve mvarArraySingleData(NumArrayItemsDim)
        End If
        mvarArrayData(NumArrayItems) = s
        mvarArrayLongData(NumArrayItems) = LongData
        mvarArraySingleData(NumArrayItems) = SingleData

    End Sub
    Public Function Data() As String

        ' Returns only the written text, without the trailing padding; right after Clear, m_Pos is
        ' 1 and this is empty.
        Data = Left(m_Data, m_Pos - 1)

    End Function
    Public Function DataArray(ByRef Index As Integer) As String

        ' An index outside 1 to NumArrayItems returns Nothing.
        If Index < 1 Or Index > NumArrayItems Then Exit Function
        DataArray = mvarArrayData(Index)

    End Function
    Public Function DataArrayLongData(ByRef Index As Integer) As Integer

        If Index < 1 Or Index > NumArrayItems Then
            DataArrayLongData = 0
            Exit Function
        End If
        DataArrayLongData = mvarArrayLongData(Index)

    End Function
    Public Function DataArraySingleData(ByRef Index As Integer) As Single

        If Index < 1 Or Index > NumArrayItems Then
            DataArraySingleData = 0.0#
            Exit Function
        End If
        DataArraySingleData = mvarArraySingleData(Index)

    End Function

    Private Sub Class_Initialize_Renamed()
        Me.Clear()
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    ' Starts the string with InitialText.
    Public Sub New(ByVal InitialText As String)
        ' Chains to the parameterless constructor so the buffer exists before Add writes into it.
        Me.New()
        Add(InitialText)
    End Sub
    Public Sub Clear()
        m_Pos = 1
        ' Buffer starts as 10000 spaces; releasing the arrays with NumArrayItemsDim at 0 makes the
        ' next AddArray allocate them afresh.
        m_Data = Space(10000)
        'Clear array if any
        NumArrayItems = 0
        NumArrayItemsDim = 0
        mvarArrayData = Nothing
        mvarArrayLongData = Nothing
        mvarArraySingleData = Nothing

    End Sub
End Class
