''' <summary>
'''This object contains the data sets used for comparison of scenarios.
''' </summary>
''' <remarks>
'''Structure of object:
'''ScenarioData(string scenarios user friendly name vs array of object comparison data object) --ObjectComparisonData contains the string with the pre-analysis 
'''                                                            data points and an index to that string where each data point is stored
''' </remarks>
Friend Class ScenarioComparisonData
    Friend Class ObjectComparisonData
        ''' <summary>
        ''' Holds the scenario's raw data string for a pipe or junction, "DELETED" when the object
        ''' is absent from the scenario, or "N/A" for a general property group.
        ''' </summary>
        Friend FullDataString As String 'Full data string for the object
        ''' <summary>
        ''' A value is either the parameter value itself or a Tuple(Of String, Integer), where the
        ''' Integer is the key of the matching entry in the shared RawDataSets.
        ''' </summary>
        Friend IndexedData As Dictionary(Of Integer, Object) 'Holds any editable objects indexed by app numbers to the object value
        Private Pipe As CPipe
        Private Jct As CJctCommon

        ''' <summary>
        ''' Constructor for Pipe Objects
        ''' </summary>
        ''' <param name="PipeTag"></param>
        ''' <remarks></remarks>
        Friend Sub New(ByVal PipeTag As Integer, ByVal PipeParametersToShow As List(Of Integer), ByVal iScenario As Integer, ByVal RawDataSets As Dictionary(Of Integer, CRawDataSet))
            Dim iPipe As Integer

            'Get Data string from scenario
            iPipe = ScenarioMgr.Scenario(iScenario).FindObjIndexInScenarioList(ObjectTypeEnum.objPipe, PipeTag, 1)
            ' A negative index means the pipe is not in this scenario's list, so it gets a DELETED
            ' entry instead of values.
            If iPipe >= 0 Then 'PIpe still exists

                'Get Data string from scenario
                FullDataString = ScenarioMgr.Scenario(iScenario).ScenarioPipeListData(iPipe, True)

                'Initialize the indexed data object
                IndexedData = New Dictionary(Of Integer, Object)
                Pipe = New CPipe
                ' The flag is set before ParseData so it is already in effect while the string is
                ' parsed.
                Pipe.ThisIsATempObj = True
                Pipe.ParseData(FullDataString, appNumbers.appNumberCurrent, 0)
                'Grab data for each of the designated parameters in the given index listing
                For Each iAppNumber As Integer In PipeParametersToShow
                    Dim TempObjValue As Object = Pipe.GetMDParameterValue(iAppNumber, -1)
                    If TypeOf (TempObjValue) Is Tuple(Of String, CRawDataSet) Then
                        Dim TempTuple As Tuple(Of String, CRawDataSet) = TempObjValue
                        ' The data set is replaced by its key before the tuple is stored. With 3
                        ' sets already shared, this value becomes (label, 4) and the set is stored
                        ' under key 4. Both lines read Count + 1 before the set is added, so they
                        ' must stay in this order or the stored key is off by one.
                        IndexedData.Add(iAppNumber, Tuple.Create(TempTuple.Item1, RawDataSets.Count + 1))
                        RawDataSets.Add(RawDataSets.Count + 1, TempTuple.Item2)
                    Else
                        ' This throws if PipeParametersToShow lists the same app number twice.
                        IndexedData.Add(iAppNumber, TempObjValue)
                    End If
                Next
            Else 'pipe has been deleted from this scenario
                ' Pipe stays Nothing and IndexedData stays empty for a deleted pipe.
                FullDataString = "DELETED"
                IndexedData = New Dictionary(Of Integer, Object)
            End If

        End Sub
        Friend Sub New(ByVal JctTag As Integer, ByVal JctParametersToShow As Dictionary(Of JunctionTypeEnum, List(Of Integer)), ByVal iScenario As Integer, ByVal RawDataSets As Dictionary(Of Integer, CRawDataSet))
            Dim iJct As Integer
            Dim MDJctIndex As Integer
            Dim JctType As JunctionTypeEnum = -1
            'Get Data string from scenario
            iJct = ScenarioMgr.Scenario(iScenario).FindObjIndexInScenarioList(ObjectTypeEnum.objJCt, JctTag, 1)
            ' The junction type comes from JctObj, looked up by tag, and not from the scenario
            ' string. It is read only when the junction still exists in the scenario.
            MDJctIndex = JctIndexFromTag(JctTag)
            If iJct >= 0 Then 'Jct still exists

                'Get Data string from scenario
                FullDataString = ScenarioMgr.Scenario(iScenario).ScenarioJctListData(iJct, True)

                'Initialize the indexed data object
                IndexedData = New Dictionary(Of Integer, Object)

                JctType = JctObj(MDJctIndex).JctType
                Jct = New CJctCommon
                ' The type has to be set before ParseData so the string is parsed for the right
                ' junction kind.
                Jct.InitializeJctType(JctType)
                Jct.ThisIsATempObj = True

                Jct.ParseData(FullDataString, False, appNumbers.appNumberCurrent, 0, -1)

                'Grab data for each of the designated parameters in the given index listing
                For Each iAppNumber As Integer In JctParametersToShow(JctType)
                    Dim TempObjValue As Object = Jct.GetMDParameterValue(iAppNumber, JctType, -1)
                    If TypeOf (TempObjValue) Is Tuple(Of String, CRawDataSet) Then
                        Dim TempTuple As Tuple(Of String, CRawDataSet) = TempObjValue
                        ' Same keying as for pipes: the key is Count + 1, read before the set is
                        ' added.
                        IndexedData.Add(iAppNumber, Tuple.Create(TempTuple.Item1, RawDataSets.Count + 1))
                        RawDataSets.Add(RawDataSets.Count + 1, TempTuple.Item2)
                    Else
                        IndexedData.Add(iAppNumber, TempObjValue)
                    End If
                Next

            Else 'Jct has been deleted from this scenario
                FullDataString = "DELETED"
                IndexedData = New Dictionary(Of Integer, Object)
            End If
        End Sub

        ''' <summary>
        ''' Builds a single entry for one general property group. Values come from the scenario's
        ''' stored settings and not from an object data string.
        ''' </summary>
        Friend Sub New(ByVal GeneralPropertyGroup As ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum, ByVal GeneralParametersToShow As Dictionary(Of ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum, List(Of Integer)), ByVal iScenario As Integer, ByVal RawDataSets As Dictionary(Of Integer, CRawDataSet))
            ' This is declared outside the loop and has no Case Else. A group with no Case below
            ' keeps the previous app number's value, or Nothing on the first one.
            Dim TempObjValue As Object
            'Initialize the indexed data object
            IndexedData = New Dictionary(Of Integer, Object)
            ' This throws KeyNotFoundException if GeneralParametersToShow has no list for this
            ' group.
            For Each iAppNumber As Integer In GeneralParametersToShow(GeneralPropertyGroup)
                Select Case GeneralPropertyGroup
                    'We need to do some specail handling for the general properties groups because while the app numbers may be the same, they are often actually stored in different structures
                    Case ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.Modules
                        'Modules are a prime example where app number = index into the array
                        TempObjValue = ScenarioMgr.Scenario(iScenario).GetScenarioModuleStateValue(iAppNumber)
                    Case ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.FluidProperties
                        TempObjValue = ScenarioMgr.Scenario(iScenario).GetScenarioSysProps.GetSystemPropertyParameterValue(iAppNumber)
                    Case ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.PipeSectioning
                        'Sectioning have to be addressed per scenario
                        TempObjValue = ScenarioMgr.Scenario(iScenario).GetScenarioSectioningProps.GetSectioningParameterValue(iAppNumber, iScenario)
                    Case ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.TransientControl
                        ' The analysis type comes from the scenario's own stored type; every other
                        ' transient parameter is read from transient control.
                        If iAppNumber = TransientControlStyle.TransientControlParameterID.TransCtrlIDArtificialTransientSettings Then
                            TempObjValue = ScenarioMgr.Scenario(iScenario).GetScenarioTransientControl.GetTransientControlParameterValue(iAppNumber, 0)
                        ElseIf iAppNumber = TransientControlStyle.TransientControlParameterID.TransCtrlAnalysisType Then
                            'Reconstruct the transient calcs types
                            TempObjValue = ScenarioMgr.Scenario(iScenario).GetScenarioAnalysisType()
                        Else
                            TempObjValue = ScenarioMgr.Scenario(iScenario).GetScenarioTransientControl.GetTransientControlParameterValue(iAppNumber, 0)
                        End If
                    Case ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.SteadySolutionControl
                        TempObjValue = ScenarioMgr.Scenario(iScenario).GetScenarioSolutionControl.GetSolutionControlParameterValue(iAppNumber, False)
                    Case ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.EnvironmentalProperties
                        TempObjValue = ScenarioMgr.Scenario(iScenario).GetScenarioSysProps.GetSystemPropertyParameterValue(iAppNumber)
                    Case ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.Misc
                        TempObjValue = ScenarioMgr.Scenario(iScenario).GetScenarioSolutionControl.GetSolutionControlParameterValue(iAppNumber, False)
                End Select
                If TypeOf (TempObjValue) Is Tuple(Of String, CRawDataSet) Then
                    Dim TempTuple As Tuple(Of String, CRawDataSet) = TempObjValue
                    ' Same keying as for pipes: the key is Count + 1, read before the set is
                    ' added.
                    IndexedData.Add(iAppNumber, Tuple.Create(TempTuple.Item1, RawDataSets.Count + 1))
                    RawDataSets.Add(RawDataSets.Count + 1, TempTuple.Item2)
                Else
                    IndexedData.Add(iAppNumber, TempObjValue)
                End If
            Next

            'set full data string to N/A
            FullDataString = "N/A"
        End Sub
    End Class


    ''' <summary>
    ''' The constructor fills only pipes, junctions and seven general groups. GoalSeekControl,
    ''' Pulsation, Forces and Cost get no entry here.
    ''' </summary>
    Friend Enum ScenarioDataGroup
        scnDataPipes
        scnDataJcts
        Modules
        FluidProperties
        PipeSectioning
        TransientControl
        GoalSeekControl
        Pulsation
        Forces
        SteadySolutionControl
        EnvironmentalProperties
        Cost
        Misc
    End Enum

    'Contains the comparison data for each object for each scenario as well as the list of parameters to compare if displayed as a differences table
    'Upper key: Scenario ID
    'Inner most ditionary key: Object tag, Junction Type
    Friend ScenarioData As Dictionary(Of String, Dictionary(Of ScenarioDataGroup, Dictionary(Of Integer, ObjectComparisonData)))
    'Holds the data values for any parameters that are stored in data sets and not listed
    Friend RawDataSets As Dictionary(Of Integer, CRawDataSet)

    ''' <summary>
    ''' Creates a new scenario comparison data item
    ''' </summary>
    ''' <param name="ScenariosToCompare">list of Scenarios to include in the comparison: Item2=Scenario ID</param>
    ''' <param name="PipeParametersToShow"></param>
    ''' <param name="JctParametersToShow"></param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal ScenariosToCompare As List(Of Tuple(Of String, String)), ByVal PipeParametersToShow As List(Of Integer),
                   ByVal JctParametersToShow As Dictionary(Of JunctionTypeEnum, List(Of Integer)),
                   ByVal GeneralParametersToShow As Dictionary(Of ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum, List(Of Integer)),
                   ByVal PipesToShow As List(Of Integer), ByVal JctsToShow As SortedList(Of Integer, Integer))
        Dim iScenario As Integer 'Index to the scenario being processed
        ScenarioData = New Dictionary(Of String, Dictionary(Of ScenarioDataGroup, Dictionary(Of Integer, ObjectComparisonData)))
        ' This one store is shared by every object and scenario. Keys run 1..Count only while
        ' nothing is ever removed.
        RawDataSets = New Dictionary(Of Integer, CRawDataSet)
        ' A repeated scenario ID (Item2) makes ScenarioData.Add throw.
        For Each ScenarioID As Tuple(Of String, String) In ScenariosToCompare

            iScenario = ScenarioMgr.GetScenarioIndex(ScenarioID.Item2)
            ' Index 0 is treated as not found. A skipped scenario gets no key in ScenarioData, so
            ' readers must not assume every requested ID is present.
            If iScenario = 0 Then 'severe case where scenario hasn't been found (shouldn't happen), skip
                Continue For
            End If

            FORMMDI.displayStatus("Loading Data for Scenario: " & ScenarioMgr.Scenario(iScenario).FullPath)

            'Make sure we have the current pipe and jct lists
            ScenarioMgr.Scenario(iScenario).UpdatePipeJctTotalLists()

            'Initialize this scenario in the scenario data object
            ScenarioData.Add(ScenarioID.Item2, New Dictionary(Of ScenarioDataGroup, Dictionary(Of Integer, ObjectComparisonData)))

            'Now get Data for all the pre-analysis data points we've been told to compare (stored in a two deep list: Pipe# vs List(app numbers))
            'Add the item for the first object group (pipes)
            ScenarioData(ScenarioID.Item2).Add(ScenarioDataGroup.scnDataPipes, New Dictionary(Of Integer, ObjectComparisonData))

            'Use master list of pipes to show to guarantee we are showing all pipes in a fixed order regardless of scenario.
            For Each PipeTag As Integer In PipesToShow
                ' Every scenario gets the same pipe keys. A pipe missing from a scenario still
                ' gets a DELETED entry, which keeps the columns aligned. A repeated tag in
                ' PipesToShow throws.
                ScenarioData(ScenarioID.Item2)(ScenarioDataGroup.scnDataPipes).Add(PipeTag, New ObjectComparisonData(PipeTag, PipeParametersToShow, iScenario, RawDataSets))
            Next

            'Add the item for the second object group (Junctions)
            ScenarioData(ScenarioID.Item2).Add(ScenarioDataGroup.scnDataJcts, New Dictionary(Of Integer, ObjectComparisonData))

            'Loop through all computational junctions in the scenario and get its corresponding data for any data group on the form for which be report should output data
            For Each JctTag As Integer In JctsToShow.Keys
                ' Only the keys of JctsToShow are used, in ascending tag order; its values are
                ' ignored.
                ScenarioData(ScenarioID.Item2)(ScenarioDataGroup.scnDataJcts).Add(JctTag, New ObjectComparisonData(JctTag, JctParametersToShow, iScenario, RawDataSets))
            Next

            'Loop through all general data categories first and pick up their respective properties
            ScenarioData(ScenarioID.Item2).Add(ScenarioDataGroup.Modules, New Dictionary(Of Integer, ObjectComparisonData))
            ' Each general group holds a single entry under key 0.
            ScenarioData(ScenarioID.Item2)(ScenarioDataGroup.Modules).Add(0, New ObjectComparisonData(ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.Modules, GeneralParametersToShow, iScenario, RawDataSets))

            ScenarioData(ScenarioID.Item2).Add(ScenarioDataGroup.FluidProperties, New Dictionary(Of Integer, ObjectComparisonData))
            ScenarioData(ScenarioID.Item2)(ScenarioDataGroup.FluidProperties).Add(0, New ObjectComparisonData(ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.FluidProperties, GeneralParametersToShow, iScenario, RawDataSets))

            ScenarioData(ScenarioID.Item2).Add(ScenarioDataGroup.PipeSectioning, New Dictionary(Of Integer, ObjectComparisonData))
            ScenarioData(ScenarioID.Item2)(ScenarioDataGroup.PipeSectioning).Add(0, New ObjectComparisonData(ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.PipeSectioning, GeneralParametersToShow, iScenario, RawDataSets))

            ScenarioData(ScenarioID.Item2).Add(ScenarioDataGroup.TransientControl, New Dictionary(Of Integer, ObjectComparisonData))
            ScenarioData(ScenarioID.Item2)(ScenarioDataGroup.TransientControl).Add(0, New ObjectComparisonData(ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.TransientControl, GeneralParametersToShow, iScenario, RawDataSets))

            ScenarioData(ScenarioID.Item2).Add(ScenarioDataGroup.SteadySolutionControl, New Dictionary(Of Integer, ObjectComparisonData))
            ScenarioData(ScenarioID.Item2)(ScenarioDataGroup.SteadySolutionControl).Add(0, New ObjectComparisonData(ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.SteadySolutionControl, GeneralParametersToShow, iScenario, RawDataSets))

            ScenarioData(ScenarioID.Item2).Add(ScenarioDataGroup.EnvironmentalProperties, New Dictionary(Of Integer, ObjectComparisonData))
            ScenarioData(ScenarioID.Item2)(ScenarioDataGroup.EnvironmentalProperties).Add(0, New ObjectComparisonData(ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.EnvironmentalProperties, GeneralParametersToShow, iScenario, RawDataSets))

            ScenarioData(ScenarioID.Item2).Add(ScenarioDataGroup.Misc, New Dictionary(Of Integer, ObjectComparisonData))
            ScenarioData(ScenarioID.Item2)(ScenarioDataGroup.Misc).Add(0, New ObjectComparisonData(ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.Misc, GeneralParametersToShow, iScenario, RawDataSets))

        Next
    End Sub
End Class
