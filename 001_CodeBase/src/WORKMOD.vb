' Shared editing state and helper routines that work on the global pipe, junction and annotation
' arrays and on the scenario tree. CheckAllDefined and CanJctBeMorphed inspect model and scenario
' data and report a status. BuildClipString turns the current selection into a text block of
' counted sections. The selection region keeps a private snapshot of selected indices plus the
' object numbers they had when saved: SaveSelectedItems fills it, and ReloadPreviousSelection
' swaps it with the live selection, finding shifted objects again by number. The remaining
' routines recolor linkable pipes and set the custom-zoom menu caption for the workspace and the
' visual report.
Option Compare Text
Option Explicit On

Partial Module WORKMOD
  Public JunctionImages As New RENVEVIAJunctionImages

#Region "BoundaryLimits"
  Public LastCopySelectionBounds As New RENVEVIABounds
  Public ClipStringBounds As New RENVEVIABounds
  Public DisableMouseWheel As Boolean = False
#End Region

  Public LastJunctionIndex As Integer = 0
  Public MoveCounter As Integer = 0

  Public Function GetRotation(ByVal rotation As Integer) As Integer
    GetRotation = rotation
  End Function

  Public Function SetRotation(ByVal rotation As Integer) As Integer
    SetRotation = rotation
  End Function

  ''' <summary>
  ''' Each pipe and junction is checked in turn, and the model counts as defined only when every
  ''' check returns True. The loops never exit early, so every object's own check always runs. An
  ''' empty model (no pipes and no junctions) returns False.
  ''' </summary>
  Public Function CheckAllDefined(Optional ByRef SetCheckList As Boolean = False) As Boolean
    '-----------------------------------------------------------------------------------------------
    'checks to make sure each object in the model is defined. Returns false if any item is not defined.
    'SetCheckList indicates whether to update the "model is defined" status
    '-----------------------------------------------------------------------------------------------

    Dim i As Integer
    Dim p_i, j_i As Integer
    Dim pResult, j_Result As Boolean
    Dim ModelDefined, pDefined, jDefined As Boolean
    Dim oldstatecheck As Boolean
    Dim OldModelDefined As Boolean

    ' The toggle is switched off only while the per-object checks run, and its prior state is put
    ' back afterwards. Any new early exit between here and the restore would leave the toggle off.
    oldstatecheck = FORMMenus.tb_View_ShowObjectStatus.Pressed
    FORMMenus.tb_View_ShowObjectStatus.Pressed = False 'turn off defined status dialog

    ' With MaxPipeIndex = 0 and MaxJctIndex = 0 the sum is 0, so the result starts False and stays
    ' False.
    If (MaxPipeIndex + MaxJctIndex > 0) Then
      ModelDefined = True
    Else
      ModelDefined = False
    End If
    ' The prior status is read before any checks so that SetModelDefinedStatus is called only when
    ' the status actually changes.
    OldModelDefined = FORMMDI(3)
    For p_i = 1 To MaxPipeIndex
      pDefined = False
      pResult = PipeObj(p_i).IsPipeDefined(pDefined)
      If pResult = False Then
        ModelDefined = False
      End If
    Next

    For j_i = 1 To MaxJctIndex
      jDefined = False
      j_Result = JctObj(j_i).IsJctDefined(jDefined, False)
      If j_Result = False Then
        ModelDefined = False
      End If
    Next j_i

    FORMMenus.tb_View_ShowObjectStatus.Pressed = oldstatecheck 'reset defined status dialog

    If (SetCheckList = True) Then
      If OldModelDefined <> ModelDefined Then
        Call COMPDATA.SetModelDefinedStatus(0, ModelDefined)
      End If
    End If

    CheckAllDefined = ModelDefined
  End Function

  ''' <summary>
  ''' Junctions are matched in scenario data by their Number, not by their array index. The function
  ''' can raise a message box, so it expects an interactive session.
  ''' </summary>
  Public Function CanJctBeMorphed(ByRef JctIndex As Integer) As Integer
    '-----------------------------------------------------------------------------------------------
    'checks if the junction specified by the given index can be morphed
    'returns: 0 = cannot be morphed because descendant scenario data 
    '         1 = can be morphed because there is no ancestor or child data
    '         2 = can be morphed but any ancestor data link is destroyed
    '-----------------------------------------------------------------------------------------------

    Dim AncestorResponse As Integer
    Dim ChildFlag, ChildDataFlag, AncestorFlag As Boolean
    Dim JctNum As Integer
    Dim DataFlag, ReadError As Integer
    Dim DataString As String
    Dim TempString As String
    Dim CurrScenarioIndex As String
    Dim SPos, AncestorScenarioIndex, ScenarioIndex As Integer
    Dim DependentJctIndex As Integer
    Dim MsgString As String

    ' In EXE_Mode any runtime error in this function is skipped rather than raised.
    If EXE_Mode Then On Error Resume Next

    JctNum = JctObj(JctIndex).Number
    AncestorFlag = False
    ChildDataFlag = False
    ChildFlag = False

    'get the path of the current scenario
    SPos = 1
    ' The parent path is split on forward slashes, and each segment is appended to TempString to
    ' build deeper ancestor paths from the root. For a parent "A/B/C" the loop looks up "A", then
    ' "A" & sep & "B", then "A" & sep & "B" & sep & "C". It stops at the first ancestor holding
    ' data for this junction, at the first path that cannot be found, or when the string runs out
    ' (ReadError nonzero).
    DataString = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).Parent
    Call READMOD.GetStringData(DataString, SPos, GlobalMod.sepTypeEnum.septypeForwardSlash, CurrScenarioIndex, ReadError, True)
    TempString = CurrScenarioIndex
    Do While ReadError = 0
      'if we cannot find the next folder along the path-> exit loop
      AncestorScenarioIndex = ScenarioMgr.GetScenarioIndex(TempString)
      If AncestorScenarioIndex = 0 Then Exit Do

      'check whether the ancestor scenario holds data for this junction
      With ScenarioMgr.Scenario(AncestorScenarioIndex)
        DependentJctIndex = .FindScenarioArrayIndex(1, JctNum, 0)
        If DependentJctIndex > 0 Then
          AncestorFlag = True
          Exit Do
        End If
      End With

      Call READMOD.GetStringData(DataString, SPos, GlobalMod.sepTypeEnum.septypeForwardSlash, CurrScenarioIndex, ReadError, True)
      TempString = (TempString & ScenarioMgr.ScenarioPathSeparator & CurrScenarioIndex)

    Loop

    ' Any descendant of the current scenario sets ChildFlag, even when it holds no data for this
    ' junction. The scan stops at the first descendant that does hold such data.
    For ScenarioIndex = 1 To ScenarioMgr.NumScenarios
      If ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario(ScenarioIndex).FullPath, ScenarioMgr.CurrentPathName) Then
        ChildFlag = True
        With ScenarioMgr.Scenario(ScenarioIndex)
          DependentJctIndex = .FindScenarioArrayIndex(1, JctNum, 0)
          If DependentJctIndex > 0 Then
            ChildDataFlag = True
            Exit For
          End If
        End With
      End If
    Next

    ' The flags map to a result as follows. No ancestor data and no child data gives 1, whether or
    ' not descendants exist. Ancestor data with no descendants at all gives 2, or 0 if the user
    ' cancels. Every other case gives 0 with a message, including ancestor data with descendants
    ' that hold none.
    AncestorResponse = 0
    If (AncestorFlag = False) And (ChildDataFlag = False) Then
      'no ancestor or child ("dependent") scenarios contain resp junction
      AncestorResponse = 1
    ElseIf (AncestorFlag = True) And (ChildFlag = False) Then
      'ancestor has junction data but no children have dependent upon it. In this case
      'warn the user that the morphing will destroy the inheritance pointer
      'for this particular junction
      AncestorResponse = 2
      MsgString = "This junction has data in an ancestor scenario. If you continue with the morphing this junction will be permanently disconnected from any ancestor."
      MsgString = (MsgString & vbCrLf & vbCrLf & "Do you want to continue with the morph?")

      ' DefaultButton2 makes Cancel the default, so pressing Enter keeps the link and returns 0.
      DataFlag = MsgBox(MsgString, vbQuestion + vbOKCancel Or MsgBoxStyle.DefaultButton2, GlobalMod.AFTAppName)
      If DataFlag = vbCancel Then
        AncestorResponse = 0
      End If
    Else
      'do not permit morphing of inheriting or children junctions
      MsgString = "This junction cannot be morphed because dependent child scenarios exist."
      Call ShowMessage(MsgString, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxButtons.OK, -1)
    End If

    CanJctBeMorphed = AncestorResponse

  End Function

  ''' <summary>
  ''' The output is a sequence of sections: a count line, then one BuildData line per item, for
  ''' junctions, pipes, annotations and then raw data sets. Items follow the order of the selection
  ''' arrays.
  ''' </summary>
  Private Sub BuildClipString(ByRef ClipString As String, ByRef ErrorFlag As Integer)
    '-----------------------------------------------------------------------------------------------
    'builds a string consisting of all the selected junctions and pipes that will be used as the body of a paste function
    '-----------------------------------------------------------------------------------------------

    Dim JctIndex As Integer
    Dim AnnotIndex As Integer
    Dim PipeIndex As Integer
    Dim ScenarioIndex As Integer
    Dim DSetIndex As Integer
    Dim JDataNeeded As Boolean
    Dim DataSetString As String
    Dim i As Integer
    Dim NumDSets As Integer
    Dim TString As String
    Dim NextIndex As Integer

    ' Str puts a leading space before a non-negative number, so three junctions give
    ' "NumberOfJunctions= 3".
    ClipString = "NumberOfJunctions=" & Str(NumberSelectedJunctions) & vbCrLf

    For NextIndex = 1 To NumberSelectedJunctions
      JctIndex = SelectJctArray(NextIndex)
      ClipString = ClipString & JctObj(JctIndex).BuildData(False) & vbCrLf
    Next NextIndex

    ClipString = ClipString & "NumberOfPipes=" & Str(NumberSelectedPipes) & vbCrLf
    For NextIndex = 1 To NumberSelectedPipes
      PipeIndex = SelectPipeArray(NextIndex)
      ClipString = ClipString & PipeObj(PipeIndex).BuildData & vbCrLf
    Next NextIndex

    ClipString = ClipString & "NumberOfAnnotations=" & Str(NumberSelectedAnnotations) & vbCrLf
    For NextIndex = 1 To NumberSelectedAnnotations
      AnnotIndex = SelectAnnotationArray(NextIndex)
      ClipString = ClipString & AnnotationMgr.Annotation(AnnotIndex).BuildData & vbCrLf
    Next NextIndex

    'Finally collect the raw data files that match the selected junctions
    NumDSets = 0
    DataSetString = ""
    For NextIndex = 1 To NumberSelectedJunctions
      JctIndex = SelectJctArray(NextIndex)
      With JctObj(JctIndex)
        If (.JctType = 17) Then
          'if a pump, then look at its configurations
          With .JPump
            For ScenarioIndex = 1 To .NumConfigs
              If (Not EmptyString(.PumpConfig(ScenarioIndex).RawDataFileName)) Then
                DSetIndex = RawDataManager.GetDataSetIndex(.PumpConfig(ScenarioIndex).RawDataFileName)
                If (DSetIndex > 0) Then
                  NumDSets = NumDSets + 1
                  ' The first set is stored with no leading line break, and each later one is
                  ' joined with vbCrLf. The pasted block therefore has no blank line between sets.
                  If (NumDSets = 1) Then
                    DataSetString = RawDataManager.RawDataSet(DSetIndex).BuildDataSetData(True)
                  Else
                    DataSetString = DataSetString & vbCrLf & RawDataManager.RawDataSet(DSetIndex).BuildDataSetData(True)
                  End If
                End If
              End If
            Next
          End With

        Else

          If (Not EmptyString(.RawDataFileName)) Then
            DSetIndex = RawDataManager.GetDataSetIndex(.RawDataFileName)
            If (DSetIndex > 0) Then
              NumDSets = NumDSets + 1
              ' Same accumulation as the pump branch: NumDSets counts only sets that resolved to a
              ' positive index.
              If (NumDSets = 1) Then
                DataSetString = RawDataManager.RawDataSet(DSetIndex).BuildDataSetData(True)
              Else
                DataSetString = DataSetString & vbCrLf & RawDataManager.RawDataSet(DSetIndex).BuildDataSetData(True)
              End If
            End If
          End If
        End If
      End With
    Next NextIndex


    ' The count line is always written, even when it is zero. The data block follows only when at
    ' least one set was found.
    ClipString = ClipString & "NumberOfRawDataSets=" & Str(NumDSets) & vbCrLf
    If (NumDSets > 0) Then
      ClipString = ClipString & DataSetString & vbCrLf
    End If

    ' ErrorFlag is set to 0 on every path.
    ErrorFlag = 0
  End Sub

  Public Sub CheckSmallAnnotations(ByRef AnnotIndex As Integer)

    Dim MinSize As Single

    MinSize = MinPipeLength() * 2

  End Sub

