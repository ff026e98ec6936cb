' The program's help topics. A topic opens as the page of the same name in the help file
' (HelpFilePath), the way the viewer opens its pages.
Module HelpSource

    Public Enum HelpEnum
        None = -1
        NoHelp = -1
        helpNone = -1
        Bogus_Help_Topic = -1
        ' The help file's contents page, for messages that have no topic of their own.
        CurrentHelpID = -2
        Adding_Custom_Pipe_Materials_to_the_Material_Database = 0
        Annotations
        AppDesignReqs
        AutomaticallySelectedPipeSize
        AutomaticallySelectedPipeSizes
        BoundariesvsSizingReqs
        Caesar_Import
        CandidateSets
        Chempak_Data_Not_Found
        CommonSizeGroup
        costdb
        costreports
        Database_Manager
        DependentDesignCases
        DesignRequirement
        Editing_the_Component_Database
        ENGDB
        EPA_Import
        Global_Junction_Editing
        Importing_Excel_Data
        InitialRecurringCost
        Layers
        Layers_SettingsAnnotations
        Layers_SettingsColorMap
        Layers_SettingsDisplayTextControlJcts
        Layers_SettingsDisplayTextControlPipes
        Layers_SettingsDisplayTextObjects
        Layers_SettingsDrawings
        Layers_SettingsPipesAndJunctions
        Layers_SettingsScenarioComparison
        Layers_VisualReport
        ManageCandidateSets
        ManagingSizingCostDBs
        MonetaryCost
        MonetaryCostSizingObjective
        Multi_Condition_Events
        Objective
        PCF_Import
        PointAireSizing
        ScenarioManager
        Scenario_Comparison_Tool
        Scenario_Manager
        SearchAlgorithms
        SizeCostAssignments
        SizingMethod
        SizingObjective
        SizingOverview
        SizingPanelHelp
        SizingType
        Solution_Control
        System_Properties
        User_Interface
        Warnings
    End Enum

    Public Class HelpTopic
        Private ReadOnly mTopic As HelpEnum

        Public Sub New(ByVal Topic As HelpEnum)
            mTopic = Topic
        End Sub

        ' The page name in the help file, or Nothing when the topic has no page.
        Public ReadOnly Property PageName() As String
            Get
                If mTopic < 0 Then Return Nothing
                Return mTopic.ToString() & ".html"
            End Get
        End Property

        Public Sub OpenHelpFile()
            If mTopic = HelpEnum.None Then Exit Sub
            If PageName Is Nothing Then
                Help.ShowHelp(FORMMDI, HelpFilePath, HelpNavigator.TableOfContents)
            Else
                Help.ShowHelp(FORMMDI, HelpFilePath, HelpNavigator.Topic, PageName)
            End If
        End Sub
    End Class

    Public Class HelpTopicList
        Default Public ReadOnly Property Item(ByVal Topic As HelpEnum) As HelpTopic
            Get
                Return New HelpTopic(Topic)
            End Get
        End Property
    End Class

    Public ReadOnly AFTHelp As New HelpTopicList

End Module
