Option Strict Off
Option Explicit On

''' <summary>
''' Selection half of the scenario comparison dialog: the scenario tree (checked scenarios are
''' compared), the model's pipes and junctions, and the fields of their data to compare.
''' CompileAncestralDataSelectionCollections gathers the choices into the collections that
''' ScenarioCompareView_UC and ScenarioComparisonData take.
''' </summary>
Friend Class ScenarioCompareSelect_UC
    Inherits System.Windows.Forms.UserControl

    Friend Enum ScenarioCompareMode
        compareModeCustom = 0
        compareModeAncestors = 1
    End Enum

    ''' <summary>
    ''' Which rows the comparison grid shows: every parameter or only those whose values differ
    ''' between scenarios, and every object or only objects with a difference.
    ''' </summary>
    Friend Enum DifferenceVisibilityEnum
        ShowAllParamsAllObjs = 0
        ShowAllParamsOnlyObjWithDifferences = 1
        ShowDifferentParamsAlwaysShowObj = 2
        ShowDifferentParamsOnlyObjWithDifferences = 3
    End Enum

    Friend Enum GeneralPropertyHeaderEnum
        Modules = 0
        FluidProperties = 1
        PipeSectioning = 2
        TransientControl = 3
        SteadySolutionControl = 4
        EnvironmentalProperties = 5
        Misc = 6
    End Enum

    ''' <summary>
    ''' Number of data fields offered for pipes and for junctions (field n is the n-th
    ''' comma-separated field of the object's data).
    ''' </summary>
    Private Const NumDataFieldsOffered As Integer = 60

    Friend ScenarioComparisonMode As ScenarioCompareMode = ScenarioCompareMode.compareModeCustom
    Friend DifferenceVisibilityMode As DifferenceVisibilityEnum = DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj

    ''' <summary>
    ''' Item1 is the name shown, Item2 the scenario's full path.
    ''' </summary>
    Friend ScenariosToCompare As New List(Of Tuple(Of String, String))
    Friend PipesToShow As New List(Of Integer)
    ''' <summary>
    ''' Junction tag and junction type, in tag order.
    ''' </summary>
    Friend JctsToShow As New SortedList(Of Integer, Integer)
    Friend PipeParametersToShow As New List(Of Integer)
    Friend JctParametersToShow As New Dictionary(Of JunctionTypeEnum, List(Of Integer))
    Friend GeneralParametersToShow As New Dictionary(Of GeneralPropertyHeaderEnum, List(Of Integer))

    Friend WithEvents TVW_Scenarios As System.Windows.Forms.TreeView
    Friend WithEvents LST_Pipes As System.Windows.Forms.CheckedListBox
    Friend WithEvents LST_Jcts As System.Windows.Forms.CheckedListBox
    Friend WithEvents LST_PipeParams As System.Windows.Forms.CheckedListBox
    Friend WithEvents LST_JctParams As System.Windows.Forms.CheckedListBox
    Private LBL_Scenarios As System.Windows.Forms.Label
    Private LBL_Pipes As System.Windows.Forms.Label
    Private LBL_Jcts As System.Windows.Forms.Label
    Private LBL_PipeParams As System.Windows.Forms.Label
    Private LBL_JctParams As System.Windows.Forms.Label

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        TVW_Scenarios = New System.Windows.Forms.TreeView
        LST_Pipes = New System.Windows.Forms.CheckedListBox
        LST_Jcts = New System.Windows.Forms.CheckedListBox
        LST_PipeParams = New System.Windows.Forms.CheckedListBox
        LST_JctParams = New System.Windows.Forms.CheckedListBox
        LBL_Scenarios = New System.Windows.Forms.Label
        LBL_Pipes = New System.Windows.Forms.Label
        LBL_Jcts = New System.Windows.Forms.Label
        LBL_PipeParams = New System.Windows.Forms.Label
        LBL_JctParams = New System.Windows.Forms.Label
        SuspendLayout()

        LBL_Scenarios.Text = "Scenarios"
        LBL_Scenarios.SetBounds(8, 4, 300, 16)
        TVW_Scenarios.CheckBoxes = True
        TVW_Scenarios.HideSelection = False
        TVW_Scenarios.SetBounds(8, 22, 300, 510)
        TVW_Scenarios.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left

        LBL_Pipes.Text = "Pipes"
        LBL_Pipes.SetBounds(316, 4, 220, 16)
        LST_Pipes.CheckOnClick = True
        LST_Pipes.SetBounds(316, 22, 220, 250)
        LBL_Jcts.Text = "Junctions"
        LBL_Jcts.SetBounds(316, 278, 220, 16)
        LST_Jcts.CheckOnClick = True
        LST_Jcts.SetBounds(316, 296, 220, 236)

        LBL_PipeParams.Text = "Pipe Data to Compare"
        LBL_PipeParams.SetBounds(544, 4, 220, 16)
        LST_PipeParams.CheckOnClick = True
        LST_PipeParams.SetBounds(544, 22, 220, 250)
        LBL_JctParams.Text = "Junction Data to Compare"
        LBL_JctParams.SetBounds(544, 278, 220, 16)
        LST_JctParams.CheckOnClick = True
        LST_JctParams.SetBounds(544, 296, 220, 236)

        Controls.AddRange(New System.Windows.Forms.Control() {LBL_Scenarios, TVW_Scenarios, LBL_Pipes, LST_Pipes, LBL_Jcts, LST_Jcts,
                                                               LBL_PipeParams, LST_PipeParams, LBL_JctParams, LST_JctParams})
        Name = "ScenarioCompareSelect_UC"
        Size = New System.Drawing.Size(1005, 545)
        ResumeLayout(False)
    End Sub

    Private Sub ScenarioCompareSelect_UC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DesignMode Then Exit Sub
        LoadScenarioTree()
        LoadObjectLists()
    End Sub

    ''' <summary>
    ''' Fills the tree with the scenarios under their parents; the current scenario is checked and
    ''' shown.
    ''' </summary>
    Private Sub LoadScenarioTree()
        Dim i As Integer
        Dim Added As Boolean
        Dim Done() As Boolean
        Dim Found() As System.Windows.Forms.TreeNode
        Dim Node As System.Windows.Forms.TreeNode

        TVW_Scenarios.Nodes.Clear()
        If ScenarioMgr Is Nothing Then Exit Sub
        ReDim Done(ScenarioMgr.NumScenarios)
        Do
            Added = False
            For i = 1 To ScenarioMgr.NumScenarios
                If Not Done(i) Then
                    With ScenarioMgr.Scenario(i)
                        If Len(.Parent) = 0 Then
                            Node = TVW_Scenarios.Nodes.Add(.FullPath, .Name)
                            Done(i) = True
                            Added = True
                        Else
                            Found = TVW_Scenarios.Nodes.Find(.Parent, True)
                            If Found.Length > 0 Then
                                Node = Found(0).Nodes.Add(.FullPath, .Name)
                                Done(i) = True
                                Added = True
                            End If
                        End If
                    End With
                End If
            Next i
        Loop While Added

        Found = TVW_Scenarios.Nodes.Find(ScenarioMgr.CurrentPathName, True)
        If Found.Length > 0 Then
            Found(0).Checked = True
            ExpandTreeViewAtNode(True, TVW_Scenarios, Found(0))
        End If
    End Sub

    ''' <summary>
    ''' Lists the pipes and junctions of the model and the data fields that can be compared.
    ''' </summary>
    Private Sub LoadObjectLists()
        Dim i As Integer

        LST_Pipes.Items.Clear()
        For i = 1 To MaxPipeIndex
            LST_Pipes.Items.Add(New ListItemTag(PipeObj(i).Number, PipeObj(i).Name, 0), False)
        Next i
        LST_Jcts.Items.Clear()
        For i = 1 To MaxJctIndex
            LST_Jcts.Items.Add(New ListItemTag(JctObj(i).Number, JctObj(i).Name, JctObj(i).JctType), False)
        Next i

        LST_PipeParams.Items.Clear()
        LST_JctParams.Items.Clear()
        For i = 1 To NumDataFieldsOffered
            LST_PipeParams.Items.Add("Field " & ToSTR(i), False)
            LST_JctParams.Items.Add("Field " & ToSTR(i), False)
        Next i
    End Sub

    ''' <summary>
    ''' Tag, name and (junctions) type of an object in the lists.
    ''' </summary>
    Private Class ListItemTag
        Friend Tag As Integer
        Friend ObjName As String
        Friend JctType As Integer
        Friend Sub New(ByVal NewTag As Integer, ByVal NewName As String, ByVal NewJctType As Integer)
            Tag = NewTag
            ObjName = NewName
            JctType = NewJctType
        End Sub
        Public Overrides Function ToString() As String
            Return ToSTR(Tag) & " - " & ObjName
        End Function
    End Class

    ''' <summary>
    ''' Number of checked scenarios under StartNode (the whole tree when Nothing).
    ''' </summary>
    Friend Function NumScenariosSelectedInTree(ByVal StartNode As System.Windows.Forms.TreeNode) As Integer
        Dim Count As Integer = 0
        Dim Nodes As System.Windows.Forms.TreeNodeCollection

        If StartNode Is Nothing Then
            Nodes = TVW_Scenarios.Nodes
        Else
            If StartNode.Checked Then Count = 1
            Nodes = StartNode.Nodes
        End If
        For Each Child As System.Windows.Forms.TreeNode In Nodes
            Count += NumScenariosSelectedInTree(Child)
        Next
        Return Count
    End Function

    ''' <summary>
    ''' Closes the tree under StartNode (the whole tree when Nothing) down to the nodes that show
    ''' the checked scenarios.
    ''' </summary>
    Friend Sub CollapseToSelectedNodes(ByVal StartNode As System.Windows.Forms.TreeNode)
        Dim Nodes As System.Windows.Forms.TreeNodeCollection

        If StartNode Is Nothing Then
            Nodes = TVW_Scenarios.Nodes
        Else
            Nodes = StartNode.Nodes
        End If
        For Each Child As System.Windows.Forms.TreeNode In Nodes
            If NumScenariosSelectedInTree(Child) - If(Child.Checked, 1, 0) > 0 Then
                Child.Expand()
                CollapseToSelectedNodes(Child)
            Else
                Child.Collapse()
            End If
        Next
    End Sub

    ''' <summary>
    ''' True when the scenarios compared are one line of descent (each checked scenario is an
    ''' ancestor or a descendant of every other).
    ''' </summary>
    Friend ReadOnly Property IsAncestorTypeComparison() As Boolean
        Get
            Dim i, j As Integer
            If ScenarioComparisonMode = ScenarioCompareMode.compareModeAncestors Then Return True
            If ScenariosToCompare.Count < 2 Then Return False
            For i = 0 To ScenariosToCompare.Count - 2
                For j = i + 1 To ScenariosToCompare.Count - 1
                    If Not (ScenarioMgr.IsScenarioADescendantOf(ScenariosToCompare(i).Item2, ScenariosToCompare(j).Item2) Or
                            ScenarioMgr.IsScenarioADescendantOf(ScenariosToCompare(j).Item2, ScenariosToCompare(i).Item2)) Then Return False
                Next j
            Next i
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Number of data fields chosen for pipes, junctions and general properties together.
    ''' </summary>
    Friend ReadOnly Property NumTotalParamsChosen() As Integer
        Get
            Dim Total As Integer = 0
            If PipesToShow.Count > 0 Then Total += PipeParametersToShow.Count
            If JctsToShow.Count > 0 Then Total += LST_JctParams.CheckedIndices.Count
            For Each ParamList As List(Of Integer) In GeneralParametersToShow.Values
                Total += ParamList.Count
            Next
            Return Total
        End Get
    End Property

    ''' <summary>
    ''' Gathers the checked scenarios (in tree order), pipes, junctions and data fields into the
    ''' comparison collections.
    ''' </summary>
    Friend Sub CompileAncestralDataSelectionCollections()
        Dim FieldList As List(Of Integer)

        ScenariosToCompare.Clear()
        AddCheckedScenarios(TVW_Scenarios.Nodes)

        PipesToShow.Clear()
        For Each Item As ListItemTag In LST_Pipes.CheckedItems
            PipesToShow.Add(Item.Tag)
        Next
        JctsToShow.Clear()
        For Each Item As ListItemTag In LST_Jcts.CheckedItems
            If Not JctsToShow.ContainsKey(Item.Tag) Then JctsToShow.Add(Item.Tag, Item.JctType)
        Next

        PipeParametersToShow.Clear()
        For Each Index As Integer In LST_PipeParams.CheckedIndices
            PipeParametersToShow.Add(Index + 1)
        Next
        JctParametersToShow.Clear()
        For Each JctType As Integer In JctsToShow.Values
            If Not JctParametersToShow.ContainsKey(JctType) Then
                FieldList = New List(Of Integer)
                For Each Index As Integer In LST_JctParams.CheckedIndices
                    FieldList.Add(Index + 1)
                Next
                JctParametersToShow.Add(JctType, FieldList)
            End If
        Next

        GeneralParametersToShow.Clear()
        For Each Header As GeneralPropertyHeaderEnum In [Enum].GetValues(GetType(GeneralPropertyHeaderEnum))
            GeneralParametersToShow.Add(Header, New List(Of Integer))
        Next
    End Sub

    Private Sub AddCheckedScenarios(ByVal Nodes As System.Windows.Forms.TreeNodeCollection)
        For Each Node As System.Windows.Forms.TreeNode In Nodes
            If Node.Checked Then ScenariosToCompare.Add(Tuple.Create(Node.Text, Node.Name))
            AddCheckedScenarios(Node.Nodes)
        Next
    End Sub

End Class
