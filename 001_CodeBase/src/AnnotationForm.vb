' Edits one diagram annotation, or a set of annotations at once, through a modal dialog with a
' live preview. A caller first fills the form with ShowAnnotation (an annotation on the workspace
' or visual-report diagram) or ShowManagerAnnotation (one managed annotation, or a global edit
' when ObjIndex is 0). Both run LoadStaticInfo to fill the combos and then LoadObjData, which
' copies the annotation into the controls and into a preview copy, GoAnnot, drawn in DiagramAn.
' Control handlers change GoAnnot and the ColorsDefined slots as the user works. On OK,
' TransferAnnotationData copies the controls, colors, font and text back into a CAnnotation, and
' BTN_OK_Click places it where the on-diagram annotation sits and moves it into the owning
' diagram's document; a global edit instead hands a template copy to PipeSameAsForm.
Imports Northwoods.Go
Friend Class AnnotationForm
#Region "Form Level Variables"
  ''' <summary>
  ''' Records which entry point opened the form: ShowAnnotation picks workspace or visual report
  ''' from the diagram it is given, ShowManagerAnnotation picks manager edit or global edit from
  ''' ObjIndex, and TransferAnnotationData and BTN_OK_Click branch on the global-edit value.
  ''' </summary>
  Private Enum formusageEnum
    formUsageWorkspace = 1
    formUsageVisualReport = 2
    formUsageManagerEdit = 3
    formUsageGlobalEdit = 4
  End Enum
  ''' <summary>
  ''' The annotation object as it sits on its real diagram; BTN_OK_Click copies its position, size,
  ''' line points, alignment and image flags onto the saved annotation, so the preview's geometry
  ''' never reaches it. It is not set in a global edit.
  ''' </summary>
  Public CurrentGoAnnotation As AFTDiagramAnnotation
  ''' <summary>
  ''' Passed to Scenario, ImageIndex and CreateVSDrawObj to choose which form's data those calls
  ''' use; BTN_OK_Click compares it with the annotation's OwnerForm.
  ''' </summary>
  Public ParentFormType As Integer
  ''' <summary>
  ''' Index of the edited annotation in AnnotationMgr, with 0 meaning none: ShowAnnotation treats 0
  ''' as a new annotation, ShowManagerAnnotation treats it as a global edit, and BTN_OK_Click
  ''' replaces it with the new annotation's index after CreateNew.
  ''' </summary>
  Public ObjIndex As Integer

  Public AnchorX As Single
  Public AnchorY As Single
  Public StretchX As Single
  Public StretchY As Single

  ''' <summary>
  ''' Four color slots: 0 text, 1 border, 2 fill, 3 line, as LoadObjData fills them and
  ''' TransferAnnotationData reads them back.
  ''' </summary>
  Private ColorsDefined(3) As System.Drawing.Color
  Private LocalAnnotationFont As Drawing.Font
  ''' <summary>
  ''' Preview copy drawn in DiagramAn; control handlers change it live, and TransferAnnotationData
  ''' takes the font and text from it rather than from the controls.
  ''' </summary>
  Private GoAnnot As New AFTDiagramAnnotation
  Private mvarFormUsageType As formusageEnum
  ''' <summary>
  ''' Indices of the annotations a global edit applies to, set in ShowManagerAnnotation from the
  ''' caller's list and released once the dialog closes; GlobalAnnotEdit skips entries of 0.
  ''' </summary>
  Private mvarEditAnnotList As CDynArray
  Public TempAnnotation As CAnnotation
  ''' <summary>
  ''' ShowAnnotation assigns this (1 workspace, 2 visual report) and a single manager edit keeps the
  ''' annotation's own; a global edit leaves it 0.
  ''' </summary>
  Private OwnerForm As Integer
#End Region
#Region "Form Type Methods"
#Region "Manager"
  ''' <summary>
  ''' The form's settings become a template annotation. IsTempObj True resets its anchor to the
  ''' workspace, and because the usage is global edit the scenario options on the form are kept
  ''' rather than forced to all scenarios.
  ''' </summary>
  Private Sub GlobalAnnotEdit()
    'Make a copy of the annotation
    TempAnnotation = New CAnnotation(New AFTDiagramAnnotation)
    TransferAnnotationData(TempAnnotation, True)

    ' PipeSameAsForm shows the template and returns, in GRD_SpecificPipeChanges, the fields to
    ' copy; tag and index of 0 give it no other object to compare against.
    Dim CopyAnnotForm As New PipeSameAsForm
    CopyAnnotForm.OtherObjTag = 0
    CopyAnnotForm.OtherObjIndex = 0

    CopyAnnotForm.ShowAnnotationSameAs(Me, TempAnnotation)

    Dim ElemIndex As Integer
    ' Only an OK from that dialog changes anything; each listed annotation then takes the
    ' grid-selected fields from the template.
    If CopyAnnotForm.DialogResult = System.Windows.Forms.DialogResult.OK Then
      For RelativeIndex As Integer = 1 To mvarEditAnnotList.NumElements
        ElemIndex = CInt(mvarEditAnnotList.Element(RelativeIndex))
        If ElemIndex > 0 Then
          AnnotationMgr.Annotation(ElemIndex).CopyDataFromGrid(TempAnnotation, CopyAnnotForm.GRD_SpecificPipeChanges)
        End If
      Next RelativeIndex
    End If
    CopyAnnotForm = Nothing
  End Sub
  ''' <summary>
  ''' Copies a CAnnotation into the controls and builds the preview from it. It needs LoadStaticInfo
  ''' first, because the combos and the scenario list must already hold their items for the
  ''' selections made here. On Error Resume Next means a failing step is skipped and the rest still
  ''' load.
  ''' </summary>
  Private Sub LoadObjData(ByRef TempAnnotObj As CAnnotation)
    ' Copy the data from the annot to the form
    On Error Resume Next
    Dim i As Integer
    Dim FlexIndex As Integer
    With TempAnnotObj
      ' Anchor Type
      Select Case .AnchorType
      ' AnchorType 1 is a junction and 2 a pipe; the stored tag is turned into an object index and
      ' then into the combo position holding that index, the reverse of TransferAnnotationData.
      ' Any other value is shown as anchored to the workspace.
      Case 1
        OPT_AnchorTo_Junction.Checked = True
        FlexIndex = WORKMOD.JctIndexFromTag(.AnchorObjTag)
        CMB_AnchorJct.SelectedIndex = CMB_AnchorJct.AFTListGetIndex(FlexIndex)
      Case 2
        OPT_AnchorTo_Pipe.Checked = True
        FlexIndex = WORKMOD.PipeIndexFromTag(.AnchorObjTag)
        CMB_AnchorPipe.SelectedIndex = CMB_AnchorPipe.AFTListGetIndex(FlexIndex)
      Case Else
        OPT_AnchorTo_Workspace.Checked = True
      End Select
      ' Show on Visual Report
      CHK_ShowOnVR.Checked = (.ShowOnVR <> 0)

      ' Show in scenario name
      If (.ShowInAllScenarios <> 0) Then
        OPT_ShowOnlyIn_All.Checked = True
      Else
        OPT_ShowOnlyIn_These.Checked = True
        ' Each scenario in the list is checked when the annotation is shown in it for
        ' ParentFormType.
        For FlexIndex = 0 To (LST_ShowInScenario.AFTList.Count - 1)
          If .Scenario(ParentFormType, LST_ShowInScenario.AFTList.Item(FlexIndex).Name) Then
            LST_ShowInScenario.SetItemChecked(FlexIndex, True)
          End If
        Next FlexIndex
        ' When the only checked scenario is the current one, the Current option is chosen instead;
        ' its handler then clears the list and re-checks just the current scenario.
        If LST_ShowInScenario.CheckedItems.Count = 1 Then
          'Added the current to the list
          If LST_ShowInScenario.AFTListItemDataIsChecked(ScenarioMgr.CurrentPathName) Then
            OPT_ShowOnlyIn_Current.Checked = True
          End If
        End If
      End If

      ' Show Text
      CHK_ShowText.Checked = .ShowText

      ' Text Color
      ColorsDefined(0) = .TextColor
      LocalAnnotationFont = .Font

      ' Show TextBox
      CHK_ShowTextBox.Checked = (.ShowTextBox <> 0)

      ' TextBox Shape
      CMB_Shape.SelectedIndex = CMB_Shape.AFTListGetIndex(.Shape)

      ' Border Style
      CMB_BorderStyle.SelectedIndex = CMB_BorderStyle.AFTListGetIndex(CInt(.BorderStyle))

      'Border Thickness
      tbWidth.Value = CInt(.BorderThickness)
      lblWidth.Text = CInt(.BorderThickness)

      ' Border Color
      ColorsDefined(1) = .BorderColor
      ' Fill Color
      ColorsDefined(2) = .FillColor
      ' Corner Radius
      tbRad.Value = .CornerRadius
      ' Show Line
      CHK_ShowLine.Checked = (.ShowLine <> 0)

      ' Line Style
      CMB_LineStyle.SelectedIndex = CMB_LineStyle.AFTListGetIndex(.LineStyle)

      ' Line Thickness
      tbLineThick.Value = .LineThickness
      lblLineWidth.Text = CInt(.LineThickness)

      ' Line Color
      ColorsDefined(3) = .LineColor

      ' Show Start Arrow
      CHK_StartArrow.Checked = (.ShowStartArrow <> 0)

      ' Show EndArrow
      CHK_EndArrow.Checked = (.ShowEndArrow <> 0)

      ' Arrow Size
      tbArrowsize.Value = .ArrowSize
      lblArrowSize.Text = CInt(.ArrowSize)

      txt_ImagePath.Text = .ImagePath

      ' The preview works on copies of the annotation and of its line, copied separately, so
      ' changes made here leave the real annotation untouched until OK.
      GoAnnot = CType(.GoAnnotation.Copy(), AFTDiagramAnnotation)
      GoAnnot.Line = CType(.GoAnnotation.Line.Copy(), AFTDiagramAnnotationLine)

      ' The preview box is fixed at 32,32 with size 256 by 160, so the centre of its bottom edge
      ' is (32+128, 32+160) = (160,192); line point 1 goes there and point 0 sits 96 units
      ' straight below at (160,288).
      GoAnnot.Top = 32
      GoAnnot.Left = 32
      GoAnnot.Width = 256
      GoAnnot.Height = 160

      ' The preview cannot be selected, resized or moved; BTN_OK_Click sets these back to True on
      ' the saved annotation.
      GoAnnot.Selectable = False
      GoAnnot.Resizable = False
      GoAnnot.Movable = False

      GoAnnot.Line.SetPoint(1, New System.Drawing.PointF(160, 192))
      GoAnnot.Line.lockedalign = ContentAlignment.BottomCenter
      GoAnnot.Line.SetPoint(0, New System.Drawing.PointF(160, 288))

      DiagramAn.ShowHorizontalScrollBar = GoViewScrollBarVisibility.Hide
      DiagramAn.ShowVerticalScrollBar = GoViewScrollBarVisibility.Hide

      DiagramAn.GridStyle = FORMWorkspace.DiagramWS.GridStyle

      ' The line is added before the annotation, the same order BTN_OK_Click uses for the
      ' workspace and visual-report documents.
      DiagramAn.Document.Add(GoAnnot.Line)
      DiagramAn.Document.Add(GoAnnot)
      ' Z Order
      Select Case .ZOrder
      ' ZOrder 0 means on top; any other value, such as the -1 written by TransferAnnotationData,
      ' is shown as bottom.
      Case 0
        rbOrderBottom.Checked = False
        rbOrderTop.Checked = True
      Case Else
        rbOrderBottom.Checked = True
        rbOrderTop.Checked = False
      End Select

      chkAspect.Checked = .ImageKeepAspect
      chkStretch.Checked = .ImageStretch
      chkAlign.Value = CInt(.ContentAlignment)

      txtLabel.Text = .Text

      ' The start-point control and the preview line both take the annotation's own lockedalign,
      ' replacing the BottomCenter set above.
      chkStartPoint.Value = CInt(.GoAnnotation.Line.lockedalign)
      GoAnnot.Line.lockedalign = .GoAnnotation.Line.lockedalign
    End With
  End Sub
  ''' <summary>
  ''' Fills the anchor combos, the scenario list and the style and shape combos. Values 0 to 4
  ''' follow the order of DashStyle (Solid, Dash, Dot, DashDot, DashDotDot) because
  ''' TransferAnnotationData casts the selected position straight to DashStyle, so the entries must
  ''' stay in that order. Errors are suppressed only in EXE_Mode.
  ''' </summary>
  Private Sub LoadStaticInfo()
    If EXE_Mode Then
      On Error Resume Next
    End If

    LoadJctsIntoCombo(CMB_AnchorJct, 0, False, 0, False, False, True, True)
    LoadPipesIntoCombo(CMB_AnchorPipe, False)
    If CMB_AnchorJct.Items.Count > 0 Then
      CMB_AnchorJct.SelectedIndex = 0
    End If
    If CMB_AnchorPipe.Items.Count > 0 Then
      CMB_AnchorPipe.SelectedIndex = 0
    End If

    With CMB_LineStyle
      .BindStart()
      .AFTListAdd("Solid", 0)
      .AFTListAdd("Dash", 1)
      .AFTListAdd("Dot", 2)
      .AFTListAdd("Dash-Dot", 3)
      .AFTListAdd("Dash-Dot-Dot", 4)
      .BindEnd()
      .SelectedIndex = 0
    End With
    With CMB_BorderStyle
      .BindStart()
      .AFTListAdd("Solid", 0)
      .AFTListAdd("Dash", 1)
      .AFTListAdd("Dot", 2)
      .AFTListAdd("Dash-Dot", 3)
      .AFTListAdd("Dash-Dot-Dot", 4)
      .BindEnd()
      .SelectedIndex = 0
    End With

    ' Shape values equal their positions (0 rectangle, 1 ellipse, 2 rounded rectangle);
    ' LoadObjData looks a shape up by value while TransferAnnotationData stores the position, and
    ' the two agree only while that holds.
    With CMB_Shape
      .BindStart()
      .AFTList.Clear()
      .AFTListAdd("Rectangle", 0)
      .AFTListAdd("Ellipse", 1)
      .AFTListAdd("Rounded Rectangle", 2)
      .BindEnd()
      .SelectedIndex = 0
    End With
    ScenarioMgr.LoadScenariosIntoList(LST_ShowInScenario, 0)
  End Sub
  ''' <summary>
  ''' Entry point from the annotation manager. With ObjIndex 0 it opens a global edit over LocalList
  ''' starting from a blank annotation; otherwise it edits the annotation at ObjIndex and keeps that
  ''' annotation's owner form. Unlike ShowAnnotation, it shows the dialog itself, modally.
  ''' </summary>
  Public Sub ShowManagerAnnotation(ByRef LocalList As CDynArray)
    ' Load the passed in annot data into the form

    Dim TempAnnotObj As CAnnotation

    LoadStaticInfo()
    If EXE_Mode Then
      On Error Resume Next
    End If

    If ObjIndex = 0 Then
      TempAnnotObj = New CAnnotation(New AFTDiagramAnnotation)
      MyBase.Text = "Global Annotation Edit"
      mvarFormUsageType = formusageEnum.formUsageGlobalEdit
      mvarEditAnnotList = New CDynArray
      mvarEditAnnotList.CopyArrayFrom(LocalList)
    Else
      CurrentGoAnnotation = AnnotationMgr(ObjIndex).GoAnnotation
      OwnerForm = AnnotationMgr(ObjIndex).OwnerForm
      TempAnnotObj = AnnotationMgr(ObjIndex)
      MyBase.Text = "Edit Annotation"
      mvarFormUsageType = formusageEnum.formUsageManagerEdit
    End If
    LoadObjData(TempAnnotObj)
    ' A blank global-edit template starts with text shown, so OK's check that something is shown
    ' passes unless the user clears it.
    If ObjIndex = 0 Then
      CHK_ShowText.CheckState = System.Windows.Forms.CheckState.Checked
    End If
    TempAnnotObj = Nothing
    ' Blocks until the dialog closes; the global-edit list is dropped afterwards so a later call
    ' starts clean.
    Me.ShowDialog()
    mvarEditAnnotList = Nothing
  End Sub
#End Region
#End Region
#Region "Form Common"
  '**************************************************************************************
  '*      FUNCTION: TransferAnnotationData
  '
  '       PURPOSE: Utility Routine to initialize annotation
  '
  '    PARAMETERS: ByRef NewAnnotObj As CAnnotation - the annot being prepared
  '              : Optional ByRef IsTempObj As Boolean = False - indicates if this is
  '              :   a temp (copy) annot. True = its a temp, False = its an actual
  '              :   workspace annot.
  '
  '       Outputs: Loads the data into the NewAnnot object.
  '**************************************************************************************
  Private Sub TransferAnnotationData(ByRef NewAnotObj As CAnnotation, Optional ByRef IsTempObj As Boolean = False)
    If EXE_Mode Then
      On Error Resume Next
    End If
    Dim AnchorIndex As Integer
    Dim FormIndex As Integer
    Dim AnchorType As Integer
    Dim AnchorObjTag As Integer
    Dim oldTrueX1 As Integer = 0
    Dim oldTrueY1 As Integer = 0
    Dim oldTrueX2 As Integer = 0
    Dim oldTrueY2 As Integer = 0
    Dim oldLineX1 As Integer = 0
    Dim oldLineY1 As Integer = 0
    Dim oldLineX2 As Integer = 0
    Dim oldLineY2 As Integer = 0
    If Not IsTempObj Then
      ' save also location
      AnchorType = NewAnotObj.AnchorType
      AnchorObjTag = NewAnotObj.AnchorObjTag
      oldTrueX1 = CInt(NewAnotObj.TrueX1)
      oldTrueY1 = CInt(NewAnotObj.TrueY1)
      oldTrueX2 = CInt(NewAnotObj.TrueX2)
      oldTrueY2 = CInt(NewAnotObj.TrueY2)
      oldLineX1 = CInt(NewAnotObj.TrueLineX1)
      oldLineY1 = CInt(NewAnotObj.TrueLineY1)
      oldLineX2 = CInt(NewAnotObj.TrueLineX2)
      oldLineY2 = CInt(NewAnotObj.TrueLineY2)
    End If
    NewAnotObj.OwnerForm = OwnerForm
    ' Anchor properties
    NewAnotObj.AnchorType = CommonControls.GetOption(_FRM_TabFolder_3, -1)
    ' A temp copy is always anchored to the workspace, whatever option the anchor tab shows.
    If IsTempObj Then
      NewAnotObj.AnchorType = 0
    End If
    ' Junction and pipe anchors need a selected combo entry; the combo value is an object index,
    ' and the tag saved is that object's Number. If the needed combo has no selection, type and
    ' tag fall back to 0, the workspace.
    If NewAnotObj.AnchorType = 0 Then
      NewAnotObj.AnchorObjTag = 0
      AnchorIndex = 0
    ElseIf NewAnotObj.AnchorType = 1 And CMB_AnchorJct.SelectedIndex >= 0 Then
      AnchorIndex = CMB_AnchorJct.AFTListSelectedValue
      NewAnotObj.AnchorObjTag = JctObj(AnchorIndex).Number
    ElseIf NewAnotObj.AnchorType = 2 And CMB_AnchorPipe.SelectedIndex >= 0 Then
      AnchorIndex = CMB_AnchorPipe.AFTListSelectedValue
      NewAnotObj.AnchorObjTag = PipeObj(AnchorIndex).Number
    Else
      'if the selected anchor item is removed make sure every thing is back to default
      NewAnotObj.AnchorType = 0
      NewAnotObj.AnchorObjTag = 0
      AnchorIndex = 0
    End If

    ' Text Parms
    NewAnotObj.ShowText = CHK_ShowText.Checked
    ' Text color comes from slot 0; the font and text that follow are read from the preview, where
    ' BTN_Fonts_Click and the label handlers put them.
    NewAnotObj.TextColor = ColorsDefined(0)
    ' capture here in case the form is absent
    NewAnotObj.Font = GoAnnot.TextFont
    NewAnotObj.Text = GoAnnot.Text
    ' Textbox Values
    NewAnotObj.ShowTextBox = CHK_ShowTextBox.Checked
    ' Shape and border style are stored as combo positions, which equal the values added in
    ' LoadStaticInfo.
    NewAnotObj.Shape = CMB_Shape.SelectedIndex
    NewAnotObj.BorderStyle = CType(CMB_BorderStyle.SelectedIndex, System.Drawing.Drawing2D.DashStyle)
    NewAnotObj.BorderThickness = tbWidth.Value
    NewAnotObj.BorderColor = ColorsDefined(1)
    NewAnotObj.FillColor = ColorsDefined(2)
    NewAnotObj.CornerRadius = tbRad.Value

    ' Line Parameters
    NewAnotObj.ShowLine = CHK_ShowLine.Checked
    NewAnotObj.LineStyle = CMB_LineStyle.SelectedIndex
    NewAnotObj.LineThickness = tbLineThick.Value
    NewAnotObj.LineColor = ColorsDefined(3)

    NewAnotObj.ShowStartArrow = CommonControls.IsCheckBoxChecked(CHK_StartArrow)
    NewAnotObj.ShowEndArrow = CommonControls.IsCheckBoxChecked(CHK_EndArrow)
    NewAnotObj.ArrowSize = tbArrowsize.Value

    NewAnotObj.ShowOnVR = CommonControls.IsCheckBoxChecked(CHK_ShowOnVR)
    NewAnotObj.ImagePath = txt_ImagePath.Text

    ' 0 for on top and -1 for bottom, the values LoadObjData reads back.
    If rbOrderTop.Checked Then
      NewAnotObj.ZOrder = 0
    Else
      NewAnotObj.ZOrder = -1
    End If
    ' Scenario independent parms
    If (IsTempObj And mvarFormUsageType <> formusageEnum.formUsageGlobalEdit) Then
      ' created in this form
      NewAnotObj.ShowInAllScenarios = True
      ' A temp copy made outside a global edit, such as the Set as Default template, is stored as
      ' shown in all scenarios with a count of 0.
      NewAnotObj.NumScenariosShown = 0

    ElseIf OPT_ShowOnlyIn_All.Checked Or LST_ShowInScenario.SelectedIndices.Count = LST_ShowInScenario.Items.Count Then
      ' if all scenarios were selected
      NewAnotObj.ShowInAllScenarios = True
      ' The All option, or a selection count equal to the item count, also gives all scenarios; an
      ' empty list has 0 of 0 selected and ends here too.
      NewAnotObj.NumScenariosShown = 0
    Else
      ' Current stores just the current scenario path. The other choice stores every checked name,
      ' and with none checked the annotation ends with ShowInAllScenarios False and no scenarios.
      If OPT_ShowOnlyIn_Current.Checked Then
        NewAnotObj.ShowInAllScenarios = False
        NewAnotObj.ClearAllScenarios()
        NewAnotObj.AddScenario(ScenarioMgr.CurrentPathName)
      Else
        NewAnotObj.ShowInAllScenarios = False
        NewAnotObj.ClearAllScenarios()
        For FormIndex = 0 To LST_ShowInScenario.Items.Count - 1
          If LST_ShowInScenario.GetItemChecked(FormIndex) = True Then
            NewAnotObj.AddScenario(LST_ShowInScenario.AFTList.Item(FormIndex).Name)
          End If
        Next FormIndex
      End If
    End If
  End Sub
#End Region
#Region "Form Events"
#Region "Common"
  ''' <summary>
  ''' Passes 0 to ListSelect, the same call the All and Current option handlers make; Select All
  ''' passes -1.
  ''' </summary>
  Private Sub BTN_None_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_None.Click
    CommonControls.ListSelect(0, LST_ShowInScenario, True)
  End Sub

  Private Sub BTN_SelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectAll.Click
    CommonControls.ListSelect(-1, LST_ShowInScenario, True)
  End Sub

  ''' <summary>
  ''' Saves the form's style as the user default. After a Yes, a temp annotation is built from the
  ''' controls with its anchor reset to the workspace, serialised with BuildData and written through
  ''' Write_INI_AnnotDefault. Focus then returns to OK when that button is visible and enabled.
  ''' </summary>
  Private Sub CMD_SetAsDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMD_SetAsDefault.Click
    Dim TempAnnotObj As CAnnotation
    Dim DataString As String
    Dim Response As Integer

    If EXE_Mode Then
      On Error Resume Next
    End If

    DataString = "Setting current annotation style as the default will erase all previous user default settings."
    DataString = DataString & " Are you sure you want to change the annotation user defaults?"
    Response = MsgBox(DataString, MsgBoxStyle.YesNo + MsgBoxStyle.Question, AFTAppName)
    If Response = MsgBoxResult.Yes Then
      System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

      TempAnnotObj = New CAnnotation(New AFTDiagramAnnotation)
      TransferAnnotationData(TempAnnotObj, True)

      DataString = TempAnnotObj.BuildData
      Write_INI_AnnotDefault(DataString)
      TempAnnotObj = Nothing
      System.Windows.Forms.Cursor.Current = Cursors.Default
      With BTN_OK
        If .Visible And .Enabled Then
          .Focus()
        End If
      End With
    End If
  End Sub

  ''' <summary>
  ''' The reverse of Set as Default: the saved string is parsed with the current app number into a
  ''' blank annotation, and LoadObjData reloads the controls and builds a new preview from it;
  ''' nothing is stored until OK.
  ''' </summary>
  Private Sub CMD_UseDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMD_UseDefault.Click
    Dim iniString As String
    Dim TempAnnotObj As CAnnotation

    If EXE_Mode Then
      On Error Resume Next
    End If

    iniString = Read_INI_AnnotDefault()

    TempAnnotObj = New CAnnotation(New AFTDiagramAnnotation)
    TempAnnotObj.ParseData(iniString, appNumbers.appNumberCurrent, 0)
    LoadObjData(TempAnnotObj)
    TempAnnotObj = Nothing
  End Sub
  Private Sub AnnotationForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    Dim KeyCode As Integer = eventArgs.KeyCode
    Dim Shift As Integer = (eventArgs.KeyData \ &H10000)
    ' Ctrl+K is ignored; F1 opens the same help topic as the Help button.
    If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
      Return
    End If
    Select Case KeyCode
    Case Windows.Forms.Keys.F1
      BTN_Help_Click(BTN_Help, New System.EventArgs())
    End Select
  End Sub
  Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged
    CommonControls.DisableTabs(TAB_Specs)
  End Sub
#End Region
#Region "Buttons"
  'Cancel pressed
  Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
    Me.Close()
  End Sub

  Private Sub BTN_Fonts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Fonts.Click
    Dim FontDlg As New System.Windows.Forms.FontDialog
    FontDlg.Font = GoAnnot.TextFont
    Dim FontRes As System.Windows.Forms.DialogResult = FontDlg.ShowDialog()
    If FontRes = System.Windows.Forms.DialogResult.OK Then
      GoAnnot.TextFont = FontDlg.Font
    End If
    DiagramAn.Refresh()
  End Sub

  Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
    Call Dialog.Get_Help(502)
  End Sub

  ''' <summary>
  ''' Applies the dialog. At least one of text box, text or line must be shown, otherwise the user
  ''' is warned and the form stays open. ModelSavedFlag is set False before anything changes. A
  ''' global edit goes to GlobalAnnotEdit; otherwise a new or existing annotation is filled from the
  ''' form, placed where the on-diagram annotation is, and moved into its owning diagram's document.
  ''' </summary>
  Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
    Dim TempAnnotObj As CAnnotation
    Dim PipeChgForm As PipeSameAsForm

    If EXE_Mode Then
      On Error Resume Next
    End If

    If CHK_ShowTextBox.CheckState = CheckState.Unchecked And CHK_ShowText.CheckState = CheckState.Unchecked And CHK_ShowLine.CheckState = CheckState.Unchecked Then
      MsgBox("Please select a text box, text or a line to show.", MsgBoxStyle.Exclamation, AFTAppName)
      Return
    End If

    ModelSavedFlag = False
    If mvarFormUsageType = formusageEnum.formUsageGlobalEdit Then
      ' Global annotation edit
      GlobalAnnotEdit()
    Else
      If ObjIndex = 0 Then
        ' A new annotation is made from the preview, and its index is taken as the manager's
        ' count, the last slot.
        TempAnnotObj = AnnotationMgr.CreateNew(GoAnnot)
        ObjIndex = AnnotationMgr.NumAnnotations
      Else
        TempAnnotObj = AnnotationMgr.Annotation(ObjIndex)
      End If

      ' Copies the form into the annotation. The lock flag read next is saved before the geometry
      ' changes and restored at the end, and the position and size that follow come from the
      ' on-diagram annotation rather than the fixed preview box.
      TransferAnnotationData(TempAnnotObj)

      'Keep the line lock
      Dim IsLocked As Boolean = TempAnnotObj.Locked

      ' Keep its current location
      TempAnnotObj.GoAnnotation.Top = CurrentGoAnnotation.Top
      TempAnnotObj.GoAnnotation.Left = CurrentGoAnnotation.Left
      TempAnnotObj.GoAnnotation.Width = CurrentGoAnnotation.Width
      TempAnnotObj.GoAnnotation.Height = CurrentGoAnnotation.Height
      Dim ps1, ps2 As New System.Drawing.PointF()
      ps1 = CurrentGoAnnotation.Line.GetPoint(0)
      ps2 = CurrentGoAnnotation.Line.GetPoint(1)
      ' A start point at (0,0) is treated as unset and placed 100 below the end point: an end
      ' point of (50,80) gives a start of (50,180).
      If (ps1.Equals(New System.Drawing.PointF(0, 0))) Then
        ps1.X = ps2.X
        ps1.Y = ps2.Y + 100
      End If
      TempAnnotObj.GoAnnotation.Line.SetPoint(0, ps1)
      TempAnnotObj.GoAnnotation.Line.SetPoint(1, ps2)
      TempAnnotObj.GoAnnotation.Height = CurrentGoAnnotation.Height
      TempAnnotObj.GoAnnotation.Selectable = True
      TempAnnotObj.GoAnnotation.Resizable = True
      TempAnnotObj.GoAnnotation.Movable = True
      TempAnnotObj.GoAnnotation.Line.lockedalign = CurrentGoAnnotation.Line.lockedalign
      ' Image flags and content alignment are copied from the on-diagram annotation's
      ' AFTAnnotation.
      TempAnnotObj.ImageKeepAspect = CurrentGoAnnotation.AFTAnnotation.ImageKeepAspect
      TempAnnotObj.ImageStretch = CurrentGoAnnotation.AFTAnnotation.ImageStretch
      If rbOrderTop.Checked Then
        TempAnnotObj.ZOrder = 0
      Else
        TempAnnotObj.ZOrder = -1
      End If
      TempAnnotObj.ContentAlignment = CurrentGoAnnotation.AFTAnnotation.ContentAlignment
      ' The start-point control's value replaces the lockedalign copied a few steps above.
      TempAnnotObj.GoAnnotation.Line.lockedalign = CType(chkStartPoint.Value, ContentAlignment)

      ' The index is looked up again from the annotation object so the steps below address the
      ' stored entry.
      ObjIndex = AnnotationMgr.GetAnnotationIndex(TempAnnotObj.GoAnnotation)
      CheckSmallAnnotations(ObjIndex)
      With AnnotationMgr.Annotation(ObjIndex)
          ' An annotation owned by this form, with an image index there, that is not shown in the
          ' current scenario is removed by SwitchAndDeleteAnnotation; for the workspace,
          ' NoItemsSelected(False) is then called.
          If .ImageIndex(ParentFormType) > 0 Then
            If .OwnerForm = ParentFormType Then
              If .Scenario(ParentFormType, ScenarioMgr.CurrentPathName) = False Then
                AnnotationMgr.SwitchAndDeleteAnnotation(ObjIndex, True, True)
                Select Case .OwnerForm

                Case 1 ' Workspace
                  NoItemsSelected(False)

                End Select
              End If
            End If
          End If
      End With
      AnnotationMgr.CreateVSDrawObj(ParentFormType, ObjIndex)

      ' The annotation and its line are moved out of the preview document and into the owner's
      ' document, line first. Both branches skip the move when the visual-report document already
      ' holds the annotation.
      Select Case AnnotationMgr.Annotation(ObjIndex).OwnerForm
      Case 1 ' Workspace
        'If we are in visual report then stay else remove
        If FORMVisual.DiagramVR.Document.Contains(AnnotationMgr.Annotation(ObjIndex).GoAnnotation) Then
        Else
          If DiagramAn.Document.Contains(AnnotationMgr.Annotation(ObjIndex).GoAnnotation) Then
            DiagramAn.Document.Remove(AnnotationMgr.Annotation(ObjIndex).GoAnnotation)
          End If
          If DiagramAn.Document.Contains(AnnotationMgr.Annotation(ObjIndex).GoAnnotation.Line) Then
            DiagramAn.Document.Remove(AnnotationMgr.Annotation(ObjIndex).GoAnnotation.Line)
          End If
          FORMWorkspace.DiagramWS.Document.Add(AnnotationMgr.Annotation(ObjIndex).GoAnnotation.Line)
          FORMWorkspace.DiagramWS.Document.Add(AnnotationMgr.Annotation(ObjIndex).GoAnnotation)
        End If
      Case 2 ' Visual Report
        'If we are in workspace then stay else remove
        If FORMVisual.DiagramVR.Document.Contains(AnnotationMgr.Annotation(ObjIndex).GoAnnotation) Then
        Else
          If DiagramAn.Document.Contains(AnnotationMgr.Annotation(ObjIndex).GoAnnotation) Then
            DiagramAn.Document.Remove(AnnotationMgr.Annotation(ObjIndex).GoAnnotation)
          End If
          If DiagramAn.Document.Contains(AnnotationMgr.Annotation(ObjIndex).GoAnnotation.Line) Then
            DiagramAn.Document.Remove(AnnotationMgr.Annotation(ObjIndex).GoAnnotation.Line)
          End If

          FORMVisual.DiagramVR.Document.Add(AnnotationMgr.Annotation(ObjIndex).GoAnnotation.Line)
          FORMVisual.DiagramVR.Document.Add(AnnotationMgr.Annotation(ObjIndex).GoAnnotation)
        End If
      End Select

      ' Re-snaps the line to its locked alignment after the move, then restores the saved lock.
      TempAnnotObj.GoAnnotation.Line.ALign()
      TempAnnotObj.Locked = IsLocked
    End If
    ' Setting OK before closing lets a modal caller tell OK apart from Cancel, which only closes.
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub CMB_Shape_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Shape.SelectedIndexChanged
    If EXE_Mode Then
      On Error Resume Next
    End If

    ' With no shape selected, the radius controls are disabled; otherwise only Rounded Rectangle
    ' (value 2) enables the radius track bar and its label.
    If CMB_Shape.SelectedIndex < 0 Then
      LBL_Radius.Enabled = False
      tbRad.Enabled = False
      lblRad.Enabled = False
    Else
      If CMB_Shape.AFTListSelectedValue = 2 Then
        tbRad.Enabled = True
        lblRad.Enabled = True
      Else
        tbRad.Enabled = False
        lblRad.Enabled = False
      End If
    End If
    GoAnnot.BorderShape = CMB_Shape.SelectedIndex
    DiagramAn.Refresh()
  End Sub

  ''' <summary>
  ''' Loads an annotation picked on the workspace or visual-report diagram without showing the form.
  ''' A diagram whose name matches the workspace diagram's gives workspace usage and owner 1; any
  ''' other diagram is treated as the visual report, with owner 2. An annotation not yet known to
  ''' the manager (index 0) is wrapped in a new CAnnotation and starts with text shown.
  ''' </summary>
  Public Sub ShowAnnotation(ByVal Diagram As AFTDiagram, ByVal Annot As AFTDiagramAnnotation)
    Dim TempAnnotObj As CAnnotation

    LoadStaticInfo()
    CurrentGoAnnotation = Annot

    ' Looked up before On Error is enabled, so a failure here is not suppressed.
    ObjIndex = AnnotationMgr.GetAnnotationIndex(Annot)

    If (EXE_Mode) Then
      On Error Resume Next
    End If

    If CStr(Diagram.Name) = CStr(FORMWorkspace.DiagramWS.Name) Then
      mvarFormUsageType = formusageEnum.formUsageWorkspace
      MyBase.Text = "Workspace Annotation"
      OPT_AnchorTo_Workspace.Text = "Workspace"
      OwnerForm = 1
    Else
      mvarFormUsageType = formusageEnum.formUsageVisualReport
      MyBase.Text = "Visual Report Annotation"
      OPT_AnchorTo_Workspace.Text = "Visual Report"
      OwnerForm = 2
    End If

    ' load the annotation data
    If ObjIndex = 0 Then
      TempAnnotObj = New CAnnotation(Annot)
    Else
      TempAnnotObj = AnnotationMgr.Annotation(ObjIndex)
    End If
    LoadObjData(TempAnnotObj)
    If ObjIndex = 0 Then
      CHK_ShowText.CheckState = System.Windows.Forms.CheckState.Checked
    End If
    TempAnnotObj = Nothing
  End Sub
  Private Sub BTN_AutoColor_Border_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    If EXE_Mode Then
      On Error Resume Next
    End If
    Dim TempColor As System.Drawing.Color = System.Drawing.Color.Black
    ColorsDefined(1) = TempColor
    GoAnnot.TextColor = TempColor
    DiagramAn.Refresh()
  End Sub

  ''' <summary>
  ''' Resets fill slot 2 to the color returned by GetWorkspaceColor and shows it in the preview.
  ''' </summary>
  Private Sub BTN_AutoColor_Fill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    If EXE_Mode Then
      On Error Resume Next
    End If
    Dim TempColor As System.Drawing.Color = GetWorkspaceColor()
    ColorsDefined(2) = TempColor
    GoAnnot.BackgroundColor = TempColor
    DiagramAn.Refresh()

  End Sub

  Private Sub BTN_AutoColor_Line_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ColorsDefined(3) = System.Drawing.Color.Black
    GoAnnot.LineColor = System.Drawing.Color.Black
  End Sub

  ''' <summary>
  ''' The Select Color handlers share the main form's color dialog, open it fully expanded on the
  ''' slot's current color, and change the slot and preview only on OK; Cancel leaves both as they
  ''' were.
  ''' </summary>
  Private Sub BTN_SelectColor_Text_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectColor_Text.Click
    FORMMDI.CMDialogColor.Color = ColorsDefined(0)
    FORMMDI.CMDialogColor.FullOpen = True
    If FORMMDI.CMDialogColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
      ColorsDefined(0) = FORMMDI.CMDialogColor.Color
      GoAnnot.TextColor = FORMMDI.CMDialogColor.Color
      DiagramAn.Refresh()
    End If
  End Sub

  Private Sub BTN_SelectColor_Border_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectColor_Border.Click
    FORMMDI.CMDialogColor.Color = ColorsDefined(1)
    FORMMDI.CMDialogColor.FullOpen = True
    If FORMMDI.CMDialogColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
      ColorsDefined(1) = FORMMDI.CMDialogColor.Color
      GoAnnot.borderColor = FORMMDI.CMDialogColor.Color
      DiagramAn.Refresh()
    End If

  End Sub

  Private Sub BTN_SelectColor_Fill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectColor_Fill.Click
    FORMMDI.CMDialogColor.Color = ColorsDefined(2)
    FORMMDI.CMDialogColor.FullOpen = True
    If FORMMDI.CMDialogColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
      ColorsDefined(2) = FORMMDI.CMDialogColor.Color
      GoAnnot.BackgroundColor = FORMMDI.CMDialogColor.Color
      DiagramAn.Refresh()
    End If

  End Sub
  Private Sub BTN_SelectColor_Line_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectColor_Line.Click
    FORMMDI.CMDialogColor.Color = ColorsDefined(3)
    FORMMDI.CMDialogColor.FullOpen = True
    If FORMMDI.CMDialogColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
      ColorsDefined(3) = FORMMDI.CMDialogColor.Color
      GoAnnot.LineColor = FORMMDI.CMDialogColor.Color
    End If
  End Sub
  ''' <summary>
  ''' CheckedChanged also fires when the option is cleared, so this runs on both changes; exceptions
  ''' are swallowed.
  ''' </summary>
  Private Sub OPT_ShowOnlyIn_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowOnlyIn_All.CheckedChanged
    Try
      LST_ShowInScenario.Enabled = False
      CommonControls.ListSelect(0, LST_ShowInScenario, True)
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Current clears the list, checks only the current scenario path and disables the list so it
  ''' cannot be changed.
  ''' </summary>
  Private Sub OPT_ShowOnlyIn_Current_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowOnlyIn_Current.CheckedChanged
    Try
      CommonControls.ListSelect(0, LST_ShowInScenario, True)
      CommonControls.SelectItemInList(LST_ShowInScenario, ScenarioMgr.CurrentPathName, 0, True)
      LST_ShowInScenario.Enabled = False
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Only These leaves the list editable.
  ''' </summary>
  Private Sub OPT_ShowOnlyIn_These_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowOnlyIn_These.CheckedChanged
    LST_ShowInScenario.Enabled = True
  End Sub

  ''' <summary>
  ''' Takes the entry's value cast to DashStyle; any exception is ignored and the preview keeps its
  ''' previous style.
  ''' </summary>
  Private Sub CMB_BorderStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_BorderStyle.SelectedIndexChanged
    Try
      GoAnnot.borderStyle = CType(CMB_BorderStyle.AFTListSelectedValue(), System.Drawing.Drawing2D.DashStyle)
      DiagramAn.Refresh()
    Catch ex As Exception
    End Try
  End Sub
