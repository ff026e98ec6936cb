Option Strict Off
Option Explicit On

Friend Class CBookmark

    Dim mvarNumBookmarks As Integer
    Dim mvarBookmarkTag() As Integer
    Dim mvarBookmarkObjType() As Integer
    Dim mvarCurrentBookmarkIndex As Integer

    Public Sub AddBookmark(ByRef NewTag As Integer, ByRef NewObjType As Integer)
        Dim BookInd As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        For BookInd = 1 To mvarNumBookmarks
            If mvarBookmarkTag(BookInd) = NewTag Then
                If mvarBookmarkObjType(BookInd) = NewObjType Then Exit Sub
            End If
        Next BookInd

        mvarNumBookmarks = mvarNumBookmarks + 1
        ReDim Preserve mvarBookmarkTag(mvarNumBookmarks)
        ReDim Preserve mvarBookmarkObjType(mvarNumBookmarks)
        mvarBookmarkTag(mvarNumBookmarks) = NewTag
        mvarBookmarkObjType(mvarNumBookmarks) = NewObjType
    End Sub

    Default Public ReadOnly Property BookmarkTag(ByVal Index As Integer) As Integer
        Get

            If EXE_Mode Then
                On Error Resume Next
            End If

            If (Index > 0) And (Index <= mvarNumBookmarks) Then
                BookmarkTag = mvarBookmarkTag(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property BookmarkObjType(ByVal Index As Integer) As Integer
        Get

            If EXE_Mode Then
                On Error Resume Next
            End If

            If (Index > 0) And (Index <= mvarNumBookmarks) Then
                BookmarkObjType = mvarBookmarkObjType(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property NumBookmarks() As Integer
        Get
            NumBookmarks = mvarNumBookmarks
        End Get
    End Property

    Public Sub ChangeBookmarkTag(ByRef OldTag As Integer, ByRef NewTag As Integer, ByRef ObjType As Integer)
        Dim BookInd As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        BookInd = GetBookmarkIndex(OldTag, ObjType)
        If (BookInd <= 0) Or (BookInd > mvarNumBookmarks) Then Exit Sub
        mvarBookmarkTag(BookInd) = NewTag
    End Sub

    Public Sub ClearAllBookmarks()

        If EXE_Mode Then
            On Error Resume Next
        End If

        Erase mvarBookmarkTag
        Erase mvarBookmarkObjType
        mvarNumBookmarks = 0
    End Sub

    Public Sub CycleBookmark(ByRef Direction As Integer)
        Dim SelectedTag As Integer
        Dim SelectedObjIndex As Integer
        Dim HaveCycledOnce As Boolean
        Dim SingleSelect As Boolean
        Dim InitialBookmarkIndex As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        SingleSelect = False

        InitialBookmarkIndex = mvarCurrentBookmarkIndex
        HaveCycledOnce = False
        Do
            If (InitialBookmarkIndex = mvarCurrentBookmarkIndex) And HaveCycledOnce Then Exit Sub
            If Direction > 0 Then
                SelectedTag = NextBookmark()
            Else
                SelectedTag = PreviousBookmark()
            End If
            If SelectedTag = 0 Then Exit Sub
            If InitialBookmarkIndex = 0 Then
                InitialBookmarkIndex = mvarCurrentBookmarkIndex
            End If
            HaveCycledOnce = True
            If mvarBookmarkObjType(SelectedTag) = COMPDATA.objtypesEnum.objtypeJct Then
                SelectedObjIndex = JctIndexFromTag(mvarBookmarkTag(SelectedTag))
                If SelectedObjIndex = 0 Then
                    GoTo GetNextTag
                End If
                Call SelectObjectGraphics(SelectedObjIndex, SingleSelect)
            ElseIf mvarBookmarkObjType(SelectedTag) = COMPDATA.objtypesEnum.objtypePipe Then
                SelectedObjIndex = PipeIndexFromTag(mvarBookmarkTag(SelectedTag))
                If SelectedObjIndex = 0 Then
                    GoTo GetNextTag
                End If
                Call SelectObjectGraphics(-SelectedObjIndex, SingleSelect)
            Else
                Exit Sub
            End If
            Exit Do
GetNextTag:
        Loop

        With FORMWorkspace

            Call .SaveLastWorkspaceView(False)

            .SaveLastViewFlag = False
        End With

        ChangeWorkspaceCenter((ObjSelectEnum.ObjSelectWorkspaceSelected))

        With FORMWorkspace
            .SaveLastViewFlag = False
        End With

        If SingleSelect Then Call SetSelectedArrays()


    End Sub

    Public Sub FillBookmarkList(ByRef LocalList As AFTListBox)

        Dim BookInd As Integer
        Dim objInd As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        With LocalList

            .BindStart()
            .BindEnd()

            For BookInd = 1 To mvarNumBookmarks
                Select Case mvarBookmarkObjType(BookInd)
                    Case COMPDATA.objtypesEnum.objtypeJct
                        If Not JctTagRegister.IsTagInCurrentScenario(mvarBookmarkTag(BookInd)) Then
                            GoTo NextInd
                        End If
                        objInd = JctIndexFromTag(mvarBookmarkTag(BookInd))
                        .AFTListAdd(("J" & ToSTR(mvarBookmarkTag(BookInd)) & vbTab & JctObj(objInd).Name), BookInd)
                    Case COMPDATA.objtypesEnum.objtypePipe
                        If Not PipeTagRegister.IsTagInCurrentScenario(mvarBookmarkTag(BookInd)) Then
                            GoTo NextInd
                        End If
                        objInd = PipeIndexFromTag(mvarBookmarkTag(BookInd))
                        .AFTListAdd(("P" & ToSTR(mvarBookmarkTag(BookInd)) & vbTab & PipeObj(objInd).Name), BookInd)
                End Select
NextInd:
            Next BookInd

        End With

    End Sub

    Public Function GetBookmarkIndex(ByRef FindTag As Integer, ByRef ObjType As Integer) As Integer
        Dim BookInd As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        GetBookmarkIndex = 0
        For BookInd = 1 To mvarNumBookmarks
            If mvarBookmarkTag(BookInd) = FindTag Then
                If mvarBookmarkObjType(BookInd) = ObjType Then
                    GetBookmarkIndex = BookInd
                    Exit For
                End If
            End If
        Next BookInd

    End Function

    Private Function NextBookmark() As Integer


        If EXE_Mode Then
            On Error Resume Next
        End If

        If mvarNumBookmarks = 0 Then
            mvarCurrentBookmarkIndex = 0
        Else
            mvarCurrentBookmarkIndex = mvarCurrentBookmarkIndex + 1
            If mvarCurrentBookmarkIndex > mvarNumBookmarks Then
                mvarCurrentBookmarkIndex = 1
            End If
        End If

        NextBookmark = mvarCurrentBookmarkIndex

    End Function

    Private Function PreviousBookmark() As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        If mvarNumBookmarks = 0 Then
            mvarCurrentBookmarkIndex = 0
        Else
            mvarCurrentBookmarkIndex = mvarCurrentBookmarkIndex - 1
            If mvarCurrentBookmarkIndex < 1 Then
                mvarCurrentBookmarkIndex = mvarNumBookmarks
            End If
        End If

        PreviousBookmark = mvarCurrentBookmarkIndex

    End Function

    Public Sub RemoveBookmark(ByRef RemoveTag As Integer, ByRef ObjType As Integer)
        Dim RemoveIndex As Integer
        Dim BookInd As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        If ObjType = 0 Then
            RemoveIndex = RemoveTag
        Else
            RemoveIndex = GetBookmarkIndex(RemoveTag, ObjType)
        End If

        If (RemoveIndex <= 0) Or (RemoveIndex > mvarNumBookmarks) Then Exit Sub

        For BookInd = RemoveIndex + 1 To mvarNumBookmarks
            mvarBookmarkTag(BookInd - 1) = mvarBookmarkTag(BookInd)
            mvarBookmarkObjType(BookInd - 1) = mvarBookmarkObjType(BookInd)
        Next BookInd
        mvarNumBookmarks = mvarNumBookmarks - 1
        ReDim Preserve mvarBookmarkTag(mvarNumBookmarks)
        ReDim Preserve mvarBookmarkObjType(mvarNumBookmarks)

    End Sub

    Public Sub SaveAllBookmarks(ByRef FileNum As Integer)
        Dim BookInd As Integer
        Dim locString As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        If mvarNumBookmarks = 0 Then Exit Sub

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[BOOKMARKS]")

        PrintLine(FileNum, "NumberOfBookmarks =" & ToSTR(mvarNumBookmarks))

        For BookInd = 1 To mvarNumBookmarks
            locString = "Bookmark " & ToSTR(BookInd) & " =" & mvarBookmarkTag(BookInd) & "," & mvarBookmarkObjType(BookInd)
            PrintLine(FileNum, locString)
        Next BookInd

    End Sub

    Public Sub ReadAllBookmarks(ByRef FileNum As Integer, ByRef ErrLocation As String)

        Dim FldNum As Integer
        Dim i As Integer
        Dim InString As String = ""
        Dim FldLen As Integer
        Dim ThisTag As Integer
        Dim ThisObjType As Integer
        Dim End_Renamed As Integer
        Dim SepType As sepTypeEnum
        Dim locString As String
        Dim bookmarkCount As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If
        FldLen = 0
        ErrLocation = ""
        SepType = sepTypeEnum.SepTypeComma

        ClearAllBookmarks()
        GetInputLine("NumberOfBookmarks", FldLen, InString, ErrLocation)
        If FldLen > 0 Then
            bookmarkCount = CInteger(InString)
        End If

        For i = 1 To bookmarkCount

            locString = "Bookmark " & ToSTR(i)

            GetInputLine(locString, FldLen, InString, ErrLocation)
            If FldLen > 0 Then
                FldNum = 1
                GetIntegerData(InString, FldNum, SepType, ThisTag, End_Renamed)
                GetIntegerData(InString, FldNum, SepType, ThisObjType, End_Renamed)
                AddBookmark(ThisTag, ThisObjType)
            End If

        Next i
    End Sub

    Private Sub Class_Initialize_Renamed()

        mvarNumBookmarks = 0
        mvarCurrentBookmarkIndex = 0
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()

        If EXE_Mode Then
            On Error Resume Next
        End If

        Erase mvarBookmarkTag
        Erase mvarBookmarkObjType
        mvarNumBookmarks = 0
    End Sub
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