#Region "SelectionLists"
  ''' <summary>
  ''' The saved arrays are 1-based (element 0 is unused) and hold entries up to the matching
  ''' NumSaved count. The pipe and junction tag arrays run parallel to the index arrays and hold
  ''' each object's Number when it was saved. Annotations have no tag array.
  ''' </summary>
  Private NumSavedSelectedPipes As Integer
  Private NumSavedSelectedJunctions As Integer
  Private NumSavedSelectedAnnotations As Integer
  Private SavedSelectPipeArray() As Integer
  Private SavedSelectJctArray() As Integer
  Private SavedSelectAnnotationArray() As Integer
  Private SavedSelectPipeTagArray() As Integer
  Private SavedSelectJctTagArray() As Integer

  ''' <summary>
  ''' Only the counts are reset. The arrays keep their contents, but every loop that reads them
  ''' stops at the counts, so the stale entries are never used.
  ''' </summary>
  Public Sub ClearAllSavedSelectedItems()
    NumSavedSelectedPipes = 0
    NumSavedSelectedJunctions = 0
    NumSavedSelectedAnnotations = 0

  End Sub

  Public Function IsThereSavedSelections() As Boolean

    If (NumSavedSelectedPipes + NumSavedSelectedJunctions + NumSavedSelectedAnnotations) > 0 Then
      IsThereSavedSelections = True
    Else
      IsThereSavedSelections = False
    End If

  End Function

  ''' <summary>
  ''' Passing True makes the restore a swap, so calling this twice returns to the original
  ''' selection.
  ''' </summary>
  Public Sub ReloadPreviousSelection()

    Call RestoreSavedSelectedItems(True)

  End Sub

  ''' <summary>
  ''' With SwapSettings False, the saved set replaces the live selection and the saved set is then
  ''' emptied. With True, the two sets trade places.
  ''' </summary>
  Private Sub RestoreSavedSelectedItems(Optional ByRef SwapSettings As Boolean = False)
    '--------------------------------------------------------------------------
    'Saves all the currently selected items and resets the selected items to the last saved items
    '-----------------------------------------------------------------------------------------------

    Dim PipeIndex As Integer
    Dim JctIndex As Integer
    Dim AnnotIndex As Integer
    Dim NextEntry As Integer
    Dim NumCurrPipes, NumCurrJcts, NumCurrAnnotations As Integer
    Dim CurrPipeSelectArray() As Integer
    Dim CurrJctSelectArray() As Integer
    Dim CurrAnnotationSelectArray() As Integer

    If EXE_Mode Then On Error Resume Next

    'Clear the current selection
    If (NumSavedSelectedPipes + NumSavedSelectedJunctions + NumSavedSelectedAnnotations) = 0 Then Exit Sub

    ' This point is reached only when something was saved, because the exit above leaves the live
    ' selection untouched otherwise. Each currently selected object is then deselected.
    For NextEntry = 1 To NumberSelectedPipes
      PipeObj(SelectPipeArray(NextEntry)).Selected = False
    Next

    For NextEntry = 1 To NumberSelectedJunctions
      JctObj(SelectJctArray(NextEntry)).Selected = False
    Next

    With AnnotationMgr
      For NextEntry = 1 To NumberSelectedAnnotations
        .Annotation(SelectAnnotationArray(NextEntry)).Selected = False
      Next
    End With

    ' The live selection must be copied here, before the ReDim calls below, because ReDim without
    ' Preserve throws away the old contents of the selection arrays.
    If SwapSettings = True Then
      'save current selection and restore the previously saved selection
      If (NumberSelectedPipes + NumberSelectedJunctions + NumberSelectedAnnotations) > 0 Then
        'store the current state
        NumCurrPipes = NumberSelectedPipes
        ' ReDim(n) creates elements 0 to n, which fits the 1-based use here.
        ReDim CurrPipeSelectArray(NumCurrPipes)
        For NextEntry = 1 To NumCurrPipes
          CurrPipeSelectArray(NextEntry) = SelectPipeArray(NextEntry)
        Next
        NumCurrJcts = NumberSelectedJunctions
        ReDim CurrJctSelectArray(NumCurrJcts)
        For NextEntry = 1 To NumCurrJcts
          CurrJctSelectArray(NextEntry) = SelectJctArray(NextEntry)
        Next
        NumCurrAnnotations = NumberSelectedAnnotations
        ReDim CurrAnnotationSelectArray(NumCurrAnnotations)
        For NextEntry = 1 To NumCurrAnnotations
          CurrAnnotationSelectArray(NextEntry) = SelectAnnotationArray(NextEntry)
        Next

      End If
    End If

    'Now repopulate the selection array with the saved items
    NumberSelectedPipes = 0
    If NumSavedSelectedPipes > 0 Then
      ' When nothing is saved, a one-element array is still allocated, so the selection array
      ' always exists.
      ReDim SelectPipeArray(NumSavedSelectedPipes)
    Else
      ReDim SelectPipeArray(1)
    End If

    For NextEntry = 1 To NumSavedSelectedPipes
      ' A saved index outside 1..MaxPipeIndex is dropped without a tag lookup.
      If (SavedSelectPipeArray(NextEntry) > 0) And (SavedSelectPipeArray(NextEntry) <= MaxPipeIndex) Then
        'check that the saved tag matches that of the pipe index data
        If PipeObj(SavedSelectPipeArray(NextEntry)).Number <> SavedSelectPipeTagArray(NextEntry) Then
          SavedSelectPipeArray(NextEntry) = PipeIndexFromTag(SavedSelectPipeTagArray(NextEntry))
        End If

        If SavedSelectPipeArray(NextEntry) > 0 Then
          NumberSelectedPipes = NumberSelectedPipes + 1
          SelectPipeArray(NumberSelectedPipes) = SavedSelectPipeArray(NextEntry)
        End If
      End If
    Next
    NumberSelectedJunctions = 0
    If NumSavedSelectedJunctions > 0 Then
      ReDim SelectJctArray(NumSavedSelectedJunctions)
    Else
      ReDim SelectJctArray(1)
    End If
    For NextEntry = 1 To NumSavedSelectedJunctions
      ' Junctions follow the same range check and tag re-resolution as pipes above.
      If (SavedSelectJctArray(NextEntry) > 0) And (SavedSelectJctArray(NextEntry) <= MaxJctIndex) Then
        'check the tag matches that of the junction index data
        If JctObj(SavedSelectJctArray(NextEntry)).Number <> SavedSelectJctTagArray(NextEntry) Then
          SavedSelectJctArray(NextEntry) = JctIndexFromTag(SavedSelectJctTagArray(NextEntry))
        End If

        If SavedSelectJctArray(NextEntry) > 0 Then
          NumberSelectedJunctions = NumberSelectedJunctions + 1
          SelectJctArray(NumberSelectedJunctions) = SavedSelectJctArray(NextEntry)
        End If
      End If
    Next
    NumberSelectedAnnotations = 0
    ' Annotations are only range-checked against NumAnnotations, since they have no tag to check.
    ReDim SelectAnnotationArray(NumSavedSelectedAnnotations)
    For NextEntry = 1 To NumSavedSelectedAnnotations
      If (SavedSelectAnnotationArray(NextEntry) > 0) And (SavedSelectAnnotationArray(NextEntry) <= AnnotationMgr.NumAnnotations) Then
        NumberSelectedAnnotations = NumberSelectedAnnotations + 1
        SelectAnnotationArray(NumberSelectedAnnotations) = SavedSelectAnnotationArray(NextEntry)
      End If
    Next

    ' In a swap, the selection that was live before the restore becomes the new saved set. Its
    ' tags are taken from the objects' current Numbers. If nothing was selected before the
    ' restore, the saved set becomes empty.
    If SwapSettings = True Then
      'restore the next current selection in the saved selection array... extra cautious

      If (NumCurrPipes + NumCurrJcts + NumCurrAnnotations) > 0 Then
        NumSavedSelectedPipes = NumCurrPipes
        ReDim SavedSelectPipeArray(NumSavedSelectedPipes)
        ReDim SavedSelectPipeTagArray(NumSavedSelectedPipes)
        For NextEntry = 1 To NumCurrPipes
          SavedSelectPipeArray(NextEntry) = CurrPipeSelectArray(NextEntry)
          SavedSelectPipeTagArray(NextEntry) = PipeObj(CurrPipeSelectArray(NextEntry)).Number
        Next
        NumSavedSelectedJunctions = NumCurrJcts
        ReDim SavedSelectJctArray(NumSavedSelectedJunctions)
        ReDim SavedSelectJctTagArray(NumSavedSelectedJunctions)
        For NextEntry = 1 To NumCurrJcts
          SavedSelectJctArray(NextEntry) = CurrJctSelectArray(NextEntry)
          SavedSelectJctTagArray(NextEntry) = JctObj(CurrJctSelectArray(NextEntry)).Number
        Next
        NumSavedSelectedAnnotations = NumCurrAnnotations
        ReDim SavedSelectAnnotationArray(NumSavedSelectedAnnotations)
        For NextEntry = 1 To NumCurrAnnotations
          SavedSelectAnnotationArray(NextEntry) = CurrAnnotationSelectArray(NextEntry)
        Next

      Else
        NumSavedSelectedPipes = 0
        NumSavedSelectedJunctions = 0
        NumSavedSelectedAnnotations = 0
      End If

    Else
      'clear the saved selection
      NumSavedSelectedPipes = 0
      NumSavedSelectedJunctions = 0
      NumSavedSelectedAnnotations = 0
    End If

    'now update the workspace to show all selections
    Call FORMWorkspace.DiagramWS.Selection.Clear()
    For NextEntry = 1 To NumberSelectedPipes
      PipeIndex = SelectPipeArray(NextEntry)
      PipeObj(PipeIndex).Selected = True
      FORMWorkspace.DiagramWS.Selection.Add(PipeObj(PipeIndex).GoPipe)
    Next NextEntry

    For NextEntry = 1 To NumberSelectedJunctions
      JctIndex = SelectJctArray(NextEntry)
      JctObj(JctIndex).Selected = True
      FORMWorkspace.DiagramWS.Selection.Add(JctObj(JctIndex).GoJunction.Image)
    Next NextEntry

    With AnnotationMgr
      For NextEntry = 1 To NumberSelectedAnnotations
        AnnotIndex = SelectAnnotationArray(NextEntry)
        .Annotation(AnnotIndex).Selected = True
        FORMWorkspace.DiagramWS.Selection.Add(.Annotation(AnnotIndex).GoAnnotation)
      Next NextEntry
    End With

    ' Called last, after the arrays, the flags and the diagram selection all agree.
    FORMWorkspace.UpdateSelectionCount()

  End Sub

  ''' <summary>
  ''' If nothing is selected, the routine returns before touching anything, so the earlier snapshot
  ''' is kept. Out-of-range indices are left out, so the saved counts can be smaller than the live
  ''' counts. Any exception ends the save quietly, and the counts then reflect only the entries
  ''' stored so far.
  ''' </summary>
  Private Sub SaveSelectedItems()
    Try
      '-----------------------------------------------------------------------------------------------
      'Saves all the currently selected items
      '-----------------------------------------------------------------------------------------------

      Dim NextEntry As Integer
      If (NumberSelectedPipes + NumberSelectedJunctions + NumberSelectedAnnotations) = 0 Then Exit Sub

      NumSavedSelectedPipes = 0
      ReDim SavedSelectPipeArray(NumberSelectedPipes)
      ReDim SavedSelectPipeTagArray(NumberSelectedPipes)
      For NextEntry = 1 To NumberSelectedPipes
        If (SelectPipeArray(NextEntry) > 0) And (SelectPipeArray(NextEntry) <= MaxPipeIndex) Then
          NumSavedSelectedPipes = NumSavedSelectedPipes + 1
          SavedSelectPipeArray(NumSavedSelectedPipes) = SelectPipeArray(NextEntry)
          SavedSelectPipeTagArray(NumSavedSelectedPipes) = PipeObj(SelectPipeArray(NextEntry)).Number
        End If
      Next
      NumSavedSelectedJunctions = 0
      ReDim SavedSelectJctArray(NumberSelectedJunctions)
      ReDim SavedSelectJctTagArray(NumberSelectedJunctions)
      For NextEntry = 1 To NumberSelectedJunctions
        If (SelectJctArray(NextEntry) > 0) And (SelectJctArray(NextEntry) <= MaxJctIndex) Then
          NumSavedSelectedJunctions = NumSavedSelectedJunctions + 1
          SavedSelectJctArray(NumSavedSelectedJunctions) = SelectJctArray(NextEntry)
          SavedSelectJctTagArray(NumSavedSelectedJunctions) = JctObj(SelectJctArray(NextEntry)).Number
        End If
      Next
      NumSavedSelectedAnnotations = 0
      ReDim SavedSelectAnnotationArray(NumberSelectedAnnotations)
      For NextEntry = 1 To NumberSelectedAnnotations
        If (SelectAnnotationArray(NextEntry) > 0) And (SelectAnnotationArray(NextEntry) <= AnnotationMgr.NumAnnotations) Then
          NumSavedSelectedAnnotations = NumSavedSelectedAnnotations + 1
          SavedSelectAnnotationArray(NumSavedSelectedAnnotations) = SelectAnnotationArray(NextEntry)
        End If
      Next

    Catch ex As System.Exception
    End Try
  End Sub

#End Region

  ''' <summary>
  ''' A ModeFlag of 0 turns link coloring off. Any other value turns it on and stores 1 as the mode.
  ''' </summary>
  Public Sub ShowLinkPipesInColor(ByRef ModeFlag As Integer)
    '------------------------------------------------------------------------------------------
    'Switches between normal pipe coloring and a mode that shows link groups with common color
    '------------------------------------------------------------------------------------------
    Dim PipeIndex As Integer
    Dim LinkPipeIndex As Integer
    Dim LinkPipeTag As Integer
    Dim NumColorsNeeded As Integer
    Dim CountOfLinkPipes As Integer
    Dim i As Integer
    Dim ColorInUse As Color

    'ModeFlag should be one of the two constants LINKABLECOLOR_ON and LINKABLECOLOR_OFF
    If EXE_Mode Then On Error Resume Next

    ' Asking for the mode already in force does nothing, not even a repaint.
    If WorkspacePipeLinkColorMode = ModeFlag Then Exit Sub

    If ModeFlag = 0 Then
      WorkspacePipeLinkColorMode = 0
      For PipeIndex = 1 To MaxPipeIndex
        With PipeObj(PipeIndex)
          .WkspLinkPipeColor = Color.Empty
        End With
      Next

    Else

      WorkspacePipeLinkColorMode = 1

      'count the number of linkable pipes
      CountOfLinkPipes = 0
      ' A pipe with negative LinkData heads a link group and gets its own color. A pipe with
      ' positive LinkData copies the color of the pipe whose Number equals that value. A pipe with
      ' zero gets no link color.
      For PipeIndex = 1 To MaxPipeIndex
        With PipeObj(PipeIndex)
          If (.LinkData < 0) Then CountOfLinkPipes = CountOfLinkPipes + 1
        End With
      Next

      ' With six or fewer group heads, GetNextColor receives 0 instead of the actual count.
      If (CountOfLinkPipes <= 6) Then
        NumColorsNeeded = 0
      Else
        NumColorsNeeded = CountOfLinkPipes
      End If

      ' Colors are handed out in sequence starting after black, and each head takes the next one.
      ' A color equal to the workspace pipe color or the background color is stepped past. After
      ' the background skip the pipe color is checked again, because the new color might match it.
      ColorInUse = Color.Black
      For PipeIndex = 1 To MaxPipeIndex
        With PipeObj(PipeIndex)
          If (.LinkData < 0) Then
            ColorInUse = GetNextColor(ColorInUse, NumColorsNeeded)
            'do not use the workspace pipe color or background color in the list
            If (ColorInUse = WorkspacePref.PipeColor) Then ColorInUse = GetNextColor(ColorInUse, NumColorsNeeded)
            If ColorInUse = GetWorkspaceColor() Then
              ColorInUse = GetNextColor(ColorInUse, NumColorsNeeded)
              If ColorInUse = WorkspacePref.PipeColor Then
                ColorInUse = GetNextColor(ColorInUse, NumColorsNeeded)
              End If
            End If
            .WkspLinkPipeColor = ColorInUse
          End If
        End With
      Next

      ' This second pass runs after every head has a color, so a linked pipe can copy from a head
      ' that comes later in the array. A linked pipe whose head tag is not found keeps
      ' Color.Empty, which was set just before.
      For PipeIndex = 1 To MaxPipeIndex
        With PipeObj(PipeIndex)
          If (.LinkData >= 0) Then .WkspLinkPipeColor = Color.Empty
          If (.LinkData > 0) Then
            LinkPipeTag = .LinkData
            If (LinkPipeTag > 0) Then
              LinkPipeIndex = PipeIndexFromTag(LinkPipeTag)
              If (LinkPipeIndex > 0) Then
                .WkspLinkPipeColor = PipeObj(LinkPipeIndex).WkspLinkPipeColor
              End If
            End If
          End If
        End With
      Next
    End If

    ' Forces a repaint so the new colors appear.
    FORMWorkspace.DiagramWS.Invalidate()

  End Sub

  Public Function SlurryMode() As slurrymodeEnum
    ''------------------------------------------------------------------------------------------
    ''returns whether the model is in a slurry mode and if so, which kind
    ''------------------------------------------------------------------------------------------

    Dim junc As Integer
    Dim NumPipes As Integer
    Dim Pipe As Integer
    Dim IsSlurry As Boolean
    Dim IsNonSlurry As Boolean

    SlurryMode = slurrymodeEnum.slurrymodeNone

  End Function