#End Region
#Region "Diagram events"

  Private Sub vw_ClipboardCopied(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiagramAn.ClipboardCopied
  End Sub

  Private Sub vw_DocumentChanged(ByVal sender As System.Object, ByVal e As GoChangedEventArgs) Handles DiagramAn.DocumentChanged
  End Sub
  Private Sub vw_ObjectSingleClicked(ByVal sender As System.Object, ByVal e As GoObjectEventArgs) Handles DiagramAn.ObjectSingleClicked
  End Sub
#End Region
#Region "Track bar Events"
  ''' <summary>
  ''' Each track bar handler passes the value to the preview and its label; errors are swallowed.
  ''' </summary>
  Private Sub tbWidth_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbWidth.Scroll
    Try
      GoAnnot.BorderWidth = tbWidth.Value
      lblWidth.Text = tbWidth.Value
      DiagramAn.Refresh()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub tbRad_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbRad.Scroll
    Try
      GoAnnot.BorderCornerRadius = tbRad.Value
      lblRad.Text = tbRad.Value
      DiagramAn.Refresh()
    Catch ex As Exception
    End Try
  End Sub

#End Region
#Region "Text"
  Private Sub CHK_ShowText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowText.CheckedChanged
    Try
      pnlText.Enabled = CHK_ShowText.Checked
      GoAnnot.ShowText = CHK_ShowText.Checked
      DiagramAn.Refresh()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub CHK_ShowTextBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowTextBox.CheckedChanged
    Try
      pnlBorder.Enabled = CHK_ShowTextBox.Checked
      GoAnnot.BorderShow = CHK_ShowTextBox.Checked
      DiagramAn.Refresh()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub txtLabel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLabel.KeyDown
  End Sub

  ''' <summary>
  ''' KeyPress runs before the typed character reaches the text box, so this passes the text as it
  ''' was; TextChanged below then carries the final text. Both the preview and its AFTAnnotation get
  ''' it, and TransferAnnotationData reads the text from the preview.
  ''' </summary>
  Private Sub txtLabel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLabel.KeyPress
    GoAnnot.AFTAnnotation.Text = txtLabel.Text
    GoAnnot.Text = txtLabel.Text
    GoAnnot.InvalidateViews()
  End Sub

  Private Sub txtLabel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLabel.TextChanged
    GoAnnot.AFTAnnotation.Text = txtLabel.Text
    GoAnnot.Text = txtLabel.Text
    GoAnnot.InvalidateViews()
  End Sub
  ''' <summary>
  ''' Sets the preview text once more when focus leaves the box.
  ''' </summary>
  Private Sub txtLabel_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLabel.Leave
    GoAnnot.Text = txtLabel.Text
  End Sub
#End Region
#Region "Line"
  ''' <summary>
  ''' Hiding the line also disables the line options frame.
  ''' </summary>
  Private Sub CHK_ShowLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowLine.CheckedChanged
    Try
      GoAnnot.Line.Visible = CHK_ShowLine.Checked
      FRM_Line.Enabled = CHK_ShowLine.Checked
      DiagramAn.Refresh()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub CMB_LineStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_LineStyle.SelectedIndexChanged
    Try
      GoAnnot.LineStyle = CMB_LineStyle.SelectedIndex
      DiagramAn.Refresh()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub tbLineThick_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbLineThick.Scroll
    Try
      GoAnnot.LineThickness = tbLineThick.Value
      lblLineWidth.Text = tbLineThick.Value()
      DiagramAn.Refresh()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub CHK_StartArrow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_StartArrow.CheckedChanged
    Try
      GoAnnot.ShowStartArrow = CBool(CHK_StartArrow.Checked)
      DiagramAn.Refresh()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub CHK_EndArrow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_EndArrow.CheckedChanged
    Try
      GoAnnot.ShowEndArrow = CBool(CHK_EndArrow.Checked)
      DiagramAn.Refresh()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub tbArrowsize_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbArrowsize.Scroll
    Try
      GoAnnot.ArrowSize = tbArrowsize.Value
      lblArrowSize.Text = tbArrowsize.Value.ToString()
      DiagramAn.Refresh()
    Catch ex As Exception
    End Try

  End Sub
  ''' <summary>
  ''' Redraws only; it changes no setting.
  ''' </summary>
  Private Sub TrackBar3_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
    DiagramAn.Refresh()
  End Sub
#End Region
#Region "Form Level"
  ''' <summary>
  ''' Applies the shared fonts and form styles when the form loads.
  ''' </summary>
  Private Sub AnnotationForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    CommonControls.SetFonts(Me)
    CommonControls.SetFormStyles(Me, 0)
    vw_ObjectSingleClicked(Nothing, Nothing)
  End Sub
#End Region
#Region "Collection"

  ''' <summary>
  ''' Only the path text is set here; its TextChanged handler passes it to the preview.
  ''' </summary>
  Private Sub cmd_ImgPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ImgPath.Click
    Dim Dlg As New System.Windows.Forms.OpenFileDialog
    Dlg.FileName = txt_ImagePath.Text
    Dlg.Multiselect = False
    Dlg.Filter = "jpg files (*.jpg)|*.jpg|bmp files (*.bmp)|*.bmp|All files (*.*)|*.*"
    If Dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
      txt_ImagePath.Text = Dlg.FileName
    End If
  End Sub

  Private Sub txt_ImagePath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_ImagePath.TextChanged

    GoAnnot.ImagePath = txt_ImagePath.Text
    DiagramAn.Refresh()
  End Sub

  ''' <summary>
  ''' These change only the preview's AFTAnnotation; BTN_OK_Click takes the stored image flags and
  ''' alignment from the on-diagram annotation.
  ''' </summary>
  Private Sub chkStretch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStretch.CheckedChanged
    GoAnnot.AFTAnnotation.ImageStretch = chkStretch.Checked
    DiagramAn.Refresh()
  End Sub

  Private Sub chkAspect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAspect.CheckedChanged
    GoAnnot.AFTAnnotation.ImageKeepAspect = chkAspect.Checked
    DiagramAn.Refresh()
  End Sub

  Private Sub chkAlign_ValueChanged(ByVal o As AFTContentAlign) Handles chkAlign.ValueChanged
    GoAnnot.AFTAnnotation.ContentAlignment = CType(chkAlign.Value, ContentAlignment)
    DiagramAn.Refresh()
  End Sub

  ''' <summary>
  ''' Re-aligns the preview line after its locked alignment changes; BTN_OK_Click reads the same
  ''' control value for the saved annotation.
  ''' </summary>
  Private Sub chkStartPoint_ValueChanged(ByVal o As AFTContentAlign) Handles chkStartPoint.ValueChanged
    GoAnnot.Line.lockedalign = CType(chkStartPoint.Value, ContentAlignment)
    GoAnnot.Line.ALign()

    DiagramAn.Refresh()
  End Sub
#End Region
#Region "Form Level"
  ''' <summary>
  ''' Runs once the form is on screen: pending messages are processed first, then the preview line's
  ''' end is put back at the bottom centre of the preview box, (160,192), and the line is realigned.
  ''' </summary>
  Private Sub AnnotationForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

    ' let Windows process pending messages first
    Application.DoEvents()

    ' reset the line to fit in
    Me.GoAnnot.Line.SetPoint(1, New System.Drawing.PointF(160, 192))
    Me.GoAnnot.Line.ALign()

    Me.DiagramAn.Refresh()

  End Sub
#End Region
#End Region
End Class
