' Fills the workspace label options form from WorkspacePref when the form loads. Both
' auto-increment combo boxes get the same list of step values, and the saved increments,
' name/number display mode and label-drag mode are then shown as selections.
#Region "Imports"
Imports System.Windows.Forms
Imports System.Environment
Imports VB = Microsoft.VisualBasic
#End Region

Friend Class OptionsWkspLabels

#Region "Form Initialization"
    Private Sub LoadWorkspaceLabelOptions()

        CMB_PipeAutoInc.BindStart()
        CMB_JctAutoInc.BindStart()
        ' Steps 1 to 10, then 20 to 100 by tens, give 19 entries per list, each with matching text
        ' and value.
        For index As Integer = 1 To 10
            CMB_PipeAutoInc.AFTListAdd(ToSTR(index), index)
            CMB_JctAutoInc.AFTListAdd(ToSTR(index), index)
        Next
        For index As Integer = 20 To 100 Step 10
            CMB_PipeAutoInc.AFTListAdd(ToSTR(index), index)
            CMB_JctAutoInc.AFTListAdd(ToSTR(index), index)
        Next
        CMB_PipeAutoInc.BindEnd()
        CMB_JctAutoInc.BindEnd()

        ' Step 1 is selected before the saved increment is looked up.
        CMB_PipeAutoInc.SelectedIndex = 0
        CMB_JctAutoInc.SelectedIndex = 0

        Dim SizeChanged As Boolean
        ' The saved increment is matched by its ToSTR text, the same form the list items use.
        SizeChanged = Change_ComboBox_ListIndex(CMB_PipeAutoInc, ToSTR(WorkspacePref.AutoIncPipeLabel), False, False, False)
        SizeChanged = Change_ComboBox_ListIndex(CMB_JctAutoInc, ToSTR(WorkspacePref.AutoIncJctLabel), False, False, False)

        ' Any ShowNameNum value other than 1, 2 or 3 leaves all three options as they were.
        If WorkspacePref.ShowNameNum = 1 Then
            OPT_ShowNameNum_NumberOnly.Checked = True
        End If
        If WorkspacePref.ShowNameNum = 2 Then
            OPT_ShowNameNum_NameOnly.Checked = True
        End If
        If WorkspacePref.ShowNameNum = 3 Then
            OPT_ShowNameNum_Both.Checked = True
        End If

        If WorkspacePref.UseShiftForLabelDrags Then
            OPT_LabelDrag_ShiftOnly.Checked = True
        Else
            OPT_LabelDrag_Always.Checked = True
        End If

    End Sub

    Private Sub OptionsWkspLabels_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        LoadWorkspaceLabelOptions()
    End Sub

#End Region


End Class
