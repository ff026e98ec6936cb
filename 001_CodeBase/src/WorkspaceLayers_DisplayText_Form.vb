''' <summary>
''' The Display Text section of the layer setup for pipes or junctions (Usage): the parameters of
''' the pipe or junction results that can label the workspace, checked when the focused layer shows
''' them. Checking or unchecking one changes the layer's parameter list
''' (LayerUpdateSelectedTextParameters) and relabels the workspace.
''' </summary>
Public Class WorkspaceLayers_DisplayText_Form

    Friend Enum FormUsage
        Pipe
        Junction
    End Enum

    ''' <summary>
    ''' True while the list is filled from code, so ItemCheck does not write back.
    ''' </summary>
    Private LoadFlag As Boolean = True
    Private _Usage As FormUsage = FormUsage.Pipe

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Pipe or junction section; setting it (re)loads the list.
    ''' </summary>
    Friend Property Usage As FormUsage
        Get
            Return _Usage
        End Get
        Set(value As FormUsage)
            _Usage = value
            LoadParameterList()
        End Set
    End Property

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CodeBase.CommonControls.SetFonts(Me)
    End Sub

    Private ReadOnly Property ParamGroup As OutputParamGroupEnum
        Get
            Return If(_Usage = FormUsage.Pipe, OutputParamGroupEnum.paramGroupPipe, OutputParamGroupEnum.paramGroupJct)
        End Get
    End Property

    Private ReadOnly Property SelectedParameters As List(Of Workspace_Layers_Module.ParameterCombination)
        Get
            Return If(_Usage = FormUsage.Pipe, CurrentPipeSelectedParameters, CurrentJctSelectedParameters)
        End Get
    End Property

    ''' <summary>
    ''' Copies the focused layer's parameters into the current lists and lists every parameter of
    ''' the group that can be shown, checking the ones the layer shows.
    ''' </summary>
    Private Sub LoadParameterList()
        Dim GroupParams As COutputParam() = GetOutputParamGroupFromGroupNumber(ParamGroup)

        LoadFlag = True
        LBL_Header.Text = If(_Usage = FormUsage.Pipe, "Pipe parameters shown in the labels", "Junction parameters shown in the labels")
        If FORMMDI.WorkspaceLayers.TreeList_Layer.FocusedNode IsNot Nothing Then
            Dim LayerID As Integer = CType(FORMMDI.WorkspaceLayers.TreeList_Layer.FocusedNode.Tag, Workspace_Layers_DS.LayerRow).LayerID
            If DisplayTextSpecByLayer.ContainsKey(LayerID) Then
                ' Both lists are taken, since storing writes both back into the layer.
                CurrentPipeSelectedParameters.Clear()
                For Each ParamCombo As Workspace_Layers_Module.ParameterCombination In DisplayTextSpecByLayer(LayerID).PipeParameterCombinations
                    CurrentPipeSelectedParameters.Add(New Workspace_Layers_Module.ParameterCombination(ParamCombo))
                Next
                CurrentJctSelectedParameters.Clear()
                For Each ParamCombo As Workspace_Layers_Module.ParameterCombination In DisplayTextSpecByLayer(LayerID).JunctionParameterCombinations
                    CurrentJctSelectedParameters.Add(New Workspace_Layers_Module.ParameterCombination(ParamCombo))
                Next
            End If
        End If

        LST_Parameters.BindStart()
        If GroupParams IsNot Nothing Then
            For ParamID As Integer = 1 To UBound(GroupParams)
                If GroupParams(ParamID) Is Nothing Then Continue For
                If IsDTParamValidForApp(ParamID, ParamGroup) = ParamValidEnum.ParamValid Then
                    LST_Parameters.AFTListAdd(GroupParams(ParamID).OutputCtrlName, ParamID)
                End If
            Next ParamID
        End If
        LST_Parameters.BindEnd()

        For Index As Integer = 0 To LST_Parameters.AFTList.Count - 1
            Dim ParamID As Integer = LST_Parameters.AFTList(Index).Value
            LST_Parameters.SetItemChecked(Index, SelectedParameters.Exists(Function(p) p.Group = ParamGroup And p.ID = ParamID))
        Next Index
        LoadFlag = False
    End Sub

    ''' <summary>
    ''' Adds the parameter (in its display units, or the preferred units of its unit type) to the
    ''' layer's list or removes it, then stores the list in the layer and relabels the workspace.
    ''' </summary>
    Private Sub LST_Parameters_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_Parameters.ItemCheck
        If LoadFlag Then Exit Sub

        Dim ParamID As Integer = LST_Parameters.AFTList(e.Index).Value
        Dim Group As OutputParamGroupEnum = ParamGroup
        SelectedParameters.RemoveAll(Function(p) p.Group = Group And p.ID = ParamID)
        If e.NewValue = CheckState.Checked Then
            Dim Param As COutputParam = GetOutputParamGroupFromGroupNumber(Group)(ParamID)
            Dim Units As String = "None"
            If Param.UsesUnits Then Units = ParameterData.PreferredUnits(Param.UnitType)
            SelectedParameters.Add(New Workspace_Layers_Module.ParameterCombination(Group, ParamID, Units))
        End If

        LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.CurrentAppliedObjects)
    End Sub

End Class
