' Event handlers for the material editor's buttons: graph a material property over temperature,
' open help, import materials, add a material, size or type, add friction or insulation data sets,
' and close. Each add or import handler reads the tree selection through GetMaterialIndex,
' GetSizeIndex and GetTypeIndex, fills a modal dialog, and on OK writes through PutMatInDB. It
' then reloads the view and sets DBChanged. BTN_OK_Click reads that flag to decide whether
' UpdateCstmMatList must run before the form closes, so every handler that changes data has to set
' it.
#Region " Imports "
Imports EGIS.ShapeFileLib
Imports System.Windows.Forms
Imports C1.Win.C1Chart

#End Region

Partial Friend Class MaterialEditForm
    Inherits System.Windows.Forms.Form

#Region " Control Events "

    Private Sub BTN_Graph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Graph.Click

        Dim PropType As Integer
        Dim FitType As Integer
        Dim varList As Integer
        Dim constIndex As Integer
        Dim dataColumn As Integer
        Dim Temperature As Single
        Dim minT As Single
        Dim maxT As Single
        Dim deltaT As Single
        Dim value As Single
        Dim ConstValue(4) As Single
        Dim errString As String

        ' When EXE_Mode is True, any runtime error in this handler is skipped and execution
        ' continues with the next statement instead of stopping.
        If (EXE_Mode = True) Then
            On Error Resume Next
        End If

        PropType = Me.CMB_GraphPropertyTypes.AFTListSelectedValue()

        varList = Me.GetMaterialIndex

        ' A property with no curve-fit constants, or with units that UnitsExist does not
        ' recognise, cannot be plotted, so the user is told and no graph form is created.
        If (PipeMaterialList(varList).NumCurveFitConsts(PropType) = 0) Or (UnitsExist(PipeMaterialList(varList).PropertyUnits(PropType)) = False) Then
            errString = Me.CMB_GraphPropertyTypes.Text + " not specified. Cannot show graph."
            MsgBox(errString, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        Dim frm As New QuickGraphForm

        With frm
            Dim data As ChartDataSeries
            Dim buffer As String
            Dim RawDataSet As CRawDataSet


            With .LBL_Text_0
                .Text = PipeMaterialList(varList).Name
            End With

            SetDefaultGraphStyle(.GRA_Curve)
            ' The chart starts with no series so that only the curve built below is shown.
            .GRA_Curve.ChartGroups.Group0.ChartData.SeriesList.RemoveAll()

            FitType = PipeMaterialList(varList).CurveFitType(PropType)

            buffer = "Temperature (" + PipeMaterialList(varList).TemperatureUnits + ")"

            ' Fit type 1 plots a polynomial from stored constants, and fit type 2 interpolates a
            ' column of the raw data set. Any other fit type gets no labels and is still evaluated
            ' through GetCstmFluidProp.
            Select Case FitType
                Case 1
                    .LBL_Text_1.Text = "Polynomial, " + GetPipeMaterialPropertyText(PropType, True) + " (" + PipeMaterialList(varList).PropertyUnits(PropType) + ") vs. " + buffer
                    .LBL_Text_2.Text = GetPipeMaterialPropertyText(PropType, True) + "(T) = a + bT + cT^2 + dT^3 + eT^4"

                    ' At most five constants fit the labels and ConstValue(0 To 4). Constants not
                    ' stored stay zero, so a three-constant fit gives d = e = 0. The letter comes
                    ' from the index, e.g. index 2 gives "c".
                    For constIndex = 0 To PipeMaterialList(varList).NumCurveFitConsts(PropType) - 1
                        Select Case constIndex
                            Case 0
                                .LBL_Text_3.Text = Chr(Asc("a") + constIndex) + ": " + ToSTR(PipeMaterialList(varList)(PropType, constIndex))
                            Case 1
                                .LBL_Text_4.Text = Chr(Asc("a") + constIndex) + ": " + ToSTR(PipeMaterialList(varList)(PropType, constIndex))
                            Case 2
                                .LBL_Text_5.Text = Chr(Asc("a") + constIndex) + ": " + ToSTR(PipeMaterialList(varList)(PropType, constIndex))
                            Case 3
                                .LBL_Text_6.Text = Chr(Asc("a") + constIndex) + ": " + ToSTR(PipeMaterialList(varList)(PropType, constIndex))
                            Case 4
                                .LBL_Text_7.Text = Chr(Asc("a") + constIndex) + ": " + ToSTR(PipeMaterialList(varList)(PropType, constIndex))
                        End Select

                        ConstValue(constIndex) = PipeMaterialList(varList)(PropType, constIndex)
                    Next constIndex
                Case 2
                    .LBL_Text_1.Text = "X-Y Interpolated Data, " + GetPipeMaterialPropertyText(PropType, True) + " (" + PipeMaterialList(varList).PropertyUnits(PropType) + ") vs. " + buffer
                    RawDataSet = PipeMaterialList(varList).RawDataSet
                    dataColumn = PipeMaterialList(varList).InterpolatedColumn(PropType)
            End Select

            With .GRA_Curve
                .ChartArea.AxisX.Text = buffer
                .ChartArea.AxisY.Text = GetPipeMaterialPropertyText(PropType, True) + " (" + PipeMaterialList(varList).PropertyUnits(PropType) + ")"

                maxT = PipeMaterialList(varList).MaxTemp
                minT = PipeMaterialList(varList).MinTemp

                ' The temperature range is split into GeneralPref.MaxDataPointsInTables steps,
                ' less a tiny amount so the last step does not run past maxT. Example: minT 0,
                ' maxT 100 and a setting of 50 give a step just under 2, so about 51 samples from
                ' 0 to nearly 100.
                deltaT = (maxT - minT - 0.000001) / GeneralPref.MaxDataPointsInTables
                ' With a single temperature the range would give a step of zero or less. Setting
                ' it to |minT| + 1 keeps it positive, so for minT = maxT = 20 the step is 21 and
                ' only the point at 20 is plotted.
                If maxT = minT Then deltaT = Math.Abs(minT) + 1
                .ChartArea.AxisX.SetMinMax(minT, maxT)

                data = New ChartDataSeries

                ' Each sample is evaluated by the fit or interpolation, and its point is added in
                ' temperature order so the series draws as a connected line.
                For Temperature = minT To maxT Step deltaT

                    If (FitType <> 2) Then
                        value = GetCstmFluidProp(FitType, Temperature, ConstValue, errString)
                    Else
                        value = RawDataSet.GetInterpolatedValue(Temperature, dataColumn, True, False, 0)
                    End If

                    ' A value below -9.0E+30 stops sampling. That value stays in value after the
                    ' loop, and the check before ShowDialog uses it to close the form instead of
                    ' showing it.
                    If (value < -9.0E+30) Then
                        Exit For
                    End If

                    Dim pt As New Drawing.PointF(Temperature, value)
                    data.PointData.Add(pt)
                Next Temperature

                data.FitType = FitTypeEnum.Line
                data.SymbolStyle.Shape = SymbolShapeEnum.None
                .ChartGroups.Group0.ChartData.SeriesList.Add(data)
            End With

            SetDefaultGraphLinesStyle(.GRA_Curve, -1, 0)

            ' value holds the last sample computed, so only a run that never hit the -9.0E+30
            ' limit shows the graph.
            If (value > -9.0E+30) Then
                .ShowDialog()
            Else
                .Close()
            End If

            RawDataSet = Nothing
        End With

        frm.Dispose()

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        Get_Help(529)

    End Sub

    Private Sub BTN_ImportFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ImportFile.Click

        ' The wait cursor is set before the import dialog opens. LoadUserMaterial then reloads the
        ' materials and DBChanged is set, whatever the dialog returned.
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New ImportMaterialForm
        frm.ShowDialog()
        frm.Dispose()

        LoadUserMaterial()
        Me.DBChanged = True

    End Sub

    ''' <summary>
    ''' The depth of the tree selection picks what is created. A selected size adds a new type, a
    ''' selected material adds a new size, and no selection adds a new material. Only the first two
    ''' are checked against the read-only flag of their source database.
    ''' </summary>
    Private Sub BTN_New_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_New.Click

        Dim TextPrompt As String
        ' pipeObj is declared As Object, so its members, such as MSTSourceDBIndex and
        ' MaterialName, are resolved at run time and can hold either a material or a size.
        Dim pipeObj As Object
        Dim response As DialogResult
        Dim editContext As editEnum
        Dim frm As MatNameForm
        Dim MaterialIndex As Integer = Me.GetMaterialIndex
        Dim SizeIndex As Integer = Me.GetSizeIndex
        Dim TypeIndex As Integer = Me.GetTypeIndex

        If SizeIndex > 0 Then
            pipeObj = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex)
            editContext = editEnum.editNewType

            If DatabaseObj(pipeObj.MSTSourceDBIndex).DBReadOnly = True Then
                TextPrompt = "This is a read-only database and cannot be edited."
            End If
        ElseIf MaterialIndex > 0 Then
            pipeObj = PipeMaterialList(MaterialIndex)
            editContext = editEnum.editNewSize

            If DatabaseObj(pipeObj.MSTSourceDBIndex).DBReadOnly = True Then
                TextPrompt = "This is a read-only database and cannot be edited."
            End If

        Else
            editContext = editEnum.editNewMaterial
            TextPrompt = ""
        End If

        ' TextPrompt is set only for a read-only database. Len returns 0 for a String left as
        ' Nothing, so the other cases go on to the dialog.
        If Len(TextPrompt) > 0 Then
            MsgBox(TextPrompt, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        frm = New MatNameForm
        frm.SetupMSTEdit(editContext)

        ' The names and geometry of the selected parent are copied into the dialog so the new
        ' entry is created under it. A new material starts from an empty dialog.
        Select Case editContext
            Case Is = editEnum.editNewType
                With frm
                    .TXT_Material.Text = pipeObj.MaterialName
                    .TXT_Size.Text = pipeObj.Name
                    .Geometry = pipeObj.MaterialGeometry
                    .CMB_Geometry.SelectedIndex = .CMB_Geometry.AFTListGetIndex(.Geometry)
                End With

            Case Is = editEnum.editNewSize
                With frm
                    .TXT_Material.Text = pipeObj.Name
                    .Geometry = pipeObj.Geometry
                    .CMB_Geometry.SelectedIndex = .CMB_Geometry.AFTListGetIndex(.Geometry)
                End With
        End Select

        With frm
            response = .ShowDialog()

            If response = DialogResult.OK Then

                Select Case editContext
                    Case Is = editEnum.editNewMaterial
                        ' A new material writes two data strings, the first built at level 0 and
                        ' the second at level -1. New sizes and types write only the level -1
                        ' string.
                        PutMatInDB(.BuildMSTDataString(0, False, True, False), 2)
                        PutMatInDB(.BuildMSTDataString(-1, True, False, False), 2)
                    Case Is = editEnum.editNewSize
                        PutMatInDB(.BuildMSTDataString(-1, True, False, False), 2)
                    Case Is = editEnum.editNewType
                        PutMatInDB(.BuildMSTDataString(-1, True, False, False), 2)
                End Select

                LoadUserMaterial()
                ' The parentheses pass copies of the dialog texts. After LoadUserMaterial rebuilds
                ' the list, the new entry is found again by its material, size and type names.
                Call SelectMST((.TXT_Material.Text), (.TXT_Size.Text), (.TXT_Type.Text))
                Me.DBChanged = True
            End If

        End With

        frm.Dispose()
        pipeObj = Nothing

    End Sub

    Private Sub BTN_NewFrictionDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewFrictionDataSet.Click

        Dim pipe As Object
        Dim materialIndex As Integer = Me.GetMaterialIndex
        Dim SucessfulEntry As Boolean
        Dim sizeIndex As Integer = Me.GetSizeIndex
        Dim typeIndex As Integer = Me.GetTypeIndex
        Dim frm As New MatNameForm

        ' The parent of the new friction data set is the deepest selected level. A selected type
        ' also copies its inner diameter and units, and its wall thickness when those units are
        ' known.
        frm.SetupMSTEdit(4)

        If typeIndex > 0 Then
            pipe = PipeMaterialList(materialIndex).PipeSize(sizeIndex).PipeType(typeIndex)

            With frm
                .TXT_Material.Text = pipe.MaterialName
                .TXT_Size.Text = pipe.SizeName
                .TXT_Type.Text = pipe.Name

                .TXT_InnerDiameter.Text = ToSTR(pipe.ID)

                ' If the type's inner-diameter units are not in the combo box yet, they are added
                ' and the selection is tried again, so the stored units always show.
                SucessfulEntry = CommonControls.Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, pipe.IDUnits, False, False, False)

                If SucessfulEntry = False Then
                    .CMB_InnerDiameterUnits.AFTListAdd(pipe.IDUnits, -1)
                    SucessfulEntry = CommonControls.Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, pipe.IDUnits, False, False, False)
                End If

                If UnitsExist(pipe.WallThicknessUnits) = True Then
                    SucessfulEntry = CommonControls.Change_ComboBox_ListIndex(.CMB_WallThicknessUnits, pipe.WallThicknessUnits, False, False, False)
                    ' The wall thickness text is filled only when its units could be selected, so
                    ' the value is never shown against different units.
                    If SucessfulEntry = True Then
                        .TXT_WallThickness.Text = ToSTR(pipe.WallThickness)
                    End If
                End If
                .TXT_FrictionDescription.Text = GetNewFrictionName(pipe)
            End With

        ElseIf sizeIndex > 0 Then

            pipe = PipeMaterialList(materialIndex).PipeSize(sizeIndex)

            With frm
                .TXT_Material.Text = pipe.MaterialName
                .TXT_Size.Text = pipe.Name
                .TXT_FrictionDescription.Text = GetNewFrictionName(pipe)
            End With

        ElseIf materialIndex > 0 Then

            pipe = PipeMaterialList(materialIndex)

            With frm
                .TXT_Material.Text = pipe.Name
                .TXT_FrictionDescription.Text = GetNewFrictionName(pipe)
            End With

        End If

        Dim response As DialogResult = frm.ShowDialog()

        With frm
            If (response = System.Windows.Forms.DialogResult.OK) Then
                ' The level passed to BuildMSTDataString follows the same type, size, material
                ' order: 2, 1 or 0.
                If typeIndex > 0 Then
                    PutMatInDB(.BuildMSTDataString(2, False, True, False), 2)
                ElseIf sizeIndex > 0 Then
                    PutMatInDB(.BuildMSTDataString(1, False, True, False), 2)
                ElseIf materialIndex > 0 Then
                    PutMatInDB(.BuildMSTDataString(0, False, True, False), 2)
                End If
                ' The list view is rebuilt for the node that is still selected, so the new data
                ' set appears without changing the selection.
                LoadMaterialInListView(New TreeViewEventArgs(Me.TVW_Materials.SelectedNode))
                Me.DBChanged = True
            End If
        End With

        frm.Dispose()

        pipe = Nothing

    End Sub

    Private Sub BTN_NewInsulationDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewInsulationDataSet.Click

        Dim pipe As Object
        Dim materialIndex As Integer = Me.GetMaterialIndex
        Dim SucessfulEntry As Boolean
        Dim sizeIndex As Integer = Me.GetSizeIndex
        Dim typeIndex As Integer = Me.GetTypeIndex
        Dim response As DialogResult
        Dim frm As New MatNameForm

        ' This handler follows BTN_NewFrictionDataSet_Click but fills the insulation description
        ' and does not copy wall thickness. It also sets the fourth BuildMSTDataString flag
        ' instead of the third.
        frm.SetupMSTEdit(5)

        If typeIndex > 0 Then
            pipe = PipeMaterialList(materialIndex).PipeSize(sizeIndex).PipeType(typeIndex)

            With frm
                .TXT_Material.Text = pipe.MaterialName
                .TXT_Size.Text = pipe.SizeName
                .TXT_Type.Text = pipe.Name

                .TXT_InnerDiameter.Text = ToSTR(pipe.ID)

                SucessfulEntry = CommonControls.Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, pipe.IDUnits, False, False, False)

                If SucessfulEntry = False Then
                    .CMB_InnerDiameterUnits.AFTListAdd(pipe.IDUnits, -1)
                    SucessfulEntry = CommonControls.Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, pipe.IDUnits, False, False, False)
                End If

                .TXT_InsulationDescription.Text = GetNewInsulationName(pipe)
            End With

        ElseIf sizeIndex > 0 Then

            pipe = PipeMaterialList(materialIndex).PipeSize(sizeIndex)

            With frm
                .TXT_Material.Text = pipe.MaterialName
                .TXT_Size.Text = pipe.Name
                .TXT_InsulationDescription.Text = GetNewInsulationName(pipe)
            End With

        ElseIf materialIndex > 0 Then

            pipe = PipeMaterialList(materialIndex)

            With frm
                .TXT_Material.Text = pipe.Name
                .TXT_InsulationDescription.Text = GetNewInsulationName(pipe)
            End With

        End If

        response = frm.ShowDialog()

        With frm
            If (response = System.Windows.Forms.DialogResult.OK) Then
                If typeIndex > 0 Then
                    PutMatInDB(.BuildMSTDataString(2, False, False, True), 2)
                ElseIf sizeIndex > 0 Then
                    PutMatInDB(.BuildMSTDataString(1, False, False, True), 2)
                ElseIf materialIndex > 0 Then
                    PutMatInDB(.BuildMSTDataString(0, False, False, True), 2)
                End If
                LoadMaterialInListView(New TreeViewEventArgs(Me.TVW_Materials.SelectedNode))
                Me.DBChanged = True
            End If
        End With

        pipe = Nothing

    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        ' UpdateCstmMatList runs only when a handler on this form has set DBChanged. Otherwise the
        ' form just closes.
        If (Me.DBChanged = True) Then
            UpdateCstmMatList()
        End If

        Me.Close()

    End Sub

#End Region

End Class
