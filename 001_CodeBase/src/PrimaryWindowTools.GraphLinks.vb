' Builds the ribbon and menu entries that let the user color pipes by group or constraint set and
' open graphs straight from the workspace. Each loader reads the module's shared state (analysis
' type, selected graph parameters, output parameter tables, workspace groups) and adds bar buttons
' to a command list, attaching a shared click handler. Buttons carry their meaning in UserData and
' ImageIndex rather than in separate handlers, so each handler tells items apart by those values.
' The parameter helpers at the end filter and sort output parameter tables for the graph pickers
' and feed the junction loader.
Option Strict Off
Option Explicit On

Imports System.Collections
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Ribbon
Imports CodeBase.Graphics
Imports CodeBase.Model
Imports CodeBase.My
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports EGIS.ShapeFileLib
Imports Microsoft.VisualBasic
Imports Northwoods.Go
Imports Northwoods.Go.Layout


Partial Friend Module PrimaryWindowTools


#Region "  Ribbon Button Routines  "


  Private Sub SetWhatsNewButtonText()

    ' The application number picks the product name shown on the button; any number other than the
    ' four listed leaves the caption and text unchanged.
    Select Case GetAppNumber("")
      Case 1
        FORMMenus.tb_WhatsNew.Caption = "What's New In Fathom " & GetAppVersion("")
        FORMMenus.tb_WhatsNew.Text = "What's New In Fathom " & GetAppVersion("")
      Case 6
        FORMMenus.tb_WhatsNew.Caption = "What's New In Arrow " & GetAppVersion("")
        FORMMenus.tb_WhatsNew.Text = "What's New In Arrow " & GetAppVersion("")
      Case 9
        FORMMenus.tb_WhatsNew.Caption = "What's New In Impulse " & GetAppVersion("")
        FORMMenus.tb_WhatsNew.Text = "What's New In Impulse " & GetAppVersion("")
      Case 20
        FORMMenus.tb_WhatsNew.Caption = "What's New In xStream " & GetAppVersion("")
        FORMMenus.tb_WhatsNew.Text = "What's New In xStream " & GetAppVersion("")
    End Select

  End Sub


  Public Sub RefreshPipeColorsMenu()
    ' With neither optimization module enabled the menu is left exactly as it was, including any
    ' items from an earlier refresh.
    If APSEnabled = False And ANSEnabled = False Then Exit Sub

    FORMMenus.tb_Optimization_ColorLinks.CommandLinks.Clear()
    ' UserData encodes the color mode each button selects: 0 clears coloring, -1 colors all links,
    ' and a positive value is a workspace group index. The Clear entry is offered only while some
    ' mode is active.
    If WorkspacePipeLinkColorMode <> 0 Then
      Dim bar = New AFTBarButtonItem
      bar.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Clear")
      bar.UserData = 0
      RemoveHandler bar.ItemClick, AddressOf MDI_Form.MNU_OptimizationColorLinks
      AddHandler bar.ItemClick, AddressOf MDI_Form.MNU_OptimizationColorLinks
      FORMMenus.tb_Optimization_ColorLinks.CommandLinks.Add(bar)
    End If
    Dim barAll = New AFTBarButtonItem
    barAll.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "All")
    barAll.UserData = -1
    If WorkspacePipeLinkColorMode <> 0 Then barAll.Delimiter = True
    ' A mode of -1 means all links are colored, so only the All entry is checked in that case.
    If WorkspacePipeLinkColorMode = -1 Then barAll.Checked = True
    RemoveHandler barAll.ItemClick, AddressOf MDI_Form.MNU_OptimizationColorLinks
    AddHandler barAll.ItemClick, AddressOf MDI_Form.MNU_OptimizationColorLinks
    FORMMenus.tb_Optimization_ColorLinks.CommandLinks.Add(barAll)
    If WorkspacePipeLinkColorMode <> 0 Then barAll.Delimiter = True

    Dim NeedAdd = False
    Dim AddDelimiter = True
    ' Returning here still leaves the Clear and All entries already added, so the menu is never
    ' empty once the module check passes.
    If WkspGroups Is Nothing Then Exit Sub
    If WkspGroups.NumGroups <= 0 Then Exit Sub
    For i = 1 To WkspGroups.NumGroups
      ' Only common-size groups can drive link coloring. The group's position i goes into
      ' UserData, so with mode 3 the third group shows as checked if it is a common-size group.
      If WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
        NeedAdd = True
        Dim bar = New AFTBarButtonItem
        bar.Text = WkspGroups(i).GroupName
        bar.UserData = i
        If i = WorkspacePipeLinkColorMode Then bar.Checked = True
        RemoveHandler bar.ItemClick, AddressOf MDI_Form.MNU_OptimizationColorLinks
        AddHandler bar.ItemClick, AddressOf MDI_Form.MNU_OptimizationColorLinks
        FORMMenus.tb_Optimization_ColorLinks.CommandLinks.Add(bar)
        ' The separator is set on the first group button only, splitting the group list from the
        ' Clear and All entries above it.
        If AddDelimiter Then
          bar.Delimiter = True
          AddDelimiter = False
        End If
      End If
    Next
  End Sub
  Public Sub RefreshDRColorsMenu()
    ' Both exits come before the list is cleared, so when sizing is unused or there are no
    ' constraint sets, stale entries from an earlier refresh stay in the menu.
    If Optimization_Mod.IsAutomatedSizingUsedAny() = False Then Exit Sub
    If Optimization_Mod.PipeConstraints.NumConstraintSets <= 0 Then Exit Sub

    FORMMenus.tb_View_ColorDRs.CommandLinks.Clear()

    Dim NeedAdd = False
    ' Same encoding as the pipe color menu: 0 clears, and a positive value is a 1-based constraint
    ' set index matched against WorkspacePipeDRColorMode to set the check mark.
    If WorkspacePipeDRColorMode <> 0 Then
      NeedAdd = True
      Dim bar = New AFTBarButtonItem
      bar.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Clear")
      bar.UserData = 0
      RemoveHandler bar.ItemClick, AddressOf MDI_Form.MNU_ViewColorDR
      AddHandler bar.ItemClick, AddressOf MDI_Form.MNU_ViewColorDR
      FORMMenus.tb_View_ColorDRs.CommandLinks.Add(bar)
    End If

    Dim AddDelimiter = True
    For i = 1 To Optimization_Mod.PipeConstraints.NumConstraintSets
      Dim bar = New AFTBarButtonItem
      bar.Text = Optimization_Mod.PipeConstraints.ConstraintSet(i).SetName
      bar.UserData = i
      If i = WorkspacePipeDRColorMode Then bar.Checked = True
      RemoveHandler bar.ItemClick, AddressOf MDI_Form.MNU_ViewColorDR
      AddHandler bar.ItemClick, AddressOf MDI_Form.MNU_ViewColorDR
      FORMMenus.tb_View_ColorDRs.CommandLinks.Add(bar)
      If AddDelimiter Then
        bar.Delimiter = True
        AddDelimiter = False
      End If
    Next
  End Sub

  Friend Function IsPipeTransientOutputParameterValidForGraphFromWorkspace(ParamName As String) As Boolean

    ' Parameter names containing "Integrated" are rejected before any other test.
    If ParamName.Contains("Integrated") Then Return False

    Dim ValidToAdd As New List(Of String)
    For Each s As String In ValidToAdd
      If ParamName.Contains(s) Then Return True
    Next
    Return False

  End Function

  Friend Function GetSortedPipeProfileGraphParameters() As SortedList(Of String, Graphics.PipeProfileParameterInfo)

    ' The profile parameter table is reloaded on every call, so the result reflects its current
    ' contents.
    Call LoadPipeProfileParameters()
    Dim SortedParamList As New SortedList(Of String, Graphics.PipeProfileParameterInfo)
    For Each item In Graphics.PipeProfileParameters
      ' Entries are keyed and ordered by Description; two parameters with the same description
      ' make SortedList.Add throw an ArgumentException.
      SortedParamList.Add(item.Description, item)
    Next
    Return SortedParamList

  End Function

  Friend Function GetSortedGraphParameters(GraphType As Integer) As SortedList(Of String, OutputParameter)

    Dim OutputParams() As OutputParameter
    Select Case GraphType
      Case 1
        OutputParams = PipeTransOutputParams
      Case 2
        OutputParams = PipeTransOutputParams
    End Select

    Dim SortedParamList As New SortedList(Of String, OutputParameter)
    For Each item In OutputParams
      ' Empty slots and parameters with DisplayStatus -1 (hidden) are left out. The remaining ones
      ' are ordered by control name, and a repeated name throws on Add.
      If item Is Nothing Then Continue For
      If item.DisplayStatus = -1 Then Continue For
      SortedParamList.Add(item.OutputCtrlName, item)
    Next
    Return SortedParamList

  End Function

  Private Function CheckTransientPipeConditions(SpecialOption As Integer) As Boolean

    ' Maps a parameter's SpecialOptions code to whether it applies to the current transient setup.
    ' Codes 1, 3 and 8 need a cavitation model (CavitationModel > 0), codes 2 and 4 need none, 5
    ' follows partially full pipe support, 7 needs settling slurry mode, and 6 or any other code
    ' is never shown.
    Select Case SpecialOption
      Case 0
        CheckTransientPipeConditions = True
      Case 1
        CheckTransientPipeConditions = TransientControl.CavitationModel > 0
      Case 2
        CheckTransientPipeConditions = TransientControl.CavitationModel = 0
      Case 3
        CheckTransientPipeConditions = TransientControl.CavitationModel > 0
      Case 4
        CheckTransientPipeConditions = TransientControl.CavitationModel = 0
      Case 5
        CheckTransientPipeConditions = PipesSupportPartiallyFull
      Case 6
        CheckTransientPipeConditions = False
      Case 7
        CheckTransientPipeConditions = IsSettlingSlurryMode()
      Case 8
        CheckTransientPipeConditions = TransientControl.CavitationModel > 0
      Case Else
        CheckTransientPipeConditions = False
    End Select
  End Function

  Public Sub LoadGraphProfileLinks()
    If PipeProfileParameters Is Nothing Then LoadPipeProfileParameters()

    ' Water hammer transient runs get no profile graph links.
    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then Exit Sub

    ' Transient XTS runs use the transient profile selection and every other analysis type uses
    ' the steady one; each entry is a parameter ID, not a table index.
    Dim data = If(FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS, ComponentData.GraphParameters.Selected(GraphOptionsEnum.ProfileTransientPipe), ComponentData.GraphParameters.Selected(GraphOptionsEnum.ProfileSteadyPipe))

    For Each ID In data
      ' IDs with no matching profile parameter (negative index) are skipped rather than producing
      ' a button.
      Dim index = GetProfileParameterIndexByID(ID)
      If index < 0 Then Continue For

      Dim bar = New AFTBarButtonItem
      bar.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PipeProfileParameters(index).Description)
      ' ImageIndex is reused to carry the parameter's position in PipeProfileParameters, and
      ' UserData marks the click as a profile graph request. Buttons are appended, and the command
      ' list is not cleared here.
      bar.ImageIndex = index
      bar.UserData = GraphData_Form.formusageEnum.formusageGraphProfile

      RemoveHandler bar.ItemClick, AddressOf FORMMDI.GraphList.CreateGraphFromWorkspace
      AddHandler bar.ItemClick, AddressOf FORMMDI.GraphList.CreateGraphFromWorkspace

      FORMMDI.tb_gr_GFWProfile.CommandLinks.Add(bar)
    Next

  End Sub
  Public Sub LoadGraphTransientPipeLinks()
    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
      ' Here each selected entry is used directly as an index into PipeTransOutputParams.
      For Each Index In ComponentData.GraphParameters.Selected(GraphOptionsEnum.TransientPipe)
        Dim param = PipeTransOutputParams(Index)
        Dim SubItem As New AFTBarSubItem
        Dim item0 As AFTBarButtonItem
        Dim item1 As AFTBarButtonItem
        Dim item2 As AFTBarButtonItem

        ' Hidden parameters and those whose special option does not fit the current transient
        ' model get no menu entry.
        If param.DisplayStatus <> -1 And CheckTransientPipeConditions(param.SpecialOptions) Then
          SubItem.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_TRANS_INFO, param.OutputCtrlName)
          DirectCast(SubItem, BarItem).ImageIndex = Index
          SubItem.UserData = GraphData_Form.formusageEnum.formusageTransientWHPipeData

          ' The three station buttons share the same ImageIndex and UserData and differ only in
          ' their text.
          item0 = New AFTBarButtonItem
          item0.Text = "Inlet and Outlet"
          item0.UserData = GraphData_Form.formusageEnum.formusageTransientWHPipeData
          item0.ImageIndex = Index

          item1 = New AFTBarButtonItem
          item1.Text = "Inlet Only"
          item1.UserData = GraphData_Form.formusageEnum.formusageTransientWHPipeData
          item1.ImageIndex = Index

          item2 = New AFTBarButtonItem
          item2.Text = "Outlet Only"
          item2.UserData = GraphData_Form.formusageEnum.formusageTransientWHPipeData
          item2.ImageIndex = Index

          AddHandler item0.ItemClick, AddressOf FORMMDI.GraphList.CreateGraphFromWorkspace
          AddHandler item1.ItemClick, AddressOf FORMMDI.GraphList.CreateGraphFromWorkspace
          AddHandler item2.ItemClick, AddressOf FORMMDI.GraphList.CreateGraphFromWorkspace

          FORMMDI.tb_gr_GFWTransientPipe.CommandLinks.Add(SubItem)
          SubItem.CommandLinks.Add(item0)
          SubItem.CommandLinks.Add(item1)
          SubItem.CommandLinks.Add(item2)
        End If
        param = Nothing
      Next

    ElseIf FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
      ' XTS runs get a flat list with no inlet or outlet choice.
      Call LoadGraphTransientPipeLinksWithoutStations()
    End If

  End Sub
  Public Sub LoadGraphTransientPipeLinksWithoutStations()
    If FORMMDI.AnalysisType <> analysisTypeEnum.analysisTypeTransientWH And FORMMDI.AnalysisType <> analysisTypeEnum.analysisTypeTransientXTS Then Exit Sub

    For Each Index In ComponentData.GraphParameters.Selected(GraphOptionsEnum.TransientPipe)
      Dim param = PipeTransOutputParams(Index)
      Dim item As New AFTBarButtonItem

      If param.DisplayStatus <> -1 And CheckTransientPipeConditions(param.SpecialOptions) Then
        item.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_TRANS_INFO, param.OutputCtrlName)
        item.ImageIndex = Index
        ' UserData 100000 flags an XTS pipe graph, while water hammer runs keep the form usage
        ' value, letting the shared click handler tell the two apart.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
          item.UserData = 100000
        Else
          item.UserData = GraphData_Form.formusageEnum.formusageTransientWHPipeData
        End If

        AddHandler item.ItemClick, AddressOf FORMMDI.GraphList.CreateGraphFromWorkspace
        FORMMDI.tb_gr_GFWTransientPipe.CommandLinks.Add(item)
      End If
      param = Nothing
    Next

  End Sub
  Public Sub LoadGraphTransientJunctionLinks()

    Dim JctID As CJctCommon
    ' Only the first selected junction is used; with no junction selected JctID stays Nothing and
    ' nothing is added.
    If SelectedObjs.NumSelectedJcts > 0 Then JctID = JctObj(SelectedObjs.GetSelectedJcts(0))
    If JctID Is Nothing Then Exit Sub

    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
      ' The sorted list is built for this junction type's graph option, and the same option
      ' chooses which saved selections are walked below.
      Dim JctList = GetSortedJctParameters(JctTypeToGraphOptions(JctID.JctType), True)

      For Each Index In ComponentData.GraphParameters.Selected(JctTypeToGraphOptions(JctID.JctType))
        ' Selected IDs are converted to a position in the name-sorted list. IDs that are not found
        ' give a negative position and are skipped, so stale selections just disappear from the
        ' menu.
        Dim param_Index = JctIDToIndex(JctList, Index)
        If param_Index < 0 Then Continue For
        Dim param = JctList.Values(param_Index)
        Dim item As New AFTBarButtonItem
        item.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TRANS_INFO, param.OutputCtrlName)
        item.ImageIndex = Index
        ' The junction type is folded into UserData above a base of 110000; for example a junction
        ' type of 5 gives 110005.
        item.UserData = 110000 + JctID.JctType
        AddHandler item.ItemClick, AddressOf FORMMDI.GraphList.CreateGraphFromWorkspace
        FORMMDI.tb_gr_GFWTransientJunction.CommandLinks.Add(item)
        param = Nothing
      Next
    End If

  End Sub

  Friend Function GetSortedJctParameters(Selection As Integer, Optional GetAllValidOther As Boolean = False) As SortedList(Of String, OutputParameter)
    Dim SortedParamList As New SortedList(Of String, OutputParameter)
    Dim ValidParams() As OutputParameter
    ' Both branches fetch the same filtered table and keep parameters with DisplayStatus of 0 or
    ' more, sorted by control name. A repeated control name makes Add throw.
    If Selection <> GraphOptionsEnum.TransientCommonJct Then
      Dim JctCheck = New Tuple(Of JunctionTypeEnum, Integer)(JunctionTypeEnum.CHECK_VALVE, GraphOptionsEnum.TransientCheckValve)
      Dim JctControl = New Tuple(Of JunctionTypeEnum, Integer)(JunctionTypeEnum.CONTROL_VALVE, GraphOptionsEnum.TransientControlValve)
      Dim JctRelief = New Tuple(Of JunctionTypeEnum, Integer)(JunctionTypeEnum.RELIEF_VALVE, GraphOptionsEnum.TransientReliefValve)
      Dim JctValve = New Tuple(Of JunctionTypeEnum, Integer)(JunctionTypeEnum.VALVE, GraphOptionsEnum.TransientValve)
      Dim JctPump = New Tuple(Of JunctionTypeEnum, Integer)(JunctionTypeEnum.PUMP, GraphOptionsEnum.TransientCompressorFan)
      Dim JctTank = New Tuple(Of JunctionTypeEnum, Integer)(JunctionTypeEnum.TANK, GraphOptionsEnum.TransientTank)
      Dim JctHeatExch = New Tuple(Of JunctionTypeEnum, Integer)(JunctionTypeEnum.HEAT_EXCH, GraphOptionsEnum.TransientHex)
      Dim List = New List(Of Tuple(Of JunctionTypeEnum, Integer))({JctCheck, JctPump, JctControl, JctHeatExch, JctRelief, JctTank, JctValve})
      Dim JunctionType As Integer
      For Each Item In List
        If Item.Item2 = Selection Then
          JunctionType = Item.Item1
          Exit For
        End If
      Next
      ValidParams = GetXTSParams(Selection)
      For Each param In ValidParams
        If param Is Nothing Then Continue For
        If param.DisplayStatus >= 0 Then SortedParamList.Add(param.OutputCtrlName, param)
      Next
    Else
      ValidParams = GetXTSParams(Selection)
      For Each param In ValidParams
        If param Is Nothing Then Continue For
        If param.DisplayStatus >= 0 Then SortedParamList.Add(param.OutputCtrlName, param)
      Next
    End If
    Return SortedParamList
  End Function
  ''' <summary>
  ''' Returns the transient output parameters that can be graphed for a junction category. Text-only
  ''' parameters and those not archived (ArchiveTransient of 0 or less) are always dropped.
  ''' </summary>
  Friend Function GetXTSParams(Selection As GraphOptionsEnum, Optional DefaultsOnly As Boolean = False) As OutputParameter()
    Dim ValidParams() As OutputParameter
    Dim NumParams As Integer
    Dim ParamCount As Integer
    Select Case Selection
      Case GraphOptionsEnum.TransientCommonJct
        NumParams = 69
        ' ReDim makes slots 0 through NumParams. Matches are packed from slot 1, so slot 0 and
        ' every slot past ParamCount stay Nothing. For example, if 10 of the 16 tank parameters
        ' pass, slots 1 to 10 are filled and slots 0 and 11 to 16 are empty, which is why callers
        ' skip Nothing entries.
        ReDim ValidParams(NumParams)
        ParamCount = 0
        For i = 1 To NumParams
          Select Case JctTransOutputParams(i).ID
            ' These three common junction outputs are never offered for graphing, whatever their
            ' flags.
            Case JctOutputTransEnum.SpecicDischarge, JctOutputTransEnum.HydWorkMotor, JctOutputTransEnum.ElecPowerMotor
              Continue For
          End Select
          If JctTransOutputParams(i).TextOnlyOutput = True Or JctTransOutputParams(i).ArchiveTransient <= 0 Then Continue For
          ParamCount += 1
          ValidParams(ParamCount) = JctTransOutputParams(i)
        Next  'i
      Case GraphOptionsEnum.TransientCompressorFan
        NumParams = 55
        ReDim ValidParams(NumParams)
        ParamCount = 0
        For i = 1 To NumParams
          If (PumpTransSumOutputParams(i).TextOnlyOutput = True) Or (PumpTransSumOutputParams(i).ArchiveTransient <= 0) Then Continue For
          ParamCount += 1
          ValidParams(ParamCount) = PumpTransSumOutputParams(i)
        Next  'i
      Case GraphOptionsEnum.TransientCheckValve, GraphOptionsEnum.TransientControlValve, GraphOptionsEnum.TransientReliefValve, GraphOptionsEnum.TransientValve
        NumParams = 26
        ReDim ValidParams(NumParams)
        ParamCount = 0
        For i = 1 To NumParams
          If (ValveTransSumOutputParams(i).TextOnlyOutput = True) Or (ValveTransSumOutputParams(i).ArchiveTransient <= 0) Then Continue For
          ParamCount += 1
          ValidParams(ParamCount) = ValveTransSumOutputParams(i)
        Next  'i
      Case GraphOptionsEnum.TransientHex
        NumParams = 22
        ReDim ValidParams(NumParams)
        ParamCount = 0
        For i = 1 To NumParams
          Select Case HexTransSumOutputParams(i).ID
            ' These heat exchanger outputs are offered only when heat transfer is modeled; the
            ' others in the table pass through this check.
            Case HexTransientOutputEnum.TotalOperCost,
               HexTransientOutputEnum.ColdPressureDrop,
               HexTransientOutputEnum.AvgColdVelocity,
               HexTransientOutputEnum.HotPressureDrop,
               HexTransientOutputEnum.PipeReynoldsNo,
               HexTransientOutputEnum.BoilingErosion,
               HexTransientOutputEnum.BoilingNumber
              If IsHeatTransferModeled() = False Then Continue For
          End Select
          If (HexTransSumOutputParams(i).TextOnlyOutput = True) Or (HexTransSumOutputParams(i).ArchiveTransient <= 0) Then Continue For
          ParamCount += 1
          ValidParams(ParamCount) = HexTransSumOutputParams(i)
        Next  'i
      Case GraphOptionsEnum.TransientTank
        NumParams = 16
        ReDim ValidParams(NumParams)
        ParamCount = 0
        For i = 1 To NumParams
          If (TankTransSumOutputParams(i).TextOnlyOutput = True) Or (TankTransSumOutputParams(i).ArchiveTransient <= 0) Then Continue For
          ParamCount += 1
          ValidParams(ParamCount) = TankTransSumOutputParams(i)
        Next  'i
    End Select

    ' With DefaultsOnly the result is a compact zero-based array of parameters with AppDefault
    ' above 0, with no empty slots. Without it, callers get the padded 1-based array built above.
    If DefaultsOnly = True Then
      Dim defParams As New List(Of OutputParameter)
      For Each param In ValidParams
        If param Is Nothing Then Continue For
        If param.AppDefault > 0 Then defParams.Add(param)
      Next
      Return defParams.ToArray
    End If

    Return ValidParams
  End Function

#End Region

End Module
