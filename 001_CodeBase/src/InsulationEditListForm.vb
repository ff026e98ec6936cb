' Lists the custom insulations, shows the selected one's limits and property data, and lets the
' user add, rename, change constants for, delete or graph an insulation. The shared working object
' is CurrentInsulationObj: LST_Insulation_SelectedIndexChanged rebuilds it from the database using
' the list text, and the rename, constants and graph handlers call that handler directly first so
' the object matches the selection. Each list item's value is its index into CustomInsulationObj.
' Handlers read DBSourceNum through that index, pass it to the change, rename or delete routines,
' and then refill the list with Load_User_Insulations. On load, the graph property combo is filled
' before the insulation list.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class InsulationEditListForm
	Inherits Form
	
	''' <summary>
	''' Working insulation for the form. Handlers replace it with a new CInsulation rather than
	''' clearing it. CurveFitConfigurationForm is given both this form and this object before it is
	''' shown.
	''' </summary>
	Public CurrentInsulationObj As CInsulation

	Private Sub BTN_AddInsulation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddInsulation.Click
		Dim answer As System.Windows.Forms.DialogResult
        ' In EXE_Mode, any runtime error in the rest of the handler is skipped and execution
        ' continues with the next statement. Outside EXE_Mode, errors are raised normally. The
        ' same pattern appears in the other handlers.
        If EXE_Mode Then On Error Resume Next
        ' A fresh object makes the dialog start empty instead of showing the data of the last
        ' selected insulation.
        CurrentInsulationObj = Nothing
        CurrentInsulationObj = New CInsulation
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim f As New CurveFitConfigurationForm
        ' Passes False here, while the change-constants handler passes True for an existing
        ' insulation.
        f.ShowInsulationPropertyData(Me, CurrentInsulationObj, False)
        answer = f.ShowDialog(Me)
        Me.BringToFront()
        ' On Cancel nothing is added, and CurrentInsulationObj stays the blank object created
        ' above.
        If answer <> System.Windows.Forms.DialogResult.OK Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        f.XferInsulationDataFromForm(Me)
        Call AddCustomInsulation(CurrentInsulationObj)
        ' The item value is NumCustomInsulations read after the add. Load_User_Insulations gives
        ' the last entry the same value when it refills the list.
        Call LST_Insulation.AFTListAdd(CurrentInsulationObj.Name, NumCustomInsulations)
		' The new entry is found again by its name.
		LST_Insulation.SelectedIndex = Find_ListBox_ListIndex(LST_Insulation, CurrentInsulationObj.Name, False, False)
        Call ReadInsulationNames()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

	''' <summary>
	''' Fills the graph property combo with the property indices 0 to 2 that a default CInsulation
	''' reports as polynomial. Each entry's value is the property index, which BTN_Graph_Click reads
	''' back as propTypeIndex.
	''' </summary>
	Private Sub LoadPhysicalPropertyTypes()
		Dim i As Integer
		
		Dim Ins As New CInsulation

        With CMB_GraphPropertyTypes
            .BindStart()
            For i = 0 To 2
                If Ins.PhysicalPropertyIsPolynomial(i) Then
                    .AFTListAdd(GetInsulationPropertyText(i, False), i)
                End If
            Next i
            .BindEnd()
            ' The first entry is selected only when nothing is selected yet, so a refill keeps an
            ' existing selection.
            If .AFTList.Count > 0 And .SelectedIndex < 0 Then
                .SelectedIndex = 0
            End If
        End With
		
		'UPGRADE_NOTE: Object Ins may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		Ins = Nothing
	End Sub

    ''' <summary>
    ''' Reloads the selected insulation, lets the user edit its curve-fit data in
    ''' CurveFitConfigurationForm, and writes the result back under the entry's DBSourceNum.
    ''' </summary>
    Private Sub BTN_ChangeInsulationConstants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeInsulationConstants.Click
        Dim ctr As System.Windows.Forms.Control
        Dim answer As System.Windows.Forms.DialogResult
        Dim msg As String, id As Integer, oldName As String

        If EXE_Mode Then On Error Resume Next

        If LST_Insulation.SelectedIndex < 0 Then
            msg = "No Insulation is currently selected."
            MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
        Else
            ' Here the read-only check blocks the edit only in EXE_Mode. The rename and delete
            ' handlers block read-only entries in every mode.
            If CustomInsulationObj(LST_Insulation.SelectedItem.Value).InsulationReadOnly And EXE_Mode Then
                msg = "Data for this Insulation cannot be changed because it is in a read-only file."
                MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' Calls the selection handler directly so CurrentInsulationObj holds the stored
                ' data for the selected name before the dialog edits it.
                Call LST_Insulation_SelectedIndexChanged(LST_Insulation, New System.EventArgs())
                ' The name is captured before the dialog opens and is passed to
                ' ChangeCustomInsulationData together with the edited object.
                oldName = LST_Insulation.Text
                Dim f As New CurveFitConfigurationForm
                f.ShowInsulationPropertyData(Me, CurrentInsulationObj, True)
                answer = f.ShowDialog(Me)
                Me.BringToFront()
                If answer <> System.Windows.Forms.DialogResult.OK Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                f.XferInsulationDataFromForm(Me)
                ' The item value indexes CustomInsulationObj, and that entry's DBSourceNum
                ' identifies the data source to update.
                id = CustomInsulationObj(LST_Insulation.SelectedItem.Value).DBSourceNum
                Call ChangeCustomInsulationData(id, CurrentInsulationObj, oldName)

                'force the reload of data to physical property list
                Call LST_Insulation_SelectedIndexChanged(LST_Insulation, New System.EventArgs())
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        End If

        ' Focus goes to Close after the no-selection message, the read-only message and a saved
        ' change. The cancel path exits before reaching this line.
        ctr = BTN_Close
        If ctr.Enabled And ctr.Visible Then
            ctr.Focus()
        End If
    End Sub
	
    ''' <summary>
    ''' Renames the selected insulation through NameForm, then refills the list and reselects the
    ''' entry by its new name.
    ''' </summary>
    Private Sub BTN_ChangeInsulationName_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeInsulationName.Click
        Dim ans As System.Windows.Forms.DialogResult
        Dim msg As String, insName As String, id As Integer, oldName As String, status As Integer
            
        If EXE_Mode Then On Error Resume Next

        If LST_Insulation.SelectedIndex < 0 Then
            msg = "No Insulation is currently selected."
            MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
        Else
            If CustomInsulationObj(LST_Insulation.SelectedItem.Value).InsulationReadOnly Then
                msg = "Data for this Insulation cannot be changed because it is in a read-only file."
                MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
            Else
                Call LST_Insulation_SelectedIndexChanged(LST_Insulation, New System.EventArgs())
                Dim nf As New NameForm()
                With nf
                    .Text = "Custom Insulation Name"
                    .TXT_Name.Text = LST_Insulation.Text
                    ans = nf.ShowDialog()
                    If ans = System.Windows.Forms.DialogResult.OK Then
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        ' The entered name is trimmed and passed through Clean_String before any
                        ' comparison.
                        insName = Clean_String(.TXT_Name.Text.Trim())
                        ' The comparison with the current list text is case-sensitive under the
                        ' default Option Compare Binary. For example, renaming "abc" to "ABC"
                        ' continues to the duplicate check.
                        If insName = LST_Insulation.Text Then
                            'Do nothing....If same, then don't erase old data
                        ElseIf GetCustomInsulationIndex(insName) > 0 Then
                            msg = "That name is already being used for a Insulation."
                            MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        ElseIf insName.Length > 0 Then 'Change Name and update binary file
                            oldName = CustomInsulationObj(LST_Insulation.SelectedItem.Value).Name
                            id = CustomInsulationObj(LST_Insulation.SelectedItem.Value).DBSourceNum
                            Call ChngCstmInsulationName(id, oldName, insName, status)
                            ' The list is refilled before the name on CurrentInsulationObj is
                            ' updated and before the entry is looked up under its new name.
                            Call Load_User_Insulations()
                            CurrentInsulationObj.Name = insName
                            LST_Insulation.SelectedIndex = Find_ListBox_ListIndex(LST_Insulation, insName, False, False)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        End If
                    End If
                End With
            End If
        End If
        ' Resets the cursor on every path, including the duplicate-name and empty-name outcomes.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
    End Sub

    Private Sub BTN_DeleteInsulation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteInsulation.Click
        Dim msg As String, answer As Integer, id As Integer

        If EXE_Mode Then On Error Resume Next

        If LST_Insulation.SelectedIndex < 0 Then
            msg = "No Insulation is currently selected."
            MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
        Else
            ' Read-only insulations cannot be deleted in any mode.
            If CustomInsulationObj(LST_Insulation.SelectedItem.Value).InsulationReadOnly Then
                msg = "This Insulation cannot be deleted because it is in a read-only file."
                MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
            Else
                msg = "Deleting Insulation '"
                msg = msg & LST_Insulation.Text & "' will remove from the user data file"
                msg = msg & " all data on this Insulation. Are sure you want to delete this Insulation?"

                ' Only Cancel stops the delete. Closing the message box with Escape also returns
                ' Cancel.
                answer = MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, AFTAppName)
                If answer = MsgBoxResult.Cancel Then
                    With BTN_Close
                        If .Enabled And .Visible Then
                            .Focus()
                        End If
                    End With
                    Exit Sub
                End If

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                id = CustomInsulationObj(LST_Insulation.SelectedItem.Value).DBSourceNum
                Call DelCstmInsulation(id, LST_Insulation.Text)
                ' The working object is replaced with a blank one so that later graph or edit
                ' actions no longer refer to the deleted insulation.
                CurrentInsulationObj = Nothing
                CurrentInsulationObj = New CInsulation
                Call Load_User_Insulations()

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        End If
		' Uses the same BindStart/BindEnd pair the selection handler uses to rebuild the property
		' list, here with no items in between. This runs after a delete and also after the
		' no-selection and read-only messages.
		LST_Properties.BindStart()
		LST_Properties.BindEnd()
	End Sub
	
    ''' <summary>
    ''' Plots the selected property of the current insulation against temperature in a
    ''' QuickGraphForm. The x range runs from MinTemp to MaxTemp, and the property is chosen in
    ''' CMB_GraphPropertyTypes.
    ''' </summary>
    Private Sub BTN_Graph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Graph.Click
        Dim arrVelocity(4) As Single, insName As String, msg As String
        Dim xRawData As CRawDataSet, curveType As Integer, curveFunc As Single
        Dim TMax As Single, TMin As Single, TStep As Single, T As Single, pidx As Integer
        Dim TUnits As String, propTypeIndex As Integer
        Dim graphfrm As QuickGraphForm

        If EXE_Mode Then On Error Resume Next

        If LST_Insulation.SelectedIndex < 0 Then
            msg = "No Insulation is currently selected."
            MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
        Else

            propTypeIndex = CMB_GraphPropertyTypes.AFTListSelectedValue
            graphfrm = New QuickGraphForm
            With graphfrm
                ' Reloads CurrentInsulationObj from the selected name before any values are read
                ' from it.
                LST_Insulation_SelectedIndexChanged(LST_Insulation, New System.EventArgs())
                .LBL_Text_0.Text = CurrentInsulationObj.Name
                ' Clears series left in the chart so only the new curve is drawn.
                .GRA_Curve.ChartGroups.Group0.ChartData.SeriesList.RemoveAll()
                curveType = CurrentInsulationObj.CurveFitType(propTypeIndex)

                TUnits = FluidIndVarText(0, True, 0) & " (" & CurrentInsulationObj.TemperatureUnits & ")"
                ' Curve type 1 is a polynomial and 2 is interpolated X-Y data. Any other type sets
                ' no labels, leaves arrVelocity all zeros, and still goes through
                ' GetCstmFluidProp.
                Select Case curveType
                    Case 1
                        .LBL_Text_1.Text = "Polynomial, " & GetInsulationPropertyText(propTypeIndex, True) & " (" & CurrentInsulationObj.PropertyUnits(propTypeIndex) & ") vs. " & TUnits
                        .LBL_Text_2.Text = GetInsulationPropertyText(propTypeIndex, True) & "(T) = a + bT + cT^2 + dT^3 + eT^4"
                        ' Coefficient i is shown in label i+3 and named Chr(97+i), so i=0 gives a
                        ' in LBL_Text_3 and i=2 gives c in LBL_Text_5. arrVelocity holds five
                        ' slots, indices 0 to 4, one for each coefficient a to e.
                        For i As Integer = 0 To CurrentInsulationObj.NumCurveFitConsts(propTypeIndex) - 1
                            Select Case i + 3
                                Case 3
                                    .LBL_Text_3.Text = Chr(97 + i) & ": " & ToSTR(CurrentInsulationObj(propTypeIndex, i))
                                Case 4
                                    .LBL_Text_4.Text = Chr(97 + i) & ": " & ToSTR(CurrentInsulationObj(propTypeIndex, i))
                                Case 5
                                    .LBL_Text_5.Text = Chr(97 + i) & ": " & ToSTR(CurrentInsulationObj(propTypeIndex, i))
                                Case 6
                                    .LBL_Text_6.Text = Chr(97 + i) & ": " & ToSTR(CurrentInsulationObj(propTypeIndex, i))
                                Case 7
                                    .LBL_Text_7.Text = Chr(97 + i) & ": " & ToSTR(CurrentInsulationObj(propTypeIndex, i))
                            End Select
                            arrVelocity(i) = CurrentInsulationObj(propTypeIndex, i)
                        Next i
                    Case 2
                        .LBL_Text_1.Text = "X-Y Interpolated Data, " & GetInsulationPropertyText(propTypeIndex, True) & _
                        " (" & CurrentInsulationObj.PropertyUnits(propTypeIndex) & ") vs. " & TUnits
                        ' For interpolated data, the raw data set is sampled at column pidx, which
                        ' is the property index chosen in the combo.
                        xRawData = CurrentInsulationObj.RawDataSet
                        pidx = propTypeIndex
                End Select
                With .GRA_Curve
                    With .ChartArea
                        .AxisX.Text = TUnits
                        .AxisY.Text = GetInsulationPropertyText(propTypeIndex, True) & " (" & CurrentInsulationObj.PropertyUnits(propTypeIndex) & ")"
                    End With
                    TMax = CurrentInsulationObj.MaxTemp
                    TMin = CurrentInsulationObj.MinTemp
                    ' Leaves headroom of one millionth so rounding in the Single loop counter
                    ' still lets the sweep reach the top of the range. Example: 0 to 100 with 100
                    ' table points gives a step of 0.99999999, so about 101 points, the last just
                    ' under 100. If TMax equals TMin the step is set large enough to move past
                    ' TMax, so only one point is plotted.
                    TStep = (TMax - TMin - 0.000001) / GeneralPref.MaxDataPointsInTables
                    If TMax = TMin Then TStep = Math.Abs(TMin) + 1
                    .ChartArea.AxisX.SetMinMax(TMin, TMax)
                    Dim series As New C1.Win.C1Chart.ChartDataSeries
                    ' Each step adds one temperature-value point. The step size is set by the
                    ' TStep comment above.
                    For T = TMin To TMax Step TStep
                        If curveType <> 2 Then
                            ' Polynomial and other curve types are evaluated from the coefficients
                            ' copied into arrVelocity.
                            curveFunc = GetCstmFluidProp(curveType, T, arrVelocity, insName)
                        Else
                            curveFunc = xRawData.GetInterpolatedValue(T, pidx, True, False, 0)
                        End If
                        ' A value below -9999 stops the sweep. Example: if the third temperature
                        ' returns -10000, the loop ends there.
                        If curveFunc < -9999 Then Exit For

                        Dim pt As System.Drawing.PointF = New System.Drawing.PointF(T, curveFunc)
                        series.PointData.Add(pt)
                    Next T

                    ' The test uses the last value computed. If the sweep stopped on a value below
                    ' -9999, the graph form is closed without being shown, even if earlier points
                    ' were collected.
                    If curveFunc > -9999 Then
                        With graphfrm
                            ' The default chart style is applied before the series' own line
                            ' settings, which are set after it.
                            Call SetDefaultGraphStyle(graphfrm.GRA_Curve)
                        End With
                        series.FitType = C1.Win.C1Chart.FitTypeEnum.Line
                        series.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                        series.LineStyle.Thickness = 2
                        series.LineStyle.Color = System.Drawing.Color.DarkBlue
                        .ChartGroups.Group0.ChartData.SeriesList.Add(series)
                        graphfrm.ShowDialog()
                    Else
                        graphfrm.Close()
                    End If

                End With
            End With
            'UPGRADE_NOTE: Object xRawData may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            xRawData = Nothing
        End If

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(526)
    End Sub

    Private Sub InsulationEditListForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then ' Ctrl+K

        ElseIf KeyCode = 121 And Not EXE_Mode Then  'F10 Key
            BTN_ChangeInsulationConstants.Enabled = Not BTN_ChangeInsulationConstants.Enabled

        ElseIf KeyCode = 112 Then ' F1
            ' Opens the same help topic as the Help button.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0

        End If
    End Sub

    ''' <summary>
    ''' Sets fonts, starts with a blank working object, then fills the property combo and the
    ''' insulation list in that order.
    ''' </summary>
    Private Sub InsulationEditListForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Dim colsize As Integer
        Call SetFonts(Me)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
        CurrentInsulationObj = Nothing
        CurrentInsulationObj = New CInsulation

        Call LoadPhysicalPropertyTypes()
        Call Load_User_Insulations()

        ' Sets one tab stop at 80 in the insulation list.
        colsize = SetTabStopsInAFTListBox(LST_Insulation, New Integer() {80})

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
	
	''' <summary>
	''' Refills LST_Insulation from CustomInsulationObj, indices 1 to NumCustomInsulations. Each
	''' item's value is its index, which the button handlers use to reach DBSourceNum and
	''' InsulationReadOnly.
	''' </summary>
	Private Sub Load_User_Insulations()
		Dim Ind As Integer
		
        If EXE_Mode Then On Error Resume Next

        ' pumpsOnly is -1, which is True, so the Or on the next test is always True and every
        ' custom insulation is listed whatever its DBSourceType.
        Dim pumpsOnly As Integer = -1

        With LST_Insulation
            .BindStart()
            For Ind = 1 To NumCustomInsulations
                If DatabaseObj(CustomInsulationObj(Ind).DBSourceNum).DBSourceType <> 1 Or pumpsOnly Then
                    .AFTListAdd(CustomInsulationObj(Ind).Name, Ind)
                End If
            Next
            .BindEnd()
        End With

    End Sub

    Private Sub InsulationEditListForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub
	
    ''' <summary>
    ''' Rebuilds CurrentInsulationObj from the database by the list text and redraws the property
    ''' list. The add, change, rename and graph handlers also call it directly as a reload.
    ''' </summary>
    Private Sub LST_Insulation_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Insulation.SelectedIndexChanged
        Dim DataOKCalled As Integer, msg As String
        Dim i As Integer, intProp As Integer, j As Integer, vals As String
        Dim TUnits As String, pType As String

        CurrentInsulationObj = Nothing
        CurrentInsulationObj = New CInsulation
        Call SetUpCustomInsulationData((LST_Insulation.Text), CurrentInsulationObj, 0, DataOKCalled)
        ' A nonzero DataOKCalled leaves the new blank object in place, shows a message, and leaves
        ' the property list unchanged.
        If DataOKCalled <> 0 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            msg = "Could not find Insulation in database."
            MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        LST_Properties.BindStart()
 
        With CurrentInsulationObj
            ' Read-only entries disable delete, rename and change-constants, and show the
            ' read-only label. Selecting an editable entry enables all three again.
            If .InsulationReadOnly Then
                LBL_ReadOnly.Visible = True
                BTN_DeleteInsulation.Enabled = False
                BTN_ChangeInsulationConstants.Enabled = False
                BTN_ChangeInsulationName.Enabled = False
            Else
                LBL_ReadOnly.Visible = False
                BTN_DeleteInsulation.Enabled = True
                BTN_ChangeInsulationConstants.Enabled = True
                BTN_ChangeInsulationName.Enabled = True
            End If

            TUnits = FluidIndVarText(0, True, 0) & " (" & .TemperatureUnits & ")"
            pType = "T"
            ' Every row in the property list gets the value -1, unlike the insulation list, whose
            ' values are indices.
            LST_Properties.AFTListAdd("Max Temperature= " & ToSTR(.MaxTemp) & " (" & .TemperatureUnits & ")", -1)
            LST_Properties.AFTListAdd("Min Temperature= " & ToSTR(.MinTemp) & " (" & .TemperatureUnits & ")", -1)

            ' For each of the property indices 0 to 2, a polynomial property shows its curve fit.
            ' A used property that is not polynomial shows only its header, except property 0,
            ' which also shows its single constant from element 0.
            For intProp = 0 To 2
                If .PhysicalPropertyIsPolynomial(intProp) Then
                    LST_Properties.AFTListAdd("================================", -1)
                    LST_Properties.AFTListAdd(GetInsulationPropertyText(intProp, False) & ":", -1)
                    Select Case .CurveFitType(intProp)
                        Case 1
                            LST_Properties.AFTListAdd("Polynomial", -1)
                            LST_Properties.AFTListAdd(GetInsulationPropertyText(intProp, True) & " (" & .PropertyUnits(intProp) & ") vs. " & TUnits, -1)
                            LST_Properties.AFTListAdd(GetInsulationPropertyText(intProp, True) & "(" & pType & ") = a + b" & pType & " + c" & _
                            pType & "^2 + d" & pType & "^3 + e" & pType & "^4", -1)
                            For i = 0 To .NumCurveFitConsts(intProp) - 1
                                ' Coefficients are labelled a, b, c and so on from Chr(97+i),
                                ' followed by a tab and the value.
                                LST_Properties.AFTListAdd(Chr(97 + i) & "= " & vbTab & ToSTR(CurrentInsulationObj(intProp, i)), -1)
                            Next i
                        Case 2
                            ' The interpolated column comes from InterpolatedColumn for the
                            ' property, and the data set's rows are added to the list as
                            ' tab-separated text.
                            j = .InterpolatedColumn(intProp)
                            LST_Properties.AFTListAdd("X-Y Interpolated Data", -1)
                            LST_Properties.AFTListAdd(GetInsulationPropertyText(intProp, True) & " (" & .PropertyUnits(intProp) & ") vs. " & TUnits, -1)
                            LST_Properties.AFTListAdd("Num" & vbTab & "X Data" & vbTab & "Y Data", -1)
                            vals = .RawDataSet.DataList(j, True, sepTypeEnum.sepTypeTab, True, False, False)
                            Call AddStringArrayToListBox(LST_Properties, vals, True)
                    End Select
                ElseIf .PhysicalPropertyIsUsed(intProp) Then
                    LST_Properties.AFTListAdd("================================", -1)
                    LST_Properties.AFTListAdd(GetInsulationPropertyText(intProp, False) & ":", -1)
                    Select Case intProp
                        Case 0
                            LST_Properties.AFTListAdd(GetInsulationPropertyText(intProp, True) & " = " & ToSTR(CurrentInsulationObj(intProp, 0)) & " (" & .PropertyUnits(intProp) & ")", -1)
                    End Select
                End If
            Next intProp
        End With
        LST_Properties.BindEnd()

    End Sub
End Class
