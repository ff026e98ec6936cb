''' <summary>
''' A viewer for one loaded neutral-file object: buttons summarise how many records of each kind it
''' holds, and clicking one lists those records so each can be shown as text. When the form loads,
''' LoadProperties sets each button's state and caption from the counts on CNF, then shows the whole
''' file's ToString text. A collection button fills LST_Objects through LoadList with entries such
''' as "Bend 1". Selecting an entry makes LST_Objects_SelectedIndexChanged map the entry's first
''' word back to the same collection and show that record's text. All handlers read the shared CNF
''' property, which must be set before the form is shown.
''' </summary>
Friend Class TransferPipeLayoutCNFProperties_Form
    ''' <summary>
    ''' Set by the caller before showing the form: the Load handler reads it at once through
    ''' LoadProperties, and every button and list handler reads from it.
    ''' </summary>
    Friend Property CNF As CaesarNeutralFile

    ''' <summary>
    ''' Enables and captions each record button from the matching count on CNF, then shows the
    ''' whole-file text as the starting view.
    ''' </summary>
    Friend Sub LoadProperties()
        LBL_Output.Text = ""
        TXT_Output.Text = ""

        Try
            BTN_Control.Enabled = True
            ' A kind with no records gets a disabled button, so LoadList is never reached for an
            ' empty collection; for example, NumBends = 3 gives an enabled "Bends (3)", while 0
            ' gives a disabled "Bends (0)".
            BTN_Element.Enabled = CNF.NumElements > 0
            BTN_Element.Text = "Elements (" & CNF.NumElements & ")"
            BTN_Bend.Enabled = CNF.NumBends > 0
            BTN_Bend.Text = "Bends (" & CNF.NumBends & ")"
            BTN_Rigid.Enabled = CNF.NumRigids > 0
            BTN_Rigid.Text = "Rigids (" & CNF.NumRigids & ")"
            BTN_ExpansionJoint.Enabled = CNF.NumExpansionJoints > 0
            BTN_ExpansionJoint.Text = "Expansion Joints (" & CNF.NumExpansionJoints & ")"
            BTN_Restraint.Enabled = CNF.NumRestraints > 0
            BTN_Restraint.Text = "Restraints (" & CNF.NumRestraints & ")"
            BTN_Displacement.Enabled = CNF.NumDisplacements > 0
            BTN_Displacement.Text = "Displacements (" & CNF.NumDisplacements & ")"
            BTN_ForceMoment.Enabled = CNF.NumForceMoments > 0
            BTN_ForceMoment.Text = "Force Moments (" & CNF.NumForceMoments & ")"
            BTN_UniformLoad.Enabled = CNF.NumUniformLoads > 0
            BTN_UniformLoad.Text = "Uniform Loads (" & CNF.NumUniformLoads & ")"
            BTN_WindLoad.Enabled = CNF.NumWindLoads > 0
            BTN_WindLoad.Text = "Wind Loads (" & CNF.NumWindLoads & ")"
            BTN_ElementOffset.Enabled = CNF.NumElementOffsets > 0
            BTN_ElementOffset.Text = "Element Offsets (" & CNF.NumElementOffsets & ")"
            BTN_AllowableStress.Enabled = CNF.NumAllowableStresses > 0
            BTN_AllowableStress.Text = "Alowable Stresses (" & CNF.NumAllowableStresses & ")"
            BTN_Intersection.Enabled = CNF.NumIntersections > 0
            BTN_Intersection.Text = "Intersections (" & CNF.NumIntersections & ")"
            BTN_Reducer.Enabled = CNF.NumReducers > 0
            BTN_Reducer.Text = "Reducers (" & CNF.NumReducers & ")"
            BTN_Flange.Enabled = CNF.NumFlanges > 0
            BTN_Flange.Text = "Flanges (" & CNF.NumFlanges & ")"
            BTN_EquipmentLimit.Enabled = CNF.NumEquipmentLimits > 0
            BTN_EquipmentLimit.Text = "Equipment Limits (" & CNF.NumEquipmentLimits & ")"
            BTN_UnitData.Enabled = True
        Catch ex As Exception
            ' Any failure while reading the counts resets the title and disables every button,
            ' including Control and UnitData, so the user can't reach data that could not be read.
            ShowMessage(ex, Me, ex.Message)
            Me.Text = "CAESAR II Neutral File Import Tester"
            BTN_Control.Enabled = False
            BTN_Element.Enabled = False
            BTN_Bend.Enabled = False
            BTN_Rigid.Enabled = False
            BTN_ExpansionJoint.Enabled = False
            BTN_Restraint.Enabled = False
            BTN_Displacement.Enabled = False
            BTN_ForceMoment.Enabled = False
            BTN_UniformLoad.Enabled = False
            BTN_WindLoad.Enabled = False
            BTN_ElementOffset.Enabled = False
            BTN_AllowableStress.Enabled = False
            BTN_Intersection.Enabled = False
            BTN_Reducer.Enabled = False
            BTN_Flange.Enabled = False
            BTN_EquipmentLimit.Enabled = False
            BTN_UnitData.Enabled = False
        End Try
        BTN_Control.Focus()
        ' Called directly with Nothing arguments, since the handler uses neither sender nor e;
        ' after loading, this shows the file's full text.
        BTN_Control_Click(Nothing, Nothing)
    End Sub


    Private Sub BTN_Control_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Control.Click
        ' The list is cleared first because clearing raises SelectedIndexChanged, which empties
        ' TXT_Output; setting the text afterwards keeps it from being wiped.
        LST_Objects.Items.Clear()
        TXT_Output.Text = CNF.ToString
    End Sub

    ''' <summary>
    ''' Fills LST_Objects with one entry per item in a record collection, in enumeration order, so
    ''' position N in the list is meant to match index N in that collection.
    ''' </summary>
    Sub LoadList(obj As Object)
        TXT_Output.Clear()

        Dim listType As String = TypeName(obj)
        Dim listName As String
        Dim count As Integer = 1
        LST_Objects.Items.Clear()

        ' obj is typed Object, so this loop is late-bound and only works when the value passed in
        ' can be enumerated.
        For Each item In obj
            ' The entry name comes from the item's runtime type name with "()" and "CNF" removed;
            ' for example, an item of a type named CNFBend would be listed as "Bend 1", "Bend 2"
            ' and so on. The first word must match a Case in LST_Objects_SelectedIndexChanged.
            listName = TypeName(item).Replace("()", "").Replace("CNF", "")
            LST_Objects.Items.Add(listName & " " & count)
            count = count + 1
        Next

        ' Clearing left the selection at -1, so setting 0 raises SelectedIndexChanged and displays
        ' the first record at once.
        If LST_Objects.Items.Count > 0 Then
            LST_Objects.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Each collection button passes its CNF collection to LoadList; the record's text appears
    ''' through the list's selection handler, not here.
    ''' </summary>
    Private Sub BTN_Element_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Element.Click
        LoadList(CNF.Elements)
    End Sub

    Private Sub BTN_Bend_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Bend.Click
        LoadList(CNF.Bends)
    End Sub

    Private Sub BTN_Rigid_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Rigid.Click
        LoadList(CNF.Rigids)
    End Sub


    Private Sub BTN_ExpansionJoint_Click(sender As System.Object, e As System.EventArgs) Handles BTN_ExpansionJoint.Click
        LoadList(CNF.ExpansionJoints)
    End Sub

    Private Sub BTN_Restraint_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Restraint.Click
        LoadList(CNF.Restraints)
    End Sub

    Private Sub BTN_Displacement_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Displacement.Click
        LoadList(CNF.Displacements)
    End Sub

    Private Sub BTN_ForceMoment_Click(sender As System.Object, e As System.EventArgs) Handles BTN_ForceMoment.Click
        LoadList(CNF.ForceMoments)
    End Sub

    Private Sub BTN_UniformLoad_Click(sender As System.Object, e As System.EventArgs) Handles BTN_UniformLoad.Click
        LoadList(CNF.UniformLoads)
    End Sub

    Private Sub BTN_WindLoad_Click(sender As System.Object, e As System.EventArgs) Handles BTN_WindLoad.Click
        LoadList(CNF.WindLoads)
    End Sub

    Private Sub BTN_ElementOffset_Click(sender As System.Object, e As System.EventArgs) Handles BTN_ElementOffset.Click
        LoadList(CNF.ElementOffsets)
    End Sub

    Private Sub BTN_AllowableStress_Click(sender As System.Object, e As System.EventArgs) Handles BTN_AllowableStress.Click
        LoadList(CNF.AllowableStresses)
    End Sub

    Private Sub BTN_Intersection_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Intersection.Click
        LoadList(CNF.Intersections)
    End Sub

    Private Sub BTN_Reducer_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Reducer.Click
        LoadList(CNF.Reducers)
    End Sub

    Private Sub BTN_Flange_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Flange.Click
        LoadList(CNF.Flanges)
    End Sub


    Private Sub BTN_EquipmentLimit_Click(sender As System.Object, e As System.EventArgs) Handles BTN_EquipmentLimit.Click
        LoadList(CNF.EquipmentLimits)
    End Sub

    Private Sub BTN_UnitData_Click(sender As System.Object, e As System.EventArgs) Handles BTN_UnitData.Click
        ' Cleared before setting the text for the same reason as in BTN_Control_Click: the clear's
        ' selection event empties TXT_Output.
        LST_Objects.Items.Clear()
        TXT_Output.Text = CNF.UnitData.ToString
    End Sub

    ''' <summary>
    ''' Shows the text of the selected record by finding its collection from the entry's name and
    ''' indexing that collection by the list position.
    ''' </summary>
    Private Sub LST_Objects_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles LST_Objects.SelectedIndexChanged
        TXT_Output.Clear()
        ' SelectedIndex is -1 while the list is being cleared, so nothing is looked up then.
        If LST_Objects.SelectedIndex > -1 Then

            ' Entries have the form "Name N", so the part before the first space is the name that
            ' picks the collection; the displayed number N is one higher than the index used.
            Dim itemStrings = LST_Objects.SelectedItem.ToString.Split(" "c)
            Dim listName As String = itemStrings(0).Trim

            Select Case listName
                Case "Element"
                    ' The list position is used as the collection index, which relies on LoadList
                    ' having added entries in the same order the collection is indexed.
                    TXT_Output.Text = CNF.Elements(LST_Objects.SelectedIndex).ToString
                Case "Bend"
                    TXT_Output.Text = CNF.Bends(LST_Objects.SelectedIndex).ToString
                Case "Rigid"
                    TXT_Output.Text = CNF.Rigids(LST_Objects.SelectedIndex).ToString
                Case "ExpansionJoint"
                    TXT_Output.Text = CNF.ExpansionJoints(LST_Objects.SelectedIndex).ToString
                Case "Restraint"
                    TXT_Output.Text = CNF.Restraints(LST_Objects.SelectedIndex).ToString
                Case "Displacement"
                    TXT_Output.Text = CNF.Displacements(LST_Objects.SelectedIndex).ToString
                Case "ForceMovement"
                    TXT_Output.Text = CNF.ForceMoments(LST_Objects.SelectedIndex).ToString
                Case "UniformLoad"
                    TXT_Output.Text = CNF.UniformLoads(LST_Objects.SelectedIndex).ToString
                Case "WindLoad"
                    TXT_Output.Text = CNF.WindLoads(LST_Objects.SelectedIndex).ToString
                Case "ElementOffset"
                    TXT_Output.Text = CNF.ElementOffsets(LST_Objects.SelectedIndex).ToString
                Case "AllowableStress"
                    TXT_Output.Text = CNF.AllowableStresses(LST_Objects.SelectedIndex).ToString
                Case "Intersection"
                    TXT_Output.Text = CNF.Intersections(LST_Objects.SelectedIndex).ToString
                Case "Reducer"
                    TXT_Output.Text = CNF.Reducers(LST_Objects.SelectedIndex).ToString
                Case "Flange"
                    TXT_Output.Text = CNF.Flanges(LST_Objects.SelectedIndex).ToString
                Case "EquipmentLimit"
                    TXT_Output.Text = CNF.EquipmentLimits(LST_Objects.SelectedIndex).ToString
                Case Else
                    ' A name with no matching Case reaches Stop, which breaks into the debugger,
                    ' and TXT_Output is left empty.
                    Stop
            End Select
        End If
    End Sub

    Private Sub TransferPipeLayoutCNFProperties_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Fonts are applied before the data is loaded, so the button captions and text are drawn
        ' with the shared font settings.
        Call CommonControls.SetFonts(Me)
        LoadProperties()
    End Sub

    ''' <summary>
    ''' Opens a separate window with a PropertyGrid bound to a new, unattached Button; it does not
    ''' touch CNF.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim tform As New Form
        Dim grid As New PropertyGrid

        grid.SelectedObject = New Button
        grid.Refresh()
        grid.RefreshTabs(System.ComponentModel.PropertyTabScope.Component)
        tform.Controls.Add(grid)
        grid.Dock = DockStyle.Fill
        tform.Show()
    End Sub

    Private Sub btn_close_Click(sender As Object, e As EventArgs) Handles btn_close.Click
        ' Closing only this form; CNF is not changed or released here.
        Me.Close()
    End Sub
End Class
