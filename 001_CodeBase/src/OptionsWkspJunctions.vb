''' <summary>
''' Options page that shows the workspace junction drawing preferences from WorkspacePref in its
''' controls: icon style, icon size, where the label sits, and the outline of closed junctions.
''' UserOptionsForm reads the controls back when OK is pressed.
''' </summary>
Friend Class OptionsWkspJunctions
    Inherits System.Windows.Forms.UserControl

    Private Sub LoadWorkspaceJunctionOptions()
        Dim i As Integer

        If WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleTransparent Then
            OPT_TransparentIcons.Checked = True
        Else
            OPT_ClassicIcons.Checked = True
        End If

        ' The list order is the one GetWSJctIconSizeIndex gives for each size.
        With CMB_IconSize
            .BindStart()
            For Each i In New Integer() {150, 200, 100, 75, 50, 25}
                .AFTListAdd(ToSTR(i) & "%", i)
            Next
            .BindEnd()
            .SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
        End With

        ' The label location buttons carry JctLabelLoc (0 to 7, clockwise from top center) in
        ' their Tag.
        For Each Ctl As Control In FRM_SizeAndLabelLocation.Controls
            If TypeOf Ctl Is RadioButton Then
                DirectCast(Ctl, RadioButton).Checked = (CInt(Ctl.Tag) = WorkspacePref.JctLabelLoc)
            End If
        Next

        CHK_ClosedJctOutline.Checked = (WorkspacePref.ShowClosedJctBorder <> 0)
    End Sub

    Private Sub OptionsWkspJunctions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        LoadWorkspaceJunctionOptions()
    End Sub
End Class
