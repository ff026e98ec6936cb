' Stand-in for Northwoods Go (GoDiagram): the undo manager (GoUndoManager, GoUndoManagerCompoundEdit, IGoUndoableEdit).

Namespace Northwoods.Go

    ''' <summary>
    ''' Keeps one undo list of compound edits and an index to the edit that Undo takes next.
    ''' StartTransaction opens a compound edit, DocumentChanged adds each change to it while a
    ''' transaction is open, and the outermost EndTransaction hands it to CommitCompoundEdit.
    ''' CommitCompoundEdit drops any undone edits beyond the index and trims the oldest edits past
    ''' MaximumEditCount. Undo and Redo move the index by one and set IsUndoing while they run.
    ''' </summary>
    Public Interface IGoUndoableEdit
        ReadOnly Property PresentationName As String
        Function CanUndo() As Boolean
        Function CanRedo() As Boolean
        Sub Undo()
        Sub Redo()
        Sub Clear()
    End Interface

    ''' <summary>The changes of one transaction, undone in reverse order.</summary>
    Public Class GoUndoManagerCompoundEdit
        Implements IGoUndoableEdit

        Private ReadOnly mEdits As New List(Of IGoUndoableEdit)

        Public Property PresentationName As String = "" Implements IGoUndoableEdit.PresentationName
        Public Property IsComplete As Boolean

        Public ReadOnly Property AllEdits As IList(Of IGoUndoableEdit)
            Get
                Return mEdits
            End Get
        End Property

        Public Sub AddEdit(edit As IGoUndoableEdit)
            If Not IsComplete Then mEdits.Add(edit)
        End Sub

        Public Function CanUndo() As Boolean Implements IGoUndoableEdit.CanUndo
            Return IsComplete AndAlso mEdits.Count > 0
        End Function

        Public Function CanRedo() As Boolean Implements IGoUndoableEdit.CanRedo
            Return IsComplete AndAlso mEdits.Count > 0
        End Function

        Public Sub Undo() Implements IGoUndoableEdit.Undo
            For i As Integer = mEdits.Count - 1 To 0 Step -1
                mEdits(i).Undo()
            Next
        End Sub

        Public Sub Redo() Implements IGoUndoableEdit.Redo
            For Each e As IGoUndoableEdit In mEdits
                e.Redo()
            Next
        End Sub

        Public Sub Clear() Implements IGoUndoableEdit.Clear
            mEdits.Clear()
        End Sub
    End Class

    ''' <summary>Records the document changes made inside transactions as compound edits and undoes or redoes them.</summary>
    Public Class GoUndoManager

        Private ReadOnly mEdits As New List(Of IGoUndoableEdit)
        Private mUndoIndex As Integer = -1
        Private mCurrent As GoUndoManagerCompoundEdit
        Private mLevel As Integer
        Private mBusy As Boolean

        Public Sub New()
        End Sub

        Public Property MaximumEditCount As Integer = 999

        Public ReadOnly Property TransactionLevel As Integer
            Get
                Return mLevel
            End Get
        End Property

        Public ReadOnly Property CurrentEdit As GoUndoManagerCompoundEdit
            Get
                Return mCurrent
            End Get
        End Property

        Public ReadOnly Property IsUndoing As Boolean
            Get
                Return mBusy
            End Get
        End Property

        Public ReadOnly Property AllEdits As IList(Of IGoUndoableEdit)
            Get
                Return mEdits
            End Get
        End Property

        Public Overridable Function StartTransaction() As Boolean
            mLevel += 1
            If mCurrent Is Nothing Then mCurrent = New GoUndoManagerCompoundEdit()
            Return mLevel = 1
        End Function

        ''' <summary>Closes a transaction; at the outermost level a committed edit joins the undo list, an uncommitted one is dropped.</summary>
        Public Overridable Function EndTransaction(commit As Boolean, tname As String, pname As String) As Boolean
            If mLevel > 0 Then mLevel -= 1
            If mLevel > 0 Then Return True
            Dim edit As GoUndoManagerCompoundEdit = mCurrent
            mCurrent = Nothing
            If edit Is Nothing Then Return False
            If commit AndAlso edit.AllEdits.Count > 0 Then
                edit.PresentationName = If(String.IsNullOrEmpty(pname), tname, pname)
                CommitCompoundEdit(edit)
                Return True
            End If
            Return False
        End Function

        Public Overridable Function CommitCompoundEdit(cedit As GoUndoManagerCompoundEdit) As GoUndoManagerCompoundEdit
            cedit.IsComplete = True
            ' Edits that were undone are dropped once a new one arrives.
            While mEdits.Count - 1 > mUndoIndex
                mEdits.RemoveAt(mEdits.Count - 1)
            End While
            mEdits.Add(cedit)
            While mEdits.Count > Math.Max(1, MaximumEditCount)
                mEdits.RemoveAt(0)
            End While
            mUndoIndex = mEdits.Count - 1
            Return cedit
        End Function

        Public Overridable Function SkipEvent(evt As GoChangedEventArgs) As Boolean
            Return mBusy OrElse evt.GoObject Is Nothing OrElse evt.GoObject.SkipsUndoManager
        End Function

        Public Overridable Sub DocumentChanged(sender As Object, e As GoChangedEventArgs)
            If SkipEvent(e) Then Return
            If mLevel > 0 AndAlso mCurrent IsNot Nothing Then mCurrent.AddEdit(e)
        End Sub

        Public Overridable Function CanUndo() As Boolean
            Return mLevel = 0 AndAlso EditToUndo IsNot Nothing
        End Function

        Public Overridable Function CanRedo() As Boolean
            Return mLevel = 0 AndAlso EditToRedo IsNot Nothing
        End Function

        Public Overridable ReadOnly Property EditToUndo As IGoUndoableEdit
            Get
                If mUndoIndex >= 0 AndAlso mUndoIndex < mEdits.Count Then Return mEdits(mUndoIndex)
                Return Nothing
            End Get
        End Property

        Public Overridable ReadOnly Property EditToRedo As IGoUndoableEdit
            Get
                If mUndoIndex + 1 < mEdits.Count Then Return mEdits(mUndoIndex + 1)
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property UndoPresentationName As String
            Get
                Dim e As IGoUndoableEdit = EditToUndo
                Return If(e Is Nothing, "", e.PresentationName)
            End Get
        End Property

        Public ReadOnly Property RedoPresentationName As String
            Get
                Dim e As IGoUndoableEdit = EditToRedo
                Return If(e Is Nothing, "", e.PresentationName)
            End Get
        End Property

        Public Overridable Sub Undo()
            Dim e As IGoUndoableEdit = EditToUndo
            If e Is Nothing Then Return
            mBusy = True
            Try
                e.Undo()
            Finally
                mBusy = False
            End Try
            mUndoIndex -= 1
        End Sub

        Public Overridable Sub Redo()
            Dim e As IGoUndoableEdit = EditToRedo
            If e Is Nothing Then Return
            mBusy = True
            Try
                e.Redo()
            Finally
                mBusy = False
            End Try
            mUndoIndex += 1
        End Sub

        Public Overridable Sub Clear()
            mEdits.Clear()
            mUndoIndex = -1
            mCurrent = Nothing
            mLevel = 0
        End Sub

        ''' <summary>Ends the open transaction without recording it for undo; its changes stay.</summary>
        Public Sub AbortTransaction()
            EndTransaction(False, "", "")
        End Sub
    End Class

End Namespace