#Region "TestingSlurryZoneColors"
  Public Sub TestColors()
    Dim UpVelocity, LargestBoilLoad, EquilPartDia, NewD As Single
    Dim Do2Cfr, NewI As Integer
    Do2Cfr = 100
    UpVelocity = 100
    NewD = 100

    LargestBoilLoad = 5000
    EquilPartDia = 200
    NewI = -1

  End Sub

#End Region

#Region "VISUALREPORTS"

  ''' <summary>
  ''' NewSize is a percentage, so 75 sets Zoom to 0.75.
  ''' </summary>
  Public Sub ZoomVisualReport(ByRef OldSize As Integer, ByRef NewSize As Integer)
    Dim TextScale As Single

    With FORMVisual

      ' change the zoom level of the report
      .Zoom = NewSize / 100.0

      'Last step is to change the text scale to maintain the same 'real' size
      TextScale = NewSize / OldSize

      ' Labels are hidden and the other text is repositioned only when the report has content.
      If .ContentExists Then
        Call ChangeVisualReportLabelVisibility(False)
        Call LocateOtherVRText()
      End If

    End With
  End Sub

  ''' <summary>
  ''' The zoom is compared within plus or minus 0.001 of the preset levels 1, 0.75, 0.5 and 0.25,
  ''' which absorbs floating-point error. Any other level counts as custom, and only in that case is
  ''' the current percentage added to the caption.
  ''' </summary>
  Public Sub UpdateWorkspaceZoomMenu()
    Dim ZoomIndex As Integer
    Dim ZoomLevel As Single
    Dim TString As String

    ZoomLevel = FORMWorkspace.Zoom
    If ZoomLevel >= 0.999 AndAlso ZoomLevel <= 1.001 Then
      ZoomIndex = 0
    ElseIf ZoomLevel >= 0.749 AndAlso ZoomLevel <= 0.751 Then
      ZoomIndex = 1
    ElseIf ZoomLevel >= 0.499 AndAlso ZoomLevel <= 0.501 Then
      ZoomIndex = 2
    ElseIf ZoomLevel >= 0.249 AndAlso ZoomLevel <= 0.251 Then
      ZoomIndex = 3
    Else
      ZoomIndex = 5
    End If

    If ZoomIndex = 5 Then
      ' CShort rounds 100 * Zoom to a whole number, so a zoom of 1.3 shows 130 and 0.333 shows 33.
      FORMMenus.tb_View_ZoomCustom.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Zoom Custom", "", "", "", "") & " " & AddParen(ToSTR(CShort(100 * FORMWorkspace.Zoom)) & "%", False) & "..."
    Else
      FORMMenus.tb_View_ZoomCustom.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Zoom Custom", "", "", "", "") & "..."
    End If

  End Sub

  ''' <summary>
  ''' Uses the same tolerance bands as the workspace version but reads FORMVisual.Zoom. It writes to
  ''' the same menu item, so whichever routine runs last sets the caption. Its custom caption uses
  ''' the literal "Zoom Custom " rather than the language lookup.
  ''' </summary>
  Public Sub UpdateVisualReportZoomMenu()
    Dim ZoomIndex As Integer
    Dim ZoomLevel As Single
    Dim TString As String

    ZoomLevel = FORMVisual.Zoom
    If ZoomLevel >= 0.999 AndAlso ZoomLevel <= 1.001 Then
      ZoomIndex = 0
    ElseIf ZoomLevel >= 0.749 AndAlso ZoomLevel <= 0.751 Then
      ZoomIndex = 1
    ElseIf ZoomLevel >= 0.499 AndAlso ZoomLevel <= 0.501 Then
      ZoomIndex = 2
    ElseIf ZoomLevel >= 0.249 AndAlso ZoomLevel <= 0.251 Then
      ZoomIndex = 3
    Else
      ZoomIndex = 5
    End If

    If ZoomIndex = 5 Then
      FORMMenus.tb_View_ZoomCustom.Text = "Zoom Custom " & AddParen(ToSTR(CShort(100 * FORMVisual.Zoom)) & "%", False) & "..."
    Else
      FORMMenus.tb_View_ZoomCustom.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Zoom Custom", "", "", "", "") & "..."
    End If

  End Sub

#End Region

  'TOOLTIP
  Private DoingProcessClipStr As Boolean = False
  ''' <summary>
  ''' A single tooltip instance shared across the module.
  ''' </summary>
  Public globalToolTip As New C1.Win.C1SuperTooltip.C1SuperTooltip
  Public DragBitmap As Bitmap
  Public DragBitMapTop As Integer
  Public DragBitMapLeft As Integer

  Public IconFormXpand As Boolean


  Public WorkspacePrePasteObject As WorkspacePrePaste

  Private dummyPref As WorkspaceInfo

End Module
