Partial Public Class SizingComSizeGroupUC
    ''' <summary>
    ''' Values must match the order images are added to LinkingIcons in Load, because each value is
    ''' used as an image index. Reordering either list changes the icons.
    ''' </summary>
    Private Enum linkEnum
        linkPipes = 0
        linkBasis = 1
        linkNone = 2
        linkRegular = 3
        linkDependent = 4
        LinkErr = 5
    End Enum
    Dim LinkingIcons As New ImageList()

    Private Sub BTN_CreateCSG_Click(sender As System.Object, e As System.EventArgs) Handles BTN_CreateCSG.Click

        Dim frm As New GroupManagerForm

        'check that there are pipes for this custom size group
        If GlobalMod.MaxPipeIndex + GlobalMod.MaxJctIndex = 0 Then
            MsgBox("There are no pipes or junctions for a group.", MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            Exit Sub
        End If

        frm.SetUpGroupManagerForm(True, CGroup.grouptypeEnum.grouptypeCommonSize)

        'user selected the OK button
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then

            'set links on links in custom size groups to be links.
            Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1)

        End If

    End Sub

    Private Sub BTN_EditCSG_Click(sender As System.Object, e As System.EventArgs) Handles BTN_EditCSG.Click

        Dim frm As New GroupManagerForm

        ' Unlike Create, no check for an empty network is made before opening the manager.
        frm.SetUpGroupManagerForm(False, CGroup.grouptypeEnum.grouptypeCommonSize)

        'user selected the OK button
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then

            'set links on links in custom size groups to be links.
            Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1)

        End If

    End Sub

    Private Sub LoadCommonSizeGroupTree_DEAD()

    End Sub

    Private Sub SizingComSizeGroupUC_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        With LinkingIcons
            ' Images are added only once, so indexes 0 to 5 keep matching linkEnum if Load runs
            ' again.
            If .Images.Count = 0 Then
                'set up imagelist for linking treeview
                .Images.Add(My.Resources.COSTDB_Pipe) 'linkEnum.linkPipes
                .Images.Add(My.Resources.COSTDB_LinkBasis) 'linkEnum.linkBasis
                ' linkNone shares the error icon with LinkErr.
                .Images.Add(My.Resources.COSTDB_LinkError) 'linkEnum.linkNone
                .Images.Add(My.Resources.COSTDB_LinkedPipe) 'linkEnum.linkRegular
                .Images.Add(My.Resources.COSTDB_DependentDesign) 'linkEnum.linkDependent
                .Images.Add(My.Resources.COSTDB_LinkError) 'linkEnum.LinkErr
            End If


        End With

        With Optimization.OptimizationData
            ' Setting Checked raises CheckedChanged, so loading the panel also writes the type
            ' back, resets links and sets the button and tree enabling. If no case matches, no
            ' option is checked and the controls keep their designer state.
            Select Case .CommonSizeGroupType
                Case comsizegroupEnum.comsizegroupAllSame
                    OPT_AllSameCSG.Checked = True
                Case comsizegroupEnum.comsizegroupSeparate
                    OPT_SeparateCSG.Checked = True
                Case comsizegroupEnum.comsizegroupCustomGroups
                    OPT_CustomCSG.Checked = True
            End Select
        End With

    End Sub

    Private Sub OPT_AllSameCSG_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_AllSameCSG.CheckedChanged

        ' CheckedChanged fires on the option losing its check as well as the one gaining it.
        ' Exiting on unchecked means the work runs once per switch.
        If OPT_AllSameCSG.Checked = False Then Exit Sub

        Optimization.OptimizationData.CommonSizeGroupType = comsizegroupEnum.comsizegroupAllSame

        'set links on links in custom size groups to be links.
        Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1)

        'hide/disable things related to custom size groups
        BTN_CreateCSG.Enabled = False
        BTN_EditCSG.Enabled = False
        TVW_Links.Enabled = False

    End Sub

    Private Sub OPT_SeparateCSG_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_SeparateCSG.CheckedChanged

        If OPT_SeparateCSG.Checked = False Then Exit Sub

        Optimization.OptimizationData.CommonSizeGroupType = comsizegroupEnum.comsizegroupSeparate

        'set links on links in custom size groups to be links.
        Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1)

        'hide/disable things related to custom size groups
        BTN_CreateCSG.Enabled = False
        BTN_EditCSG.Enabled = False
        TVW_Links.Enabled = False

    End Sub

    Private Sub OPT_CustomCSG_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_CustomCSG.CheckedChanged

        If OPT_CustomCSG.Checked = False Then Exit Sub

        Optimization.OptimizationData.CommonSizeGroupType = comsizegroupEnum.comsizegroupCustomGroups

        'set links on links in custom size groups to be links.
        Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1)

        'show/enable things related to custom size groups
        BTN_CreateCSG.Enabled = True
        BTN_EditCSG.Enabled = True
        TVW_Links.Enabled = True

    End Sub
End Class
