''' <summary>
''' A search box: while it is empty and without focus it shows the hint "&lt;Search&gt;" in grey;
''' every change of the typed text raises AFTSeachTextChanged with the text searched for ("" while
''' the hint shows).
''' </summary>
Public Class AFTTextBoxSearch
    Inherits TextBox

    Public Event AFTSeachTextChanged(ByVal textSearch As String)

    Private Const Hint As String = "<Search>"
    Private mShowingHint As Boolean

    Public Sub New()
        ShowHint()
    End Sub

    ''' <summary>
    ''' The text searched for: "" while the hint shows.
    ''' </summary>
    Public ReadOnly Property SearchText As String
        Get
            Return If(mShowingHint, "", Text)
        End Get
    End Property

    Private Sub ShowHint()
        mShowingHint = True
        MyBase.ForeColor = Color.DimGray
        Text = Hint
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        If mShowingHint Then
            mShowingHint = False
            Text = ""
            MyBase.ForeColor = SystemColors.WindowText
        End If
        MyBase.OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        MyBase.OnLostFocus(e)
        If Text = "" Then ShowHint()
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        ' Text set from code (a picked list item, the designer's hint) also counts as typed text
        ' unless it is the hint itself.
        If mShowingHint AndAlso Text <> Hint Then
            mShowingHint = False
            MyBase.ForeColor = SystemColors.WindowText
        End If
        MyBase.OnTextChanged(e)
        RaiseEvent AFTSeachTextChanged(SearchText)
    End Sub

End Class
