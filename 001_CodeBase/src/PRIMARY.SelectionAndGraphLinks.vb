Option Strict Off
Option Explicit On

Partial Module PRIMARY

    ' SystemData.VariableProperties: how fluid properties vary over the model.
    Friend Enum VariablePropEnum
        VariablePropGroupFluids = 3
    End Enum

#Region "Graph From Workspace"
    ' The numbers (tags) of the selected pipes in slots 1 to N; slot 0 is 0, so the last index
    ' is the count.
    Friend Function GetSelectedPipeTags() As Integer()
        Dim Tags As New List(Of Integer) From {0}
        For i As Integer = 1 To MaxPipeIndex
            If PipeObj(i) IsNot Nothing AndAlso PipeObj(i).Selected Then Tags.Add(PipeObj(i).Number)
        Next i
        Return Tags.ToArray()
    End Function

    ' The numbers of the selected junctions, in slots 1 to N as GetSelectedPipeTags.
    Friend Function GetSelectedJunctionTags() As Integer()
        Dim Tags As New List(Of Integer) From {0}
        For j As Integer = 1 To MaxJctIndex
            If JctObj(j) IsNot Nothing AndAlso JctObj(j).Selected Then Tags.Add(JctObj(j).Number)
        Next j
        Return Tags.ToArray()
    End Function

    ' The junction type shared by all selected junctions, or -1 when none is selected or their
    ' types differ.
    Friend Function GetSelectedJunctionsType() As Integer
        Dim JType As Integer = -1
        For j As Integer = 1 To MaxJctIndex
            If JctObj(j) Is Nothing OrElse Not JctObj(j).Selected Then Continue For
            If JType = -1 Then
                JType = JctObj(j).JctType
            ElseIf JType <> JctObj(j).JctType Then
                Return -1
            End If
        Next j
        Return JType
    End Function

    ' The pipes connected to the selected junctions: with Outlet False those that leave a
    ' selected junction (their inlet is at it), with Outlet True those that enter one.
    Friend Function GetSelectedJctPipeTags(ByVal Outlet As Boolean) As Integer()
        Dim Tags As New List(Of Integer) From {0}
        Dim EndJct As Integer
        For i As Integer = 1 To MaxPipeIndex
            If PipeObj(i) Is Nothing Then Continue For
            EndJct = If(Outlet, PipeObj(i).DownstreamJctIndex, PipeObj(i).UpstreamJctIndex)
            If EndJct > 0 AndAlso JctObj(EndJct) IsNot Nothing AndAlso JctObj(EndJct).Selected Then Tags.Add(PipeObj(i).Number)
        Next i
        Return Tags.ToArray()
    End Function

    ' A command of the graph-from-workspace menus. GraphListUC.CreateGraphFromWorkspace reads
    ' the graph kind from UserData (4 profile, 2 transient pipe, 3 transient junction), the
    ' output parameter from ImageIndex and the pipe ends from the text.
    Private Function NewGraphFromWorkspaceLink(ByVal Text As String, ByVal GraphKind As Integer, ByVal ParamIndex As Integer, Optional ByVal Clickable As Boolean = True) As C1.Win.C1Command.C1CommandLink
        Dim Cmd As New C1.Win.C1Command.C1Command
        Cmd.Text = Text
        Cmd.UserData = GraphKind
        Cmd.ImageIndex = ParamIndex
        If Clickable Then AddHandler Cmd.Click, AddressOf FORMMDI.GraphList.CreateGraphFromWorkspace
        Return New C1.Win.C1Command.C1CommandLink(Cmd)
    End Function

    ' Profile graphs of the selected pipes: the steady profile parameters, or in a waterhammer
    ' run the transient pipe parameters as max/min profiles.
    Public Sub LoadGraphProfileLinks()
        Dim i As Integer
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
            For i = 1 To UBound(PipeTransOutputParams)
                If PipeTransOutputParams(i) Is Nothing OrElse PipeTransOutputParams(i).DisplayStatus = -1 Then Continue For
                FORMMenus.tb_gr_GFWProfile.CommandLinks.Add(NewGraphFromWorkspaceLink(LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_TRANS_INFO, PipeTransOutputParams(i).OutputCtrlName, "", "", "", ""), 4, i))
            Next i
        Else
            If PipeProfileParameters Is Nothing Then LoadPipeProfileParameters()
            For i = 0 To NumPipeProfileParameters - 1
                FORMMenus.tb_gr_GFWProfile.CommandLinks.Add(NewGraphFromWorkspaceLink(LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PipeProfileParameters(i).Description, "", "", "", ""), 4, i))
            Next i
        End If
    End Sub

    ' Transient graphs of the selected pipes: in a waterhammer run each parameter opens a submenu
    ' of pipe ends; otherwise the flat list of LoadGraphTransientPipeLinksWithoutStations.
    Public Sub LoadGraphTransientPipeLinks()
        Dim i As Integer
        Dim Name As String
        If FORMMDI.AnalysisType <> analysisTypeEnum.analysisTypeTransientWH Then
            Call LoadGraphTransientPipeLinksWithoutStations()
            Exit Sub
        End If
        For i = 1 To UBound(PipeTransOutputParams)
            If PipeTransOutputParams(i) Is Nothing OrElse PipeTransOutputParams(i).DisplayStatus = -1 Then Continue For
            Name = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_TRANS_INFO, PipeTransOutputParams(i).OutputCtrlName, "", "", "", "")
            Dim SubMenu As New C1.Win.C1Command.C1CommandMenu
            SubMenu.Text = Name
            SubMenu.CommandLinks.Add(NewGraphFromWorkspaceLink("Inlet and Outlet", 2, i))
            SubMenu.CommandLinks.Add(NewGraphFromWorkspaceLink("Inlet Only", 2, i))
            SubMenu.CommandLinks.Add(NewGraphFromWorkspaceLink("Outlet Only", 2, i))
            FORMMenus.tb_gr_GFWTransientPipe.CommandLinks.Add(New C1.Win.C1Command.C1CommandLink(SubMenu))
        Next i
    End Sub

    ' One command a transient pipe parameter; the graph shows both ends of the pipes.
    Public Sub LoadGraphTransientPipeLinksWithoutStations()
        Dim i As Integer
        For i = 1 To UBound(PipeTransOutputParams)
            If PipeTransOutputParams(i) Is Nothing OrElse PipeTransOutputParams(i).DisplayStatus = -1 Then Continue For
            FORMMenus.tb_gr_GFWTransientPipe.CommandLinks.Add(NewGraphFromWorkspaceLink(LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_TRANS_INFO, PipeTransOutputParams(i).OutputCtrlName, "", "", "", ""), 2, i))
        Next i
    End Sub

    ' Transient graphs of the selected junctions: the parameters that apply to their type.
    Public Sub LoadGraphTransientJunctionLinks()
        Dim i As Integer
        Dim JType As Integer = GetSelectedJunctionsType()
        If JType = -1 OrElse JctTransGraphOutputParams Is Nothing Then Exit Sub
        For i = 1 To UBound(JctTransGraphOutputParams)
            If JctTransGraphOutputParams(i) Is Nothing OrElse Not JctTransParamApplies(JType, i) Then Continue For
            FORMMenus.tb_gr_GFWTransientJunction.CommandLinks.Add(NewGraphFromWorkspaceLink(LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TRANS_INFO, JctTransGraphOutputParams(i).OutputCtrlName, "", "", "", ""), 3, i))
        Next i
    End Sub

    ' Whether a junction transient parameter applies to junctions of type JType: a negative
    ' JctType on the parameter excludes type -JctType, a positive one limits it to that type, and
    ' hidden parameters (DisplayStatus below 0) never apply.
    Private Function JctTransParamApplies(ByVal JType As Integer, ByVal ParamIndex As Integer) As Boolean
        With JctTransGraphOutputParams(ParamIndex)
            If .DisplayStatus < 0 Then Return False
            If .JctType < 0 Then Return -.JctType <> JType
            If .JctType > 0 Then Return .JctType = JType
            Return True
        End With
    End Function
#End Region

End Module
