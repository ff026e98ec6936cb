''' <summary>
''' The workspace's list of undefined objects: the pipes and junctions whose data are not yet
''' complete, each by number and name. LoadListBoxes fills it again after a change that can define
''' or undefine objects (a global edit, a scenario change, an API call).
''' </summary>
Friend Class UndefinedObjectsForm
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents LBL_Pipes As New Label
    Friend WithEvents LST_Pipes As New ListBox
    Friend WithEvents LBL_Jcts As New Label
    Friend WithEvents LST_Jcts As New ListBox

    Public Sub New()
        Dim Layout As New TableLayoutPanel
        Layout.Dock = DockStyle.Fill
        Layout.ColumnCount = 2
        Layout.RowCount = 2
        Layout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        Layout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        Layout.RowStyles.Add(New RowStyle(SizeType.AutoSize))
        Layout.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
        LBL_Pipes.Text = "Undefined Pipes"
        LBL_Pipes.AutoSize = True
        LBL_Jcts.Text = "Undefined Junctions"
        LBL_Jcts.AutoSize = True
        LST_Pipes.Dock = DockStyle.Fill
        LST_Pipes.IntegralHeight = False
        LST_Jcts.Dock = DockStyle.Fill
        LST_Jcts.IntegralHeight = False
        Layout.Controls.Add(LBL_Pipes, 0, 0)
        Layout.Controls.Add(LBL_Jcts, 1, 0)
        Layout.Controls.Add(LST_Pipes, 0, 1)
        Layout.Controls.Add(LST_Jcts, 1, 1)
        Controls.Add(Layout)
    End Sub

    ''' <summary>
    ''' Lists every pipe and junction of the current model that is not defined, in index order.
    ''' </summary>
    Friend Sub LoadListBoxes()
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        LST_Pipes.BeginUpdate()
        LST_Pipes.Items.Clear()
        For i = 1 To MaxPipeIndex
            If PipeObj(i) Is Nothing Then Continue For
            If Not PipeObj(i).IsPipeDefined(False) Then LST_Pipes.Items.Add(PipeObj(i).NumberAndName(True, 1, False))
        Next i
        LST_Pipes.EndUpdate()

        LST_Jcts.BeginUpdate()
        LST_Jcts.Items.Clear()
        For i = 1 To MaxJctIndex
            If JctObj(i) Is Nothing Then Continue For
            If Not JctObj(i).IsJctDefined(False, False) Then LST_Jcts.Items.Add(JctObj(i).NumberAndName(True, 1, False))
        Next i
        LST_Jcts.EndUpdate()
    End Sub

End Class
