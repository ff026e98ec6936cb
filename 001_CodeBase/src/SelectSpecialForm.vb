' Lets the user build a set of checked pipes and junctions by picking a criterion and applying it
' to two checked lists. The choice flows through up to three cascading levels. CMB_SelectionType
' picks the kind of test, and CMB_SubSelectionType picks a property, parameter, group or sizing
' option. A third level is either the From/To range boxes with a units combo, or CMB_Units reused
' as a pick list. The Select and Deselect buttons call SelectObjects, which reads those controls
' and checks or unchecks every listed object that matches. The shared LoadFlag stops the
' sub-selection handler from reconfiguring controls while a combo is being refilled. OK then
' unchecks anything outside LayerID.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class SelectSpecialForm
    Inherits System.Windows.Forms.Form

    'Originated from B100.  Part of the Select Special Utility.

    Public RENVEVIAComboBoxesInitialized As Boolean = False
    Public RENVEVIAListBoxesInitialized As Boolean = False
    Public Cancelled As Boolean
    ''' <summary>
    ''' Backing store for AllowOnlyObjType; it stays 0 (pipes and junctions both allowed) unless the
    ''' setter receives 0, the pipe object type or the junction object type.
    ''' </summary>
    Private mvarAllowOnlyObjType As Integer
    ''' <summary>
    ''' The workspace layer the selection is kept to: with a layer ID (1 up), pipes and junctions
    ''' not shown in that layer are left unchecked when OK is pressed. 0 keeps it to no layer.
    ''' </summary>
    Public LayerID As Integer

    ''' <summary>
    ''' Values run implicitly from 0 (selectiontypeWorkspace) to 17
    ''' (selectiontypeTransientDataExists) and are stored as the item values of CMB_SelectionType.
    ''' The order shown to the user is set by the AFTListAdd calls in Load, not by this enum order.
    ''' </summary>
    Private Enum selectiontypeEnum
        selectiontypeWorkspace
        selectiontypeModelOpen
        selectiontypeModelClosed
        selectiontypeSpecialCond
        selectiontypeNumberRange
        selectiontypeJctType
        selectiontypeBookmarks
        selectiontypePipeInputProps
        selectiontypeJctInputProps
        selectiontypeGroups
        selectiontypePipeOutputProps
        selectiontypeJctOutputProps
        selectiontypeOptimization
        selectiontypeUndefined
        selectionTypeColoredPipes
        selectiontypeUsedasGoalorVar
        selectiontypeVariableFluidProperties
        selectiontypeTransientDataExists
    End Enum

    ''' <summary>
    ''' These values become item values in CMB_SubSelectionType. Pipe input properties start at 701
    ''' (ID 701, Length 702, Linking 703, Material 704) and sizing options at 1201 (Level 1201
    ''' through PipeRangeSets 1208). The same combo also holds output parameter IDs, junction types
    ''' and group indexes; which meaning applies is decided by the top-level selection, not by the
    ''' value range.
    ''' </summary>
    Private Enum subselectiontypeEnum
        subselectionPipeID = 701
        subselectionPipeLength
        subselectionPipeLinking
        subselectionPipeMaterial
        subselectionOptLevel = 1201
        subselectionPipeLinkSets
        subselectionPipeLinkSetsNoDDC
        subselectionPipeConstraints
        subselectionPumpConstraints
        subselectionCVConstraints
        subselectionGenJctConstraints
        subselectionPipeRangeSets
    End Enum

    ''' <summary>
    ''' Third-level values for the Sizing Level choice: 120101, 120102 and 120103. They are the item
    ''' values placed in CMB_Units and are read back into JctOptLevel in SelectObjects for both
    ''' pipes and junctions.
    ''' </summary>
    Private Enum level3subselectiontypeEnum
        level3subselectionOptNotOptimized = 120101
        level3subselectionOptCostOnly
        level3subselectionOptInObjective
    End Enum

    ''' <summary>
    ''' Values 0 to 3 placed in CMB_Units for the Pipe Linking choice. SelectObjects maps them to
    ''' pipe tests: None needs LinkData = 0, Basis needs LinkData = -1, and Linked and Dependent
    ''' both need LinkData &gt; 0, with OptimizeFlag &lt;&gt; 1 and = 1 respectively.
    ''' </summary>
    Private Enum pipelinktypeEnum
        pipelinkNone
        pipelinkBasis
        pipelinkLinked
        pipelinkDependent
    End Enum

    ''' <summary>
    ''' Count of link basis pipes from the last search; Load sets it to -1 before any search.
    ''' Optimization.SetLinkBasisPipes fills it together with BasisPipeIndexes, whose entries are
    ''' read 1-based (1 to NumBasisPipeFound) as indexes into PipeObj.
    ''' </summary>
    Private NumBasisPipeFound As Integer
    Private BasisPipeIndexes() As Integer
    ''' <summary>
    ''' True only while CMB_SubSelectionType is being refilled. It makes
    ''' CMB_SubSelectionType_SelectedIndexChanged skip its control setup and makes the two
    ''' LoadXxxIntoListAndSelect routines exit early.
    ''' </summary>
    Private LoadFlag As Boolean

    ''' <summary>
    ''' Only F1 does anything here: it runs the Help button's handler, so the key opens the same
    ''' help topic as the button.
    ''' </summary>
    Private Sub SelectSpecialForm_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())

        End If
    End Sub

    ''' <summary>
    ''' Limits the dialog to pipes only, junctions only, or both (0). Setting it enables the
    ''' matching Select/Deselect buttons, reloads the allowed list or lists, and disables the frame
    ''' of the excluded kind. A value other than 0, the pipe type or the junction type changes
    ''' nothing and is not stored, so the getter keeps returning the previous value.
    ''' </summary>
    Public Property AllowOnlyObjType() As Integer
        Get
            AllowOnlyObjType = mvarAllowOnlyObjType
        End Get
        Set(ByVal Value As Integer)

            ' In EXE_Mode, errors from the list loads below are skipped and the remaining lines
            ' still run; otherwise they are raised to the caller.
            If EXE_Mode Then On Error Resume Next


            If Value = 0 Then 'enable both pipe and junctions
                BTN_Select_Junctions.Enabled = True
                BTN_Select_Pipes.Enabled = True
                BTN_Deselect_Junctions.Enabled = True
                BTN_Deselect_Pipes.Enabled = True

                ' Both lists are rebuilt from the current model objects, so any checks made before
                ' this call are lost.
                Call PIPEMod.LoadPipesIntoList(LST_ShowPipes, False, False, False) '(1) Removes objects from list that do not belong in control (2) Adds currently defined pipe items to the list
                Call JUNCTION.LoadJctsIntoList(LST_ShowJcts, 0, False, 0, False, False, True, True)

                mvarAllowOnlyObjType = Value

            ElseIf Value = COMPDATA.objtypesEnum.objtypePipe Then 'disable junctions
                BTN_Select_Junctions.Enabled = False
                BTN_Select_Pipes.Enabled = True
                BTN_Deselect_Junctions.Enabled = False
                BTN_Deselect_Pipes.Enabled = True

                Call PIPEMod.LoadPipesIntoList(LST_ShowPipes, False, False, False)

                ' The junction frame is disabled and the Junction Type option is removed from the
                ' selection combo. AFTListGetIndex returns a negative index when the option is
                ' absent, hence the guard. Load always adds Junction Type, so this removal only
                ' takes effect when the property is set after Load has filled CMB_SelectionType.
                CommonControls.EnableControlsInContainer(Me, FRA_ShowJcts, False, False, True) 'Disable all objects in container
                Dim ListIndex As Integer = CMB_SelectionType.AFTListGetIndex(selectiontypeEnum.selectiontypeJctType) 'Remove junction type option
                If ListIndex >= 0 Then
                    CMB_SelectionType.AFTList.RemoveAt(ListIndex)
                End If

                mvarAllowOnlyObjType = Value

            ElseIf Value = COMPDATA.objtypesEnum.objtypeJct Then 'disable pipes
                BTN_Select_Junctions.Enabled = True
                BTN_Select_Pipes.Enabled = False
                BTN_Deselect_Junctions.Enabled = True
                BTN_Deselect_Pipes.Enabled = False

                ' Only the pipe frame is disabled here. No selection-type entries are removed for
                ' junction-only use, so pipe-only criteria stay in the combo and their pipe
                ' buttons are kept off by SetSelectButtonEnabled's guards.
                CommonControls.EnableControlsInContainer(Me, FRA_ShowPipes, False, False, True) 'Disable all objects in container

                Call JUNCTION.LoadJctsIntoList(LST_ShowJcts, 0, False, 0, False, False, True, True) '(1) Removes objects from list that do not belong in control (2) Adds currently defined junction items to the list

                mvarAllowOnlyObjType = Value

            End If
        End Set
    End Property

    ''' <summary>
    ''' Checks or unchecks one junction list row. Callers pass -1 to check (Select buttons) and 0 to
    ''' uncheck (Deselect buttons). ListIndex is a row position in LST_ShowJcts, not a JctObj index.
    ''' </summary>
    Private Sub SetJctSelected(ByRef ListIndex As Integer, ByRef SelectStatus As Integer)

        With LST_ShowJcts
            .SetItemChecked(ListIndex, SelectStatus)
        End With

    End Sub

    ''' <summary>
    ''' Pipe counterpart of SetJctSelected: -1 checks and 0 unchecks the row at ListIndex in
    ''' LST_ShowPipes.
    ''' </summary>
    Private Sub SetPipeSelected(ByRef ListIndex As Integer, ByRef SelectStatus As Integer)

        With LST_ShowPipes
            .SetItemChecked(ListIndex, SelectStatus)
        End With

    End Sub

    ''' <summary>
    ''' Shows or hides the From/To range inputs and the units combo. Every call blanks both text
    ''' boxes, so any change of criterion discards typed limits. It also resets LBL_Range.Text to
    ''' "Range", which is why SetThirdSelectionCombo calls this first and then writes its own
    ''' heading. With ShowUnits False (number range) the units combo stays hidden even when the
    ''' range is shown.
    ''' </summary>
    Private Sub SetRangeFieldsEnabled(ByRef Status As Boolean, Optional ByRef ShowUnits As Boolean = True)

        LBL_Range.Text = "Range"
        LBL_Range.Visible = Status

        LBL_From.Visible = Status
        LBL_From.Enabled = Status
        With TXT_From
            .Visible = Status
            .Enabled = Status
            .Text = ""
            If Status Then
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End If
        End With

        LBL_To.Visible = Status
        LBL_To.Enabled = Status
        TXT_To.Visible = Status
        TXT_To.Enabled = Status
        TXT_To.Text = ""

        With CMB_Units
            .BindStart()
            ' The units combo is stretched to fill from 13 pixels right of TXT_To to the right
            ' edge of CMB_SelectionType. For example, with CMB_SelectionType at Left 10, Width 300
            ' and TXT_To at Left 150, Width 80, the combo gets Left 243 and Width 310 - 243 = 67.
            .Width = CMB_SelectionType.Left + CMB_SelectionType.Width - (TXT_To.Left + TXT_To.Width + 13)
            .Left = TXT_To.Left + TXT_To.Width + 13
            If Status And ShowUnits Then
                ' Units are shown only for a straight numeric range; the third-level pick lists
                ' reuse this combo through SetThirdSelectionCombo instead.
                .Visible = Status 'Value received is True if either we've set CMB_SelectionType to a straight range vs. a subselection requiring a comboitem (which should cause units to be hidden)
                .Enabled = Status
            Else
                ' When the range is being turned off, an extra empty BindStart/BindEnd pair is run
                ' on the combo before hiding it. This is the same pattern the file uses wherever
                ' it hides the default units combo.
                If Status = False Then
                    .BindStart()
                    .BindEnd()
                End If
                .Visible = False
                .Enabled = False
            End If

            .BindEnd()
        End With
    End Sub

    ''' <summary>
    ''' Enables or disables the pipe and junction Select/Deselect pairs. Pipe buttons are left alone
    ''' when AllowOnlyObjType is 1, and junction buttons when it is 2, so those pairs keep whatever
    ''' state they already had. Any other value, including 0, lets both pairs follow the arguments.
    ''' </summary>
    Private Sub SetSelectButtonEnabled(ByRef PipeStatus As Boolean, ByRef JctStatus As Boolean)

        If AllowOnlyObjType <> 1 Then
            BTN_Select_Pipes.Enabled = PipeStatus
            BTN_Deselect_Pipes.Enabled = PipeStatus
        End If

        If AllowOnlyObjType <> 2 Then
            BTN_Select_Junctions.Enabled = JctStatus
            BTN_Deselect_Junctions.Enabled = JctStatus
        End If

    End Sub

    ''' <summary>
    ''' Shows or hides the sub-selection label and combo together. When hiding, the combo also gets
    ''' an empty BindStart/BindEnd pair, like the units combo in SetRangeFieldsEnabled.
    ''' </summary>
    Private Sub SetSubTypeFieldsEnabled(ByRef Status As Boolean)

        LBL_SubSelectionType.Visible = Status

        With CMB_SubSelectionType
            .BindStart()
            If Status = False Then
                .BindStart()
                .BindEnd()
            End If
            .Visible = Status
            .Enabled = Status
            .BindEnd()
        End With

    End Sub

    ''' <summary>
    ''' Turns CMB_Units into a third-level pick list (link status, sizing level, constraint set and
    ''' so on) placed where the sub-selection combo starts. The range fields are hidden first, and
    ''' then LBL_Range is shown again carrying HeadingText as the list's caption.
    ''' </summary>
    Private Sub SetThirdSelectionCombo(ByRef HeadingText As String)

        'Turn off comboboxes at this level

        Call SetRangeFieldsEnabled(False, True)
        LBL_Range.Text = HeadingText
        LBL_Range.Visible = True

        With CMB_Units

            'Position and size the units combo to start where the Sub-selection combo used to start

            .Width = .Left + .Width - CMB_SubSelectionType.Left
            .Left = CMB_SubSelectionType.Left

            .BindStart()
            .BindEnd()
            .Visible = True 'Make the combobox visibile
            .Enabled = True
        End With

    End Sub

    ''' <summary>
    ''' Closes with DialogResult.Cancel. The Cancelled field is not changed here.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Dialog.Get_Help(545)
    End Sub

    ''' <summary>
    ''' When LayerID is 1 or more, every checked pipe or junction that is not in that workspace
    ''' layer is unchecked before the dialog closes with OK. Each list item's Value is an index into
    ''' PipeObj or JctObj, while the layer test takes the object's Number. With LayerID 0 the checks
    ''' are left exactly as the user set them.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim i As Integer

        If LayerID > 0 Then
            For i = 0 To LST_ShowPipes.AFTList.Count - 1
                If LST_ShowPipes.GetItemChecked(i) Then
                    If Not Workspace_Layers_Module.PipeExistsInLayer(LayerID, PipeObj(LST_ShowPipes.AFTList(i).Value).Number) Then LST_ShowPipes.SetItemChecked(i, False)
                End If
            Next i
            For i = 0 To LST_ShowJcts.AFTList.Count - 1
                If LST_ShowJcts.GetItemChecked(i) Then
                    If Not Workspace_Layers_Module.JctExistsInLayer(LayerID, JctObj(LST_ShowJcts.AFTList(i).Value).Number) Then LST_ShowJcts.SetItemChecked(i, False)
                End If
            Next i
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets up the third level after a property, parameter or sizing option is picked. It does
    ''' nothing while LoadFlag is set, because the combo is then being refilled by
    ''' CMB_SelectionType_SelectedIndexChanged. Which branch runs depends on the top-level value in
    ''' CMB_SelectionType, since the sub-selection values only make sense relative to it. The pipe
    ''' count label is refreshed at the end in every case, including when LoadFlag skips the setup.
    ''' </summary>
    Private Sub CMB_SubSelectionType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SubSelectionType.SelectedIndexChanged

        Dim SelectionType, SelectVal, i As Integer

        If Not LoadFlag Then

            SelectionType = CMB_SelectionType.AFTListSelectedValue

            If SelectionType = selectiontypeEnum.selectiontypePipeInputProps Then

                SelectVal = CMB_SubSelectionType.AFTListSelectedValue
                Select Case SelectVal
                    Case subselectiontypeEnum.subselectionPipeID
                        ' Inner diameter and length both use the From/To range with units; only
                        ' the unit category passed to LoadUnitsInControl differs.
                        Call SetRangeFieldsEnabled(True)
                        With CMB_Units
                            Call LoadUnitsInControl(CMB_Units, 10)
                        End With
                        LBL_Comment.Text = "Chooses pipes within the diameter range specified in the From and To text boxes."

                    Case subselectiontypeEnum.subselectionPipeLength
                        Call SetRangeFieldsEnabled(True)
                        With CMB_Units
                            Call LoadUnitsInControl(CMB_Units, 0)
                        End With
                        LBL_Comment.Text = "Chooses pipes within the length range specified in the From and To text boxes."

                    Case subselectiontypeEnum.subselectionPipeLinking

                        ' Link status is chosen from a fixed four-entry list. Each entry's value
                        ' is a pipelinktypeEnum member that SelectObjects turns into a
                        ' LinkData/OptimizeFlag test.
                        Call SetThirdSelectionCombo("Link Status:")

                        With CMB_Units
                            .BindStart()
                            .AFTListAdd("No Linking", pipelinktypeEnum.pipelinkNone)
                            .AFTListAdd("Link Basis", pipelinktypeEnum.pipelinkBasis)
                            .AFTListAdd("Linked to Another Pipe", pipelinktypeEnum.pipelinkLinked)
                            .AFTListAdd("Dependent Design Link", pipelinktypeEnum.pipelinkDependent)
                            .BindEnd()
                            If .Enabled And .Visible Then .Focus()
                        End With
                        LBL_Comment.Text = "Chooses pipes with the linking status selected."

                    Case subselectiontypeEnum.subselectionPipeMaterial

                        Call SetThirdSelectionCombo("Material:")

                        With CMB_Units 'adds all fields of the list to the combo
                            ' The material list fills CMB_Units, and the first entry is
                            ' preselected. In SelectObjects an item value of 0, or the text "(User
                            ' Specified)", is matched against the material name "None"; any other
                            ' value indexes PipeMaterialList.
                            Call LoadPipeMaterialsIntoList(CMB_Units, True, True)
                            'Makes the CMB_Units appear on screen
                            .SelectedIndex = 0
                            .Focus()
                        End With
                End Select

            ElseIf SelectionType = selectiontypeEnum.selectiontypePipeOutputProps Then 'Pipe Output Properties
                ' For output properties the sub-selection value is the parameter ID taken from
                ' OutputData's display order. A negative value means nothing is selected, so the
                ' range fields are left off. Whether the units combo is filled depends on the
                ' parameter's UsesUnits flag, and its UnitType picks the unit list.
                SelectVal = CMB_SubSelectionType.AFTListSelectedValue
                If SelectVal >= 0 Then
                    Call SetRangeFieldsEnabled(True)
                    If COMPDATA.PipeOutputParams(SelectVal) IsNot Nothing Then
                        If COMPDATA.PipeOutputParams(SelectVal).UsesUnits Then
                            With CMB_Units
                                Call LoadUnitsInControl(CMB_Units, COMPDATA.PipeOutputParams(SelectVal).UnitType)
                            End With
                        Else
                            'Hide and disable default units combo
                            With CMB_Units
                                .BindStart()
                                .BindEnd()
                            End With
                        End If
                        LBL_Comment.Text = "Chooses pipes within the range specified in the From and To text boxes for " & COMPDATA.PipeOutputParams(SelectVal).Description
                    End If
                End If

            ElseIf SelectionType = selectiontypeEnum.selectiontypeJctOutputProps Then 'Junction Output Properties

                ' Junction version of the output-property setup, reading COMPDATA.JctOutputParams
                ' by the selected parameter ID.
                SelectVal = CMB_SubSelectionType.AFTListSelectedValue
                If SelectVal >= 0 Then
                    Call SetRangeFieldsEnabled(True)
                    If COMPDATA.JctOutputParams(SelectVal).UsesUnits Then
                        With CMB_Units
                            Call LoadUnitsInControl(CMB_Units, COMPDATA.JctOutputParams(SelectVal).UnitType)
                        End With
                    Else
                        'Hide and disable default units combo
                        With CMB_Units
                            .BindStart()
                            .BindEnd()
                        End With
                    End If
                    LBL_Comment.Text = "Chooses junctions within the range specified in the From and To text boxes for " & COMPDATA.JctOutputParams(SelectVal).Description
                End If

            ElseIf SelectionType = selectiontypeEnum.selectiontypeOptimization Then

                SelectVal = CMB_SubSelectionType.AFTListSelectedValue

                Select Case SelectVal
                    ' Sizing level applies to both pipes (OptimizeFlag) and junctions
                    ' (JctOptimizationLevel), so both button pairs are turned on. The three
                    ' entries carry the level3subselectiontypeEnum values that SelectObjects
                    ' tests.
                    Case subselectiontypeEnum.subselectionOptLevel

                        Call SetSelectButtonEnabled(True, True)
                        Call SetThirdSelectionCombo("Sizing Level:")
                        With CMB_Units
                            .BindStart()
                            .AFTListAdd("No Automated Sizing", level3subselectiontypeEnum.level3subselectionOptNotOptimized)
                            .AFTListAdd(Optimization.GetOptimizationLevelText(2), level3subselectiontypeEnum.level3subselectionOptCostOnly)
                            .AFTListAdd(Optimization.GetOptimizationLevelText(3), level3subselectiontypeEnum.level3subselectionOptInObjective)
                            .BindEnd()
                            .SelectedIndex = 0
                            If .Enabled And .Visible Then .Focus()
                        End With

                        LBL_Comment.Text = "Chooses objects with the sizing level selected."

                    Case subselectiontypeEnum.subselectionPipeLinkSets, subselectiontypeEnum.subselectionPipeLinkSetsNoDDC

                        ' The basis-pipe search can be slow on large models, so the wait cursor is
                        ' shown only for its duration. It refreshes NumBasisPipeFound and
                        ' BasisPipeIndexes each time this option is picked.
                        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                        Call Optimization.SetLinkBasisPipes(NumBasisPipeFound, BasisPipeIndexes)
                        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

                        Call SetThirdSelectionCombo("Link Basis:")

                        With CMB_Units
                            .BindStart()

                            ' With no basis pipes both button pairs are disabled and a placeholder
                            ' with value -1 is listed, so there is nothing to apply. Otherwise
                            ' each basis pipe is listed with its PipeObj index as the item value,
                            ' and only pipe buttons are enabled.
                            If NumBasisPipeFound = 0 Then
                                Call SetSelectButtonEnabled(False, False)
                                .AFTListAdd("None Defined", -1)
                            Else
                                Call SetSelectButtonEnabled(True, False)
                                For i = 1 To NumBasisPipeFound
                                    .AFTListAdd(PipeObj(BasisPipeIndexes(i)).NumberAndName(False, 3, False), BasisPipeIndexes(i))
                                Next i
                            End If

                            .BindEnd()
                            .SelectedIndex = 0
                            If .Enabled And .Visible Then .Focus()
                        End With

                        ' Both link-group options share the basis list built above; they differ
                        ' only in how SelectObjects matches pipes against the chosen basis.
                        If SelectVal = subselectiontypeEnum.subselectionPipeLinkSets Then
                            LBL_Comment.Text = "Chooses all pipes that are linked to the selected link basis pipe, including the basis pipe."
                        Else
                            LBL_Comment.Text = "Chooses all pipes that are linked to the selected link basis pipe, including the basis pipe. Pipes linked as a Dependenant Design Case link are not selected."
                        End If

                    Case subselectiontypeEnum.subselectionPipeConstraints

                        ' Constraint-set options list sets by 1-based position. SelectObjects
                        ' turns the position back into the set name and matches objects by that
                        ' name. Pipe sets enable pipe buttons only, while compressor,
                        ' control-valve and general-junction sets enable junction buttons only.
                        Call SetSelectButtonEnabled(True, False)
                        Call SetThirdSelectionCombo("Constraint Set:")
                        With CMB_Units
                            .BindStart()
                            For i = 1 To Optimization.PipeConstraints.NumConstraintSets
                                .AFTListAdd(Optimization.PipeConstraints.ConstraintSet(i).SetName, i)
                            Next i
                            .BindEnd()
                            .SelectedIndex = 0
                            If .Enabled And .Visible Then .Focus()
                        End With

                        LBL_Comment.Text = "Chooses all pipes that use the selected pipe constraint set."

                    Case subselectiontypeEnum.subselectionPumpConstraints

                        Call SetSelectButtonEnabled(False, True)
                        Call SetThirdSelectionCombo("Constraint Set:")
                        With CMB_Units
                            .BindStart()
                            For i = 1 To Optimization.PumpConstraints.NumConstraintSets
                                .AFTListAdd(Optimization.PumpConstraints.ConstraintSet(i).SetName, i)
                            Next i
                            .BindEnd()
                            .SelectedIndex = 0
                            If .Enabled And .Visible Then .Focus()
                        End With

                    Case subselectiontypeEnum.subselectionCVConstraints

                        Call SetSelectButtonEnabled(False, True)
                        Call SetThirdSelectionCombo("Constraint Set:")
                        With CMB_Units
                            .BindStart()
                            For i = 1 To Optimization.CVConstraints.NumConstraintSets
                                .AFTListAdd(Optimization.CVConstraints.ConstraintSet(i).SetName, i)
                            Next i
                            .BindEnd()
                            .SelectedIndex = 0
                            If .Enabled And .Visible Then .Focus()
                        End With

                        LBL_Comment.Text = "Chooses all control valves that use the selected constraint set."

                    Case subselectiontypeEnum.subselectionGenJctConstraints

                        Call SetSelectButtonEnabled(False, True)
                        Call SetThirdSelectionCombo("Constraint Set:")
                        With CMB_Units
                            .BindStart()
                            For i = 1 To Optimization.JctConstraints.NumConstraintSets
                                .AFTListAdd(Optimization.JctConstraints.ConstraintSet(i).SetName, i)
                            Next i
                            .BindEnd()
                            .SelectedIndex = 0
                            If .Enabled And .Visible Then .Focus()
                        End With

                        LBL_Comment.Text = "Chooses all junctions that use the selected general junction constraint set."

                    ' Range sets are listed by 1-based position in Optimization.PipeSizeRange;
                    ' SelectObjects compares each pipe's PipeSizeRangeName with the chosen set's
                    ' Name.
                    Case subselectiontypeEnum.subselectionPipeRangeSets
                        Call SetSelectButtonEnabled(True, False)
                        Call SetThirdSelectionCombo("Range Set:")
                        With CMB_Units
                            .BindStart()
                            For i = 1 To Optimization.NumberOfProjectPipeSizeRanges
                                .AFTListAdd(Optimization.PipeSizeRange(i).Name, i)
                            Next i
                            .BindEnd()
                            .SelectedIndex = 0
                            If .Enabled And .Visible Then .Focus()
                        End With

                        LBL_Comment.Text = "Chooses all pipes that use the selected pipe size range set."

                End Select
            End If
        End If

        ' The pipe count is refreshed after every sub-selection change, even though this handler
        ' itself never checks or unchecks items.
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")

    End Sub

    ''' <summary>
    ''' Rebuilds the lower levels whenever the top-level criterion changes. The color-picking
    ''' controls are hidden first. Then the range fields and sub-selection combo are turned off and
    ''' both button pairs turned on, and each case re-enables only what it needs. With nothing
    ''' selected (index below 0), everything is turned off and the comment label is cleared.
    ''' </summary>
    Private Sub CMB_SelectionType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SelectionType.SelectedIndexChanged

        Dim i As Integer
        Dim ParaID As Integer

        ' In EXE_Mode any error while filling combos is skipped so that the rest of the controls
        ' still get configured.
        If EXE_Mode Then On Error Resume Next

        BTN_SetColors.Visible = False
        Me.LBL_PipeColor.Visible = False
        Me.LBL_PipeLineColor.Visible = False

        If CMB_SelectionType.SelectedIndex < 0 Then
            Call SetRangeFieldsEnabled(False)
            Call SetSubTypeFieldsEnabled(False)
            Call SetSelectButtonEnabled(False, False)
            LBL_Comment.Text = ""
            Exit Sub
        End If
        Call SetRangeFieldsEnabled(False)
        Call SetSubTypeFieldsEnabled(False)
        Call SetSelectButtonEnabled(True, True) 'Turns on select/deselect buttons

        Select Case CMB_SelectionType.AFTListSelectedValue
            Case selectiontypeEnum.selectiontypeNumberRange 'Number Range
                ' Number range uses the From/To boxes without a units combo, since object numbers
                ' have no units.
                Call SetRangeFieldsEnabled(True, False)
                LBL_Comment.Text = "Chooses objects within the number range specified in the From and To text boxes."

            Case selectiontypeEnum.selectiontypePipeInputProps
                Call SetSubTypeFieldsEnabled(True)
                Call SetSelectButtonEnabled(True, False)
                LBL_SubSelectionType.Text = "Pipe Property:"

                ' LoadFlag is cleared just before BindEnd. Change events raised by BindStart and
                ' the AFTListAdd calls are therefore ignored by the sub-selection handler, while a
                ' change raised by BindEnd or a later selection is handled normally.
                LoadFlag = True 'Prevents re-formatting change to comboboxes on CMB_SubSelectionType changed which is triggered by the bindstart/bindend properties

                'Add items into the Not Used combo
                With CMB_SubSelectionType
                    .BindStart()
                    .AFTListAdd("Pipe Inner Diameter", subselectiontypeEnum.subselectionPipeID)
                    .AFTListAdd("Pipe Length", subselectiontypeEnum.subselectionPipeLength)
                    .AFTListAdd("Pipe Material", subselectiontypeEnum.subselectionPipeMaterial)
                    ' Pipe Linking is offered only when automated sizing is used somewhere in the
                    ' model, matching the condition for the Sizing Parameters top-level option.
                    If IsAutomatedSizingUsedAny() Then .AFTListAdd("Pipe Linking", subselectiontypeEnum.subselectionPipeLinking)
                    LoadFlag = False
                    'Done adding items, now close the combobox
                    .BindEnd()
                    If .Enabled And .Visible Then .Focus()
                End With

            Case selectiontypeEnum.selectiontypePipeOutputProps 'Pipe Output Properties
                Call SetSubTypeFieldsEnabled(True)
                Call SetSelectButtonEnabled(True, False)
                LBL_SubSelectionType.Text = "Pipe Property:"

                LoadFlag = True 'Prevents re-formatting change to comboboxes on CMB_SubSelectionType changed which is triggered by the bindstart/bindend properties

                'Add items into the Not Used combo
                With CMB_SubSelectionType
                    ' Every pipe output parameter's Selected flag is cleared first, then used as
                    ' an "already listed" marker. Each parameter ID is added once even if it
                    ' appears more than once in the display order. For example, display order IDs
                    ' 5, 9, 5 add only 5 and 9. Text-only outputs are skipped because the range
                    ' test needs numbers.
                    Call ClearOutParamSelected(objtypesEnum.objtypePipe)
                    .BindStart()
                    For i = 1 To OutputData.NumPipeParamsUsed
                        ParaID = OutputData.DisplayOrderPipe(i).ParamID
                        If PipeOutputParams(ParaID).TextOnlyOutput = False Then
                            If PipeOutputParams(ParaID).Selected = False Then
                                .AFTListAdd(PipeOutputParams(ParaID).OutputCtrlName, ParaID)
                                PipeOutputParams(ParaID).Selected = True
                            End If
                        End If
                    Next i
                    LoadFlag = False
                    'Done adding items, now close the combobox
                    .BindEnd()
                    'Now set the value to zero (Zero index - that's why we didn't add an item previously to the list:none
                    .SelectedIndex = 0
                    If .Enabled And .Visible Then .Focus()
                End With

            Case selectiontypeEnum.selectiontypeJctOutputProps 'Junction Output Properties
                Call SetSubTypeFieldsEnabled(True)
                Call SetSelectButtonEnabled(False, True)
                LBL_SubSelectionType.Text = "Junction Property:"

                LoadFlag = True 'Prevents re-formatting change to comboboxes on CMB_SubSelectionType changed which is triggered by the bindstart/bindend properties

                'Add items into the Not Used combo
                With CMB_SubSelectionType
                    ' Same single-pass listing for junction output parameters, using the junction
                    ' Selected flags and JctOutputParams.
                    Call ClearOutParamSelected(objtypesEnum.objtypeJct)
                    .BindStart()
                    For i = 1 To OutputData.NumJctParamsUsed
                        ParaID = OutputData.DisplayOrderJct(i).ParamID
                        If JctOutputParams(ParaID).TextOnlyOutput = False Then
                            If JctOutputParams(ParaID).Selected = False Then
                                .AFTListAdd(JctOutputParams(ParaID).OutputCtrlName, ParaID)
                                JctOutputParams(ParaID).Selected = True
                            End If
                        End If
                    Next i
                    LoadFlag = False
                    'Done adding items, now close the combobox
                    .BindEnd()
                    'Now set the value to zero (Zero index - that's why we didn't add an item previously to the list:none
                    .SelectedIndex = 0
                    If .Enabled And .Visible Then .Focus()
                End With

            Case selectiontypeEnum.selectiontypeJctType 'Junction Type
                Call SetSubTypeFieldsEnabled(True)
                ' Junction Type applies only to junctions, so the pipe buttons are turned off.
                ' LoadJctTypes fills the sub-selection combo directly, without LoadFlag.
                Call SetSelectButtonEnabled(False, True) 'Turns off select/deselect buttons since this option is only applicable to junctions
                LBL_SubSelectionType.Text = "Junction Type:"

                With CMB_SubSelectionType
                    Call LoadJctTypes(CMB_SubSelectionType, True)
                    If .Enabled And .Visible Then .Focus()
                End With
                LBL_Comment.Text = "Chooses junction of the type selected in the Junction Type list."

            Case selectiontypeEnum.selectiontypeOptimization
                ' If automated sizing is not used, this case leaves the sub-selection combo
                ' hidden. Each constraint and range entry is added only when at least one set
                ' exists, so the third-level list the handler builds from it is never empty when
                ' its index is set to 0.
                If IsAutomatedSizingUsedAny() Then
                    Call SetSubTypeFieldsEnabled(True)
                    LBL_SubSelectionType.Text = "Sizing Parameters:"
                    With CMB_SubSelectionType
                        LoadFlag = True 'Prevents re-formatting change to comboboxes on CMB_SubSelectionType changed which is triggered by the bindstart/bindend properties
                        .BindStart()
                        .AFTListAdd("Sizing Level", subselectiontypeEnum.subselectionOptLevel)
                        .AFTListAdd("Pipe Link Groups", subselectiontypeEnum.subselectionPipeLinkSets)
                        .AFTListAdd("Pipe Link Groups (no Dependent Design Case)", subselectiontypeEnum.subselectionPipeLinkSetsNoDDC)
                        If Optimization.PipeConstraints.NumConstraintSets > 0 Then .AFTListAdd("Pipe Constraint Sets", subselectiontypeEnum.subselectionPipeConstraints)
                        If Optimization.PumpConstraints.NumConstraintSets > 0 Then .AFTListAdd("Compressor Constraint Sets", subselectiontypeEnum.subselectionPumpConstraints)
                        If Optimization.CVConstraints.NumConstraintSets > 0 Then .AFTListAdd("Control Valve Constraint Sets", subselectiontypeEnum.subselectionCVConstraints)
                        If Optimization.JctConstraints.NumConstraintSets > 0 Then .AFTListAdd("General Junction Constraint Sets", subselectiontypeEnum.subselectionGenJctConstraints)
                        If Optimization.NumberOfProjectPipeSizeRanges > 0 Then .AFTListAdd("Pipe Range Sets", subselectiontypeEnum.subselectionPipeRangeSets)
                        LoadFlag = False
                        .BindEnd()
                        .SelectedIndex = 0
                        If .Enabled And .Visible Then .Focus()
                    End With
                End If

            Case selectiontypeEnum.selectiontypeGroups 'Groups
                Call SetSubTypeFieldsEnabled(True)
                Call SetSelectButtonEnabled(True, True)
                LBL_SubSelectionType.Text = "Group Name:"
                ' Group names are loaded into the sub-selection combo and the first group is
                ' preselected when any exist. SelectObjects exits without changes when the group
                ' value is 0.
                Call WkspGroups.FillGroupNameCombo(CMB_SubSelectionType, 0)
                If CMB_SubSelectionType.AFTList.Count > 0 Then CMB_SubSelectionType.SelectedIndex = 0
                With CMB_SubSelectionType
                    If .Enabled And .Visible Then .Focus()
                End With

                LBL_Comment.Text = "Chooses pipes and junctions which are included in the group selected."

            Case selectiontypeEnum.selectiontypeModelOpen 'Model open
                LBL_Comment.Text = "Chooses objects which are open in the model."

            Case selectiontypeEnum.selectiontypeModelClosed 'Model closed
                LBL_Comment.Text = "Chooses objects which are closed in the model."

            Case selectiontypeEnum.selectiontypeSpecialCond 'Special Condition
                LBL_Comment.Text = "Chooses objects which have Special Conditions set on the Workspace."

            Case selectiontypeEnum.selectiontypeWorkspace 'Selected objects
                LBL_Comment.Text = "Chooses objects which are currently selected (highlighted) on the Workspace."

            Case selectiontypeEnum.selectiontypeBookmarks 'Bookmarked
                LBL_Comment.Text = "Chooses objects which are currently listed as bookmarks."

            Case selectiontypeEnum.selectiontypeUndefined
                LBL_Comment.Text = "Chooses objects which are currently undefined."

            ' Only this option shows the color button and swatch. SelectObjects compares each
            ' pipe's PipeColor with LBL_PipeColor.BackColor, so the swatch color is the criterion.
            Case selectiontypeEnum.selectionTypeColoredPipes
                LBL_Comment.Text = "Chooses Pipes that are a user-specified color."
                BTN_SetColors.Visible = True
                Me.LBL_PipeColor.Visible = True
                Me.LBL_PipeLineColor.Visible = True

            Case selectiontypeEnum.selectiontypeUsedasGoalorVar 'Used as Goal or Variable
                LBL_Comment.Text = "Chooses objects which are currently used as a goal or variable."

            Case selectiontypeEnum.selectiontypeVariableFluidProperties 'Pipe with variable fluid properties
                LBL_Comment.Text = "Chooses pipes which currently have variable fluid properties."
                ' Pipe-only criterion, so the junction buttons are turned off after the default
                ' enabled state set above.
                Call SetSelectButtonEnabled(True, False)

            Case selectiontypeEnum.selectiontypeTransientDataExists
                ' Junction-only criterion, so the pipe buttons are turned off.
                Call SetSelectButtonEnabled(False, True)
                LBL_Comment.Text = "Chooses junctions which currently have transient data dedined (used or ignored)."

            Case Else
                LBL_Comment.Text = ""
        End Select

    End Sub

    ''' <summary>
    ''' Prepares the dialog each time it opens. Selected and Cancelled state are reset, and
    ''' NumBasisPipeFound is marked as not yet searched (-1). The top-level combo is built in a
    ''' fixed display order, with some entries added only when their data exists. Setting index 0
    ''' raises the selection handler, which configures the form for "Selected On Workspace".
    ''' </summary>
    Private Sub SelectSpecialForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)

        Me.ForeColor = SystemColors.WindowText

        Cancelled = False
        NumBasisPipeFound = -1

        With CMB_SelectionType
            .BindStart()
            .AFTListAdd("Selected On Workspace", selectiontypeEnum.selectiontypeWorkspace)
            .AFTListAdd("Closed In Model", selectiontypeEnum.selectiontypeModelClosed)
            .AFTListAdd("Special Conditions Set", selectiontypeEnum.selectiontypeSpecialCond)
            .AFTListAdd("Number Range", selectiontypeEnum.selectiontypeNumberRange)
            .AFTListAdd("Junction Type", selectiontypeEnum.selectiontypeJctType)
            .AFTListAdd("Pipe Input Properties", selectiontypeEnum.selectiontypePipeInputProps)
            .AFTListAdd("Undefined Objects", selectiontypeEnum.selectiontypeUndefined)
            .AFTListAdd("User-Colored Pipes", selectiontypeEnum.selectionTypeColoredPipes)
            ' Conditional options: goal/variable only with the matching access level, transient
            ' data only for that analysis type, output properties only when results exist, and
            ' sizing, bookmarks and groups only when any are defined.
            If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then .AFTListAdd("Used as Goal or Variable", selectiontypeEnum.selectiontypeUsedasGoalorVar)
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then .AFTListAdd("Transient Data Exists", selectiontypeEnum.selectiontypeTransientDataExists)
            If OutputData.IsThereOutput Then
                .AFTListAdd("Pipe Output Properties", selectiontypeEnum.selectiontypePipeOutputProps)
                .AFTListAdd("Junction Output Properties", selectiontypeEnum.selectiontypeJctOutputProps)
            End If
            If IsAutomatedSizingUsedAny() Then .AFTListAdd("Sizing Parameters", selectiontypeEnum.selectiontypeOptimization)
            If Bookmarks.NumBookmarks > 0 Then .AFTListAdd("Set As Bookmarks", selectiontypeEnum.selectiontypeBookmarks)
            If WkspGroups.NumGroups > 0 Then .AFTListAdd("Groups", selectiontypeEnum.selectiontypeGroups)

            .BindEnd()
            .SelectedIndex = 0
        End With


        ' Checking the two "All" radio buttons raises their CheckedChanged handlers. Those
        ' handlers fill both lists with every object through LoadPipesIntoListAndSelect and
        ' LoadJctsIntoListAndSelect.
        OPT_DisplayJcts_All.Checked = True
        OPT_DisplayPipes_All.Checked = True

    End Sub

    ''' <summary>
    ''' Applies the current criterion to one list, pipes or junctions. It works in two phases. First
    ''' it reads the chosen limits, set name, link type or group from the controls into locals. Then
    ''' it walks every row of the list and calls SetPipeSelected or SetJctSelected with SelectStatus
    ''' for each matching object. Rows that do not match are never touched. Repeated Select calls
    ''' therefore add to the checked set, and Deselect removes only the matches.
    ''' </summary>
    Private Sub SelectObjects(ByRef SelectObjType As Integer, ByRef SelectStatus As Integer)
        'Code to Select/Deselect pipes or junctions in the lists

        Dim i, j As Integer
        Dim UnitName As String
        Dim Cancel As Boolean
        Dim UnitsVal As String
        Dim constraintSetPosition As Integer
        Dim JctType As Integer
        Dim PipeDiameterRingSetPosition As Integer
        Dim SelectSubTypeValue As Integer
        Dim TempPipeIndex As Integer

        Dim SelectedPipeProperyUnits As String
        Dim SelectedPipeProperyValue As Single

        Dim Buf As String
        Dim NumRangeStart As Integer
        Dim NumRangeStop As Integer
        Dim PipeMaterialName As String
        Dim IDMin As Single
        Dim IDMax As Single
        Dim SelectSubType As Integer

        Dim pipelinktype As Integer
        Dim pipeindex As Integer
        Dim JctOptLevel As Integer
        Dim GroupIndex As Integer

        ' Holds one output value per pipe, indexed by PipeObj index, filled once before the loop.
        ' The junction branch reuses it after resizing it to MaxJctIndex.
        Dim PipeOutputValues(MaxPipeIndex) As Double '(contains output properties for all pipes)
        Dim SortMethodCode As Integer

        ' In EXE_Mode a failing read or lookup for one object is skipped and the loop carries on
        ' with the next row.
        If EXE_Mode Then On Error Resume Next

        NumRangeStart = 0
        NumRangeStop = 0

        If CMB_SelectionType.SelectedIndex < 0 Then Exit Sub

        SelectSubType = CMB_SelectionType.AFTListSelectedValue

        Select Case SelectSubType

            Case selectiontypeEnum.selectiontypeNumberRange 'Number Range
                Buf = TXT_From.Text
                NumRangeStart = CInteger(Buf, False)
                Buf = TXT_To.Text
                NumRangeStop = CInteger(Buf, False)

            Case selectiontypeEnum.selectiontypePipeInputProps
                'Gets Pipe ID; Pipe Length
                SelectSubTypeValue = CMB_SubSelectionType.AFTListSelectedValue
                Select Case SelectSubTypeValue
                    ' Diameter and length share IDMin/IDMax as the inclusive range bounds.
                    ' UnitsVal holds the units the user typed them in.
                    Case subselectiontypeEnum.subselectionPipeID, subselectiontypeEnum.subselectionPipeLength
                        Buf = TXT_From.Text
                        IDMin = CSingle(Buf, False, False)
                        Buf = TXT_To.Text
                        IDMax = CSingle(Buf, False, False)
                        UnitsVal = Trim(CMB_Units.Text)

                    Case subselectiontypeEnum.subselectionPipeLinking
                        pipelinktype = CMB_Units.AFTListSelectedValue
                        If pipelinktype < 0 Then Exit Sub

                    Case subselectiontypeEnum.subselectionPipeMaterial 'Pipe Materials

                        pipelinktype = CMB_Units.AFTListSelectedValue
                        ' A material value of 0, or the "(User Specified)" entry, becomes the name
                        ' "None"; any other value is an index into PipeMaterialList. Pipes then
                        ' match by exact equality of their Material string.
                        If pipelinktype = 0 Or CMB_Units.Text = "(User Specified)" Then
                            PipeMaterialName = "None"
                        Else
                            PipeMaterialName = PipeMaterialList(pipelinktype).Name
                        End If

                End Select

            Case selectiontypeEnum.selectiontypePipeOutputProps 'Pipe Output Properties
                SelectSubTypeValue = CMB_SubSelectionType.AFTListSelectedValue
                Buf = TXT_From.Text
                IDMin = CSingle(Buf, False, False)
                Buf = TXT_To.Text
                IDMax = CSingle(Buf, False, False)
                UnitsVal = Trim(CMB_Units.Text)

            Case selectiontypeEnum.selectiontypeJctOutputProps 'Junction Output Properties
                SelectSubTypeValue = CMB_SubSelectionType.AFTListSelectedValue
                Buf = TXT_From.Text
                IDMin = CSingle(Buf, False, False)
                Buf = TXT_To.Text
                IDMax = CSingle(Buf, False, False)
                UnitsVal = Trim(CMB_Units.Text)

            Case selectiontypeEnum.selectiontypeJctType
                JctType = CMB_SubSelectionType.AFTListSelectedValue
                ' A junction type value of 0 widens the range to types 1 through 29. Any other
                ' value selects just that type; for example, 7 gives the range 7 to 7 used by the
                ' inclusive test below.
                If JctType = 0 Then
                    NumRangeStart = 1
                    NumRangeStop = 29
                Else
                    NumRangeStart = JctType
                    NumRangeStop = NumRangeStart
                End If

            Case selectiontypeEnum.selectiontypeOptimization
                SelectSubTypeValue = CMB_SubSelectionType.AFTListSelectedValue
                ' The third-level value means different things per option: a level enum value, a
                ' PipeObj index of a basis pipe, or a 1-based constraint or range set position.
                Dim SelectionVal As Integer = CMB_Units.AFTListSelectedValue
                Select Case SelectSubTypeValue
                    Case subselectiontypeEnum.subselectionOptLevel
                        JctOptLevel = SelectionVal

                    Case subselectiontypeEnum.subselectionPipeLinkSets
                        pipeindex = SelectionVal

                    Case subselectiontypeEnum.subselectionPipeLinkSetsNoDDC
                        pipeindex = SelectionVal
                        ' For the no-dependent-design-case option, the basis pipe's index is
                        ' replaced by its Number. The per-pipe test compares LinkData and Number
                        ' against it, whereas the plain link-group test compares indexes from
                        ' GetUltimateLinkPipeIndex.
                        pipeindex = PipeObj(pipeindex).Number

                    Case subselectiontypeEnum.subselectionPipeConstraints
                        constraintSetPosition = SelectionVal
                        ' UnitName is reused to hold the chosen set's name; objects are matched by
                        ' that name, not by position.
                        UnitName = Optimization.PipeConstraints.ConstraintSet(constraintSetPosition).SetName
                    Case subselectiontypeEnum.subselectionPumpConstraints
                        constraintSetPosition = SelectionVal
                        UnitName = Optimization.PumpConstraints.ConstraintSet(constraintSetPosition).SetName

                    Case subselectiontypeEnum.subselectionCVConstraints
                        constraintSetPosition = SelectionVal
                        UnitName = Optimization.CVConstraints.ConstraintSet(constraintSetPosition).SetName

                    Case subselectiontypeEnum.subselectionGenJctConstraints
                        constraintSetPosition = SelectionVal
                        UnitName = Optimization.JctConstraints.ConstraintSet(constraintSetPosition).SetName

                    Case subselectiontypeEnum.subselectionPipeRangeSets
                        PipeDiameterRingSetPosition = SelectionVal
                        UnitName = Optimization.PipeSizeRange(PipeDiameterRingSetPosition).Name
                End Select

            Case selectiontypeEnum.selectiontypeGroups
                GroupIndex = CMB_SubSelectionType.AFTListSelectedValue
                ' A group value of 0 stops here, leaving every check unchanged.
                If GroupIndex = 0 Then Exit Sub

        End Select

        If SelectObjType = objtypesEnum.objtypePipe Then

            With LST_ShowPipes
                ' The list is hidden during the bulk check changes and shown again at the end;
                ' SelectedIndex -1 then removes any row highlight.
                .Visible = False
                If SelectSubType = selectiontypeEnum.selectiontypePipeOutputProps Then 'SOQ Calcs

                    SortMethodCode = 0
                    ' Output values for all pipes are computed once, already converted to
                    ' UnitsVal, so the loop only compares numbers against IDMin and IDMax.
                    Call GetPipeOutputVars(PipeOutputValues, SelectSubTypeValue, UnitsVal, SortMethodCode, False, True, -1, False, 3) 'get values - in named units
                End If

                For i = 0 To .AFTList.Count - 1
                    ' The row's Value is the PipeObj index, so j indexes both PipeObj and
                    ' PipeOutputValues, while i stays the row position used for checking.
                    j = LST_ShowPipes.AFTList(i).Value 'Grab Value from ListBox to see which pipe it is
                    With PipeObj(j)
                        Select Case SelectSubType
                            Case selectiontypeEnum.selectiontypeWorkspace

                                If .Selected Then
                                    Call SetPipeSelected(i, SelectStatus)
                                End If

                            Case selectiontypeEnum.selectiontypeModelClosed 'Closed in model

                                ' For pipes, any nonzero ModelStatus counts as closed in the model
                                ' and 0 counts as open.
                                If .ModelStatus <> 0 Then
                                    Call SetPipeSelected(i, SelectStatus)
                                End If

                            Case selectiontypeEnum.selectiontypeModelOpen 'Open

                                If .ModelStatus = 0 Then
                                    Call SetPipeSelected(i, SelectStatus)
                                End If

                            Case selectiontypeEnum.selectiontypeSpecialCond 'Special Condition

                                If .SpecialCondition > 0 Then
                                    Call SetPipeSelected(i, SelectStatus)
                                End If

                            Case selectiontypeEnum.selectiontypeNumberRange 'Number Range

                                ' Both bounds are inclusive. For example, From 5 To 10 matches
                                ' pipe numbers 5 through 10, and From 10 To 5 matches none.
                                If .Number >= NumRangeStart And .Number <= NumRangeStop Then
                                    Call SetPipeSelected(i, SelectStatus)
                                End If

                            Case selectiontypeEnum.selectiontypePipeInputProps

                                SelectedPipeProperyUnits = UnitsVal

                                Select Case SelectSubTypeValue
                                    Case subselectiontypeEnum.subselectionPipeID
                                        ' The pipe's stored value is converted to feet and then
                                        ' into the units chosen in the combo before the inclusive
                                        ' range test. With a to-feet factor a and a from-feet
                                        ' factor b, the compared value is ID × a × b. Pipes whose
                                        ' units are not recognised by UnitsExist are skipped.
                                        ' Length works the same way, using LengthTotal.
                                        If UnitsExist(PipeObj(j).IDUnits) Then
                                            SelectedPipeProperyValue = (PipeObj(j).ID * Convert_To_Feet(.IDUnits)) * Convert_From_Feet(SelectedPipeProperyUnits)
                                            If SelectedPipeProperyValue >= IDMin And SelectedPipeProperyValue <= IDMax Then
                                                Call SetPipeSelected(i, SelectStatus)
                                            End If
                                        End If

                                    Case subselectiontypeEnum.subselectionPipeLength
                                        If UnitsExist(PipeObj(j).LengthUnits) Then
                                            SelectedPipeProperyValue = (PipeObj(j).LengthTotal * Convert_To_Feet(PipeObj(j).LengthUnits)) * Convert_From_Feet(SelectedPipeProperyUnits)
                                            If SelectedPipeProperyValue >= IDMin And SelectedPipeProperyValue <= IDMax Then
                                                Call SetPipeSelected(i, SelectStatus)
                                            End If
                                        End If

                                    Case subselectiontypeEnum.subselectionPipeLinking
                                        ' Link status comes from LinkData: 0 means no link, -1
                                        ' marks a basis pipe, and a positive value means linked.
                                        ' OptimizeFlag = 1 separates dependent design links from
                                        ' ordinary ones.
                                        Select Case pipelinktype
                                            Case pipelinktypeEnum.pipelinkNone
                                                If .LinkData = 0 Then 'No link
                                                    Call SetPipeSelected(i, SelectStatus)
                                                End If
                                            Case pipelinktypeEnum.pipelinkBasis
                                                If .LinkData = -1 Then 'Link Basis pipe
                                                    Call SetPipeSelected(i, SelectStatus)
                                                End If
                                            Case pipelinktypeEnum.pipelinkLinked
                                                If PipeObj(j).LinkData > 0 And .OptimizeFlag <> 1 Then
                                                    Call SetPipeSelected(i, SelectStatus)
                                                End If
                                            Case pipelinktypeEnum.pipelinkDependent
                                                If PipeObj(j).LinkData > 0 And .OptimizeFlag = 1 Then
                                                    Call SetPipeSelected(i, SelectStatus)
                                                End If
                                        End Select

                                    Case subselectiontypeEnum.subselectionPipeMaterial 'Pipe Materials

                                        If .Material = PipeMaterialName Then
                                            Call SetPipeSelected(i, SelectStatus)
                                        End If
                                End Select

                            Case selectiontypeEnum.selectiontypePipeOutputProps 'Pipe Output Properties
                                If PipeOutputValues(j) >= IDMin And PipeOutputValues(j) <= IDMax Then
                                    Call SetPipeSelected(i, SelectStatus)
                                End If

                            Case selectiontypeEnum.selectiontypeOptimization
                                Select Case SelectSubTypeValue
                                    ' Pipe sizing level comes from OptimizeFlag: 0 matches Not
                                    ' Optimized and 2 matches Cost Only. In Objective instead uses
                                    ' IsPipeDiscreteOrDependent.
                                    Case subselectiontypeEnum.subselectionOptLevel
                                        Select Case JctOptLevel
                                            Case level3subselectiontypeEnum.level3subselectionOptNotOptimized
                                                If .OptimizeFlag = 0 Then
                                                    Call SetPipeSelected(i, SelectStatus)
                                                End If

                                            Case level3subselectiontypeEnum.level3subselectionOptCostOnly
                                                If .OptimizeFlag = 2 Then
                                                    Call SetPipeSelected(i, SelectStatus)
                                                End If

                                            Case level3subselectiontypeEnum.level3subselectionOptInObjective
                                                If .IsPipeDiscreteOrDependent Then
                                                    Call SetPipeSelected(i, SelectStatus)
                                                End If
                                        End Select

                                    Case subselectiontypeEnum.subselectionPipeLinkSets
                                        ' A pipe belongs to the chosen link group when following
                                        ' its links ends at the chosen basis pipe's index. The
                                        ' basis pipe resolves to itself and is included.
                                        TempPipeIndex = .GetUltimateLinkPipeIndex(True) '(for cost) must set the basis pipe as the "main" linked pipe, so that GetUltimateLinkPipeIndex will return the basis index.
                                        If TempPipeIndex = pipeindex Then Call SetPipeSelected(i, SelectStatus)

                                    Case subselectiontypeEnum.subselectionPipeLinkSetsNoDDC
                                        'Disable dependent design case link pipes
                                        If .LinkData = pipeindex Then Call SetPipeSelected(i, SelectStatus)
                                        If .Number = pipeindex Then Call SetPipeSelected(i, SelectStatus)

                                    Case subselectiontypeEnum.subselectionPipeConstraints
                                        ' The loop variable overwrites constraintSetPosition,
                                        ' which is safe because the set name was already copied
                                        ' into UnitName. It stops at the first matching constraint
                                        ' name so a pipe is checked at most once.
                                        For constraintSetPosition = 1 To .NumConstraints
                                            If .ConstraintName(constraintSetPosition) = UnitName Then
                                                Call SetPipeSelected(i, SelectStatus)
                                                Exit For
                                            End If
                                        Next constraintSetPosition

                                    Case subselectiontypeEnum.subselectionPipeRangeSets
                                        If PipeObj(j).PipeSizeRangeName = UnitName Then Call SetPipeSelected(i, SelectStatus)
                                End Select

                            Case selectiontypeEnum.selectiontypeBookmarks
                                If Bookmarks.GetBookmarkIndex(.Number, 2) > 0 Then Call SetPipeSelected(i, SelectStatus)

                            Case selectiontypeEnum.selectiontypeGroups
                                If WkspGroups.GetObjIndexInGroup(GroupIndex, objtypesEnum.objtypePipe, .Number, True, True) Then Call SetPipeSelected(i, SelectStatus)

                            Case selectiontypeEnum.selectiontypeUndefined 'Undefined
                                ' Undefined pipes match regardless of the other fields, using only
                                ' the Defined flag.
                                If PipeObj(j).Defined = False Then Call SetPipeSelected(i, SelectStatus)

                            Case selectiontypeEnum.selectionTypeColoredPipes
                                ' The pipe's color must equal the swatch color exactly.
                                If .PipeColor = LBL_PipeColor.BackColor Then Call SetPipeSelected(i, SelectStatus)

                            Case selectiontypeEnum.selectiontypeUsedasGoalorVar
                                If .IsGSCGoal Or .IsGSCVariable Then
                                    Call SetPipeSelected(i, SelectStatus)
                                End If

                            Case selectiontypeEnum.selectiontypeVariableFluidProperties

                        End Select
                    End With
                Next i
                .SelectedIndex = -1
                .Visible = True
            End With
        End If 'select pipes

        If SelectObjType = objtypesEnum.objtypeJct Then 'Select Junctions

            With LST_ShowJcts

                .Visible = False

                If SelectSubType = selectiontypeEnum.selectiontypeJctOutputProps Then 'SOQ Calcs
                    ' The output array is resized to the junction index range before junction
                    ' values are fetched in UnitsVal, so j below indexes both JctObj and this
                    ' array.
                    ReDim PipeOutputValues(MaxJctIndex)
                    SortMethodCode = 0
                    Call GetJctOutputVars(PipeOutputValues, SelectSubTypeValue, UnitsVal, SortMethodCode, True, -1, False, 3) 'get values - in named units
                End If

                For i = 0 To .AFTList.Count - 1

                    j = LST_ShowJcts.AFTList(i).Value() 'Grab Value from ListBox to see which jct it is
                    With JctObj(j)
                        Select Case SelectSubType

                            Case selectiontypeEnum.selectiontypeWorkspace

                                If .Selected Then Call SetJctSelected(i, SelectStatus)

                            Case selectiontypeEnum.selectiontypeModelOpen, selectiontypeEnum.selectiontypeModelClosed 'Open or closed in model

                                ' Cancel is worked out per JctType from SpecialCondition,
                                ' ModelStatus and pipe count. True means the junction counts as
                                ' open and False as closed. For example, type 21 with
                                ' SpecialCondition 0 and ModelStatus 0 gives False (closed), while
                                ' a type reaching Case Else with ModelStatus 0 gives True (open).
                                ' Types 22 to 25 count as closed with one connected pipe, but type
                                ' 28 counts as open with one.
                                Cancel = True
                                Select Case .JctType
                                    Case 11
                                        Cancel = False
                                    Case 10
                                        If .SpecialCondition = 2 Then
                                            Cancel = True
                                        ElseIf .SpecialCondition = 1 Then
                                            Cancel = False
                                        ElseIf .ModelStatus = 0 Then
                                            Cancel = True
                                        Else
                                            Cancel = False
                                        End If
                                    Case 21
                                        If .SpecialCondition = 2 Then
                                            Cancel = True
                                        ElseIf .ModelStatus = 0 Then
                                            Cancel = False
                                        Else
                                            Cancel = True
                                        End If

                                    Case 22, 23, 24, 25
                                        If .NumberOfPipes = 1 Then
                                            Cancel = False
                                        ElseIf .ModelStatus = 3 Or .ModelStatus = 4 Then
                                            Cancel = False
                                        Else
                                            Cancel = True
                                        End If

                                    Case 28
                                        If .NumberOfPipes = 1 Then
                                            Cancel = True
                                        ElseIf .ModelStatus = 3 Or .ModelStatus = 4 Then
                                            Cancel = False
                                        Else
                                            Cancel = True
                                        End If

                                    Case Else
                                        If .SpecialCondition = 2 Then
                                            Cancel = True
                                        ElseIf .ModelStatus = 0 Then
                                            Cancel = True
                                        ElseIf .ModelStatus = 6 Then
                                            Cancel = True
                                        Else
                                            Cancel = False
                                        End If
                                End Select

                                ' The same Cancel value serves both criteria: Open checks
                                ' junctions where Cancel is True, and Closed checks those where it
                                ' is False.
                                If SelectSubType = selectiontypeEnum.selectiontypeModelOpen And Cancel Then
                                    Call SetJctSelected(i, SelectStatus)
                                ElseIf SelectSubType = selectiontypeEnum.selectiontypeModelClosed And Not Cancel Then
                                    Call SetJctSelected(i, SelectStatus)
                                End If

                            Case selectiontypeEnum.selectiontypeSpecialCond 'Special Condition

                                If .SpecialCondition > 0 Then
                                    Call SetJctSelected(i, SelectStatus)
                                End If

                            Case selectiontypeEnum.selectiontypeNumberRange 'Number Range
                                If .Number >= NumRangeStart And .Number <= NumRangeStop Then
                                    Call SetJctSelected(i, SelectStatus)
                                End If

                            Case selectiontypeEnum.selectiontypeJctType 'Junction Type
                                ' Inclusive JctType range from the sub-selection: 1 to 29 for
                                ' value 0, otherwise a single type.
                                If .JctType >= NumRangeStart And .JctType <= NumRangeStop Then
                                    Call SetJctSelected(i, SelectStatus)
                                End If

                            Case selectiontypeEnum.selectiontypeJctOutputProps 'Junction Output Properties
                                If PipeOutputValues(j) >= IDMin And PipeOutputValues(j) <= IDMax Then
                                    Call SetJctSelected(i, SelectStatus)
                                End If

                            Case selectiontypeEnum.selectiontypeOptimization
                                Select Case SelectSubTypeValue
                                    Case subselectiontypeEnum.subselectionOptLevel
                                        Select Case JctOptLevel
                                            Case level3subselectiontypeEnum.level3subselectionOptNotOptimized
                                                ' Any JctOptimizationLevel of 0 or below counts as
                                                ' not optimized; the other two levels need an exact
                                                ' match with the optlevelEnum value.
                                                If .JctOptimizationLevel <= 0 Then
                                                    Call SetJctSelected(i, SelectStatus)
                                                End If

                                            Case level3subselectiontypeEnum.level3subselectionOptCostOnly
                                                If .JctOptimizationLevel = optlevelEnum.optlevelCostReportOnly Then
                                                    Call SetJctSelected(i, SelectStatus)
                                                End If

                                            Case level3subselectiontypeEnum.level3subselectionOptInObjective
                                                If .JctOptimizationLevel = optlevelEnum.optlevelCostInObjective Then
                                                    Call SetJctSelected(i, SelectStatus)
                                                End If
                                        End Select

                                    Case subselectiontypeEnum.subselectionPumpConstraints
                                        ' Compressor constraint names are looked up only on
                                        ' junctions whose JctType is 17, through JPump.
                                        ' Control-valve names likewise only on JctType 9, through
                                        ' JControlValve.
                                        If .JctType = 17 Then
                                            For constraintSetPosition = 1 To .JPump.NumConstraints
                                                If .JPump.ConstraintName(constraintSetPosition) = UnitName Then
                                                    Call SetJctSelected(i, SelectStatus)
                                                    Exit For
                                                End If
                                            Next constraintSetPosition
                                        End If

                                    Case subselectiontypeEnum.subselectionCVConstraints
                                        If .JctType = 9 Then
                                            For constraintSetPosition = 1 To .JControlValve.NumConstraints
                                                If .JControlValve.ConstraintName(constraintSetPosition) = UnitName Then
                                                    Call SetJctSelected(i, SelectStatus)
                                                    Exit For
                                                End If
                                            Next constraintSetPosition
                                        End If

                                    Case subselectiontypeEnum.subselectionGenJctConstraints
                                        ' General junction constraints are read through
                                        ' SpecificJunctionType, and only when that object reports
                                        ' it has constraints.
                                        If .SpecificJunctionType.JctHasConstraints Then
                                            For constraintSetPosition = 1 To .SpecificJunctionType.NumConstraints
                                                If .SpecificJunctionType.ConstraintName(constraintSetPosition) = UnitName Then
                                                    Call SetJctSelected(i, SelectStatus)
                                                    Exit For
                                                End If
                                            Next constraintSetPosition
                                        End If

                                End Select

                            Case selectiontypeEnum.selectiontypeBookmarks
                                ' Bookmarks are looked up by Number with the junction kind
                                ' argument 1; pipes use 2 in the pipe branch.
                                If Bookmarks.GetBookmarkIndex(.Number, 1) > 0 Then Call SetJctSelected(i, SelectStatus)

                            Case selectiontypeEnum.selectiontypeGroups
                                If WkspGroups.GetObjIndexInGroup(GroupIndex, objtypesEnum.objtypeJct, .Number, True, True) Then Call SetJctSelected(i, SelectStatus)

                            Case selectiontypeEnum.selectiontypeUndefined 'Undefined
                                If JctObj(j).Defined = False Then Call SetJctSelected(i, SelectStatus)

                            ' Junctions never match the colored-pipes criterion, since nothing is
                            ' tested in this case.
                            Case selectiontypeEnum.selectionTypeColoredPipes

                            Case selectiontypeEnum.selectiontypeUsedasGoalorVar
                                If .IsGSCGoal Or .IsGSCVariable Then
                                    Call SetJctSelected(i, SelectStatus)
                                End If

                            Case selectiontypeEnum.selectiontypeTransientDataExists
                                If .TransientDataExists Then
                                    Call SetJctSelected(i, SelectStatus)
                                End If
                        End Select
                    End With
                Next i
                .SelectedIndex = -1
                .Visible = True

            End With
        End If 'select junctions
    End Sub

    ''' <summary>
    ''' Keeps the "Selected:" count label in step when the user changes a row.
    ''' </summary>
    Private Sub LST_ShowJcts_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_ShowJcts.SelectedIndexChanged
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

    Private Sub LST_ShowPipes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_ShowPipes.SelectedIndexChanged
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub

    ''' <summary>
    ''' Reloads every pipe into the list while keeping the current checks. The checked items are
    ''' saved, the list is rebuilt from the model, and the saved checks are re-applied. It exits
    ''' when LoadFlag is set or no pipes exist (MaxPipeIndex = 0), which covers calls raised while
    ''' the form is still being built.
    ''' </summary>
    Private Sub LoadPipesIntoListAndSelect()
        Dim SelList As System.Collections.Generic.List(Of AFTListItem)
        Dim ListCount As Integer

        If EXE_Mode Then On Error Resume Next
        If LoadFlag Or MaxPipeIndex = 0 Then Exit Sub 'exit if called too early in form constructions

        ListCount = LST_ShowPipes.AFTList.Count

        'Save checked items from the form
        SelList = SaveCheckedItemsInList(LST_ShowPipes)

        'Load all pipes into the list, clearing the list of any existing entries
        Call PIPEMod.LoadPipesIntoList(LST_ShowPipes, False, False, False)
        'Select pipes
        Call CommonControls.SelectItemsInListfromListOfAFTITems(LST_ShowPipes, SelList)

        LST_ShowPipes.SelectedIndex = -1
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")

    End Sub

    ''' <summary>
    ''' Junction counterpart of LoadPipesIntoListAndSelect: it saves the checks, rebuilds the list
    ''' with LoadJctsIntoList and restores them, exiting early on LoadFlag or when MaxJctIndex is 0.
    ''' </summary>
    Private Sub LoadJctsIntoListAndSelect()
        Dim SelList As System.Collections.Generic.List(Of AFTListItem)
        Dim ListCount As Integer

        If EXE_Mode Then On Error Resume Next
        If LoadFlag Or MaxJctIndex = 0 Then Exit Sub 'exit if called too early in form constructions

        ListCount = LST_ShowJcts.AFTList.Count

        'Save checked items from the form
        SelList = SaveCheckedItemsInList(LST_ShowJcts)

        'Load all junctions into the list, clearing the list of any existing entries
        Call LoadJctsIntoList(LST_ShowJcts, 0, False, 0, False, False, True, False)
        'Select junctions
        Call CommonControls.SelectItemsInListfromListOfAFTITems(LST_ShowJcts, SelList)

        LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")

    End Sub

    Private Sub BTN_Deselect_Junctions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Deselect_Junctions.Click

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' A status of 0 makes SelectObjects uncheck every listed junction that matches the current
        ' criterion; the count label is then refreshed.
        Call SelectObjects(objtypesEnum.objtypeJct, 0)
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

    Private Sub BTN_Deselect_Pipes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Deselect_Pipes.Click

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Call SelectObjects(objtypesEnum.objtypePipe, 0)
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

    Private Sub BTN_Select_Junctions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Junctions.Click

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' A status of -1 makes SelectObjects check every listed junction that matches; earlier
        ' checks are kept.
        Call SelectObjects(objtypesEnum.objtypeJct, -1)
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

    Private Sub BTN_Select_Pipes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Pipes.Click

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Call SelectObjects(objtypesEnum.objtypePipe, -1)
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Checks every row in the junction list regardless of criterion, hiding the list during the
    ''' loop to avoid repeated redraws.
    ''' </summary>
    Private Sub BTN_SelectJcts_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_All.Click
        Dim i As Integer
        Dim TempSelect As Integer

        TempSelect = -1
        With LST_ShowJcts
            .Visible = False
            For i = 0 To .AFTList.Count - 1
                .SetItemChecked(i, TempSelect)
            Next i
            .SelectedIndex = -1
            .Visible = True
        End With

        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectJcts_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_Invert.Click
        Dim i As Integer
        Dim TempSelect As Integer

        TempSelect = -1
        With LST_ShowJcts
            .Visible = False
            For i = 0 To .AFTList.Count - 1
                ' Each row's state is XORed with -1, which inverts it. A checked row (True, -1)
                ' gives -1 Xor -1 = 0 and becomes unchecked, while an unchecked row (0) gives -1
                ' and becomes checked.
                .SetItemChecked(i, .GetItemChecked(i) Xor TempSelect)
            Next i
            .SelectedIndex = -1
            .Visible = True
        End With

        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectJcts_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_None.Click
        Dim i As Integer
        Dim TempSelect As Integer

        ' A status of 0 unchecks every row in the junction list.
        TempSelect = 0
        With LST_ShowJcts
            .Visible = False
            For i = 0 To .AFTList.Count - 1
                .SetItemChecked(i, TempSelect)
            Next i
            .SelectedIndex = -1
            .Visible = True
        End With

        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectPipes_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_All.Click
        Dim i As Integer
        Dim TempSelect As Integer

        TempSelect = -1
        With LST_ShowPipes
            .Visible = False
            For i = 0 To .AFTList.Count - 1
                .SetItemChecked(i, TempSelect)
            Next i
            .SelectedIndex = -1
            .Visible = True
        End With

        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")

    End Sub

    ''' <summary>
    ''' Inverts every pipe row with the same Xor -1 rule used for junctions.
    ''' </summary>
    Private Sub BTN_SelectPipes_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Invert.Click
        Dim i As Integer
        Dim TempSelect As Integer

        TempSelect = -1
        With LST_ShowPipes
            .Visible = False
            For i = 0 To .AFTList.Count - 1
                .SetItemChecked(i, .GetItemChecked(i) Xor TempSelect)
            Next i
            .SelectedIndex = -1
            .Visible = True
        End With

        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")

    End Sub

    Private Sub BTN_SelectPipes_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_None.Click

        Dim i As Integer
        Dim TempSelect As Integer

        TempSelect = 0
        With LST_ShowPipes
            .Visible = False
            For i = 0 To .AFTList.Count - 1
                .SetItemChecked(i, TempSelect)
            Next i
            .SelectedIndex = -1
            .Visible = True
        End With

        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")

    End Sub

    ''' <summary>
    ''' Both junction display radio buttons share this handler. It acts only for the button becoming
    ''' checked, so each switch runs once. "Selected" removes unchecked rows from the list, and
    ''' "All" reloads every junction while keeping the checks. In "Selected" mode, SelectObjects and
    ''' OK only see the rows still listed.
    ''' </summary>
    Private Sub OPT_DisplayJcts_Selected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DisplayJcts_Selected.CheckedChanged, OPT_DisplayJcts_All.CheckedChanged
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then

            If EXE_Mode Then On Error Resume Next

            If OPT_DisplayJcts_Selected.Checked Then
                Call CommonControls.RemoveListBoxUnselectedItems(LST_ShowJcts)
            Else
                Call LoadJctsIntoListAndSelect()
            End If

            LST_ShowJcts.SelectedIndex = -1
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
        End If
    End Sub

    ''' <summary>
    ''' Pipe counterpart of the junction display switch: it removes unchecked rows for "Selected" or
    ''' reloads all pipes with their checks for "All".
    ''' </summary>
    Private Sub OPT_DisplayPipes_Selected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DisplayPipes_Selected.CheckedChanged, OPT_DisplayPipes_All.CheckedChanged
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then

            If EXE_Mode Then On Error Resume Next

            If OPT_DisplayPipes_Selected.Checked Then
                Call CommonControls.RemoveListBoxUnselectedItems(LST_ShowPipes)
            Else
                Call LoadPipesIntoListAndSelect()
            End If

            LST_ShowPipes.SelectedIndex = -1
            LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
        End If
    End Sub

    ''' <summary>
    ''' Opens the shared color dialog starting from the current swatch color. Any result except
    ''' Cancel copies the chosen color to LBL_PipeColor, which the colored-pipes criterion then
    ''' compares against.
    ''' </summary>
    Private Sub BTN_SetColors_Click(sender As Object, e As EventArgs) Handles BTN_SetColors.Click
        With FORMMDI.CMDialogColor
            .Color = LBL_PipeColor.BackColor
            .FullOpen = True
            Select Case .ShowDialog()


                Case Windows.Forms.DialogResult.Cancel 'The Cancel button was pressed

                Case Else
                    LBL_PipeColor.BackColor = .Color
            End Select


        End With
    End Sub
End Class
