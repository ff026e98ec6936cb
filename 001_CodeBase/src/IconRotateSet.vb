''' <summary>
''' The developer's icon rotation set-up (toolbar commands Icon Rotations and Icon Rotations Old):
''' one IconRotations row per junction type, its eight buttons showing the type's icon in each
''' rotation (the older icon style when LoadOld is set). The rows' checked rotations and label
''' text become ImageProps lines, which Copy puts on the clipboard.
''' </summary>
Public Class IconRotateSet
    Inherits System.Windows.Forms.Form

    Private WithEvents PNL_Rows As New FlowLayoutPanel
    Private WithEvents BTN_Copy As New Button
    Private WithEvents BTN_Close As New Button
    Private ReadOnly Rows As New List(Of IconRotations)

    ''' <summary>True for the older icon style.</summary>
    Public Property LoadOld As Boolean

    Public Sub New()
        Text = "Icon Rotations"
        Size = New Size(720, 600)
        PNL_Rows.Dock = DockStyle.Fill
        PNL_Rows.AutoScroll = True
        PNL_Rows.FlowDirection = FlowDirection.TopDown
        PNL_Rows.WrapContents = False
        Dim PNL_Buttons As New FlowLayoutPanel
        PNL_Buttons.Dock = DockStyle.Bottom
        PNL_Buttons.FlowDirection = FlowDirection.RightToLeft
        PNL_Buttons.Height = 36
        BTN_Close.Text = "Close"
        BTN_Copy.Text = "Copy"
        PNL_Buttons.Controls.Add(BTN_Close)
        PNL_Buttons.Controls.Add(BTN_Copy)
        Controls.Add(PNL_Rows)
        Controls.Add(PNL_Buttons)
        CancelButton = BTN_Close
    End Sub

    Private Sub IconRotateSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CommonControls.SetFonts(Me)
        For JctType As Integer = 1 To JunctionTypeEnum.MaxJctType
            Dim Row As New IconRotations
            ' The key names the icon without its rotation: the type and the icon index 00.
            Row.IconKey = ToSTR(JctType) & "00"
            For Each tsb As ToolStripButton In Row.ToolStrip1.Items
                Dim ImageKey As String = Row.IconKey & CStr(tsb.Tag)
                If LoadOld Then
                    tsb.Image = WORKMOD.JunctionImages.GetOldImage(ImageKey, Color.Empty)
                Else
                    tsb.Image = WORKMOD.JunctionImages.GetImage(ImageKey, Color.Empty)
                End If
            Next
            Rows.Add(Row)
            PNL_Rows.Controls.Add(Row)
        Next JctType
    End Sub

    Private Sub BTN_Copy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Copy.Click
        Dim sb As New System.Text.StringBuilder
        For Each Row As IconRotations In Rows
            sb.AppendLine(Row.GetChecked())
        Next
        Clipboard.SetText(sb.ToString)
    End Sub

    Private Sub BTN_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Close.Click
        Close()
    End Sub

End Class
