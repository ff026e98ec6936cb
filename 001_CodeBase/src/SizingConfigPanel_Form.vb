' Drives the sizing configuration panel: it shows help text for each sizing section, marks which
' of seven sections are defined or locked, and lists the items still missing in each. Callers push
' status in through RefreshSizingIconsStatus, which stamps overlay markers onto copies of the
' section button icons, stores the undefined-item lists and then redraws the status side panel
' through RefreshSizingStatusPanel. The index order 0 to 6 (objective, cost assignment, candidate
' sets, design requirements, cost libraries, method, design cases) is shared by IsDefined,
' undefinedItems, the lock status array and the button panel, so they must stay aligned.
' FillDescriptionText writes HTML-style text whose links carry SizingHelpEnum values, and the
' hyperlink handler maps those values to help topics.
Imports System.Text
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraEditors
Imports DevExpress.XtraNavBar
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.ButtonPanel

Partial Friend Class SizingConfigPanel_Form
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Index 6 is also read, holding the design case entries that RefreshSizingStatusPanel writes
    ''' to RTB_DDCs. The array is taken by reference from RefreshSizingIconsStatus, so it is shared
    ''' with the caller rather than copied.
    ''' </summary>
    Friend undefinedItems() As List(Of String) 'Objective (0), Cost Assign (1), Candidate Sets (2), Design Reqs (3), Cost DBs (4), Method (5)

    ''' <summary>
    ''' Unmarked base icons, one per sizing button. They are cloned on every refresh so that
    ''' overlays never accumulate on the originals.
    ''' </summary>
    Private SizingIcons() As Bitmap
    ''' <summary>
    ''' Overlay drawn at the top of a button icon, offset 25 pixels right, when that section's lock
    ''' flag is set.
    ''' </summary>
    Private LockImage As Bitmap
    ''' <summary>
    ''' Overlay drawn at the left edge, 25 pixels down, on icons of sections whose IsDefined flag is
    ''' true.
    ''' </summary>
    Private DefinedImage As Bitmap
    Private UndefinedImage As Bitmap
    ''' <summary>
    ''' Seven flags in the shared section order. RefreshSizingIconsStatus writes entries 0 to 6, so
    ''' this array must already hold at least seven elements when it runs.
    ''' </summary>
    Private IsDefined() As Boolean
    ''' <summary>
    ''' True only while BTN_Expand_Click or BTN_Contract_Click is changing every status group in one
    ''' pass.
    ''' </summary>
    Private ContractingOrExpandingAll As Boolean
    ''' <summary>
    ''' True only while RefreshSizingStatusPanel collapses and re-expands the status groups during
    ''' an OpenPanel refresh.
    ''' </summary>
    Private SuppressNavGroupResize As Boolean

    ''' <summary>
    ''' Designer-created controls. Each RTB_ field shows the undefined items of one section, and
    ''' each GRP_ field is the matching collapsible group in NVB_Status.
    ''' </summary>
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents PNL_SizingButtonControl As CodeBase.AFTPanel
    Friend WithEvents PNL_SizingButtonPanel As DevExpress.XtraBars.Docking2010.WindowsUIButtonPanel
    Friend WithEvents LBL_DescriptionTextHTML As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BTN_DockTop As System.Windows.Forms.Button
    Friend WithEvents BTN_DockBottom As System.Windows.Forms.Button
    Friend WithEvents PNL_UndefinedItems As System.Windows.Forms.Panel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents RTB_ObjectiveItems As System.Windows.Forms.RichTextBox
    Friend WithEvents RTB_CostDBsItems As System.Windows.Forms.RichTextBox
    Friend WithEvents RTB_CandidateSetstems As System.Windows.Forms.RichTextBox
    Friend WithEvents BTN_ShowPanel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RTB_DesignReqItems As System.Windows.Forms.RichTextBox
    Friend WithEvents NVB_Status As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents GRP_Objective As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents GRP_CandSets As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents GRP_CostDBs As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents GRP_DesReqs As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents PIC_Close As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RTB_CostAssignments As System.Windows.Forms.RichTextBox
    Friend WithEvents RTB_Method As System.Windows.Forms.RichTextBox
    Friend WithEvents RTB_DDCs As System.Windows.Forms.RichTextBox
    Friend WithEvents GRP_CostAssign As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents GRP_Method As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents GRP_DDCs As DevExpress.XtraNavBar.NavBarGroup

    ''' <summary>
    ''' Builds the help text for one sizing section and shows it in LBL_DescriptionTextHTML. The
    ''' text uses b tags and href tags whose target is a SizingHelpEnum value; those same values
    ''' come back in e.Link when a link is clicked. An enum value with no matching Case leaves the
    ''' builder empty, so only AdditionalText, if any, is shown.
    ''' </summary>
    Friend Sub FillDescriptionText(ByVal TextControlID As sizingpanelButtonsEnum, _
                          Optional ByVal AdditionalText As String = "")

        Dim TextToDisplay As New StringBuilder
        ' Only an exact "Cost" result selects the combined Size/Cost wording below. Any other
        ' keyword produces "Sizing Assignments", while the keyword itself is still put into the
        ' sentences as returned and also in lower case.
        Dim SizeCostKeyword As String = GetSizingCostString(False)
        Dim sizeCostLower As String = SizeCostKeyword.ToLower
        Dim SizeCostAssignKeyword As String = If(SizeCostKeyword = "Cost", "Size/Cost Assignments", "Sizing Assignments")

        Select Case TextControlID
            Case sizingpanelButtonsEnum.sizingpanelObjective
                TextToDisplay.AppendLine("<b>Sizing Level</b>")
                TextToDisplay.AppendLine()
                ' Each href target here is a SizingHelpEnum value joined into the string. The
                ' hyperlink handler relies on the link text matching that same enum member.
                TextToDisplay.AppendLine("    Perform Sizing - ANS will automatically size the system based on the <b><href=" & SizingHelpEnum.Objective & ">Objective</href></b> and selected options.")
                TextToDisplay.AppendLine("    Calculate " & SizeCostKeyword & ", Do Not Size - ANS will determine the " & sizeCostLower & " of the system based on the original model.")
                TextToDisplay.AppendLine("    Do Not Size - ANS will run the model as though it is a normal RENVEVIA Fathom run, without any sizing or " & sizeCostLower & " calculations.")

                TextToDisplay.AppendLine()

                TextToDisplay.AppendLine("The <b><href=" & SizingHelpEnum.Objective & ">Objective</href></b> is the goal of the sizing process. Physical quantities such as pipe weight or volume can be minimized or maximized, which is often a good approximation for the actual system monetary cost. Monetary Cost can also be used as the Objective.")

                TextToDisplay.AppendLine()

                TextToDisplay.AppendLine("The <b><href=" & SizingHelpEnum.MonetaryCost & ">Monetary Cost</href></b> Objective can size for both <b><href=" & SizingHelpEnum.InitialRecurringCost & ">Initial Costs And Recurring Costs</href></b>, and various combinations thereof. Initial Costs (Material and Installation) describe costs that are only paid one time, and thus do not require any System Life data. Recurring Costs (Energy and Maintenance) describe costs that will accumulate over the lifetime of the system, and will require System Life data. Cost Types can be placed in the ‘Cost Report Only’ column if that type should not influence the Sizing calculations, but desired to be calculated and displayed.")

                TextToDisplay.AppendLine()
                TextToDisplay.AppendLine("<b><href=" & SizingHelpEnum.SizingPanelHelp & ">Read More...</href></b>")

            ' The keyword makes these lines adapt to the current mode. For example, with "Cost"
            ' the second line reads "Always Include In Cost - Cost for this pipe will be
            ' considered."
            Case sizingpanelButtonsEnum.sizingpanelSizeCostAssignments
                TextToDisplay.AppendLine("Automatically Size - The best size for this pipe, with respect to the specified Sizing Objective, will be selected.")
                TextToDisplay.AppendLine("    -Always Include In " & SizeCostKeyword & " - " & SizeCostKeyword & " for this pipe will be considered.")
                TextToDisplay.AppendLine("    -Include in " & SizeCostKeyword & " if Size Changes - Only considers pipe " & sizeCostLower & " if the <b><href=" & SizingHelpEnum.AutomaticallySelectedPipeSize & ">Automatically Selected Pipe Size</href></b> is different than the initial size.")
                TextToDisplay.AppendLine()
                TextToDisplay.AppendLine("Do Not Size - The pipe will not change from the initial size.")
                TextToDisplay.AppendLine("    -Include in " & SizeCostKeyword & " - The " & sizeCostLower & " of the pipe will be included in the <b><href=" & SizingHelpEnum.costreports & ">" & SizeCostKeyword & " Report</href></b>, but it will not be sized. This may represent a pipe that impacts " & sizeCostLower & " but must be a certain size for an unrelated reason.")
                TextToDisplay.AppendLine("    -Do Not Include in " & SizeCostKeyword & " - The pipe is not sized or included in the " & SizeCostKeyword & " Report. Useful for existing pipes that cannot be replaced.")

                TextToDisplay.AppendLine()

                TextToDisplay.AppendLine("<b><href=" & SizingHelpEnum.CommonSizeGroup & ">Common Size Group</href></b> – Sometimes it is necessary or desirable for pipes to be the same size. " & _
                                         "For example, multiple pipes on the Workspace may represent one pipe in the field, such as a header with branching pipes. " & _
                                         "In this case, the individual pipe sections along the header are not typically sized independently. " & _
                                         "Adding pipes to a Common Size Group forces them all to be selected as the same size.")

                TextToDisplay.AppendLine()
                TextToDisplay.AppendLine("<b><href=" & SizingHelpEnum.SizeCostAssignments & ">Read More...</href></b>")

            Case sizingpanelButtonsEnum.sizingpanelCandidateSets
                TextToDisplay.AppendLine("A <b><href=" & SizingHelpEnum.CandidateSets & ">Candidate Set</href></b> contains a list of all possible pipe sizes that are considered during sizing.")

                TextToDisplay.AppendLine()

                ' Uses SizeCostAssignKeyword so the panel name in this link matches the caption
                ' chosen for the assignment section.
                TextToDisplay.AppendLine("Pipes marked under 'Automatically Size' in the <b><href=" & SizingHelpEnum.SizeCostAssignments & ">" & SizeCostAssignKeyword & "</href></b> Panel will require a Candidate Set assignment in order to be sized. " &
                                         "All pipes that share a <b><href=" & SizingHelpEnum.CommonSizeGroup & ">Common Size Group</href></b> are assigned to the same Candidate Set.")

                TextToDisplay.AppendLine()

                TextToDisplay.AppendLine("Multiple Candidate Sets may be defined, but only one set may be assigned to any given pipe or Common Size Group.")

                TextToDisplay.AppendLine()
                TextToDisplay.AppendLine("<b><href=" & SizingHelpEnum.ManageCandidateSets & ">Read More...</href></b>")

            Case sizingpanelButtonsEnum.sizingpanelDesignRequirements
                TextToDisplay.AppendLine("<b><href=" & SizingHelpEnum.DesignRequirement & ">Design Requirements</href></b> ensure that the system will meet design criteria, such as minimum or maximum flow rates, pressures, or temperatures. They can be assigned to any compatible pipe or junction, and multiple Design Requirements can be assigned to individual pipes or junctions.")

                TextToDisplay.AppendLine()

                TextToDisplay.AppendLine("Design Requirements can be assigned to entire <b><href=" & SizingHelpEnum.CommonSizeGroup & ">Common Size Groups</href></b> or, if necessary, to individual pipes within the Common Size Group.")

                TextToDisplay.AppendLine()

                TextToDisplay.AppendLine("Note that system requirements are sometimes defined as boundaries. " & _
                                         "Defining a requirement as a boundary instead of a Design Requirement is more restrictive and may have unintended consequences. " &
                                         "See <b><href=" & SizingHelpEnum.BoundariesvsSizingReqs & ">Boundaries vs. Design Requirements</href></b>.")

                TextToDisplay.AppendLine()
                TextToDisplay.AppendLine("<b><href=" & SizingHelpEnum.AppDesignReqs & ">Read More...</href></b>")

            Case sizingpanelButtonsEnum.sizingpanelCostDB
                TextToDisplay.AppendLine("If the <b><href=" & SizingHelpEnum.SizingPanelHelp & ">Objective</href></b> is based on <b><href=" & SizingHelpEnum.MonetaryCost & ">Monetary Cost</href></b>, then cost information for each sized component must be available. These costs are defined with <b><href=" & SizingHelpEnum.costdb & ">Cost Libraries</href></b>.")

                TextToDisplay.AppendLine()

                TextToDisplay.AppendLine("All costs that can be potentially encountered during the sizing process must be defined. " &
                                         "For example, if Material cost is considered as part of the <b><href=" & SizingHelpEnum.SizingPanelHelp & ">Objective</href></b>, " &
                                         "then every candidate pipe in assigned <b><href=" & SizingHelpEnum.ManageCandidateSets & ">Candidate Sets</href></b> must have a Material cost defined.")

                TextToDisplay.AppendLine()

                TextToDisplay.AppendLine("If a cost type (e.g. Maintenance) is not included in the Objective or Cost Report, then components do not need to have costs of that type defined in the Cost Library.")

                TextToDisplay.AppendLine()

                TextToDisplay.AppendLine("A Cost Library must be associated with an <b><href=" & SizingHelpEnum.ENGDB & ">Engineering Library</href></b>. " & _
                                         "An Engineering Library contains physical definitions of a component such as a pipe or junction. " & _
                                         "To define costs for components, such as pumps or valves, they must first be defined and added to an Engineering Library.")

                TextToDisplay.AppendLine()
                TextToDisplay.AppendLine("<b><href=" & SizingHelpEnum.ManagingSizingCostDBs & ">Read More...</href></b>")

            Case sizingpanelButtonsEnum.sizingpanelSizingMethod
                TextToDisplay.AppendLine("<b><href=" & SizingHelpEnum.SizingType & ">Sizing Type</href></b> describes how the chosen <b><href=" & SizingHelpEnum.SearchAlgorithms & ">Search Method</href></b> will select pipe sizes.")
                TextToDisplay.AppendLine("    -Continuous Sizing will seek to find the best theoretical pipe size. While this represents the best possible system, the <b><href=" & SizingHelpEnum.AutomaticallySelectedPipeSize & ">Automatically Selected Pipe Sizes</href></b> will likely not be commercially available.")
                TextToDisplay.AppendLine("    -Discrete Sizing will seek to find the ideal pipe size listed in the Candidate Set. These solutions are usually near, but never better than, the continuous solution.")
                TextToDisplay.AppendLine()
                TextToDisplay.AppendLine("There are numerous Search Methods available for Sizing. The best Method may vary depending on the situation, and different Search Methods may yield different results for an equivalent system, so it is a good practice to compare several Methods for any sizing problem. Note that some of these Search Methods will not be available unless the Sizing Type is 'Discrete Sizing'.")
                TextToDisplay.AppendLine()
                TextToDisplay.AppendLine("<b><href=" & SizingHelpEnum.SizingMethod & ">Read More...</href></b>")

            Case sizingpanelButtonsEnum.sizingpanelDependentDesignCases
                TextToDisplay.AppendLine("Many systems have multiple <b><href=" & SizingHelpEnum.AppDesignReqs & ">Design Requirements</href></b> that apply for different operating conditions which must be accounted for in the overall system design. These variable conditions may be due to seasonal effects, or variations in system operation.")
                TextToDisplay.AppendLine()
                TextToDisplay.AppendLine("<b><href=" & SizingHelpEnum.DependentDesignCases & ">Read More...</href></b>")

            ' Only a single heading line is written here; any summary details have to come from
            ' AdditionalText, which is appended after the Select.
            Case sizingpanelButtonsEnum.sizingpanelSummary
                TextToDisplay.AppendLine("This Panel summarizes the Sizing parameters that have been selected in the preceding Sizing Panels.")
                TextToDisplay.AppendLine()

        End Select

        ' AdditionalText is appended after the section text, whichever section was chosen, and an
        ' empty string adds nothing.
        If AdditionalText <> "" Then TextToDisplay.AppendLine(AdditionalText)

        ' The height is reset to zero before the new text is assigned.
        LBL_DescriptionTextHTML.Height = 0
        LBL_DescriptionTextHTML.Text = TextToDisplay.ToString
        ' With wrapping turned off, lines break only at the newlines from AppendLine. Each
        ' paragraph stays on one line, however long it is.
        LBL_DescriptionTextHTML.Appearance.TextOptions.WordWrap = WordWrap.NoWrap
        LBL_DescriptionTextHTML.Appearance.Options.UseTextOptions = True
    End Sub

    ''' <summary>
    ''' Turns a clicked link's value into a help topic. A value that matches no Case keeps the
    ''' default topic, HelpEnum.PointAireSizing, so a help file still opens.
    ''' </summary>
    Private Sub LBL_DescriptionTextHTML_HyperlinkClick(sender As Object, e As HyperlinkClickEventArgs)

        Dim HelpEnumValue As Integer = HelpEnum.PointAireSizing

        ' e.Link holds the href target written by FillDescriptionText, so every SizingHelpEnum
        ' value used there needs a Case here to reach its own topic.
        Select Case e.Link

            'Sizing Panel
            Case SizingHelpEnum.SizingOverview
                HelpEnumValue = HelpEnum.SizingOverview
            Case SizingHelpEnum.Objective
                HelpEnumValue = HelpEnum.SizingObjective
            Case SizingHelpEnum.MonetaryCost
                HelpEnumValue = HelpEnum.MonetaryCostSizingObjective
            Case SizingHelpEnum.InitialRecurringCost
                HelpEnumValue = HelpEnum.InitialRecurringCost
            Case SizingHelpEnum.SizingPanelHelp
                HelpEnumValue = HelpEnum.SizingPanelHelp
            Case SizingHelpEnum.AutomaticallySelectedPipeSize
                HelpEnumValue = HelpEnum.AutomaticallySelectedPipeSizes
            Case SizingHelpEnum.costreports
                HelpEnumValue = HelpEnum.costreports
            Case SizingHelpEnum.CommonSizeGroup
                HelpEnumValue = HelpEnum.CommonSizeGroup
            Case SizingHelpEnum.SizeCostAssignments
                HelpEnumValue = HelpEnum.SizeCostAssignments
            Case SizingHelpEnum.CandidateSets
                HelpEnumValue = HelpEnum.CandidateSets
            Case SizingHelpEnum.ManageCandidateSets
                HelpEnumValue = HelpEnum.ManageCandidateSets
            Case SizingHelpEnum.DesignRequirement
                HelpEnumValue = HelpEnum.DesignRequirement
            Case SizingHelpEnum.BoundariesvsSizingReqs
                HelpEnumValue = HelpEnum.BoundariesvsSizingReqs
            Case SizingHelpEnum.AppDesignReqs
                HelpEnumValue = HelpEnum.AppDesignReqs
            Case SizingHelpEnum.costdb
                HelpEnumValue = HelpEnum.costdb
            Case SizingHelpEnum.ENGDB
                HelpEnumValue = HelpEnum.ENGDB
            Case SizingHelpEnum.ManagingSizingCostDBs
                HelpEnumValue = HelpEnum.ManagingSizingCostDBs
            Case SizingHelpEnum.SizingType
                HelpEnumValue = HelpEnum.SizingType
            Case SizingHelpEnum.SearchAlgorithms
                HelpEnumValue = HelpEnum.SearchAlgorithms
            Case SizingHelpEnum.SizingMethod
                HelpEnumValue = HelpEnum.SizingMethod
            Case SizingHelpEnum.ScenarioManager
                HelpEnumValue = HelpEnum.ScenarioManager
            Case SizingHelpEnum.DependentDesignCases
                HelpEnumValue = HelpEnum.DependentDesignCases

        End Select

        'Launch The Help...
        AFTHelp(CType(HelpEnumValue, HelpEnum)).OpenHelpFile()

    End Sub

    ''' <summary>
    ''' Toggles the description area between collapsed and restored. The height test of 30 is
    ''' treated as the collapsed state, and the splitter position from before collapsing is kept in
    ''' Panel1.Tag.
    ''' </summary>
    Private Sub PNL_Description_CustomButtonClick(sender As Object, e As BaseButtonEventArgs)

        ' The splitter position is saved before the splitter moves to the full control height,
        ' pushing Panel2 to its smallest size; the button image then changes to the up chevron.
        If SplitContainerControl1.Panel2.Height <> 30 Then
            'Expand It...
            SplitContainerControl1.Panel1.Tag = SplitContainerControl1.SplitterPosition
            SplitContainerControl1.SplitterPosition = SplitContainerControl1.Height
            e.Button.Properties.Image = My.Resources.chevronup
        Else
            'Contract It
            If SplitContainerControl1.Panel1.Tag Is Nothing Then SplitContainerControl1.Panel1.Tag = SplitContainerControl1.Height - SplitContainerControl1.Height / 4
            SplitContainerControl1.SplitterPosition = CInt(SplitContainerControl1.Panel1.Tag)
            e.Button.Properties.Image = My.Resources.chevrondown
        End If

    End Sub

    ''' <summary>
    ''' Docks the button panel at the bottom and shows only the button that moves it back to the
    ''' top. The choice is written to SizingPrefs so the orientation is kept as a preference.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        PNL_SizingButtonControl.Dock = DockStyle.Bottom
        BTN_DockBottom.Visible = False
        BTN_DockTop.Visible = True
        SizingPrefs.SNPOrientation = sizingPreferences.SNPOrientationEnum.SNPOrientBottom
    End Sub

    ''' <summary>
    ''' This is the reverse of Button1_Click: it docks the panel at the top, shows the dock-bottom
    ''' button and stores the top orientation.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        PNL_SizingButtonControl.Dock = DockStyle.Top
        BTN_DockBottom.Visible = True
        BTN_DockTop.Visible = False
        SizingPrefs.SNPOrientation = sizingPreferences.SNPOrientationEnum.SNPOrientTop
    End Sub

    ''' <summary>
    ''' Entry point for status updates. Both arrays must hold at least seven entries in the shared
    ''' section order, because icon index i is drawn onto button i of PNL_SizingButtonPanel.
    ''' </summary>
    Friend Sub RefreshSizingIconsStatus(ByVal undefinedItemsIn() As List(Of String), _
                                       ByVal IsDefinedIn() As Boolean)

        For i As Integer = 0 To 6
            IsDefined(i) = IsDefinedIn(i)
        Next

        For i As Integer = 0 To 6 'Note: RENVEVIACases sometimes needs a status also.
            ' The clone keeps SizingIcons(i) unmarked. Without it, each refresh would draw another
            ' lock or defined marker onto the stored base image.
            Dim tempimage As Bitmap = CType(SizingIcons(i).Clone, Bitmap)
            Dim grafx As Graphics = Graphics.FromImage(tempimage)
            'Determine if panel is locked...
            If OptimizationData.PanelLockStatus(i) = True Then grafx.DrawImage(LockImage, New Point(25, 0))
            'Determine if panel is defined...
            If IsDefined(i) Then
                grafx.DrawImage(DefinedImage, New Point(0, 25))
            Else
                grafx.DrawImage(UndefinedImage, New Point(0, 25))
            End If
            ' The Graphics object is released before the image is handed to the button. The button
            ' gets its own fresh bitmap on every refresh.
            grafx.Dispose()
            PNL_SizingButtonPanel.Buttons(i).Properties.Image = tempimage
        Next

        ' The lists are stored before RefreshSizingStatusPanel runs, because that method reads
        ' undefinedItems directly.
        undefinedItems = undefinedItemsIn

        RefreshSizingStatusPanel()
    End Sub

    ''' <summary>
    ''' Fills the status side panel with one text box of missing items per section and sets a
    ''' defined or undefined icon on each group. When OpenPanel is true, it also shows the panel and
    ''' expands only the groups for undefined sections.
    ''' </summary>
    Friend Sub RefreshSizingStatusPanel(Optional ByVal OpenPanel As Boolean = False)

        'Objective, size/cost assign, candidate sets, design reqs, Cost DBs, Method, DDCs
        Dim tempuitem As New StringBuilder
        Dim tempuitem2 As New StringBuilder
        Dim tempuitem3 As New StringBuilder
        Dim tempuitem4 As New StringBuilder
        Dim tempuitem5 As New StringBuilder
        Dim tempuitem6 As New StringBuilder
        Dim tempuitem7 As New StringBuilder

        If OpenPanel Then
            ' Every group is collapsed first and then only the undefined ones are expanded. The
            ' suppress flag covers that whole sequence.
            SuppressNavGroupResize = True
            For Each group As NavBarGroup In NVB_Status.Groups
                group.Expanded = False 'Have to expand from all open state because of unwanted resize problems
            Next

            PNL_UndefinedItems.Visible = True
            Splitter2.Visible = True
            ' The panel and its splitter are made visible together, and the splitter is put at 400
            ' each time the panel is opened this way.
            Splitter2.SplitPosition = 400

            GRP_Objective.Expanded = Not IsDefined(0)
            GRP_CostAssign.Expanded = Not IsDefined(1)
            GRP_CandSets.Expanded = Not IsDefined(2)
            ' Groups follow the shared indexes, not their order in the panel: cost libraries use
            ' index 4 and design requirements use index 3.
            GRP_CostDBs.Expanded = Not IsDefined(4)
            GRP_DesReqs.Expanded = Not IsDefined(3)
            GRP_Method.Expanded = Not IsDefined(5)
            GRP_DDCs.Expanded = Not IsDefined(6)

            ' The caption reads "Sizing Assignments" for the engineering objective category and
            ' "Cost Assignments" for any other category.
            GRP_CostAssign.Caption = If(OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering, "Sizing", "Cost") & " Assignments"
            SuppressNavGroupResize = False
        End If

        ' Each section's items are written one per line, and an empty list clears the text box.
        ' undefinedItems must already be set, normally by RefreshSizingIconsStatus.
        For i As Integer = 0 To undefinedItems(0).Count - 1
            tempuitem.AppendLine(undefinedItems(0)(i))
        Next
        RTB_ObjectiveItems.Text = tempuitem.ToString

        For i As Integer = 0 To undefinedItems(1).Count - 1
            tempuitem2.AppendLine(undefinedItems(1)(i))
        Next
        RTB_CostAssignments.Text = tempuitem2.ToString

        For i As Integer = 0 To undefinedItems(2).Count - 1
            tempuitem3.AppendLine(undefinedItems(2)(i))
        Next
        RTB_CandidateSetstems.Text = tempuitem3.ToString

        For i As Integer = 0 To undefinedItems(3).Count - 1
            tempuitem4.AppendLine(undefinedItems(3)(i))
        Next
        RTB_DesignReqItems.Text = tempuitem4.ToString

        For i As Integer = 0 To undefinedItems(4).Count - 1
            tempuitem5.AppendLine(undefinedItems(4)(i))
        Next
        RTB_CostDBsItems.Text = tempuitem5.ToString

        For i As Integer = 0 To undefinedItems(5).Count - 1
            tempuitem6.AppendLine(undefinedItems(5)(i))
        Next
        RTB_Method.Text = tempuitem6.ToString

        ' This loop runs FirstOrdinaryCase + OptimizationData.nOrdinaryCases entries, not the
        ' list's Count. undefinedItems(6) must therefore hold at least that many entries. For
        ' example, with FirstOrdinaryCase = 1 and 3 ordinary cases, it reads entries 0 to 3.
        For i As Integer = 0 To FirstOrdinaryCase + OptimizationData.nOrdinaryCases - 1
            tempuitem7.AppendLine(undefinedItems(6)(i))
        Next
        RTB_DDCs.Text = tempuitem7.ToString

        'Set Status Button Icons...
        DrawAndSetStatusPanelIcons(My.Resources.Sizing_16x16_Objective, IsDefined(0), GRP_Objective)
        DrawAndSetStatusPanelIcons(My.Resources.Sizing_16x16_SizeCost, IsDefined(1), GRP_CostAssign)
        DrawAndSetStatusPanelIcons(My.Resources.Sizing_16x16_CandSets, IsDefined(2), GRP_CandSets)
        DrawAndSetStatusPanelIcons(My.Resources.Sizing_16x16_DesignReq, IsDefined(3), GRP_DesReqs)
        DrawAndSetStatusPanelIcons(My.Resources.Sizing_16x16_CostDBs, IsDefined(4), GRP_CostDBs)
        DrawAndSetStatusPanelIcons(My.Resources.Sizing_16x16_Method, IsDefined(5), GRP_Method)
        DrawAndSetStatusPanelIcons(My.Resources.Sizing_16x16_DesignCases, IsDefined(6), GRP_DDCs)

        ' Group heights are recalculated after text and icons are set, so they reflect the current
        ' content.
        SetStatusGroupHeights()

        If FORMMDI(4) Then
        End If

    End Sub

    ''' <summary>
    ''' Composes a 36 by 16 group icon: the defined or undefined marker at the left edge and the
    ''' section icon starting at x = 18.
    ''' </summary>
    Private Sub DrawAndSetStatusPanelIcons(ByVal panelIcon As Bitmap, ByVal status As Boolean, ByVal group As NavBarGroup)
        Dim tempimage As New Bitmap(36, 16)
        Dim grafx = Graphics.FromImage(tempimage)
        grafx.DrawImage(If(status, My.Resources.Sizing_16x16_Defined, My.Resources.Sizing_16x16_Undefined), New Point(0, 0))
        grafx.DrawImage(panelIcon, New Point(18, 0))
        grafx.Dispose()
        group.SmallImage = tempimage
    End Sub

    ''' <summary>
    ''' Toggles the splitter and the status panel together, so they always share the same
    ''' visibility.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs)
        Splitter2.Visible = Not Splitter2.Visible
        PNL_UndefinedItems.Visible = Not PNL_UndefinedItems.Visible
    End Sub

    ''' <summary>
    ''' Toggles the status panel and its splitter, and resets the caption of the show-panel button
    ''' on FORMSizingPanel so it can open the panel again.
    ''' </summary>
    Private Sub PIC_Close_Click(sender As Object, e As EventArgs)
        Splitter2.Visible = Not Splitter2.Visible
        FORMSizingPanel.BTN_ShowPanel.Links(0).Caption = "Show Status Panel"
        PNL_UndefinedItems.Visible = Not PNL_UndefinedItems.Visible
    End Sub

    ''' <summary>
    ''' Hover image for the close picture; PIC_Close_MouseLeave swaps back to the normal image.
    ''' </summary>
    Private Sub PIC_Close_MouseEnter(sender As Object, e As EventArgs)
        PIC_Close.Image = My.Resources.Sizing_19x19_CancelHover
    End Sub

    Private Sub PIC_Close_MouseLeave(sender As Object, e As EventArgs)
        PIC_Close.Image = My.Resources.Sizing_19x19_Cancel
    End Sub


    ''' <summary>
    ''' Expands every status group inside BeginUpdate and EndUpdate so the control redraws once. The
    ''' flag is raised only during the loop, and the group heights are recalculated afterwards.
    ''' </summary>
    Private Sub BTN_Expand_Click(sender As Object, e As EventArgs)
        ContractingOrExpandingAll = True
        NVB_Status.BeginUpdate()
        For Each group As NavBarGroup In NVB_Status.Groups
            group.Expanded = True
        Next
        NVB_Status.EndUpdate()
        ContractingOrExpandingAll = False
        SetStatusGroupHeights()
    End Sub

    ''' <summary>
    ''' Collapses every group inside one update batch with the same flag handling. Unlike expand, no
    ''' height recalculation follows.
    ''' </summary>
    Private Sub BTN_Contract_Click(sender As Object, e As EventArgs)
        ContractingOrExpandingAll = True
        NVB_Status.BeginUpdate()
        For Each group As NavBarGroup In NVB_Status.Groups
            group.Expanded = False
        Next
        NVB_Status.EndUpdate()
        ContractingOrExpandingAll = False
    End Sub
End Class
