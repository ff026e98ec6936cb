' Hosts a set of sizing settings pages behind a row of toggle buttons, showing one page at a time
' in the upper split panel, with a help description below it. Load gives every button its own
' index as its Tag. Checking a button unchecks the others, disposes the old page and builds a
' fresh user control keyed by that Tag. The arrow buttons and the reload methods only change which
' button is checked and leave the rebuild to the checked handler. The resize handlers and the
' collapse button move the splitter so the description area keeps its height.
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraEditors.ButtonsPanelControl

Public Class SizingConfigPanelForm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Height in pixels of the lower description area, measured from the bottom of the split
	''' container. It is recorded when a resize starts and reapplied in the Resize handler.
	''' </summary>
	Private DescriptionHeight As Integer
	Private LoadFlag As Boolean
	''' <summary>
	''' Members are used directly as indexes into PNL_SizingButtonPanel.Buttons and compared with
	''' each button's Tag. Their order must therefore match the order of the buttons in the panel.
	''' </summary>
	Private Enum sizingpanelButtonsEnum
		sizingpanelObjective
		sizingpanelSizeCostAssignments
		sizingpanelCandidateSets
		sizingpanelDesignRequirements
		sizingpanelSizingMethod
		sizingpanelDependentDesignCases
		sizingpanelAdvanced
		sizingpanelSummary
	End Enum

	Private Sub BTN_ButtonPanelRight_Click(sender As Object, e As EventArgs) Handles BTN_ButtonPanelRight.Click
		' CheckNext returns the index that was checked before the move, so the new index is derived
		' from it. For example, moving right from index 2 with ButtonInterval 20 gives a scroll
		' value of 60.
		Dim current As Integer = CheckNext(False)
		current = Math.Min(current + 1, Me.PNL_SizingButtonPanel.Buttons.Count - 1)
		Me.SCL_SizingButtons.HorizontalScroll.Value = Me.PNL_SizingButtonPanel.ButtonInterval * current
	End Sub

	''' <summary>
	''' Moving left from index 3 with ButtonInterval 20 checks button 2 and scrolls to 40. At index
	''' 0, CheckNext checks nothing and the scroll stays at 0.
	''' </summary>
	Private Sub BTN_ButtonPanelLeft_Click(sender As Object, e As EventArgs) Handles BTN_ButtonPanelLeft.Click
		Dim current As Integer = CheckNext(True)
		current = Math.Max(current - 1, 0)
		Me.SCL_SizingButtons.HorizontalScroll.Value = Me.PNL_SizingButtonPanel.ButtonInterval * current
	End Sub
  ''' <summary>
  ''' Unchecking first makes the next assignment a real state change, so the checked handler
  ''' rebuilds the Objective page even when it was already selected.
  ''' </summary>
  Sub ReloadSelectedSizingPanel()
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelObjective).Properties.Checked = False
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelObjective).Properties.Checked = True
  End Sub
  ''' <summary>
  ''' Makes the panel behave like a radio group, then swaps the page shown in Panel1 for a new
  ''' control that matches the checked button.
  ''' </summary>
  Private Sub PNL_SizingButtonPanel_ButtonChecked(sender As Object, e As ButtonEventArgs) Handles PNL_SizingButtonPanel.ButtonChecked
    Dim b As WindowsUIButton
    For Each b In Me.PNL_SizingButtonPanel.Buttons
      If b Is e.Button Then
        Continue For
      ElseIf b.IsChecked Then
        b.Checked = False
      End If
    Next
    ' Disposing a child control removes it from its parent's Controls collection. Walking
    ' backwards keeps the remaining indexes valid while items disappear.
    For i As Integer = Me.SplitContainerControl1.Panel1.Controls.Count - 1 To 0 Step -1
      Me.SplitContainerControl1.Panel1.Controls(i).Dispose()
    Next
    Me.SplitContainerControl1.Panel1.Controls.Clear()
    ' The Tag was set to the button's index in Load, so the caption is read through that index.
    ' Line breaks are turned into spaces so the group header stays on one line.
    Dim selectedButtonName As String = PNL_SizingButtonPanel.Buttons(CInt(CType(e.Button, DevExpress.XtraEditors.ButtonPanel.IBaseButton).Properties.Tag)).Properties.Caption
    selectedButtonName = Strings.Replace(selectedButtonName, vbCrLf, " ")
    CType(Me.SplitContainerControl1.Panel1, DevExpress.XtraEditors.GroupControl).Text = selectedButtonName

    ' Tag holds a boxed Integer compared against the enum values. Buttons with no case here leave
    ' Panel1 empty, and the description text stays as it was.
    Select Case CType(e.Button, DevExpress.XtraEditors.ButtonPanel.IBaseButton).Properties.Tag
      Case sizingpanelButtonsEnum.sizingpanelObjective
        Dim newOb As New SizingObjectiveUC()
        newOb.Dock = DockStyle.Fill
        SplitContainerControl1.Panel1.Controls.Add(newOb)
        FillDescriptionText(sizingpanelButtonsEnum.sizingpanelObjective)
      Case sizingpanelButtonsEnum.sizingpanelSizeCostAssignments
        Dim newCA As New SizingCostAssignmentsUC()
        newCA.Dock = DockStyle.Fill
        SplitContainerControl1.Panel1.Controls.Add(newCA)
        FillDescriptionText(sizingpanelButtonsEnum.sizingpanelSizeCostAssignments)
        ' Runs after the control has been docked and parented, so its refresh works against its
        ' final container.
        newCA.ControlRefresh()
      Case sizingpanelButtonsEnum.sizingpanelCandidateSets
        Dim newCS As New SizingCandidateSetsUC()
        newCS.Dock = DockStyle.Fill
        SplitContainerControl1.Panel1.Controls.Add(newCS)
        FillDescriptionText(sizingpanelButtonsEnum.sizingpanelCandidateSets)
      Case sizingpanelButtonsEnum.sizingpanelDesignRequirements
        Dim newDR As New SizingDesignRequirementsUC()
        newDR.Dock = DockStyle.Fill
        SplitContainerControl1.Panel1.Controls.Add(newDR)
        FillDescriptionText(sizingpanelButtonsEnum.sizingpanelDesignRequirements)
      Case sizingpanelButtonsEnum.sizingpanelSizingMethod
        Dim newSM As New SizingMethodUC()
        newSM.Dock = DockStyle.Fill
        SplitContainerControl1.Panel1.Controls.Add(newSM)
        FillDescriptionText(sizingpanelButtonsEnum.sizingpanelSizingMethod)
    End Select


  End Sub
  Private Sub SCL_SizingButtons_Resize(sender As Object, e As EventArgs) Handles SCL_SizingButtons.Resize
	End Sub

	Private Sub SizingConfigPanel_Load(sender As Object, e As EventArgs) Handles Me.Load
    Me.Icon = MakeOwnedIcon(My.Resources.renvevia16_Ruler)

    CommonControls.SetFonts(Me)
		CommonControls.SetFormStyles(Me, 0)
    Me.ControlBox = True
    ' Sets an initial description height before the first layout pass, because ResizeBegin has not
    ' run yet.
    DescriptionHeight = 150
    SizingConfigPanelForm_Resize(Me, e)
    ' Stores each button's position as its Tag. ButtonChecked depends on this to map a button back
    ' to the enum and to its caption.
    For i As Integer = 0 To Me.PNL_SizingButtonPanel.Buttons.Count - 1
      Me.PNL_SizingButtonPanel.Buttons(i).Properties.Tag = i
    Next
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelObjective).Properties.Caption = "Sizing" + vbCrLf + "Objective"
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelSizeCostAssignments).Properties.Caption = "Size/Cost" + vbCrLf + "Assignments"
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelCandidateSets).Properties.Caption = "Candidate" + vbCrLf + "Sets"
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelDesignRequirements).Properties.Caption = "Design" + vbCrLf + "Requirements"
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelSizingMethod).Properties.Caption = "Sizing" + vbCrLf + "Method"
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelDependentDesignCases).Properties.Caption = "Dependent" + vbCrLf + "Design" + vbCrLf + "Cases"

    ' These single-line captions overwrite the multi-line ones assigned just above and are the
    ' ones shown.
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelObjective).Properties.Caption = "Sizing Objective"
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelSizeCostAssignments).Properties.Caption = "Size/Cost Assignments"
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelCandidateSets).Properties.Caption = "Candidate Sets"
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelDesignRequirements).Properties.Caption = "Design Requirements"
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelSizingMethod).Properties.Caption = "Sizing Method"
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelDependentDesignCases).Properties.Caption = "Dependent Design Cases"

    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelObjective).Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelSizeCostAssignments).Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelCandidateSets).Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelDesignRequirements).Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelSizingMethod).Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
    PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelDependentDesignCases).Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center

  End Sub
  ''' <summary>
  ''' Re-triggers the checked handler for the first checked button among the six tested, which
  ''' rebuilds its page from scratch. If none of them is checked, nothing happens.
  ''' </summary>
  Sub ReloadActiveSizingPanel()
    If PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelObjective).IsChecked Then
      PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelObjective).Properties.Checked = False
      PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelObjective).Properties.Checked = True
    ElseIf PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelSizeCostAssignments).IsChecked Then
      PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelSizeCostAssignments).Properties.Checked = False
      PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelSizeCostAssignments).Properties.Checked = True
    ElseIf PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelCandidateSets).IsChecked Then
      PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelCandidateSets).Properties.Checked = False
      PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelCandidateSets).Properties.Checked = True
    ElseIf PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelDesignRequirements).IsChecked Then
      PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelDesignRequirements).Properties.Checked = False
      PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelDesignRequirements).Properties.Checked = True
    ElseIf PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelSizingMethod).IsChecked Then
      PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelSizingMethod).Properties.Checked = False
      PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelSizingMethod).Properties.Checked = True
    ElseIf PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelDependentDesignCases).IsChecked Then
      PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelDependentDesignCases).Properties.Checked = False
      PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelDependentDesignCases).Properties.Checked = True
    End If
  End Sub
  ''' <summary>
  ''' Runs both when the form is shown and when it is hidden. CheckChecked makes a selection only
  ''' while the form is visible.
  ''' </summary>
  Private Sub SizingConfigPanelForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
    CheckChecked()
  End Sub
  ''' <summary>
  ''' Guarantees that a visible form has a page showing by checking Objective when none of the six
  ''' tested buttons is checked. That check then runs the page-building handler.
  ''' </summary>
  Sub CheckChecked()
    If PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelObjective).IsChecked Then
      Exit Sub
    ElseIf PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelSizeCostAssignments).IsChecked Then
      Exit Sub
    ElseIf PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelCandidateSets).IsChecked Then
      Exit Sub
    ElseIf PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelDesignRequirements).IsChecked Then
      Exit Sub
    ElseIf PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelSizingMethod).IsChecked Then
      Exit Sub
    ElseIf PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelDependentDesignCases).IsChecked Then
      Exit Sub
    Else
      If Me.Visible Then
        PNL_SizingButtonPanel.Buttons(sizingpanelButtonsEnum.sizingpanelObjective).Properties.Checked = True
        Exit Sub
      End If
    End If
  End Sub
  ''' <summary>
  ''' Finds the first checked button, checks its neighbour in the chosen direction and returns the
  ''' original index. If no button is checked, the loop ends with current equal to Count. With Count
  ''' 8 and Prev True, it checks button 7 and returns 8. With Prev False, it checks nothing and
  ''' returns 8, and the right-arrow handler clamps that to 7.
  ''' </summary>
  Function CheckNext(Prev As Boolean) As Integer
    Dim current As Integer
    For current = 0 To Me.PNL_SizingButtonPanel.Buttons.Count - 1
      If PNL_SizingButtonPanel.Buttons(current).IsChecked Then Exit For
    Next
    If Prev Then
      If current <> 0 Then PNL_SizingButtonPanel.Buttons(current - 1).Properties.Checked = True
    Else
      If current < Me.PNL_SizingButtonPanel.Buttons.Count - 1 Then PNL_SizingButtonPanel.Buttons(current + 1).Properties.Checked = True
    End If
    Return current
  End Function


  ''' <summary>
  ''' Captures the current description height, for example 500 − 350 = 150, so a manual splitter
  ''' drag is kept through the next resize.
  ''' </summary>
  Private Sub SizingConfigPanelForm_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
    DescriptionHeight = Me.SplitContainerControl1.Height - Me.SplitContainerControl1.SplitterPosition
  End Sub
  ''' <summary>
  ''' Keeps the description a fixed height while there is room for it. With DescriptionHeight 150, a
  ''' height of 400 is above 225, so the splitter goes to 250. A height of 200 is not, so the
  ''' splitter goes to CInt(134.0) = 134 and the top page gets two thirds.
  ''' </summary>
  Private Sub SizingConfigPanelForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
		If Me.SplitContainerControl1.Height > DescriptionHeight * 1.5 Then
			Me.SplitContainerControl1.SplitterPosition = Me.SplitContainerControl1.Height - DescriptionHeight
		Else
			Me.SplitContainerControl1.SplitterPosition = CInt(Me.SplitContainerControl1.Height * 0.67)
		End If


		' The splitter is already adjusted at this point. Only the colour sync with the MDI parent
		' is skipped when FORMMDI is not set.
		If FORMMDI Is Nothing Then Exit Sub

		Me.PNL_SizingButtonControl.GradientButtonHoverLight = FORMMDI.MDIBackColor
		Me.PNL_SizingButtonControl.GradientButtonNormalLight = FORMMDI.MDIBackColor
		Me.PNL_SizingButtonControl.GradientButtonHoverDark = ControlPaint.Dark(FORMMDI.MDIBackColor)
		Me.PNL_SizingButtonControl.GradientButtonNormalDark = ControlPaint.Dark(FORMMDI.MDIBackColor)
		Me.BackColor = FORMMDI.MDIBackColor
  End Sub


  ''' <summary>
  ''' Builds the description shown below the page. Only Candidate Sets has text of its own, and
  ''' AdditionalText is appended after whatever text is chosen. The &lt;b&gt; and &lt;br&gt; tags
  ''' display as formatting only when the label renders HTML.
  ''' </summary>
  Private Sub FillDescriptionText(TextControlID As sizingpanelButtonsEnum, Optional ByVal AdditionalText As String = "")
    Dim TextString As String = ""
    Select Case TextControlID
      Case sizingpanelButtonsEnum.sizingpanelObjective
        TextString = ""
      Case sizingpanelButtonsEnum.sizingpanelSizeCostAssignments
        TextString = ""
      Case sizingpanelButtonsEnum.sizingpanelCandidateSets
        TextString = "A <b>Candidate Set</b> is a group of pipe sizes and types, from which the automated sizing routine can select as it determines the best combination.<br>"
        TextString += "<br>There can be many Candidate Sets created. Each pipe that will be sized must be assigned to one Candidate Set, however, different pipes can use separate Candidate Sets.<br>"
        TextString += "<br><br><b>Note</b> that all pipes with in a Common Size Group will use the same Candidate Set and will have the same final pipe selected."
      Case Else
        TextString = ""
    End Select
    ' The height is reset to zero before the new text and word-wrap settings are applied.
    Me.LBL_DescriptionTextHTML.Height = 0
    Me.LBL_DescriptionTextHTML.Text = TextString + AdditionalText
    Me.LBL_DescriptionTextHTML.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.LBL_DescriptionTextHTML.Appearance.Options.UseTextOptions = True

  End Sub

  ''' <summary>
  ''' A description panel exactly 30 pixels high is treated as collapsed to its header. Otherwise
  ''' the current splitter position is saved in Panel1.Tag, and the splitter moves to the full
  ''' height to hide the description.
  ''' </summary>
  Private Sub PNL_Description_CustomButtonClick(sender As Object, e As BaseButtonEventArgs) Handles PNL_Description.CustomButtonClick
    If Me.SplitContainerControl1.Panel2.Height <> 30 Then
      Me.SplitContainerControl1.Panel1.Tag = Me.SplitContainerControl1.SplitterPosition
      Me.SplitContainerControl1.SplitterPosition = Me.SplitContainerControl1.Height
      e.Button.Properties.Image = My.Resources.chevronup
    Else
      ' With nothing saved yet, the container's half height becomes the restore point. For
      ' example, 301 / 2 = 150.5, and CInt rounds that to the even value 150.
      If Me.SplitContainerControl1.Panel1.Tag Is Nothing Then
        Me.SplitContainerControl1.Panel1.Tag = Me.SplitContainerControl1.Height / 2
      End If
      Me.SplitContainerControl1.SplitterPosition = CInt(Me.SplitContainerControl1.Panel1.Tag)
      e.Button.Properties.Image = My.Resources.chevrondown
    End If
  End Sub
End Class
