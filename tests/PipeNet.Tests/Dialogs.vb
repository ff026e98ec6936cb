' Answers the modal windows a job opens, in the order the test gives, from a timer on the UI thread,
' so that a test never waits for a user. A message box that no answer expects is closed with OK.
Friend NotInheritable Class Dialogs

    Private Structure Reply
        Dim Fits As Func(Of Form, Boolean)
        Dim Act As Action(Of Form)
    End Structure

    Private Shared ReadOnly Replies As New Queue(Of Reply)
    Private Shared WithEvents Poll As New Timer With {.Interval = 20}
    Private Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>Texts of the message boxes shown since the last Reset, expected or not.</summary>
    Friend Shared ReadOnly Messages As New List(Of String)

    ''' <summary>Starts answering; message boxes are answered from now on even when none is expected.</summary>
    Friend Shared Sub Watch()
        Poll.Start()
    End Sub

    Private Shared Sub Add(ByVal Fits As Func(Of Form, Boolean), ByVal Act As Action(Of Form))
        Replies.Enqueue(New Reply With {.Fits = Fits, .Act = Act})
    End Sub

    ''' <summary>Answers the next form of type T that is shown with Act.</summary>
    Friend Shared Sub Answer(Of T As Form)(ByVal Act As Action(Of T))
        Add(Function(f) TypeOf f Is T, Sub(f) Act(DirectCast(f, T)))
    End Sub

    ''' <summary>Answers the next message box with Result.</summary>
    Friend Shared Sub AnswerMessage(ByVal Result As DialogResult)
        Add(AddressOf IsMessageBox, Sub(f) f.DialogResult = Result)
    End Sub

    ''' <summary>Answers the next open or save file dialog with FilePath.</summary>
    Friend Shared Sub AnswerFile(ByVal FilePath As String)
        Add(Function(f) TypeOf FileDialogOf(f) Is FileDialog,
            Sub(f)
                Dim Owner As FileDialog = FileDialogOf(f)
                CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(Owner), ComboBox).Text = FilePath
                CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(Owner), Button).PerformClick()
            End Sub)
    End Sub

    ''' <summary>Answers the next print dialog with OK, on the printer it shows (the default).</summary>
    Friend Shared Sub AnswerPrint()
        Add(Function(f) TypeOf FileDialogOf(f) Is PrintDialog, Sub(f) f.AcceptButton.PerformClick())
    End Sub

    ''' <summary>
    ''' Disposes the answered windows, as their callers leave them to the finalizer, which under
    ''' Mono fails once their owner is gone.
    ''' </summary>
    Friend Shared Sub DisposeAnswered()
        For Each f As Form In Seen
            If Not f.IsDisposed AndAlso Not f.Visible Then f.Dispose()
        Next
        Seen.Clear()
    End Sub

    ''' <summary>Clears the messages; any answer still waiting fails the test.</summary>
    Friend Shared Sub Reset()
        Dim Left As Integer = Replies.Count
        Replies.Clear()
        Messages.Clear()
        Assert.Equal(0, Left)
    End Sub

    Private Shared Function IsMessageBox(ByVal f As Form) As Boolean
        Return f.GetType().Name = "MessageBoxForm"
    End Function

    ' Mono shows a file dialog in a form that keeps its dialog in the field "owner".
    Private Shared Function FileDialogOf(ByVal f As Form) As Object
        Dim OwnerField As Reflection.FieldInfo = f.GetType().GetField("owner", Hidden)
        If OwnerField Is Nothing Then Return Nothing
        Return OwnerField.GetValue(f)
    End Function

    ' The answer runs from the form's message queue, so a dialog it opens is answered in turn.
    Private Shared Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Poll.Tick
        Try
            Answer()
        Catch ex As Exception
            ' A timer whose handler throws stops ticking under Mono.
            Messages.Add(ex.ToString())
        End Try
    End Sub

    ' A form is answered on the tick after the one that first saw it shown, once its modal loop runs.
    Private Shared ReadOnly Seen As New HashSet(Of Form)

    Private Shared Sub Answer()
        Dim Shown As New List(Of Form)
        For Each f As Form In Application.OpenForms
            If f.Visible AndAlso f.DialogResult = DialogResult.None AndAlso f.Tag IsNot Poll AndAlso Not Seen.Add(f) Then Shown.Add(f)
        Next
        For Each f As Form In Shown
            Dim Act As Action(Of Form) = Nothing
            If Replies.Count > 0 AndAlso Replies.Peek().Fits(f) Then
                Act = Replies.Dequeue().Act
            ElseIf IsMessageBox(f) Then
                Act = Sub(m) m.DialogResult = DialogResult.OK
            Else
                Continue For
            End If
            If IsMessageBox(f) Then
                ' Mono keeps the text of its message box in this field.
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Hidden).GetValue(f)))
            End If
            ' Marked, so that it is answered once.
            f.Tag = Poll
            f.BeginInvoke(Act, f)
            Exit Sub
        Next
    End Sub

End Class
