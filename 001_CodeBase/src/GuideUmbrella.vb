''' <summary>
''' Umbrella tile whose caption font scales with its width. The constructor records the designer
''' font, and AddUmbrella records the starting width; the Resize handler uses both to keep the
''' caption in proportion. GuideChildren holds the items that AddGuideItem places under the
''' umbrella.
''' </summary>
Public Class GuideUmbrella

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        GuideOriginalFont = lblCaption.Font
    End Sub

    Friend Property GuideChildren() As New List(Of GuideItem)
    Friend Property GuidePath() As Integer
    Friend Property GuideWidthMultiplier() As Integer
    Friend Property GuideOriginalFont() As Font
    Friend Property GuideOriginalWidth() As Integer
    Public Property GuideCaption() As String
        Get
            Return lblCaption.Text
        End Get
        Set(ByVal value As String)
            lblCaption.Text = value
        End Set
    End Property


    Private Sub GuideUmbrella_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try

            ' Until both originals are recorded there is nothing to scale from, and a width of 0
            ' would divide by zero.
            If GuideOriginalFont Is Nothing Or GuideOriginalWidth = 0 Then
                Exit Sub
            End If
            Dim previousFont As Font = lblCaption.Font
            If Me.Width = GuideOriginalWidth Then
                lblCaption.Font = GuideOriginalFont
            Else
                ' For example, an original 10-point font at width 400 becomes 15 points at width
                ' 600.
                lblCaption.Font = New Font(GuideOriginalFont.Name, (GuideOriginalFont.Size * Me.Width / GuideOriginalWidth))

            End If
            ' Only a font made by an earlier resize is disposed; the original is reused when the
            ' width returns, so it is kept. Any exception during resizing is swallowed.
            If previousFont IsNot Nothing AndAlso previousFont IsNot GuideOriginalFont AndAlso previousFont IsNot lblCaption.Font Then previousFont.Dispose()
        Catch ex As Exception

        End Try
    End Sub
End Class
